' Lets the user change three display settings for the multi-view: line-break handling (two radio
' buttons), a row count (four radio buttons) and a thumbnail flag (a check box). Load fills the
' controls from the shared values. Any click on a control enables tsSave, and Shown disables it
' again so the form opens unchanged. tsSave copies the choices back into the shared values, saves
' them, redraws fmMultiView and closes. Closing asks for confirmation while tsSave is still
' enabled.
Imports LorraRia
Namespace JaldaZa.NX
Public Class frmTool1
    ''' <summary>
    ''' VB array bounds are upper indexes, so Radio1 has slots 0–1 and Radio3 has slots 0–3; they
    ''' stay Nothing until controlArrayDefineSub fills them.
    ''' </summary>
    Dim Radio1(1), Radio3(3) As RadioButton
    Private Sub frmTool1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim myDarkMode As New DarkMode
        myDarkMode.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        ' Puts the form's bottom-right corner 30 pixels above the cursor; with the cursor at
        ' (800,600) and a 300×200 form, the form lands at (500,370).
        Me.Location = New System.Drawing.Point(Cursor.Position.X - Me.Width, Cursor.Position.Y - Me.Height - 30)

        With Me
            CornerRoundSub(Me)
            '配列の定義
            controlArrayDefineSub()

            '改行コードの扱い
            Radio1(multiViewCrLf).Checked = True

            ' controlArrayDefineSub must run before these lines. multiViewCrLf must be 0–1 and
            ' multiViewRows 0–3, or the index throws. Setting Checked in code does not raise
            ' Click, so tsSave stays off.
            Radio3(multiViewRows).Checked = True

            ' 記念写真の表示の仕方
            CheckBox1.Checked = IIf(multiViewThumb = 0, False, True)
        End With
    End Sub

    Public Sub frmTool1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim myGradation As New Gradation
        myGradation.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)

    End Sub

    Private Sub frmTool1_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        tsSave.Enabled = False '適用ボタン使用不可
        GroupBox1.Select()
    End Sub
    Private Sub frmTool1_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If tsSave.Enabled = True Then
            ' Answering No keeps the form open; Yes closes it and discards the pending choices.
            If MsgBox("更新されていない設定があります。終了しても良いですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "徒然Diary.NX") = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmTool1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
        End Select
    End Sub

    Private Sub ToolStrip1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSave.MouseEnter, tsExit.MouseEnter
        Me.Cursor = Cursors.Hand     ' カーソルがコントロールに入ったとき
    End Sub

    Private Sub ToolStrip1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSave.MouseLeave, tsExit.MouseLeave
        Me.Cursor = Cursors.Default     ' カーソルがコントロールから離れたとき
    End Sub

    ''' <summary>
    ''' Items are matched by their Name string, so renaming tsSave or tsExit silently disables that
    ''' branch.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsSave"
                TekiyoSub()
                Me.Close()
        End Select
    End Sub
    Private Sub Radio1_Click(sender As System.Object, e As System.EventArgs)
        tsSave.Enabled = True '適用ボタン使用可
    End Sub
    Private Sub Radio3_Click(sender As System.Object, e As System.EventArgs)
        tsSave.Enabled = True '適用ボタン使用可
    End Sub
    Private Sub CheckBox1_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox1.Click
        tsSave.Enabled = True '適用ボタン使用可
    End Sub
    Private Sub TekiyoSub()
        '日記の表示年数
        multiViewRows = IIf(Radio3(0).Checked = True, 0, IIf(Radio3(1).Checked = True, 1, IIf(Radio3(2).Checked = True, 2, 3)))
        '改行コードの扱い
        multiViewCrLf = IIf(Radio1(0).Checked = True, 0, 1)
        ' The nested IIf above maps buttons 0–2 to their index and falls through to 3 when none of
        ' them is checked.
        multiViewThumb = IIf(CheckBox1.Checked = True, 1, 0)
        ' VB SaveSetting stores each value as a string under the application's registry settings.
        SaveSetting("TALNOREL_Diary.NP", "MultiView", "MultiViewRows", multiViewRows)
        SaveSetting("TALNOREL_Diary.NP", "MultiView", "MultiViewCrlf", multiViewCrLf)
        SaveSetting("TALNOREL_Diary.NP", "MultiView", "MultiViewThumb", multiViewThumb)

        'サムネイルの表示等もあるのですべての日記を書いておく
        Call fmMultiView.MultiViewNormalSizeSub(True)
        Call fmMultiView.Disp12Sub(currDate)


        ' Disabling here stops the Closing handler from prompting when tsSave then closes the
        ' form.
        tsSave.Enabled = False '適用ボタン使用不可
    End Sub
    Private Sub controlArrayDefineSub()
        '改行コードの扱い
        Radio1(0) = Radio1_0
        Radio1(1) = Radio1_1
        AddHandler Radio1_0.Click, AddressOf Radio1_Click
        AddHandler Radio1_1.Click, AddressOf Radio1_Click

        '日記の表示年数
        Radio3(0) = Radio3_0
        Radio3(1) = Radio3_1
        Radio3(2) = Radio3_2
        Radio3(3) = Radio3_3
        AddHandler Radio3_0.Click, AddressOf Radio3_Click
        AddHandler Radio3_1.Click, AddressOf Radio3_Click
        AddHandler Radio3_2.Click, AddressOf Radio3_Click
        AddHandler Radio3_3.Click, AddressOf Radio3_Click
    End Sub
    ''' <summary>
    ''' Runs alongside the cursor handler for the same events. It turns off item tooltips and shows
    ''' the hovered item's text as one balloon on the whole strip, so two tips never appear
    ''' together.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSave.MouseEnter, tsExit.MouseEnter
        ToolStrip1.ShowItemToolTips = False

        ToolTip1.AutoPopDelay = 5000 'ポップアップを表示する時間
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub
    ''' <summary>
    ''' Moving over the strip off its buttons clears the form tooltip and hands hints back to the items.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
        If ToolStrip1.GetItemAt(e.Location) IsNot tsSave AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsExit Then
            ToolTip1.SetToolTip(ToolStrip1, "")
            ToolStrip1.ShowItemToolTips = True
        End If
    End Sub

    Private Sub ToolTip2_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every popup from ToolTip1 is forced to 500×50, whatever the text length.
        e.ToolTipSize = New System.Drawing.Size(500, 50)
    End Sub
End Class
End Namespace
