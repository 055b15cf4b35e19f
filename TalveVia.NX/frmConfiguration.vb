Imports LorraRia
Namespace TalveVia.NX

''' <summary>
''' Edits the two MoneyNisu settings; tsSave's Enabled state is the form's only record of unsaved
''' changes.
''' </summary>
Public Class frmConfiguration

    Private Sub frmConfiguration_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim DM As New DarkMode

        DM.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        ' The form opens 10 pixels below the mouse pointer.
        Me.Location = New Point(Cursor.Position.X, Cursor.Position.Y + 10)

        ' Setting Value here raises ValueChanged, which enables tsSave, so Shown disables it again
        ' once loading is finished.
        NumericUpDown1.Value = MoneyNisu1
        NumericUpDown2.Value = MoneyNisu2
    End Sub

    Private Sub frmConfiguration_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        tsSave.Enabled = False
    End Sub

    Public Sub frmExport_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Dim Gradation As New Gradation

        Gradation.ControlGradation(Me, e.Graphics, BaseMiddleColor, SystemColors.Control, SystemColors.Control, 1)

    End Sub

    Private Sub frmConfiguration_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If tsSave.Enabled = True Then
            ' Answering No cancels the close; tsExit and Escape both call Close, so both reach
            ' this prompt.
            If MsgBox("変更した項目があります。無視して終了してもいいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "徒然マネー") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmConfiguration_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub NumericUpDown_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged, NumericUpDown2.ValueChanged
        tsSave.Enabled = True
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsSave.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()

            Case "tsSave"
                ' The values are stored under TalveVia.NX/StartUp before RegistryGetSub runs, so
                ' it runs with the new values already written.
                SaveSetting("TalveVia.NX", "StartUp", "MoneyNisu1", NumericUpDown1.Value.ToString)
                SaveSetting("TalveVia.NX", "StartUp", "MoneyNisu2", NumericUpDown2.Value.ToString)
                RegistryGetSub()

                ' Disabling tsSave first keeps FormClosing from asking about changes that were
                ' just saved.
                tsSave.Enabled = False
                Me.Close()

        End Select
    End Sub

    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ' The hovered item's own ToolTipText is read late-bound from sender and shown as a balloon
        ' through ToolTip1.
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Any spot that is not one of the two buttons restores the strip's tooltips and clears the
        ' balloon text.
        If ToolStrip1.GetItemAt(e.Location) IsNot tsExit AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsSave Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every balloon is drawn at a fixed 500 by 50 pixels whatever its text length.
        e.ToolTipSize = New Drawing.Size(500, 50)
    End Sub
End Class
End Namespace
