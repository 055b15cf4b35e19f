' Provides a modal dialog that searches diary entries over a month range for one or more
' space-separated terms and lists the matching days in RichTextBox1. SearchSub walks every date in
' the range, loads each day's text into RTFWorkArea and marks hits in bold red. It then appends
' either the whole text or a shortened excerpt under a "□ date" heading, writing the results as
' numbered RTF page files in a per-search temporary folder that the paging, editor and print code
' read back. Clicking a heading drives the context menu and popup viewer, and choosing the input
' screen sets DateLink and PageLink before the dialog closes. Options and search history go
' through GetSetting/SaveSetting at load, after each search and at close; loadSw stays False until
' Shown has finished, so painting and saving wait for that point.
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Namespace JaldaZa.NX
Public Class frmSearch
    ''' <summary>
    ''' False until frmSearch_Shown finishes; the paint, resize and scroll handlers skip grid
    ''' drawing and Search_RegistrySub skips saving the month captions while it is False.
    ''' </summary>
    Dim loadSw As Boolean
    ''' <summary>
    ''' Check state of CheckBox2 (search all dates), read from and saved to settings as a number.
    ''' </summary>
    Dim target As Short
    ''' <summary>
    ''' Tab-joined search history as last read from settings; empty means no stored history, which
    ''' tells StringRegistrySaveSub that stringTbl is not valid.
    ''' </summary>
    Dim SString As String
    ''' <summary>
    ''' History split into entries, newest first, capped at 20 by StringRegistrySaveSub.
    ''' </summary>
    Dim stringTbl() As String
    ''' <summary>
    ''' Set by SearchBtn_Click while a search runs; SearchSub checks it once per date and stops
    ''' before the next one.
    ''' </summary>
    Dim stopFlag As Boolean
    ''' <summary>
    ''' Number of days with at least one hit in the current search.
    ''' </summary>
    Dim Kensu As Short
    Dim selTextSw As Boolean
    ''' <summary>
    ''' Date text (yyyy/MM/dd) of the heading above the last click, filled by DateGetFunction and
    ''' used by the context menu items.
    ''' </summary>
    Dim ClickDate As String


    Dim cmdButton As ToolStripButton
    Dim hWnd As Integer
    ''' <summary>
    ''' Start offsets and lengths of the hits in RTFWorkArea for the current day; both arrays are
    ''' resized together so index i in one matches index i in the other.
    ''' </summary>
    Dim HitPos() As Integer
    Dim HitLength() As Integer
    ''' <summary>
    ''' Upper index of HitPos and HitLength; reset to -1 for each day.
    ''' </summary>
    Dim HitCtr As Integer
    Dim HitPos2() As Integer
    Dim HitLength2() As Integer
    Dim HitCtr2 As Integer
    ''' <summary>
    ''' Off-screen box holding one day's text while hits are marked; its RTF, or slices of it, are
    ''' copied into RichTextBox1.
    ''' </summary>
    Dim RTFWorkArea As New RichTextBox
    ''' <summary>
    ''' Folder under the system temp path holding the result pages 1.rtf, 2.rtf and so on; recreated
    ''' for each search and deleted on close.
    ''' </summary>
    Dim tempFolder As String
    ''' <summary>
    ''' Number of result page files written; page n is stored as n.rtf in tempFolder.
    ''' </summary>
    Dim PgCtr As Integer
    ''' <summary>
    ''' Page currently loaded in RichTextBox1, from 1 to PgCtr, or 0 before any results exist.
    ''' </summary>
    Dim curPage As Integer
    ''' <summary>
    ''' Date and page handed back to the caller through DateLink and PageLink when the input screen
    ''' is chosen.
    ''' </summary>
    Dim LinkDate As String
    Dim LinkPage As Integer
    ''' <summary>
    ''' Sentinels chosen so the first real folder name replaces them in the string comparisons of
    ''' frmSearch_Shown; dtFirstYYMM still equal to "999999" afterwards means no month folder was
    ''' found.
    ''' </summary>
    Dim dtFirstYY As String = "9999"
    Dim dtLastYY As String = "0000"
    Dim dtFirstYYMM As String = "999999"
    Dim dtLastYYMM As String = "000000"
    ''' <summary>
    ''' Month range last chosen on Button1/Button2 as yyyy/MM, restored from settings; empty means
    ''' the full range found on disk is used.
    ''' </summary>
    Dim selFirstYYMM As String
    Dim selLastYYMM As String
    ''' <summary>
    ''' Whether results are shown as excerpts around each hit instead of whole pages.
    ''' </summary>
    Dim ShortString As Boolean
    ''' <summary>
    ''' Point size for result text; the radio buttons set it to 9, 10 or 11.
    ''' </summary>
    Dim MojiSize As Integer
    ''' <summary>
    ''' Popup viewer currently open, or Nothing; while it is set, the right-click menu is not shown
    ''' and clicks on a heading retarget the popup.
    ''' </summary>
    Public FmPopup As LordaDor.NX.FrmPopup
    ''' <summary>
    ''' Dates with hits, in the order found, passed to the popup viewer.
    ''' </summary>
    Dim DateArray() As Date
    ''' <summary>
    ''' Upper index of DateArray; starting at -1 puts the first hit day at index 0.
    ''' </summary>
    Dim DateCtr As Integer = -1
    '印刷用
    Private RichTextBoxCls2 As Users.RichTextBoxCls2     '印刷用
    ''' <summary>
    ''' Page number of the page being printed, reset in PrintDocument1_BeginPrint and advanced per
    ''' printed page.
    ''' </summary>
    Dim pageCtr As Integer
    ''' <summary>
    ''' Character offset where the next printed page starts.
    ''' </summary>
    Dim printPosition As Integer

    ''' <summary>
    ''' Print document whose page settings are loaded from and saved to settings and used by preview
    ''' and page setup.
    ''' </summary>
    Private PrintDocument1 As New Printing.PrintDocument
    ''' <summary>
    ''' Paper size name saved between runs; matched by name against the printer's paper sizes.
    ''' </summary>
    Dim PaperName As String
    ''' <summary>
    ''' クリックした日付のプロパティ
    ''' </summary>
    Public ReadOnly Property DateLink() As String
        Get
            ' Empty unless the input-screen menu item accepted a date before the dialog closed.
            Return LinkDate
        End Get
    End Property

    ''' <summary>
    ''' リンクされたページのプロパティ
    ''' </summary>
    Public ReadOnly Property PageLink() As Integer
        Get
            ' Only meaningful when DateLink is not empty; both are set together in the context
            ' menu handler.
            Return LinkPage
        End Get
    End Property

    ''' <summary>
    ''' インスタンス
    ''' </summary>
    Public Sub New(ByRef argForm As Form, ByVal argString As String,
                   ByRef argButton As ToolStripButton)
        MyBase.New()
        Me.InitializeComponent()
        ' argString becomes the initial search text in Combo1 at load; argButton is shown as
        ' checked while the favourite dialog is open.
        cmdString = argString
        cmdButton = argButton
        '共通の初期ルーチン
        CommonInitializeSub(Me)  '共通のイニシャル部を呼ぶ
        ' The form shows itself modally from the constructor, so New returns only after the dialog
        ' has closed and the caller can then read DateLink and PageLink.
        Me.ShowDialog(argForm)
    End Sub

    ''' <summary>
    ''' ロードイベント
    ''' </summary>
    Private Sub frmSearch_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Reads the dark-mode flag from settings (default False) and applies the colour scheme to
        ' the controls before the rest of the setup.
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", False)
        Dim dk As New LorraRia.DarkMode()
        dk.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        ' Keeps painting and saving idle until frmSearch_Shown finishes; Search_RegistrySub("Get")
        ' then restores the search options, window bounds and print settings.
        loadSw = False
        Search_RegistrySub("Get")

        ' Publishes this instance through the module-level fmSearch and clears any popup and link
        ' date from earlier use.
        fmSearch = Me
        FmPopup = Nothing
        LinkDate = ""

        ' PictureBox4 is shown only while a search runs and takes PictureBox2's place; SearchSub
        ' swaps the two.
        PictureBox4.Visible = False
        PictureBox2.Location = PictureBox4.Location

        Option1.Checked = True

        ' Editor, preview and page setup stay disabled until a search produces at least one hit.
        tsPageSet.Enabled = False
        tsPreview.Enabled = False
        tsEditor.Enabled = False

        RichTextBox1.Clear()
        RichTextBox1.BorderStyle = BorderStyle.None


        tsLabel1.Text = ""
        tsLabel2.Text = ""
        tsLabel3.Text = ""

        GroupBox4.Visible = False


        ' Fills Combo1's list with the stored history before the initial search text is set.
        HistoryRefreshSub()

        '前回の検索文字のセット
        Combo1.Text = cmdString
        ' Restores the search-all-dates option; when it is checked the month buttons and their
        ' label are hidden, because the range then comes from the data folders.
        CheckBox2.CheckState = target

        If CheckBox2.CheckState = CheckState.Checked Then
            Button1.Visible = False
            Button2.Visible = False
            Label3.Visible = False
        End If

        ' The first three entries are fixed choices (all pages, topics, first page with topics)
        ' and each tabName entry follows, so item index 3 onwards maps to a numbered page in
        ' SearchSub and in the context menu.
        Combo2.Items.Clear()
        Combo2.Items.Add("全ページ")
        Combo2.Items.Add("トピックス")
        Combo2.Items.Add("先頭ページ（トピックス含む）")

        For cnt As Integer = 0 To UBound(tabName)
            Combo2.Items.Add(tabName(cnt))
        Next
        Combo2.SelectedIndex = 0
        CheckBox1.Checked = ShortString

        ' A stored size other than 9, 10 or 11 leaves all three radio buttons unchecked while
        ' MojiSize keeps that value.
        Select Case MojiSize
            Case 9
                RadioButton1.Checked = True
            Case 10
                RadioButton2.Checked = True
            Case 11
                RadioButton3.Checked = True
        End Select

        ToolTipTextSetSub()

        '印刷用
        AddHandler PrintDocument1.BeginPrint, AddressOf PrintDocument1_BeginPrint
        ' The print handlers are attached in code because PrintDocument1 is created in code rather
        ' than declared WithEvents.
        AddHandler PrintDocument1.PrintPage, AddressOf PrintDocument1_PrintPage
        AddHandler PrintDocument1.EndPrint, AddressOf PrintDocument1_EndPrint
    End Sub

    ''' <summary>
    ''' シェーンイベント
    ''' </summary>
    Private Sub frmSearch_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        ' Finds the earliest and latest year and year-month among subfolders of TRZR_Path whose
        ' names are six digits; e.g. a lone folder named 123456 sets both year fields to 1234 and
        ' both month fields to 123456. Names compare as strings, which matches numeric order for
        ' digit strings of equal length.
        Dim folderName As String
        'ファイル検索による最終時刻取得（NEW）
        Dim dt() As String = System.IO.Directory.GetDirectories(TRZR_Path)
        If IsArray(dt) = True Then
            For cnt As Integer = 0 To dt.GetUpperBound(0)
                folderName = IO.Path.GetFileNameWithoutExtension(dt(cnt))
                ' IsNumeric plus the length check skip any folder that is not a six-digit name.
                If IsNumeric(folderName) And folderName.Length = 6 Then
                    If folderName.Substring(0, 4) > dtLastYY Then
                        dtLastYY = folderName.Substring(0, 4)
                    End If
                    If folderName.Substring(0, 4) < dtFirstYY Then
                        dtFirstYY = folderName.Substring(0, 4)
                    End If
                    If folderName > dtLastYYMM Then
                        dtLastYYMM = folderName
                    End If
                    If folderName < dtFirstYYMM Then
                        dtFirstYYMM = folderName
                    End If
                End If
            Next
        End If

        ' No month folder was found, so there is nothing to search and the dialog closes at once.
        If dtFirstYYMM = "999999" Then
            MsgBox("検索対象のデータが存在しません", vbInformation)
            Me.Close()
            Exit Sub
        End If

        ' Without a saved range the buttons show the first and last months on disk; otherwise the
        ' saved yyyy/MM values, normalised through CDate.
        If selFirstYYMM = "" Then
            Button1.Text = CDate(dtFirstYYMM.Substring(0, 4) & "/" & dtFirstYYMM.Substring(4, 2) & "/01").ToString("yyyy/MM")
            Button2.Text = CDate(dtLastYYMM.Substring(0, 4) & "/" & dtLastYYMM.Substring(4, 2) & "/01").ToString("yyyy/MM")
        Else
            Button1.Text = CDate(selFirstYYMM + "/01").ToString("yyyy/MM")
            Button2.Text = CDate(selLastYYMM + "/01").ToString("yyyy/MM")
        End If

        GroupBox1.Select()
        ' From here painting, resizing and the month buttons are active.
        loadSw = True

    End Sub

    ''' <summary>
    ''' Paints a gradient background on the status strip on every repaint.
    ''' </summary>
    Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint
        Dim gr As New LorraRia.Gradation
        gr.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub


    ''' <summary>
    ''' リサイズイベント
    ''' </summary>
    Private Sub RichTextBox1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.Resize
        ' Redraws the ruled lines whenever the text box size or scroll position changes, since the
        ' lines follow the text rows.
        If loadSw Then
            Panel1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' スクロールイベント
    ''' </summary>
    Private Sub RichTextBox1_VScroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox1.VScroll
        If loadSw Then
            Panel1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' ペイントイベント
    ''' </summary>
    Public Sub frmSearch_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Form background gradient plus the ruled lines over RichTextBox1, drawn only after
        ' loading is complete.
        If loadSw Then
            Dim gr As New LorraRia.Gradation
            gr.ControlGradation(CType(Me, Object), e.Graphics, BaseMiddleColor, SystemColors.Control, SystemColors.Control, 3)
            GridDrawSub()
        End If
    End Sub

    ''' <summary>
    ''' パネルのペイントイベント
    ''' </summary>
    Public Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        If loadSw Then
            GridDrawSub()
        End If
    End Sub

    ''' <summary>
    ''' フォームクロージングイベント
    ''' </summary>
    Private Sub frmSearch_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Removes the temporary result pages before the settings are saved.
        If System.IO.Directory.Exists(tempFolder) = True Then
            System.IO.Directory.Delete(tempFolder, True)
        End If
        Search_RegistrySub("Save")


        '日付レジストリの初期化
        Try
            ' Clears transient values under the Favorite and Search keys, the same keys
            ' SaveSetting writes to; a missing key or value is skipped and any registry error is
            ' swallowed.
            Dim reg As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\Favorite", True)
            If reg IsNot Nothing Then
                reg.DeleteValue("Date_Page", False)
                reg.Close()
            End If
            Dim reg2 As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\Search", True)
            If reg2 IsNot Nothing Then
                reg2.DeleteValue("firstDate", False)
                reg2.DeleteValue("lastDate", False)
                reg2.DeleteValue("LinkDate", False)
                reg2.Close()
            End If
        Catch ex As Exception
        End Try

        'このアプリケーションの現在開かれているフォームをすべて列挙する
        For Each f As Form In Application.OpenForms
            ' Closes an open help window, leaving right after the first match so the enumeration
            ' does not continue over the changed OpenForms collection.
            If f.Name = "frmHelp" Then
                f.Close()
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' コンボ１のセレクトインデックスチェンジトのイベント
    ''' </summary>
    Private Sub Combo1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles Combo1.SelectedIndexChanged
        SearchBtn.Select()
    End Sub

    ''' <summary>
    ''' チェックボックスのクリックイベント
    ''' </summary>
    Private Sub CheckBox1_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox1.Click
        ' CheckState converts to Boolean, so Unchecked gives False and any other state True.
        ShortString = CheckBox1.CheckState
    End Sub

    ''' <summary>
    ''' ラジオボタンのクリックイベント
    ''' </summary>
    Private Sub RadioButton11_2_3_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click, RadioButton2.Click, RadioButton3.Click
        ' Maps the clicked button to its point size; the value takes effect on the next search and
        ' on the grid spacing.
        Select Case CType(sender, RadioButton).Name
            Case "RadioButton1"
                MojiSize = 9
            Case "RadioButton2"
                MojiSize = 10
            Case "RadioButton3"
                MojiSize = 11
        End Select
    End Sub

    ''' <summary>
    ''' チェックボックス2のクリックイベント
    ''' </summary>
    Private Sub CheckBox2_Click(sender As Object, e As System.EventArgs) Handles CheckBox2.Click
        ' Hides the month buttons when all dates are searched, since SearchSub then ignores them.
        target = CheckBox2.CheckState

        If CheckBox2.CheckState = CheckState.Checked Then
            Button1.Visible = False
            Button2.Visible = False
            Label3.Visible = False
        Else
            Button1.Visible = True
            Button2.Visible = True
            Label3.Visible = True
        End If

        SearchBtn.Select()
    End Sub

    ''' <summary>
    ''' チェックボックス3のクリックイベント
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckBox3.CheckedChanged
        SearchBtn.Select()
    End Sub

    ''' <summary>
    ''' オプション１のクリックイベント
    ''' </summary>
    Private Sub Option1_2_CheckedChanged(sender As Object, e As System.EventArgs) Handles Option1.CheckedChanged, Option2.CheckedChanged
        SearchBtn.Select()
    End Sub

    ''' <summary>
    ''' ボタン１のクリックイベント
    ''' </summary>
    Private Sub Button1_Button2_Click(sender As Object, e As EventArgs) Handles Button1.Click, Button2.Click
        ' The picker opens only after loading and only when a month range is in use.
        If loadSw = True And CheckBox2.CheckState <> CheckState.Checked Then
            Dim form2 As New frmYMSelect
            form2.argFirstYYLink = dtFirstYY
            form2.argEndYYLink = dtLastYY
            Dim newPt As Point
            form2.argYYMMLink = IIf(CType(sender, Button) Is Button1, Button1.Text, Button2.Text)
            ' Places the picker so its bottom edge sits at the top of the clicked button, in
            ' screen coordinates.
            newPt = GroupBox2.PointToScreen(New Point(CType(sender, Button).Left, CType(sender, Button).Top - form2.Height))
            form2.Location = newPt
            form2.ShowDialog()

            ' An empty newYYMMLink means the picker was dismissed without a choice.
            If form2.newYYMMLink <> "" Then
                If CType(sender, Button) Is Button1 Then
                    Button1.Text = form2.newYYMMLink
                Else
                    Button2.Text = form2.newYYMMLink
                End If
                ' yyyy/MM strings compare in date order, so a start month later than the end month
                ' pulls the end month up to match, keeping the range non-empty.
                If Button1.Text > Button2.Text Then
                    Button2.Text = Button1.Text
                End If
            End If
            form2.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' チェックボックス1のチェック状態変更イベント
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckStateChanged
        SearchBtn.Select()
    End Sub


    ''' <summary>
    ''' コンボ２のセレクトイベント
    ''' </summary>
    Private Sub Combo2_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles Combo2.SelectedIndexChanged
        SearchBtn.Select()
    End Sub

    ''' <summary>
    ''' ツールバーマウスエンターイベント
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
                            Handles tsEditor.MouseEnter, tsExit.MouseEnter,
                            tsPageSet.MouseEnter, tsPreview.MouseEnter, tsSetting.MouseEnter, tsHelp.MouseEnter
        Me.Cursor = System.Windows.Forms.Cursors.Hand
    End Sub

    ''' <summary>
    ''' ツールバーマウスリーブイベント
    ''' </summary>
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsEditor.MouseLeave, tsExit.MouseLeave,
                                            tsPageSet.MouseLeave, tsPreview.MouseLeave, tsSetting.MouseLeave, tsHelp.MouseLeave
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' ツールバークリックイベント
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Toolbar items are dispatched by name.
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsSetting"
                ' Clearing the history also clears SString, so the next StringRegistrySaveSub
                ' starts a fresh list instead of merging into stringTbl.
                If MessageBox.Show("検索文字列の履歴を削除します。よろしいですか？", "徒然Diary.NX", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then

                    Combo1.Items.Clear()
                    Combo1.Text = ""
                    SString = ""
                    Dim reg3 As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\Search", True)
                    If reg3 IsNot Nothing Then
                        reg3.DeleteValue("SString", False)
                        reg3.Close()
                    End If
                End If
            Case "tsEditor"
                EditorSub()
            Case "tsPreview"
                doPreviewSub()

            Case "tsPageSet"
                doPageSetSub()

            Case "tsHelp"
                Dim frmHe As New TRZR_Help.NX.frmHelp
                frmHe.cmdLinkAddress = "Search.htm#0005"
                frmHe.Show(Me)

        End Select
    End Sub

    ''' <summary>
    ''' 検索ボタンのクリックイベント
    ''' </summary>
    Private Sub SearchBtn_Click(sender As Object, e As EventArgs) Handles SearchBtn.Click
        ' The caption doubles as state: it shows the stop text only while SearchSub runs, and a
        ' click then only sets stopFlag, which the loop sees after its next Application.DoEvents.
        Select Case SearchBtn.Text
            Case "検索開始"
                SearchSub()
            Case "検索中断"
                '検索中止
                stopFlag = True
        End Select
    End Sub
    ''' <summary>
    ''' 検索処理サブ
    ''' </summary>
    Private Sub SearchSub()
        Dim startDate As String = ""
        Dim finalDate As String = ""
        Dim ctr As Integer
        Dim ctr2 As Short
        Dim Pos As Integer
        Dim PosCtr As Integer
        Dim FindWhat() As String
        Dim z1 As String

        ' Resets counters and status labels; DoEvents lets the cleared labels paint before the
        ' long loop starts.
        selTextSw = False
        stopFlag = False

        Kensu = 0
        tsLabel1.Text = ""
        tsLabel2.Text = ""
        tsLabel3.Text = ""
        GroupBox4.Visible = False

        ' Starting at -1 puts the first hit day at index 0 of DateArray.
        DateCtr = -1
        Application.DoEvents()

        '空白を除去
        Combo1.Text = Combo1.Text.Replace(ChrW(&H3000), " ").Trim

        ' Full-width spaces were turned into ASCII spaces and the text trimmed; this regex then
        ' replaces a run of two or more identical whitespace characters with one space, so "a   b"
        ' becomes "a b" and splits into two terms.
        Dim r As New Regex("(\s)\1{1,}")
        Combo1.Text = r.Replace(Combo1.Text, " ")

        ' Nothing is left to search after cleanup: warn and return before any other state or UI is
        ' changed.
        If Combo1.Text = "" Then
            MsgBox("検索文字列が指定されていません", MsgBoxStyle.Exclamation, "徒然Diary.NX")
            selTextSw = True
            Combo1.Focus()
            Exit Sub
        End If

        RichTextBox1.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' Locks the options, toolbar and close box while the loop runs; they are re-enabled after
        ' the loop, and editor, preview and page setup only when there are hits.
        GroupBox1.Enabled = False
        GroupBox2.Enabled = False
        GroupBox3.Enabled = False
        GroupBox5.Enabled = False
        tsEditor.Enabled = False
        tsPreview.Enabled = False
        tsPageSet.Enabled = False
        tsSetting.Enabled = False
        tsExit.Enabled = False
        Me.ControlBox = False

        ' tsLabel4's text is hidden during the search and restored afterwards.
        Dim tmpstr As String
        tmpstr = tsLabel4.Text
        tsLabel4.Text = ""

        ' Each search gets a new folder named from the current time to the second; the old one is
        ' deleted first so only this search's pages remain.
        If System.IO.Directory.Exists(tempFolder) = True Then
            'フォルダが存在する場合
            '再帰的に削除する
            System.IO.Directory.Delete(tempFolder, True)
        End If
        tempFolder = System.IO.Path.GetTempPath() & Now.ToString("yyyyMMddHHmmss") & "\"
        '重複しないフォルダが作られる
        'フォルダを作成する
        If Not System.IO.Directory.Exists(tempFolder) Then
            System.IO.Directory.CreateDirectory(tempFolder)
        End If

        ' Split with no delimiter splits on spaces, giving one term per word.
        FindWhat = Split(Combo1.Text)


        '検索範囲を指定する
        If CheckBox2.CheckState = CheckState.Checked Then
            ' Whole data range: from the first day of the earliest month folder to the last day of
            ' the latest one, found by adding one month to its first day and stepping back a day
            ' (a leap-year February ends on the 29th).
            startDate = CDate(dtFirstYYMM.Substring(0, 4) & "/" & dtFirstYYMM.Substring(4, 2) & "/01").ToString("yyyy/MM/dd")
            finalDate = DateAdd("d", -1, DateAdd("m", 1, CDate(dtLastYYMM.Substring(0, 4) & "/" & dtLastYYMM.Substring(4, 2) & "/01"))).ToString("yyyy/MM/dd")
        Else
            ' The chosen range uses the same first-day and last-day rule on the yyyy/MM captions
            ' of Button1 and Button2.
            startDate = CDate(Button1.Text & "/01").ToString("yyyy/MM/dd")
            finalDate = DateAdd("d", -1, DateAdd("m", 1, CDate(Button2.Text & "/01"))).ToString("yyyy/MM/dd")
        End If

        ' Swaps in the busy picture and switches SearchBtn to its stop caption in red.
        PictureBox4.Visible = True
        PictureBox2.Visible = False

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        SearchBtn.Text = "検索中断"

        SearchBtn.ForeColor = Color.Red
        ToolTip1.SetToolTip(SearchBtn, "検索を中断する")

        RichTextBox1.Clear()


        ' No pages yet; a page is written when a hit day arrives and the box already holds over
        ' 10000 characters, and once more after the loop.
        PgCtr = 0
        curPage = 0

        ' First failing date and count of days whose processing threw, reported in tsLabel1.
        Dim errDate As String = ""
        Dim errCtr As Integer = 0


        ' IndexDate is always zero-padded yyyy/MM/dd, so string comparison with finalDate follows
        ' date order; it advances one day at the bottom of the loop.
        Dim IndexDate As String = startDate
        Do While IndexDate <= finalDate
            tsLabel2.Text = ""
            ' A stop request takes effect between dates; pages already collected are still saved
            ' and shown after the loop.
            If stopFlag Then
                Exit Do
            End If
            ' Only dates that DiaryDataCheck accepts are read; the day is loaded from rtfFile and
            ' datFile into RTFWorkArea and split into RtfTopics and the RtfBuffer pages.
            If DiaryDataCheck(IndexDate) Then
                Try
                    tsLabel2.Text = IndexDate & "を検索中です"
                    Dim rw As New LorraRia.DiaryReadWrite()
                    rw.diaryLoad(RTFWorkArea, rtfFile, datFile)

                    rw.DiarySplit(RTFWorkArea,
                                RtfTopics,
                                RtfBuffer,
                                fontName1,
                                fontSize1,
                                curTabName,
                                TabSu)

                    ' Line feeds are removed from the topics and from every non-empty page before
                    ' they are combined.
                    RtfTopics.Text = Replace(RtfTopics.Text, vbLf, "")
                    For ctr = 0 To UBound(RtfBuffer)
                        If RtfBuffer(ctr).Text <> "" Then
                            RtfBuffer(ctr).Text = Replace(RtfBuffer(ctr).Text, vbLf, "")
                        End If
                    Next

                    RTFWorkArea.Clear()

                    ' Builds the text to search: 0 joins topics (prefixed "Topics:") and every
                    ' non-empty page with blank lines between them, 1 takes only the topics, 2
                    ' takes topics plus RtfBuffer(0).
                    Select Case Combo2.SelectedIndex
                        Case 0
                            RTFWorkArea.Text = IIf(RtfTopics.Text <> "", "Topics:" & RtfTopics.Text, "")

                            For ctr = 0 To UBound(RtfBuffer)
                                If RtfBuffer(ctr).Text <> "" Then

                                    If RTFWorkArea.Text <> "" Then
                                        RTFWorkArea.Text = RTFWorkArea.Text & vbCrLf
                                    End If
                                    RTFWorkArea.Text = RTFWorkArea.Text & RtfBuffer(ctr).Text & vbCrLf
                                End If
                            Next
                        Case 1
                            RTFWorkArea.Text = IIf(RtfTopics.Text <> "", "Topics:" & RtfTopics.Text, "")
                        Case 2
                            RTFWorkArea.Text = IIf(RtfTopics.Text <> "", "Topics:" & RtfTopics.Text, "")
                            If RtfBuffer(0).Text <> "" Then
                                If RTFWorkArea.Text <> "" Then
                                    RTFWorkArea.Text = RTFWorkArea.Text & vbCrLf
                                End If
                                RTFWorkArea.Text = RTFWorkArea.Text & RtfBuffer(0).Text & vbCrLf
                            End If

                        Case Else

                            ' Any later item reads RtfBuffer(SelectedIndex - 2), so item 3 reads
                            ' RtfBuffer(1).
                            RTFWorkArea.Text = RtfBuffer(Combo2.SelectedIndex - 2).Text & vbCrLf

                    End Select

                    ' Sets the whole day's text to regular weight at MojiSize before hits are
                    ' bolded, so full and excerpt output share one base font.
                    RTFWorkArea.SelectAll()
                    RTFWorkArea.SelectionFont = New Font("メイリオ", MojiSize, FontStyle.Regular)


                    ' The current culture's comparison rules are used for every term.
                    Dim ccc As Globalization.CompareInfo = System.Globalization.CultureInfo.CurrentCulture.CompareInfo

                    Dim TextTotal As Integer = 0
                    ' One hit counter per term, all zero at the start of each day.
                    Dim TextCtr(UBound(FindWhat) - LBound(FindWhat)) As Integer
                    Array.Clear(TextCtr, 0, TextCtr.Length)

                    ' Hit positions are rebuilt per day; the ReDim Preserve below sizes the arrays
                    ' to HitCtr + 1, dropping any extra entries from the previous day.
                    HitCtr = -1

                    For ctr2 = LBound(FindWhat) To UBound(FindWhat)

                        ' Each term is searched from the start of the text.
                        PosCtr = 0

                        Do
                            ' With CheckBox3 checked the default comparison is used; otherwise
                            ' case, kana type and character width are ignored, so half- and
                            ' full-width forms of a letter match each other.
                            If CheckBox3.CheckState = CheckState.Checked Then
                                Pos = ccc.IndexOf(RTFWorkArea.Text, FindWhat(ctr2), PosCtr)
                            Else
                                Pos = ccc.IndexOf(RTFWorkArea.Text, FindWhat(ctr2), PosCtr, Globalization.CompareOptions.IgnoreCase Or Globalization.CompareOptions.IgnoreKanaType Or Globalization.CompareOptions.IgnoreWidth)
                            End If

                            If Pos <> -1 Then
                                TextCtr(ctr2) += 1
                            End If

                            ' In AND mode a term whose first search finds nothing leaves the Try,
                            ' skipping the rest of this day without recording it; a term that has
                            ' hit once never triggers this.
                            If Option2.Checked And TextCtr(ctr2) = 0 And Pos = -1 Then   'ANDのときは、どれかひとつで該当がなければNG
                                Exit Try
                            End If

                            ' Each hit is marked bold red in RTFWorkArea so the copied RTF shows
                            ' it; TextTotal counts hits across all terms.
                            If Pos <> -1 Then
                                TextTotal += 1
                                RTFWorkArea.Select(Pos, FindWhat(ctr2).Length)
                                RTFWorkArea.SelectionFont = New Font("メイリオ", MojiSize, FontStyle.Bold)
                                RTFWorkArea.SelectionColor = Color.Red


                                ' Records the hit so excerpt mode can cut text around it.
                                HitCtr += 1
                                ReDim Preserve HitPos(HitCtr)
                                ReDim Preserve HitLength(HitCtr)

                                HitPos(HitCtr) = Pos
                                HitLength(HitCtr) = Len(FindWhat(ctr2))

                                ' The next search starts one character after the hit, so
                                ' overlapping matches count, e.g. "aa" in "aaa" hits at 0 and 1.
                                PosCtr = Pos + 1
                            End If

                        Loop While Pos <> -1 AndAlso Pos + 1 < RTFWorkArea.Text.Length '即ヒットしなくなるか、テキストの末端に到達したら終了
                    Next
                    ' The day counts as a hit if any term matched; its heading is "□ " plus the
                    ' date and short weekday name, which DateGetFunction later parses back.
                    If TextTotal > 0 Then
                        z1 = "□ " & IndexDate & " (" & CDate(IndexDate).ToString("ddd") & ")" & vbCrLf
                        DateCtr += 1

                        ' DateArray grows by one per hit day for the popup viewer.
                        ReDim Preserve DateArray(DateCtr)
                        DateArray(DateCtr) = CDate(IndexDate)


                        ' Paging check before appending: once the box exceeds 10000 characters it
                        ' is saved as the next numbered page and cleared, so a page can run past
                        ' 10000 by one day's output.
                        If RichTextBox1.TextLength > 10000 Then
                            PgCtr += 1
                            RichTextBox1.SaveFile(tempFolder & PgCtr & ".rtf", RichTextBoxStreamType.RichText)
                            RichTextBox1.Clear()
                        End If

                        ' Full mode appends the heading and the whole marked RTF at the end of
                        ' RichTextBox1.
                        If CheckBox1.Checked = False Then
                            '短縮表示しない
                            RichTextBox1.SelectionStart = RichTextBox1.TextLength
                            RichTextBox1.SelectedText = z1
                            RichTextBox1.SelectedRtf = RTFWorkArea.Rtf

                        Else
                            '検索文字列の重複を排除

                            If HitPos.GetUpperBound(0) > 0 Then
                                ' Sorts hits by start offset with an exchange sort, moving each
                                ' length with its offset, because hits were collected term by term
                                ' rather than in text order.
                                Dim tempPos, tempLength As Integer
                                For ctr = 0 To HitPos.GetUpperBound(0) - 1
                                    For ctr3 As Integer = ctr + 1 To HitPos.GetUpperBound(0)
                                        If HitPos(ctr) > HitPos(ctr3) Then
                                            tempPos = HitPos(ctr)
                                            tempLength = HitLength(ctr)
                                            HitPos(ctr) = HitPos(ctr3)
                                            HitLength(ctr) = HitLength(ctr3)
                                            HitPos(ctr3) = tempPos
                                            HitLength(ctr3) = tempLength
                                        End If
                                    Next
                                Next
                            End If

                            'ヒット重複なしとする
                            If HitPos.GetUpperBound(0) > 0 Then


                                ' Merges hits that overlap or touch: if a hit ends at or after the
                                ' next one starts, it is stretched to the later end and the next
                                ' entry is removed by shifting the rest left and shrinking both
                                ' arrays; ctr steps back so the merged hit is checked again. E.g.
                                ' (5,3) and (7,4) become (5,6).
                                ctr = 0
                                Do
                                    If HitPos(ctr) + HitLength(ctr) >= HitPos(ctr + 1) Then
                                        If HitPos(ctr) + HitLength(ctr) < HitPos(ctr + 1) + HitLength(ctr + 1) Then
                                            HitLength(ctr) = HitPos(ctr + 1) + HitLength(ctr + 1) - HitPos(ctr)
                                        End If
                                        If HitPos.GetUpperBound(0) > 1 Then
                                            For cnt2 As Integer = ctr + 1 To HitPos.GetUpperBound(0) - 1
                                                HitPos(cnt2) = HitPos(cnt2 + 1)
                                                HitLength(cnt2) = HitLength(cnt2 + 1)
                                            Next
                                        End If
                                        Dim maxIndex As Integer = HitPos.GetUpperBound(0) - 1
                                        ReDim Preserve HitPos(maxIndex)
                                        ReDim Preserve HitLength(maxIndex)
                                        ctr -= 1
                                    End If
                                    ctr += 1
                                Loop Until ctr >= HitPos.GetUpperBound(0)

                            End If


                            ' Excerpt start: a hit at offset 0 is copied alone, a hit within the
                            ' first 20 characters is copied with all text before it, otherwise
                            ' dots and the 20 characters before the hit come first.
                            Dim RTFWorkArea2 = New RichTextBox
                            If HitPos(0) = 0 Then
                                RTFWorkArea.Select(0, HitLength(0))
                                AppendRtfSub(RTFWorkArea2, RTFWorkArea)
                            ElseIf HitPos(0) <= 20 Then
                                RTFWorkArea.Select(0, HitPos(0) + HitLength(0))
                                AppendRtfSub(RTFWorkArea2, RTFWorkArea)
                            Else
                                RTFWorkArea2.Text = ".........."

                                RTFWorkArea.Select(HitPos(0) - 20, 20 + HitLength(0))
                                AppendRtfSub(RTFWorkArea2, RTFWorkArea)
                            End If

                            ' Between neighbouring hits a gap of up to 40 characters is copied
                            ' whole with the next hit; a longer gap keeps 20 characters after,
                            ' dots, then 20 before the next hit. E.g. hits (50,2) and (100,3): gap
                            ' 48, so offsets 52–71, dots, then 80–102.
                            If HitPos.GetUpperBound(0) > 0 Then
                                For cnt As Integer = 0 To HitPos.GetUpperBound(0) - 1
                                    Dim btwn As Integer = HitPos(cnt + 1) - (HitPos(cnt) + HitLength(cnt))
                                    If btwn <= 40 Then
                                        RTFWorkArea.Select(HitPos(cnt) + HitLength(cnt), btwn + HitLength(cnt + 1))
                                        AppendRtfSub(RTFWorkArea2, RTFWorkArea)
                                    Else
                                        RTFWorkArea.Select(HitPos(cnt) + HitLength(cnt), 20)
                                        AppendRtfSub(RTFWorkArea2, RTFWorkArea)
                                        RTFWorkArea2.AppendText("..........")
                                        RTFWorkArea.Select(HitPos(cnt + 1) - 20, 20 + HitLength(cnt + 1))
                                        AppendRtfSub(RTFWorkArea2, RTFWorkArea)
                                    End If
                                Next
                            End If
                            ' After the last hit at most 20 trailing characters are kept; dots
                            ' follow when more text remained.
                            ctr = HitPos.GetUpperBound(0)

                            Dim zanamari As Integer = RTFWorkArea.TextLength - (HitPos(ctr) + HitLength(ctr))
                            If zanamari <= 20 Then
                                RTFWorkArea.Select(HitPos(ctr) + HitLength(ctr), zanamari)
                                AppendRtfSub(RTFWorkArea2, RTFWorkArea)
                            Else
                                RTFWorkArea.Select(HitPos(ctr) + HitLength(ctr), 20)
                                AppendRtfSub(RTFWorkArea2, RTFWorkArea)
                                RTFWorkArea2.AppendText("..........")
                            End If
                            ' Sets the excerpt to regular weight at MojiSize, which removes the
                            ' bold from hits while their red colour stays.
                            RTFWorkArea2.SelectAll()
                            RTFWorkArea2.SelectionFont = New Font("メイリオ", MojiSize, FontStyle.Regular)

                            ' The heading is inserted as plain text at the end, then the excerpt
                            ' RTF after it.
                            RichTextBox1.Select(RichTextBox1.TextLength, 0)
                            RichTextBox1.SelectedText = z1
                            RichTextBox1.SelectedRtf = RTFWorkArea2.Rtf

                            RTFWorkArea2.Dispose()
                        End If

                        Dim dc As New LorraRia.DarkMode()
                        ' Applies dark-mode colouring to the result box after each append.
                        dc.DarkMode_RichTextBox_Sub_1(DarkMode, RichTextBox1)

                        ' Scrolls to the end so the newest hit day is visible while the search
                        ' runs.
                        RichTextBox1.SelectionStart = RichTextBox1.TextLength
                        RichTextBox1.ScrollToCaret()


                        ' Updates the hit-day count in the status bar and repaints the ruled
                        ' lines.
                        Kensu = Kensu + 1
                        tsLabel3.Text = Kensu & "日分がヒットしました"
                        Panel1.Refresh()
                    End If
                Catch ex As Exception
                    ' Any exception while reading or marking a day skips that day; the search
                    ' continues with the next date.
                    errCtr += 1
                    If errDate = "" Then errDate = IndexDate
                    Trace.WriteLine("読み込み不可能  " + IndexDate)
                End Try
            End If

            ' Keeps the window responsive and lets a stop click set stopFlag.
            Application.DoEvents()
            IndexDate = DateAdd("d", 1, CDate(IndexDate)).ToString("yyyy/MM/dd")
        Loop
        ' Saves what remains in the box as the last page; with no hit days nothing is written and
        ' PgCtr stays 0.
        If Kensu > 0 Then
            PgCtr += 1
            RichTextBox1.SaveFile(tempFolder & PgCtr & ".rtf", RichTextBoxStreamType.RichText)
        End If
        ' Shows page 1 and the page counter; Label2 is placed just right of Label4.
        If PgCtr > 0 Then
            RichTextBox1.LoadFile(tempFolder & "1.rtf", RichTextBoxStreamType.RichText)
            Label4.Text = "1／" & PgCtr
            Label2.Left = Label4.Right
            curPage = 1
        End If
        PictureBox2.Visible = True
        PictureBox4.Visible = False

        ' Restores the start caption, with its colour matched to the dark or light scheme.
        SearchBtn.Text = "検索開始"
        SearchBtn.ForeColor = IIf(DarkMode, Color.White, Color.Black)
        ToolTip1.SetToolTip(SearchBtn, "検索を開始する")

        RichTextBox1.Cursor = System.Windows.Forms.Cursors.IBeam

        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        GroupBox5.Enabled = True
        tsSetting.Enabled = True
        tsExit.Enabled = True
        Me.ControlBox = True

        tsLabel4.Text = tmpstr
        tsLabel2.Text = ""

        ' E.g. three failed days report the first of them and the count 3.
        If errCtr > 0 Then
            tsLabel1.Text = errDate & "など、" & errCtr & "日分が読み込めませんでした"
        End If

        selTextSw = True

        ' No hits: the box shows a not-found message and the result toolbar items stay disabled;
        ' otherwise they are enabled, the caret goes to the top and page navigation appears only
        ' for more than one page.
        If Kensu = 0 Then
            tsEditor.Enabled = False
            tsPreview.Enabled = False
            tsPageSet.Enabled = False
            tsLabel3.Text = ""
            RichTextBox1.Clear()
            RichTextBox1.Text = "．．．該当する文字列は存在しませんでした。"
            Combo1.Focus()
        Else
            tsEditor.Enabled = True
            tsPreview.Enabled = True
            tsPageSet.Enabled = True
            tsLabel3.Text = Kensu & "日分がヒットしました"
            RichTextBox1.SelectionStart = 0
            RichTextBox1.SelectionLength = 0
            GroupBox4.Visible = IIf(PgCtr > 1, True, False)
        End If

        ' Records the search text in the history and reloads Combo1's list from the saved value.
        StringRegistrySaveSub()
        HistoryRefreshSub()

        RichTextBox1.ScrollToCaret()
        RichTextBox1.Focus()

        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' 検索結果素材の追加
    ''' </summary>
    Private Sub AppendRtfSub(ByRef TarRTF As RichTextBox, ByRef OrgRTF As RichTextBox)
        ' Appends the current selection of OrgRTF, with its formatting, to the end of TarRTF.
        TarRTF.SelectionStart = TarRTF.TextLength
        TarRTF.SelectedRtf = OrgRTF.SelectedRtf
    End Sub

    ''' <summary>
    ''' エディター表示
    ''' </summary>
    Private Sub EditorSub()
        ' Writes the plain text of every result page, from 1.rtf upward until the first missing
        ' number, into one new temporary .txt file and then opens that file.
        Dim TarRTF As New RichTextBox
        Dim tmpFName As String = System.IO.Path.GetTempFileName & ".txt"
        ' Shift_JIS encoding in append mode; the name is a fresh temp file name with .txt added,
        ' so the file being written starts empty.
        Dim writer As New System.IO.StreamWriter(tmpFName, True, System.Text.Encoding.GetEncoding("Shift_JIS"))

        Dim ctr As Integer = 0
        Dim tmpRTFname As String
        Do
            ctr += 1
            tmpRTFname = tempFolder & ctr & ".rtf"
            If Not System.IO.File.Exists(tmpRTFname) Then
                Exit Do
            End If
            TarRTF.LoadFile(tmpRTFname, RichTextBoxStreamType.RichText)

            writer.Write(TarRTF.Text)

        Loop

        writer.Close()

        If System.IO.File.Exists(tmpFName) Then
            System.Diagnostics.Process.Start(tmpFName)
        End If
    End Sub

    ''' <summary>
    ''' キーダウンイベント
    ''' </summary>
    Private Sub frmSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Esc closes, Shift+Enter runs the search button, and Left/Right page through results
        ' unless Combo1 has focus, so its text caret can still move.
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.Enter
                If (e.Modifiers And Keys.Shift) = Keys.Shift Then
                    SearchBtn.PerformClick()
                    e.SuppressKeyPress = True
                End If
            Case Keys.Right
                If Me.ActiveControl IsNot Combo1 Then
                    ToNextPageSub()
                    e.SuppressKeyPress = True
                End If
            Case Keys.Left
                If Me.ActiveControl IsNot Combo1 Then
                    ToBackPageSub()
                    e.SuppressKeyPress = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Enterキー認識処理
    ''' </summary>
    <Security.Permissions.UIPermission(Security.Permissions.SecurityAction.Demand, Window:=Security.Permissions.UIPermissionWindow.AllWindows)>
    Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean
        '押されたキーコードを取得する
        '※キーコードは下位２バイトに入る
        If (keyData And Keys.KeyCode) = Keys.Right Then
            ' Arrow keys that reach dialog-key processing page the results whatever control has
            ' focus and are consumed by returning True.
            ToNextPageSub()
            Return True 'キー入力を無効にする場合はTrue
        ElseIf (keyData And Keys.KeyCode) = Keys.Left Then
            ToBackPageSub()
            Return True 'キー入力を無効にする場合はTrue
        End If

        'キー入力を無効にしない場合は、基本クラスの動作
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    ''' <summary>
    ''' 次のページに進む
    ''' </summary>
    Private Sub ToNextPageSub()
        ' Moves forward while pages remain; on the last page it only puts the caret at the start.
        If curPage < PgCtr Then
            curPage += 1
            RTBLoadSub()
            Label4.Text = curPage & "／" & PgCtr
            Label2.Left = Label4.Right
        Else
            RichTextBox1.SelectionStart = 0
        End If
    End Sub

    ''' <summary>
    ''' 前のページに進む
    ''' </summary>
    Private Sub ToBackPageSub()
        ' Moves back until page 1; on page 1 it only puts the caret at the start.
        If curPage > 1 Then
            curPage -= 1
            RTBLoadSub()
            Label4.Text = curPage & "／" & PgCtr
            Label2.Left = Label4.Right
        Else
            RichTextBox1.SelectionStart = 0
        End If
    End Sub

    ''' <summary>
    ''' リッチテキストボックスのロード
    ''' </summary>
    Private Sub RTBLoadSub()
        ' Loads the curPage file into RichTextBox1, scrolls to the top and redraws the ruled
        ' lines.
        RichTextBox1.LoadFile(tempFolder & curPage & ".rtf", RichTextBoxStreamType.RichText)
        RichTextBox1.SelectionStart = 0
        RichTextBox1.ScrollToCaret()
        Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' マウスアップイベント
    ''' </summary>
    Private Sub RichTextBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles RichTextBox1.MouseUp
        '左クリック以外
        If e.Button <> System.Windows.Forms.MouseButtons.Left AndAlso FmPopup Is Nothing Then
            '座標をテキストボックス内の表示位置に変換し、クリックされた場所
            'にある文字のインデックスを返す
            '位置がコントロール上にない時は、-1が返される

            ClickDate = DateGetFunction(e)

            ' Any button but the left with no popup open: the menu appears only when the click
            ' falls below a date heading, with both item captions naming that date.
            If ClickDate <> "" Then
                cmJumpToInput.Text = ClickDate & "の入力画面を開く"
                cmPopup.Text = ClickDate & "の日記をポップアップビューアで開く"
                ' The menu is attached only for the Show call and detached right after, so it is
                ' not attached to RichTextBox1 at other times.
                RichTextBox1.ContextMenuStrip = ContextMenuStrip1
                Dim dm As New LorraRia.DarkMode()
                dm.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip1, BaseMiddleColor2)
                RichTextBox1.ContextMenuStrip.Show(RichTextBox1, New Point(e.X, e.Y))
                RichTextBox1.ContextMenuStrip = Nothing
            End If
        End If

    End Sub

    ''' <summary>
    ''' 日付取得
    ''' </summary>
    Private Function DateGetFunction(e As MouseEventArgs) As String
        ' Converts the click point to a character index and selects that character, so the reverse
        ' search below starts from it.
        Dim idx As Integer = RichTextBox1.GetCharIndexFromPosition(New Point(e.X, e.Y))
        RichTextBox1.Select(idx, 1)
        ' Searches backward from the clicked character for the nearest heading marker without
        ' highlighting it.
        Dim Pos As Integer = RichTextBox1.Find("□", 0, RichTextBox1.SelectionStart, RichTextBoxFinds.Reverse Or RichTextBoxFinds.NoHighlight)
        If Pos <> -1 Then
            ' Mid is 1-based, so Pos + 2 starts at the space after the marker; 11 characters cover
            ' that space and a 10-character yyyy/MM/dd date, and Trim leaves the date. Anything
            ' that is not a date gives an empty result.
            Dim findString As String = Trim(Mid(RichTextBox1.Text, Pos + 2, 11))
            If Not IsDate(findString) Then
                findString = ""
            End If
            Return findString
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' 右クリックメニュー
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "cmJumpToInput"
                ' With a single page chosen, the input-screen page is 1 for topics or first page
                ' and SelectedIndex - 1 for later items (item 3 gives page 2); a page above
                ' tab2PageSu is refused and LinkDate stays empty, but the form still closes.
                If Combo2.SelectedIndex > 0 Then
                    'まず、該当ページを計算する
                    LinkPage = IIf(Combo2.SelectedIndex <= 2, 1, Combo2.SelectedIndex - 1)
                    If LinkPage <= tab2PageSu Then
                        LinkDate = CDate(ClickDate).ToString("yyyy/MM/dd")
                    Else
                        CType(sender, ContextMenuStrip).Close()
                        MsgBox(LinkPage & "ページ目が非表示のため入力画面を開くことができません", MsgBoxStyle.Critical, "徒然Diary.NX")
                    End If
                Else
                    ' With all pages searched, the first page is opened after a notice.
                    CType(sender, ContextMenuStrip).Close()
                    MsgBox("全ページが検索対象のため、入力画面の先頭ページを開きます", MsgBoxStyle.Critical, "徒然Diary.NX")
                    LinkDate = CDate(ClickDate).ToString("yyyy/MM/dd")
                    LinkPage = 1
                End If

                ' Closing ends the ShowDialog started in the constructor and returns control to
                ' the caller with the link values.
                Me.Close()
            Case "cmFavorite1"
                ' cmdButton shows as checked while the favourite dialog is open; the tab passed is
                ' 0 for topics or first page, otherwise SelectedIndex - 2.
                If Combo2.SelectedIndex > 0 Then
                    cmdButton.Checked = True
                    Dim fv As New LordaDor.NX.frmFavorite
                    fv.argDate = CDate(ClickDate).ToString("yyyy/MM/dd")
                    fv.argTab = IIf(Combo2.SelectedIndex <= 2, 0, Combo2.SelectedIndex - 2)

                    fv.ShowDialog(Me)
                    fv.Dispose()
                    cmdButton.Checked = False
                Else
                    ' With all pages searched only the first page is registered, and only after
                    ' the user confirms.
                    ContextMenuStrip1.Close()

                    If MsgBox("全ページが検索対象のため、先頭ページだけをお気に入りに登録します。よろしいですか？" _
                              , MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, "徒然Diary.NX") = MsgBoxResult.Ok Then
                        cmdButton.Checked = True
                        Dim fv As New LordaDor.NX.frmFavorite
                        fv.argDate = CDate(ClickDate).ToString("yyyy/MM/dd")
                        fv.argTab = 0

                        fv.ShowDialog(Me)
                        fv.Dispose()
                        cmdButton.Checked = False

                    End If
                End If
            Case "cmPopup"
                ' Opens the popup viewer modeless on the clicked date with the list of hit dates,
                ' the search text and the case option.
                FmPopup = New LordaDor.NX.FrmPopup()
                FmPopup.argKubun = 8
                FmPopup.argDate = CDate(ClickDate).ToString("yyyy/MM/dd")
                FmPopup.argDateArray = DateArray
                ' argPage is 9 for all pages, 0 for topics or first page, otherwise SelectedIndex
                ' - 2.
                Select Case Combo2.SelectedIndex
                    Case 0
                        FmPopup.argPage = 9
                    Case 1
                        FmPopup.argPage = 0
                    Case 2
                        FmPopup.argPage = 0
                    Case Else
                        FmPopup.argPage = Combo2.SelectedIndex - 2
                End Select
                FmPopup.argSearchString = Combo1.Text
                FmPopup.argCheckState = CheckBox3.Checked()
                ' FmPopup_FormClosed re-enables the controls disabled below when the popup closes
                ' itself.
                AddHandler FmPopup.FormClosed, AddressOf FmPopup_FormClosed
                FmPopup.Show(Me)
                RichTextBox1.SelectionLength = 0
                ' Locks the toolbar, option groups and search button while the popup is open.
                ToolStrip1.Enabled = False
                GroupBox1.Enabled = False
                GroupBox2.Enabled = False
                GroupBox3.Enabled = False
                GroupBox4.Enabled = False
                GroupBox5.Enabled = False
                SearchBtn.Enabled = False

        End Select

    End Sub

    ''' <summary>
    ''' リッチテキストボックスクリックイベント
    ''' </summary>
    Private Sub RichTextBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles RichTextBox1.MouseClick
        ' Any click but the right one while the popup is open: a click on the heading the popup
        ' already shows closes it, a click on another heading reloads it on that date.
        If e.Button <> System.Windows.Forms.MouseButtons.Right AndAlso FmPopup IsNot Nothing Then
            ClickDate = DateGetFunction(e)

            If ClickDate <> "" Then
                ' Compares the clicked date with the date the popup currently shows.
                If CDate(ClickDate) = FmPopup.PopupDate Then
                    'クリックした日付と現在表示中の日付と同じならウィンドウを閉じる
                    RemoveHandler FmPopup.FormClosed, AddressOf FmPopup_FormClosed
                    ' The FormClosed handler was removed just above, so this block clears FmPopup
                    ' and re-enables the controls itself.
                    FmPopup.Dispose()
                    FmPopup = Nothing
                    ToolStrip1.Enabled = True
                    GroupBox1.Enabled = True
                    GroupBox2.Enabled = True
                    GroupBox3.Enabled = True
                    GroupBox4.Enabled = True
                    GroupBox5.Enabled = True
                    SearchBtn.Enabled = True
                    Exit Sub
                Else
                    ' Same argPage rule as when the popup was opened.
                    FmPopup.argDate = CDate(ClickDate).ToString("yyyy/MM/dd")
                    FmPopup.argDateArray = DateArray
                    Select Case Combo2.SelectedIndex
                        Case 0
                            FmPopup.argPage = 9
                        Case 1
                            FmPopup.argPage = 0
                        Case 2
                            FmPopup.argPage = 0
                        Case Else
                            FmPopup.argPage = Combo2.SelectedIndex - 2
                    End Select
                    FmPopup.ReShow()
                    FmPopup.BringToFront()
                End If


            End If

        End If
    End Sub

    ''' <summary>
    ''' ポップアップフォームクロージングイベント
    ''' </summary>
    Private Sub FmPopup_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' Runs when the popup closes by itself; releases it and unlocks the controls disabled in
        ' the cmPopup branch.
        FmPopup.Dispose()
        FmPopup = Nothing
        ToolStrip1.Enabled = True
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        GroupBox4.Enabled = True
        GroupBox5.Enabled = True
        SearchBtn.Enabled = True
    End Sub

    ''' <summary>
    ''' 履歴の保存
    ''' </summary>
    Private Sub StringRegistrySaveSub()
        ' Moves the current search text to the front of the history, most recent first, and saves
        ' the list tab-joined. E.g. with {a, b, c}, searching c gives {c, a, b}; searching d gives
        ' {d, a, b, c}.
        Dim ctr As Integer
        Dim sw As Boolean

        sw = False

        ' stringTbl is only used when SString is not empty, since both come from the same settings
        ' read in HistoryRefreshSub.
        If SString <> "" Then
            For ctr = 0 To UBound(stringTbl)
                If Combo1.Text = stringTbl(ctr) Then

                    ' An existing entry moves to the front by shifting the entries before it down
                    ' one place; at index 0 nothing moves.
                    If ctr > 0 Then
                        For ctr2 As Integer = ctr - 1 To 0 Step -1
                            stringTbl(ctr2 + 1) = stringTbl(ctr2)
                        Next
                        stringTbl(0) = Combo1.Text
                    End If
                    sw = True
                    Exit For
                End If
            Next
        End If

        If Not sw Then
            '新しい検索である場合
            If SString <> "" Then
                ' A new entry grows the table by one, shifts every entry down and goes in front.
                ReDim Preserve stringTbl(UBound(stringTbl) + 1)
                For ctr = UBound(stringTbl) - 1 To 0 Step -1
                    stringTbl(ctr + 1) = stringTbl(ctr)
                Next
                stringTbl(0) = Combo1.Text
            Else
                ' With no stored history the table restarts with this single entry.
                ReDim stringTbl(0)
                stringTbl(0) = Combo1.Text
            End If
            '20件を超えた場合
            If UBound(stringTbl) > 19 Then
                ' Keeps at most 20 entries, dropping the oldest.
                ReDim Preserve stringTbl(19)
            End If
        End If

        ' The whole table is written back as one tab-separated value.
        SaveSetting("TALNOREL_Diary.NP", "Search", "SString", String.Join(vbTab, stringTbl))
    End Sub

    ''' <summary>
    ''' 履歴の再表示
    ''' </summary>
    Private Sub HistoryRefreshSub()
        Dim ctr As Integer
        ' Reloads the history from settings into SString, stringTbl and Combo1's list; with no
        ' stored value the list is only cleared.
        SString = GetSetting("TALNOREL_Diary.NP", "Search", "SString", "")
        Combo1.Items.Clear()
        If SString <> "" Then

            stringTbl = Split(SString, vbTab)
            For ctr = 0 To UBound(stringTbl)
                Combo1.Items.Add(stringTbl(ctr))
            Next
        End If
    End Sub

    ''' <summary>
    ''' ツールチップテキストのセットサブ
    ''' </summary>
    Private Sub ToolTipTextSetSub()
        ToolTip1.SetToolTip(Combo1, "検索文字列を指定する")
        ToolTip1.SetToolTip(Option1, "複数の検索文字列を指定した場合、OR条件を適用する")
        ToolTip1.SetToolTip(Option2, "複数の検索文字列を指定した場合、AND条件を適用する")
        ToolTip1.SetToolTip(CheckBox3, "チェックすると、アルファベットの場合は全半角を問わず、大文字小文字を区別する")
        ToolTip1.SetToolTip(CheckBox2, "チェックすると、すべての日記を検索対象とする")
        ToolTip1.SetToolTip(Button1, "クリックすると選択することができる")
        ToolTip1.SetToolTip(Button2, "クリックすると選択することができる")
        ToolTip1.SetToolTip(Combo2, "検索対象の本文ページを指定する")
        ToolTip1.SetToolTip(CheckBox1, "チェックすると、検索結果を短縮して表示する")
        ToolTip1.SetToolTip(RadioButton1, "検索結果を小さなサイズの文字で表示する")
        ToolTip1.SetToolTip(RadioButton2, "検索結果を中くらいなサイズの文字で表示する")
        ToolTip1.SetToolTip(RadioButton3, "検索結果を大きなサイズの文字で表示する")

    End Sub

    ''' <summary>
    ''' リッチテキストボックスの罫線サブ
    ''' </summary>
    Private Sub GridDrawSub()
        ' Draws horizontal rules between the text rows of RichTextBox1 directly on its surface, so
        ' they are redrawn from the paint, resize and scroll handlers.
        Dim new_pen As New Pen(BaseMiddleColor2)
        Dim font1 As New Font("メイリオ", MojiSize)

        Dim gr As Graphics = RichTextBox1.CreateGraphics()

        Dim ypos As Integer = 0
        Dim cnt As Integer = 0
        Do
            cnt += 1
            ' Rows are visited from index 1 upward; an existing row gives its first character
            ' index and the rule goes 2 pixels above that row.
            Dim fci As Integer = RichTextBox1.GetFirstCharIndexFromLine(cnt)

            If fci > 0 Then
                ypos = RichTextBox1.GetPositionFromCharIndex(fci).Y - 2
            Else
                ' Past the last row (index -1) rules continue at the font height plus 7 pixels
                ' apart until they reach the bottom of the client area.
                ypos += font1.Height + 7
                If ypos >= RichTextBox1.ClientSize.Height Then Exit Do
            End If
            gr.DrawLine(new_pen, 1, ypos, RichTextBox1.ClientSize.Width - 2, ypos)
        Loop

        ' Graphics, font and pen are created per call and released here.
        gr.Dispose()
        font1.Dispose()
        new_pen.Dispose()

    End Sub

    ''' <summary>
    ''' レジストリーからのGET
    ''' </summary>
    Private Sub Search_RegistrySub(ByRef Syori As String)

        ' "Get" restores options, window bounds and print settings; "Save" writes them back.
        ' Values come back from GetSetting as strings and are converted implicitly to the field
        ' types.
        Select Case Syori
            Case "Get"
                target = GetSetting("TALNOREL_Diary.NP", "Search", "target", "0")
                selFirstYYMM = GetSetting("TALNOREL_Diary.NP", "Search", "selFirstYYMM", "")
                selLastYYMM = GetSetting("TALNOREL_Diary.NP", "Search", "selLastYYMM", "")
                ShortString = GetSetting("TALNOREL_Diary.NP", "Search", "ShortString", "False")
                MojiSize = GetSetting("TALNOREL_Diary.NP", "Search", "MojiSize", "9")
                ' Bounds are restored only for a normal-state window (0); the state itself is then
                ' applied, with the current state as default.
                Dim GetSt As Integer = GetSetting("TALNOREL_Diary.NP", "Search", "wState", CInt(Me.WindowState))
                If GetSt = 0 Then
                    Me.Left = GetSetting("TALNOREL_Diary.NP", "Search", "LeftPos", CInt(Me.Left))
                    Me.Top = GetSetting("TALNOREL_Diary.NP", "Search", "TopPos", CInt(Me.Top))
                    Me.Width = GetSetting("TALNOREL_Diary.NP", "Search", "Width", CInt(Me.Width))
                    Me.Height = GetSetting("TALNOREL_Diary.NP", "Search", "Height", CInt(Me.Height))
                End If
                Me.WindowState = GetSt

                '印刷用
                PaperName = GetSetting("TALNOREL_Diary.NP", "Search", "PaperName", PrintDocument1.DefaultPageSettings.PaperSize.PaperName)
                ' The saved paper name is applied only if the current printer offers a size with
                ' exactly that name; otherwise the default size stays.
                For Each paper As Printing.PaperSize In PrintDocument1.PrinterSettings.PaperSizes
                    If paper.PaperName = PaperName Then
                        PrintDocument1.DefaultPageSettings.PaperSize = paper
                        Exit For
                    End If
                Next
                ' Orientation and the four margins default to landscape off and 0 when nothing is
                ' stored.
                PrintDocument1.DefaultPageSettings.Landscape = GetSetting("TALNOREL_Diary.NP", "Search", "LandScp", False)
                PrintDocument1.DefaultPageSettings.Margins.Top = GetSetting("TALNOREL_Diary.NP", "Search", "marginTop", "0")
                PrintDocument1.DefaultPageSettings.Margins.Bottom = GetSetting("TALNOREL_Diary.NP", "Search", "marginBottom", "0")
                PrintDocument1.DefaultPageSettings.Margins.Left = GetSetting("TALNOREL_Diary.NP", "Search", "marginLeft", "0")
                PrintDocument1.DefaultPageSettings.Margins.Right = GetSetting("TALNOREL_Diary.NP", "Search", "marginRight", "0")

            Case "Save"
                ' Month captions are saved only once frmSearch_Shown has filled them in.
                If loadSw Then
                    SaveSetting("TALNOREL_Diary.NP", "Search", "selFirstYYMM", Button1.Text)
                    SaveSetting("TALNOREL_Diary.NP", "Search", "selLastYYMM", Button2.Text)

                End If
                SaveSetting("TALNOREL_Diary.NP", "Search", "target", CInt(target))
                SaveSetting("TALNOREL_Diary.NP", "Search", "ShortString", ShortString.ToString)
                SaveSetting("TALNOREL_Diary.NP", "Search", "MojiSize", MojiSize.ToString)

                ' Bounds are saved as they are at closing time, whatever the window state.
                SaveSetting("TALNOREL_Diary.NP", "Search", "wState", CInt(Me.WindowState))
                SaveSetting("TALNOREL_Diary.NP", "Search", "LeftPos", Me.Left)
                SaveSetting("TALNOREL_Diary.NP", "Search", "TopPos", Me.Top)
                SaveSetting("TALNOREL_Diary.NP", "Search", "Width", Me.Width)
                SaveSetting("TALNOREL_Diary.NP", "Search", "Height", Me.Height)

                '印刷用
                SaveSetting("TALNOREL_Diary.NP", "Search", "marginTop", PrintDocument1.DefaultPageSettings.Margins.Top)
                SaveSetting("TALNOREL_Diary.NP", "Search", "marginBottom", PrintDocument1.DefaultPageSettings.Margins.Bottom)
                SaveSetting("TALNOREL_Diary.NP", "Search", "marginLeft", PrintDocument1.DefaultPageSettings.Margins.Left)
                SaveSetting("TALNOREL_Diary.NP", "Search", "marginRight", PrintDocument1.DefaultPageSettings.Margins.Right)
                SaveSetting("TALNOREL_Diary.NP", "Search", "LandScp", PrintDocument1.DefaultPageSettings.Landscape)

                SaveSetting("TALNOREL_Diary.NP", "Search", "PaperName", PrintDocument1.DefaultPageSettings.PaperSize.PaperName)

        End Select
    End Sub

    ''' <summary>
    ''' プレビューサブ
    ''' </summary>
    Private Sub doPreviewSub()
        ' Previews PrintDocument1 in a dialog half the primary screen's width and 80% of its
        ' height, reporting any exception in a message box.
        Using ppd As New PrintPreviewDialog
            Try
                With ppd
                    .Document = PrintDocument1
                    .StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
                    .Size = New Size(System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width * 0.5,
                                     System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height * 0.8)
                    .ShowDialog()
                End With

            Catch ex As Exception
                MsgBox("プレビュー中に異常が発生しました。" & ex.ToString,
                        MsgBoxStyle.Critical, "徒然メモ")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' ページ設定サブ
    ''' </summary>
    Private Sub doPageSetSub()

        Using pgDlg As New PageSetupDialog
            Try

                ' Lets the user edit paper, margins, orientation and printer for PrintDocument1.
                pgDlg.PageSettings = New Printing.PageSettings
                pgDlg.Document = PrintDocument1
                pgDlg.AllowMargins = True
                pgDlg.AllowOrientation = True
                pgDlg.AllowPaper = True
                pgDlg.AllowPrinter = True
                pgDlg.ShowHelp = True

                If pgDlg.ShowDialog = DialogResult.OK Then
                    ' In a metric region each margin is scaled by 2.54 and rounded to a multiple
                    ' of ten; e.g. 100 gives 100 × 2.54 / 10 = 25.4, rounded to 25, then × 10 =
                    ' 250.
                    If System.Globalization.RegionInfo.CurrentRegion.IsMetric = True Then

                        pgDlg.PageSettings.Margins.Top =
                            CInt((pgDlg.PageSettings.Margins.Top * 2.54 / 10)) * 10

                        pgDlg.PageSettings.Margins.Bottom =
                            CInt((pgDlg.PageSettings.Margins.Bottom * 2.54 / 10)) * 10

                        pgDlg.PageSettings.Margins.Left =
                            CInt((pgDlg.PageSettings.Margins.Left * 2.54 / 10)) * 10

                        pgDlg.PageSettings.Margins.Right =
                            CInt((pgDlg.PageSettings.Margins.Right * 2.54 / 10)) * 10
                    End If
                End If

            Catch ex As Exception
                MsgBox("プリンタ設定中に異常が発生しました。" & ex.ToString,
                        MsgBoxStyle.Critical, "徒然メモ")
            End Try
        End Using

    End Sub

    ''' <summary>
    ''' ドキュメント印刷イベント
    ''' </summary>
    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object,
    ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' Each print run starts at character 0 and page 1 of a fresh layout copy.
        printPosition = 0
        pageCtr = 0

        'レイアウト用Object
        RichTextBoxCls2 = New Users.RichTextBoxCls2

        RichTextBoxCls2.SelectionStart = 0
        RichTextBoxCls2.SelectionLength = 0
        ' Only the page currently loaded in RichTextBox1 is copied, so print and preview cover one
        ' result page.
        RichTextBoxCls2.SelectedRtf = RichTextBox1.Rtf
        Dim dm As New LorraRia.DarkMode()
        ' Adjusts the copy's colours for the dark-mode setting before printing.
        dm.DarkMode_RichTextBox_Sub_2(DarkMode, RichTextBoxCls2)

    End Sub

    ''' <summary>
    ''' ドキュメントページ印刷イベント
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        pageCtr += 1
        RichTextBoxCls2.FromCharPos = printPosition
        RichTextBoxCls2.ToCharPos = RichTextBoxCls2.TextLength
        RichTextBoxCls2.Header = "検索結果"
        RichTextBoxCls2.Footer = "徒然Diary.NX"
        RichTextBoxCls2.PageYesNo = True
        RichTextBoxCls2.PageNumber = pageCtr
        RichTextBoxCls2.BorberType = 3
        RichTextBoxCls2.TodayYesNo = False

        ' Print renders from printPosition and returns the offset where the next page must start.
        printPosition = RichTextBoxCls2.Print(e)

        ' More pages follow while text remains after the returned offset.
        e.HasMorePages = IIf(printPosition < RichTextBoxCls2.TextLength _
        , True _
        , False)
    End Sub

    ''' <summary>
    ''' ドキュメント印刷完了イベント
    ''' </summary>
    Private Sub PrintDocument1_EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
        ' Releases the layout copy created in PrintDocument1_BeginPrint.
        RichTextBoxCls2.Dispose()
    End Sub

    ''' <summary>
    ''' ｔｏｏｌツールチップイベント
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsEditor.MouseEnter, tsExit.MouseEnter,
                            tsPageSet.MouseEnter, tsPreview.MouseEnter, tsSetting.MouseEnter, tsHelp.MouseEnter
        ' Hovering a toolbar button replaces the built-in item tooltip with a balloon on
        ' ToolStrip1 showing the button's own ToolTipText, read late-bound from sender.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    ''' <summary>
    ''' ツールバーマウスムーブイベント
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        'ToolStrip1にマウスポインタがある時は、通常のツールチップヲ表示
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ' Over empty toolbar space the balloon text is cleared and the built-in item tooltips
            ' come back.
            ToolTip1.SetToolTip(ToolStrip1, "")
            ToolStrip1.ShowItemToolTips = True
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every tooltip popup is given a fixed 500 × 50 size.
        e.ToolTipSize = New Size(500, 50)
    End Sub


End Class
End Namespace
