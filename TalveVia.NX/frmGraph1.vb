' Shows per-category income or expense totals for one wallet as a grid and a line or bar chart
' over a run of days, months or years that ends at the shared current date Tojitsu. Load restores
' settings and builds the flat category table from xmlRoot, and Shown builds the matching
' check-box tree. After that, most controls start the same chain: DataReadAndSummarySub reads and
' sums the daily files, DgvDisplaySub writes one row per checked tree node, MaxMinComputeSub sets
' the axis range, and the queued Panel1 repaint draws the chart. The category table, the tree's
' pre-order and the rows of the summary tables share one index order, and the grid's period
' columns are the chart's x positions.
Option Explicit On
Imports System.ComponentModel
Namespace TalveVia.NX
Public Class frmGraph1
    ''' <summary>
    ''' Set True only at the end of Shown. Every change handler tests it, so selections made while
    ''' Load and Shown set up the controls do not start reading data before the tree and tables
    ''' exist.
    ''' </summary>
    Dim LoadSw As Boolean = False                   '初期処理が終わるまではTrue
    ''' <summary>
    ''' bTableKey, bTableName and bTableOyaIdx are parallel arrays built by BunruiGetSub in the same
    ''' order as the tree: index 0 is the total, and each top-level category is followed by its
    ''' children.
    ''' </summary>
    Dim bTableKey(0) As String                                  'XML分類テーブル
    Dim bTableName(0) As String                                 'XML分類名の表示用テーブル
    Dim bTableOyaIdx(0) As Integer                              'XML分類テーブルの親要素のインデックス
    ''' <summary>
    ''' Rows follow the category table index. The second dimension is the column offset from the
    ''' start of the range, 0 to 30, which is why the column count is held at 31 or fewer.
    ''' </summary>
    Dim sTable1(0, 30) As Integer                               '集計結果を格納するテーブル (収入)
    Dim sTable2(0, 30) As Integer                               '集計結果を格納するテーブル (支出)
    Dim DataString As String                                    '読み込み文字列格納用
    ''' <summary>
    ''' Index into tsComboBox1: 0 for days, 1 for months, 2 for years. It is only used to restore
    ''' the selection at load.
    ''' </summary>
    Dim YMDtani As Integer                                      '集計単位（年月日）
    ''' <summary>
    ''' Each unit keeps its own column count, restored from and saved to the settings store.
    ''' </summary>
    Dim DDColCount As Integer                                   '列数（日）
    Dim MMColCount As Integer                                   '列数（月）
    Dim YYColCount As Integer                                   '列数（年）
    ''' <summary>
    ''' Number of period columns now shown. The grid has two more: the name column 0 and a
    ''' row-number column at CurColCount + 1.
    ''' </summary>
    Dim CurColCount As Integer                                  '現在の列数
    Private ReadOnly GraphColorTbl() As Color = {Color.Red, Color.Blue, Color.Green, Color.Gray, Color.Black, Color.Magenta, Color.Orange, Color.BlueViolet}
    ''' <summary>
    ''' One use count per GraphColorTbl entry, read and bumped by GraphColor.
    ''' </summary>
    Dim GraphColorCounter() As Integer                          '色テーブルをまんべんなく参照するためのカウンタ
    ''' <summary>
    ''' Fixed pixel widths of the period columns for each unit. The chart uses column 1's width for
    ''' every column, so all period columns share one width.
    ''' </summary>
    Const DDColWidth = 60
    Const MMColWidth = 80
    Const YYColWidth = 100
    ''' <summary>
    ''' Pre-order index of the tree node being written by NodeChecksub. It doubles as the row index
    ''' into sTable1 and sTable2.
    ''' </summary>
    Dim bCtr As Integer
    ''' <summary>
    ''' leftPos, topPos, colWidthSize and rowHeightSize map the chart on Panel1 onto the grid.
    ''' leftPos is the left edge of period column 1 after horizontal scrolling, and the plot area is
    ''' ten bands of rowHeightSize below topPos.
    ''' </summary>
    Dim leftPos As Integer
    Dim topPos As Integer
    Dim colWidthSize As Integer
    Dim rowHeightSize As Single
    ''' <summary>
    ''' Axis top and bottom, set by MaxMinComputeSub. The charts place each value by (MaxValue -
    ''' value) / (MaxValue - MinValue).
    ''' </summary>
    Dim MaxValue As Long
    Dim MinValue As Long

    ''' <summary>
    ''' グラフ表示
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmGraph1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Applies the dark-mode colours to the form and grid, then sets the tree, panel and cell
        ' backgrounds directly when dark mode is on.
        Dim dc As New LorraRia.DarkMode
        Call dc.ControlDarkMode(MdMain.DarkMode, Me, MdMain.BaseMiddleColor, MdMain.BaseMiddleColor2, MdMain.BaseLightColor)
        Call dc.DarkMode_DataGridView_Sub(MdMain.DarkMode, DataGridView1, MdMain.BaseMiddleColor, MdMain.BaseMiddleColor2)
        If MdMain.DarkMode = True Then
            TreeView1.BackColor = MdMain.BaseLightColor
            Panel1.BackColor = MdMain.BaseMiddleColor2
            DataGridView1.DefaultCellStyle.BackColor = MdMain.BaseMiddleColor2
        End If

        'フォームの座標を復元する
        Me.Width = GetSetting(appName:="TalveVia.NX", section:="frmGraph1", key:="meWidth", Me.Size.Width)
        ' GetSetting returns text, which is converted implicitly to the integer properties. The
        ' current size and position serve as defaults when nothing is stored yet.
        Me.Height = GetSetting(appName:="TalveVia.NX", section:="frmGraph1", key:="meHeight", Me.Size.Height)
        Me.Top = GetSetting("TalveVia.NX", "frmGraph1", "meTop", Me.Top)
        Me.Left = GetSetting("TalveVia.NX", "frmGraph1", "meLeft", Me.Left)

        Me.BackColor = MdMain.BaseLightColor
        Me.TabControl1.TabPages(0).BackColor = MdMain.BaseLightColor

        ssLabel1.Text = ""
        ssLabel2.Text = ""
        ' Sized to the colour table and zeroed before Shown builds the tree, so colour assignment
        ' starts at the first colour.
        ReDim GraphColorCounter(GraphColorTbl.GetUpperBound(0))
        Array.Clear(GraphColorCounter, 0, GraphColorCounter.Length)

        ' Read before the combo boxes are filled, because setting SelectedIndex and calling
        ' DataGridViewColumnSub use these values. LoadSw is still False, so the
        ' SelectedIndexChanged handlers do nothing here.
        YMDtani = GetSetting("TalveVia.NX", "frmGraph1", "YMDtani", "0")
        DDColCount = GetSetting("TalveVia.NX", "frmGraph1", "DDColCount", "10")
        MMColCount = GetSetting("TalveVia.NX", "frmGraph1", "MMColCount", "5")
        YYColCount = GetSetting("TalveVia.NX", "frmGraph1", "YYColCount", "3")

        Me.tsComboBox1.Items.Clear()
        Me.tsComboBox1.Items.AddRange({"日単位", "月単位", "年単位"})
        Me.tsComboBox1.SelectedIndex = YMDtani

        Me.tsComboBox2.Items.Clear()
        Me.tsComboBox2.Items.AddRange({"収入", "支出"})
        Me.tsComboBox2.SelectedIndex = 1

        Me.tsComboBox3.Items.Clear()
        Me.tsComboBox3.Items.AddRange({"線を繋げる", "線を繋げない"})
        Me.tsComboBox3.SelectedIndex = 0
        ' The join option only affects the line chart, and the chart type starts as bars, so this
        ' box starts disabled.
        Me.tsComboBox3.Enabled = False

        Me.tsComboBox4.Items.Clear()
        Me.tsComboBox4.Items.AddRange({"折れ線グラフ", "棒グラフ"})
        Me.tsComboBox4.SelectedIndex = 1

        Call DataGridViewCommonSub(Me.DataGridView1)
        ' Runs after tsComboBox1 has a selection, because it picks the column count and widths
        ' from that box's text.
        Call DataGridViewColumnSub()

        topPos = 20
        ' Splits the panel below a 20-pixel top margin and above an 8-pixel bottom margin into ten
        ' bands. A panel 228 pixels tall gives (228 - 20 - 8) / 10 = 20 pixels per band.
        rowHeightSize = (Me.Panel1.Height - topPos - 8) / 10
        ' Columns 0 and 1 always exist, because DataGridViewColumnSub creates CurColCount + 2
        ' columns with CurColCount at least 2.
        leftPos = Me.DataGridView1.Columns(0).Width - Me.DataGridView1.HorizontalScrollingOffset
        colWidthSize = Me.DataGridView1.Columns(1).Width

        '取扱い口座名が定義数を超えていた場合にはテーブルを拡張する。
        If WalletNameTbl.GetUpperBound(0) < WalletSu - 1 Then
            ' ReDim Preserve keeps the existing names and adds slots, so every wallet index below
            ' WalletSu can be read.
            ReDim Preserve WalletNameTbl(WalletSu - 1)
        End If
        Me.TabControl1.TabPages(0).Text = WalletNameTbl(0)
        If WalletSu > 1 Then
            ' One tab per wallet: page 0 is renamed, and pages 1 to WalletSu - 1 are added. The
            ' tab index plus one is the wallet folder number that DataReadAndSummarySub reads.
            For sIdx As Integer = 2 To WalletSu
                Me.TabControl1.TabPages.Add(WalletNameTbl(sIdx - 1))
                Me.TabControl1.TabPages(sIdx - 1).BackColor = MdMain.BaseLightColor
            Next
        End If
        Me.TabControl1.SelectedIndex = CurTabIndex

        ' Builds the category table now. Shown later builds the tree from the same XML in the same
        ' order, which keeps the two indexes aligned.
        Call BunruiGetSub()

    End Sub

    ''' <summary>
    ''' グラフを表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub frmGraph1_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.TreeView1.AllowDrop = True
        Me.TreeView1.Sorted = False
        ' Rebuilding the tree assigns each node a colour through GraphColor. Those colours are
        ' copied into the grid rows and used by the charts.
        Call TreeViewInitDispSub()
        Me.TreeView1.Nodes(0).Expand()
        ' Checks only the total node. This raises AfterCheck, but LoadSw is still False, so
        ' nothing is shown until the calls below.
        Me.TreeView1.Nodes(0).Checked = True
        ' The single SplitContainer1 that holds the grid and chart is moved onto whichever tab
        ' page is selected, rather than copied to each page.
        Me.SplitContainer1.Parent = Me.TabControl1.TabPages(Me.TabControl1.SelectedIndex)
        ' Order matters: the summary tables feed the grid, and the grid feeds MaxMinComputeSub.
        ' DgvDisplaySub only queues a repaint, so the chart is painted after the axis range is
        ' set.
        Call DataReadAndSummarySub()
        Call DgvDisplaySub()
        Call MaxMinComputeSub()
        LoadSw = True
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        ' The chart is drawn only here, so anything that changes it ends with Panel1.Invalidate.
        Call GraphDrawSub(e)
    End Sub

    Private Sub frmGraph1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Call SaveSetting("TalveVia.NX", "frmGraph1", "YMDtani", CStr(tsComboBox1.SelectedIndex))
        ' Size and position are stored only in the normal window state, so a minimized or
        ' maximized window does not overwrite the restored bounds.
        If Me.WindowState = FormWindowState.Normal Then
            SaveSetting("TalveVia.NX", "frmGraph1", "meWidth", Me.Size.Width.ToString)
            SaveSetting("TalveVia.NX", "frmGraph1", "meHeight", Me.Size.Height.ToString)
            SaveSetting("TalveVia.NX", "frmGraph1", "meTop", Me.Top.ToString)
            SaveSetting("TalveVia.NX", "frmGraph1", "meLeft", Me.Left.ToString)
        End If
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsPrint.MouseEnter, _
                                                                                tsRowDel.MouseEnter, _
                                                                                tsRowAdd.MouseEnter, _
                                                                                tsBackYY.MouseEnter, _
                                                                                tsNextYY.MouseEnter, _
                                                                                tsBackMM.MouseEnter, _
                                                                                tsNextMM.MouseEnter, _
                                                                                tsBackDD.MouseEnter, _
                                                                                tsNextDD.MouseEnter, _
                                                                                tsToday.MouseEnter, _
                                                                                tsExit.MouseEnter, _
                                                                                TsReset.MouseEnter
        ' This handler and ToolStrip1_MouseEnter_ToolTip both run for the same buttons.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsPrint.MouseLeave, _
                                                                                tsRowDel.MouseLeave, _
                                                                                tsRowAdd.MouseLeave, _
                                                                                tsBackYY.MouseLeave, _
                                                                                tsNextYY.MouseLeave, _
                                                                                tsBackMM.MouseLeave, _
                                                                                tsNextMM.MouseLeave, _
                                                                                tsBackDD.MouseLeave, _
                                                                                tsNextDD.MouseLeave, _
                                                                                tsToday.MouseLeave, _
                                                                                tsExit.MouseLeave, _
                                                                                TsReset.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Clicks are told apart by item name, so a renamed button no longer matches any case here.
        Select Case e.ClickedItem.Name
            Case "tsExit"           'ウィンドウを閉じる
                Me.Close()
            ' DataGridViewColumnSub disables this button at two columns, so the count cannot drop
            ' below 2 through this path.
            Case "tsRowDel"         '列数を減らす
                Select Case tsComboBox1.Text
                    Case "日単位"
                        DDColCount -= 1
                    Case "月単位"
                        MMColCount -= 1
                    Case "年単位"
                        YYColCount -= 1
                End Select
                ' Rebuilding the columns clears the rows and recomputes CurColCount before the
                ' data is read again for the new range. Only the current unit's count is saved.
                Call DataGridViewColumnSub()
                Call DataReadAndSummarySub()
                Call DgvDisplaySub()
                Call MaxMinComputeSub()
                Call ColumnCountSaveSub()
            ' Disabled at 31 columns, which matches the 31 slots in the second dimension of
            ' sTable1 and sTable2.
            Case "tsRowAdd"         '列数を増やす
                Select Case tsComboBox1.Text
                    Case "日単位"
                        DDColCount += 1
                    Case "月単位"
                        MMColCount += 1
                    Case "年単位"
                        YYColCount += 1
                End Select
                Call DataGridViewColumnSub()
                Call DataReadAndSummarySub()
                Call DgvDisplaySub()
                Call MaxMinComputeSub()
                Call ColumnCountSaveSub()
            Case "tsNextDD"         '翌日へ進む
                ' Moving Tojitsu shifts the whole range, because every range and header is
                ' computed backward from it, so the columns need no rebuild.
                Tojitsu = Tojitsu.AddDays(1)
                Call DataReadAndSummarySub()
                Call DgvDisplaySub()
                Call MaxMinComputeSub()
            Case "tsBackDD"         '前日へ戻る
                Tojitsu = Tojitsu.AddDays(-1)
                Call DataReadAndSummarySub()
                Call DgvDisplaySub()
                Call MaxMinComputeSub()
            Case "tsNextMM"         '翌月へ進む
                Tojitsu = Tojitsu.AddMonths(1)
                Call DataReadAndSummarySub()
                Call DgvDisplaySub()
                Call MaxMinComputeSub()
            Case "tsBackMM"         '前月へ戻る
                Tojitsu = Tojitsu.AddMonths(-1)
                Call DataReadAndSummarySub()
                Call DgvDisplaySub()
                Call MaxMinComputeSub()
            Case "tsNextYY"         '翌年へ進む
                Tojitsu = Tojitsu.AddYears(1)
                Call DataReadAndSummarySub()
                Call DgvDisplaySub()
                Call MaxMinComputeSub()
            Case "tsBackYY"         '前年へ戻る
                Tojitsu = Tojitsu.AddYears(-1)
                Call DataReadAndSummarySub()
                Call DgvDisplaySub()
                Call MaxMinComputeSub()
            Case "tsToday"          '当日
                Tojitsu = DateAndTime.Today
                Call DataReadAndSummarySub()
                Call DgvDisplaySub()
                Call MaxMinComputeSub()
            Case "TsReset"
                ' Unchecks every node through TreeviewCheckResetSub. Each unchecking goes through
                ' AfterCheck, which rebuilds the grid and the axis range.
                Call TreeviewCheckResetSub(Me.TreeView1.Nodes(0))
            Case "tsPrint"
                ' tsPrint stays checked while the capture and the modal print dialog run, and is
                ' cleared afterwards.
                Me.tsPrint.Checked = True
                Call CaptureScreen(Me)
                ' The print form receives HardCopyImage after CaptureScreen runs. Today's date is
                ' formatted and parsed back, which leaves no time of day.
                Dim sf As New TALNOREL_PhotoPrint.NX.frmSinglePrint With {.cmdImgTypePro = TALNOREL_PhotoPrint.NX.frmSinglePrint.ImgType.ImageData, _
                                                                      .cmdImageDataPro = HardCopyImage, _
                                                                      .cmdDatePro = CDate(DateAndTime.Today.ToString("yyyy/MM/dd")), _
                                                                      .cmdCommentDataPro = ""}
                sf.ShowDialog()
                sf.Dispose()
                Me.tsPrint.Checked = False
        End Select

    End Sub

    Private Sub frmGraph1_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tab changes made before setup ends, including the one set in Load, are ignored.
        If LoadSw = True Then
            ' Writing the index back keeps MdMain.CurTabIndex, which Load uses as the starting
            ' tab, in step with the user's choice.
            MdMain.CurTabIndex = Me.TabControl1.SelectedIndex
            Me.SplitContainer1.Parent = Me.TabControl1.TabPages(Me.TabControl1.SelectedIndex)
            Call DataReadAndSummarySub()
            Call DgvDisplaySub()
            Call MaxMinComputeSub()
        End If
    End Sub
    Private Sub tsComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsComboBox1.SelectedIndexChanged
        If LoadSw = True Then
            ' A new unit changes the column widths, so leftPos and colWidthSize are read again
            ' from the rebuilt columns before the data is re-read.
            Call DataGridViewColumnSub()
            leftPos = Me.DataGridView1.Columns(0).Width - Me.DataGridView1.HorizontalScrollingOffset
            colWidthSize = Me.DataGridView1.Columns(1).Width
            Call DataReadAndSummarySub()
            Call DgvDisplaySub()
            Call MaxMinComputeSub()
        End If
    End Sub

    Private Sub tsComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsComboBox2.SelectedIndexChanged
        If LoadSw = True Then
            ' Income and expense are both already summed in sTable1 and sTable2, so switching only
            ' rewrites the grid.
            Call DgvDisplaySub()
            Call MaxMinComputeSub()
        End If
    End Sub

    Private Sub tsComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsComboBox3.SelectedIndexChanged
        If LoadSw = True Then
            ' The line-joining option only changes painting, so no data is read again.
            Me.Panel1.Invalidate()
        End If
    End Sub

    Private Sub tsComboBox4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tsComboBox4.SelectedIndexChanged
        If LoadSw = True Then
            ' The join option is enabled only for the line chart, index 0.
            Me.tsComboBox3.Enabled = IIf(Me.tsComboBox4.SelectedIndex = 0, True, False)
            Me.Panel1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' 分類ツリーを変更した場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub TreeView1_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterCheck
        ' The grid is rebuilt from the existing tables, because every category is summed no matter
        ' which nodes are checked.
        Me.TreeView1.SelectedNode = Nothing
        If LoadSw = True Then
            Call DgvDisplaySub()
            Call MaxMinComputeSub()
        End If
    End Sub

    ''' <summary>
    ''' 最大最小金額を計算する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MaxMinComputeSub()
        ' Both start outside any amount, so the first cell replaces them. With no grid rows they
        ' keep these values and the rounding below is skipped, which leaves MaxValue at -1, so no
        ' axis labels are drawn.
        MaxValue = -1
        MinValue = 9999999999

        ' The grid indexer takes (column, row), so the outer loop runs over columns from 1 to the
        ' last and the inner loop over rows. Blank cells count as 0.
        For Rows As Integer = 1 To DataGridView1.ColumnCount - 1
            For Cols As Integer = 0 To DataGridView1.RowCount - 1
                Dim tmpValue As Integer = 0
                If DataGridView1(Rows, Cols).Value <> "" Then
                    ' Cells hold the comma-formatted text written by DGViewSetSub, which is turned
                    ' back into a number here.
                    tmpValue = CLng(DataGridView1(Rows, Cols).Value)
                End If
                If MaxValue < tmpValue Then
                    MaxValue = tmpValue
                End If
                If MinValue > tmpValue Then
                    MinValue = tmpValue
                End If
            Next
        Next
        If MaxValue >= 0 Then
            ' Rounds the maximum up to the next value with two leading significant digits.
            If MaxValue < 100 Then
                MaxValue = 100
            Else
                Dim tmpMaxS As String = MaxValue.ToString
                ' Example: 34567 gives 34 + 1 = 35, padded to 5 characters, which is 35000. 99123
                ' gives 100, padded to 5 + 3 - 2 = 6 characters, which is 100000; the extra length
                ' covers the carry to three digits.
                Dim tmpMaxV As String = (CInt(tmpMaxS.Substring(0, 2)) + 1).ToString
                MaxValue = CLng(tmpMaxV.PadRight(tmpMaxS.Length + tmpMaxV.Length - 2, "0"))
            End If
            ' A minimum below 100 becomes 0.
            If MinValue < 100 Then
                MinValue = 0
            Else
                Dim tmpMinS As String = MinValue.ToString
                Dim tmpMinV As String = tmpMinS.Substring(0, 2)
                ' Cuts the minimum to its first two digits, so 34567 becomes 34000. Blank cells
                ' count as 0, so the minimum is 0 whenever any scanned cell is blank.
                MinValue = CLng(tmpMinV.PadRight(tmpMinS.Length, "0"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' 縦方向のスプリッタバーが動いた場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        ' The chart's horizontal extent follows the grid columns, which move with this splitter,
        ' so the chart is redrawn.
        Me.Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' 横方向のスプリッタバーが動いた場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub SplitContainer2_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer2.SplitterMoved
        ' The panel height changes with this splitter, so the band height is recomputed with the
        ' same margins as in Load.
        rowHeightSize = (Panel1.Height - topPos - 8) / 10
        Me.Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' DataGridView1を横スクロールした場合
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub DataGridView1_Scroll(sender As Object, e As ScrollEventArgs) Handles DataGridView1.Scroll
        ' Keeps the chart's columns under the grid's columns while the grid scrolls sideways.
        leftPos = Me.DataGridView1.Columns(0).Width - Me.DataGridView1.HorizontalScrollingOffset
        Me.Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' 分類ツリーを再構築して表示する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TreeViewInitDispSub()
        ' Clearing the image list and the nodes makes this a full rebuild.
        Me.TreeView1.ImageList = Nothing
        Me.TreeView1.Nodes.Clear()
        Dim w As New TreeNode
        w.ImageIndex = 0
        w.SelectedImageIndex = 1
        w.Text = "合計"
        ' Tags mark the node kind: Root for the total, 科目 plus the key for top-level categories,
        ' and 理由 plus the key for their children. The display and summary code go by node order,
        ' not by these tags.
        w.Tag = "Root"
        w.ForeColor = GraphColor()
        Me.TreeView1.Nodes.Add(w)

        Try
            ' Top-level elements are those with an empty 親key attribute. Each is followed straight
            ' away by its children, which gives the same order BunruiGetSub uses for the category
            ' table.
            For Each xe As Xml.XmlElement In MdMain.xmlRoot.ChildNodes
                If xe.GetAttributeNode("親key").Value = "" Then
                    Dim w1 As New TreeNode
                    w1.ImageIndex = 0
                    w1.SelectedImageIndex = 1
                    w1.Text = xe.InnerText
                    w1.Tag = "科目" & xe.GetAttributeNode("key").Value
                    w1.ForeColor = GraphColor()
                    w.Nodes.Add(w1)
                    Call TreeExtendSub(xe.GetAttributeNode("key").Value, w1)
                    w1 = Nothing
                End If
            Next
        Catch ex As Exception
            ' Any failure, such as an element without a 親key or key attribute, is reported, and
            ' the tree keeps the nodes added so far.
            MsgBox("分類の読み込みで異常が発生しました", MsgBoxStyle.Critical, "徒然マネー")
        End Try
    End Sub

    ''' <summary>
    ''' Adds one level of child nodes for the given parent key by scanning all elements of xmlRoot.
    ''' Grandchildren are not added, matching the two category levels in BunruiGetSub.
    ''' </summary>
    Private Sub TreeExtendSub(key As String, nd As TreeNode)
        For Each xe As Xml.XmlElement In MdMain.xmlRoot.ChildNodes
            If xe.GetAttributeNode("親key").Value = key Then
                Dim w As New TreeNode
                w.ImageIndex = 2
                w.SelectedImageIndex = 2
                w.Text = xe.InnerText
                w.Tag = "理由" & xe.GetAttributeNode("key").Value
                ' Each node takes the next colour from GraphColor, so colours follow tree order.
                w.ForeColor = GraphColor()
                nd.Nodes.Add(w)
                w = Nothing
            End If
        Next
    End Sub

    ''' <summary>
    ''' データグリッドビューのプロパティを設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DataGridViewCommonSub(ByRef DataGridView As DataGridView)
        'Font MS UI Gothic

        DataGridView.EnableHeadersVisualStyles = False                                 'Windowsの視覚効果を無効にする
        DataGridView.RowHeadersVisible = False                                         '行見出しは幅０なので非表示
        DataGridView.ColumnHeadersVisible = True
        DataGridView.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        DataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView.ColumnHeadersHeight = 16
        DataGridView.ColumnHeadersDefaultCellStyle.Font = New Font("MS UI Gothic", 9.0)
        DataGridView.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Fill applies only to columns left in the default mode. DataGridViewColumnSub switches
        ' each column to a fixed width, which the chart relies on.
        DataGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        DataGridView.RowTemplate.Height = 16
        DataGridView.BorderStyle = BorderStyle.FixedSingle
        DataGridView.CellBorderStyle = DataGridViewCellBorderStyle.Single              '一重線
        DataGridView.AllowUserToResizeColumns = False
        DataGridView.AllowUserToResizeRows = False
        DataGridView.Margin = New System.Windows.Forms.Padding(0, 0, 0, 0)    '表の外枠との隙間
        DataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect            '行選択枠で選択する
        DataGridView.MultiSelect = False
        DataGridView.ScrollBars = ScrollBars.Both                                   '不要なスクロールバーを非表示
        DataGridView.RowsDefaultCellStyle.Font = New Font("MS UI Gothic", 9.0)
        DataGridView.ShowCellToolTips = False
        DataGridView.AllowDrop = False
        DataGridView.BackgroundColor = IIf(MdMain.DarkMode, MdMain.BaseMiddleColor2, Color.White)
        DataGridView.AllowUserToAddRows = False
        DataGridView.ShowCellToolTips = False
        ' Read-only and without a new-row line, so every row in the grid comes from DGViewSetSub.
        DataGridView.ReadOnly = True
    End Sub

    ''' <summary>
    ''' 列数を設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DataGridViewColumnSub()
        ' Chooses the column count for the unit and enables only the navigation steps at least as
        ' coarse as the unit. Days allow all steps, months drop the day steps, and years keep only
        ' the year steps.
        Select Case Me.tsComboBox1.Text
            Case "日単位"
                CurColCount = DDColCount
                tsNextDD.Enabled = True             '日送り使用可
                tsBackDD.Enabled = True             '日戻し使用可
                tsNextMM.Enabled = True             '月送り使用可
                tsBackMM.Enabled = True             '月戻し使用可
                tsNextYY.Enabled = True             '年送り使用可
                tsBackYY.Enabled = True             '年戻し使用可
            Case "月単位"
                CurColCount = MMColCount
                tsNextDD.Enabled = False            '日送り使用不可
                tsBackDD.Enabled = False            '日戻し使用不可
                tsNextMM.Enabled = True             '月送り使用可
                tsBackMM.Enabled = True             '月戻し使用可
                tsNextYY.Enabled = True             '年送り使用可
                tsBackYY.Enabled = True             '年戻し使用可
            Case "年単位"
                CurColCount = YYColCount
                tsNextDD.Enabled = False            '日送り使用不可
                tsBackDD.Enabled = False            '日戻し使用不可
                tsNextMM.Enabled = False            '月送り使用不可
                tsBackMM.Enabled = False            '月戻し使用不可
                tsNextYY.Enabled = True             '年送り使用可
                tsBackYY.Enabled = True             '年戻し使用可
        End Select
        ' The 2 to 31 bounds are enforced only by disabling these buttons. 31 matches the column
        ' slots in the summary tables.
        tsRowDel.Enabled = IIf(CurColCount <= 2, False, True)
        tsRowAdd.Enabled = IIf(CurColCount >= 31, False, True)

        ' One name column, CurColCount period columns and a trailing row-number column.
        Me.DataGridView1.ColumnCount = CurColCount + 2
        Me.ssLabel2.Text = "現在の列数:" & CurColCount

        For optIdx As Integer = 0 To Me.DataGridView1.ColumnCount - 1
            Me.DataGridView1.Columns(optIdx).SortMode = Windows.Forms.DataGridViewColumnSortMode.NotSortable   'ヘッダークリックでのソートを禁止
        Next
        ' The rows are cleared because the column set changed. Callers refill them through
        ' DgvDisplaySub.
        Me.DataGridView1.Rows.Clear()
        Me.DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        Me.DataGridView1.Columns(0).Width = 70
        Me.DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.DataGridView1.Columns(0).HeaderCell.Value = ""

        ' Period columns get the unit's fixed width and right alignment for amounts.
        For idx As Integer = 1 To CurColCount
            Me.DataGridView1.Columns(idx).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
            Select Case Me.tsComboBox1.Text
                Case "日単位"
                    Me.DataGridView1.Columns(idx).Width = DDColWidth
                Case "月単位"
                    Me.DataGridView1.Columns(idx).Width = MMColWidth
                Case "年単位"
                    Me.DataGridView1.Columns(idx).Width = YYColWidth
            End Select
            Me.DataGridView1.Columns(idx).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next

        Me.DataGridView1.Columns(CurColCount + 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        Me.DataGridView1.Columns(CurColCount + 1).Width = 70
        Me.DataGridView1.Columns(CurColCount + 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.DataGridView1.Columns(CurColCount + 1).HeaderCell.Value = ""

        DataGridView1.ClearSelection()

    End Sub

    ''' <summary>
    ''' レジストリに列数を書き込む
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ColumnCountSaveSub()
        ' Saves only the count for the selected unit, the only one the row buttons can have
        ' changed.
        Select Case tsComboBox1.Text
            Case "日単位"
                Call SaveSetting("TalveVia.NX", "frmGraph1", "DDColCount", DDColCount.ToString)
            Case "月単位"
                Call SaveSetting("TalveVia.NX", "frmGraph1", "MMColCount", MMColCount.ToString)
            Case "年単位"
                Call SaveSetting("TalveVia.NX", "frmGraph1", "YYColCount", YYColCount.ToString)
        End Select
    End Sub

    ''' <summary>
    ''' 書き出し用の一覧データを作成する　分類切り替え時にコール
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BunruiGetSub()

        '分類集計
        bTableKey(0) = ""
        ' Index 0 is the grand total with an empty key. Its parent index of 0 points to itself.
        bTableName(0) = "合計"
        bTableOyaIdx(0) = 0
        ' Example: a top-level A with children a1 and a2, then B with child b1, gives indexes 0
        ' total, 1 A, 2 a1, 3 a2, 4 B, 5 b1. The parent index is 1 for a1 and a2 and 4 for b1.
        Dim tsIdx As Integer = 0
        Try
            For Each xe1 As Xml.XmlElement In MdMain.xmlRoot.ChildNodes
                If xe1.GetAttributeNode("親key").Value = "" Then
                    tsIdx += 1
                    ' All three arrays grow by one slot per category with ReDim Preserve, so they
                    ' stay the same length.
                    ReDim Preserve bTableKey(tsIdx)
                    ReDim Preserve bTableName(tsIdx)
                    ReDim Preserve bTableOyaIdx(tsIdx)
                    bTableKey(tsIdx) = xe1.GetAttributeNode("key").Value
                    bTableName(tsIdx) = xe1.InnerText
                    ' Top-level categories get parent index -1; only children carry a real parent
                    ' index.
                    bTableOyaIdx(tsIdx) = -1
                    Dim tmp1 As Integer = tsIdx
                    For Each xe2 As Xml.XmlElement In MdMain.xmlRoot.ChildNodes
                        If xe2.GetAttributeNode("親key").Value = xe1.GetAttributeNode("key").Value Then
                            tsIdx += 1
                            ReDim Preserve bTableKey(tsIdx)
                            ReDim Preserve bTableName(tsIdx)
                            ReDim Preserve bTableOyaIdx(tsIdx)
                            bTableKey(tsIdx) = xe2.GetAttributeNode("key").Value
                            ' Children's display names are indented with three spaces.
                            bTableName(tsIdx) = "   " & xe2.InnerText
                            bTableOyaIdx(tsIdx) = tmp1
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            ' On failure, the table keeps the entries added before the error.
            MsgBox("分類の読み込みで異常が発生しました", MsgBoxStyle.Critical, "徒然マネー")
        End Try

    End Sub

    ''' <summary>
    ''' 集計処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DataReadAndSummarySub()

        Dim FromDate As Date
        Dim EndDate As Date
        Dim tmp4 As Integer
        Dim tmp5 As Integer
        ' The range ends at the current date's day, month or year and reaches back CurColCount
        ' units. With 5 month columns, it runs from the first day of the month four months back to
        ' the last day of the current month.
        Select Case Me.tsComboBox1.Text
            Case "日単位"
                FromDate = Tojitsu.AddDays(1 - CurColCount)
                EndDate = Tojitsu
            Case "月単位"
                ' Month and year starts are built as text and converted implicitly to Date.
                FromDate = Tojitsu.AddMonths(1 - CurColCount).ToString("yyyy/MM") & "/01"
                ' The last day of the month is the first day of the next month minus one day.
                EndDate = CDate(Tojitsu.AddMonths(1).ToString("yyyy/MM") & "/01").AddDays(-1)
            Case "年単位"
                FromDate = Tojitsu.AddYears(1 - CurColCount).ToString("yyyy") & "/01/01"
                EndDate = Tojitsu.ToString("yyyy") & "/12/31"
        End Select

        ' Every read gets fresh, zeroed tables sized to the category table and the 31 column
        ' slots.
        ReDim sTable1(bTableKey.GetUpperBound(0), 30)
        ReDim sTable2(bTableKey.GetUpperBound(0), 30)

        Dim tsDate As Date = FromDate
        ' Visits every day in the range, even in month and year mode; days without a file are
        ' skipped.
        Do While tsDate <= EndDate            '読み込み範囲で以下を繰り返す

            Dim lfilename As String = tsDate.ToString("yyyyMMdd")
            ' Files are read from MoneyFolderPath\walletN\yyyyMM\yyyyMMdd.dat, where N is the
            ' selected tab index plus one.
            Dim FName As String = MoneyFolderPath & "\wallet" & (TabControl1.SelectedIndex + 1).ToString & "\" & lfilename.Substring(0, 6) & "\" & lfilename & ".dat"
            If IO.File.Exists(FName) = True Then
                ' cryptSub is given the file path and DataString, and DataString is then read as
                ' that day's text.
                cryptSub(FName, DataString)
                If DataString <> "" Then
                    ' Lines are split on LF and fields on tab. Only lines with exactly five fields
                    ' are counted: field 0 is the category key, field 2 is income and field 3 is
                    ' expense.
                    Dim tsArray() As String = DataString.Split(Chr(10))
                    For idx As Integer = 0 To tsArray.GetUpperBound(0)
                        Dim tsArray2() As String = tsArray(idx).Split(Chr(9))
                        If tsArray2.GetUpperBound(0) = 4 Then
                            Dim tmp1 As Integer = CInt(tsArray2(2))
                            Dim tmp2 As Integer = CInt(tsArray2(3))
                            ' Array.IndexOf gives the category row, or -1 for a key not in the
                            ' table; such lines are skipped.
                            Dim tmp3 As Integer = Array.IndexOf(bTableKey, tsArray2(0))
                            If tmp3 <> -1 Then
                                Select Case Me.tsComboBox1.Text
                                    Case "日単位"
                                        ' The column offset counts unit boundaries from the range
                                        ' start. In year mode, a day in the last year of a 3-year
                                        ' range gives a DateDiff of 2.
                                        tmp4 = DateAndTime.DateDiff(DateInterval.Day, FromDate, tsDate)
                                        tmp5 = bTableOyaIdx(tmp3)
                                    Case "月単位"
                                        tmp4 = DateAndTime.DateDiff(DateInterval.Month, FromDate, tsDate)
                                        tmp5 = bTableOyaIdx(tmp3)
                                    Case "年単位"
                                        tmp4 = DateAndTime.DateDiff(DateInterval.Year, FromDate, tsDate)
                                        tmp5 = bTableOyaIdx(tmp3)
                                End Select
                                ' Each amount is added to the total row, to its own row and to the
                                ' row at its parent index, so a child's amount also appears in its
                                ' top-level category.
                                sTable1(0, tmp4) += tmp1
                                sTable1(tmp3, tmp4) += tmp1
                                sTable1(tmp5, tmp4) += tmp1
                                sTable2(0, tmp4) += tmp2
                                sTable2(tmp3, tmp4) += tmp2
                                sTable2(tmp5, tmp4) += tmp2
                            End If
                        End If
                    Next
                End If
            End If
            tsDate = tsDate.AddDays(1)
        Loop

    End Sub

    ''' <summary>
    ''' データグリッドビューにデータを書き込む メイン
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DgvDisplaySub()

        ssLabel1.Text = "当日：" & Tojitsu

        For colCtr As Integer = 1 To CurColCount        '列タイトルを作成
            Select Case Me.tsComboBox1.Text
                Case "日単位"
                    ' Headers count back from Tojitsu, so the last period column is the current
                    ' day, month or year. With 10 day columns, column 1 shows nine days earlier.
                    Me.DataGridView1.Columns(colCtr).HeaderText = Tojitsu.AddDays(colCtr - CurColCount).ToString("yy/MM/dd")
                Case "月単位"
                    Me.DataGridView1.Columns(colCtr).HeaderText = Tojitsu.AddMonths(colCtr - CurColCount).ToString("yyyy/MM")
                Case "年単位"
                    Me.DataGridView1.Columns(colCtr).HeaderText = Tojitsu.AddYears(colCtr - CurColCount).ToString("yyyy")
            End Select
        Next

        Me.DataGridView1.Rows.Clear()
        ' Starts at -1, so the first node visited, the total, gets index 0.
        bCtr = -1

        ' Walks the whole tree in pre-order and writes a row for each checked node.
        NodeChecksub(Me.TreeView1.Nodes(0))
        DataGridView1.ClearSelection()

        ' Only queues the chart repaint. Every caller runs MaxMinComputeSub after this, and that
        ' happens before the paint.
        Panel1.Invalidate()

    End Sub

    ''' <summary>
    ''' データグリッドビューにデータを書き込むサブ それぞれの行を書き込む
    ''' </summary>
    ''' <param name="tn">ツリーノード</param>
    ''' <remarks></remarks>
    Private Sub NodeChecksub(ByRef tn As TreeNode)
        ' Pre-order walk that uses recursion to descend and a loop to cross siblings. It visits a
        ' node, descends to its first child if there is one, otherwise moves across the siblings,
        ' and after the last sibling continues with the parent's next sibling. This climbs one
        ' level, which covers the root and the two category levels built by TreeViewInitDispSub.
        If tn Is Nothing Then
            Exit Sub
        End If

        ' bCtr counts every visited node, checked or not, so it stays equal to the node's index in
        ' the category table.
        bCtr += 1
        Call DGViewSetSub(tn)
        If tn.GetNodeCount(False) > 0 Then
            NodeChecksub(tn.FirstNode)
            Exit Sub
        End If

SIBLING:
        If Not tn.NextNode Is Nothing Then
            tn = tn.NextNode
            bCtr += 1
            Call DGViewSetSub(tn)
            If tn.GetNodeCount(False) > 0 Then
                NodeChecksub(tn.FirstNode)
                Exit Sub
            End If
            GoTo SIBLING
        End If

        ' After the last child of the last top-level category, the parent's next node is Nothing,
        ' and the walk ends at the check above.
        NodeChecksub(tn.Parent.NextNode)

    End Sub

    Private Sub DGViewSetSub(ByRef tn As TreeNode)
        ' An unchecked node adds no row, but the caller still uses up its bCtr index.
        If tn.Checked = True Then
            Dim n As Integer = Me.DataGridView1.Rows.Add(1)
            Me.DataGridView1(0, n).Value = tn.Text
            ' The row's text colour is the node's colour, and the chart code takes each series'
            ' colour from this cell.
            Me.DataGridView1(0, n).Style.ForeColor = tn.ForeColor
            ' The last column holds the 1-based position of the new row.
            Me.DataGridView1(CurColCount + 1, n).Value = Me.DataGridView1.RowCount.ToString
            Me.DataGridView1(CurColCount + 1, n).Style.ForeColor = tn.ForeColor
            For tIdx As Integer = 0 To CurColCount - 1
                If Me.tsComboBox2.Text = "支出" Then
                    ' Zero totals are left blank, and the charts treat a blank as no data point.
                    Me.DataGridView1(tIdx + 1, n).Value = IIf(sTable2(bCtr, tIdx) = 0, "", sTable2(bCtr, tIdx).ToString("####,###,###"))
                Else
                    Me.DataGridView1(tIdx + 1, n).Value = IIf(sTable1(bCtr, tIdx) = 0, "", sTable1(bCtr, tIdx).ToString("####,###,###"))
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns the first colour with the lowest use count and bumps that count, so from zeroed
    ''' counters it cycles through the eight colours in table order, and the ninth call gives Red
    ''' again. Black is returned only if every count has reached 999.
    ''' </summary>
    Private Function GraphColor() As Color
        '色取得関数 戻り値は色
        Dim minVal As Integer = 999
        For idx As Integer = 0 To GraphColorCounter.GetUpperBound(0)
            If minVal > GraphColorCounter(idx) Then
                minVal = GraphColorCounter(idx)
            End If
        Next
        For idx As Integer = 0 To GraphColorCounter.GetUpperBound(0)
            If minVal = GraphColorCounter(idx) Then
                GraphColorCounter(idx) += 1
                Return GraphColorTbl(idx)
            End If
        Next
        Return Color.Black
    End Function

    ''' <summary>
    ''' ツリーでチェックされている項目をチェックを外す再帰関数
    ''' </summary>
    ''' <param name="tn">ツリー要素</param>
    ''' <remarks></remarks>
    Private Sub TreeviewCheckResetSub(ByRef tn As TreeNode)
        ' Same pre-order walk as NodeChecksub, but it clears each node's check box instead of
        ' writing rows.
        If tn Is Nothing Then
            Exit Sub
        End If
        tn.Checked = False
        If tn.GetNodeCount(False) > 0 Then
            TreeviewCheckResetSub(tn.FirstNode)
            Exit Sub
        End If

SIBLING:
        If Not tn.NextNode Is Nothing Then
            tn = tn.NextNode
            tn.Checked = False
            If tn.GetNodeCount(False) > 0 Then
                TreeviewCheckResetSub(tn.FirstNode)
                Exit Sub
            End If
            GoTo SIBLING
        End If

        TreeviewCheckResetSub(tn.Parent.NextNode)

    End Sub

    ''' <summary>
    ''' 再描画時にグラフを描く
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub GraphDrawSub(ByRef e As System.Windows.Forms.PaintEventArgs)
        Dim dc As Graphics = e.Graphics
        ' The pen, font and brush are created for each paint and disposed at the end.
        Dim p As Pen = New Pen(If(DarkMode, Color.Silver, Color.DimGray), 1)
        Dim fontInfo As Font = New Font("MS UI Gothic", 9)
        Dim sb As SolidBrush = New SolidBrush(IIf(DarkMode, Color.Silver, Color.Black))

        ' 横線を描く
        For idx As Integer = 0 To 10
            ' Eleven horizontal lines bound the ten bands. The grid spans CurColCount columns of
            ' colWidthSize, starting at leftPos.
            dc.DrawLine(p, leftPos, topPos + idx * rowHeightSize, leftPos + colWidthSize * CurColCount, topPos + idx * rowHeightSize)
        Next

        ' 縦線を描く
        For idx As Integer = 0 To CurColCount
            dc.DrawLine(p, leftPos + idx * colWidthSize, topPos, leftPos + idx * colWidthSize, topPos + rowHeightSize * 10)
        Next

        ' 縦軸の数値を描く
        If MaxValue > 0 Then
            For idx As Integer = 0 To 10
                ' Labels step down from MaxValue to MinValue in ten equal steps; with 35000 and 0,
                ' each step is 3500.
                Dim divStep As Double = (MaxValue - MinValue) / 10
                Dim tmpValue As String = ((MaxValue - idx * divStep).ToString("###,###,###"))
                ' Each value is printed on the left, in the 63 pixels before the first period
                ' column, and again to the right of the last column. The -6 lifts the text so it
                ' sits across its line.
                dc.DrawString(tmpValue.PadLeft(12), fontInfo, sb, leftPos - 63, topPos + idx * rowHeightSize - 6)
                dc.DrawString(tmpValue, fontInfo, sb, leftPos + colWidthSize * CurColCount + 4, topPos + idx * rowHeightSize - 6)
            Next
        End If

        ' データの個数分だけグラフを描く
        For idx As Integer = 0 To Me.DataGridView1.RowCount - 1
            If Me.tsComboBox4.SelectedIndex = 0 Then
                Call LineChartDrawSub(dc, idx)
            Else
                Call BarChartDrawSub(dc, idx)
            End If
        Next
        dc.Dispose()
        p.Dispose()
        fontInfo.Dispose()
        sb.Dispose()

    End Sub

    ''' <summary>
    ''' 折れ線グラフを書く
    ''' </summary>
    ''' <param name="gr">Graphicsクラス</param>
    ''' <param name="row">対象データグリッドビューの行オフセット</param>
    ''' <remarks></remarks>
    Private Sub LineChartDrawSub(ByRef gr As Graphics, ByRef row As Integer)

        Dim p As New Pen(Me.DataGridView1(0, row).Style.ForeColor, 1)
        ' Points is indexed by period column from 1. A column without a value keeps the default
        ' Point, and the checks below compare against Nothing to mean no value.
        Dim Points() As Point = Nothing                           'データのプロット座標
        Dim tsPoints() As Point = Nothing                         '折れ線の描画座標

        ' データの座標を求める
        For dataidx As Integer = 1 To DataGridView1.ColumnCount - 2
            ReDim Preserve Points(dataidx)
            Points(dataidx) = New Point
            If Me.DataGridView1(dataidx, row).Value <> "" Then      '値有りの場合
                ' X is the centre of the period column. Y puts MaxValue at topPos and MinValue at
                ' the bottom line; with 35000 and 0, a value of 17500 lands five bands down.
                Dim tmpX As Integer = CInt(leftPos + Me.DataGridView1.Columns(1).Width / 2 + (dataidx - 1) * colWidthSize)
                Dim tmpY As Integer = CInt(topPos + rowHeightSize * 10 * CSng((MaxValue - Me.DataGridView1(dataidx, row).Value) / (MaxValue - MinValue)))
                ' Stored 3 pixels up and left as the corner of the 6 by 6 marker. The line code
                ' adds the 3 back to reach the centre.
                Points(dataidx) = New Point(tmpX - 3, tmpY - 3)
            End If
        Next
        ' データの座標に小さい四角を描く
        For dataidx As Integer = 1 To DataGridView1.ColumnCount - 2
            If Points(dataidx) <> Nothing Then
                gr.DrawRectangle(p, New Rectangle(Points(dataidx), New Size(6, 6)))
            End If
        Next

        ' データの座標に線を描く
        Select Case tsComboBox3.SelectedIndex
            ' Joins all valued points in order, bridging columns without values. DrawLines is
            ' called only with two or more points.
            Case 0          '線を繋げる
                Dim ctr As Integer = 0
                For lineidx As Integer = 1 To DataGridView1.ColumnCount - 2
                    If Points(lineidx) <> Nothing Then
                        ReDim Preserve tsPoints(ctr)
                        tsPoints(ctr) = New Point(Points(lineidx).X + 3, Points(lineidx).Y + 3)
                        ctr += 1
                    End If
                Next
                If ctr >= 2 Then
                    ReDim Preserve tsPoints(ctr - 1)
                    gr.DrawLines(p, tsPoints)
                End If

            ' Joins only neighbouring columns that both have values, so a blank column breaks the
            ' line.
            Case 1          '線を繋げない
                For lineidx As Integer = 1 To DataGridView1.ColumnCount - 3
                    If Points(lineidx) <> Nothing And Points(lineidx + 1) <> Nothing Then
                        gr.DrawLine(p, New Point(Points(lineidx).X + 3, Points(lineidx).Y + 3), New Point(Points(lineidx + 1).X + 3, Points(lineidx + 1).Y + 3))
                    End If
                Next

        End Select

        p.Dispose()

    End Sub

    ''' <summary>
    ''' 棒グラフを書く
    ''' </summary>
    ''' <param name="gr">Graphicsクラス</param>
    ''' <param name="row">対象データグリッドビューの行オフセット</param>
    ''' <remarks></remarks>
    Private Sub BarChartDrawSub(ByRef gr As Graphics, ByRef row As Integer)

        Dim p As New Pen(Me.DataGridView1(0, row).Style.ForeColor, 1)
        Dim sb As New SolidBrush(Me.DataGridView1(0, row).Style.ForeColor)
        Dim margin1 As Integer = 4
        Dim margin2 As Integer = 4
        ' Each period column is split into one slot per grid row inside 4-pixel margins. A
        ' 60-pixel column with 4 rows gives (60 - 4 - 4) / 4 = 13 pixels per bar.
        Dim barWidth As Integer = CInt((Me.DataGridView1.Columns(1).Width - margin1 - margin2) / Me.DataGridView1.RowCount)
        ' With more rows than pixels, the width rounds to 0 and no bars are drawn.
        If barWidth > 0 Then
            For dataidx As Integer = 1 To DataGridView1.ColumnCount - 2
                If Me.DataGridView1(dataidx, row).Value <> "" Then
                    ' The row index picks the slot, so row 2 starts 4 + 26 pixels into its column
                    ' and the series sit side by side.
                    Dim tmpX As Integer = leftPos + (dataidx - 1) * colWidthSize + margin1 + (row * barWidth)
                    Dim tmpY As Integer = CInt(topPos + rowHeightSize * 10 * CSng(MaxValue - Me.DataGridView1(dataidx, row).Value) / (MaxValue - MinValue))
                    ' The bar's height runs from the value's Y down to the bottom line of the
                    ' plot.
                    Dim wY As Object = topPos + rowHeightSize * 10 - tmpY
                    gr.FillRectangle(sb, tmpX, tmpY, barWidth, wY)
                End If
            Next
        End If
        sb.Dispose()
        p.Dispose()

    End Sub

    ''' <summary>
    ''' Shows the hovered button's ToolTipText as one balloon from ToolTip1, attached to the whole
    ''' strip, with the strip's own item tooltips switched off so only one appears.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles _
                                                TsReset.MouseEnter, _
                                                tsExit.MouseEnter, _
                                                tsPrint.MouseEnter, _
                                                tsBackDD.MouseEnter, _
                                                tsNextDD.MouseEnter, _
                                                tsBackMM.MouseEnter, _
                                                tsBackYY.MouseEnter, _
                                                tsToday.MouseEnter, _
                                                tsRowAdd.MouseEnter, _
                                                tsRowDel.MouseEnter, _
                                                tsNextMM.MouseEnter, _
                                                tsNextYY.MouseEnter
        Me.ToolStrip1.ShowItemToolTips = False                                        'ツールチップを無効にする
        ToolTip1.AutoPopDelay = 5000                                                  'ツールチップの表示時間
        ToolTip1.IsBalloon = True                                                     'ツールチップを吹き出しにする
        ToolTip1.SetToolTip(Me.ToolStrip1, sender.tooltiptext)                        'マウスを乗せた項目のツールチップテキストを表示する
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles _
                                                ToolStrip1.MouseMove
        ' Any move over the strip off its buttons clears the balloon and turns the strip's own tooltips back on.
        If Not TypeOf Me.ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            Me.ToolStrip1.ShowItemToolTips = True                                           'ツールチップを有効にする
            ToolTip1.SetToolTip(Me.ToolStrip1, "")                                          'ツールチップを削除
        End If
    End Sub

    Private Sub ToolTip1_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
        ' Every balloon from ToolTip1 gets this fixed size.
        e.ToolTipSize = New System.Drawing.Size(500, 50)                                '適当な幅と高さ
    End Sub
End Class
End Namespace
