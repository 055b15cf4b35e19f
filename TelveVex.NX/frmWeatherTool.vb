Namespace TelveVex.NX

''' <summary>
''' Weather settings, opened from the weather input's tool button: the range of whole degrees the
''' temperature picker (FrmKionSelect) offers, kept as "lower/upper" in cWeather1/cWeatherKionLimit.
''' </summary>
Public Class frmWeatherTool

    Private Sub frmWeatherTool_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With New LorraRia.DarkMode
            .ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        End With
        CornerRoundSub(Me)
        NumericUpDown1.Value = Math.Max(NumericUpDown1.Minimum, Math.Min(NumericUpDown1.Maximum, kionLLimit))
        NumericUpDown2.Value = Math.Max(NumericUpDown2.Minimum, Math.Min(NumericUpDown2.Maximum, kionULimit))
    End Sub

    Private Sub frmWeatherTool_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        With New LorraRia.Gradation
            .ControlGradation(Me, e.Graphics, BaseColor, BaseLightColor, SystemColors.Control, 1)
        End With
    End Sub

    Private Sub frmWeatherTool_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsSave"
                If NumericUpDown1.Value >= NumericUpDown2.Value Then
                    MsgBox("下限は上限より小さい値にして下さい", MsgBoxStyle.Critical, "徒然Diary.NX")
                    Exit Sub
                End If
                SaveSetting("TALNOREL_Diary.NP", "cWeather1", "cWeatherKionLimit", NumericUpDown1.Value & "/" & NumericUpDown2.Value)
                ' Reloads the settings, so the next picker shows the new range.
                GetRegistrySub()
                Me.Close()
        End Select
    End Sub
End Class
End Namespace
