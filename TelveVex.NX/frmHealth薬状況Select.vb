' A small popup that shows up to ten checkboxes filled from either the medication list or the
' condition list, and returns the ticked labels as one joined string. The caller sets KubunPro
' before the form loads and reads ResultPro after it closes. A shared counter of checked boxes
' decides whether the input button is enabled. That enabled state also tells the Closing handler
' whether ticks are still pending, so it can ask for confirmation.
Option Explicit On

Imports LorraRia
Namespace TelveVex.NX

Public Class frmHealth薬状況Select

    '------------>
    Private Kubun As Integer = 0
    ''' <summary>
    ''' Must be set before Load runs. A value of 1 fills the boxes from healthDrug, 2 from
    ''' healthCondition, and any other value leaves their text and visibility unchanged.
    ''' </summary>
    Public WriteOnly Property KubunPro As Integer
        Set(value As Integer)
            Kubun = value
        End Set
    End Property

    Private ChkBox(9) As CheckBox
    '------------>

    Private ResultStr As String
    ''' <summary>
    ''' Stays empty unless the input button was used, because tsExit clears it before closing.
    ''' </summary>
    Public ReadOnly Property ResultPro As String
        Get
            Return ResultStr
        End Get
    End Property

    ''' <summary>
    ''' A running count of checked boxes, kept up to date by the shared CheckStateChanged handler.
    ''' </summary>
    Private ChkBoxCount As Integer = 0

    Private Sub frmHealth薬状況Select_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim DMode As New LorraRia.DarkMode

        DMode.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        ' Places the form 20 pixels to the left of the cursor, centred vertically on it.
        Me.Location = New Point(Cursor.Position.X - Me.Width - 20, CInt(Cursor.Position.Y - Me.Height / 2))

        '画面の角丸指定
        CornerRoundSub(Me)

        ChkBox(0) = CheckBox1
        ChkBox(1) = CheckBox2
        ChkBox(2) = CheckBox3
        ChkBox(3) = CheckBox4
        ChkBox(4) = CheckBox5
        ChkBox(5) = CheckBox6
        ChkBox(6) = CheckBox7
        ChkBox(7) = CheckBox8
        ChkBox(8) = CheckBox9
        ChkBox(9) = CheckBox10

        ' One handler is attached to all ten boxes, so every box updates the same counter.
        For i = 0 To ChkBox.GetUpperBound(0)
            AddHandler ChkBox(i).CheckStateChanged, AddressOf CheckBox1_10_CheckStateChanged
        Next

        Select Case Kubun
            Case 1
                ssLabel1.Text = "服用薬を選択することができます"
                For i = 0 To ChkBox.GetUpperBound(0)
                    ChkBox(i).Text = healthDrug(i)
                    ' An empty list entry hides its box. A list with four non-empty entries
                    ' therefore shows four boxes.
                    ChkBox(i).Visible = Not healthDrug(i) = ""
                Next
            Case 2
                ssLabel1.Text = "体調・生活状況を選択することができます"
                For i = 0 To ChkBox.GetUpperBound(0)
                    ChkBox(i).Text = healthCondition(i)
                    ChkBox(i).Visible = Not healthCondition(i) = ""
                Next
        End Select

        ResultStr = ""

        ' Starts disabled because nothing is checked yet.
        tsInput.Enabled = False

    End Sub

    Private Sub frmHealth薬状況Select_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        Dim grad As New LorraRia.Gradation

        grad.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)

    End Sub

    Private Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint

        Dim grad As New LorraRia.Gradation

        grad.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)

    End Sub

    Private Sub frmHealth薬状況Select_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' While the button is still enabled, the ticks have not been turned into a result.
        ' InputSub disables it, so closing after input does not prompt.
        If tsInput.Enabled = True Then
            If MsgBox("選択された状態のデータがあります。" & vbCrLf & "入力せずに閉じてもしてもいいですか？", vbYesNo + vbInformation, "徒然Diary.NX") = vbNo Then
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub frmHealth薬状況Select_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsInput.MouseEnter
        Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsInput.MouseLeave
        Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        ' tsExit clears the result and closes. tsInput builds the result and then reaches the
        ' Close below. Any other item does nothing.
        Select Case e.ClickedItem.Name
            Case "tsExit"
                ResultStr = ""
                Me.Close()
                Exit Sub

            Case "tsInput"
                InputSub()

            Case Else
                Exit Sub

        End Select

        Me.Close()

    End Sub

    Private Sub InputSub()

        ResultStr = ""
        ' Only visible, checked boxes count, in index order. For example, boxes 2 and 5 labelled A
        ' and B give "A、B", and a checked hidden box is skipped.
        For i = 0 To ChkBox.GetUpperBound(0)
            If ChkBox(i).Visible = True AndAlso ChkBox(i).CheckState = CheckState.Checked Then
                If ResultStr <> "" Then
                    ResultStr &= "、"
                End If
                ResultStr &= ChkBox(i).Text
            End If
        Next

        ' Disabling here, before ItemClicked calls Close, is what suppresses the confirmation
        ' prompt.
        tsInput.Enabled = False

    End Sub

    Private Sub CheckBox1_10_CheckStateChanged(sender As Object, e As EventArgs)
        If CType(sender, CheckBox).CheckState = CheckState.Checked Then
            ChkBoxCount += 1
        Else
            ChkBoxCount -= 1
        End If

        ' For example, checking two boxes and unchecking one leaves the count at 1, so the button
        ' stays enabled.
        tsInput.Enabled = CBool(IIf(ChkBoxCount > 0, True, False))
    End Sub

    ''' <summary>
    ''' Turns off the strip's own item tooltips and shows the hovered button's ToolTipText as a
    ''' balloon over the whole strip, so only one tip appears.
    ''' </summary>
    Private Sub ToolStrip8Button_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsInput.MouseEnter

        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Hovering over anything other than the two buttons restores the item tooltips and clears
        ' the balloon text.
        If ToolStrip1.GetItemAt(e.Location) IsNot tsExit AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsInput Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
        ' Every balloon is forced to 500 by 50 pixels.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
