Namespace TRZR_Diary.NX
' 002: the diary's print window, opened from the File menu.
Partial Class Form1
    Private WithEvents PrintMenuItem As New ToolStripMenuItem("日記の印刷(&P)...")

    Private Sub Form1_LoadPrint(sender As Object, e As EventArgs) Handles MyBase.Load
        FileMenuItem.DropDownItems.Insert(0, PrintMenuItem)
    End Sub

    Private Sub PrintMenuItem_Click(sender As Object, e As EventArgs) Handles PrintMenuItem.Click
        ' The print window shows itself modally from its constructor.
        Dim f As New SyvaVo.NX.frmPrint()
        f.Dispose()
    End Sub
End Class
End Namespace
