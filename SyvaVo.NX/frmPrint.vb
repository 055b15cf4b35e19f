' Collects diary entries for a chosen date range and turns them into one rich-text document, which
' is then previewed and printed with optional page numbers, borders and photos. Load copies saved
' registry settings into fields and then into controls. Preview runs in a fixed order:
' RegistryUpdateSub saves and reloads the settings, PrinterSettingsSub sets up PrintDocument1, and
' EditForPrintSub2 builds RichTextBox1. For each day, ReadAndEditSub2, TopicsAddSub and BodyAddSub
' gather that day's text in RTFWorkArea. The print events copy RichTextBox1 into a RichTextBoxCls2
' and print it page by page from printPosition. LoadSw stays False until Shown, so the change
' handlers ignore events raised while Load sets the controls.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Globalization
Imports System.Users
Imports LorraRia
Imports TRZR_Help.NX
Namespace SyvaVo.NX

Public Class frmPrint

    '日付範囲
    Private firstDate As Date
    ''' <summary>
    ''' Inclusive end of the range: the day loop runs while the working date is &lt;= lastDate, so
    ''' equal start and end dates give exactly one day.
    ''' </summary>
    Private lastDate As Date

    '印刷中のページカウンタ
    Private pageCtr As Short

    '記念写真のサイジング用変数
    Private picWidth, picHeight As Single

    'フォームのオープニング完了スイッチ
    Private LoadSw As Boolean
    Private DateCtr As Integer

    ''' <summary>
    ''' A new instance is created in BeginPrint and disposed in EndPrint, so it exists only while a
    ''' preview or print is rendering.
    ''' </summary>
    Dim RichTextBoxCls2 As RichTextBoxCls2    'クラスの入れ物

    ''' <summary>
    ''' Never shown on screen; it accumulates the whole printable RTF for every day in the range. An
    ''' empty Text after building is the test for "no data", and BeginPrint copies its Rtf for
    ''' printing.
    ''' </summary>
    Dim RichTextBox1 As New RichTextBox     '印刷用エディットルーチン
    ''' <summary>
    ''' Holds one day at a time: the diary file is loaded here, split, cleared, then refilled with
    ''' only the chosen topics and pages before being pasted into RichTextBox1.
    ''' </summary>
    Dim RTFWorkArea As New RichTextBox      'TextBox1 からの読み込み場所
    ''' <summary>
    ''' Character index where the next printed page starts; BeginPrint resets it to 0 and each
    ''' PrintPage advances it to the value Print returns.
    ''' </summary>
    Dim printPosition As Integer

    ''' <summary>
    ''' Reset to False before each day is read and set True only by TopicsAddSub or BodyAddSub when
    ''' they append non-empty text; the day's header is written only when it is True.
    ''' </summary>
    Dim DataExist As Boolean  '印刷対象のデータが存在するかのスイッチ

    '記念写真印刷制御
    Dim picPath() As String           '画像ファイルバス配列
    ''' <summary>
    ''' Never placed on the form; after PhotoSizeFit sizes it, its Width becomes the maximum width
    ''' passed to AppendImageToRTB.
    ''' </summary>
    Dim PictureBox1 As New PictureBox '印刷用ピクチャボックス

    ''' <summary>
    ''' Compared with each installed printer name in printerSelectSub to mark and preselect the
    ''' matching entry.
    ''' </summary>
    Dim defaultPrinter As String       'デフォルトプリンタの名前

    ''' <summary>
    ''' Kept as the registry string; every Font built for appended text uses this name.
    ''' </summary>
    Dim fontName2 As String         '印刷用デフォルトフォント
    ''' <summary>
    ''' Converted with CType to Single wherever a Font is built, so it must hold a numeric string.
    ''' </summary>
    Dim fontSize2 As String         '印刷用デフォルトフォントサイズ

    ''' <summary>
    ''' Mirrors Check2, where a non-zero (checked) state means photos are not printed.
    ''' </summary>
    Dim imgPrintSw As Short         '記念写真印刷スイッチ
    ''' <summary>
    ''' Values 1, 2 and 3 select RadioButton4, 5 and 6, which the tooltips describe as eight, four
    ''' or two photos per line.
    ''' </summary>
    Dim imgPrintFlag As Short
    ''' <summary>
    ''' Mirrors Check9 and is handed to CrLfDeleteSub for every body page.
    ''' </summary>
    Dim crlfFlag2 As Short          '改行コードがらみのスイッチ
    ''' <summary>
    ''' Mirrors Check1: 0 hides the start-page box, any other value shows it.
    ''' </summary>
    Dim pagePrintSw As Integer
    ''' <summary>
    ''' Values 0 to 3 map to RadioButton1, 2, 3 and 8, and the value is passed to the print class as
    ''' the border type on every page.
    ''' </summary>
    Dim borderSw As Integer
    ''' <summary>
    ''' When 1, topics and body text are resized to fontSize2 before printing; otherwise each keeps
    ''' the size it was written in.
    ''' </summary>
    Dim fontSizeSw As Integer

    'プリンタ関連
    Dim marginTop, marginBottom, marginLeft, marginRight As Short
    ''' <summary>
    ''' Together with the margins, these are applied to PrintDocument1 by PrinterSettingsSub.
    ''' PaperName is matched by name against the paper sizes of the selected printer.
    ''' </summary>
    Dim LandScape As Boolean
    Dim PaperName As String

    ''' <summary>
    ''' The form shows itself modally from the constructor, so New returns only after the user has
    ''' closed it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        CommonInitializeSub(Me)
        ShowDialog()
    End Sub

    Private Sub frmPrint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Reads the shared DarkMode flag from the settings store and recolours all controls before
        ' any other setup.
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim TempDM = New LorraRia.DarkMode              '---DarkMode
        TempDM.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        ' Publishes this instance through the shared fmPrint reference; Closing sets it back to
        ' Nothing.
        fmPrint = Me
        ' Must run before the controls below are filled, because they are set from the fields this
        ' call loads.
        RegistryGetSub()
        ' Keeps every handler that checks LoadSw inert while the assignments below raise change
        ' events.
        LoadSw = False

        tsLabel1.Text = ""
        tsLabel2.Text = ""
        tsLabel3.Text = ""

        Me.BackColor = CType(IIf(DarkMode, BaseMiddleColor, BaseMiddleColor2), System.Drawing.Color)
        LblKensu.Text = ""

        '印刷時のデフォルトのプリンタを取得
        Dim aPD As New PrintDocument()
        ' A new PrintDocument starts on the system default printer, so its name identifies the
        ' default.
        defaultPrinter = aPD.PrinterSettings.PrinterName

        ' Stored margins are shown divided by 10, so the default of 100 appears as 10.
        tsLabel1.Text = "余白(" & marginLeft / 10 & "," & marginRight / 10 &
                         "," & marginTop / 10 & "," & marginBottom / 10 & ")"
        tsLabel2.Text = PaperName
        tsLabel3.Text = CStr(IIf(LandScape, "横方向", "縦方向"))

        DateTimePicker1.Value = Today
        DateTimePicker2.Value = Today
        Text11.Text = fontName2
        Text12.Text = fontSize2

        ' An integer converts directly to CheckState: 0 is unchecked, 1 checked and 2
        ' indeterminate.
        CheckBox1.CheckState = fontSizeSw

        Check2.CheckState = imgPrintSw

        ' A stored value outside 1 to 3 leaves no photo-size button checked, and picWidth and
        ' picHeight then keep their earlier values when the text is built.
        Select Case imgPrintFlag
            Case 1
                RadioButton4.Checked = True
            Case 2
                RadioButton5.Checked = True
            Case 3
                RadioButton6.Checked = True
        End Select

        ' When photos are switched off, the size choices and the select button start hidden,
        ' matching what the Check2 handler does later.
        If imgPrintSw <> 0 Then
            RadioButton4.Visible = False
            RadioButton5.Visible = False
            RadioButton6.Visible = False
            photoSelBtn.Visible = False
        End If

        ' The box for the first page number is shown only when page numbering was saved as on.
        Check1.CheckState = pagePrintSw  'サムネール画面のステータスと完全にリンクさせる
        Label4.Visible = CBool(IIf(pagePrintSw = 0, False, True))
        Text2.Visible = CBool(IIf(pagePrintSw = 0, False, True))

        ' The starting page number is not saved, so it is 1 each time the form opens.
        Text2.Text = "1"

        Select Case borderSw
            Case 0
                RadioButton1.Checked = True
            Case 1
                RadioButton2.Checked = True
            Case 2
                RadioButton3.Checked = True
            Case 3
                RadioButton8.Checked = True
        End Select

        Check9.CheckState = crlfFlag2

        ' Can disable tsPreview when no installed printer matches the default; Shown then closes
        ' the form straight away.
        printerSelectSub()

        'コンボボックスの状態

        Combo2.Items.Clear()
        ' Index 0 means all pages and index 1 means the first page only; index k from 2 up shows
        ' tabName(k-2) and ReadAndEditSub2 prints page k-1. With tab2PageSu = 4, entries 2 to 4
        ' show tabName(0) to tabName(2) and select BodyAddSub(1) to BodyAddSub(3).
        Combo2.Items.Add("全ページ")
        Combo2.Items.Add("先頭ページ")
        ' When tab2PageSu is 1 or less, the loop adds nothing and only the first two choices
        ' exist.
        For i = 0 To tab2PageSu - 2
            Combo2.Items.Add(tabName(i))
        Next
        Combo2.SelectedIndex = 0

        ' Headings start on, and CheckBox3 is hidden because its blank line is used only when
        ' headings are off.
        CheckBox2.CheckState = CheckState.Checked
        CheckBox3.Visible = False

        ' Attaches the fixed help texts once; ToolTip1_Popup later sets their display size.
        toolTipSub()

    End Sub
    ''' <summary>
    ''' Repaints the status strip background on each Paint, using the form's theme colours.
    ''' </summary>
    Public Sub StatusStrip1_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles StatusStrip1.Paint
        Dim P1 As New Gradation()
        P1.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)

    End Sub

    Private Sub frmPrint_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Having no printer means preview was disabled in Load; the form is closed here before the
        ' user can work with it.
        If tsPreview.Enabled = False Then
            Me.Close()
            Exit Sub
        End If
        ' From this point the change handlers start reacting to user edits.
        LoadSw = True
    End Sub

    'フォームクロース
    Private Sub frmPrint_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Exit For right after Close is needed, because closing a form changes
        ' Application.OpenForms while it is being enumerated. Only the first window named frmHelp
        ' is closed.
        For Each Frm As Form In Application.OpenForms
            If Frm.Name = "frmHelp" Then
                Frm.Close()
                Exit For
            End If
        Next
        fmPrint = Nothing
    End Sub

    'プリンターの選択
    Private Sub printerSelectSub()

        ' The value 99 is a sentinel meaning that no installed printer matched the default name.
        Dim printDefaultNo As Integer

        Combo1.Items.Clear()

        printDefaultNo = 99
        ' Items are added in InstalledPrinters order, so the combo index equals the printer index.
        ' The default printer gets a ● prefix, which is removed again with Replace before the name
        ' is used.
        For i = 0 To PrinterSettings.InstalledPrinters.Count - 1
            If PrinterSettings.InstalledPrinters.Item(i) = defaultPrinter Then
                Combo1.Items.Add("●" & PrinterSettings.InstalledPrinters.Item(i))
                printDefaultNo = i
            Else
                Combo1.Items.Add(PrinterSettings.InstalledPrinters.Item(i))
            End If
        Next

        ' Example: with three printers where the second is the default, index 1 is selected. With
        ' no match, including the case of no printers at all, preview is disabled.
        If printDefaultNo <> 99 Then
            Combo1.SelectedIndex = printDefaultNo
            tsPreview.Enabled = True
        Else
            MsgBox("利用できるプリンタがありません", MsgBoxStyle.Information, "徒然Diary.NX")
            tsPreview.Enabled = False
        End If

    End Sub

    '日付選択フィールドの内容変更イベントトリガー１
    Private Sub datetimepicker1_ValueChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        ' Keeps the range ordered by moving the end date along when the start passes it. Setting
        ' DateTimePicker2.Value raises its own handler, which then finds the two dates already in
        ' order.
        If LoadSw Then
            firstDate = DateTimePicker1.Value
            lastDate = DateTimePicker2.Value
            If firstDate > lastDate Then lastDate = firstDate : DateTimePicker2.Value = firstDate
        End If
    End Sub
    '日付選択フィールドの内容変更イベントトリガー２
    Private Sub datetimepicker2_ValueChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        ' Mirror of the start-date handler: moving the end before the start pulls the start back
        ' to the same day.
        If LoadSw Then
            firstDate = DateTimePicker1.Value
            lastDate = DateTimePicker2.Value
            If firstDate > lastDate Then firstDate = lastDate : DateTimePicker1.Value = lastDate
        End If
    End Sub

    'ページ番号の印刷有無チェックボックスイベントトリガー１
    Private Sub Check1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Check1.CheckedChanged
        ' Ticking the box also resets the starting page number to 1; unticking only hides the box.
        If LoadSw Then
            If Check1.CheckState = CheckState.Checked Then
                Text2.Visible = True
                Label4.Visible = True
                Text2.Text = 1
            Else
                Text2.Visible = False
                Label4.Visible = False
            End If
        End If
    End Sub

    'フォントの選択ダイアログ
    Private Sub fontBtn4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fontBtn4.Click

        Using FD As New FontDialog
            FD.FontMustExist = True
            FD.ShowColor = False
            FD.AllowVerticalFonts = False  '縦書きフォントは不要
            FD.ShowEffects = False   '罫線や取り消し線、色の設定
            FD.ShowHelp = False
            ' The dialog opens on the font currently shown, so Text12 must hold an integer string
            ' or CInt fails.
            FD.Font = New Font(Text11.Text, CInt(Text12.Text), FontStyle.Regular)

            If FD.ShowDialog() = DialogResult.OK Then
                Text11.Text = FD.Font.Name
                ' The size is rounded to a whole number, because Text12 is later saved as
                ' fontSize2 and converted back to a number.
                Text12.Text = Math.Round(FD.Font.Size, 0)
            End If

        End Using

    End Sub

    Private Sub RadioButton6_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        CheckBox1.Visible = False
    End Sub

    Private Sub RadioButton7_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        CheckBox1.Visible = True
    End Sub

    '記念写真の印刷有無チェックボックスイベントトリガー
    Private Sub Check2_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Check2.CheckedChanged

        ' IIf treats any non-zero CheckState as True, so a checked box (photos off) hides every
        ' photo-related control and unchecking shows them again.
        If LoadSw Then '' CheckBox1_CheckStateChanged事象の保留に必要であることが判明
            RadioButton4.Visible = CType(IIf(Check2.CheckState, False, True), Boolean)
            RadioButton5.Visible = RadioButton4.Visible
            RadioButton6.Visible = RadioButton4.Visible
            photoSelBtn.Visible = RadioButton4.Visible
            PhotoClearBtn.Visible = RadioButton4.Visible
            LblKensu.Visible = RadioButton4.Visible

        End If
    End Sub

    '印刷に使うプリンタ選択イベントトリガー
    Private Sub Combo1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo1.SelectedIndexChanged

        ' Only records the choice; PrinterSettingsSub sets the same name again from Combo1.Text
        ' before every preview or page setup.
        If LoadSw Then
            PrintDocument1.PrinterSettings.PrinterName = Replace(Combo1.Text, "●", "")
        End If

    End Sub

    '写真選択
    Private Sub photoSelBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles photoSelBtn.Click

        ' Clears the shared selection arrays before the selection form fills them again. If the
        ' user picks nothing they stay Nothing, which EditForPrintSub2 treats as "print every
        ' photo".
        ImageCheck = CType(Nothing, Boolean())
        ImageSave = Nothing
        ImageDate = CType(Nothing, Date())
        ImageName = CType(Nothing, String())
        ImageComment = CType(Nothing, String())
        ImageKensu = 0
        LblKensu.Text = ""

        Dim photoSelectForm As frmPrintPhotoSelect = New frmPrintPhotoSelect()
        photoSelectForm.ShowDialog()
        photoSelectForm.Dispose()

        ' The count label appears only when at least one photo was chosen.
        If ImageKensu > 0 Then
            LblKensu.Text = ImageKensu & "件"
        End If

    End Sub

    '選んだ画像 クリア
    Private Sub PhotoClearBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PhotoClearBtn.Click
        ' Returns to the no-selection state, so every photo in each day's folder is printed again.
        ImageCheck = CType(Nothing, Boolean())
        ImageSave = Nothing
        ImageDate = CType(Nothing, Date())
        ImageName = CType(Nothing, String())
        ImageComment = CType(Nothing, String())
        ImageKensu = 0
        LblKensu.Text = ""

    End Sub

    ''' <summary>
    ''' CheckBox3 matters only when headings are off, because TopicsAddSub adds its blank line only
    ''' when CheckBox2 is unchecked.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If LoadSw Then
            If CheckBox2.CheckState = CheckState.Checked Then
                CheckBox3.Visible = False
            Else
                CheckBox3.Visible = True
            End If
        End If
    End Sub

#Region "ツールストリップボタンMouseリアクション"

    ''' <summary>
    ''' Both hover handlers cover the same four buttons, so the cursor is the hand only while over
    ''' one of them.
    ''' </summary>
    Private Sub tsExit_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsPreview.MouseEnter,
tsPageSet.MouseEnter, tsExit.MouseEnter, tsHelp.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub tsExit_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsPreview.MouseLeave,
tsPageSet.MouseLeave, tsExit.MouseLeave, tsHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

#End Region

    ''' <summary>
    ''' Items are told apart by Name. Preview and page setup show as checked while their work runs.
    ''' Help opens a non-modal window owned by this form, which Closing shuts again.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
                Exit Sub
            Case "tsPreview"
                tsPreview.Checked = True
                PreviewSub2()
                tsPreview.Checked = False
            Case "tsPageSet"
                tsPageSet.Checked = True
                SetteiSub()
                tsPageSet.Checked = False
            Case "tsHelp"
                Dim Help As New frmHelp
                Help.cmdLinkAddress = "Print.htm#0013"
                Help.Show(Me)
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Escape closes the form the same way as the exit button.
    ''' </summary>
    Private Sub frmPrint_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

#Region "プレビュー関連"

    '印刷プレビュー
    Private Sub PreviewSub2()

        ' Saving first is required: RegistryUpdateSub ends by reloading the fields, so fontName2,
        ' fontSize2, fontSizeSw, crlfFlag2 and borderSw take the current control values before the
        ' text is built.
        RegistryUpdateSub() 'レジストリ更新

        '印刷ドキュメントの用紙設定、用紙名,方向
        PrinterSettingsSub()

        '印刷エディットボックスの作成
        EditForPrintSub2()

        ' An empty build means no day in the range had content, so no preview is shown.
        If RichTextBox1.Text.Length = 0 Then
            MsgBox("印刷対象のデータは存在しません",
                    MsgBoxStyle.Information, "徒然Diary.NX")
            Exit Sub
        End If

        'プレビュー
        Using PrintPreviewDialog1 = New PrintPreviewDialog
            Try
                ' The preview renders through PrintDocument1 and raises BeginPrint, PrintPage and
                ' EndPrint. Printing from the preview's button raises them again, which is why
                ' BeginPrint resets all print state.
                PrintPreviewDialog1.Document = PrintDocument1
                PrintPreviewDialog1.StartPosition = FormStartPosition.CenterScreen
                ' Sized relative to the primary screen; for example, 1920 by 1080 gives 1344 by
                ' 918.
                PrintPreviewDialog1.Size = New System.Drawing.Size(
                    CInt(Screen.PrimaryScreen.Bounds.Width * 0.7),
                    CInt(Screen.PrimaryScreen.Bounds.Height * 0.85))
                PrintPreviewDialog1.ShowDialog()
                PrintPreviewDialog1.Dispose()
            Catch ex As Exception
                MsgBox("プレビュー中に異常が発生しました。" & ex.ToString,
                        MsgBoxStyle.Critical, "徒然Diary.NX")
            End Try
        End Using

    End Sub

    'ページ設定の表示
    Private Sub SetteiSub()
        ' Any exception from the dialog or the setting updates is shown to the user and leaves the
        ' saved settings unchanged.
        Try
            ' Runs first so the dialog opens with the stored margins, paper and orientation on the
            ' printer chosen in Combo1.
            PrinterSettingsSub()
            PageSetupDialog1.Document = PrintDocument1
            PageSetupDialog1.AllowMargins = True
            PageSetupDialog1.AllowOrientation = True
            PageSetupDialog1.AllowPaper = True
            PageSetupDialog1.AllowPrinter = True
            PageSetupDialog1.ShowHelp = True

            If PageSetupDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' On metric regions each margin is scaled and rounded to a multiple of 10. For
                ' example, 100 becomes Round(25.4) = 25, times 10 = 250, and the status bar then
                ' shows 25.
                If RegionInfo.CurrentRegion.IsMetric Then
                    PageSetupDialog1.PageSettings.Margins.Top = CInt(Math.Round(PageSetupDialog1.PageSettings.Margins.Top * 2.54 / 10)) * 10
                    PageSetupDialog1.PageSettings.Margins.Bottom = CInt(Math.Round(PageSetupDialog1.PageSettings.Margins.Bottom * 2.54 / 10)) * 10
                    PageSetupDialog1.PageSettings.Margins.Left = CInt(Math.Round(PageSetupDialog1.PageSettings.Margins.Left * 2.54 / 10)) * 10
                    PageSetupDialog1.PageSettings.Margins.Right = CInt(Math.Round(PageSetupDialog1.PageSettings.Margins.Right * 2.54 / 10)) * 10
                End If
                ' CShort requires each margin to fit in a Short.
                marginLeft = CShort(PageSetupDialog1.PageSettings.Margins.Left)
                marginRight = CShort(PageSetupDialog1.PageSettings.Margins.Right)
                marginTop = CShort(PageSetupDialog1.PageSettings.Margins.Top)
                marginBottom = CShort(PageSetupDialog1.PageSettings.Margins.Bottom)
                PaperName = PageSetupDialog1.PageSettings.PaperSize.PaperName
                LandScape = PageSetupDialog1.PageSettings.Landscape

                ' The new page settings are saved and reloaded at once, so they survive even if no
                ' preview follows.
                RegistryUpdateSub()

                tsLabel1.Text = "余白(" & marginLeft / 10 & "," & marginRight / 10 & "," & marginTop / 10 & "," & marginBottom / 10 & ")"
                tsLabel2.Text = PaperName
                tsLabel3.Text = CStr(IIf(LandScape, "横方向", "縦方向"))

            End If

        Catch ex As Exception
            MsgBox("プリンタ設定中に異常が発生しました。" & vbNewLine & ex.Message & vbNewLine & ex.ToString,
                    MsgBoxStyle.Exclamation, "徒然Diary.NX")
        End Try
    End Sub
    '印刷ドキュメントの用紙設定、用紙名,方向
    Private Sub PrinterSettingsSub()
        ' The ● marker for the default printer is removed so the name matches an installed
        ' printer.
        PrintDocument1.PrinterSettings.PrinterName = Replace(Combo1.Text, "●", "")

        '印刷ドキュメントの用紙名,方向
        PrintDocument1.DefaultPageSettings = New PageSettings

        PrintDocument1.DefaultPageSettings.Margins.Top = marginTop
        PrintDocument1.DefaultPageSettings.Margins.Bottom = marginBottom
        PrintDocument1.DefaultPageSettings.Margins.Left = marginLeft
        PrintDocument1.DefaultPageSettings.Margins.Right = marginRight
        PrintDocument1.DefaultPageSettings.Landscape = LandScape
        ' If the selected printer has no paper with the saved name, the default paper of the new
        ' PageSettings stays in use.
        For Each PS As PaperSize In PrintDocument1.PrinterSettings.PaperSizes
            If PS.PaperName = PaperName Then
                PrintDocument1.DefaultPageSettings.PaperSize = PS
                Exit For
            End If
        Next
    End Sub

    'プレビュー用テキスト作成
    Private Sub EditForPrintSub2()

        ' Both the current cursor and the form's wait cursor are set because building can take a
        ' while for long ranges or many photos.
        Cursor.Current = Cursors.WaitCursor
        Me.UseWaitCursor = True

        ' Read directly from the pickers, because their change handlers store the dates only after
        ' LoadSw is True.
        firstDate = DateTimePicker1.Value
        lastDate = DateTimePicker2.Value

        If Check1.CheckState = CheckState.Checked Then
            ' Set to one below the start number because PrintPage increments before printing: "5"
            ' gives 4, so the first page is numbered 5. Val of a non-number gives 0, so the first
            ' page would be 0.
            pageCtr = CShort(Int(Val(Text2.Text)) - 1)  'ページカウンタの初期化
        End If

        '余白のポイント数を算定
        Dim ptX1 As Integer = PrintDocument1.DefaultPageSettings.Bounds.Width
        ' Page width minus the side margins, in PageSettings units; Bounds already reflects the
        ' landscape setting.
        Dim ptX2 As Integer = ptX1 - marginLeft - marginRight

        '写真印刷に関わる情報

        If Check2.CheckState = CheckState.Unchecked Then
            ' Photo widths for each layout, with height always two thirds of width. Example with
            ' ptX2 = 600: eight per line gives 63 by 42, four gives 134 by about 89.3, two gives
            ' 276 by 184.
            If RadioButton4.Checked = True Then
                picWidth = ptX2 / 8 - 12
                picHeight = picWidth * 2 / 3
            ElseIf RadioButton5.Checked Then

                picWidth = ptX2 / 4 - 16
                picHeight = picWidth * 2 / 3
            ElseIf RadioButton6.Checked Then
                picWidth = ptX2 / 2 - 24
                picHeight = picWidth * 2 / 3
            End If
        End If

        ' Cleared on every build so that repeated previews do not pile up text.
        RichTextBox1.Clear()

        '日付範囲指定に基づいてループ処理
        Dim wDate As Date = firstDate  'カレンダコントロールから

        ' Visits each calendar day from the start to the end date once.
        Do While wDate <= lastDate
            If DiaryDataCheck(CStr(wDate.ToString("yyyy/MM/dd"))) Then
                DataExist = False 'データ有無スイッチの初期化

                Dim imgDateString As String = wDate.ToString("yyyyMMdd")
                ReadAndEditSub2()

                'データがあった場合の処理
                If DataExist Then

                    'ヘッダー情報(日付、曜日)を印刷用テキストに追加
                    AppendTextToRTB(RichTextBox1, "□ " & wDate.ToString("yyyy/MM/dd") & " (" & wDate.ToString("ddd") & ")",
                        FontStyle.Underline)

                    'お天気マーク
                    AppendTextToRTB(RichTextBox1, "    ", FontStyle.Regular)

                    ' The weather mark is added only when the weather file exists and a mark is
                    ' found for that day.
                    If System.IO.File.Exists(weatherFile) Then
                        Dim Weather As New Weather(weatherFile, splWeatherImageFolder)
                        Weather.weatherDataRead(wDate.ToString("yyyy/MM/dd"))
                        If Weather.WeatherMarkPro IsNot Nothing Then

                            ' The mark is reduced to a 24 by 24 thumbnail before use.
                            Dim img As Image = Weather.WeatherMarkPro.GetThumbnailImage(24, 24, Nothing, New System.IntPtr)
                            Dim g As Graphics = Graphics.FromImage(img)
                            '色変換Mapの作成（テクスチャの色⇒変換後の色に対応）
                            Dim remapTable(0) As ColorMap
                            ' The remap table turns one colour into white; the image is then drawn
                            ' onto itself with these attributes, so the change is made in place.
                            remapTable(0) = New ColorMap()
                            remapTable(0).OldColor = ColorTranslator.FromHtml("0")
                            remapTable(0).NewColor = Color.White

                            Dim imgAtt As New ImageAttributes()
                            imgAtt.SetRemapTable(remapTable)

                            g.DrawImage(img,
                                             New Rectangle(0, 0, img.Width, img.Height),
                                             0, 0, img.Width, img.Height,
                                             GraphicsUnit.Pixel, imgAtt)
                            AppendImageToRTB(RichTextBox1, img, img.Width)

                        End If

                    End If

                    '空白行の追加
                    AppendTextToRTB(RichTextBox1, vbNewLine,
                                    FontStyle.Regular)

                    'カーソル位置を、末尾に移動
                    RichTextBox1.SelectionStart = Len(RichTextBox1.Text)
                    ' Moving the caret to the end with zero length makes the SelectedRtf
                    ' assignment append instead of replacing text.
                    RichTextBox1.SelectionLength = 0

                    '作業用RichTextBoxに読み込まれたRtfをRichTextBoxの最後に追加
                    RichTextBox1.SelectedRtf = RTFWorkArea.Rtf

                    '記念写真追加
                    Dim saveDir As String = ImageFolder & imgDateString & "\"

                    ' Photos are added only while Check2 is unchecked and a folder named after the
                    ' day (yyyyMMdd) exists under ImageFolder.
                    If Check2.CheckState = CheckState.Unchecked Then
                        If System.IO.Directory.Exists(saveDir) Then

                            'save dataフォルダの指定日付のフォルダ内画像ファイルの数と到達指示を取得
                            Dim fileCount As Integer
                            'ImageCheckの値を判別し、表示分だけされるよう表示に使う配列を作る
                            'ただし、ImageCheckが定義されていない全選択状態だと、そのままのpicPathを使う

                            Dim PCT As New LorraRia.PictureReadAndDisp2
                            ' fileCount and picPath are read right after this call, so the loop
                            ' below uses whatever values it leaves in them.
                            PCT.PicPathAndNameGetSub(saveDir, imgDateString,
                            fileCount, picPath)

                            If fileCount > 0 Then  'データがある
                                Dim ll As Integer
                                Dim pCtr As Integer = 0

                                ' Filtering rule: when ImageCheck is not an array, every file in
                                ' the folder prints. Otherwise a file prints only if a checked
                                ' entry has the same date as this day and the same file name.
                                For ll = 0 To fileCount - 1
                                    '写真を貼る
                                    Dim b3 As Boolean = False
                                    If Not IsArray(ImageCheck) Then
                                        b3 = True
                                    Else
                                        For Im As Integer = 0 To ImageCheck.GetUpperBound(0)
                                            If ImageCheck(Im) = True Then
                                                If ImageDate(Im) = wDate And ImageName(Im) = IO.Path.GetFileName(picPath(ll)) Then
                                                    b3 = True
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                    If b3 Then
                                        pCtr += 1
                                        Try
                                            PictureBox1.SizeMode = PictureBoxSizeMode.StretchImage

                                            ' A file that cannot be loaded or sized is skipped;
                                            ' the catch only clears PictureBox1.Image, and pCtr
                                            ' has already counted the file.
                                            Dim p As New System.Drawing.Bitmap(picPath(ll))
                                            Dim pSize As New PhotoSizeFit()
                                            ' PictureBox1 is sized to fit within picWidth by
                                            ' picHeight, and its resulting Width then caps the
                                            ' image width when it is pasted.
                                            pSize.PhotoSizeFit(p, PictureBox1, CInt(picWidth), CInt(picHeight))

                                            PictureBox1.Image = p

                                            AppendImageToRTB(RichTextBox1, PictureBox1.Image, PictureBox1.Width)
                                        Catch ex As Exception
                                            PictureBox1.Image = Nothing
                                        End Try

                                    End If

                                Next ll

                                ' The two extra line breaks are added only when at least one photo
                                ' matched, so days without photos get no gap.
                                If pCtr > 0 Then
                                    AppendTextToRTB(RichTextBox1, vbNewLine, FontStyle.Regular)
                                    AppendTextToRTB(RichTextBox1, vbNewLine, FontStyle.Regular)
                                End If

                            End If

                        End If
                    End If

                End If

            End If
            wDate = wDate.AddDays(1)
        Loop

        ' These three passes run once over the whole assembled text, after every day has been
        ' appended.
        RTBHankakuSetSub(RichTextBox1)   '半角カナを全角カナに変換

        RTBSpaceAfterSetSub(RichTextBox1)   '半角スペースを後ろに配置

        RTBLineSpaceSetSub(RichTextBox1, 20)  '行間指定

        Cursor.Current = Cursors.Default
        Me.UseWaitCursor = False

    End Sub
    '
    Private Sub ReadAndEditSub2()
        ' Fills RTFWorkArea with the chosen parts of the current day and sets DataExist when
        ' anything non-empty was added.
        Dim i As Integer
        Dim fontWork As Integer

        Try
            'データの読み込み
            Dim diaryReader As New DiaryReadWrite()
            ' Loads the whole stored entry (rtfFile, datFile) into RTFWorkArea, which DiarySplit
            ' reads next.
            diaryReader.diaryLoad(RTFWorkArea, rtfFile, datFile)

            '日記データのトピックスと本文への分割
            Dim diarySplitter As New DiaryReadWrite()
            fontWork = CInt(fontSize1)
            ' Splits RTFWorkArea into RtfTopics and the RtfBuffer pages, passing the font name,
            ' page names and tab count.
            diarySplitter.DiarySplit(RTFWorkArea, RtfTopics, RtfBuffer, fontName1, fontWork, curTabName, TabSu)

            ' fontSize1 is set back from fontWork, so whatever value DiarySplit leaves there is
            ' kept.
            fontSize1 = CStr(fontWork)
            ' Cleared so that only the parts chosen below end up in the day's text.
            RTFWorkArea.Clear()

            '
            Select Case Combo2.SelectedIndex
                ' Case 0 adds topics and every page from 0 to UBound(RtfBuffer); case 1 adds
                ' topics and page 0; any later index k adds only page k-1, without topics.
                Case 0 '全ページ
                    'トピックス追加
                    TopicsAddSub()
                    For i = 0 To UBound(RtfBuffer)
                        BodyAddSub(i)
                    Next
                Case 1
                    'トピックス追加
                    TopicsAddSub()
                    BodyAddSub(0)
                Case Else '選択したページの情報処理
                    BodyAddSub(Combo2.SelectedIndex - 1)
            End Select

        Catch ex As Exception  'データの読み込み処理異常終了
            ' On any failure a placeholder text is written. The day still prints only if DataExist
            ' was already True before the failure; otherwise it is skipped.
            RTFWorkArea.Text = "．．読み込みができませんでした"
        End Try
    End Sub
    'トピックス追加サブ
    Private Sub TopicsAddSub()
        ' Empty topics add nothing and leave DataExist unchanged.
        If RtfTopics.Text <> "" Then
            '
            RTFWorkArea.SelectionStart = Len(RTFWorkArea.Text)
            RTFWorkArea.SelectionLength = 0

            ' Resizes all topics text to fontSize2 in place before it is copied.
            If fontSizeSw = 1 Then 'フォントサイズを合わせて印刷
                RtfTopics.SelectAll()
                RtfTopics.SelectionFont = New System.Drawing.Font("", CType(fontSize2, Single))
            End If

            ' Appended at the end of RTFWorkArea because the caret was moved there just above.
            RTFWorkArea.SelectedRtf = RtfTopics.Rtf

            '末尾が改行コードなら、削除する
            If RTFWorkArea.Text.Length > 0 Then
                ' Removes a single trailing LF (RichTextBox uses LF in Text), so the topics do not
                ' end with an extra empty line.
                RTFWorkArea.SelectionStart = RTFWorkArea.Text.Length - 1
                RTFWorkArea.SelectionLength = 1

                If RTFWorkArea.SelectedText = vbLf Then
                    RTFWorkArea.SelectedText = ""
                End If
            End If

            ' The blank separator line is added only when headings are off and CheckBox3 asks for
            ' it.
            If CheckBox2.CheckState = CheckState.Unchecked Then
                If CheckBox3.CheckState = CheckState.Checked Then  'ページタイトルを印刷しない場合
                    RTFWorkArea.SelectionStart = Len(RTFWorkArea.Text)
                    RTFWorkArea.SelectionLength = 0
                    RTFWorkArea.SelectedText = vbLf    'タイトル行の空白行
                End If
            End If

            DataExist = True
        End If
    End Sub

    'ボディ追加サブ
    Private Sub BodyAddSub(ByVal Idx As Integer)

        ' An empty page is skipped entirely: no heading is written and DataExist is not set.
        If RtfBuffer(Idx).Text <> "" Then

            '見出しを作成する
            If CheckBox2.CheckState = CheckState.Checked Then

                ' Page 0 gets a fixed heading. Page Idx gets curTabName(Idx-1), or tabName(Idx-1)
                ' when that is empty; for example, Idx 2 uses curTabName(1).
                If Idx = 0 Then
                    AppendTextToRTB(RTFWorkArea, "【先頭ページ】", FontStyle.Regular)
                Else
                    ' IIf evaluates both arguments, so both curTabName and tabName must have an
                    ' element at Idx-1.
                    AppendTextToRTB(RTFWorkArea, "【" & IIf(curTabName(Idx - 1) <> "",
                                     curTabName(Idx - 1), tabName(Idx - 1)) & "】",
                                    FontStyle.Regular)
                End If
                AppendTextToRTB(RTFWorkArea, vbNewLine, FontStyle.Regular)
            End If

            '余分な改行コードを削除するサブルーチン
            CrLfDeleteSub(RtfBuffer(Idx), crlfFlag2)

            ' Done after CrLfDeleteSub and before copying, so the resized and trimmed text is what
            ' gets appended.
            If fontSizeSw = 1 Then 'フォントサイズを揃えて
                RtfBuffer(Idx).SelectAll()
                RtfBuffer(Idx).SelectionFont = New System.Drawing.Font("", CType(fontSize2, Single))
            End If

            ' Caret to the end with zero length, so the page is appended after any topics and
            ' heading already there.
            RTFWorkArea.SelectionStart = Len(RTFWorkArea.Text)
            RTFWorkArea.SelectionLength = 0

            RTFWorkArea.SelectedRtf = RtfBuffer(Idx).Rtf

            DataExist = True
        End If

    End Sub

#End Region

#Region "文字列の追加"

    ''' <summary>
    ''' Formats the text in a temporary box so the font and style affect only the new text, then
    ''' pastes its RTF at the end of RTB.
    ''' </summary>
    Private Sub AppendTextToRTB(ByRef RTB As RichTextBox, ByVal txt As String, ByVal fontstyle As FontStyle)

        Dim tRTB As New RichTextBox
        tRTB.Text = txt
        tRTB.SelectAll()
        tRTB.SelectionFont = New System.Drawing.Font(fontName2, CType(fontSize2, Single), fontstyle)
        ' An empty selection at the end turns the SelectedRtf assignment into an append.
        RTB.SelectionStart = Len(RTB.Text)
        RTB.SelectionLength = 0
        RTB.SelectedRtf = tRTB.Rtf

        tRTB.Dispose()

        ' After every append, an LF at the very end of the target is deleted, including after
        ' appends of vbNewLine.
        If RTB.Text.Length > 0 Then
            RTB.SelectionStart = RTB.Text.Length - 1
            RTB.SelectionLength = 1

            If RTB.SelectedText = vbLf Then
                RTB.SelectedText = ""
            End If
        End If

    End Sub
    ''' <summary>
    ''' Pastes an image at the end of rtb through the clipboard, replacing whatever the clipboard
    ''' held.
    ''' </summary>
    Private Sub AppendImageToRTB(ByVal rtb As System.Windows.Forms.RichTextBox,
                                 ByVal sourceImg As Image, ByVal width As Integer)
        Dim img As Image = sourceImg
        ' Shrinks only images wider than width and keeps the aspect ratio. For example, 400 by 300
        ' with width 200 becomes 200 by 150; narrower images are pasted at their own size.
        If img.Width > width Then
            Dim w As Integer = width
            Dim h As Integer = CInt(img.Height * (width / img.Width))
            img = New Bitmap(img, w, h)
        End If
        'イメージをクリップボードに格納する
        Application.DoEvents()
        Clipboard.SetDataObject(img)

        ' If the box cannot accept bitmap data, nothing is appended; otherwise a space is added
        ' after the pasted image.
        Dim DF As DataFormats.Format = DataFormats.GetFormat(DataFormats.Bitmap)
        'RichTextBoxにビットマップ形式を貼り付けることができるか調べる
        If rtb.CanPaste(DF) Then
            'ビットマップ形式で貼り付ける
            rtb.Paste(DF)
            rtb.SelectionLength = 0
            rtb.SelectedText = " "
        End If
    End Sub

#End Region

#Region "印刷に関する処理"

    ''' <summary>
    ''' Runs at the start of every render, so a preview and a later print from it each start at
    ''' character 0 with freshly copied text.
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint

        'ドキュメントの印刷開始時、全てのページの開始時に実行される
        printPosition = 0
        ' A print from the preview's button numbers its pages from Text2 again, as the preview did.
        If Check1.CheckState = CheckState.Checked Then pageCtr = CShort(Int(Val(Text2.Text)) - 1)


        ' A new instance for each render, filled with the full RTF built by EditForPrintSub2.
        RichTextBoxCls2 = New RichTextBoxCls2
        RichTextBoxCls2.SelectionStart = 0
        RichTextBoxCls2.SelectionLength = 0
        RichTextBoxCls2.SelectedRtf = RichTextBox1.Rtf

    End Sub

    ''' <summary>
    ''' Prints one page from printPosition to the end of the text and asks for another page while
    ''' any text remains.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Incremented before printing, which is why the counter starts one below the requested
        ' first number.
        pageCtr += 1S

        ' The range is passed as strings; it always runs from the saved position to the end, and
        ' Print decides how much fits.
        RichTextBoxCls2.FromCharPos = CStr(printPosition)
        RichTextBoxCls2.ToCharPos = CStr(RichTextBoxCls2.TextLength)
        RichTextBoxCls2.Header = ""
        RichTextBoxCls2.Footer = "徒然Diary.NX"
        RichTextBoxCls2.PageYesNo = CType(IIf(Check1.CheckState = CheckState.Checked, True, False), Boolean)
        RichTextBoxCls2.PageNumber = pageCtr
        RichTextBoxCls2.BorberType = borderSw
        RichTextBoxCls2.TodayYesNo = False
        ' Print returns the index of the first character it did not fit. Example with 5000
        ' characters: pages return 2100, 4300 and 5000, and the third page stops the job.
        printPosition = RichTextBoxCls2.Print(e)
        e.HasMorePages = CType(IIf(printPosition < RichTextBoxCls2.TextLength, True, False), Boolean)

    End Sub

    ''' <summary>
    ''' Disposes the instance created in BeginPrint; the next render creates a new one.
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object,
            ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.EndPrint
        'ドキュメントの印刷終了時、全てのページの印刷終了時に実行される
        RichTextBoxCls2.Dispose()
    End Sub

#End Region

#Region "レジストリ関連"

    ''' <summary>
    ''' Loads every print setting from the settings store, falling back to defaults for missing
    ''' keys.
    ''' </summary>
    Private Sub RegistryGetSub()
        ' The stored font size is a number kept as a string; the default is "10".
        fontName2 = GetSetting("TALNOREL_Diary.NP", "print", "fontName2", "ＭＳ Ｐゴシック")  'フォント名
        fontSize2 = GetSetting("TALNOREL_Diary.NP", "print", "fontSize2", "10")  'リストの何行目のインデックスか

        imgPrintSw = CShort(GetSetting("TALNOREL_Diary.NP", "print", "imgPrintSw", "0"))  '記念写真印刷スイッチ
        imgPrintFlag = CShort(GetSetting("TALNOREL_Diary.NP", "print", "imgPrintFlag", "1"))
        crlfFlag2 = CShort(GetSetting("TALNOREL_Diary.NP", "print", "crlfFlag2", "0"))  '余分な改行コード有り無しのフラグ

        pagePrintSw = CShort(GetSetting("TALNOREL_Diary.NP", "print", "pagePrintSw", "0"))  'ページ印刷スイッチ　0:ページ番号を印刷しない　1:印刷する
        borderSw = CShort(GetSetting("TALNOREL_Diary.NP", "print", "borderSw", "0"))  '枠線の種類
        fontSizeSw = CInt(GetSetting("TALNOREL_Diary.NP", "print", "fontSizeSw", "0"))  'フォントサイズを合わせる

        'プリンタ関連
        marginTop = CShort(GetSetting("TALNOREL_Diary.NP", "print", "marginTop", "100"))  '上
        marginBottom = CShort(GetSetting("TALNOREL_Diary.NP", "print", "marginBottom", "100"))  '下
        marginLeft = CShort(GetSetting("TALNOREL_Diary.NP", "print", "marginLeft", "100"))  '左
        marginRight = CShort(GetSetting("TALNOREL_Diary.NP", "print", "marginRight", "100"))  '右
        LandScape = CBool(GetSetting("TALNOREL_Diary.NP", "print", "LandScape", "True"))  '縦横
        ' With no saved paper, the default comes from PrintDocument1's current default paper.
        PaperName = GetSetting("TALNOREL_Diary.NP", "print", "PaperName", PrintDocument1.DefaultPageSettings.PaperSize.PaperName)  '紙名称

    End Sub

    ''' <summary>
    ''' Writes the current control values to the settings store, then reloads them so the fields
    ''' match what was saved.
    ''' </summary>
    Private Sub RegistryUpdateSub()
        SaveSetting("TALNOREL_Diary.NP", "print", "fontName2", Text11.Text)  'フォント名
        SaveSetting("TALNOREL_Diary.NP", "print", "fontSize2", Text12.Text)  'リストの何行目のインデックスか

        ' CheckState values are stored as their numbers, "0" or "1", which RegistryGetSub reads
        ' back with CShort.
        SaveSetting("TALNOREL_Diary.NP", "print", "imgPrintSw", CType(Check2.CheckState, String))  '記念写真印刷スイッチ

        ' If no size button is checked, the stored imgPrintFlag keeps its previous value.
        If RadioButton4.Checked = True Then
            SaveSetting("TALNOREL_Diary.NP", "print", "imgPrintFlag", "1")
        ElseIf RadioButton5.Checked Then
            SaveSetting("TALNOREL_Diary.NP", "print", "imgPrintFlag", "2")
        ElseIf RadioButton6.Checked Then
            SaveSetting("TALNOREL_Diary.NP", "print", "imgPrintFlag", "3")
        End If

        SaveSetting("TALNOREL_Diary.NP", "print", "marginTop", CType(marginTop, String))  '上
        SaveSetting("TALNOREL_Diary.NP", "print", "marginBottom", CType(marginBottom, String))  '下
        SaveSetting("TALNOREL_Diary.NP", "print", "marginLeft", CType(marginLeft, String))  '左
        SaveSetting("TALNOREL_Diary.NP", "print", "marginRight", CType(marginRight, String))  '右

        SaveSetting("TALNOREL_Diary.NP", "print", "LandScape", CType(LandScape, String))  '縦横
        SaveSetting("TALNOREL_Diary.NP", "print", "PaperName", PaperName)  '紙名称

        SaveSetting("TALNOREL_Diary.NP", "print", "crlfFlag2", CType(Check9.CheckState, String))  '余分な改行コード有り無しのフラグ
        SaveSetting("TALNOREL_Diary.NP", "print", "pagePrintSw", CType(Check1.CheckState, String))  'ページ印刷スイッチ　0:ページ番号を印刷しない　1:印刷する

        ' The border buttons share one group, so exactly one of these writes runs when any of them
        ' is checked.
        If RadioButton1.Checked = True Then
            SaveSetting("TALNOREL_Diary.NP", "print", "borderSw", "0")  '枠線の種類 無し
        End If
        If RadioButton2.Checked = True Then
            SaveSetting("TALNOREL_Diary.NP", "print", "borderSw", "1")  '枠線の種類 四角形
        End If
        If RadioButton3.Checked = True Then
            SaveSetting("TALNOREL_Diary.NP", "print", "borderSw", "2")  '枠線の種類 丸め四角形
        End If
        If RadioButton8.Checked = True Then
            SaveSetting("TALNOREL_Diary.NP", "print", "borderSw", "3")  '枠線の種類 上下横線
        End If
        SaveSetting("TALNOREL_Diary.NP", "print", "fontSizeSw", CType(CheckBox1.CheckState, String)) 'フォントサイズを合わせる

        ' The reload is what makes the fields used by EditForPrintSub2 and the print handlers
        ' reflect the current controls.
        RegistryGetSub()

    End Sub

#End Region

#Region "ツールチップ"
    ''' <summary>
    ''' Assigns fixed help texts to the option controls; the toolbar buttons are handled separately
    ''' below.
    ''' </summary>
    Private Sub toolTipSub()
        ToolTip1.SetToolTip(Group1, "印刷範囲を年月日で指定する")
        ToolTip1.SetToolTip(Group3, "印刷用のフォントを指定する")
        ToolTip1.SetToolTip(CheckBox1, "チェックすると、指定のフォントサイズに揃えて印刷する" & vbNewLine & "チェックしないと入力時のフォントのまま印刷する")
        ToolTip1.SetToolTip(CheckBox2, "チェックすると、日記の各ページの見出しを印刷する")
        ToolTip1.SetToolTip(CheckBox3, "チェックすると、ページタイトルを印刷しない場合、トピックスと本文の間に空白行を置く")
        ToolTip1.SetToolTip(Check1, "チェックするとページ番号を印刷する")
        ToolTip1.SetToolTip(Text2, "先頭ページ番号を指定する")
        ToolTip1.SetToolTip(Check2, "チェックすると記念写真を印刷しない")
        ToolTip1.SetToolTip(RadioButton4, "１行あたり８枚の写真を印刷する")
        ToolTip1.SetToolTip(RadioButton5, "１行あたり４枚の写真を印刷する")
        ToolTip1.SetToolTip(RadioButton6, "１行あたり２枚の写真を印刷する")
        ToolTip1.SetToolTip(RadioButton1, "周辺に枠を印刷しない")
        ToolTip1.SetToolTip(RadioButton2, "周辺に枠を印刷する")
        ToolTip1.SetToolTip(RadioButton3, "周辺に枠を印刷する（四隅を丸める）")
        ToolTip1.SetToolTip(RadioButton8, "上下に横線を印刷する")
        ToolTip1.SetToolTip(Check9, "チェックすると入力時の改行コードを生かして印刷する")
        ToolTip1.SetToolTip(Combo2, "印刷対象の日記のページを指定する")
        ToolTip1.SetToolTip(Combo1, "利用するプリンタを指定する")
        ToolTip1.SetToolTip(photoSelBtn, "印刷する写真を選択する。選択しなければ全ての写真を対象とする")
        ToolTip1.SetToolTip(PhotoClearBtn, "写真の選択をリセットする")

    End Sub

    ''' <summary>
    ''' While a toolbar button is hovered, the strip's own tooltips are turned off and a balloon
    ''' shows the button's ToolTipText, read through late binding on sender.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsPreview.MouseEnter, tsPageSet.MouseEnter, tsHelp.MouseEnter

        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, CStr(sender.tooltiptext))

    End Sub

    ''' <summary>
    ''' Moving off every button restores the strip's built-in item tooltips and clears the balloon
    ''' text.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If

    End Sub

    ''' <summary>
    ''' Every ToolTip1 popup is given a fixed size of 500 by 50.
    ''' </summary>
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        e.ToolTipSize = New Size(500, 50)
    End Sub


#End Region

End Class
End Namespace
