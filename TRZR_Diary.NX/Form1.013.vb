Namespace TRZR_Diary.NX
' 013: the day's weather record, opened beside its ToolStrip3 button, and the health record input (Tools menu).
Partial Class Form1
    Private WithEvents WeatherButton013 As New ToolStripButton("気象状況") With {.Name = "WeatherButton013", .ToolTipText = "気象状況の記録"}
    Private WithEvents HealthMenuItem013 As New ToolStripMenuItem("健康の記録の入力(&H)...") With {.Name = "HealthMenuItem013"}

    Private Sub Form1_Load013(sender As Object, e As EventArgs) Handles MyBase.Load
        ToolStrip3.Items.Add(WeatherButton013)
        ToolMenuItem.DropDownItems.Add(HealthMenuItem013)
    End Sub

    Private Sub WeatherButton013_Click(sender As Object, e As EventArgs) Handles WeatherButton013.Click
        ' The window's pointed tab takes the button's screen position and height.
        Using f As New TelveVex.NX.frmWeatherInput(ToolStrip3.PointToScreen(WeatherButton013.Bounds.Location), WeatherButton013.Height)
            f.cmdTodayPro = CurDate
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub HealthMenuItem013_Click(sender As Object, e As EventArgs) Handles HealthMenuItem013.Click
        Using f As New TelveVex.NX.frmHealthInput
            f.cmdTodayPro = CurDate
            f.ShowDialog(Me)
        End Using
    End Sub
End Class
End Namespace
