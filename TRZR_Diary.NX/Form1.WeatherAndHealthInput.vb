Namespace TRZR_Diary.NX
' 013: the day's weather record, opened beside its ToolStrip3 button, and the health record input (Tools menu).
Partial Class Form1
    Private WithEvents WeatherButton As New ToolStripButton("気象状況") With {.Name = "WeatherButton", .ToolTipText = "気象状況の記録"}
    Private WithEvents HealthInputMenuItem As New ToolStripMenuItem("健康の記録の入力(&H)...") With {.Name = "HealthInputMenuItem"}

    Private Sub Form1_LoadWeatherAndHealthInput(sender As Object, e As EventArgs) Handles MyBase.Load
        ToolStrip3.Items.Add(WeatherButton)
        ToolMenuItem.DropDownItems.Add(HealthInputMenuItem)
    End Sub

    Private Sub WeatherButton_Click(sender As Object, e As EventArgs) Handles WeatherButton.Click
        ' The window's pointed tab takes the button's screen position and height.
        Using f As New TelveVex.NX.frmWeatherInput(ToolStrip3.PointToScreen(WeatherButton.Bounds.Location), WeatherButton.Height)
            f.cmdTodayPro = CurDate
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub HealthInputMenuItem_Click(sender As Object, e As EventArgs) Handles HealthInputMenuItem.Click
        Using f As New TelveVex.NX.frmHealthInput
            f.cmdTodayPro = CurDate
            f.ShowDialog(Me)
        End Using
    End Sub
End Class
End Namespace
