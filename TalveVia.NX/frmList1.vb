' Builds a per-wallet income and expense summary grid whose columns are consecutive days, months
' or years ending at the current date Tojitsu, and can print it or export it as HTML. On load the
' form restores its settings, creates one tab per wallet and reads the category master from
' xmlRoot into a parent-then-children list (BunruiGetSub). After that, every change of date, unit,
' column count, mode or tab goes through DataReadAndDisplaySub. That routine sets the column
' headers and the date range, totals each day's .dat file into the sTable arrays
' (DataReadEngineSub), and lays the totals out as rows (DataHensyuSub). LoadSw stays False until
' the first display in Shown, so control events raised while the form is being set up do not
' trigger a reload.
Imports System.IO
Imports LorraRia
Namespace TalveVia.NX

Public Class frmList1

    ''' <summary>
    ''' Becomes True in frmList1_Shown after the first display. Until then the tab, combo, painting
    ''' and column-width handlers do nothing, because setting SelectedIndex during Load raises their
    ''' events before the grid and category tables exist.
    ''' </summary>
    Dim LoadSw As Boolean = False
    ''' <summary>
    ''' The category tables hold up to 501 entries (0 to 500). BunruiGetSub fills them in display
    ''' order, each parent followed by its children, and then trims bTableKey and bTableOyaIdx so
    ''' their Length equals the category count.
    ''' </summary>
    Dim bTableKey(500) As String       'key
    Dim bTableName(500) As String      '科目名
    ''' <summary>
    ''' Holds -1 for a parent category. For a child it holds the array index of its parent, not the
    ''' parent's key.
    ''' </summary>
    Dim bTableOyaIdx(500) As Integer   '親key
    Dim bTableOyaKey(500) As Integer   '未使用
    ''' <summary>
    ''' The first index is the category's position in bTableKey. The second is the date column,
    ''' counted from FromDate. The 31 column slots (0 to 30) match the cap of 31 columns, since
    ''' tsRowAdd is disabled once ColumnCount reaches 31.
    ''' </summary>
    Dim sTable1(500, 30) As Long       '収入額
    Dim sTable1G(500) As Long          '収入額合計
    Dim sTable1G2(30) As Long        '収入額列合計
    ''' <summary>
    ''' Set to 1 for a category, and for the row at its bTableOyaIdx, as soon as any positive amount
    ''' is added. LineEditSub shows only rows whose flag is 1.
    ''' </summary>
    Dim sTable1Flag(500) As Integer    '収入額 1=支払があった場合１
    Dim sTable2(500, 30) As Long       '支出額
    Dim sTable2G(500) As Long          '支出額合計
    Dim sTable2G2(30) As Long        '支出額列合計
    Dim sTable2Flag(500) As Integer    '支出額 1=支払があった場合１
    ''' <summary>
    ''' Net value per date column: field 2 minus field 3, summed over every matched line. Negative
    ''' or zero amounts still count here, although they never reach sTable1 or sTable2.
    ''' </summary>
    Dim sTable3G(30) As Long         '差額　合計差額　列ごと

    ''' <summary>
    ''' Receives the text of one day's .dat file through cryptSub and is reused for each day in
    ''' DataReadEngineSub.
    ''' </summary>
    Dim DataString As String           'データ行

    Dim YMDtani As Integer
    Dim DDColCount As Integer
    Dim MMColCount As Integer
    Dim YYColCount As Integer
    Dim ColumnCount As Integer

    ''' <summary>
    ''' Date-column widths for each unit. DataGridViewInitSub1 applies them when columns are
    ''' rebuilt. They are kept only in these fields while the form is open.
    ''' </summary>
    Dim DDColWidth As Integer = 60
    Dim MMColWidth As Integer = 90
    Dim YYColWidth As Integer = 120
    ''' <summary>
    ''' Set True by ColumnCreateSub while it rebuilds columns, so the width changes it makes are not
    ''' treated as user resizes in DataGridView1_ColumnWidthChanged.
    ''' </summary>
    Dim ColWidthChangeFlag As Boolean = False

    Dim RIYUYohi As Integer       '理由・摘要欄の要否 0:必要 1:不要

    Private Sub frmList1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '徒然基底クラス初期化
        Dim Tol As New LorraRia.DarkMode
        '画面上の部品の色を設定する
        Tol.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        ' The dark-mode helpers run before the form colours below are assigned, so BackColor and
        ' tab colours set afterwards override what the helper applied.
        Tol.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)

        If DarkMode Then
            DataGridView1.DefaultCellStyle.BackColor = Color.Gray
        End If

        ' GetSetting returns strings. Assigning them to Integer properties depends on VB's
        ' implicit conversion, and the current size and position serve as defaults on first run.
        Me.Width = GetSetting("TalveVia.NX", "frmList1", "meWidth", Size.Width)
        Me.Height = GetSetting("TalveVia.NX", "frmList1", "meHeight", Size.Height)
        Me.Top = GetSetting("TalveVia.NX", "frmList1", "meTop", Me.Top)
        Me.Left = GetSetting("TalveVia.NX", "frmList1", "meLeft", Me.Left)

        Me.BackColor = BaseLightColor                       '背景色設定

        TabControl1.TabPages(0).BackColor = BaseLightColor  '背景色設定

        ssLabel1.Text = ""

        ' The stored value must be 0, 1 or 2, because it is used directly as
        ' tsComboBox1.SelectedIndex below.
        YMDtani = GetSetting("TalveVia.NX", "frmList1", "YMDtani", "0")         '0:日単位 1:月単位 2：年単位

        DDColCount = GetSetting("TalveVia.NX", "frmList1", "DDColCount", "10")
        MMColCount = GetSetting("TalveVia.NX", "frmList1", "MMColCount", "3")
        YYColCount = GetSetting("TalveVia.NX", "frmList1", "YYColCount", "3")

        RIYUYohi = GetSetting("TalveVia.NX", "frmList1", "RIYUYohi", "0")         ''理由・摘要欄の要否 0:必要 1:不要

        tsComboBox1.Items.Clear()
        tsComboBox1.Items.AddRange(New String() {"日単位", "月単位", "年単位"})
        ' This selection must happen before ColumnCreateSub, because ColumnCreateSub and all later
        ' routines branch on tsComboBox1.Text. With no selection, no Case matches and ColumnCount
        ' keeps its previous value.
        tsComboBox1.SelectedIndex = YMDtani

        tsComboBox2.Items.Clear()
        tsComboBox2.Items.AddRange(New String() {"入出金理由+科目別", "科目別のみ"})
        tsComboBox2.SelectedIndex = RIYUYohi

        ' The grid keeps three columns and then gains ColumnCount - 1 more, so it has ColumnCount
        ' + 2 columns: column 0 is the section label, column 1 the category name, and columns 2
        ' onward the dates.
        ColumnCreateSub()

        'Wallet名配列数が足りない時（後で新しいWalletを追加した場合など）足してやる
        If WalletNameTbl.GetUpperBound(0) < WalletSu - 1 Then
            ' ReDim Preserve keeps the existing names and adds empty slots, so a wallet added
            ' later gets a tab with no text instead of an index error.
            ReDim Preserve WalletNameTbl(0 To WalletSu - 1)
        End If

        TabControl1.TabPages(0).Text = WalletNameTbl(0) '次数０はmdmainですでに設定されている
        ' Tab index k corresponds to WalletNameTbl(k) and to the folder "wallet" & (k + 1) read in
        ' DataReadEngineSub. For example, with WalletSu = 3 two tabs are added, for names 1 and 2.
        If WalletSu > 1 Then
            For i As Integer = 2 To WalletSu
                TabControl1.TabPages.Add(WalletNameTbl(i - 1))           '次数１から存在する
                TabControl1.TabPages(i - 1).BackColor = BaseLightColor   '背景色設定
            Next
        End If

        ' LoadSw is still False here, so changing the tab does not reload data. The first read
        ' happens in Shown.
        TabControl1.SelectedIndex = CurTabIndex 'tabを戻す

        ' Must run before the first DataReadAndDisplaySub, because DataReadEngineSub matches data
        ' lines against bTableKey and DataHensyuSub sizes the grid from it.
        BunruiGetSub()
    End Sub

    Private Sub frmList1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        DataReadAndDisplaySub()
        ' A single DataGridView is moved onto whichever tab page is selected, instead of each tab
        ' having its own grid.
        DataGridView1.Parent = TabControl1.TabPages(TabControl1.SelectedIndex)

        LoadSw = True

    End Sub

    Private Sub frmList1_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Scrolls so the last column, the current date, stays in view after the window size
        ' changes.
        DataGridView1.FirstDisplayedScrollingColumnIndex = DataGridView1.ColumnCount - 1          '長いデータの表示にはこれが必要　
    End Sub

    Private Sub frmList1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        '値を保存する
        SaveSetting("TalveVia.NX", "frmList1", "YMDtani", tsComboBox1.SelectedIndex)
        SaveSetting("TalveVia.NX", "frmList1", "RIYUYohi", tsComboBox2.SelectedIndex)

        ' Size and position are saved only in the Normal state, so a minimized or maximized window
        ' does not overwrite the restored bounds. Column counts are saved separately each time a
        ' column is added or removed.
        If WindowState = FormWindowState.Normal Then          '通常の時のサイズを保持する
            SaveSetting("TalveVia.NX", "frmList1", "meWidth", Me.Size.Width.ToString)
            SaveSetting("TalveVia.NX", "frmList1", "meHeight", Me.Size.Height.ToString)
            SaveSetting("TalveVia.NX", "frmList1", "meTop", Me.Top.ToString)
            SaveSetting("TalveVia.NX", "frmList1", "meLeft", Me.Left.ToString)
        End If
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter,
        tsRowAdd.MouseEnter, tsBackYY.MouseEnter, tsBackMM.MouseEnter, tsBackDD.MouseEnter,
        tsToday.MouseEnter, tsNextDD.MouseEnter, tsNextMM.MouseEnter, tsNextYY.MouseEnter,
        tsRowDel.MouseEnter, tsPrint.MouseEnter, tsHtml.MouseEnter

        '手の形にする
        Me.Cursor = Cursors.Hand

    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave,
        tsRowAdd.MouseLeave, tsBackYY.MouseLeave, tsBackMM.MouseLeave, tsBackDD.MouseLeave,
        tsToday.MouseLeave, tsNextDD.MouseLeave, tsNextMM.MouseLeave, tsNextYY.MouseLeave,
        tsRowDel.MouseLeave, tsPrint.MouseLeave, tsHtml.MouseLeave
        '元に戻す
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        Select Case e.ClickedItem.Name
            Case "tsExit"           '閉じる
                Me.Close()
            Case "tsRowDel"         '列数を一つ減らす
                ' Removes grid column 2, the oldest date, so the current date stays in the
                ' rightmost column. Unlike tsRowAdd, this path does not rebuild the columns or
                ' re-read data.
                DataGridView1.Columns.Remove(DataGridView1.Columns(2))
                Select Case tsComboBox1.Text
                    Case "日単位"
                        DDColCount = DDColCount - 1
                        ColumnCount = DDColCount
                    Case "月単位"
                        MMColCount = MMColCount - 1
                        ColumnCount = MMColCount
                    Case "年単位"
                        YYColCount = YYColCount - 1
                        ColumnCount = YYColCount
                End Select
                DataGridView1.ClearSelection()      '選択されている行のハイライトを解除する
                ' ColumnCount must stay at least 2. ColumnCreateSub applies the same limit when it
                ' enables the button.
                If ColumnCount <= 2 Then
                    tsRowDel.Enabled = False
                End If
                ColumnCountSaveSub()
            Case "tsRowAdd"         '列数を一つ増やす
                Select Case tsComboBox1.Text
                    Case "日単位"
                        DDColCount = DDColCount + 1
                    Case "月単位"
                        MMColCount = MMColCount + 1
                    Case "年単位"
                        YYColCount = YYColCount + 1
                End Select
                ' Adding a column rebuilds every column and reloads, because the headers, date
                ' range and array offsets all depend on ColumnCount.
                ColumnCreateSub()
                DataReadAndDisplaySub()
                ColumnCountSaveSub()
            Case "tsNextDD"         '翌日に変更
                ' Each move only shifts Tojitsu and reloads. The date range is always recalculated
                ' backwards from Tojitsu, so Tojitsu stays in the last column.
                Tojitsu = Tojitsu.AddDays(1)
                DataReadAndDisplaySub()
            Case "tsBackDD"         '前日に戻る
                Tojitsu = Tojitsu.AddDays(-1)
                DataReadAndDisplaySub()
            Case "tsNextMM"         '翌月に変更
                Tojitsu = Tojitsu.AddMonths(1)
                DataReadAndDisplaySub()
            Case "tsBackMM"         '前月に戻る
                Tojitsu = Tojitsu.AddMonths(-1)
                DataReadAndDisplaySub()
            Case "tsNextYY"         '翌年に変更
                Tojitsu = Tojitsu.AddYears(1)
                DataReadAndDisplaySub()
            Case "tsBackYY"         '前年に戻る
                Tojitsu = Tojitsu.AddYears(-1)
                DataReadAndDisplaySub()
            Case "tsToday"          '当日に戻る
                Tojitsu = Today
                DataReadAndDisplaySub()
            Case "tsPrint"          '印刷
                tsPrint.Checked = True  'チェック付加
                ' The screen is captured before the print dialog opens, and HardCopyImage is
                ' passed to it. The dialog is modal and is disposed as soon as it closes.
                CaptureScreen(Me)

                Dim SinglePrint As New TALNOREL_PhotoPrint.NX.frmSinglePrint()
                SinglePrint.cmdImgTypePro = 1
                SinglePrint.cmdImageDataPro = HardCopyImage
                SinglePrint.cmdDatePro = Today.ToString("yyyy/MM/dd")
                SinglePrint.cmdCommentDataPro = ""
                SinglePrint.ShowDialog()
                SinglePrint.Dispose()
                tsPrint.Checked = False  'チェック解除

            Case "tsHtml"
                HtmlCreateSub()         'Htmlで出力する
        End Select

    End Sub

    Private Sub frmList1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()    'Esc
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        If LoadSw = True Then
            CurTabIndex = TabControl1.SelectedIndex '開いていたtab位置を記憶しておく
            DataGridView1.Parent = TabControl1.TabPages(TabControl1.SelectedIndex)
            DataReadAndDisplaySub()           'datagridviewに集計データを転送する
        End If
    End Sub

    ''' <summary>
    ''' Changing the unit or the display mode rebuilds the columns first, so ColumnCount and the
    ''' column widths match the new selection before data is read.
    ''' </summary>
    Private Sub tsComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsComboBox1.SelectedIndexChanged
        If LoadSw = True Then
            ColumnCreateSub()
            DataReadAndDisplaySub()
        End If
    End Sub

    Private Sub tsComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsComboBox2.SelectedIndexChanged
        If LoadSw = True Then
            ColumnCreateSub()
            DataReadAndDisplaySub()
        End If
    End Sub

    Private Sub DataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting

        Dim bColor3 As Pen = Pens.White

        If LoadSw = True Then
            ' Applies only to blank label cells in column 0 below the first two rows. In VB's
            ' loose comparison an unset Value (Nothing) also equals "".
            If e.ColumnIndex <= 0 And e.RowIndex >= 2 Then    '第一列目と中目項目行のセルの時
                If DataGridView1(e.ColumnIndex, e.RowIndex).Value = "" Then   '項目が空の時
                    ' Rows shrunk to height 1 as section separators are skipped, so no line is
                    ' drawn across them.
                    If DataGridView1.Rows(e.RowIndex).Height >= 10 Then   '計算項目で高さが圧縮されていないか？
                        e.Graphics.DrawLine(IIf(DarkMode, Pens.Gray, Pens.White), e.CellBounds.X + 1, e.CellBounds.Y - 1, e.CellBounds.Right - 2, e.CellBounds.Y - 1)
                    End If
                End If
            End If
        End If

    End Sub

    '列幅調整（連動）
    Private Sub DataGridView1_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles DataGridView1.ColumnWidthChanged

        If LoadSw = True Then
            ' Index 2 and above are the date columns. Resizing one date column stores its width
            ' for the current unit and gives every other date column the same width.
            If ColWidthChangeFlag = False And e.Column.Index >= 2 Then
                '列幅記録
                Select Case tsComboBox1.Text
                    Case "日単位"
                        DDColWidth = DataGridView1.Columns(e.Column.Index).Width
                    Case "月単位"
                        MMColWidth = DataGridView1.Columns(e.Column.Index).Width
                    Case "年単位"
                        YYColWidth = DataGridView1.Columns(e.Column.Index).Width
                End Select
                'すべての列の幅を同じにする
                For i As Integer = 2 To DataGridView1.ColumnCount - 1
                    If i <> e.Column.Index Then
                        DataGridView1.Columns(i).Width = DataGridView1.Columns(e.Column.Index).Width
                    End If
                Next
            End If
        End If
    End Sub

    'DataGridView1共通初期化
    Private Sub DataGridViewInitSub1()

        DataGridViewCommonSub(DataGridView1)
        '行の削除
        DataGridView1.Rows.Clear()                             'row数が一なのでクリア
        ' The single row exists only so that Rows(0) can be frozen below. DataHensyuSub later
        ' clears and rebuilds all rows. Freezing column 1 also keeps column 0 fixed, because
        ' frozen columns in a DataGridView are always the leftmost ones.
        DataGridView1.Rows.Add(1)                              '必要な行を追加

        DataGridView1.ReadOnly = True                          '全体として表示のみで入力不能
        '列ヘッダーの性質
        DataGridView1.Columns(1).Frozen = True                 '列を固定
        '行ヘッダーの性質
        DataGridView1.Rows(0).Frozen = True                    '行を固定

        '列ヘッダー
        DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The per-column AutoSizeMode None overrides the grid-wide Fill mode set in
        ' DataGridViewCommonSub, so the fixed widths assigned here take effect.
        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridView1.Columns(0).Width = 50

        DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridView1.Columns(1).Width = 130
        DataGridView1.Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' The width applied depends on the unit currently chosen in tsComboBox1, which keeps day,
        ' month and year columns at their own remembered widths.
        For i As Integer = 2 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            Select Case tsComboBox1.Text
                Case "日単位"
                    DataGridView1.Columns(i).Width = DDColWidth
                Case "月単位"
                    DataGridView1.Columns(i).Width = MMColWidth
                Case "年単位"
                    DataGridView1.Columns(i).Width = YYColWidth
            End Select

            DataGridView1.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DataGridView1.Columns(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        Next

    End Sub

    'DataGridView共通設定
    Private Sub DataGridViewCommonSub(ByRef DataGridView As DataGridView)

        DataGridView.EnableHeadersVisualStyles = False
        DataGridView.RowHeadersVisible = False
        DataGridView.ColumnHeadersVisible = True
        DataGridView.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        DataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView.ColumnHeadersHeight = 24
        DataGridView.ColumnHeadersDefaultCellStyle.Font = New Font("Meiryo UI", 10)
        DataGridView.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Fill is the grid-wide default. DataGridViewInitSub1 then sets every column to None with
        ' a fixed width.
        DataGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        DataGridView.RowTemplate.Height = 24
        DataGridView.BorderStyle = BorderStyle.Fixed3D
        DataGridView.CellBorderStyle = DataGridViewCellBorderStyle.Single
        DataGridView.AllowUserToResizeColumns = True
        DataGridView.AllowUserToResizeRows = False
        DataGridView.Margin = New Padding(0, 0, 0, 0)
        DataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView.MultiSelect = False
        DataGridView.ScrollBars = ScrollBars.Both
        DataGridView.RowsDefaultCellStyle.Font = New Font("Meiryo UI", 10)
        DataGridView.ShowCellToolTips = False
        DataGridView.AllowDrop = False
        ' Covers only the columns present when this runs. It is called from DataGridViewInitSub1
        ' after ColumnCreateSub has added all columns, so every date column is made unsortable.
        For i As Integer = 0 To DataGridView.ColumnCount - 1
            DataGridView.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        DataGridView.BackgroundColor = IIf(DarkMode, BaseLightColor, Color.White)
        DataGridView.AllowUserToAddRows = False
        DataGridView.ShowCellToolTips = False

    End Sub

    '列数に合った列幅にする
    Private Sub ColumnCreateSub()

        ' The flag stays True until the end of this routine. Every width change made while columns
        ' are created and initialised is ignored by the width-sync handler.
        ColWidthChangeFlag = True

        '移動ボタン制御
        Select Case tsComboBox1.Text
            ' Day mode allows moves by day, month or year. Month mode allows only month and year
            ' moves, and year mode allows only year moves, so each move changes the range by at
            ' least one column.
            Case "日単位"
                ColumnCount = DDColCount
                tsNextDD.Enabled = True
                tsBackDD.Enabled = True
                tsNextMM.Enabled = True
                tsBackMM.Enabled = True
                tsNextYY.Enabled = True
                tsBackYY.Enabled = True
            Case "月単位"
                ColumnCount = MMColCount
                tsNextDD.Enabled = False
                tsBackDD.Enabled = False
                tsNextMM.Enabled = True
                tsBackMM.Enabled = True
                tsNextYY.Enabled = True
                tsBackYY.Enabled = True
            Case "年単位"
                tsNextDD.Enabled = False
                tsBackDD.Enabled = False
                tsNextMM.Enabled = False
                tsBackMM.Enabled = False
                tsNextYY.Enabled = True
                tsBackYY.Enabled = True

                ColumnCount = YYColCount

        End Select

        'ボタンのEnableをマイナスONE時に設定する
        Select Case tsComboBox1.Text
            Case "日単位"
                ColumnCount = DDColCount
            Case "月単位"
                ColumnCount = MMColCount
            Case "年単位"
                ColumnCount = YYColCount
        End Select
        ' Limits ColumnCount to 2 through 31. The upper limit matches the 31 column slots in the
        ' sTable arrays.
        tsRowDel.Enabled = IIf(ColumnCount <= 2, False, True)
        tsRowAdd.Enabled = IIf(ColumnCount >= 31, False, True)

        ' Setting ColumnCount to 3 cuts the grid back to three columns. The loop then adds
        ' ColumnCount - 1 columns named from Column3 upward. For example, ColumnCount = 10 gives
        ' 12 grid columns.
        DataGridView1.ColumnCount = 3
        For i As Integer = 0 To ColumnCount - 1 - 1   '列数分追加する
            DataGridView1.Columns.Add("Column" & (i + 3).ToString(), "")
        Next

        DataGridViewInitSub1()

        DataGridView1.ClearSelection()      '選択されている行のハイライトを解除する

        ColWidthChangeFlag = False

    End Sub

    '列数を保存する
    Private Sub ColumnCountSaveSub()
        ' Only the count for the active unit is saved. The other two keep their last saved values.
        Select Case tsComboBox1.Text
            Case "日単位"
                SaveSetting("TalveVia.NX", "frmList1", "DDColCount", DDColCount.ToString)
            Case "月単位"
                SaveSetting("TalveVia.NX", "frmList1", "MMColCount", MMColCount.ToString)

            Case "年単位"
                SaveSetting("TalveVia.NX", "frmList1", "YYColCount", YYColCount.ToString)

        End Select

    End Sub

    '分類マスタ読込
    Private Sub BunruiGetSub()

        ' bTableName is not cleared or trimmed. Only indexes up to the final Idx are read
        ' afterwards, through bTableKey's bounds.
        Array.Clear(bTableKey, 0, bTableKey.Length)
        Array.Clear(bTableOyaIdx, 0, bTableOyaIdx.Length)

        Dim IdxOya As Integer
        ' Starts at -1 so the first category stored goes to index 0.
        Dim Idx As Integer = -1

        Try
            For Each bElement As Xml.XmlElement In xmlRoot.ChildNodes
                ' Only top-level elements, those with an empty 親key, start a group. Each group is
                ' followed immediately by its direct children, so an element whose parent is
                ' itself a child is never listed.
                If bElement.GetAttributeNode("親key").Value = "" Then                            '親である項目
                    Idx = Idx + 1
                    bTableKey(Idx) = bElement.GetAttributeNode("key").Value                          'key
                    bTableName(Idx) = bElement.InnerText                                             '分類名
                    bTableOyaIdx(Idx) = -1                                                           '親であればkey配列の添え字 子の場合はあらかじめセットされている
                    IdxOya = Idx
                    ' For every parent the child list is found by a second full pass over xmlRoot.
                    ' With parents A and C and a child B of A, the result is A(0, -1), B(1, 0),
                    ' C(2, -1).
                    For Each bElementKO As Xml.XmlElement In xmlRoot.ChildNodes
                        If bElementKO.GetAttributeNode("親key").Value = bElement.GetAttributeNode("key").Value Then   '子である項目
                            Idx = Idx + 1
                            bTableKey(Idx) = bElementKO.GetAttributeNode("key").Value
                            ' The three leading spaces indent child names under their parent in
                            ' the grid and in the HTML output.
                            bTableName(Idx) = "   " & bElementKO.InnerText
                            bTableOyaIdx(Idx) = IdxOya
                        End If
                    Next
                End If
            Next
            ' Trims both arrays to Idx + 1 entries. With no categories, Idx stays -1 and the
            ' arrays become empty. Array.IndexOf and the row loops then use the actual category
            ' count.
            ReDim Preserve bTableKey(0 To Idx)
            ReDim Preserve bTableOyaIdx(0 To Idx)

        Catch ex As Exception
            ' A missing key or 親key attribute, or more than 501 categories, raises an exception
            ' here. The tables are then left partly filled.
            MsgBox("分類の読み込みで異常が発生しました", MsgBoxStyle.Critical, "徒然マネー")
        End Try

    End Sub

    'データベースからデータを取り出して画面にセットする
    Private Sub DataReadAndDisplaySub()

        Dim FromDate As Date
        Dim ToDate As Date

        ssLabel1.Text = "当日：" & Tojitsu          '現在のカレントの当日を表示

        '日付書き入れ
        For i As Integer = ColumnCount + 1 To 2 Step -1

            Select Case tsComboBox1.Text

                Case "日単位"
                    ' Grid column ColumnCount + 1 is the last column and gets Tojitsu. Each column
                    ' to its left is one unit earlier. With ColumnCount = 10, column 2 shows
                    ' Tojitsu minus 9 days.
                    DataGridView1.Columns(i).HeaderText = Tojitsu.AddDays(i - (DataGridView1.ColumnCount - 1)).ToString("yy/M/d")

                Case "月単位"
                    DataGridView1.Columns(i).HeaderText = Tojitsu.AddMonths(i - (DataGridView1.ColumnCount - 1)).ToString("yyyy/M")
                Case "年単位"
                    DataGridView1.Columns(i).HeaderText = Tojitsu.AddYears(i - (DataGridView1.ColumnCount - 1)).ToString("yyyy") & "年"

            End Select

        Next

        ' Scrolls to the newest column after every refresh, because the grid has been rebuilt and
        ' the scroll position reset.
        DataGridView1.FirstDisplayedScrollingColumnIndex = DataGridView1.ColumnCount - 1          '長いデータの表示にはこれが必要　

        '開始日、終了日の設定
        Select Case tsComboBox1.Text

            Case "日単位"
                ' FromDate is the date of grid column 2. With 10 columns it is Tojitsu minus 9
                ' days, so array column 0 matches grid column 2.
                FromDate = Tojitsu.AddDays(1 - ColumnCount)
                ToDate = Tojitsu
            Case "月単位"
                ' The date strings are turned back into Date values by implicit conversion. With 3
                ' columns and Tojitsu in month M, the range runs from the 1st of month M-2 to the
                ' last day of M: one month after Tojitsu, then the 1st of that month, then one day
                ' back.
                FromDate = Tojitsu.AddMonths(1 - ColumnCount).ToString("yyyy/MM") & "/01"
                ToDate = Tojitsu.AddMonths(1)
                ToDate = ToDate.ToString("yyyy/MM") & "/01"
                ToDate = ToDate.AddDays(-1)

            Case "年単位"
                ' The range covers whole calendar years, from 1 January of the first column's year
                ' to 31 December of Tojitsu's year.
                FromDate = Tojitsu.AddYears(1 - ColumnCount).ToString("yyyy") & "/01/01"
                ToDate = Tojitsu.ToString("yyyy") & "/12/31"
        End Select

        ' Reading must finish before DataHensyuSub runs, because the layout reads the sTable
        ' arrays that this step fills.
        DataReadEngineSub(FromDate, ToDate)    'データ読込処理

        DataHensyuSub()                                     'データ編集処理

        DataGridView1.ClearSelection()      '選択されている行のハイライトを解除する

    End Sub

    'データ読込処理
    Private Sub DataReadEngineSub(ByVal FromDate As Date, ByVal ToDate As Date)

        Dim DD As Date
        Dim aryColIdx As Integer
        Dim aryColG As Integer
        Dim FileName As String

        ' Every accumulator is reset because the arrays are fields shared across refreshes.
        ' Without this, amounts from the previous range, tab or unit would be added again.
        Array.Clear(sTable1, 0, sTable1.Length)               '一画面分クリア
        Array.Clear(sTable2, 0, sTable2.Length)               '一画面分クリア
        Array.Clear(sTable1G, 0, sTable1G.Length)             '本来は上でクリアされるが念のため
        Array.Clear(sTable2G, 0, sTable2G.Length)             '本来は上でクリアされるが念のため
        Array.Clear(sTable3G, 0, sTable3G.Length)
        Array.Clear(sTable1Flag, 0, sTable1Flag.Length)
        Array.Clear(sTable2Flag, 0, sTable2Flag.Length)
        Array.Clear(sTable1G2, 0, sTable1G2.Length)
        Array.Clear(sTable2G2, 0, sTable2G2.Length)

        DD = FromDate
        Do While DD <= ToDate     '開始日から終了日まで一日ずつループ

            '入出金データ
            FileName = MoneyFolderPath & "\wallet" & (TabControl1.SelectedIndex + 1).ToString & "\" & DD.ToString("yyyyMMdd").Substring(0, 6) & "\" & DD.ToString("yyyyMMdd") & ".dat"        'ファイルの所在

            ' The file path is MoneyFolderPath\wallet<tab index + 1>\<yyyyMM>\<yyyyMMdd>.dat, one
            ' file per day. Days without a file are skipped, and every day in the range is tried
            ' even in month and year modes.
            If File.Exists(FileName) Then

                cryptSub(FileName, DataString)   '読込

                If DataString <> "" Then         'データがある時

                    Dim DataLine() As String
                    ' Lines are split on LF only, and each line is then split on tabs.
                    DataLine = DataString.Split(vbLf)  'データ行にわける

                    '内容を一行ずつループでとりだす
                    For j As Integer = 0 To DataLine.GetUpperBound(0)

                        Dim LineData() As String
                        LineData = DataLine(j).Split(vbTab)                 '列ごとに分ける
                        ' Only lines with exactly five tab-separated fields are used. Field 0 is
                        ' the category key, and fields 2 and 3 are the two amounts summed below.
                        If LineData.GetUpperBound(0) = 4 Then               'デリミターが4つある時のみ処理する

                            Dim RiyouSu As Integer = CInt(LineData(2))      '理由数
                            Dim ZangakuSu As Integer = CInt(LineData(3))    '残高数

                            '分類で一致する Key配列の添え字を求める
                            Dim kamoku As Integer = Array.IndexOf(bTableKey, LineData(0))
                            ' Keys not found in bTableKey, such as categories missing from the
                            ' master, are skipped, so their amounts appear in no total.
                            If kamoku <> -1 Then                            '添え字が正常の時　"-1":見つからない
                                'カレントの日付を求める
                                Select Case tsComboBox1.Text
                                    Case "日単位"
                                        ' DateDiff counts unit boundaries from FromDate, which
                                        ' gives the array column. In month mode FromDate is a 1st
                                        ' of month, so any day in the third month of the range
                                        ' gives index 2.
                                        aryColIdx = DateDiff(DateInterval.Day, FromDate, DD)       '配列の添え字を求める
                                        aryColG = bTableOyaIdx(kamoku)
                                    Case "月単位"
                                        aryColIdx = DateDiff(DateInterval.Month, FromDate, DD)       '配列の添え字を求める
                                        aryColG = bTableOyaIdx(kamoku)
                                    Case "年単位"
                                        aryColIdx = DateDiff(DateInterval.Year, FromDate, DD)       '配列の添え字を求める
                                        aryColG = bTableOyaIdx(kamoku)
                                End Select

                                ' Only positive amounts are added. In day mode, a line with field
                                ' 2 = 1000 on the third day adds 1000 to sTable1 for the category
                                ' and for its parent row at column 2, to both row totals, and to
                                ' sTable1G2(2).
                                If RiyouSu > 0 Then   '収入 ちゃんと入っているときは 未入力の時は 0

                                    ' Adding the same amount to the parent index makes each parent
                                    ' row show the sum of its children.
                                    sTable1(kamoku, aryColIdx) = sTable1(kamoku, aryColIdx) + RiyouSu
                                    sTable1(aryColG, aryColIdx) = sTable1(aryColG, aryColIdx) + RiyouSu

                                    sTable1G(kamoku) = sTable1G(kamoku) + RiyouSu
                                    sTable1G(aryColG) = sTable1G(aryColG) + RiyouSu
                                    sTable1G2(aryColIdx) = sTable1G2(aryColIdx) + RiyouSu

                                    sTable1Flag(kamoku) = 1
                                    sTable1Flag(aryColG) = 1
                                End If

                                If ZangakuSu > 0 Then   '支出 ちゃんと入っているときは 未入力の時は 0

                                    sTable2(kamoku, aryColIdx) = sTable2(kamoku, aryColIdx) + ZangakuSu
                                    sTable2(aryColG, aryColIdx) = sTable2(aryColG, aryColIdx) + ZangakuSu

                                    sTable2G(kamoku) = sTable2G(kamoku) + ZangakuSu
                                    sTable2G(aryColG) = sTable2G(aryColG) + ZangakuSu
                                    sTable2G2(aryColIdx) = sTable2G2(aryColIdx) + ZangakuSu

                                    sTable2Flag(kamoku) = 1
                                    sTable2Flag(aryColG) = 1

                                End If

                                ' The net difference shown in the 差額 row is the plain signed
                                ' difference of the two fields.
                                sTable3G(aryColIdx) = sTable3G(aryColIdx) + RiyouSu - ZangakuSu

                            End If

                        End If

                    Next

                End If

            End If

            ' The loop moves one calendar day at a time, so month and year ranges read every daily
            ' file inside them.
            DD = DD.AddDays(1)
        Loop

    End Sub

    '読み込んだデータを編集する
    Private Sub DataHensyuSub()

        Dim row As Integer

        DataGridView1.Rows.Clear()                                      'row数が一なのでクリア
        ' Allocates enough rows for the worst case: each category once under income and once under
        ' expense, plus the fixed heading and spacer rows. The surplus is removed at the end
        ' through RowCount.
        DataGridView1.Rows.Add((bTableKey.Length) * 2 + 5)              '必要な行を追加

        '差額
        row = 0
        DataGridView1(0, 0).Value = "差額"
        DataGridView1(0, 0).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1(0, 0).Style.BackColor = BaseMiddleColor2
        DataGridView1(1, 0).Style.BackColor = BaseMiddleColor2

        For i As Integer = 0 To ColumnCount - 1
            ' Array column i is drawn in grid column i + 2. Zero is shown blank, and the doubled
            ' backslash in the format is an escaped literal \ before the digits.
            DataGridView1(i + 2, 0).Value = IIf(sTable3G(i) = 0, "", sTable3G(i).ToString("\\##,###,###,###"))
            DataGridView1(i + 2, 0).Style.BackColor = BaseMiddleColor2
        Next

        '収入合計
        row = 1
        ' Row 1 is a 1-pixel separator. The income total then goes in row 2, followed by the
        ' income categories.
        DataGridView1.Rows(row).Height = 1
        row += 1
        DataGridView1(0, row).Value = "収入"
        ' The order matters. Column 0 must say 収入 before GokeiLineEditSub runs, because it picks
        ' its label from that cell. Both routines move row forward through ByRef.
        GokeiLineEditSub(sTable1Flag, sTable1G2, sTable1G, sTable1, row)
        LineEditSub(sTable1Flag, sTable1G2, sTable1G, sTable1, row)

        '支出
        DataGridView1.Rows(row).Height = 1
        ' After the income lines, the next row becomes a thin separator. The expense total and
        ' expense categories follow in the same way.
        row += 1
        DataGridView1(0, row).Value = "支出"      '大分類
        GokeiLineEditSub(sTable2Flag, sTable2G2, sTable2G, sTable2, row)
        LineEditSub(sTable2Flag, sTable2G2, sTable2G, sTable2, row)

        ' Freezing row 1 also keeps row 0, the 差額 row, fixed while scrolling, since frozen rows
        ' are always the topmost ones.
        DataGridView1.Rows(1).Frozen = True
        ' Cuts the grid down to the rows actually written. row points just past the last category
        ' line.
        DataGridView1.RowCount = row

    End Sub

    '合計行の編集
    Private Sub GokeiLineEditSub(ByRef sTableFlag() As Integer, ByRef stableG2() As Long, ByRef sTableG() As Long, ByRef sTable(,) As Long, ByRef row As Integer)

        ' Chooses the label from the text the caller just wrote in column 0 of the same row, so
        ' the caller must set 収入 or 支出 first.
        If DataGridView1(0, row).Value = "収入" Then
            DataGridView1(1, row).Value = "《収入合計》"
        Else
            DataGridView1(1, row).Value = "《支出合計》"
        End If

        ' Writes the column totals, with zero shown blank, and then colours columns 1 to
        ' ColumnCount + 1: the name cell and every date cell.
        For j As Integer = 0 To ColumnCount - 1
            DataGridView1(j + 2, row).Value = IIf(stableG2(j) = 0, "", stableG2(j).ToString("\\##,###,###,###"))
        Next
        For i As Integer = 1 To ColumnCount + 1
            DataGridView1(i, row).Style.BackColor = BaseMiddleColor2
        Next
        ' row is ByRef, so the caller continues on the line after the total.
        row += 1

    End Sub

    '個別行（各科目）の編集
    Private Sub LineEditSub(ByRef sTableFlag() As Integer, ByRef stableG2() As Long, ByRef sTableG() As Long, ByRef sTable(,) As Long, ByRef row As Integer)

        ' Walks the categories in master order, so each child appears right below its parent.
        For ii As Integer = 0 To bTableKey.GetUpperBound(0)
            ' And binds more tightly than Or here. A category with a flag always appears if it is
            ' a parent. A child appears only in 入出金理由+科目別 mode (index 0) and only if its total for
            ' this section is positive. 科目別のみ therefore shows parents only.
            If sTableFlag(ii) = 1 AndAlso (bTableOyaIdx(ii) = -1 Or tsComboBox2.SelectedIndex = 0 And sTableG(ii) > 0) Then
                '入力項目の場合      tsComboBox2.SelectedIndex = 0 & 集計した時に０よりオオキイ数値
                DataGridView1(1, row).Value = bTableName(ii)
                For j As Integer = 0 To ColumnCount - 1
                    ' Parent rows get the currency format with blank zeros and a light background.
                    ' Child rows use a plain format made only of # placeholders, which also turns
                    ' zero into an empty string.
                    If bTableOyaIdx(ii) = -1 Then
                        DataGridView1(j + 2, row).Value = IIf(sTable(ii, j) = 0, "", sTable(ii, j).ToString("\\##,###,###,###"))
                        For i As Integer = 1 To ColumnCount + 1
                            DataGridView1(i, row).Style.BackColor = BaseLightColor
                        Next
                    Else
                        DataGridView1(j + 2, row).Value = sTable(ii, j).ToString("####,###,###")
                    End If
                Next
                ' row advances only for categories that were written, so hidden categories leave
                ' no gaps.
                row += 1
            End If
        Next

    End Sub

    'データグリッドビュー（DataGridView1)内容をhtmlで出力する
    Private Sub HtmlCreateSub()

        '色の変換（BMP → #HTML）
        Dim HtmlBaseColor As String
        Dim HtmlBaseColor2 As String
        Dim HtmlBaseColor3 As String
        Dim HtmlBaseColor4 As String

        ' Only HtmlBaseColor, the title colour, is used in the markup. Cell colours come from each
        ' grid cell through HtmlColor.
        HtmlBaseColor = ColorTranslator.ToHtml(BaseColor)
        HtmlBaseColor2 = ColorTranslator.ToHtml(BaseMiddleColor)
        HtmlBaseColor3 = ColorTranslator.ToHtml(BaseMiddleColor2)
        HtmlBaseColor4 = ColorTranslator.ToHtml(BaseLightColor)

        'HTMLを作る
        Dim S As String = ""
        S = "<html><head><title>徒然Money.NX集計表</title></head>"
        S = S & "<body>"
        S = S & "<div style='color:" & HtmlBaseColor & "'><b>徒然Money.NX集計表</b></div>"
        S = S & "<table border=1 cellspacing=0 cellpadding=3>"

        '各列名
        S = S & "<tr>"
        ' The header row repeats every grid column's HeaderText. The trailing &nbsp; keeps the
        ' empty header of column 0 and 1 visible.
        For i As Integer = 0 To DataGridView1.ColumnCount - 1
            S = S & "<td align=center bgcolor=#CCCCCC>"
            S = S & DataGridView1.Columns(i).HeaderText & "&nbsp;"
            S = S & "</td>"
        Next
        S = S & "</tr>"

        For j As Integer = 0 To DataGridView1.RowCount - 1

            ' A row whose label and name cells are both empty is treated as a separator row and
            ' given height 2, matching the 1-pixel rows in the grid.
            If DataGridView1(0, j).Value <> "" Or DataGridView1(1, j).Value <> "" Then
                S = S & "<tr>"
            Else
                S = S & "<tr height=2>"
            End If

            For i As Integer = 0 To DataGridView1.ColumnCount - 1   '各列

                Select Case i
                    Case 0
                        ' Alignment follows the grid: column 0 centred, names left-aligned and
                        ' amounts right-aligned. Each cell's background colour is copied from its
                        ' style.
                        S = S & "<td align=center bgcolor=" & HtmlColor(i, j) & ">"
                    Case 1
                        S = S & "<td align=left bgcolor=" & HtmlColor(i, j) & ">"
                    Case Else
                        S = S & "<td align=right bgcolor=" & HtmlColor(i, j) & ">"
                End Select
                If DataGridView1(0, j).Value <> "" Or DataGridView1(1, j).Value <> "" Then
                    ' The trailing &nbsp; keeps empty cells from collapsing. Divider rows leave it
                    ' out so they stay thin.
                    S = S & DataGridView1(i, j).Value & "&nbsp;"
                Else
                    S = S & DataGridView1(i, j).Value
                End If
                S = S & "</td>"

            Next

            S = S & "</tr>"

        Next
        S = S & "</table></body></html>"

        Dim FpPath1 As String = TALNOREL_Path & "temp.htm"                                          'ファイル名の定義
        ' The file is written as Shift_JIS and overwrites the same temp.htm on every export.
        ' Process.Start then opens it with the system's default handler for .htm files.
        Dim sw As New StreamWriter(FpPath1, False, System.Text.Encoding.GetEncoding("Shift_Jis"))    'Shift-JISで書き込む
        sw.Write(S)                                                                             '書き込む
        sw.Close()                                                                              '閉じる

        Try
            System.Diagnostics.Process.Start(FpPath1)                                           '読み込みの実行
        Catch ex As Exception
            MsgBox("何らかの理由によりファイルを開くことができません。" & vbCrLf & FpPath1, MsgBoxStyle.Exclamation, "徒然マネー")
        End Try

    End Sub

    'Htmlの色を変換する
    Private Function HtmlColor(ByVal col As Integer, ByVal row As Integer) As String

        Dim BackColor As Color

        ' Reads the colour set directly on the cell's Style, which is where DataHensyuSub and its
        ' helpers put the row colours.
        BackColor = DataGridView1(col, row).Style.BackColor
        HtmlColor = ColorTranslator.ToHtml(BackColor)

    End Function

    'ツールチップポップアップ表示をする
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter,
        tsRowAdd.MouseEnter, tsBackYY.MouseEnter, tsBackMM.MouseEnter, tsBackDD.MouseEnter,
        tsToday.MouseEnter, tsNextDD.MouseEnter, tsNextMM.MouseEnter, tsNextYY.MouseEnter,
        tsRowDel.MouseEnter, tsPrint.MouseEnter, tsHtml.MouseEnter

        ' Turns off the ToolStrip's own item tooltips and shows the hovered button's ToolTipText
        ' as a balloon tied to the whole ToolStrip. sender is read late-bound through its
        ' tooltiptext property.
        ToolStrip1.ShowItemToolTips = False                      'ノーマルなツールチップを消す
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True  'フキダシ式 

        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    'メニューがうえにある時は
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' When the pointer is over anything other than a button, such as a combo box or empty
        ' space, the standard item tooltips come back and the balloon text is cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True                      'ノーマルなツールチップを元に戻す
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    'ツールチップはみ出し対処
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every balloon is forced to a fixed 500 by 50 size, whatever the length of its text.
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
