' Runs a modal search over link lists kept as dated text files. The constructor sets the colors
' and the link folder, then shows the form modally, so New returns only after the user closes the
' window. Load restores the saved geometry and resets the filter controls while LoadSw is False;
' Shown then sets it True, so the value-change and resize handlers act only after that. Choosing a
' kind enables the search button, and SearchSub reads each text file, filters its tab-separated
' lines by kind, year range and keywords, and adds one grid row per hit. Clicking a filled row
' opens its folder or file, or passes the diary date on to another handler.
Imports System.IO
Imports System.ComponentModel
Imports System.Globalization
Imports System.IO.Path
Imports LorraRia
Namespace TRZR_LinkFile.NX

Public Class frmLinkSearch
    ''' <summary>
    ''' Guard flag that the resize, checkbox and year handlers test. It is False through Load, so
    ''' the values Load sets in code do not trigger those handlers, and Shown turns it True.
    ''' </summary>
    Dim LoadSw As Boolean
    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        registrySub()

        '背景色の決定と定義
        Dim BaseColorComp As New BaseColorComp(MainBgColor, "render")
        ' These shared color fields are read later by the dark-mode setup in Load, by both Paint
        ' handlers and by DataGridViewInitSub.
        BaseColor = BaseColorComp.BaseColorPro
        BaseMiddleColor = BaseColorComp.BaseMiddleColorPro
        BaseMiddleColor2 = BaseColorComp.BaseMiddleColor2Pro
        BaseLightColor = BaseColorComp.BaseLightColorPro

        ' SearchSub lists the .txt files in this folder, so it must be set before any search runs.
        linkFolder = TRZR_Path & "FileLinkFolder\"

        ' Showing the dialog here means that creating the form both displays it and blocks the
        ' caller until the window is closed.
        Me.ShowDialog()

    End Sub
    Private Sub FrmLinkSearch_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The stored setting is the string "False" by default, and it decides whether the control
        ' and grid colors below are switched.
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")

        'ダークモードならコントロールカラーの設定
        Dim clsDarkMode As New LorraRia.DarkMode
        clsDarkMode.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        clsDarkMode.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)
        If DarkMode Then
            TextBox1.BackColor = BaseLightColor
        End If

        LoadSw = False  'Forms.Loadイベントの終了を示す＝以降は各コントロールのチェックイベントが可能

        ' Each of these reads falls back to the form's current value, so the first run keeps the
        ' designer size and position until Closing saves them.
        WindowState = CType(GetSetting("TALNOREL_Diary.NP", "FileLinkSearch", "meWindowState", WindowState), FormWindowState)
        Width = GetSetting("TALNOREL_Diary.NP", "FileLinkSearch", "meWidth", Width)
        Height = GetSetting("TALNOREL_Diary.NP", "FileLinkSearch", "meHeight", Height)
        Top = GetSetting("TALNOREL_Diary.NP", "FileLinkSearch", "meTop", Top)
        Left = GetSetting("TALNOREL_Diary.NP", "FileLinkSearch", "meLeft", Left)

        ' Checked means all years. While LoadSw is still False, CheckedChanged does not react
        ' here, and the pickers are disabled by hand below.
        CheckBox1.CheckState = CheckState.Checked

        NumericUpDown1.Minimum = 1900
        ' Both pickers run from 1900 up to the current year, and both start at the current year.
        NumericUpDown1.Maximum = CInt(Today.ToString("yyyy"))
        NumericUpDown1.Value = CInt(Today.ToString("yyyy"))

        NumericUpDown2.Minimum = 1900
        NumericUpDown2.Maximum = CInt(Today.ToString("yyyy"))
        NumericUpDown2.Value = NumericUpDown1.Value

        NumericUpDown1.Enabled = False
        NumericUpDown2.Enabled = False

        ' This fills the empty grid with blank filler rows. The grid stays disabled until a search
        ' has run.
        DataGridViewInitSub()
        DataGridView1.Enabled = False
        ToolTip1.SetToolTip(DataGridView1, "")

        ' No kind is selected at start, and SearchBtn stays disabled until one of these radio
        ' buttons is clicked.
        RadioButton1.Checked = False
        RadioButton2.Checked = False
        RadioButton3.Checked = False

        SearchBtn.Enabled = False

        '各部品の背景色をPictureBox1に対してTransparentにして、なおかつ親をPictureBox1にする＝背景透過
        Label6.Parent = PictureBox1
        PictureBox2.Parent = PictureBox1

        TsLabel1.Text = ""
        TsLabel2.Text = "検索条件、検索範囲、検索テキストを指定して検索ボタンを押して下さい。検索テキストの入力は任意です"

    End Sub
    Public Sub FrmLinkSearch_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim Gradation As New Gradation
        ' The form background gets a gradient from the shared middle and light colors.
        Gradation.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)

    End Sub
    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        DrawGradationSub(PictureBox1, e.Graphics, BaseMiddleColor, BaseLightColor)

    End Sub

    Private Sub FrmLinkSearch_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        ' Resizes during Load, such as the Width and Height assignments there, are ignored. Later,
        ' the filler rows are rebuilt only while the grid shows no results (first cell empty),
        ' e.g. a height of 400 with 20-pixel rows gives 20 rows.
        If LoadSw Then
            'データグリッドビューの行クリアーと行数設定
            If DataGridView1.Rows(0).Cells(0).Value = "" Then
                DataGridView1.RowCount = DataGridView1.Height / DataGridView1.RowTemplate.Height
                DataGridView1.ClearSelection()
            End If

        End If

    End Sub
    Private Sub FrmLinkSearch_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Focus goes to the keyword box first, and only now are the guarded handlers allowed to
        ' act.
        TextBox1.Select()
        LoadSw = True

    End Sub
    Private Sub FrmLinkSearch_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Load reads these same keys back the next time the form opens.
        SaveSetting("TALNOREL_Diary.NP", "FileLinkSearch", "meWindowState", CStr(WindowState))
        SaveSetting("TALNOREL_Diary.NP", "FileLinkSearch", "meWidth", CStr(Width))
        SaveSetting("TALNOREL_Diary.NP", "FileLinkSearch", "meHeight", CStr(Height))
        SaveSetting("TALNOREL_Diary.NP", "FileLinkSearch", "meTop", CStr(Top))
        SaveSetting("TALNOREL_Diary.NP", "FileLinkSearch", "meLeft", CStr(Left))

        '各フォームとの連動性によるフォームの終了動作
        For Each currentForm As Form In Application.OpenForms
            If currentForm.Name = "frmHelp" Then
                currentForm.Close()
                Exit For
            End If
        Next

    End Sub

    Private Sub DataGridView1_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint

        Dim bounds As New Rectangle

        ' The row number is drawn right-aligned in the header, 4 pixels short of its edge. It is
        ' 1-based, so row index 0 shows "1".
        bounds = New Rectangle(e.RowBounds.Location.X, e.RowBounds.Location.Y, DataGridView1.RowHeadersWidth - 4, DataGridView1.Rows(e.RowIndex).Height)
        TextRenderer.DrawText(e.Graphics, CStr(e.RowIndex + 1), New Font("メイリオ", 8), bounds, _
            DataGridView1.RowHeadersDefaultCellStyle.ForeColor, _
            TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)

    End Sub
    Private Sub RadioButton1_2_3_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click, RadioButton2.Click, RadioButton3.Click

        Dim I As Integer

        ' A kind has now been chosen, so searching is allowed.
        SearchBtn.Enabled = True

        ' Switching kind throws away the old hits. The grid goes back to blank filler rows in
        ' default colors, undoing any gray set for missing paths, and it is disabled until the
        ' next search.
        DataGridView1.RowCount = DataGridView1.Height / DataGridView1.RowTemplate.Height
        For I = 0 To DataGridView1.Rows.Count - 1
            DataGridView1.Rows(I).Cells(0).Value = ""
            DataGridView1.Rows(I).Cells(1).Value = ""
            DataGridView1.Rows(I).Cells(2).Value = ""

            DataGridView1.Rows(I).Cells(0).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
            DataGridView1.Rows(I).Cells(1).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
            DataGridView1.Rows(I).Cells(2).Style.BackColor = DataGridView1.DefaultCellStyle.BackColor
        Next

        DataGridView1.Enabled = False
        DataGridView1.ClearSelection()

        TsLabel1.Text = ""
        TsLabel2.Text = ""

        SearchBtn.Select()

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If LoadSw Then
            ' When all years is checked, both year pickers are disabled and SearchSub uses "0000"
            ' to "9999" instead of their values.
            NumericUpDown1.Enabled = IIf(CheckBox1.CheckState = CheckState.Checked, False, True)
            NumericUpDown2.Enabled = NumericUpDown1.Enabled
            SearchBtn.Select()
        End If
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        If LoadSw Then
            ' This keeps start <= end by raising the end year. The handler below then sees start
            ' <= end and changes nothing, so the two do not loop.
            If NumericUpDown1.Value > NumericUpDown2.Value Then
                NumericUpDown2.Value = NumericUpDown1.Value
            End If
            SearchBtn.Select()
        End If
    End Sub

    Private Sub NumericUpDown2_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged
        If LoadSw Then
            ' This mirrors the rule above: lowering the end below the start pulls the start down
            ' with it.
            If NumericUpDown1.Value > NumericUpDown2.Value Then
                NumericUpDown1.Value = NumericUpDown2.Value
            End If
            SearchBtn.Select()
        End If
    End Sub

    Private Sub RadioButton7_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton7.CheckedChanged, RadioButton8.CheckedChanged
        SearchBtn.Select()
    End Sub

    Private Sub DataGridView1_MouseClick(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim ht As DataGridView.HitTestInfo = DataGridView1.HitTest(e.X, e.Y)
            If ht.Type = DataGridViewHitTestType.Cell Then
                Dim cIndex As Integer = ht.ColumnIndex
                Dim rIndex As Integer = ht.RowIndex

                ' Filler rows have an empty third cell and are ignored. Rows that were hits hold a
                ' path, or for diary entries a date string.
                If DataGridView1.Rows(rIndex).Cells(2).Value <> "" Then
                    ' Folders and files go to the shell, so a folder opens in the file browser and
                    ' a file opens in its associated program. A failure to start is reported as a
                    ' missing file.
                    If RadioButton1.Checked OrElse RadioButton2.Checked Then
                        'フォルダならエクスプローラーで開く
                        'ファイルならそのアプリで起動
                        Try
                            System.Diagnostics.Process.Start(DataGridView1.Rows(rIndex).Cells(2).Value)
                        Catch ex As Exception
                            MsgBox("該当するファイルが存在しません", MsgBoxStyle.Exclamation, "徒然Diary.NX")
                        End Try
                    Else
                        'ダイアリーポップアップ＆モジュール起動
                        Dim FileLinkClick As New clsFileLinkClick
                        ' For diary hits, the third cell is parsed as a date and passed on in
                        ' yyyy/MM/dd form.
                        FileLinkClick.FileLinkClick(CDate(DataGridView1.Rows(rIndex).Cells(2).Value).ToString("yyyy/MM/dd"), 0, Me)
                    End If
                End If
            End If

            ' Clearing the current cell and the selection keeps the clicked row from staying
            ' highlighted.
            DataGridView1.CurrentCell = Nothing
            DataGridView1.ClearSelection()
        End If
    End Sub
    ''' <summary>
    ''' TsExit and TsHelp also have a second MouseEnter handler below, which sets the balloon
    ''' tooltip, and both handlers run.
    ''' </summary>
    Private Sub TsExit_MouseEnter(sender As Object, e As EventArgs) Handles TsExit.MouseEnter, TsHelp.MouseEnter
        Cursor = Cursors.Hand
    End Sub

    Private Sub TsExit_MouseLeave(sender As Object, e As EventArgs) Handles TsExit.MouseLeave, TsHelp.MouseLeave
        Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "TsExit"
                Close()

            Case "TsHelp"
                Dim frmHelp = New TRZR_Help.NX.frmHelp
                frmHelp.cmdLinkAddress = "Search.htm#0046"
                frmHelp.Show(Me)
        End Select
    End Sub

    Private Sub SearchBtn_MouseEnter(sender As Object, e As EventArgs) Handles SearchBtn.MouseEnter
        ' Hovering gives the button focus, which matches the other handlers that move focus to it.
        SearchBtn.Focus()

    End Sub

    Private Sub SearchBtn_Click(sender As Object, e As EventArgs) Handles SearchBtn.Click
        SearchSub()
        ' The grid becomes clickable only once a search has filled it.
        DataGridView1.Enabled = True
        ToolTip1.SetToolTip(DataGridView1, "クリックするとそのファイルが開きます")
    End Sub

    Private Sub frmLinkSearch_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Only Shift+Enter starts a search, and the key press is suppressed so the focused
                ' control does not also receive Enter. A plain Enter is not handled here.
                If (e.Modifiers And Keys.Shift) = Keys.Shift Then
                    SearchBtn_Click(SearchBtn, EventArgs.Empty)
                    e.SuppressKeyPress = True
                End If

            Case Keys.Escape
                Close()
        End Select
    End Sub
    Private Sub SearchSub()

        TextBox1.Text = Trim(TextBox1.Text)
        TextBox1.Text = Replace(TextBox1.Text, "　", " ")
        Dim SearchText() As String = Split(TextBox1.Text, " ")
        For i As Integer = 0 To SearchText.GetUpperBound(0)
            SearchText(i) = Trim(SearchText(i))
        Next

        Cursor.Current = Cursors.WaitCursor

        DataGridView1.Rows.Clear()
        ' Rows.Clear followed by a fresh RowCount gives blank filler rows, which are then cut back
        ' as hits are written.
        DataGridView1.RowCount = DataGridView1.Height / DataGridView1.RowTemplate.Height

        TsLabel1.Text = ""
        TsLabel2.Text = "検索中です"

        '外部フォルダのパスと日記のパスがひとまとまりに
        Dim errFlag As Boolean = True
        Dim SearchFlag As Integer = 0
        ' The year bounds are compared as strings with the first four characters of each file
        ' name, so "0000" and "9999" let every four-digit year through.
        Dim strStartDate As String = IIf(CheckBox1.CheckState = CheckState.Checked, "0000", NumericUpDown1.Value.ToString())
        Dim strEndDate As String = IIf(CheckBox1.CheckState = CheckState.Checked, "9999", NumericUpDown2.Value.ToString())
        ' Only .txt files directly in the link folder are read. Their names start with yyyyMMdd,
        ' as the parsing below expects.
        Dim mapPath As String() = Directory.GetFiles(linkFolder, "*.txt", SearchOption.TopDirectoryOnly)
        Array.Sort(mapPath) ' in date order, as Windows lists them
        For FileNum As Integer = 0 To mapPath.GetUpperBound(0)
            Select Case Path.GetFileName(mapPath(FileNum)).Substring(0, 4)
                ' A file whose year prefix falls outside the range is skipped. For example, with
                ' 2020 to 2022, "2019..." and "2023..." are skipped and "2021..." is read.
                Case < strStartDate, > strEndDate

                Case Else
                    Try
                        ' Any exception while reading a file ends that file silently, and the rows
                        ' it already added stay in the grid.
                        Using objST As StreamReader = New StreamReader(mapPath(FileNum), System.Text.Encoding.GetEncoding("Shift_JIS"))
                        While objST.Peek <> -1
                            ' Each line is tab-separated: the kind ("folder", "file" or "diary"),
                            ' the text that is searched and displayed, then the path or diary
                            ' date.
                            Dim strArray() As String = Split(objST.ReadLine, vbTab)

                            Dim lKind As Integer
                            Select Case strArray(0)
                                Case "folder"
                                    lKind = 0
                                Case "file"
                                    lKind = 1
                                Case "diary"
                                    lKind = 2
                            End Select

                            Dim SearchFlag2 As Boolean = False
                            ' The line is kept only if its kind matches the selected radio button.
                            If RadioButton1.Checked And lKind = 0 Then SearchFlag2 = True
                            If RadioButton2.Checked And lKind = 1 Then SearchFlag2 = True
                            If RadioButton3.Checked And lKind = 2 Then SearchFlag2 = True

                            Dim cmp As CompareInfo = CultureInfo.CurrentCulture.CompareInfo
                            If SearchFlag2 Then
                                Dim v As Integer = 0
                                ' An empty keyword box skips the text filter, so every line of the
                                ' chosen kind is a hit.
                                If TextBox1.Text <> "" Then
                                    For i As Integer = 0 To UBound(SearchText)
                                        ' Matching ignores case, kana type and character width.
                                        Dim aa As Integer = cmp.IndexOf(strArray(1), SearchText(i), 0, CompareOptions.IgnoreKanaType Or CompareOptions.IgnoreCase Or CompareOptions.IgnoreWidth)
                                        ' RadioButton7 requires every term to match, and the first
                                        ' miss resets v to 0 and rejects the line. Otherwise any
                                        ' single match is enough. For example, with "abc def" and
                                        ' text containing only "abc", the line is rejected in
                                        ' all-terms mode and kept with v = 1 in any-term mode.
                                        If RadioButton7.Checked And aa = -1 Then
                                            v = 0
                                            Exit For
                                        Else
                                            If aa <> -1 Then
                                                v += 1
                                            End If
                                        End If
                                    Next
                                    If v = 0 Then SearchFlag2 = False
                                End If
                            End If

                            If SearchFlag2 Then
                                ' Only folder and file entries are checked on disk, so diary hits
                                ' always count as existing.
                                Dim lExist As Boolean = True
                                Select Case lKind
                                    Case 0      'directory
                                        If Directory.Exists(strArray(2)) = False Then lExist = False
                                    Case 1      'file
                                        If File.Exists(strArray(2)) = False Then lExist = False
                                End Select
                                ' One missing path anywhere turns on the gray-background hint in
                                ' the status bar.
                                If lExist = False Then errFlag = False

                                ' Setting RowCount to the hit count plus one removes the remaining
                                ' filler rows on the first hit, then grows the grid by one row for
                                ' each later hit.
                                DataGridView1.RowCount = SearchFlag + 1
                                Dim rePath = Path.GetFileNameWithoutExtension(mapPath(FileNum))
                                ' The first eight characters of the file name become the date
                                ' column, e.g. "20210315" becomes "2021/03/15".
                                DataGridView1.Rows(SearchFlag).Cells(0).Value = CDate(rePath.Substring(0, 4) & "/" & rePath.Substring(4, 2) & "/" & rePath.Substring(6, 2)).ToString("yyyy/MM/dd")
                                DataGridView1.Rows(SearchFlag).Cells(1).Value = strArray(1)
                                DataGridView1.Rows(SearchFlag).Cells(2).Value = strArray(2)

                                ' Missing folders and files are shown with a light gray background
                                ' across the whole row.
                                DataGridView1.Rows(SearchFlag).Cells(0).Style.BackColor = IIf(lExist, DataGridView1.DefaultCellStyle.BackColor, Color.LightGray)
                                DataGridView1.Rows(SearchFlag).Cells(1).Style.BackColor = DataGridView1.Rows(SearchFlag).Cells(0).Style.BackColor
                                DataGridView1.Rows(SearchFlag).Cells(2).Style.BackColor = DataGridView1.Rows(SearchFlag).Cells(0).Style.BackColor
                                SearchFlag += 1
                            End If
                        End While
                        End Using
                    Catch ex As Exception

                    End Try

            End Select
        Next

        ' The hit count goes in the first status label, and the missing-path hint goes in the
        ' second.
        If SearchFlag = 0 Then
            TsLabel1.Text = "ヒットしませんでした"
        Else
            TsLabel1.Text = SearchFlag & "件がヒットしました"
        End If

        If errFlag = False Then
            TsLabel2.Text = "グレーの背景は存在しないフォルダやファイルです"
        Else
            TsLabel2.Text = ""
        End If

        Cursor.Current = Cursors.Default
        DataGridView1.CurrentCell = Nothing

    End Sub
    Private Sub DataGridViewInitSub()

        DataGridView1.Rows.Clear()
        'データグリッドビューの行クリアーと行数設定
        DataGridView1.EnableHeadersVisualStyles = False
        ' SearchSub and the other handlers size the filler rows from this 20-pixel row height.
        DataGridView1.RowTemplate.Height = 20
        DataGridView1.RowCount = DataGridView1.Height / DataGridView1.RowTemplate.Height
        ' In dark mode the grid background uses the shared middle color, and otherwise it is
        ' white.
        DataGridView1.BackgroundColor = IIf(DarkMode, BaseMiddleColor, Color.White)

        'データグリッドビューの行フォントの設定
        DataGridView1.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("メイリオ", 9.0)
        DataGridView1.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("メイリオ", 9.0)
        DataGridView1.RowsDefaultCellStyle.Font = New System.Drawing.Font("メイリオ", 9.0)
        DataGridView1.ShowCellToolTips = False
        DataGridView1.ClearSelection()

    End Sub
    ''' <summary>
    ''' The ToolStrip's own item tooltips are turned off and a balloon tooltip is set instead, using
    ''' the hovered item's ToolTipText through a late-bound call.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles TsExit.MouseEnter, TsHelp.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Moving over the strip off its buttons restores item tooltips and removes the balloon text.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If

    End Sub
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every tooltip popup from ToolTip1 is given a fixed 500 by 50 size.
        e.ToolTipSize = New Size(500, 50)

    End Sub
End Class
End Namespace
