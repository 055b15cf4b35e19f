Namespace TRZR_Diary.NX
' 007: the day's video records, opened beside their ToolStrip3 button; the Tools menu opens the video
' search and the repair of broken video links. Each window shows itself modally from its constructor.
Partial Class Form1
    Private WithEvents VideoButton007 As New ToolStripButton("動画") With {.Name = "VideoButton007", .ToolTipText = "動画情報の記録"}
    Private WithEvents VideoSearchMenuItem007 As New ToolStripMenuItem("動画の検索(&V)...") With {.Name = "VideoSearchMenuItem007"}
    Private WithEvents VideoRepairMenuItem007 As New ToolStripMenuItem("動画のリンク先の修復(&M)...") With {.Name = "VideoRepairMenuItem007"}

    Private Sub Form1_Load007(sender As Object, e As EventArgs) Handles MyBase.Load
        ToolStrip3.Items.Add(VideoButton007)
        ToolMenuItem.DropDownItems.AddRange({VideoSearchMenuItem007, VideoRepairMenuItem007})
    End Sub

    Private Sub VideoButton007_Click(sender As Object, e As EventArgs) Handles VideoButton007.Click
        ' The window's pointed tab takes the button's screen position and height.
        Dim f As New EvriZo.NX.frmVideoList(CurDate, ToolStrip3.PointToScreen(VideoButton007.Bounds.Location), VideoButton007.Height)
        ' After a save the day is shown again, as after the other tools that write its records.
        If f.upDateFlagLink Then DayDispSub()
        f.Dispose()
    End Sub

    Private Sub VideoMenuItems007_Click(sender As Object, e As EventArgs) Handles VideoSearchMenuItem007.Click, VideoRepairMenuItem007.Click
        ' Both list the day folders under VideoInfoFolder, which the first day's record would make.
        IO.Directory.CreateDirectory(TALNOREL_Path & "VideoInfoFolder")
        If sender Is VideoSearchMenuItem007 Then
            Call New EvriZo.NX.frmVideoSearch().Dispose()
        Else
            Call New EvriZo.NX.frmVideoRepair().Dispose()
        End If
    End Sub
End Class
End Namespace
