Namespace TRZR_Diary.NX
' 009: the photo viewer for the day the window shows, opened from the View menu.
Partial Class Form1
    Private WithEvents PhotoViewerMenuItem As New ToolStripMenuItem("写真の拡大表示(&E)...") With {.Name = "PhotoViewerMenuItem"}

    Private Sub Form1_LoadPhotoViewer(sender As Object, e As EventArgs) Handles MyBase.Load
        ViewMenuItem.DropDownItems.Add(PhotoViewerMenuItem)
    End Sub

    Private Sub PhotoViewerMenuItem_Click(sender As Object, e As EventArgs) Handles PhotoViewerMenuItem.Click
        ' The viewer reads the day's photos from IMAGE\yyyyMMdd and shows itself modally.
        Dim objPhoto As New BelraRa.NX.PhotoEnlarge
        objPhoto.PhotoEnlarge(CurDate, 0)
    End Sub
End Class
End Namespace
