' Lets the user load a comma-separated text file into a grid, match each of its first 13 columns
' to a health item through a row of toolbar combo boxes, tick rows, and write the ticked rows into
' the daily health records. Load builds the grid and the item-name table NameTbl, and Shown binds
' the 13 combo boxes to grid columns 1 to 13, while column 0 holds each row's 1/0 selection flag.
' doImportSub fills the grid, and UpdateBtn_Click checks the mapping and the data before
' ImportDataSaveFunction merges each ticked row into the stored record for its date. EventSw keeps
' the highlight and button refresh from running during bulk flag changes, and ColSu bounds most
' column loops.
Namespace TelveVex.NX
Public Class frmHealthImport

    ''' <summary>
    ''' Set only at the end of Shown. Resize checks it because the form can resize before tsComboBox
    ''' is filled, while the array is still Nothing.
    ''' </summary>
    Private LoadSw As Boolean = False
    ''' <summary>
    ''' While False, CellValueChanged and CurrentCellDirtyStateChanged do nothing, so loops that
    ''' write many selection flags do not recompute highlights once per row.
    ''' </summary>
    Private EventSw As Boolean = False
    Private tsComboBox() As ToolStripComboBox
    ''' <summary>
    ''' Item names offered in every combo box. Positions 0 to 13 are fixed, and extra names from
    ''' healthDataName follow from 14 on. ImportDataSaveFunction maps a chosen name back to a record
    ''' field by this position.
    ''' </summary>
    Private NameTbl() As String
    ''' <summary>
    ''' Highest zero-based data-column index filled by any imported row, or -1 before any import. It
    ''' only grows while the form is open, and it limits the duplicate-name check, the restore of
    ''' saved names and the validation loops.
    ''' </summary>
    Private ColSu As Integer = -1
    ''' <summary>
    ''' Column 0 holds the row selection flag and columns 1 to 13 hold data, one column per combo
    ''' box.
    ''' </summary>
    Private Const DGV列数 As Integer = 14

    Private Sub frmHealthImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim dm As New LorraRia.DarkMode
        ' The form and grid get the shared theme colors before any controls are filled.
        dm.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        dm.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)

        ' Toolstripの色制御
        If DarkMode Then
            ' Only the combo boxes are recolored in dark mode; other toolbar items keep their own
            ' colors.
            For Each TSI As ToolStripItem In ToolStrip1.Items
                If TypeOf TSI Is ToolStripComboBox Then
                    TSI.BackColor = BaseMiddleColor
                    TSI.ForeColor = Color.White
                End If
            Next
        End If

        ' This runs before the shared values healthImportFilePath and healthDataName are read
        ' further down in this handler.
        Call GetRegistrySub()

        '*** DataGridVIew制御
        ' DataGridViewの列数・行数を設定
        DataGridView1.ColumnCount = DGV列数

        ' DataGridViewの各列を設定
        For cc As Integer = 1 To DataGridView1.ColumnCount - 1
            ' Column 0 is left out, so only the 13 data columns share the width equally; Shown,
            ' Resize and doImportSub copy these widths onto the combo boxes so each box sits above
            ' its column.
            DataGridView1.Columns(cc).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DataGridView1.Columns(cc).FillWeight = 100
        Next

        ' DataGridVIewの初期化
        DataGridView1.Rows.Clear()
        ' DataGridVIewのデータ変更に関する制御
        DataGridView1.ReadOnly = True           ' 文字・色段階設定の規制
        ' The grid stays read-only until doImportSub loads data, so nothing can be ticked or
        ' edited before a file is shown.
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.AllowUserToOrderColumns = False
        DataGridView1.AllowUserToResizeColumns = False
        DataGridView1.AllowUserToResizeRows = False

        ' ファイル名表示
        TextBox1.Text = New LorraRia.CompactPath(healthImportFilePath, TextBox1, Me).CompactPathStringPro
        ' The text box shows a shortened path, so the tooltip carries the full one.
        ToolTip1.SetToolTip(TextBox1, healthImportFilePath)

        ' 取り込み元項目名一覧の作成
        ReDim NameTbl(DGV列数 - 1)
        ' The order of these 14 names must match the Case numbers in ImportDataSaveFunction, where
        ' index 0 (date) picks the record and 1 to 13 pick fields.
        NameTbl(0) = "年月日"
        NameTbl(1) = "朝の血圧測定時刻"
        NameTbl(2) = "朝の最高血圧"
        NameTbl(3) = "朝の最低血圧"
        NameTbl(4) = "昼の血圧測定時刻"
        NameTbl(5) = "昼の最高血圧"
        NameTbl(6) = "昼の最低血圧"
        NameTbl(7) = "夜の血圧測定時刻"
        NameTbl(8) = "夜の最高血圧"
        NameTbl(9) = "夜の最低血圧"
        NameTbl(10) = "脈拍数"
        NameTbl(11) = "体重"
        NameTbl(12) = "体脂肪率"
        NameTbl(13) = "体温"

        ' AraySu starts at 13, so the first extra name lands at index 14, which
        ' ImportDataSaveFunction treats as the first general-purpose field.
        Dim AraySu As Integer = NameTbl.GetUpperBound(0)
        ' NXで追加した項目の名称を項目名としてセットする。
        For jj As Integer = 0 To 2
            ' Only non-empty names are appended, so with one extra name set the table has 15
            ' entries and the combo boxes list 16 items, counting the blank one.
            If healthDataName(jj) <> "" Then
                AraySu += 1
                ReDim Preserve NameTbl(AraySu)
                NameTbl(AraySu) = healthDataName(jj)
            End If
        Next

        ' ボタン制御
        AllRowSelBtn.Enabled = False
        RowSelClearBtn.Enabled = False
        ColSelClearBtn.Enabled = False
        ' Without a remembered path there is nothing to import until FileSelBtn supplies one.
        If TextBox1.Text = "" Then
            doImportBtn.Enabled = False
        End If
        AllClearBtn.Enabled = False
        UpdateBtn.Enabled = False

    End Sub
    Private Sub frmHealthImport_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim cg As New LorraRia.Gradation
        ' Paints a gradient background behind the controls on every repaint.
        cg.ControlGradation(Me, e.Graphics, BaseMiddleColor, System.Drawing.SystemColors.Control, System.Drawing.SystemColors.Control, 3)
    End Sub
    Private Sub frmHealthImport_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If LoadSw Then
            ' ComboBoxの幅をDGVの幅に合わせる
            For cc As Integer = 0 To tsComboBox.GetUpperBound(0)
                ' Combo box cc sits over grid column cc+1, and the 24-pixel height stays fixed.
                tsComboBox(cc).Size = New System.Drawing.Size(DataGridView1.Columns(cc + 1).Width, 24)
            Next
        End If
    End Sub
    Private Sub frmHealthImport_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        ' Thirteen boxes, indices 0 to 12, one per data column.
        ReDim Preserve tsComboBox(12)
        tsComboBox(0) = ToolStripComboBox1
        tsComboBox(1) = ToolStripComboBox2
        tsComboBox(2) = ToolStripComboBox3
        tsComboBox(3) = ToolStripComboBox4
        tsComboBox(4) = ToolStripComboBox5
        tsComboBox(5) = ToolStripComboBox6
        tsComboBox(6) = ToolStripComboBox7
        tsComboBox(7) = ToolStripComboBox8
        tsComboBox(8) = ToolStripComboBox9
        tsComboBox(9) = ToolStripComboBox10
        tsComboBox(10) = ToolStripComboBox11
        tsComboBox(11) = ToolStripComboBox12
        tsComboBox(12) = ToolStripComboBox13

        For i As Integer = 0 To tsComboBox.GetUpperBound(0)
            ' The two-digit suffix is what tsComboBox_SelectedIndexChanged parses to find a box's
            ' own index, so the name format must stay "_NN".
            tsComboBox(i).Name = "tsComboBox_" & i.ToString("00")
            tsComboBox(i).Font = New System.Drawing.Font("メイリオ", 9)
            tsComboBox(i).Size = New System.Drawing.Size(DataGridView1.Columns(i + 1).Width, 24)
            ' The boxes stay disabled until doImportSub enables those up to ColSu, so no mapping
            ' can be picked before data is loaded.
            tsComboBox(i).Enabled = False
            tsComboBox(i).Items.Clear()
            ' The leading blank item lets a column be left unmapped; every check treats an empty
            ' Text as "not used".
            tsComboBox(i).Items.Add("")
            tsComboBox(i).Items.AddRange(NameTbl)
            ' The handler is wired here rather than with Handles so it only starts firing after
            ' the names and item lists are set.
            AddHandler tsComboBox(i).SelectedIndexChanged, AddressOf tsComboBox_SelectedIndexChanged
        Next

        DataGridView1.ClearSelection()
        EventSw = True
        LoadSw = True
    End Sub
    Private Sub CloseBtn_Click(sender As Object, e As EventArgs) Handles CloseBtn.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The chosen path goes into the shared healthImportFilePath; it is saved to settings only
    ''' after doImportSub has read it.
    ''' </summary>
    Private Sub FileSelBtn_Click(sender As Object, e As EventArgs) Handles FileSelBtn.Click
        Using ofd As New System.Windows.Forms.OpenFileDialog()
            ' 拡張子を自動的に付加する
            ofd.AddExtension = True
            ' ユーザーが存在しないパスやファイルを指定すると、警告メッセージを表示する
            ofd.CheckFileExists = True
            ' ユーザーが存在しないパスを指定すると、警告メッセージを表示する
            ofd.CheckPathExists = True
            ' [ファイルの種類]に表示される選択肢を作成する
            ofd.Filter = "CSVファイル(*.csv)|*.csv|テキストファイル(*.txt)|*.txt|すべてのファイル(*.*)|*.*"
            ' はじめに選択されるファイルの種類を指定する
            ofd.FilterIndex = 1
            ' 初期のフォルダを指定する
            ofd.InitialDirectory = ""
            ' ユーザーが複数のファイルを選択できるようにする
            ofd.Multiselect = False
            ofd.ReadOnlyChecked = False
            ' [開く]ダイアログボックスを表示する
            If ofd.ShowDialog() = DialogResult.OK Then
                healthImportFilePath = ofd.FileName

                TextBox1.Text = New LorraRia.CompactPath(healthImportFilePath, TextBox1, Me).CompactPathStringPro
                ToolTip1.SetToolTip(TextBox1, healthImportFilePath)

                doImportBtn.Enabled = True
            End If
        End Using
    End Sub
    Private Sub doImportBtn_Click(sender As Object, e As EventArgs) Handles doImportBtn.Click
        Call doImportSub()
    End Sub
    Private Sub tsComboBox_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Takes the index from the last two characters of the sender's name; "tsComboBox_07" gives
        ' 7.
        Dim CompNo As Integer = CInt(Microsoft.VisualBasic.Right(CType(sender, ToolStripComboBox).Name, 2))
        ' Compares against every mapped box up to ColSu, so the same item cannot be assigned to
        ' two columns. On a clash the sender is blanked and only the first clash is reported.
        For cc As Integer = 0 To ColSu
            ' すでに選択されているものは、再設定できない
            If CompNo <> cc AndAlso tsComboBox(cc).Text <> "" AndAlso tsComboBox(cc).Text = tsComboBox(CompNo).Text Then
                MsgBox("同じ項目名（" & tsComboBox(cc).Text & "）が選択されています", MsgBoxStyle.Critical, "徒然Diary.NX")
                CType(sender, ToolStripComboBox).Text = ""
                Exit For
            End If
        Next
        ' The tooltip repeats the chosen name, since a narrow box may cut it off.
        CType(sender, ToolStripComboBox).ToolTipText = CType(sender, ToolStripComboBox).Text

        UpdateBtn.Enabled = UpdateBtnSet()
    End Sub
    Private Sub ColSelClearBtn_Click(sender As Object, e As EventArgs) Handles ColSelClearBtn.Click
        ' All 13 boxes are cleared, not just those up to ColSu, and the yellow highlights are
        ' removed because no column is mapped any more.
        For cc As Integer = 0 To tsComboBox.GetUpperBound(0)
            tsComboBox(cc).Text = ""
            tsComboBox(cc).ToolTipText = ""
        Next
        Call CellBgColorInitSub()
        UpdateBtn.Enabled = False
    End Sub
    Private Sub AllRowSelBtn_Click(sender As Object, e As EventArgs) Handles AllRowSelBtn.Click
        ' The flags are written with events off, and UpdateBtnSet is then called once to repaint
        ' and refresh the button.
        EventSw = False

        For i As Integer = 0 To DataGridView1.RowCount - 1
            DataGridView1(0, i).Value = 1
        Next i

        UpdateBtn.Enabled = UpdateBtnSet()
        EventSw = True
    End Sub
    Private Sub RowSelClearBtn_Click(sender As Object, e As EventArgs) Handles RowSelClearBtn.Click
        EventSw = False

        For i As Integer = 0 To DataGridView1.RowCount - 1
            ' Clearing every flag means no row is selected, so the Update button is simply
            ' disabled without calling UpdateBtnSet.
            DataGridView1(0, i).Value = 0
        Next i
        Call CellBgColorInitSub()
        UpdateBtn.Enabled = False

        EventSw = True
    End Sub
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged
        If EventSw Then
            UpdateBtn.Enabled = UpdateBtnSet()
        End If
    End Sub
    Private Sub DataGridView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles DataGridView1.CurrentCellDirtyStateChanged
        If EventSw Then
            ' A flag edit in column 0 is committed at once, so CellValueChanged, and with it the
            ' highlight and button state, reacts to each click rather than only when the cell
            ' loses focus.
            If DataGridView1.CurrentCellAddress.X = 0 AndAlso DataGridView1.IsCurrentCellDirty Then
                DataGridView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        End If
    End Sub
    Private Sub AllClearBtn_Click(sender As Object, e As EventArgs) Handles AllClearBtn.Click
        EventSw = False
        ' Rows are removed from the last one down so the remaining indices do not shift under the
        ' loop.
        For i As Integer = DataGridView1.RowCount - 1 To 0 Step -1
            DataGridView1.Rows.RemoveAt(i)
        Next i

        ' The boxes are blanked but stay enabled, and ColSu keeps its value.
        For i As Integer = 0 To tsComboBox.GetUpperBound(0)
            tsComboBox(i).Text = ""
        Next

        UpdateBtn.Enabled = False
        AllClearBtn.Enabled = False
        AllRowSelBtn.Enabled = False
        RowSelClearBtn.Enabled = False
        ColSelClearBtn.Enabled = False

        EventSw = True
    End Sub
    Private Sub doImportSub()
        If System.IO.File.Exists(healthImportFilePath) = False Then
            MsgBox("取り込み元のファイルが存在しません", MsgBoxStyle.Critical, "徒然Diary.NX")
            Exit Sub
        End If

        ' The whole file is read into FileBuffer first, one element per line, so the grid can be
        ' sized with one Rows.Add call.
        Dim FileBuffer() As String = Nothing
        Dim RCount As Integer = -1
        ' The file is decoded as Shift-JIS. An empty file leaves RCount at -1, so no rows are
        ' added.
        Dim sr As New System.IO.StreamReader(healthImportFilePath, System.Text.Encoding.GetEncoding("sjis"))
        Do While sr.Peek() <> -1
            RCount += 1
            ReDim Preserve FileBuffer(RCount)
            FileBuffer(RCount) = sr.ReadLine
        Loop
        sr.Close()

        DataGridView1.Rows.Clear()
        If RCount >= 0 Then DataGridView1.Rows.Add(RCount + 1)

        Dim CellCount As Integer = -1
        For i As Integer = 0 To RCount
            ' Fields are split on every comma; enclosing quotes are only stripped afterwards,
            ' field by field.
            Dim s() As String = FileBuffer(i).Split(CChar(","))
            ' CellCount records the widest line, so the message at the end can report that fields
            ' were cut off.
            If CellCount < s.GetLength(0) Then CellCount = s.GetLength(0)

            ' A line with at least 13 fields is capped at index 12, so its extra fields are
            ' dropped. A line with 5 fields gives ColSu2 = 4 and fills grid columns 1 to 5.
            Dim ColSu2 As Integer = CInt(IIf(s.GetLength(0) >= 13, 12, s.GetUpperBound(0)))
            If ColSu < ColSu2 Then ColSu = ColSu2
            For j As Integer = 0 To ColSu2
                ' A field such as "120" in quotes becomes 120. A lone quote character has length
                ' 1, so it is kept as it is.
                If s(j).Length >= 2 AndAlso Microsoft.VisualBasic.Left(s(j), 1) = """" AndAlso Microsoft.VisualBasic.Right(s(j), 1) = """" Then
                    s(j) = s(j).Substring(1, s(j).Length - 2)  ' 先頭と後尾の「"」を取る
                End If
                DataGridView1(j + 1, i).Value = s(j)
            Next j
        Next i

        ' Editing is now allowed so the column-0 flags can be toggled.
        DataGridView1.ReadOnly = False
        DataGridView1.ClearSelection()

        For i As Integer = 0 To tsComboBox.GetUpperBound(0)
            tsComboBox(i).Text = ""
        Next i

        ' Flags are written with events off so no highlight pass runs for each row.
        EventSw = False
        For i As Integer = 0 To DataGridView1.RowCount - 1
            DataGridView1(0, i).Value = 0
        Next i
        EventSw = True
        DataGridView1.Select()

        For i As Integer = 0 To ColSu
            ' Names remembered from the last successful import are restored, but only the columns
            ' present in the data are set and enabled. The rest stay blank and disabled.
            tsComboBox(i).Text = healthItemName(i)
            tsComboBox(i).Enabled = True
        Next
        For i As Integer = 0 To tsComboBox.GetUpperBound(0)
            tsComboBox(i).Size = New System.Drawing.Size(DataGridView1.Columns(i + 1).Width, 24)
        Next

        ' With no rows selected yet, UpdateBtn stays disabled until a flag and a mapping are both
        ' set.
        AllRowSelBtn.Enabled = True
        RowSelClearBtn.Enabled = True
        ColSelClearBtn.Enabled = True
        AllClearBtn.Enabled = True

        UpdateBtn.Enabled = False

        ' Reached only when some line had more than 13 fields, for example 15 fields gives
        ' CellCount = 15.
        If CellCount > 13 Then
            MsgBox(13 & "個を超えた項目を切り捨てました", MsgBoxStyle.Information, "徒然Diary.NX")
        End If

        ' The path is saved only after the file has been read, so a failed read leaves the stored
        ' path unchanged.
        SaveSetting("TALNOREL_Diary.NP", "health", "healthImportFilePath", healthImportFilePath)
    End Sub
    Private Sub UpdateBtn_Click(sender As Object, e As EventArgs) Handles UpdateBtn.Click
        Dim kFlag As Boolean = False
        ' Save needs one column mapped to the date, which picks the record to update.
        For i As Integer = 0 To ColSu
            If tsComboBox(i).Text = "年月日" Then
                kFlag = True
            End If
        Next i
        If kFlag = False Then
            MsgBox("年月日の列が指定されていません", MsgBoxStyle.Critical, "徒然Diary.NX")
            Exit Sub
        End If

        Dim kFlag2 As Boolean = False
        ' There must also be at least one other mapped column, or there would be nothing to write.
        For i As Integer = 0 To ColSu
            If tsComboBox(i).Text <> "" AndAlso tsComboBox(i).Text <> "年月日" Then
                kFlag2 = True
            End If
        Next i
        If kFlag2 = False Then
            MsgBox("年月日以外のデータ列が指定されていません", MsgBoxStyle.Critical, "徒然Diary.NX")
            Exit Sub
        End If

        For i As Integer = 0 To ColSu
            If tsComboBox(i).Text = "年月日" Then
                ' Only ticked rows are checked; dates must be year/month/day as IsHizuke demands,
                ' or CDate in ImportDataSaveFunction could not be relied on.
                For j As Integer = 0 To DataGridView1.RowCount - 1
                    If DataGridView1(0, j).Value = 1 Then
                        If IsHizuke(DataGridView1(i + 1, j).Value) = False Then
                            MsgBox("年月日の列に日付ではないデータ（" & DataGridView1(i + 1, j).Value & "）が含まれています", MsgBoxStyle.Critical, "徒然Diary.NX")
                            Exit Sub
                        End If
                    End If
                Next j
                ' 重複チェック
                Dim BufferArry() As String = Nothing
                Dim arrycount As Integer = -1
                For j As Integer = 0 To DataGridView1.RowCount - 1
                    ' チェックONの行で判定
                    If DataGridView1(0, j).Value = 1 Then
                        If arrycount >= 0 Then
                            For i3 As Integer = 0 To arrycount
                                If BufferArry(i3) = DataGridView1(i + 1, j).Value Then
                                    MsgBox("年月日（" & BufferArry(i3) & "）が重複しています", MsgBoxStyle.Critical, "徒然Diary.NX")
                                    Exit Sub
                                End If
                            Next
                        End If
                        arrycount += 1
                        ReDim Preserve BufferArry(arrycount)
                        BufferArry(arrycount) = DataGridView1(i + 1, j).Value
                    End If
                Next j
            End If
        Next i

        For i As Integer = 0 To ColSu
            ' Every mapped column other than the date and the measurement-time columns must be
            ' numeric in ticked rows; empty cells are allowed and later keep the stored value.
            If tsComboBox(i).Text <> "" AndAlso tsComboBox(i).Text <> "年月日" AndAlso tsComboBox(i).Text.IndexOf("血圧測定時刻") = -1 Then
                For j As Integer = 0 To DataGridView1.RowCount - 1
                    If DataGridView1(i + 1, j).Value <> "" AndAlso DataGridView1(0, j).Value = 1 AndAlso IsNumeric(DataGridView1(i + 1, j).Value) = False Then
                        MsgBox(tsComboBox(i).Text & "の列に数値ではないデータ（" & DataGridView1(i + 1, j).Value & "）が含まれています", MsgBoxStyle.Critical, "徒然Diary.NX")
                        Exit Sub
                    End If
                Next j
            End If
        Next i

        For i As Integer = 0 To ColSu
            ' Columns whose name contains "血圧測定時刻" must hold h:m or h:m:s times, checked by
            ' IsJikoku.
            If tsComboBox(i).Text <> "" AndAlso tsComboBox(i).Text.IndexOf("血圧測定時刻") >= 0 Then
                For j As Integer = 0 To DataGridView1.RowCount - 1
                    If DataGridView1(i + 1, j).Value <> "" AndAlso DataGridView1(0, j).Value = 1 AndAlso IsJikoku(DataGridView1(i + 1, j).Value) = False Then
                        MsgBox(tsComboBox(i).Text & "の列に時刻ではないデータ（" & DataGridView1(i + 1, j).Value & "）が含まれています", MsgBoxStyle.Critical, "徒然Diary.NX")
                        Exit Sub
                    End If
                Next j
            End If
        Next i


        ' Settings are saved and the form closed only when every ticked row was written; on
        ' failure the form stays open.
        If ImportDataSaveFunction() Then
            Dim ColNames As String = ""
            ' All 13 box texts are joined with tabs, blanks included, so each position lines up
            ' with its column on the next import.
            For i As Integer = 0 To tsComboBox.GetUpperBound(0)
                If i > 0 Then
                    ColNames &= vbTab
                End If
                ColNames &= tsComboBox(i).Text
            Next
            SaveSetting("TALNOREL_Diary.NP", "health", "healthItemName", ColNames)

            Me.Close()
        End If

    End Sub
    Private Function ImportDataSaveFunction() As Boolean
        Dim idxDate As Integer = -1
        ' The first box mapped to NameTbl(0) is taken as the date column.
        For i As Integer = 0 To tsComboBox.GetUpperBound(0)
            If tsComboBox(i).Text <> "" Then
                If tsComboBox(i).Text = NameTbl(0) Then
                    idxDate = i
                    Exit For
                End If
            End If
        Next i

        If idxDate >= 0 Then
            '日付列が見つかった場合
            For i As Integer = 0 To DataGridView1.RowCount - 1
                If DataGridView1(0, i).Value = 1 Then
                    Dim DateValue As String = DataGridView1(idxDate + 1, i).Value
                    If DateValue <> "" Then
                        '日付列のデータがある場合

                        ' その日の記録を読み込む
                        Call healthDataReadSub(CDate(DateValue))

                        Dim wAmTime As String = RDData(1)                   ' 朝の血圧測定時刻
                        Dim wAmHighBp As String = RDData(2)                 ' 朝の最高血圧
                        Dim wAmLowBp As String = RDData(3)                  ' 朝の最低血圧
                        Dim wPmTime As String = RDData(11)                  ' 昼の血圧測定時刻
                        Dim wPmHighBp As String = RDData(12)                ' 昼の最高血圧
                        Dim wPmLowBp As String = RDData(13)                 ' 昼の最低血圧
                        Dim wNightTime As String = RDData(14)               ' 夜の血圧測定時刻
                        Dim wNightHighBp As String = RDData(15)             ' 夜の最高血圧
                        Dim wNightLowBp As String = RDData(16)              ' 夜の最低血圧
                        Dim wPulse As String = RDData(4)                    ' 脈拍数
                        Dim wWeight As String = RDData(5)                   ' 体重
                        Dim wBodyFat As String = RDData(6)                  ' 体脂肪率
                        Dim wTaion As String = RDData(7)                    ' 体温
                        Dim wHanyo1 As String = RDData(8)                   ' 汎用項目1
                        Dim wHanyo2 As String = RDData(9)                   ' 汎用項目2
                        Dim wHanyo3 As String = RDData(10)                  ' 汎用項目3

                        ' The medicine and condition values are read back and passed through
                        ' unchanged; this import never sets them.
                        Dim wDrug1 As String = RDDrug1                      ' おくすり1
                        Dim wDrug2 As String = RDDrug2                      ' おくすり2
                        Dim wDrug3 As String = RDDrug3                      ' おくすり3
                        Dim wDrug4 As String = RDDrug4                      ' おくすり4
                        Dim wDrug5 As String = RDDrug5                      ' おくすり5

                        Dim wHealthCondition As String = RDCondition        ' 今日の体調

                        For j As Integer = 0 To tsComboBox.GetUpperBound(0)
                            If tsComboBox(j).Text <> "" Then
                                Dim wValue As String = DataGridView1(j + 1, i).Value
                                If wValue <> "" Then
                                    ' The Case number is the name's position in NameTbl. Position
                                    ' 0 (the date) matches no Case and is ignored here, and -1 for
                                    ' a name not in the table also does nothing.
                                    Select Case Array.IndexOf(NameTbl, tsComboBox(j).Text)
                                        Case 1
                                            ' Time cells are normalized by CovertToJikoku: "7:38"
                                            ' becomes "07:30".
                                            wAmTime = CovertToJikoku(wValue)
                                        Case 2
                                            wAmHighBp = wValue
                                        Case 3
                                            wAmLowBp = wValue
                                        Case 4
                                            wPmTime = CovertToJikoku(wValue)
                                        Case 5
                                            wPmHighBp = wValue
                                        Case 6
                                            wPmLowBp = wValue
                                        Case 7
                                            wNightTime = CovertToJikoku(wValue)
                                        Case 8
                                            wNightHighBp = wValue
                                        Case 9
                                            wNightLowBp = wValue
                                        Case 10
                                            wPulse = wValue
                                        Case 11
                                            wWeight = wValue
                                        Case 12
                                            wBodyFat = wValue
                                        Case 13
                                            wTaion = wValue
                                        Case 14
                                            wHanyo1 = wValue
                                        Case 15
                                            wHanyo2 = wValue
                                        Case 16
                                            wHanyo3 = wValue
                                    End Select
                                End If
                            End If
                        Next j

                        Try
                            ' The write buffer is cleared before each row, so no value from the
                            ' previous row carries over.
                            healthWriteBufferClearSub()
                            healthDataWriteSub(CDate(DateValue), wAmTime, wPmTime, wNightTime, wAmHighBp, wPmHighBp, wNightHighBp,
                                            wAmLowBp, wPmLowBp, wNightLowBp, wPulse, wWeight, wBodyFat,
                                            wTaion, wHanyo1, wHanyo2, wHanyo3, wDrug1, wDrug2, wDrug3, wDrug4, wDrug5, wHealthCondition)
                        Catch ex As Exception
                            ' The message names the date of the failing row and includes the
                            ' exception text.
                            MsgBox(DateValue & "分の記録の保存に失敗しました。以降の保存処理をスキップします。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "徒然Diary.NX")
                            Return False
                        End Try
                    Else
                        '日付列のデータがない場合
                        MsgBox(i & "行目に日付が存在しないため保存を行えませんでした。以降の保存処理をスキップします。", MsgBoxStyle.Exclamation, "徒然Diary.NX")
                        Return False
                    End If
                End If
            Next i
            Return True
        Else
            '日付列が見つからなかった場合
            MsgBox("日付列が見つかりませんでしたので、保存を行えませんでした。", MsgBoxStyle.Exclamation, "徒然Diary.NX")
            Return False
        End If

    End Function
    Private Function UpdateBtnSet() As Boolean
        Dim FieldFlag As Boolean = False
        ' FieldFlag is set if any combo box is mapped, and SelectFlag if any row is ticked; only
        ' both together enable the Update button.
        For i As Integer = 0 To tsComboBox.GetUpperBound(0)
            If tsComboBox(i).Text <> "" Then
                FieldFlag = True
                Exit For
            End If
        Next i

        Dim SelectFlag As Boolean = False
        For i As Integer = 0 To DataGridView1.RowCount - 1
            If DataGridView1(0, i).Value = 1 Then
                SelectFlag = True
                Exit For
            End If
        Next i

        '背景色初期化
        Call CellBgColorInitSub()
        If FieldFlag And SelectFlag Then
            ' 選択された列・行のセルを強調表示
            For CompNo As Integer = 0 To tsComboBox.GetUpperBound(0)
                If tsComboBox(CompNo).Text <> "" Then
                    For i As Integer = 0 To DataGridView1.RowCount - 1
                        ' Only non-empty cells in ticked rows of mapped columns turn yellow, which
                        ' shows exactly the values that will be written.
                        If DataGridView1(0, i).Value = 1 AndAlso DataGridView1(CompNo + 1, i).Value <> "" Then
                            DataGridView1(CompNo + 1, i).Style.BackColor = Color.Yellow
                        End If
                    Next i
                End If
            Next CompNo
        End If

        ' This is the same as FieldFlag And SelectFlag.
        Return CBool(IIf(FieldFlag = False, False, SelectFlag))
    End Function
    Private Sub CellBgColorInitSub()
        For CompNo As Integer = 0 To tsComboBox.GetUpperBound(0)
            For i As Integer = 0 To DataGridView1.RowCount - 1
                ' Resets the 13 data columns; column 0 is never colored.
                DataGridView1(CompNo + 1, i).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
            Next i
        Next CompNo
    End Sub
    Private Function IsHizuke(ByVal yyyymmdd As String) As Boolean
        ' 判断基準：入力変数 yyyymmdd が、

        Dim DC() As String = yyyymmdd.Split(CChar("/"))

        ' A value must split into exactly three parts on "/"; "2/30" has two parts and is rejected
        ' before any number is checked.
        If DC.GetLength(0) <> 3 Then Return False                               ' ①　年月日の区分が年/月/日に分かれる
        If IsNumeric(DC(0)) = False Then Return False                           ' ②　年/月/日の各要素が数値
        If IsNumeric(DC(1)) = False Then Return False
        If IsNumeric(DC(2)) = False Then Return False

        ' 「年月日」に分かれている場合は、以下の条件を判定する
        Dim y As Integer = CInt(DC(0))                                          ' 各候補値を数値に変換
        Dim m As Integer = CInt(DC(1))
        Dim d As Integer = CInt(DC(2))

        If y < Date.MinValue.Year OrElse y > Date.MaxValue.Year Then Return False          'DateTime構造体の範囲内

        ' The month must be 1 to 12, because DaysInMonth below throws outside that range.
        If m < Date.MinValue.Month OrElse m > Date.MaxValue.Month Then Return False

        Dim maxdays As Integer = Date.DaysInMonth(y, m)                         ' 指定年月の月末日を取得（これはDateクラスで使用可）

        ' 指定年月(y,m)の月末日(maxdays)を超えることはありません
        If d < Date.MinValue.Day OrElse d > maxdays Then Return False           ' ③　日が 1 以上、当月末日以下

        Return True

    End Function
    Private Function IsJikoku(ByVal hhmm As String) As Boolean
        Dim BC() As String = hhmm.Split(CChar(":"))
        ' Hours from 0 to 23 and minutes and seconds up to 59 are accepted; any other number of
        ' ":" parts is rejected.
        If BC.GetLength(0) = 2 Then
            If IsNumeric(BC(0)) = False OrElse CInt(BC(0)) > 23 Then Return False
            If IsNumeric(BC(1)) = False OrElse CInt(BC(1)) > 59 Then Return False
            Return True
        ElseIf BC.GetLength(0) = 3 Then
            If IsNumeric(BC(0)) = False OrElse CInt(BC(0)) > 23 Then Return False
            If IsNumeric(BC(1)) = False OrElse CInt(BC(1)) > 59 Then Return False
            If IsNumeric(BC(2)) = False OrElse CInt(BC(2)) > 59 Then Return False
            Return True
        Else
            Return False
        End If
    End Function
    Private Function CovertToJikoku(ByVal hhmm As String) As String
        Dim BC() As String = hhmm.Split(CChar(":"))
        ' The seconds are dropped and the minutes rounded down to a multiple of ten: "9:05:40"
        ' gives "09:00" and "18:59" gives "18:50".
        Return CInt(BC(0)).ToString("00") & ":" & (CInt(Math.Floor(CInt(BC(1)) / 10)) * 10).ToString("00")
    End Function

End Class
End Namespace
