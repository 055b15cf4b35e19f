' A settings dialog for the memo feature that copies shared memo settings into its controls on
' load, lets the user edit them, and writes them back only when the save item is clicked. Until
' the form is shown, the change handlers do nothing, so filling the controls during load does not
' count as a user edit. Once shown, any edit enables tsSave, which doubles as the unsaved-changes
' flag checked on closing. tekiyoSub then copies the control values into the shared variables,
' pushes them to Form1 and its RichTextBox1, saves each one with SaveSetting, and clears the flag.
Imports LorraRia
Namespace SyviLia.NX

Public Class Form2
    ''' <summary>
    ''' Stays False through Form2_Load and is set True only in Form2_Shown, so every change handler
    ''' below ignores the events raised while Load assigns Checked, CheckState and Text.
    ''' </summary>
    Dim LoadSw As Boolean = False
    ''' <summary>
    ''' Pending editor choice, 0 or 1, copied from memoEditor on load and into memoEditor only by
    ''' tekiyoSub.
    ''' </summary>
    Dim memoEditorWork As Integer
    ''' <summary>
    ''' Pending tab choice, 0 to 2; like memoEditorWork, it leaves memoTab untouched until the
    ''' settings are applied.
    ''' </summary>
    Dim memoTabWork As Integer
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The ControlDarkMode call receives the DarkMode flag itself, so this runs whether or not
        ' dark mode is on.
        Dim dm As New DarkMode
        ' ダークモード適用
        dm.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        If DarkMode Then
            ' In dark mode the colour button is hidden and tekiyoSub skips memoColor, so the
            ' stored light-mode colour is left unchanged.
            memoBtn2.Visible = False
        End If

        tsSave.Enabled = False
        tsExit.Enabled = True


        ' IIf evaluates both branches, so the Win32 colour conversion runs even in dark mode; only
        ' the chosen value is shown.
        Label50.BackColor = IIf(DarkMode, BaseMiddleColor, ColorTranslator.FromWin32(memoColor))      '入力域の背景色

        Label3.Font = New Font(memoFontName1, memoFontSize1)       　　                  'メモ一覧の文字フォント
        Label4.Font = New Font(memoFontName2, memoFontSize2)                             'メモ入力域の文字フォント

        ' A memoEditor value other than 0 or 1 leaves both radios unchecked, but memoEditorWork
        ' still keeps that value.
        Select Case memoEditor
            Case 0
                Radio2_0.Checked = True
            Case 1
                Radio2_1.Checked = True
        End Select
        memoEditorWork = memoEditor
        memoTabWork = memoTab

        ' As above, a memoTab outside 0 to 2 checks no radio, and memoTabWork keeps the stored
        ' value until a radio is clicked.
        Select Case memoTab
            Case 0
                RadioButton1.Checked = True
            Case 1
                RadioButton2.Checked = True
            Case 2
                RadioButton3.Checked = True
        End Select
        ' The numeric settings are assigned through Text, and tekiyoSub reads them back through
        ' Text, so each round trip goes through string conversion.
        NumericUpDown2.Text = lineSpacing                                                                                     '行間隔
        CheckBox1.CheckState = lineSpaceAutoSet                                                                        '行間隔を自動的に再設定するか否か
        Check13.CheckState = memoStartUp        　　　　                                                               '徒然Diary起動時に徒然メモを開く
        Check1.CheckState = memoExpand                                                                                     '起動時にすべてのフォルダを展開した状態にする
        Check21.CheckState = memoPosition                    　                                                                  'メモを開いた時にカーソルをメモの先頭に置くか否か
        Check2.CheckState = memoSort                                                                                        'メモとフォルダの構成を名称順に並べるか否か
        Check3.Checked = TabStopFlag   　　　　 　　　                                                                        '入力域でタブキーを入力できるか否か
        Check4.Checked = memoCtrlChar                                                                                         '制御文字を目に見える文字にするか否か
        NumericUpDown1.Text = autoSaveInterval                                                                             '自動保存の間隔

    End Sub
    Sub Form2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim grad As New LorraRia.Gradation
        grad.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim grad As New LorraRia.Gradation
        grad.ControlGradation(Panel1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub
    ''' <summary>
    ''' The Shown event fires after Load has filled every control.
    ''' </summary>
    Private Sub Form2_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' Focus goes to a label so that no input control starts out focused.
        Label2.Select()
        LoadSw = True

    End Sub
    Private Sub Form2_Closing(sender As Object, e As ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' tsSave is enabled exactly while edits are unapplied, so a dialog with no changes, or one
        ' just saved, closes without asking.
        If tsSave.Enabled Then
            If MsgBox("設定変更を無視してダイアログを閉じますか？", vbYesNo + vbQuestion, "徒然メモ") = MsgBoxResult.No Then
                ' Answering No cancels the close, which also covers Escape and tsExit because both
                ' go through Me.Close.
                e.Cancel = True
            End If
        End If

    End Sub
    Private Sub Form2_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        ' Esc キーでウィンドウを閉じる
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' The two editor radios share this handler and the radio's name encodes its value.
    ''' </summary>
    Private Sub Radio2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio2_0.Click, Radio2_1.Click
        If LoadSw Then
            If CType(sender, System.Windows.Forms.RadioButton).Checked Then
                ' The last character of the name becomes the value by implicit conversion:
                ' Radio2_0 gives 0 and Radio2_1 gives 1, so renaming a radio changes the stored
                ' editor number.
                memoEditorWork = Strings.Right(CType(sender, RadioButton).Name, 1)
                tsSave.Enabled = True
            End If
        End If
    End Sub
    Private Sub memoBtn2_Click1(sender As Object, e As EventArgs) Handles memoBtn2.Click
        If LoadSw Then
            Dim cdc As New ColorDialogClass(Label50.BackColor)
            ' The colour is taken only when ResultPro is 1; any other result leaves the label
            ' colour and the save flag unchanged.
            If cdc.ResultPro = 1 Then
                Label50.BackColor = cdc.newColorPro
                tsSave.Enabled = True
            End If
            cdc = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Edits the memo list font on Label3, which acts as the holder tekiyoSub later reads.
    ''' </summary>
    Private Sub memoBtn5_Click1(sender As Object, e As EventArgs) Handles memoBtn5.Click
        If LoadSw Then
            Using fd As New FontDialog
                fd.AllowVerticalFonts = False
                fd.FixedPitchOnly = False
                fd.FontMustExist = True
                fd.ShowColor = False
                fd.ShowEffects = False
                fd.ShowApply = True
                fd.ShowHelp = True
                ' The font is rebuilt from name and size only, so style such as bold or italic is
                ' never seeded or kept.
                fd.Font = New Font(Label3.Font.Name, Label3.Font.Size)
                If fd.ShowDialog() = DialogResult.OK Then
                    Label3.Font = New Font(fd.Font.Name, fd.Font.Size)
                    tsSave.Enabled = True
                End If
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Same flow as memoBtn5, but for the input area font held on Label4.
    ''' </summary>
    Private Sub memoBtn6_Click1(sender As Object, e As EventArgs) Handles memoBtn6.Click
        If LoadSw Then
            Using fd As New FontDialog
                fd.AllowVerticalFonts = False
                fd.FixedPitchOnly = False
                fd.FontMustExist = True
                fd.ShowColor = False
                fd.ShowEffects = False
                fd.ShowApply = True
                fd.ShowHelp = True
                fd.Font = New Font(Label4.Font.Name, Label4.Font.Size)
                If fd.ShowDialog() = DialogResult.OK Then
                    Label4.Font = New Font(fd.Font.Name, fd.Font.Size)
                    tsSave.Enabled = True
                End If
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Click is handled as well as ValueChanged, so merely clicking the control marks the settings
    ''' as changed even when the value stays the same.
    ''' </summary>
    Private Sub NumericUpDown1_Click(sender As Object, e As EventArgs) Handles NumericUpDown1.Click, NumericUpDown1.ValueChanged
        If LoadSw Then
            tsSave.Enabled = True
        End If
    End Sub
    Private Sub NumericUpDown2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged
        If LoadSw Then
            tsSave.Enabled = True
        End If
    End Sub
    Private Sub CheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckStateChanged
        If LoadSw Then
            tsSave.Enabled = True
        End If
    End Sub
    Private Sub Check13_CheckStateChanged(sender As Object, e As EventArgs) Handles Check13.CheckStateChanged
        If LoadSw Then
            tsSave.Enabled = True
        End If
    End Sub
    Private Sub Check1_CheckStateChanged(sender As Object, e As EventArgs) Handles Check1.CheckStateChanged
        If LoadSw Then
            tsSave.Enabled = True
        End If
    End Sub
    Private Sub Check21_CheckStateChanged(sender As Object, e As EventArgs) Handles Check21.CheckStateChanged
        If LoadSw Then
            tsSave.Enabled = True
        End If
    End Sub
    Private Sub Check2_CheckStateChanged(sender As Object, e As EventArgs) Handles Check2.CheckStateChanged
        If LoadSw Then
            tsSave.Enabled = True
        End If
    End Sub
    Private Sub Check3_CheckStateChanged(sender As Object, e As EventArgs) Handles Check3.CheckStateChanged
        If LoadSw Then
            tsSave.Enabled = True
        End If
    End Sub
    Private Sub Check4_CheckStateChanged(sender As Object, e As EventArgs) Handles Check4.CheckStateChanged
        If LoadSw Then
            tsSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' memoTabWork is written here as soon as a radio changes. Apply copies it to memoTab and saves it.
    ''' </summary>
    Private Sub RadioButton1_3_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged
        ' CheckedChanged fires for the radio being cleared as well as the one being set, and each
        ' call rechecks all three. Whichever call comes last therefore leaves memoTabWork matching
        ' the radio that is checked.
        If LoadSw Then
            If RadioButton1.Checked Then
                memoTabWork = 0
            End If
            If RadioButton2.Checked Then
                memoTabWork = 1
            End If
            If RadioButton3.Checked Then
                memoTabWork = 2
            End If
            tsSave.Enabled = True
        End If
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter
        Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsSave.MouseLeave
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Items are matched by Name, so renaming tsExit or tsSave silently disables them here.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsSave"
                tekiyoSub()
            Case Else
                Exit Select
        End Select
    End Sub
    ''' <summary>
    ''' Applies and saves every setting; after it returns, the shared variables, Form1 and the
    ''' stored settings agree with the dialog.
    ''' </summary>
    Private Sub tekiyoSub()

        ' In dark mode Label50 holds the dark colour, so writing it back would overwrite the
        ' light-mode colour.
        If Not DarkMode Then
            memoColor = ColorTranslator.ToWin32(Label50.BackColor)      '入力域の背景色
        End If

        memoFontSize1 = Label3.Font.Size                                                    'メモ一覧の文字フォントサイズ
        memoFontName1 = Label3.Font.Name                                              'メモ一覧の文字フォント
        memoFontSize2 = Label4.Font.Size                                                  'メモ入力域の文字フォントサイズ
        memoFontName2 = Label4.Font.Name                                             'メモ入力域の文字フォント
        memoEditor = memoEditorWork                                                        'メモ入力画面の種類（数値）
        memoStartUp = Check13.CheckState                                             '徒然Diary起動時に徒然メモを開く
        memoExpand = Check1.CheckState                                               '起動時にすべてのフォルダを展開した状態にする
        memoPosition = Check21.CheckState                                           'メモを開いた時にカーソルをメモの先頭に置くか否か
        ' The old sort value is captured before memoSort is overwritten so the check below can
        ' detect a real change. For example, 0 before and 1 now triggers the folder refresh; 1 and
        ' 1 skips it.
        Dim memoSortWork As Integer = memoSort
        memoTab = memoTabWork
        memoSort = Check2.CheckState                                         'メモとフォルダの構成を名称順に並べる否か
        TabStopFlag = Check3.CheckState                                       '入力域でタブキーを入力できるか否か
        memoCtrlChar = Check4.CheckState                                      '制御文字を目に見える文字にするか否か
        lineSpacing = NumericUpDown2.Text                                   '行間隔
        lineSpaceAutoSet = CheckBox1.CheckState                         '行間隔を自動的に再設定するか否か
        autoSaveInterval = NumericUpDown1.Text                            '自動保存の間隔

        If memoSort <> memoSortWork Then
            Form1.memoFolderInitDispSub()
        End If

        designSetSub()

        ' 行間隔の一括設定
        RTBLineSpaceSetSub(Form1.RichTextBox1, lineSpacing)

        Form1.RichTextBox1.AcceptsTab = TabStopFlag                                     'タブが使用可かどうか

        Form1.Invalidate()  'タブの間隔を設定した後、再描画させる
        Form1.TabPosSetSub()

        ' SaveSetting stores each value under application TALNOREL_Diary.NP, section Memo, in the
        ' per-user settings area used by the Visual Basic runtime.
        If DarkMode = False Then
            SaveSetting("TALNOREL_Diary.NP", "Memo", "memoColor", CStr(memoColor))                                                 '入力域の背景色
        End If
        SaveSetting("TALNOREL_Diary.NP", "Memo", "memoFontSize1", CStr(memoFontSize1))                                    'メモ一覧の文字フォントサイズ
        SaveSetting("TALNOREL_Diary.NP", "Memo", "memoFontName1", memoFontName1)                                             'メモ一覧の文字フォント
        SaveSetting("TALNOREL_Diary.NP", "Memo", "memoFontSize2", CStr(memoFontSize2))                                        'メモ入力域の文字フォントサイズ
        SaveSetting("TALNOREL_Diary.NP", "Memo", "memoFontName2", memoFontName2)                                                 'メモ入力域の文字フォント
        SaveSetting("TALNOREL_Diary.NP", "Memo", "memoStartUp", CStr(memoStartUp))                                                     '徒然Diary起動時に徒然メモを開く
        SaveSetting("TALNOREL_Diary.NP", "Memo", "memoExpand", CStr(memoExpand))                                                       '起動時にすべてのフォルダを展開するか否か
        SaveSetting("TALNOREL_Diary.NP", "Memo", "memoPosition", CStr(memoPosition))                                                  'メモを開いた時にカーソルをメモの先頭に置くか否か
        SaveSetting("TALNOREL_Diary.NP", "Memo", "memoEditor", CStr(memoEditor))                                                        'メモ入力画面の種類（数値）
        SaveSetting("TALNOREL_Diary.NP", "Memo", "memoSort", CStr(memoSort))                                                                 'メモとフォルダの構成を名称順に並べる否か
        SaveSetting("TALNOREL_Diary.NP", "Memo", "TabStopFlag", CStr(TabStopFlag))                                                 '入力域でタブキーを入力できるか否か
        SaveSetting("TALNOREL_Diary.NP", "Memo", "memoCtrlChar", CStr(memoCtrlChar))                                                   '制御文字を目に見える文字にするか否か
        ' The stored key is lineSpace, not the variable name, so any reader must use this key.
        SaveSetting("TALNOREL_Diary.NP", "Memo", "lineSpace", CStr(lineSpacing))                                                              '行間隔
        SaveSetting("TALNOREL_Diary.NP", "Memo", "lineSpaceAutoSet", CStr(lineSpaceAutoSet))                              '行間隔を自動的に再設定するか否か
        SaveSetting("TALNOREL_Diary.NP", "Memo", "autoSaveInterval", CStr(autoSaveInterval))                                  　'自動保存の間隔
        SaveSetting("TALNOREL_Diary.NP", "Memo", "memoTab", CStr(memoTab))                    'タブの幅

        ' Clearing the flag here is what lets the dialog close afterwards without the discard
        ' prompt.
        tsSave.Enabled = False
        tsExit.Enabled = True

        ' autoSaveInterval is in minutes, and autoSaveTimer holds milliseconds. For example, 3
        ' gives 3 * 60 * 1000 = 180000, while Form1's timer itself ticks every 5000 ms.
        If autoSaveInterval > 0 Then
            Form1.Timer1.Interval = 5000
            Form1.Timer1.Enabled = True
            autoSaveTimer = autoSaveInterval * 60 * 1000
        Else
            Form1.Timer1.Enabled = False
            ' With auto save off, the timer stops and Form1's status text is cleared.
            Form1.ssLabel2.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Runs alongside the cursor handler for the same two items. It turns off the toolstrip's own
    ''' item tooltips and shows the item's ToolTipText as a balloon on the whole strip, read through
    ''' late binding on sender.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsSave.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Once the pointer is over neither item, the strip's own item tooltips are restored and
        ' the balloon text is cleared.
        If ToolStrip1.GetItemAt(e.Location) IsNot tsExit AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsSave Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(sender, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every ToolTip1 popup gets a fixed size of 500 by 50 pixels, whatever its text length.
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
