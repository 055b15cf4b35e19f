Namespace TRZR_Diary.NX
' 007: the day's video records, opened beside their ToolStrip3 button; the Tools menu opens the video
' search and the repair of broken video links. Each window shows itself modally from its constructor.
Partial Class Form1
    Private WithEvents VideoListButton As New ToolStripButton("動画") With {.Name = "VideoListButton", .ToolTipText = "動画情報の記録"}
    Private WithEvents VideoSearchMenuItem As New ToolStripMenuItem("動画の検索(&V)...") With {.Name = "VideoSearchMenuItem"}
    Private WithEvents VideoRepairMenuItem As New ToolStripMenuItem("動画のリンク先の修復(&M)...") With {.Name = "VideoRepairMenuItem"}

    Private Sub Form1_LoadVideo(sender As Object, e As EventArgs) Handles MyBase.Load
        ToolStrip3.Items.Add(VideoListButton)
        ToolMenuItem.DropDownItems.AddRange({VideoSearchMenuItem, VideoRepairMenuItem})
    End Sub

    Private Sub VideoListButton_Click(sender As Object, e As EventArgs) Handles VideoListButton.Click
        ' The window's pointed tab takes the button's screen position and height.
        Dim f As New EvriZo.NX.frmVideoList(CurDate, ToolStrip3.PointToScreen(VideoListButton.Bounds.Location), VideoListButton.Height)
        ' After a save the day is shown again, as after the other tools that write its records.
        If f.upDateFlagLink Then DayDispSub()
        f.Dispose()
    End Sub

    Private Sub VideoMenuItems_Click(sender As Object, e As EventArgs) Handles VideoSearchMenuItem.Click, VideoRepairMenuItem.Click
        ' Both list the day folders under VideoInfoFolder, which the first day's record would make.
        IO.Directory.CreateDirectory(TALNOREL_Path & "VideoInfoFolder")
        If sender Is VideoSearchMenuItem Then
            Call New EvriZo.NX.frmVideoSearch().Dispose()
        Else
            Call New EvriZo.NX.frmVideoRepair().Dispose()
        End If
    End Sub
End Class
End Namespace
