' A settings dialog for the schedule view: it copies shared values (font, six class colours, row
' height, first hour, day count, auto-delete months and two tooltip flags) into its controls,
' tracks pending edits through the enabled state of the tsSave button, and on save writes them
' with SaveSetting and rebuilds fmTimeView. LoadSw stays False until Shown, so change events
' raised while Load fills the controls do not count as edits. The caller sets LocationXLink and
' LocationYLink before showing, because Load places the form above and to the left of that point.
' Closing while tsSave is enabled asks for confirmation.
#Region "Imports"
Imports LorraRia
Imports System.Environment
Imports LorraRia.ChR
Imports LorraRia.Ini
Imports LorraRia.DarkMode
Imports System.Drawing.Drawing2D
#End Region
Namespace GarroNor.NX



Friend Class frmConfiguration
    ''' <summary>
    ''' Gate for the change handlers: False throughout Load and set True in Shown, so filling the
    ''' controls in ScheduleInitSub does not enable tsSave.
    ''' </summary>
    Private LoadSw As Boolean = False
    ''' <summary>
    ''' Write-only inputs; the stored values are read only once, in Load, to position the form.
    ''' </summary>
    Public WriteOnly Property LocationXLink As Integer   '<< ●
        Set(ByVal value As Integer)
            LocationX = value
        End Set
    End Property

    Public WriteOnly Property LocationYLink As Integer   '<< ●   
        Set(ByVal value As Integer)
            LocationY = value
        End Set
    End Property
    ''' <summary>
    ''' Anchor point. The form's right edge lands on LocationX and its bottom edge 20 px above
    ''' LocationY: anchor (800, 600) with a 400x300 form gives Location (400, 280).
    ''' </summary>
    Private LocationX As Integer
    Private LocationY As Integer

    ''' <summary>
    ''' Six slots, indices 0 to 5, filled in Load. ScheduleInitSub, ToolTipTextSub and DataSaveSub
    ''' index into it, so they must run after it is filled.
    ''' </summary>
    Private classIdButton(5) As Button

    ''' <summary>
    ''' Diameter in pixels of each rounded corner arc used by RegionCreateSub.
    ''' </summary>
    Dim XY As Integer = 25

    Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub


    Private Sub frmConfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Dark-mode styling runs first; the two text boxes are then given their own background,
        ' overriding it.
        Call New LorraRia.DarkMode().ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        TextBox1.BackColor = If(DarkMode, BaseMiddleColor, Color.White)
        TextBox2.BackColor = TextBox1.BackColor
        ToolTip1.IsBalloon = True
        classIdButton(0) = ClassColorButton_0
        classIdButton(1) = ClassColorButton_1
        classIdButton(2) = ClassColorButton_2
        classIdButton(3) = ClassColorButton_3
        classIdButton(4) = ClassColorButton_4
        classIdButton(5) = ClassColorButton_5
        ' Order matters here: the button array is filled before these two routines index it, and
        ' tsSave is disabled last so the form opens with no pending change.
        ScheduleInitSub()
        ToolTipTextSub()
        tsSave.Enabled = False

        Me.Location = New Point(LocationX - Me.Width, LocationY - Me.Height - 20)

        ' The region is built from the form's size at this moment, so a later resize would not
        ' reshape the rounded outline.
        RegionCreateSub()
    End Sub

    ''' <summary>
    ''' The gradient is redrawn on every paint rather than cached.
    ''' </summary>
    Public Sub frmConfiguration_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim TALNOREL_Gradation As New LorraRia.Gradation
        TALNOREL_Gradation.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)

    End Sub
    Private Sub frmConfiguration_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        LoadSw = True
    End Sub

    ''' <summary>
    ''' An enabled tsSave means unsaved edits. Answering No cancels the close; the save path
    ''' disables tsSave before closing, so it never prompts.
    ''' </summary>
    Private Sub frmConfiguration_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If tsSave.Enabled = True Then
            If MsgBox("適用されていない設定変更があります。このまま終了してもいいですか？", MsgBoxStyle.Information + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxSetForeground) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Escape goes through Close and therefore through the same unsaved-changes prompt.
    ''' </summary>
    Private Sub frmConfiguration_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Copies the shared settings into the controls; runs while LoadSw is still False.
    ''' </summary>
    Private Sub ScheduleInitSub()
        TextBox1.Text = fontName
        TextBox2.Text = fontSize

        For ix = 0 To 5
            classIdButton(ix).BackColor = classIdColor(ix)
        Next
        ComboBox3.Text = timeViewLineHeight
        ComboBox4.Items.Clear()
        ' Items 0 to 16 make each index equal its value, so SelectedIndex can take timeviewIniTime
        ' directly. A value outside 0 to 16 throws here.
        For i = 0 To 16
            ComboBox4.Items.Add(i)

        Next
        ComboBox4.SelectedIndex = timeviewIniTime
        ComboBox5.Items.Clear()
        ' Day-count choices run from 3 to 10; the combo is set through Text, not by index.
        For i = 3 To 10
            ComboBox5.Items.Add(i)
        Next
        ComboBox5.Text = timeviewCols
        CheckBox15.Checked = deleteFlag
        NumericUpDown4.Enabled = CheckBox15.Checked
        ' Value is assigned before the 1 to 12 range below is applied, so it is checked against
        ' the range the control had until then.
        NumericUpDown4.Value = deleteTukiSu ' Mono reads no number from Text
        NumericUpDown4.Maximum = 12
        NumericUpDown4.Minimum = 1
        CheckBox1.Checked = ToolTipFlag1
        CheckBox2.Checked = ToolTipFlag2
    End Sub

    ''' <summary>
    ''' The dialog is seeded from the two text boxes; CSng throws if TextBox2 does not hold a
    ''' number. Sizes are limited to 8 to 12 points, and CInt rounds the chosen size, e.g. 9.75
    ''' becomes 10.
    ''' </summary>
    Private Sub fontBtn_Click(sender As System.Object, e As System.EventArgs) Handles fontBtn.Click
        Using dlg As New FontDialog()
            dlg.FontMustExist = True
            dlg.ShowColor = False
            dlg.ShowEffects = False
            dlg.MinSize = 8         'ポイントサイズの下限　＝　８
            dlg.MaxSize = 12        'ポイントサイズの上限　＝　１２
            dlg.AllowVerticalFonts = False
            dlg.FixedPitchOnly = False
            dlg.AllowVectorFonts = True
            dlg.Font = New Font(TextBox1.Text, CSng(TextBox2.Text))    '例えば、フォントダイアログを表示する前に TextBox に入力されていたフォントを選択状態にします。

            If dlg.ShowDialog() = DialogResult.OK Then
                'OK ボタンがクリックされた時の処理
                '選択されたフォント名を表示する
                TextBox1.Text = dlg.Font.Name
                TextBox2.Text = CInt(dlg.Font.Size)
                tsSave.Enabled = True
            End If
        End Using
    End Sub

    ''' <summary>
    ''' One handler serves all six colour buttons, using sender to find which. Only result 1 applies
    ''' the new colour and marks a pending change; results 2 and 3 leave the button as it was.
    ''' </summary>
    Private Sub classColorBtn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClassColorButton_5.Click, ClassColorButton_4.Click, ClassColorButton_3.Click, ClassColorButton_2.Click, ClassColorButton_1.Click, ClassColorButton_0.Click

        Dim CD As New LorraRia.ColorDialogClass(DirectCast(sender, Button).BackColor)
        Select Case CD.ResultPro
            Case 1                                 'OK
                DirectCast(sender, Button).BackColor = CD.newColorPro
                tsSave.Enabled = True
            Case 2, 3                              'Cancel/カスタムカラー
        End Select

    End Sub

    ''' <summary>
    ''' The combo handlers write their shared variable at once. Font, colours, check boxes and the
    ''' month count, by contrast, are read from the controls only in DataSaveSub.
    ''' </summary>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If LoadSw Then
            timeViewLineHeight = ComboBox3.Text
            tsSave.Enabled = True
        End If
    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        If LoadSw Then
            timeviewIniTime = ComboBox4.Text
            tsSave.Enabled = True
        End If
    End Sub
    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged
        If LoadSw Then
            timeviewCols = ComboBox5.Text
            tsSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Load sets NumericUpDown4.Enabled itself, because this handler does nothing while LoadSw is
    ''' False.
    ''' </summary>
    Private Sub CheckBox15_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox15.CheckStateChanged
        If LoadSw Then
            NumericUpDown4.Enabled = CheckBox15.Checked
            tsSave.Enabled = True
        End If
    End Sub

    Private Sub NumericUpDown4_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown4.ValueChanged
        If LoadSw Then
            tsSave.Enabled = True
        End If
    End Sub

    Private Sub CheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckStateChanged
        If LoadSw Then
            tsSave.Enabled = True
        End If
    End Sub

    Private Sub CheckBox2_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckStateChanged
        If LoadSw Then
            tsSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' This and ToolStrip1Button_MouseEnter both handle the same MouseEnter events: one sets the
    ''' cursor, the other shows the balloon tooltip.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsSave.MouseEnter, tsExit.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsSave.MouseLeave, tsExit.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Items are told apart by their Name string. Save runs DataSaveSub, then SendMessageSub, then
    ''' disables tsSave before Close, so FormClosing does not prompt.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsSave"
                DataSaveSub()
                SendMessageSub()
                tsSave.Enabled = False
                Me.Close()
            Case "tsExit"
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Writes every setting under the same application and section, then refreshes fmTimeView in a
    ''' fixed order.
    ''' </summary>
    Private Sub DataSaveSub()

        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "ToolTipFlag1", CheckBox1.Checked)
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "ToolTipFlag2", CheckBox2.Checked)

        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "deleteFlag", CheckBox15.Checked)
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "deleteTukiSu", NumericUpDown4.Value)
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "TimeViewLineHeight", timeViewLineHeight)
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "timeviewCols", timeviewCols)
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "timeviewIniTime", timeviewIniTime)

        ' Colours are stored as HTML strings; ColorTranslator.ToHtml gives a name such as "Red"
        ' for known colours and a "#RRGGBB" form otherwise.
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "ClassColor0", ColorTranslator.ToHtml(classIdButton(0).BackColor))
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "ClassColor1", ColorTranslator.ToHtml(classIdButton(1).BackColor))
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "ClassColor2", ColorTranslator.ToHtml(classIdButton(2).BackColor))
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "ClassColor3", ColorTranslator.ToHtml(classIdButton(3).BackColor))
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "ClassColor4", ColorTranslator.ToHtml(classIdButton(4).BackColor))
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "ClassColor5", ColorTranslator.ToHtml(classIdButton(5).BackColor))

        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "fontName", TextBox1.Text)
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "fontSize", TextBox2.Text)

        ' Called after every write and before fontName, fontSize, ToolTipFlag1 and ToolTipFlag2
        ' are read by the steps below.
        RegistryGetSub()
        fmTimeView.ToolTip2.Active = ToolTipFlag1
        fmTimeView.ToolTip3.Active = ToolTipFlag2
        fmTimeView.Date7InitSub()               '日付配列初期化
        fmTimeView.DataGridViewInitSub2()       'スケジュール一覧表DGV列作成
        fmTimeView.WidthBtnInitSub2()           '列幅-・+ボタン初期化処理
        fmTimeView.TodayColExpandSub()          '今日の列を拡張表示
        fmTimeView.BtnAndMiteiColWidthSub()     '列幅-・+ボタン制御
        ' If no SplitterDistance has been saved, the current distance is passed back as the
        ' default, so it stays unchanged.
        fmTimeView.SplitContainer2.SplitterDistance = GetSetting("TALNOREL_Diary.NP", "MySchedule", "SplitterDistance", fmTimeView.SplitContainer2.SplitterDistance)
        fmTimeView.DataGridView1.RowsDefaultCellStyle.Font = New Font(fontName, fontSize)
        ' Only the first timeviewCols entries are restyled: with 7, indices 0 to 6.
        For ix = 0 To timeviewCols - 1
            fmTimeView.MiteiDGViewAry(ix).RowsDefaultCellStyle.Font = New Font(fontName, fontSize)
        Next

        fmTimeView.Disp7Sub1(1)                    'スケジュール一覧表表示処理
    End Sub

    Private Sub ToolTipTextSub()
        ToolTip1.SetToolTip(TextBox1, "フォント名を指定する")
        ToolTip1.SetToolTip(TextBox2, "フォントサイズ指定する")
        ToolTip1.SetToolTip(classIdButton(0), "クラスカラーを指定する")
        ToolTip1.SetToolTip(classIdButton(1), "クラスカラーを指定する")
        ToolTip1.SetToolTip(classIdButton(2), "クラスカラーを指定する")
        ToolTip1.SetToolTip(classIdButton(3), "クラスカラーを指定する")
        ToolTip1.SetToolTip(classIdButton(4), "クラスカラーを指定する")
        ToolTip1.SetToolTip(classIdButton(5), "クラスカラーを指定する")
        ToolTip1.SetToolTip(ComboBox3, "スケジュールの行の高さを指定する")
        ToolTip1.SetToolTip(ComboBox4, "スケジュールを初期表示する際の先頭時刻を指定する")
        ' The day-count tooltip warns that raising the count needs a restart.
        ToolTip1.SetToolTip(ComboBox5, "スケジュールの表示日数を指定する" & vbCrLf & _
                            "日数を増やす場合は再起動が必要")
        ToolTip1.SetToolTip(CheckBox15, "チェックすると終了時に過去のスケジュールデータを削除する")
        ToolTip1.SetToolTip(NumericUpDown4, "終了時に削除する月数を指定する（直近の月数）")
        ToolTip1.SetToolTip(CheckBox1, "スケジュールのツールチップの表示・非表示を指定する")
        ToolTip1.SetToolTip(CheckBox2, "操作案内のツールチップの表示・非表示を指定する")
    End Sub

    ''' <summary>
    ''' Four 90-degree arcs of diameter XY, taken clockwise from the top-left corner, form a rounded
    ''' rectangle. For a 400x300 form their boxes sit at (0,0), (375,0), (375,275) and (0,275).
    ''' </summary>
    Private Sub RegionCreateSub()
        Dim GraphicsPath As New GraphicsPath
        '図の作成を開始する
        GraphicsPath.StartFigure()
        GraphicsPath.AddArc(New Rectangle(0, 0, XY, XY), 180, 90)
        GraphicsPath.AddArc(New Rectangle(Me.Width - XY, 0, XY, XY), -90, 90)
        GraphicsPath.AddArc(New Rectangle(Me.Width - XY, Me.Height - XY * 1, XY, XY), 0, 90)
        GraphicsPath.AddArc(New Rectangle(0, Me.Height - XY * 1, XY, XY), 90, 90)
        '図の作成を終了する
        GraphicsPath.CloseFigure()
        ''Windowの表示領域をつくる（角丸四角形の作成）
        Dim Myregion As New Region(GraphicsPath)
        Me.Region = Myregion


        GraphicsPath.Dispose()

    End Sub


    ''' <summary>
    ''' The strip's own item tooltips are turned off while ToolTip2 shows the hovered button's
    ''' ToolTipText as a balloon for five seconds.
    ''' </summary>
    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As EventArgs) Handles tsSave.MouseEnter, tsExit.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip2.AutoPopDelay = 5000                        'ToolTipの表示時間を変える（５秒）
        ToolTip2.IsBalloon = True                           'ToolTipをバルーン型にする
        ToolTip2.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub
    ''' <summary>
    ''' Once the pointer is over neither button, the strip's item tooltips come back and the balloon
    ''' text is cleared.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        If ToolStrip1.GetItemAt(e.Location) IsNot tsSave AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsExit Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip2.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    ''' <summary>
    ''' Every ToolTip2 popup is forced to 500x50 pixels, whatever its text length.
    ''' </summary>
    Private Sub ToolTip2_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip2.Popup
        e.ToolTipSize = New System.Drawing.Size(500, 50)
    End Sub


End Class
End Namespace
