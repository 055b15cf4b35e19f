Namespace TRZR_Diary.NX
' 022: the health viewer (graph and list of the health records) for the day the window shows, opened from the View menu.
Partial Class Form1
    Private WithEvents HealthViewMenuItem As New ToolStripMenuItem("健康記録のグラフ(&K)...") With {.Name = "HealthViewMenuItem"}

    Private Sub Form1_LoadHealthViewer(sender As Object, e As EventArgs) Handles MyBase.Load
        ViewMenuItem.DropDownItems.Add(HealthViewMenuItem)
    End Sub

    Private Sub HealthViewMenuItem_Click(sender As Object, e As EventArgs) Handles HealthViewMenuItem.Click
        ' The viewer reads root\HealthFolder\yyyyMMdd.dat up to the day it is given.
        Using frm As New TormeVex.NX.frmMain
            frm.cmdTodayPro = CurDate
            frm.ShowDialog(Me)
        End Using
    End Sub
End Class
End Namespace
