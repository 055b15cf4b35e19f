Namespace TRZR_Diary.NX

Partial Class Form1
    ' 001 phrase notebook: its constructor shows the window itself; an empty link path opens the sheet
    ' saved as the first to open (a sheet folder's full path would open that sheet instead).
    Friend WithEvents MyPhraseMenuItem As ToolStripMenuItem

    Private Sub Form1_LoadMyPhrase(sender As Object, e As EventArgs) Handles MyBase.Load
        MyPhraseMenuItem = New ToolStripMenuItem With {.Name = "MyPhraseMenuItem", .Text = "徒然マイフレーズ(&P)"}
        ToolMenuItem.DropDownItems.Add(MyPhraseMenuItem)
    End Sub

    Private Sub MyPhraseMenuItem_Click(sender As Object, e As EventArgs) Handles MyPhraseMenuItem.Click
        Dim f As New WelroZo.NX.Form1("")
        f.Dispose()
    End Sub
End Class
End Namespace
