' Routes key presses on the form and manages balloon tooltips for the tool strip. When CurPanel is
' above zero, keys go to that panel: Left and Right move its track bar two steps within its range,
' and Enter and Escape click its OK and Cancel buttons. When CurPanel is zero or less, F1 to F6
' click the six filter buttons, Escape closes the form, and Left and Right step through undo and
' redo. Hovering a tool strip item swaps the strip's built-in item tooltips for one shared balloon
' tooltip.
Namespace BrineDor.NX
Partial Public Class frmBrightDark
    Inherits System.Windows.Forms.Form

    'For Undo & Redo

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TrackBar8 As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar7 As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar6 As System.Windows.Forms.TrackBar
    Friend WithEvents TrackBar5 As System.Windows.Forms.TrackBar

    Private Sub frmBrightDark_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Panel keys and global shortcuts are exclusive, so Left and Right never undo while a
        ' panel is open.
        If CurPanel > 0 Then
            Select Case CurPanel
                Case 1
                    KeyLeftRightSub(e, TrackBar1, OKBtn1, CanBtn1)
                Case 2
                    KeyLeftRightSub(e, TrackBar2, OkBtn2, CanBtn2)
                Case 3
                    KeyLeftRightSub(e, TrackBar3, OkBtn3, CanBtn3)
                Case 4
                    KeyLeftRightSub2(e)
                Case 5
                    KeyLeftRightSub(e, TrackBar7, OkBtn5, CanBtn5)
                Case 6
                    KeyLeftRightSub(e, TrackBar8, OkBtn6, CanBtn6)
                ' A CurPanel value above 6 matches no case, so the key is ignored.
                Case Else

            End Select
        Else
            Select Case e.KeyCode
                Case Keys.F1
                    TsGamma.PerformClick()
                Case Keys.F2
                    TsContrast.PerformClick()
                Case Keys.F3
                    TsBriteDark.PerformClick()
                Case Keys.F4
                    TsColor.PerformClick()
                Case Keys.F5
                    TsGray.PerformClick()
                Case Keys.F6
                    TsSepia.PerformClick()
                Case Keys.Escape
                    Me.Close()
                Case Keys.Left
                    ' UndoCtr is kept within 0 to UndoMax: Left needs a step to go back and Right
                    ' needs one ahead.
                    If UndoCtr > 0 Then
                        DoUndoRedoSub(-1)
                    End If
                Case Keys.Right
                    If UndoCtr < UndoMax Then
                        DoUndoRedoSub(1)
                    End If
            End Select
        End If
        ' Every key is suppressed, even ones no case handled.
        e.SuppressKeyPress = True
    End Sub

    Private Sub KeyLeftRightSub(e As KeyEventArgs, ByRef TRBar As TrackBar, ByRef OkBtn As Button, ByRef CanBtn As Button)
        Select Case e.KeyCode
            Case Keys.Left
                ' For example, with Value 1 and Minimum 0, tmp is -1, so Value becomes 0 and the
                ' track bar never gets an out-of-range value.
                Dim tmp = TRBar.Value - 2
                TRBar.Value = IIf((tmp < TRBar.Minimum), TRBar.Minimum, tmp)
            Case Keys.Right
                Dim tmp = TRBar.Value + 2
                TRBar.Value = IIf((tmp > TRBar.Maximum), TRBar.Maximum, tmp)
            Case Keys.Enter
                OkBtn.PerformClick()
            Case Keys.Escape
                CanBtn.PerformClick()
        End Select
    End Sub

    Private Sub KeyLeftRightSub2(e As System.Windows.Forms.KeyEventArgs)
        ' Panel 4 has three track bars sharing one OK/Cancel pair, and the modifiers choose the
        ' bar: none for 4, Ctrl for 5, Alt for 6. Ctrl+Alt together matches no branch and does
        ' nothing.
        If e.Control = False And e.Alt = False Then
            KeyLeftRightSub(e, TrackBar4, OkBtn4, CanBtn4)
        ElseIf e.Control = True And e.Alt = False Then
            KeyLeftRightSub(e, TrackBar5, OkBtn4, CanBtn4)
        ElseIf e.Control = False And e.Alt = True Then
            KeyLeftRightSub(e, TrackBar6, OkBtn4, CanBtn4)
        End If
    End Sub

    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, TsSave.MouseEnter, TsOriginal.MouseEnter, tsUndo.MouseEnter, tsRedo.MouseEnter, TsSplitter.MouseEnter, TsHelp.MouseEnter, TsGamma.MouseEnter, TsContrast.MouseEnter, TsBriteDark.MouseEnter, TsColor.MouseEnter, TsGray.MouseEnter, TsSepia.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ' The item's ToolTipText is read through late binding on sender.
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Built-in item tooltips are turned back on only over a spot that is not a
        ' ToolStripButton, and the balloon text is cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
        ' Every popup is forced to 500 by 50 pixels, whatever the text length.
        e.ToolTipSize = New System.Drawing.Size(500, 50)
    End Sub

End Class
End Namespace
