Namespace TRZR_Diary.NX
' 009: the photo viewer for the day the window shows, opened from the View menu.
Partial Class Form1
    Private WithEvents PhotoMenuItem009 As New ToolStripMenuItem("写真の拡大表示(&E)...") With {.Name = "PhotoMenuItem009"}

    Private Sub Form1_Load009(sender As Object, e As EventArgs) Handles MyBase.Load
        ViewMenuItem.DropDownItems.Add(PhotoMenuItem009)
    End Sub

    Private Sub PhotoMenuItem009_Click(sender As Object, e As EventArgs) Handles PhotoMenuItem009.Click
        ' The viewer reads the day's photos from IMAGE\yyyyMMdd and shows itself modally.
        Dim objPhoto As New BelraRa.NX.PhotoEnlarge
        objPhoto.PhotoEnlarge(CurDate, 0)
    End Sub
End Class
End Namespace
