Namespace TRZR_Diary.NX
' 006: back up the data root, restore a backup over it and export the diary's settings, from the File
' menu. Each window shows itself modally from its constructor.
Partial Class Form1
    Private Sub Form1_LoadBackup(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Integer = FileMenuItem.DropDownItems.IndexOf(ExitMenuItem)
        For Each item As ToolStripItem In {
                New ToolStripMenuItem("日記データのバックアップ(&B)...", Nothing, Sub() Call New SelmeRix.NX.frmSBackup().Dispose()) With {.Name = "SBackupMenuItem"},
                New ToolStripMenuItem("日記データのリストア(&R)...", Nothing, Sub() Call New SelmeRix.NX.frmSRestore().Dispose()) With {.Name = "SRestoreMenuItem"},
                New ToolStripMenuItem("環境設定情報のバックアップ(&E)...", Nothing, Sub() Call New SelmeRix.NX.frmRegBackup().Dispose()) With {.Name = "RegBackupMenuItem"},
                New ToolStripSeparator()}
            FileMenuItem.DropDownItems.Insert(i, item)
            i += 1
        Next
    End Sub
End Class
End Namespace
