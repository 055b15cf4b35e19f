Namespace TRZR_Diary.NX

Partial Class Form1
    ' 010 cash book: its constructor shows the window itself, on the day given.
    Friend WithEvents MoneyMenuItem As ToolStripMenuItem

    Private Sub Form1_LoadCashBook(sender As Object, e As EventArgs) Handles MyBase.Load
        MoneyMenuItem = New ToolStripMenuItem With {.Name = "MoneyMenuItem", .Text = "徒然マネー(&M)"}
        ToolMenuItem.DropDownItems.Add(MoneyMenuItem)
    End Sub

    Private Sub MoneyMenuItem_Click(sender As Object, e As EventArgs) Handles MoneyMenuItem.Click
        Dim f As New TalveVia.NX.Form1(CurDate)
        f.Dispose()
    End Sub
End Class
End Namespace
