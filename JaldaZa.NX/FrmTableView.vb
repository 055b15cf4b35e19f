' Shows diary entries as a grid of 31 day rows against several periods: either the same month
' across several years, or several consecutive months. The grid is drawn on whichever tab page is
' selected. Navigation from the toolbar or keys moves curYYYY/curMM, and DiaryDispSub then either
' shifts the existing column pairs by one and fills the new pair through HensyuSub, or clears the
' grid and lets Timer1 fill one pair per tick. CellPosArray lists the filled date cells and gives
' TvDateIdx when a left click opens or retargets the shared FrmPopup. While that popup is open,
' navigation, the toolbars and closing wait until FmPopup_FormClosed releases them; view settings
' are loaded in Load and saved in Closing.
Option Explicit On

Imports LordaDor.NX
Imports TALNOREL_PhotoPrint.NX
Imports TRZR_Help.NX
Imports LorraRia
Namespace JaldaZa.NX

Public Class frmTableView
    ''' <summary>
    ''' The form shows itself modally from inside the constructor, so New returns only after the
    ''' viewer has closed. argToday must parse with CDate, because Load and the Home/Today
    ''' navigation both convert it.
    ''' </summary>
    Public Sub New(ByVal argToday As String, ByVal argTab As Integer)
        InitializeComponent()                 '画面の初期化
        cmdToday = argToday                   '当日
        cmdTab = CShort(argTab)               '表示中のタブシーケンス
        CommonInitializeSub(Me)
        Me.ShowDialog()
    End Sub
#Region "宣言"
    ''' <summary>
    ''' Stays False until Shown has drawn the first view. The combo, tab, resize and hover handlers
    ''' check it, so the events raised while Load sets up controls do nothing.
    ''' </summary>
    Private LoadSw As Boolean = False             '確認対象
    ''' <summary>
    ''' Only one of the two is meant to be positive: Nensu for the same month over that many years,
    ''' Tukisu for that many consecutive months. The positive one is the number of column pairs, and
    ''' the combo handler sets the other to 0.
    ''' </summary>
    Private tableViewNensu, tableViewTukisu As Integer
    Private TopicsKubun As Integer                                  'コンボボックス（トピックス）用インデックス
    Public RowIdx As Integer            '選択中のセルの行インデックス
    ''' <summary>
    ''' ColIdx is a pair index (grid column \ 2), not a grid column. ColIdx = -1 means no pair is
    ''' selected and no popup is open.
    ''' </summary>
    Public ColIdx As Integer            '選択中のセルの列インデックス
    Private curYYYY As Integer                          '表示中の年
    Private curMM As Integer                            '表示中の月
    ''' <summary>
    ''' One "yyyy/MM" per column pair, so the grid is sized for at most five pairs. The shift
    ''' routines move these slots in step with the headers.
    ''' </summary>
    Private tYYYYMM(4) As String                               'データグリッドの列ごとの年月値保管用
    ''' <summary>
    ''' xIdx and yIdx are the raw grid column and row from the last mouse hit test. The context menu
    ''' handlers use xIdx - 1 as the date column of the same pair.
    ''' </summary>
    Dim xIdx As Integer = 0                                         'ポップアップコールしたセルのデータグリッドインデッックス（X)
    Dim yIdx As Integer = 0                                         'ポップアップコールしたセルのデータグリッドインデッックス（Y)
    ''' <summary>
    ''' Position of the selected pair in CellPosArray, or -1 when that Point is not listed.
    ''' </summary>
    Public TvDateIdx As Integer     'ポップアップコールしたセルのデータグリッドインデッックス
    Dim PaperName As String                                     '印刷用紙種別保管用
    ''' <summary>
    ''' Nothing when no popup is open. While set, it blocks nextback_Sub and right-click menus, and
    ''' through the disabled ToolStrip1 it also blocks closing.
    ''' </summary>
    Public FmPopup As FrmPopup
    ''' <summary>
    ''' Entries run from the leftmost pair to the rightmost and from top to bottom, so the oldest
    ''' period comes first.
    ''' </summary>
    Public CellPosArray() As System.Drawing.Point               'CellPosArray(クリックしてポップアップコールする列数-1) => Point（セル内の列数と配置されている行数）を内容とする配列           
    ''' <summary>
    ''' Ctr1 ends as the count of filled date cells minus one. Idx (periods back from current) and
    ''' Col (target pair) carry the timer-driven fill from tick to tick.
    ''' </summary>
    Private Ctr1 As Integer
    Private Idx As Integer
    Private Col As Integer
    ''' <summary>
    ''' Scratch boxes reused for every date HensyuSub loads; they are cleared before each use.
    ''' </summary>
    Private RtfBody As New RichTextBox
    Private RtfWork As New RichTextBox
    ''' <summary>
    ''' "yyyy/MM/dd" of the last date cell hit by a left or right click.
    ''' </summary>
    Private Hizuke As String
    ''' <summary>
    ''' Shared fonts so that day cells reuse two instances instead of creating a Font per cell.
    ''' </summary>
    Private Shared ReadOnly DayFontBold As New Font("Meiryo UI", 9, FontStyle.Bold)
    Private Shared ReadOnly DayFontRegular As New Font("Meiryo UI", 9, FontStyle.Regular)
#End Region

    Private Sub frmTableView_Load(sender As Object, e As EventArgs) Handles Me.Load
        TabControl1.Visible = False
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim clsDK As New DarkMode
        clsDK.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        clsDK.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)
        ' DoubleBuffered is a protected property of DataGridView, so it is set through reflection.
        ' This reduces flicker while many cells are rewritten.
        GetType(DataGridView).GetProperty("DoubleBuffered", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).SetValue(Me.DataGridView1, True, Nothing)
        Me.BackColor = BaseMiddleColor2
        TableView_RegistrySub("Get")
        ' The first view centres on the month of cmdToday.
        curYYYY = CDate(cmdToday).Year
        curMM = CDate(cmdToday).Month
        TableViewDataGridViewInitSub()
        ColIdx = -1
        RowIdx = -1
        ' For example, Nensu 3 gives "3年間（同月）", while Nensu 0 with Tukisu 6 gives "6か月間". Setting
        ' Text or SelectedIndex here raises the change handlers, but LoadSw is still False, so
        ' they do not redraw.
        tsNensu.Text = CStr(IIf(tableViewNensu > 0, CStr(tableViewNensu) & "年間（同月）", CStr(tableViewTukisu) & "か月間"))
        tsTopics.SelectedIndex = TopicsKubun
        TabControl1.TabPages(0).Text = "トピックス／本文(F1)"
        ' Tab c1 takes its caption from tabName(pageOrder(c1) - 2) and its key label F(c1 + 1).
        ' This matches the F1–F8 handling in KeyDown and the buffer index pageOrder(tab) - 1 in
        ' HensyuSub.
        For c1 As Integer = 1 To tab2PageSu - 1
            TabControl1.TabPages.Add(tabName(CInt(pageOrder(c1)) - 2) & "(F" & CStr((c1 + 1)) & ")")
        Next
        For i As Integer = 0 To tab2PageSu - 1
            TabControl1.TabPages(i).BackColor = Color.White
        Next
        ' A saved tab index beyond the pages now present falls back to the first tab.
        TabControl1.SelectedIndex = CInt(IIf(cmdTab < tab2PageSu, cmdTab, 0))
    End Sub
    Public Sub frmTableView_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If LoadSw Then
            ToolStrip2.Left = (Me.Width - ToolStrip2.Width) \ 2
            LineHeightSetSub()
        End If
    End Sub
    ''' <summary>
    ''' The first data display happens here rather than in Load, once the form has its real size for
    ''' LineHeightSetSub. LoadSw is raised only afterwards.
    ''' </summary>
    Private Sub frmTableView_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ToolStrip2.Left = (Me.Width - ToolStrip2.Width) \ 2
        ToolStrip2.BackColor = BaseLightColor
        LineHeightSetSub()
        DiaryDispSub(0)
        TabControl1.Visible = True
        LoadSw = True
        TabControl1.Focus()
    End Sub
    Private Sub frmTableView_Closing(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' A disabled ToolStrip1 means a popup is open (see DataGridView1_MouseClick), so this
        ' close is refused. Settings are saved only on a close that proceeds.
        If ToolStrip1.Enabled = False Then
            e.Cancel = True
        Else
            TableView_RegistrySub("Save")
        End If
        ' Only the first open form named frmHelp is closed.
        For Each f As Form In Application.OpenForms
            If f.Name = "frmHelp" Then
                f.Close()
                Exit For
            End If
        Next
        ' An open popup is closed, so that FmPopup_FormClosed unlocks the viewer for the next close.
        If FmPopup IsNot Nothing Then
            FmPopup.Close()
            FmPopup = Nothing
        End If
    End Sub
    Private Sub tsExit_MouseEnter(sender As Object, e As EventArgs) Handles ToolStrip1.MouseEnter, ToolStrip2.MouseEnter
        Cursor = Cursors.Hand
    End Sub
    Private Sub tsExit_MouseLeave(sender As Object, e As EventArgs) Handles ToolStrip1.MouseLeave, ToolStrip2.MouseLeave
        Cursor = Cursors.Default
    End Sub
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "TsPrint"
                Me.TsPrint.Checked = True          '印刷ボタンの点灯
                ' The captured HardCopyImage goes to the modal frmSinglePrint with today's date
                ' and an empty comment. TsPrint stays checked until that dialog returns.
                CaptureScreen(Me)
                Dim frmPrintSingle2 As New frmSinglePrint() With {.cmdImgTypePro = 1, .cmdImageDataPro = DirectCast(HardCopyImage, System.Drawing.Image), .cmdDatePro = CDate(Today.ToString("yyyy/MM/dd")), .cmdCommentDataPro = ""}
                frmPrintSingle2.ShowDialog()
                frmPrintSingle2.Dispose()
                Me.TsPrint.Checked = False
            Case "tsHelp"
                Dim cHelpPrint As New frmHelp() With {.cmdLinkAddress = "Viewer.htm#0025"}
                cHelpPrint.Show(Me)
        End Select
    End Sub
    Private Sub ToolStrip2_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip2.ItemClicked
        Select Case e.ClickedItem.Name
            Case "TssNextM"
                nextback_Sub(1)
            Case "TssBackM"
                nextback_Sub(2)
            Case "TssNextY"
                nextback_Sub(3)
            Case "TssBackY"
                nextback_Sub(4)
            Case "TssNextY5"
                nextback_Sub(5)
            Case "TssBackY5"
                nextback_Sub(6)
            Case "TssToday"
                nextback_Sub(0)
        End Select
    End Sub
    Private Sub frmTablView_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.Right
                nextback_Sub(1)
                e.SuppressKeyPress = True
            Case Keys.Left
                nextback_Sub(2)
                e.SuppressKeyPress = True
            Case Keys.Up
                nextback_Sub(3)
                e.SuppressKeyPress = True
            Case Keys.Down
                nextback_Sub(4)
                e.SuppressKeyPress = True
            Case Keys.Home
                nextback_Sub(0)
                e.SuppressKeyPress = True
            Case Keys.F1, Keys.F2, Keys.F3, Keys.F4, Keys.F5, Keys.F6, Keys.F7, Keys.F8
                ' The tab index comes from the last character of the key name: F3 gives "3" and
                ' then 2. Keys beyond the existing pages are ignored.
                Dim tabIdx As Integer = CInt(e.KeyCode.ToString.Substring((e.KeyCode.ToString.Length - 1))) - 1
                If tabIdx <> Me.TabControl1.SelectedIndex AndAlso tabIdx <= Me.TabControl1.TabPages.Count - 1 Then Me.TabControl1.SelectTab(tabIdx)
        End Select
    End Sub
    ''' <summary>
    ''' Index codes are the ones DiaryDispSub understands. It takes ByRef, but the value is only
    ''' read.
    ''' </summary>
    Private Sub nextback_Sub(ByRef Index As Integer)
        'Index
        '0:Today
        '1:NextM  2:BackM
        '3:NextY  4:BackY
        '5:NextY5 6:BackY5

        ' The keys wait while the popup is open, as the disabled toolbar does.
        If FmPopup IsNot Nothing Then Exit Sub
        ' Working from day 1 of the shown month keeps AddMonths/AddYears from clamping a day such
        ' as 31.
        Dim dt As Date = DateSerial(curYYYY, curMM, 1)
        Select Case Index
            Case 0
                ' "Today" means cmdToday passed to the constructor, not the system clock.
                dt = CDate(cmdToday)
            Case 1
                dt = dt.AddMonths(1)
            Case 2
                dt = dt.AddMonths(-1)
            Case 3
                dt = dt.AddYears(1)
            Case 4
                dt = dt.AddYears(-1)
            Case 5
                dt = dt.AddYears(5)
            Case 6
                dt = dt.AddYears(-5)
        End Select

        curYYYY = dt.Year
        curMM = dt.Month
        ' The tab control is hidden while the grid is rewritten, so the partial redraw is not
        ' seen.
        TabControl1.Visible = False
        DiaryDispSub(Index)
        TabControl1.Visible = True
    End Sub
    Private Sub tsNensu_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsNensu.SelectedIndexChanged
        If LoadSw Then
            ' Items 0–3 are year counts and later items are month counts. Only the first character
            ' of the item text is read as the number.
            If tsNensu.SelectedIndex <= 3 Then
                tableViewNensu = CInt(Microsoft.VisualBasic.Left(tsNensu.Text, 1))
                tableViewTukisu = 0
            Else
                tableViewNensu = 0
                tableViewTukisu = CInt(Microsoft.VisualBasic.Left(tsNensu.Text, 1))
            End If
            TableViewDataGridViewInitSub()
            LineHeightSetSub()
            DiaryDispSub(0)
        End If
    End Sub
    Private Sub tsTopics_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsTopics.SelectedIndexChanged
        If LoadSw Then
            TopicsKubun = tsTopics.SelectedIndex                            '0:トピックス／本文 1:トピックスのみ 2:本文のみ
            DiaryDispSub(0)
        End If
    End Sub
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If LoadSw Then
            ' The popup belongs to a cell of the old tab, so it is closed (FmPopup_FormClosed
            ' clears the selection and enables the toolbars) before the grid is refilled.
            If FmPopup IsNot Nothing Then
                FmPopup.Close()
                FmPopup = Nothing
            End If
            DiaryDispSub(0)
        End If
    End Sub
    Public Sub LineHeightSetSub()
        ' For example, a grid 675 high with a 24 header gives 651 \ 31 = 21 per row. Anything
        ' under 20 is raised to 20.
        Dim LineHeight As Integer = Int((DataGridView1.Height - DataGridView1.ColumnHeadersHeight) \ 31)
        Dim newHeight As Integer = CInt(IIf(LineHeight > 20, LineHeight, 20))
        For i As Integer = 0 To DataGridView1.Rows.Count - 1
            DataGridView1.Rows(i).Height = newHeight
        Next
        ' Any remembered selected pair is forgotten here, unless an open popup still shows it.
        If FmPopup Is Nothing Then
            RowIdx = -1
            ColIdx = -1
        End If
    End Sub
    Public Sub DiaryDispSub(ByVal Index As Integer)
        ' Pending messages are processed before the wait cursor and the redraw.
        System.Windows.Forms.Application.DoEvents()
        Me.Cursor = Cursors.WaitCursor
        ' There is one grid, moved onto the selected tab page before filling.
        DataGridView1.Parent = TabControl1.TabPages(TabControl1.SelectedIndex)
        ' Months forward/back (1, 2) shift by one pair using Tukisu, and years forward/back (3, 4)
        ' use Nensu. In the other mode that count is 0 and the shift routine falls back to a full
        ' rebuild. Today and ±5 years (0, 5, 6) always rebuild everything.
        Select Case Index
            Case 1
                YokunenYokugetsuDispSub(tableViewTukisu)
            Case 2
                ZennenZengetsuDispSub(tableViewTukisu)
            Case 3
                YokunenYokugetsuDispSub(tableViewNensu)
            Case 4
                ZennenZengetsuDispSub(tableViewNensu)
            Case 0, 5, 6
                AllEditAndDispSub()
        End Select
        ' This first listing covers only the pairs filled so far. Timer1_Tick lists again after
        ' each added pair.
        CellPosArraySetSub()
        Me.Cursor = Cursors.Default
        Me.Focus()
    End Sub   '日記表示
    ''' <summary>Lists the filled date cells; rerun each time the timer has filled a pair.</summary>
    Private Sub CellPosArraySetSub()
        ' 155 slots = 5 pairs × 31 rows, the largest grid the tYYYYMM array allows.
        ReDim CellPosArray(154)  'CellPosArray(クリックしてポップアップコールする列数-1) => Point（セル内の列数と配置されている行数）を内容とする配列
        Ctr1 = -1
        ' Only even (date) columns are scanned, and blank rows past a month's end are skipped.
        For i2 As Integer = 0 To DataGridView1.Columns.Count - 1 Step 2         '列番号
            For i As Integer = 0 To DataGridView1.Rows.Count - 1                '行番号
                If DataGridView1(i2, i).Value <> "" Then                        'セルに値が入っていたら
                    Ctr1 += 1                                                   'CellPosArray(クリックしてポップアップコールする列数-1) => Point（セル内の列数と配置されている行数）を内容とする配列
                    CellPosArray(Ctr1) = New System.Drawing.Point((i2 \ 2), i)  'CellPosArray(Ctr1) => Point(セル内の列数と配置されている行数）を内容とする配列
                End If
            Next
        Next
        ' Trimmed to the filled count. With no filled cells Ctr1 is -1, which leaves a zero-length
        ' array.
        ReDim Preserve CellPosArray(Ctr1)
    End Sub
#Region " Common Subs"
    Public Sub AllEditAndDispSub()
        '表示データ編集用
        DataGridView1.Visible = False
        ' Every cell, date and entry alike, is blanked so no text from the previous view remains.
        For i2 As Integer = 0 To DataGridView1.Columns.Count - 1        '列数
            For i As Integer = 0 To DataGridView1.Rows.Count - 1        '行数
                DataGridView1(i2, i).Value = ""
            Next
        Next
        DataGridView1.Visible = True
        ' Idx starts at count - 1 periods back, so pair 0 holds the oldest period and the last
        ' pair the current one.
        Idx = CInt(IIf(tableViewNensu > 0, tableViewNensu, tableViewTukisu) - 1)
        Col = 0
        HensyuSub(Idx, Col)
        ' The remaining pairs are filled one per 500 ms tick, so the first pair appears without
        ' waiting for all of them.
        Timer1.Interval = 500
        Timer1.Start()
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' With three pairs: pair 0 (Idx 2) is filled at once, the ticks fill pair 1 (Idx 1) and
        ' pair 2 (Idx 0), and the third tick finds Idx -1 and stops the timer.
        Col += 1
        Idx -= 1
        If Idx >= 0 Then
            Call HensyuSub(Idx, Col)
            CellPosArraySetSub()
        Else
            Timer1.Stop()
        End If
    End Sub
    Public Sub YokunenYokugetsuDispSub(ByVal TukisuNensu As Integer)
        '表示データ編集用
        '処理継続
        If TukisuNensu > 0 Then
            ' Copying runs in ascending order so each source column is read before it is
            ' overwritten. With three pairs, columns 2–5 move to 0–3.
            For i2 As Integer = 2 To TukisuNensu * 2 - 1
                tYYYYMM(CInt(Int((i2 - 2) / 2))) = tYYYYMM(CInt(Int(i2 / 2)))
                DataGridView1.Columns(i2 - 2).HeaderText = DataGridView1.Columns(i2).HeaderText
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1(i2 - 2, i).Value = DataGridView1(i2, i).Value
                    DataGridView1(i2 - 2, i).Style.Font = DataGridView1(i2, i).Style.Font
                    DataGridView1(i2 - 2, i).Style.ForeColor = DataGridView1(i2, i).Style.ForeColor
                Next
            Next
            '新しい月の列のセル値を消す
            For i2 As Integer = (TukisuNensu - 1) * 2 To DataGridView1.Columns.Count - 1
                For i As Integer = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1(i2, i).Value = ""
                Next
            Next
            '新しい月データの編集
            HensyuSub(0, TukisuNensu - 1)
        Else
            'モード切替時
            AllEditAndDispSub()
        End If
    End Sub
    Public Sub ZennenZengetsuDispSub(ByVal TukisuNensu As Integer)
        'TukisuNensu:表示中の月数又は年数
        '表示データ編集用
        If TukisuNensu > 0 Then
            '表示中のデータを後方にシフト
            Dim i2, i As Integer
            ' Copying runs in descending order so no source is overwritten first. With three
            ' pairs, columns 3, 2, 1, 0 go to 5, 4, 3, 2, and the last pair's old content is
            ' dropped.
            For i2 = (TukisuNensu - 1) * 2 - 1 To 0 Step -1
                tYYYYMM(CInt(Int((i2 + 2) / 2))) = tYYYYMM(CInt(Int(i2 / 2)))
                DataGridView1.Columns(i2 + 2).HeaderText = DataGridView1.Columns(i2).HeaderText
                For i = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1(i2 + 2, i).Value = DataGridView1(i2, i).Value
                    DataGridView1(i2 + 2, i).Style.Font = DataGridView1(i2, i).Style.Font
                    DataGridView1(i2 + 2, i).Style.ForeColor = DataGridView1(i2, i).Style.ForeColor
                Next
            Next

            'ヘッダー列と上１か月の列のセル値を消す
            For i2 = 0 To 1
                For i = 0 To DataGridView1.Rows.Count - 1
                    DataGridView1(i2, i).Value = ""
                Next
            Next
            '新しい月データの編集
            HensyuSub(TukisuNensu - 1, 0)
        Else
            'モード変更時
            AllEditAndDispSub()
        End If
    End Sub
    ''' <summary>
    ''' Fills one pair: colIndex picks the pair, and Index counts periods back from curYYYY/curMM
    ''' (years in year mode, months otherwise).
    ''' </summary>
    Private Sub HensyuSub(ByVal Index As Integer, ByVal colIndex As Integer)
        Using newRtf As New RichTextBox
            'データグリッドビューアウトプットセットアップと値の設定
            '年月設定
            Dim YYYYMM As String = ""
            If tableViewNensu > 0 Then
                ' Year mode keeps the month. For example, curMM 3 with Index 2 gives year curYYYY
                ' - 2, month 03.
                YYYYMM = (curYYYY - Index) & "/" & curMM.ToString("00")
            Else
                ' Month mode steps back from day 1, so year boundaries are handled by AddMonths.
                ' For example, month 1 with Index 1 gives month 12 of the previous year.
                Dim d As Date = CDate(curYYYY & "/" & curMM & " /01")
                d = d.AddMonths(-Index)
                YYYYMM = d.ToString("yyyy/MM")
            End If
            tYYYYMM(colIndex) = YYYYMM
            'ヘッダー月設定
            DataGridView1.Columns(colIndex * 2).HeaderText = (CDate(YYYYMM & " /01")).ToString("yyyy/M")
            '左列（日付列）表示
            For i As Integer = 1 To 31          'データグリッドの行数だけループ
                Dim sYYYYMMDD As String = YYYYMM & "/" & i.ToString("00")
                ' Day numbers the month lacks, such as 30 in month 2, fail IsDate, so those rows
                ' stay blank and are not listed in CellPosArray.
                If IsDate(sYYYYMMDD) Then       'YYYY/MM/DD日付ならば
                    DataGridView1(colIndex * 2, i - 1).Value = i & "（" & (CDate(sYYYYMMDD)).ToString("ddd") & "）"
                    DataGridView1(colIndex * 2, i - 1).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    DataGridView1(colIndex * 2, i - 1).Tag = sYYYYMMDD
                    ' Weekends are recognised by the Japanese abbreviations "日" and "土" that the
                    ' ddd format gives under a Japanese culture.
                    Select Case (CDate(sYYYYMMDD)).ToString("ddd")
                        Case "日"
                            DataGridView1(colIndex * 2, i - 1).Style.ForeColor = Color.Red
                            DataGridView1(colIndex * 2, i - 1).Style.Font = DayFontBold
                        Case "土"
                            DataGridView1(colIndex * 2, i - 1).Style.ForeColor = CType(IIf(DarkMode, Color.Aqua, Color.Blue), Color)
                            DataGridView1(colIndex * 2, i - 1).Style.Font = DayFontBold
                        Case Else
                            DataGridView1(colIndex * 2, i - 1).Style.ForeColor = DataGridView1.DefaultCellStyle.ForeColor
                            DataGridView1(colIndex * 2, i - 1).Style.Font = DayFontRegular
                    End Select
                    ' A date that DiaryDataCheck rejects gets a date cell but an empty entry cell.
                    If DiaryDataCheck(sYYYYMMDD) Then
                        RtfBody.Clear()
                        RtfTopics.Clear()
                        Dim ctx As String = ""
                        Try
                            Call New DiaryReadWrite().diaryLoad(RtfWork, rtfFile, datFile)
                            Call New DiaryReadWrite().DiarySplit(RtfWork, RtfTopics, RtfBuffer, fontName1, fontSize1, curTabName, TabSu)
                            ' The first tab shows buffer 0; other tabs show the buffer picked
                            ' through pageOrder, matching their captions.
                            Select Case TabControl1.SelectedIndex
                                Case 0
                                    RtfBody.Rtf = RtfBuffer(0).Rtf
                                Case Else
                                    RtfBody.Rtf = RtfBuffer(CInt(pageOrder(TabControl1.SelectedIndex)) - 1).Rtf
                            End Select
                        Catch ex As Exception
                            ' Any load or split failure puts this notice in the body instead of
                            ' stopping the fill.
                            RtfBody.Text = "．．．読み込みが失敗しました"
                        End Try
                        ' Mode 0 shows topics on the first tab, falling back to the body when
                        ' topics are empty, and the body on other tabs. Mode 1 shows topics on the
                        ' first tab and nothing elsewhere. Mode 2 always shows the body.
                        Select Case TopicsKubun
                            Case 0
                                Select Case TabControl1.SelectedIndex
                                    Case 0
                                        ctx = CStr(IIf(RtfTopics.Text <> "", RtfTopics.Text, RtfBody.Text))
                                    Case Else
                                        ctx = RtfBody.Text
                                End Select
                            Case 1
                                Select Case TabControl1.SelectedIndex
                                    Case 0
                                        ctx = RtfTopics.Text
                                    Case Else
                                        ctx = ""
                                End Select
                            Case 2
                                ctx = RtfBody.Text
                        End Select
                        DataGridView1(colIndex * 2 + 1, i - 1).Value = ctx       '2列目にトピックス表示
                    End If
                End If
            Next
        End Using
    End Sub
    ''' <summary>
    ''' "Get" and "Save" read and write the same keys under the same section, so a setting saved
    ''' here is restored on the next open.
    ''' </summary>
    Private Sub TableView_RegistrySub(ByRef Syori As String)
        Select Case Syori
            Case "Get"
                Dim wState As Integer = CInt(GetSetting("TALNOREL_Diary.NP", "TableView", "wState", CStr(Me.WindowState)))
                ' A saved position and size apply only to the normal window state (0). When the
                ' window is maximized or minimized, the state alone is restored.
                If wState = 0 Then
                    Me.Left = CInt(GetSetting("TALNOREL_Diary.NP", "TableView", "LeftPos", CStr(Me.Left)))
                    Me.Top = CInt(GetSetting("TALNOREL_Diary.NP", "TableView", "TopPos", CStr(Me.Top)))
                    Me.Width = CInt(GetSetting("TALNOREL_Diary.NP", "TableView", "Width", CStr(Me.Width)))
                    Me.Height = CInt(GetSetting("TALNOREL_Diary.NP", "TableView", "Height", CStr(Me.Height)))
                End If
                Me.WindowState = CType(wState, System.Windows.Forms.FormWindowState)
                ' The first-run defaults are a 3-year same-month view with topics/body mode.
                tableViewNensu = CInt(GetSetting("TALNOREL_Diary.NP", "TableView", "tableViewNensu", CStr(3)))
                tableViewTukisu = CInt(GetSetting("TALNOREL_Diary.NP", "TableView", "tableViewTukisu", CStr(0)))
                TopicsKubun = CInt(GetSetting("TALNOREL_Diary.NP", "TableView", "TopicsKubun", CStr(0)))
                PaperName = GetSetting("TALNOREL_Diary.NP", "TableView", "PaperName", PrintDocument1.DefaultPageSettings.PaperSize.PaperName)
                ' The saved paper name is matched against the current printer's paper sizes. If
                ' none matches, the default paper stays.
                For Each ps As System.Drawing.Printing.PaperSize In PrintDocument1.PrinterSettings.PaperSizes
                    If ps.PaperName = PaperName Then
                        PrintDocument1.DefaultPageSettings.PaperSize = ps
                        Exit For
                    End If
                Next
                PrintDocument1.DefaultPageSettings.Landscape = CBool(GetSetting("TALNOREL_Diary.NP", "TableView", "LandScp", CStr(False)))
                PrintDocument1.DefaultPageSettings.Margins.Top = CInt(GetSetting("TALNOREL_Diary.NP", "TableView", "marginTop", "0"))
                PrintDocument1.DefaultPageSettings.Margins.Bottom = CInt(GetSetting("TALNOREL_Diary.NP", "TableView", "marginBottom", "0"))
                PrintDocument1.DefaultPageSettings.Margins.Left = CInt(GetSetting("TALNOREL_Diary.NP", "TableView", "marginLeft", "0"))
                PrintDocument1.DefaultPageSettings.Margins.Right = CInt(GetSetting("TALNOREL_Diary.NP", "TableView", "marginRight", "0"))
            Case "Save"
                SaveSetting("TALNOREL_Diary.NP", "TableView", "wState", CStr(Me.WindowState))

                SaveSetting("TALNOREL_Diary.NP", "TableView", "LeftPos", CStr(Me.Left))
                SaveSetting("TALNOREL_Diary.NP", "TableView", "TopPos", CStr(Me.Top))
                SaveSetting("TALNOREL_Diary.NP", "TableView", "Width", CStr(Me.Width))
                SaveSetting("TALNOREL_Diary.NP", "TableView", "Height", CStr(Me.Height))

                SaveSetting("TALNOREL_Diary.NP", "TableView", "tableViewNensu", CStr(tableViewNensu))
                SaveSetting("TALNOREL_Diary.NP", "TableView", "tableViewTukisu", CStr(tableViewTukisu))
                SaveSetting("TALNOREL_Diary.NP", "TableView", "TopicsKubun", CStr(TopicsKubun))
                SaveSetting("TALNOREL_Diary.NP", "TableView", "marginTop", CStr(PrintDocument1.DefaultPageSettings.Margins.Top))
                SaveSetting("TALNOREL_Diary.NP", "TableView", "marginBottom", CStr(PrintDocument1.DefaultPageSettings.Margins.Bottom))
                SaveSetting("TALNOREL_Diary.NP", "TableView", "marginLeft", CStr(PrintDocument1.DefaultPageSettings.Margins.Left))
                SaveSetting("TALNOREL_Diary.NP", "TableView", "marginRight", CStr(PrintDocument1.DefaultPageSettings.Margins.Right))
                SaveSetting("TALNOREL_Diary.NP", "TableView", "LandScp", CStr(PrintDocument1.DefaultPageSettings.Landscape))
                SaveSetting("TALNOREL_Diary.NP", "TableView", "PaperName", PrintDocument1.DefaultPageSettings.PaperSize.PaperName)
        End Select
    End Sub
    Private Sub TableViewDataGridViewInitSub()  'データグリッド設定用
        ' The number of column pairs comes from whichever count is positive. For example, 3 gives
        ' 6 grid columns.
        Dim MaxCol As Integer = CInt(IIf(tableViewNensu > 0, tableViewNensu, tableViewTukisu))
        ' Dropping all columns first lets a mode change rebuild the grid from scratch.
        DataGridView1.ColumnCount = 0
        'グリッドの設定
        For i2 As Integer = 0 To MaxCol - 1
            DataGridView1.Columns.Add(New DataGridViewTextBoxColumn)
            DataGridView1.Columns.Add(New DataGridViewTextBoxColumn)
        Next
        DataGridView1.AllowUserToAddRows = False
        ' One row per possible day of a month; LineHeightSetSub divides the grid height by this
        ' same 31.
        DataGridView1.RowCount = 31
        DataGridView1.EnableHeadersVisualStyles = False
        DataGridView1.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView1.ColumnHeadersHeight = 24
        DataGridView1.ColumnHeadersDefaultCellStyle.Font = New Font("メイリオ", 9, FontStyle.Italic)

        'ヘッダー列のデフォルト値設定
        For i2 As Integer = 0 To MaxCol - 1
            'ヘッダー
            DataGridView1.Columns(i2 * 2).HeaderText = ""
            DataGridView1.Columns(i2 * 2 + 1).HeaderText = ""
        Next

        For i2 As Integer = 0 To MaxCol - 1
            '列幅AutoSizeMode設定
            DataGridView1.Columns(i2 * 2).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            ' Date columns are a fixed 60 wide, and entry columns share the remaining width
            ' equally.
            DataGridView1.Columns(i2 * 2 + 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            '列幅設定
            DataGridView1.Columns(i2 * 2).Width = 60
            DataGridView1.Columns(i2 * 2 + 1).FillWeight = 100
        Next
        For i2 As Integer = 0 To MaxCol - 1
            'セル字体配列設定
            DataGridView1.Columns(i2 * 2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DataGridView1.Columns(i2 * 2 + 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Next
        For i2 As Integer = 0 To DataGridView1.ColumnCount - 1
            '列ソートを使用不可にする：
            DataGridView1.Columns(i2).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        DataGridView1.BorderStyle = BorderStyle.None

        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        DataGridView1.AllowUserToResizeRows = False
        DataGridView1.ScrollBars = ScrollBars.Vertical
        DataGridView1.RowHeadersVisible = False

        DataGridView1.RowsDefaultCellStyle.Font = New Font("Meiryo UI", 10)
        DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.None
        DataGridView1.ShowCellToolTips = False
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
        ' Selection colours equal the normal cell colours, so the grid's own selection never
        ' shows; highlighting is done through BackColor instead.
        DataGridView1.DefaultCellStyle.SelectionBackColor = CType(IIf(DarkMode, BaseMiddleColor, Color.White), Color)
        DataGridView1.DefaultCellStyle.SelectionForeColor = CType(IIf(DarkMode, Color.White, Color.Black), Color)
        DataGridView1.ReadOnly = True
        DataGridView1.ClearSelection()          'セルの選択を解除する
    End Sub
    ''' <summary>
    ''' Each cell, header row included, is painted without its border, then a silver underline is
    ''' drawn: 2 px under headers and 1 px under cells. Columns up to 9, five pairs, get the line.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        If e.ColumnIndex <> -1 Then
            Dim pn As New Pen(Color.Silver, CSng(IIf(e.RowIndex = -1, 2, 1)))
            ' The Not mask clears only the Border flag from the requested paint parts.
            PaintPartSub(e, Not DataGridViewPaintParts.Border)

            If e.ColumnIndex = 0 Or e.ColumnIndex = 2 Or e.ColumnIndex = 4 Or e.ColumnIndex = 6 Or e.ColumnIndex = 8 Then
                BottomLineDrawSub(e, pn)
            ElseIf e.ColumnIndex = 1 Or e.ColumnIndex = 3 Or e.ColumnIndex = 5 Or e.ColumnIndex = 7 Or e.ColumnIndex = 9 Then
                BottomLineDrawSub2(e, pn)
            End If
            ' Handled stops the grid from painting over the custom drawing.
            e.Handled = True
            pn.Dispose()
        End If
    End Sub
    Private Sub BottomLineDrawSub(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal pn As Pen)
        e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Bottom - 1, e.CellBounds.Right, e.CellBounds.Bottom - 1)
    End Sub
    Private Sub BottomLineDrawSub2(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal pn As Pen)
        e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Bottom - 1, e.CellBounds.Right - 8, e.CellBounds.Bottom - 1)
    End Sub
    Private Sub PaintPartSub(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal PaintPartsBool As DataGridViewPaintParts)
        Dim paintParts As DataGridViewPaintParts = e.PaintParts And PaintPartsBool
        e.Paint(e.ClipBounds, paintParts)
    End Sub
    ''' <summary>
    ''' Right-clicks count only when no popup is open and the hit is a non-empty entry column (odd
    ''' index). Date columns and blank entries open no menu.
    ''' </summary>
    Private Sub DataGridView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown
        If FmPopup Is Nothing Then
            If e.Button = System.Windows.Forms.MouseButtons.Right Then
                Dim hti As System.Windows.Forms.DataGridView.HitTestInfo = DataGridView1.HitTest(e.X, e.Y)
                yIdx = hti.RowIndex
                xIdx = hti.ColumnIndex
                If hti.Type = DataGridViewHitTestType.Cell Then
                    If DataGridView1(xIdx, yIdx).Value <> "" Then
                        If (hti.ColumnIndex = 1 Or hti.ColumnIndex = 3 Or hti.ColumnIndex = 5 Or hti.ColumnIndex = 7 Or hti.ColumnIndex = 9) Then
                            If hti.RowIndex >= 0 Then
                                ' The date is rebuilt from the neighbouring date column's header
                                ' plus the row. For example, a header ending "/3" and row 4 give
                                ' day 5 of month 3.
                                Hizuke = CDate(DataGridView1.Columns(xIdx - 1).HeaderText & "/" & yIdx + 1).ToString("yyyy/MM/dd")
                                ContextMenuStrip4.Show(CType(sender, Control), e.X, e.Y)
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub ContextMenuStrip4_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip4.Opening
        csCopy.Enabled = True
        Dim clsDK As New DarkMode
        clsDK.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip4, BaseMiddleColor2)
    End Sub
    Private Sub ContextMenuStrip4_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip4.ItemClicked
        Select Case e.ClickedItem.Name
            Case "csCopy"
                ' The clipboard gets "header/day cell" on one line, then the entry text. It is
                ' then pasted into a temporary RichTextBox, styled by DarkMode_RichTextBox_Sub_2,
                ' and copied again, so what remains on the clipboard is that box's content.
                Clipboard.SetDataObject(DataGridView1.Columns(xIdx - 1).HeaderText & "/" & DataGridView1(xIdx - 1, yIdx).Value & vbCrLf & DataGridView1(xIdx, yIdx).Value, False)
                Dim rtf As New RichTextBox
                rtf.Paste()

                Dim clsDK As New DarkMode
                clsDK.DarkMode_RichTextBox_Sub_2(DarkMode, rtf)

                rtf.SelectAll()
                rtf.Copy()
                rtf.Dispose()
        End Select
    End Sub
    Private Sub ContextMenuStrip4_Closing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles ContextMenuStrip4.Closing
        ' Closing the menu clears the highlight of the right-clicked pair. CellMouseLeave leaves
        ' the highlight while the menu is visible, so it is cleared here instead.
        DataGridView1(xIdx, yIdx).Style.BackColor = CType(IIf(DarkMode, DataGridView1.DefaultCellStyle.BackColor, Color.White), Color)
        DataGridView1(xIdx - 1, yIdx).Style.BackColor = CType(IIf(DarkMode, DataGridView1.DefaultCellStyle.BackColor, Color.White), Color)  '変更後（BackColor:White）
        TsLabel3.Text = ""
    End Sub
    Private Sub DataGridView1_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseMove
        If LoadSw Then
            If e.RowIndex = -1 Then Exit Sub
            ' Either column of a pair maps to the same pair, and the whole pair is highlighted.
            ' Rows whose date cell is blank get no highlight.
            Dim colNo As Integer = e.ColumnIndex \ 2
            If DataGridView1(colNo * 2, e.RowIndex).Value = "" Then Exit Sub          'セルの値が""なら終了
            ' The selected pair keeps its highlight, so hover does not need to touch it.
            If ColIdx = -1 OrElse ColIdx <> colNo OrElse RowIdx <> e.RowIndex Then
                DataGridView1(colNo * 2, e.RowIndex).Style.BackColor = CType(IIf(DarkMode, Color.DarkSlateBlue, Color.Honeydew), Color)
                DataGridView1(colNo * 2 + 1, e.RowIndex).Style.BackColor = CType(IIf(DarkMode, Color.DarkSlateBlue, Color.Honeydew), Color)
                TsLabel3.Text = "クリックするとポップアップビューアが開きます"
            End If
        End If
    End Sub
    Private Sub DataGridView1_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave
        If e.RowIndex < 0 Then Exit Sub                                 'ヘッダーならば次の処理へ
        If e.ColumnIndex <= 0 Then Exit Sub
        ' While the context menu is open its pair stays highlighted; ContextMenuStrip4_Closing
        ' resets it.
        If Me.ContextMenuStrip4.Visible Then Exit Sub

        Dim colNo As Integer = e.ColumnIndex \ 2
        ' The colour is restored only for pairs that are not selected, so leaving the popup's pair
        ' keeps its highlight.
        If ColIdx = -1 OrElse ColIdx <> colNo OrElse RowIdx <> e.RowIndex Then      'まだセル未選択なら
            DataGridView1(colNo * 2, e.RowIndex).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
            DataGridView1(colNo * 2 + 1, e.RowIndex).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
            TsLabel3.Text = ""
        End If
    End Sub
    Private Sub DataGridView1_MouseClick(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim hti As System.Windows.Forms.DataGridView.HitTestInfo = DataGridView1.HitTest(e.X, e.Y)
            yIdx = hti.RowIndex
            xIdx = hti.ColumnIndex
            ' The click may land on either column of a pair; the date column's value decides
            ' whether the row holds a date.
            Dim cellIdx As Integer = xIdx \ 2       'インデックスを算出
            If hti.Type = DataGridViewHitTestType.Cell Then
                If DataGridView1(cellIdx * 2, yIdx).Value <> "" Then
                    Hizuke = CDate(DataGridView1.Columns(cellIdx * 2).HeaderText & "/" & yIdx + 1).ToString("yyyy/MM/dd")
                    ' With no pair selected, a new modeless popup owned by this form opens on the
                    ' clicked date and tab.
                    If ColIdx = -1 Then       'まだセル未選択なら
                        ColIdx = xIdx \ 2
                        RowIdx = yIdx
                        FmPopup = New FrmPopup
                        FmPopup.argKubun = 4
                        FmPopup.argDate = Hizuke           '当日
                        FmPopup.argPage = TabControl1.SelectedIndex
                        TvDateIdx = Array.IndexOf(CellPosArray, New System.Drawing.Point(ColIdx, RowIdx))
                        AddHandler FmPopup.FormClosed, AddressOf FmPopup_FormClosed
                        FmPopup.Show(Me)
                        ' Disabling both toolbars blocks the buttons and makes
                        ' frmTableView_Closing refuse to close.
                        ToolStrip1.Enabled = False
                        ToolStrip2.Enabled = False
                    Else
                        ' Clicking the selected pair again closes the popup. The handler is
                        ' detached first and this branch does the cleanup FmPopup_FormClosed would
                        ' otherwise do.
                        If ColIdx = (xIdx \ 2) AndAlso RowIdx = yIdx Then
                            RemoveHandler FmPopup.FormClosed, AddressOf FmPopup_FormClosed
                            FmPopup.Dispose()
                            FmPopup = Nothing
                            ColIdx = -1
                            RowIdx = -1
                            ToolStrip1.Enabled = True
                            ToolStrip2.Enabled = True
                        Else
                            ' Clicking another pair keeps the same popup. The old pair's colour is
                            ' reset, the new pair is marked, and ReShow moves the popup to the new
                            ' date.
                            DataGridView1(ColIdx * 2, RowIdx).Style.BackColor = CType(IIf(DarkMode, DataGridView1.DefaultCellStyle.BackColor, Color.White), Color)
                            DataGridView1(ColIdx * 2 + 1, RowIdx).Style.BackColor = CType(IIf(DarkMode, DataGridView1.DefaultCellStyle.BackColor, Color.White), Color)
                            'New
                            ColIdx = xIdx \ 2
                            RowIdx = yIdx

                            'とび先データを選択したことにする
                            DataGridView1(ColIdx * 2, RowIdx).Style.BackColor = CType(IIf(DarkMode, Color.DarkSlateBlue, Color.Honeydew), Color)
                            DataGridView1(ColIdx * 2 + 1, RowIdx).Style.BackColor = CType(IIf(DarkMode, Color.DarkSlateBlue, Color.Honeydew), Color)

                            FmPopup.argDate = Hizuke
                            TvDateIdx = Array.IndexOf(CellPosArray, New System.Drawing.Point(ColIdx, RowIdx))
                            FmPopup.ReShow()
                            FmPopup.BringToFront()
                        End If
                    End If
                    DataGridView1.ClearSelection()          'セルの選択を解除する
                End If
            End If
        End If
    End Sub
    Private Sub FmPopup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        ' ColIdx/RowIdx must still name the popup's pair here, which is why other code leaves them
        ' set while a popup is open. The pair's colours are reset, then the popup is disposed and
        ' the toolbars are released.
        Dim cl2 = New System.Drawing.Point(ColIdx, RowIdx)
        DataGridView1(cl2.X * 2, cl2.Y).Style.BackColor = CType(IIf(DarkMode, DataGridView1.DefaultCellStyle.BackColor, Color.White), Color)
        DataGridView1(cl2.X * 2 + 1, cl2.Y).Style.BackColor = CType(IIf(DarkMode, DataGridView1.DefaultCellStyle.BackColor, Color.White), Color)
        DataGridView1.ClearSelection()          'セルの選択を解除する
        FmPopup.Dispose()
        FmPopup = Nothing
        ColIdx = -1
        RowIdx = -1
        ToolStrip1.Enabled = True
        ToolStrip2.Enabled = True
    End Sub
#End Region
#Region " Control for mouse hover Tooltip Show"
    ''' <summary>
    ''' Over a listed item, the strip's own item tooltips are switched off and a balloon ToolTip1
    ''' shows that item's ToolTipText, read late-bound from sender.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, TsPrint.MouseEnter, tsNensu.MouseEnter, tsTopics.MouseEnter, tsHelp.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Anywhere other than over a ToolStripButton, the balloon is cleared and the built-in item
        ' tooltips return.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolTip1.SetToolTip(ToolStrip1, "")
            ToolStrip1.ShowItemToolTips = True
        End If
    End Sub
    ''' <summary>
    ''' Same balloon scheme as ToolStrip1, for the navigation buttons with ToolTip2.
    ''' </summary>
    Private Sub ToolStrip2_MouseEnter(sender As Object, e As EventArgs) Handles TssBackY5.MouseEnter, TssBackY.MouseEnter, TssBackM.MouseEnter, TssToday.MouseEnter, TssNextM.MouseEnter, TssNextY5.MouseEnter, TssNextY.MouseEnter
        ToolStrip2.ShowItemToolTips = False
        ToolTip2.AutoPopDelay = 5000
        ToolTip2.IsBalloon = True
        ToolTip2.SetToolTip(ToolStrip2, sender.tooltiptext)
    End Sub
    Private Sub ToolStrip2_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip2.MouseMove
        If Not TypeOf ToolStrip2.GetItemAt(e.Location) Is ToolStripButton Then
            ToolTip2.SetToolTip(ToolStrip2, "")
            ToolStrip2.ShowItemToolTips = True
        End If
    End Sub
    Private Sub ToolTip1_ToolTip2_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup, ToolTip2.Popup
        ' Both balloons are given a fixed 500 × 50 size whatever their text.
        e.ToolTipSize = New System.Drawing.Size(500, 50)
    End Sub
#End Region
End Class
End Namespace
