' A small dialog edits three shared note-view settings: noteViewYobi and noteViewCrLf each through
' a pair of radio buttons, and noteViewThumb through a checkbox. Load builds the radio arrays and
' checks the controls that match the current values. Any click enables tsSave, which also serves
' as the unsaved-changes flag. Saving writes the values back, stores them with SaveSetting, asks
' fmNoteView to redisplay, then closes. Closing while tsSave is still enabled asks for
' confirmation first.
Imports LorraRia
Namespace JaldaZa.NX

Public Class frmTool2

    Dim Radio1(1) As RadioButton
    Dim Radio2(1) As RadioButton
    Dim Radio3(1) As RadioButton

    Private Sub frmTool2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim darkm As New DarkMode()
        darkm.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        ' Puts the form's bottom-right corner at the cursor, lifted 30 more pixels; a cursor at
        ' (800,600) and a 300x200 form give (500,370).
        Me.Location = New Point(Cursor.Position.X - Me.Width, Cursor.Position.Y - Me.Height - 30)

        CornerRoundSub(Me)

        ' Must run before the next two lines, since Radio1 and Radio2 hold Nothing until filled; a
        ' stored value other than 0 or 1 would index outside either array.
        controlArrayDefineSub()

        Radio1(noteViewYobi).Checked = True
        Radio2(noteViewCrLf).Checked = True

        ' Any nonzero noteViewThumb checks the box, and saving writes it back as 1.
        CheckBox1.Checked = IIf(noteViewThumb = 0, False, True)

    End Sub

    Public Sub frmTool2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim gr As New Gradation
        gr.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)

    End Sub

    Private Sub frmTool2_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        tsSave.Enabled = False
        Frame25.Select()

    End Sub

    Private Sub frmTool2_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If tsSave.Enabled = True Then
            ' Escape, tsExit and tsSave all end up here; TekiyoSub disables tsSave first, so a
            ' save closes without this prompt.
            If (MsgBox("更新されていない設定があります。終了しても良いですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "徒然Diary.NX")) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmTool2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()

        End Select
    End Sub

    ''' <summary>
    ''' A second handler on these same events sets up the balloon tooltip.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsExit.MouseLeave, tsSave.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        Select Case e.ClickedItem.Name
            Case "tsExit"

                Me.Close()

            Case "tsSave"

                TekiyoSub()

                Me.Close()

        End Select

    End Sub

    Private Sub Radio1_Click(ByVal sender As System.Object,
                             ByVal e As System.EventArgs)

        tsSave.Enabled = True

    End Sub

    Private Sub Radio2_Click(ByVal sender As System.Object,
                             ByVal e As System.EventArgs)

        tsSave.Enabled = True

    End Sub

    Private Sub CheckBox1_Click(ByVal sender As System.Object,
                                ByVal e As System.EventArgs) Handles _
        CheckBox1.Click

        tsSave.Enabled = True

    End Sub

    Private Sub TekiyoSub()
        ' Inverse of the Load mapping: the first button of a pair stores 0, the second stores 1.
        noteViewYobi = IIf(Radio1(0).Checked, 0, 1)
        noteViewCrLf = IIf(Radio2(0).Checked, 0, 1)

        noteViewThumb = IIf(CheckBox1.Checked, 1, 0)

        SaveSetting("TALNOREL_Diary.NP", "NoteView", "noteViewYobi", CStr(noteViewYobi))
        SaveSetting("TALNOREL_Diary.NP", "NoteView", "noteViewCrLf", CStr(noteViewCrLf))
        SaveSetting("TALNOREL_Diary.NP", "NoteView", "noteViewThumb", CStr(noteViewThumb))

        tsSave.Enabled = False
        ' Lets the disabled save button repaint before the note view redisplay runs.
        Application.DoEvents()

        ' The flag is set on fmNoteView before its two display calls, in this order.
        fmNoteView.Disp31Sw = True
        fmNoteView.StartDateCompSub()

        fmNoteView.Disp7Sub()

    End Sub

    Private Sub controlArrayDefineSub()

        Radio1(0) = Radio1_0
        Radio1(1) = Radio1_1
        ' Radio1_Click and Radio2_Click have no Handles clause, so these AddHandler calls are
        ' their only hookup.
        AddHandler Radio1_0.Click, AddressOf Radio1_Click
        AddHandler Radio1_1.Click, AddressOf Radio1_Click

        Radio2(0) = Radio2_0
        Radio2(1) = Radio2_1
        AddHandler Radio2_0.Click, AddressOf Radio2_Click
        AddHandler Radio2_1.Click, AddressOf Radio2_Click

    End Sub

    'バルーンヘルプを表示する
    Private Sub ToolStrip1_MouseEnter_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter
        ' Item tooltips are switched off so that only the balloon, taken late-bound from the
        ' hovered item's ToolTipText, appears over the strip.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, CStr(sender.tooltiptext))

    End Sub

    Private Sub ToolStrip1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Once the pointer is over neither button, the balloon text is cleared and normal item
        ' tooltips come back.
        If ToolStrip1.GetItemAt(e.Location) IsNot tsExit AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsSave Then
            ToolTip1.SetToolTip(ToolStrip1, "")
            ToolStrip1.ShowItemToolTips = True
        End If

    End Sub

    'バルーンヘルプを表示する(大きさをセットする)
    Private Sub ToolTip2_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
        '幅と高さを指定
        e.ToolTipSize = New System.Drawing.Size(500, 50)
    End Sub

End Class
End Namespace
