Namespace TelveVex.NX

''' <summary>
''' Temperature picker of the weather input. Before Show, frmWeatherInput sets pLocation2 (where to open),
''' KionTextBox (the read-only box to fill) and Order (0 for the cool hours and the minimum, listed from the
''' lower limit up; 1 for the warm hours and the maximum, listed from the upper limit down). The whole
''' degrees run over kionLLimit..kionULimit (cWeather1/cWeatherKionLimit, set in frmWeatherTool). Clicking
''' a degree writes it, clicking a tenth completes the value and closes; the value is written as "#0.0".
''' </summary>
Public Class FrmKionSelect

    Private OrgText As String

    Private Sub FrmKionSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Location = pLocation2
        With New LorraRia.DarkMode
            .ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        End With
        CornerRoundSub(Me)

        Dim degs As New List(Of String)
        For i As Integer = kionLLimit To kionULimit
            ' Between -1 and 0 the tenths hang on "-0".
            If i = 0 AndAlso kionLLimit < 0 Then degs.Add("-0")
            degs.Add(CStr(i))
        Next
        If Order = 1 Then degs.Reverse()
        ListBox1.Items.AddRange(degs.ToArray)
        For i As Integer = 0 To 9
            ListBox2.Items.Add("." & i)
        Next

        ' The box's value is shown selected.
        OrgText = KionTextBox.Text
        If OrgText <> "" Then
            Dim v As Double = Val(OrgText)
            Dim t As Integer = CInt(Math.Round(Math.Abs(v) * 10))
            ListBox1.SelectedItem = IIf(v < 0, "-", "") & CStr(t \ 10)
            ListBox2.SelectedIndex = t Mod 10
        End If
    End Sub

    Private Sub FrmKionSelect_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        With New LorraRia.Gradation
            .ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
        End With
    End Sub

    Private Sub FrmKionSelect_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The weather input disabled its tool strip while the picker is open.
        InputWinOpen = False
        If fmWeatherInput IsNot Nothing Then fmWeatherInput.ToolStrip1.Enabled = True
    End Sub

    Private Sub KionSetSub()
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        Dim deg As String = CStr(ListBox1.SelectedItem)
        Dim v As Double = Math.Abs(CInt(deg)) + Math.Max(ListBox2.SelectedIndex, 0) / 10
        If deg.StartsWith("-") Then v = -v
        KionTextBox.Text = v.ToString("#0.0")
    End Sub

    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click
        KionSetSub()
    End Sub

    Private Sub ListBox1_DoubleClick(sender As Object, e As EventArgs) Handles ListBox1.DoubleClick
        Me.Close()
    End Sub

    Private Sub ListBox2_Click(sender As Object, e As EventArgs) Handles ListBox2.Click
        If ListBox1.SelectedIndex < 0 Then Exit Sub
        KionSetSub()
        Me.Close()
    End Sub

    Private Sub FrmKionSelect_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                KionTextBox.Text = OrgText
                Me.Close()
            Case Keys.Enter
                KionSetSub()
                Me.Close()
        End Select
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsClear"
                KionTextBox.Text = ""
            Case "tsExit"
                KionTextBox.Text = OrgText
        End Select
        Me.Close()
    End Sub
End Class
End Namespace
