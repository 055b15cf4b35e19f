' Ranks one chosen health measurement over a date range, showing up to 30 distinct values in a
' grid, each with up to eight dates. When Run is clicked, DataReadSub1 reads each day's .dat file
' in HealthFolder from firstDate to lastDate. For each day, healthInputAreaEditSub pulls the
' chosen field into Atai and the day into YMD, and DataReadSub1 inserts them into the sorted Data,
' DateTbl and DateCtr arrays, which RankingGoSub then writes to the grid. Changing the item, range
' or order clears the grid, but only after Shown sets loadSw. Clicking a date cell passes that
' date and a matching option to fmMain, redraws it and closes this form.
Imports LorraRia
Namespace TormeVex.NX

Public Class frmRanking
    ''' <summary>
    ''' Stays False until Shown, so the ValueChanged, TextChanged and CheckedChanged handlers ignore
    ''' the events raised while Load sets the initial values.
    ''' </summary>
    Dim loadSw As Boolean = False
    Dim firstDate As Date                  'データＩＮしはじめの日付
    Dim lastDate As Date                   'データＩＮし終わりの日付
    Dim comboSelIdx As Integer             'コンボボックス選択指標
    ''' <summary>
    ''' Sorted ranking values; indexes 0 to 29 are shown, and index 30 only receives the entry
    ''' pushed off the end when a value is inserted. Unused slots hold 99999 for ascending order
    ''' (RadioButton1) and 0 for descending.
    ''' </summary>
    Dim Data(30) As Single                 'ランキング１～３０位までのデータを入れる配列
    ''' <summary>
    ''' The second dimension (0 to 7) holds up to eight dates sharing the row's value; the midnight
    ''' Date from CDate("00:00:00") marks an empty slot.
    ''' </summary>
    Dim DateTbl(30, 7) As Date             '１～３０ランキング位の各日付配列
    ''' <summary>
    ''' Counts every day with the row's value, including days beyond the eight stored dates, so the
    ''' grid can show the surplus.
    ''' </summary>
    Dim DateCtr(30) As Integer             '１～３０ランキング位までの中に同一値の個数配列
    '加工値
    Dim Atai As Single
    ''' <summary>
    ''' Date taken from the first field of the current record.
    ''' </summary>
    Dim YMD As Date

    Private Sub FrmRanking_Load(sender As Object, e As EventArgs) Handles Me.Load

        '【LAYOUT】
        Dim DM1 As DarkMode
        DM1 = New DarkMode()
        Call DM1.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        Call DM1.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)

        ' Reparents Label5 onto PictureBox1, so it is positioned and drawn over the gradient
        ' picture rather than over the form.
        Label5.Parent = PictureBox1

        'データ範囲の初期値を設定する
        DateTimePicker1.Value = Today().AddMonths(-1)
        DateTimePicker2.Value = Today()
        'DATETIMEPICKERの範囲を制限する
        DateTimePicker1.MaxDate = Today()
        DateTimePicker2.MaxDate = Today()

        firstDate = DateTimePicker1.Value
        lastDate = DateTimePicker2.Value

        'グリッドの上段を初期化する
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("(選択)")
        ComboBox1.Items.Add("朝の最大血圧")
        ComboBox1.Items.Add("朝の最小血圧")
        ComboBox1.Items.Add("昼の最大血圧")
        ComboBox1.Items.Add("昼の最小血圧")
        ComboBox1.Items.Add("夜の最大血圧")
        ComboBox1.Items.Add("夜の最小血圧")
        ComboBox1.Items.Add("脈拍数")
        ComboBox1.Items.Add("体温")
        ComboBox1.Items.Add("体重")
        ComboBox1.Items.Add("体脂肪率")
        ' Up to three user-named items are appended after the ten fixed ones, and only when a name
        ' is set; healthInputAreaEditSub and the grid click map combo indexes 11 to 13 to them.
        If healthDataName(0) <> "" Then
            ComboBox1.Items.Add(healthDataName(0))
        End If
        If healthDataName(1) <> "" Then
            ComboBox1.Items.Add(healthDataName(1))
        End If
        If healthDataName(2) <> "" Then
            ComboBox1.Items.Add(healthDataName(2))
        End If
        ' Index 0 is the placeholder that RankingGoSub rejects; RadioButton2, the default, ranks
        ' the largest values first.
        ComboBox1.SelectedIndex = 0
        RadioButton2.Checked = True

        'ERROR初期設定
        ErrorProvider1.BlinkStyle = ErrorBlinkStyle.NeverBlink
        ErrorProvider1.SetIconAlignment(ComboBox1, ErrorIconAlignment.MiddleRight)
        ErrorProvider1.SetIconPadding(ComboBox1, 0)

        'DATAGRID初期設定
        Call DataGridViewInitSub()

        Label6.Visible = False

    End Sub

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        Call DrawGradationSub(PictureBox1, e.Graphics, BaseMiddleColor, BaseLightColor)
    End Sub

    Public Sub frmRanking_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim WK As New LorraRia.Gradation

        ' Repaints the gradient background on every form paint.
        WK.ControlGradation(Me, e.Graphics, BaseMiddleColor, SystemColors.Control, SystemColors.Control, 3)
        WK = Nothing
    End Sub

    Private Sub FrmRanking_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        loadSw = True
    End Sub

    Private Sub frmRanking_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape closes the form without running a ranking.
            Call Close()
        End If

    End Sub

    Private Sub ComboBox1_TextChanged(sender As Object, e As EventArgs) Handles ComboBox1.TextChanged
        If loadSw = False Then Exit Sub
        Call DataGridViewClearSub()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        If loadSw = False Then Exit Sub

        Dim WK1 As Integer

        ' A start later than the end is snapped back to the end. The assignment raises this
        ' handler again, which then finds the dates equal and just records firstDate.
        WK1 = Date.Compare(DateTimePicker1.Value, DateTimePicker2.Value)
        If WK1 > 0 Then
            DateTimePicker1.Value = DateTimePicker2.Value
        End If
        firstDate = DateTimePicker1.Value

        Call DataGridViewClearSub()
    End Sub

    Private Sub DateTimePicker2_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker2.ValueChanged
        If loadSw = False Then Exit Sub

        Dim WK1 As Integer

        WK1 = Date.Compare(DateTimePicker1.Value, DateTimePicker2.Value)
        ' Mirrors the start picker: an end earlier than the start is pulled up to the start.
        If WK1 > 0 Then
            DateTimePicker2.Value = DateTimePicker1.Value
        End If
        lastDate = DateTimePicker2.Value

        Call DataGridViewClearSub()
    End Sub

    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton2.CheckedChanged, RadioButton1.CheckedChanged
        If loadSw = False Then Exit Sub
        Call DataGridViewClearSub()
    End Sub

    ''' <summary>
    ''' Shares MouseEnter with ToolStrip1_MouseEnter_ToolTip, so both the hand cursor and the
    ''' balloon tooltip apply.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsRun.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave, tsRun.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Dim WK1 As String = e.ClickedItem.Name

        Select Case WK1
            Case "tsExit"
                Call Close()
            Case "tsRun"
                Call RankingGoSub()
        End Select
    End Sub

    Private Sub RankingGoSub()

        ' Clears any previous warning, so a valid run leaves no stale error icon.
        ErrorProvider1.SetError(ComboBox1, "")

        If ComboBox1.SelectedIndex = 0 Then
            ErrorProvider1.SetError(ComboBox1, "記録項目が選択されていません")
            Exit Sub
        End If

        ' All inputs stay disabled while the files are read, so the item, range and order cannot
        ' change mid-run; both outcomes below re-enable them.
        Me.Cursor = Cursors.WaitCursor
        tsExit.Enabled = False
        tsRun.Enabled = False
        ComboBox1.Enabled = False
        DateTimePicker1.Enabled = False
        DateTimePicker2.Enabled = False
        RadioButton1.Enabled = False
        RadioButton2.Enabled = False
        DataGridView1.Enabled = False

        'コンボボックス選択指標を取得する
        comboSelIdx = ComboBox1.SelectedIndex

        'データ格納配列初期化

        Dim ix, idx2 As Integer
        For ix = 0 To Data.GetUpperBound(0)
            ' Fills all 31 slots with a sentinel that any real value beats: 99999 for ascending,
            ' so smaller values insert ahead of it, and 0 for descending, so larger values do.
            Data(ix) = IIf(RadioButton1.Checked = True, 99999, 0)
            DateCtr(ix) = 0
            For idx2 = 0 To DateTbl.GetUpperBound(1)
                DateTbl(ix, idx2) = CDate("00:00:00")
            Next
        Next

        'グリッドを初期化する
        Dim RowIdx, ColIdx As Integer
        ' Column 0 keeps its rank numbers; only the value, date and surplus columns are blanked.
        For RowIdx = 0 To DataGridView1.RowCount - 1
            For ColIdx = 1 To DataGridView1.ColumnCount - 1
                DataGridView1.Rows(RowIdx).Cells(ColIdx).Value = ""
            Next
        Next

        'DATA読み込み
        Call DataReadSub1()

        '読み込み終了
        If Data(0) = 0 Or Data(0) = 99999 Then
            MsgBox("該当するデータが存在しません", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "徒然Diary.NX")
        Else
            '編集など
            For j = 0 To Data.GetUpperBound(0) - 1
                If Data(j) <> 0 And Data(j) <> 99999 Then
                    ' Rows still holding a sentinel stay blank, so fewer than 30 distinct values
                    ' leave the trailing rows empty.
                    DataGridView1.Rows(j).Cells(1).Value = Data(j).ToString("#,0.#")
                End If

                For idx = 0 To DateTbl.GetUpperBound(1)
                    If Date.Compare(DateTbl(j, idx), "00:00:00") <> 0 Then
                        ' Date slots 0 to 7 go to grid columns 2 to 9.
                        DataGridView1.Rows(j).Cells(idx + 2).Value = DateTbl(j, idx).ToString("yy/MM/dd")
                    End If
                Next
                ' Example: 11 days sharing a value show eight dates, plus 他に3日 in column 10.
                If DateCtr(j) > 8 Then
                    DataGridView1.Rows(j).Cells(10).Value = "他に" & DateCtr(j) - 8 & "日"
                End If

            Next
            Label6.Visible = True
        End If

        tsExit.Enabled = True
        tsRun.Enabled = True
        ComboBox1.Enabled = True
        DateTimePicker1.Enabled = True
        DateTimePicker2.Enabled = True
        RadioButton1.Enabled = True
        RadioButton2.Enabled = True
        DataGridView1.Enabled = True
        Me.Cursor = Cursors.Default

        DataGridView1.ClearSelection()

    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        Dim strClick As String = DataGridView1.CurrentCell.Value
        ' Blank cells only clear the selection; among the remaining cells, only text that IsDate
        ' accepts triggers the jump to fmMain.
        If strClick = "" Then
            DataGridView1.ClearSelection()
            Exit Sub
        End If
        If IsDate(strClick) = True Then
            DataGridView1.CurrentCell.Style.BackColor = Color.LightBlue

            'フォームMAIN値更新
            kijunYMD = strClick
            ' Maps the ranked item to an fmMain option; each morning, noon and night max/min pair
            ' (indexes 1–2, 3–4, 5–6) shares one option.
            Select Case comboSelIdx
                Case 1
                    fmMain.Radio1_0.Checked = True
                Case 2
                    fmMain.Radio1_0.Checked = True
                Case 3
                    fmMain.Radio1_9.Checked = True
                Case 4
                    fmMain.Radio1_9.Checked = True
                Case 5
                    fmMain.Radio1_10.Checked = True
                Case 6
                    fmMain.Radio1_10.Checked = True
                Case 7
                    fmMain.Radio1_1.Checked = True
                Case 8
                    fmMain.Radio1_2.Checked = True
                Case 9
                    fmMain.Radio1_3.Checked = True
                Case 10
                    fmMain.Radio1_4.Checked = True
                Case 11
                    fmMain.Radio1_6.Checked = True
                Case 12
                    fmMain.Radio1_7.Checked = True
                Case 13
                    fmMain.Radio1_8.Checked = True
            End Select

            'フォームMAIN再描画
            Call fmMain.ReDrawSub()

            Call Me.Close()

            Exit Sub
        End If
    End Sub

    Private Sub DataGridViewInitSub()

        ' The 30 rows match ranking slots 0 to 29. RankingGoSub indexes Rows(j) and Cells up to 10
        ' directly, so the grid needs at least 11 columns.
        DataGridView1.RowCount = 30
        DataGridView1.ScrollBars = ScrollBars.Vertical

        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None

        Dim i As Integer
        For i = 0 To DataGridView1.RowCount - 1
            DataGridView1.Rows(i).Height = 20
        Next
        DataGridView1.EnableHeadersVisualStyles = False '追加
        DataGridView1.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView1.ColumnHeadersHeight = 21
        DataGridView1.RowHeadersVisible = False
        DataGridView1.RowHeadersDefaultCellStyle.Font = New Font("Arial", 9)
        DataGridView1.RowsDefaultCellStyle.Font = New Font("Arial", 9)       '追加
        DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
        ' Highlights column 1, the value column.
        DataGridView1.Columns(1).DefaultCellStyle.BackColor = IIf(DarkMode, Color.Green, Color.YellowGreen)
        For ix = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ix).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        For ix = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(ix).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        'ランク番号
        For ix = 0 To DataGridView1.RowCount - 1
            ' Rank numbers are written once here; the clearing loops start at column 1, so these
            ' numbers survive.
            DataGridView1.Rows(ix).Cells(0).Value = ix + 1
        Next

        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
        Call DataGridView1.ClearSelection()

    End Sub

    ''' <summary>
    ''' Runs whenever the item, range or order changes, so the grid never shows results for settings
    ''' other than the current ones.
    ''' </summary>
    Private Sub DataGridViewClearSub()

        Dim RowIdx, ColIdx As Integer
        For RowIdx = 0 To DataGridView1.RowCount - 1
            For ColIdx = 1 To DataGridView1.ColumnCount - 1
                DataGridView1.Rows(RowIdx).Cells(ColIdx).Value = ""
            Next
        Next
        Call DataGridView1.ClearSelection()
        Label6.Visible = False

    End Sub

    Private Sub DataReadSub1()

        Dim kijunYMD As Date
        Dim fullFilename As String

        kijunYMD = firstDate
        ' Steps one day at a time from firstDate through lastDate inclusive; days without a file
        ' are skipped.
        Do While Date.Compare(kijunYMD, lastDate) <= 0

            fullFilename = HealthFolder & "\" & kijunYMD.ToString("yyyyMMdd") & ".dat"

            If System.IO.File.Exists(fullFilename) = True Then
                '該当日付のファイルが存在した場合

                '該当日付のファイルを読み込む
                HealthReadAndEncryptSub(fullFilename)
                Call healthInputAreaEditSub()
                ' Zero means the field was empty or recorded as 0; such days are not ranked.
                If Atai > 0 Then
                    ' Scans slots 0 to 29 for the first slot the new value beats, or one with an
                    ' equal value; the first match ends the scan.
                    For idx = 0 To Data.GetUpperBound(0) - 1
                        ' Descending example: after days with 120 and 130, Data is 130, 120, 0 and
                        ' so on. A third day with 120 does not beat 130, equals Data(1), and so
                        ' joins row 1 with DateCtr(1) = 2.
                        If (RadioButton1.Checked = True And Data(idx) > Atai) Or (RadioButton2.Checked = True And Data(idx) < Atai) Then
                            ' Shifts slots idx through 29 down by one, losing the old slot 30, and
                            ' blanks each source row's dates so slot idx is empty for the new
                            ' entry.
                            For idx2 = Data.GetUpperBound(0) - 1 To idx Step -1
                                Data(idx2 + 1) = Data(idx2)
                                DateCtr(idx2 + 1) = DateCtr(idx2)
                                For idx3 = 0 To 7
                                    DateTbl(idx2 + 1, idx3) = DateTbl(idx2, idx3)
                                    DateTbl(idx2, idx3) = CDate("00:00:00")
                                Next idx3
                            Next idx2
                            Data(idx) = Atai
                            DateTbl(idx, 0) = YMD
                            DateCtr(idx) = 1
                            Exit For
                        Else

                            If Data(idx) = Atai Then
                                ' Only eight dates fit in a row, but the count keeps growing for
                                ' the surplus display.
                                If DateCtr(idx) <= 7 Then
                                    DateTbl(idx, DateCtr(idx)) = YMD
                                End If
                                DateCtr(idx) += 1
                                Exit For
                            End If

                        End If

                    Next
                End If
            End If

            kijunYMD = DateAdd(DateInterval.Day, 1, kijunYMD)
        Loop

    End Sub

    Private Sub healthInputAreaEditSub()

        Dim datArray() As String
        ' Parses the comma-separated RecData; DataReadSub1 calls this right after reading a day's
        ' file.
        datArray = Split(RecData, ",")

        'データの数だけREDIM
        ReDim Preserve datArray(0 To 16)

        'データを画面にセットする
        YMD = datArray(0)
        Atai = 0
        ' Maps each combo index to a field position, for example index 3 to field 12 and index 7
        ' to field 4; the non-empty text converts implicitly to Single.
        Select Case comboSelIdx
            Case 1
                If datArray(2) <> "" Then
                    Atai = datArray(2)
                End If
            Case 2
                If datArray(3) <> "" Then
                    Atai = datArray(3)
                End If
            Case 3
                If datArray(12) <> "" Then
                    Atai = datArray(12)
                End If
            Case 4
                If datArray(13) <> "" Then
                    Atai = datArray(13)
                End If
            Case 5
                If datArray(15) <> "" Then
                    Atai = datArray(15)
                End If
            Case 6
                If datArray(16) <> "" Then
                    Atai = datArray(16)
                End If
            Case 7
                If datArray(4) <> "" Then
                    Atai = datArray(4)
                End If
            Case 8
                If datArray(7) <> "" Then
                    Atai = datArray(7)
                End If
            Case 9
                If datArray(5) <> "" Then
                    Atai = datArray(5)
                End If
            Case 10
                If datArray(6) <> "" Then
                    Atai = datArray(6)
                End If
            Case 11
                If datArray(8) <> "" Then
                    Atai = datArray(8)
                End If
            Case 12
                If datArray(9) <> "" Then
                    Atai = datArray(9)
                End If
            Case 13
                If datArray(10) <> "" Then
                    Atai = datArray(10)
                End If
        End Select

    End Sub

    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsRun.MouseEnter
        '実行時のポインタ位置を取得
        Dim pos As Drawing.Point = New Drawing.Point(ToolStrip1.PointToClient(Windows.Forms.Cursor.Position).X, -30) 'マウスの座標を得る

        ' Item tooltips are turned off so only the balloon shows; ToolStrip1_MouseMove turns them
        ' back on once the pointer leaves both buttons.
        ToolStrip1.ShowItemToolTips = False 'ItemToolTipは表示しない。
        ToolTip1.IsBalloon = True
        ' The tooltiptext property is read late-bound from the hovered item, and the balloon shows
        ' for 5000 ms.
        ToolTip1.Show(sender.tooltiptext, ToolStrip1, pos, 5000)
    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        If ToolStrip1.GetItemAt(e.Location) IsNot tsExit AndAlso ToolStrip1.GetItemAt(e.Location) IsNot tsRun Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every ToolTip1 popup is sized 500 by 50 pixels, whatever the text length.
        e.ToolTipSize = New Size(500, 50)
    End Sub
End Class
End Namespace
