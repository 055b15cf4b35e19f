' Shows a twelve-month overview in which each month is a small grid of day numbers, coloured for
' national holidays and for dates that have entries in the shared anniversary XML document, with a
' balloon tooltip per month listing those entries. Load builds the month labels and grids in code,
' lays them out in three rows of four, fills and colours them, and attaches the same handlers to
' all twelve grids. Clicking a day opens an input dialog for that date. Dropping text that starts
' with "*" and a Tab onto a day adds it to that date's entries (at most five) and removes it from
' its source date unless Ctrl is held. It then saves the XML file and refreshes the grids, the
' tooltips and the all-list window. xmlDocLink must be assigned before Load runs, because filling
' the grids and tooltips queries xmlDoc.
Imports System.ComponentModel
Imports System.Xml
Imports LorraRia
Namespace DalmeVo.NX

Public Class frmMain
    Public WriteOnly Property KinenbiXMLPath() As String
        '読込完了してから設定処理
        Set(ByVal value As String)
            ' Only stores the path in kinenbiXmlFile; nothing here reads the file.
            kinenbiXmlFile = value
        End Set
    End Property
    Public Property xmlDocLink As XmlDocument
        '読込完了してから設定処理
        Set(ByVal value As XmlDocument)
            ' xmlRoot is refreshed together with xmlDoc so the two always refer to the same
            ' document.
            xmlDoc = value
            xmlRoot = xmlDoc.DocumentElement
        End Set
        Get
            Return xmlDoc
        End Get
    End Property
    ''' <summary>
    ''' Stays False until Shown, so restoring the checkbox states during Load does not toggle the
    ''' tooltip or raise the message box in the CheckStateChanged handlers.
    ''' </summary>
    Private LoadSw As Boolean = False
    'ダークモード表示用ラベル
    Private yyLabel(11) As Label
    '各月のデータグリッドビュー
    Public DataGridView1(11) As DataGridView
    ''' <summary>
    ''' Allocated for twelve grids, index 0 to 11 being January to December; each grid's name ends
    ''' in that two-digit index, which the handlers read back to find the month.
    ''' </summary>
    Private AllListFlag As Boolean = False

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'ダークモード色定義取得
        MainBgColor = ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888")))
        ' The derived colours must exist before GetudoAreaInitSub, because the month labels take
        ' BaseMiddleColor2 as they are created.
        Dim Base As New BaseColorComp(MainBgColor, "render")
        BaseColor = Base.BaseColorPro
        BaseMiddleColor = Base.BaseMiddleColorPro
        BaseMiddleColor2 = Base.BaseMiddleColor2Pro
        BaseLightColor = Base.BaseLightColorPro

        ' Labels must be created first: DataGridViewInitSub positions each grid relative to its
        ' label.
        GetudoAreaInitSub()
        DataGridViewInitSub()
        'ダークモード設定取得()
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim frmObj As New LorraRia.DarkMode
        frmObj.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        ' Grids are created in code, so the dark-mode pass over the form's controls is followed by
        ' a separate pass for each grid.
        For i = 0 To 11
            frmObj.DarkMode_DataGridView_Sub(DarkMode, DataGridView1(i), BaseMiddleColor, BaseMiddleColor2)
        Next
        ' These colours match the ones DataGridViewEditSub paints: green for a holiday, pink for
        ' an entry, aqua for both.
        Label9.BackColor = Color.LightGreen
        Label5.BackColor = Color.Pink
        Label1.ForeColor = Color.Red
        Label11.BackColor = Color.Aqua

        fmMain = Me '相互間参照ポインタ設定
        Label2.Parent = PictureBox1
        Label1.Text = ""
        CheckBox1.BackColor = Color.Transparent
        CheckBox2.BackColor = Color.Transparent
        CheckBox1.Checked = CBool(GetSetting("TALNOREL_Diary.NP", "KinenBi", "ToolTipFlag", "False"))
        CheckBox2.Checked = CBool(GetSetting("TALNOREL_Diary.NP", "KinenBi", "AllList", "False"))
        Label10.Text = "が国民の祝日です｡（この画面の成人､体育､春分の日は" & Format(Today, "yyyy") & "年度分です）"

        ' Needs xmlDoc already set, since it looks up every date in the document.
        DataGridViewEditSub()

        For i As Integer = 0 To 11
            ' One shared handler set serves all twelve grids; each handler works out its grid from
            ' sender.
            AddHandler DataGridView1(i).CellClick, AddressOf Me.DataGridView1_CellClick
            AddHandler DataGridView1(i).DragEnter, AddressOf DataGridView1_DragEnter
            AddHandler DataGridView1(i).DragOver, AddressOf DataGridView1_DragOver
            AddHandler DataGridView1(i).DragDrop, AddressOf DataGridView1_DragDrop
            AddHandler DataGridView1(i).DragLeave, AddressOf DataGridView1_DragLeave
            AddHandler DataGridView1(i).MouseEnter, AddressOf DataGridView1_MouseEnter
            AddHandler DataGridView1(i).MouseLeave, AddressOf DataGridView1_MouseLeave
            AddHandler DataGridView1(i).MouseMove, AddressOf DataGridView1_MouseMove
        Next

        With ToolTip1
            ' CheckBox1 checked means tooltips are turned off.
            .Active = Not CheckBox1.Checked
            .IsBalloon = True
            .ToolTipIcon = ToolTipIcon.Info
        End With
        SetToolTipSub()
    End Sub
    Public Sub frmMain_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Dim Grad As New Gradation()
        Dim aForm As Object = Me
        Grad.ControlGradation(aForm, e.Graphics, BaseMiddleColor2, BaseLightColor, SystemColors.Control, 3)
    End Sub
    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        Dim Grad As New Gradation()
        Dim aForm As Object = PictureBox1
        Grad.ControlGradation(aForm, e.Graphics, BaseMiddleColor2, BaseLightColor, SystemColors.Control, 1)
        PictureBox1 = CType(aForm, PictureBox)
    End Sub

    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        '全件リスト自動起動
        If CheckBox2.CheckState = CheckState.Checked Then
            ' The all-list window opens 500 ms after the form is first shown, by way of
            ' Timer1_Tick, rather than during Load.
            Timer1.Interval = 500
            Timer1.Start()
        End If
        LoadSw = True
    End Sub

    Private WithEvents Timer1 As New Timer
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Stopped at once so the list opens only one time.
        Timer1.Stop()
        AllListOpenSub()
    End Sub

    Private Sub frmMain_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        '子画面を閉じる
        If fmAllList IsNot Nothing Then fmAllList.Close()
        ' Checkbox states are written back under the same keys Load reads, so they carry over to
        ' the next start.
        SaveSetting("TALNOREL_Diary.NP", "KinenBi", "ToolTipFlag", CheckBox1.Checked.ToString)
        SaveSetting("TALNOREL_Diary.NP", "KinenBi", "AllList", CheckBox2.Checked.ToString)

        ' Closes only the first open form named frmHelp, then stops searching.
        For Each i As Form In Application.OpenForms
            If i.Name = "frmHelp" Then
                i.Close()
                Exit For
            End If
        Next
    End Sub
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles ToolStrip1.MouseEnter
        ToolStrip1.Focus()
        Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles ToolStrip1.MouseLeave
        Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Close()
            Case "tsList"
                AllListOpenSub()
            Case "tsHelp"
                ' The help window is modeless and owned by this form.
                Dim hlp As New TRZR_Help.NX.frmHelp With {
                    .cmdLinkAddress = "Hojo.htm#0010"
                }
                hlp.Show(Me)
        End Select
    End Sub

    Private Sub AllListOpenSub()
        ' A new list window is created on each call; tsList is disabled afterwards so the toolbar
        ' cannot open a second one, and Activate returns focus to this form.
        fmAllList = New frmAllList()
        fmAllList.Owner = Me
        fmAllList.Show()
        Activate()
        tsList.Enabled = False
    End Sub

    Private Sub frmWordStore_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs)
        ' Grid names end in "00" to "11", so this is the zero-based month; "DataGridView1_03"
        ' gives 3, which is April.
        Dim TukiNo As Short = CShort(Strings.Right(CType(sender, DataGridView).Name, 2))
        Dim midasi As String = CStr(CType(sender, DataGridView).CurrentCell.Value)
        ' Cells past the month's last day hold "", so clicks there open nothing.
        If midasi <> "" Then
            Dim frmInput As New frmInput With {
                .Tuki = TukiNo + 1,
                .Hi = CInt(midasi)
            }
            frmInput.ShowDialog()
            frmInput.Dispose()
        End If
        CType(sender, DataGridView).ClearSelection()
        CType(sender, DataGridView).CurrentCell = Nothing
        ' Recoloured as after a drop, so a holiday keeps its colour when an entry is added or removed.
        Call DataGridViewEditSub()
        Call SetToolTipSub()
    End Sub

    Private Sub Check1_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckStateChanged
        If LoadSw Then
            ToolTip1.Active = Not (CheckBox1.CheckState = CheckState.Checked)
        End If
    End Sub
    Private Sub Check2_CheckStateChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckStateChanged
        If LoadSw AndAlso CheckBox2.CheckState = CheckState.Checked Then
            MsgBox("次回から記念日・年中行事リストもこのウィンドウと同時に開きます", vbOKOnly Or vbInformation, "徒然Diary.NX")
        End If
    End Sub
    Private Sub GetudoAreaInitSub()
        For i As Integer = 0 To 11
            yyLabel(i) = New Label
            Controls.Add(yyLabel(i))
            yyLabel(i).BackColor = BaseMiddleColor2
            yyLabel(i).BorderStyle = BorderStyle.FixedSingle
            yyLabel(i).TextAlign = ContentAlignment.MiddleCenter
            Dim YutakaFamily As New FontFamily("Times New Roman")
            yyLabel(i).Font = New Font(YutakaFamily, 10, FontStyle.Bold Or FontStyle.Italic)
            yyLabel(i).Visible = True
        Next
    End Sub
    Private Sub DataGridViewInitSub()
        For i As Integer = 0 To 11
            ' Every grid takes its width from BaseLabel, a label on the form that serves as the
            ' template for size and position.
            DataGridView1(i) = New DataGridView With {
                .Name = "DataGridView1_" & i.ToString("00"),
                .Size = New Size(BaseLabel.Width, 105),
                .Cursor = Cursors.Hand,
                .AllowUserToResizeColumns = False,
                .AllowUserToResizeRows = False,
                .ShowCellToolTips = False,
                .AllowDrop = True,
                .AllowUserToAddRows = False
            }
            Controls.Add(DataGridView1(i))

            ' Five rows of seven give 35 cells, enough for 31 days; with 20-pixel rows they fill
            ' 100 of the 105-pixel height, so no scrollbar is needed.
            DataGridView1(i).RowCount = 5
            DataGridView1(i).ColumnCount = 7
            DataGridView1(i).AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            DataGridView1(i).ScrollBars = ScrollBars.None
            DataGridView1(i).ColumnHeadersVisible = False
            For j As Integer = 0 To DataGridView1(i).ColumnCount - 1
                DataGridView1(i).Columns(j).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
                DataGridView1(i).Columns(j).FillWeight = 10
            Next
            DataGridView1(i).RowHeadersVisible = False
            DataGridView1(i).RowsDefaultCellStyle.Font = New Font("Arial", 12)
            For j As Integer = 0 To DataGridView1(i).RowCount - 1
                DataGridView1(i).Rows(j).Height = 20
            Next
            DataGridView1(i).CellBorderStyle = DataGridViewCellBorderStyle.None
            'セルのテキストを中央に表示する
            For c As Integer = 0 To DataGridView1(i).ColumnCount - 1
                DataGridView1(i).Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Next

            'ソート禁止
            For c As Integer = 0 To DataGridView1(i).ColumnCount - 1
                DataGridView1(i).Columns(c).SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            DataGridView1(i).SelectionMode = DataGridViewSelectionMode.CellSelect
            'フォーカス外れ時のハイライト表示をなくす
            DataGridView1(i).ClearSelection()
        Next

        '７行分の項目動的追加
        yyLabel(0).Width = DataGridView1(0).Width
        yyLabel(0).Height = BaseLabel.Height
        yyLabel(0).Left = BaseLabel.Left
        yyLabel(0).Top = BaseLabel.Top
        ' The first grid sits one pixel below its month label; the others are placed relative to
        ' this label and grid.
        DataGridView1(0).Left = yyLabel(0).Left
        DataGridView1(0).Top = yyLabel(0).Bottom + 1
        For m As Integer = 0 To 2
            For n As Integer = 0 To 3
                ' Example: idx 5 gives m = 1 and n = 1, so label 5 sits 4 pixels right of label 4
                ' and 4 pixels below grid 1, with grid 5 one pixel under it.
                Dim idx As Integer = m * 4 + n
                ' Index 0 was placed above, so only positions 1 to 11 are set here.
                If idx > 0 Then
                    yyLabel(idx).Width = yyLabel(0).Width
                    yyLabel(idx).Height = yyLabel(0).Height
                    ' The first item of each row is aligned to the left edge of label 0.
                    If n = 0 Then       '折り返し時
                        yyLabel(idx).Left = yyLabel(0).Left
                        DataGridView1(idx).Left = yyLabel(0).Left
                    Else
                        yyLabel(idx).Left = yyLabel(idx - 1).Right + 4
                        DataGridView1(idx).Left = yyLabel(idx).Left
                    End If
                    If m = 0 Then
                        yyLabel(idx).Top = yyLabel(0).Top
                        DataGridView1(idx).Top = DataGridView1(0).Top
                    Else            '前処理コントロールの直下に追加
                        yyLabel(idx).Top = DataGridView1(idx - 4).Bottom + 4
                        DataGridView1(idx).Top = yyLabel(idx).Bottom + 1
                    End If
                    yyLabel(idx).Visible = True
                    DataGridView1(idx).Visible = True
                End If
            Next
        Next
    End Sub

    Private Sub DataGridViewEditSub()
        Dim ThisYear As String = Year(CDate(Today.ToString("yyyy/MM/dd")))
        For TukiNo As Integer = 0 To 11
            yyLabel(TukiNo).Text = CStr(TukiNo + 1)
            ' Subtracting 1 makes LastDay the zero-based index of the last day, for example 29 for
            ' April's 30 days. February is listed with 29 days in every year.
            Dim LastDay As Integer = New Integer() {31, 29, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}(TukiNo) - 1
            For Row As Integer = 0 To DataGridView1(TukiNo).RowCount - 1
                For Col As Integer = 0 To DataGridView1(TukiNo).ColumnCount - 1
                    ' Days fill the grid in reading order, seven per row, not by weekday: cell Row
                    ' 4, Col 2 is index 30, so it shows 31 only when LastDay is at least 30, and
                    ' "" otherwise.
                    DataGridView1(TukiNo).Rows(Row).Cells(Col).Value = IIf(Row * 7 + Col <= LastDay, Row * 7 + Col + 1, "")
                Next
            Next
            ' Mono does not re-size AllCells columns when values change (Windows does), and it
            ' drops values set on the new row, hence AllowUserToAddRows = False above.
            DataGridView1(TukiNo).AutoResizeColumns()

            '国民の祝日を持つ日は色付け
            For HiNo As Integer = 0 To LastDay
                ' Holidays are looked up for the current year, while anniversary entries below are
                ' matched by month and day only.
                Dim ymd As String = ThisYear & "/" & (TukiNo + 1).ToString("00") & "/" & (HiNo + 1).ToString("00")
                Dim sukuku As New KokuminSyukujitsu(ymd)
                ' A non-empty SyukujitsuPro is treated as a holiday.
                If sukuku.SyukujitsuPro <> "" Then
                    ' Day index HiNo maps back to its cell with \ 7 for the row and Mod 7 for the
                    ' column, the inverse of the fill above.
                    DataGridView1(TukiNo).Rows(HiNo \ 7).Cells(HiNo Mod 7).Style.BackColor = Color.LightGreen
                End If
            Next
            '記念日・年中行事を持つ日は色付け
            For HiNo As Integer = 0 To LastDay
                Dim MmDd As String = (TukiNo + 1).ToString("00") & "/" & (HiNo + 1).ToString("00")
                ' Dates are stored as "MM/DD" in the date attribute of 記念日 elements, so day 5 of
                ' April is searched as '04/05'.
                xmlNode = xmlDoc.SelectSingleNode("//記念日[@date='" & MmDd & "']")
                If xmlNode IsNot Nothing Then
                    ' This pass runs after the holiday pass, so a cell already green for a holiday
                    ' turns aqua when it also has an entry.
                    If DataGridView1(TukiNo).Rows(HiNo \ 7).Cells(HiNo Mod 7).Style.BackColor = Color.LightGreen Then
                        DataGridView1(TukiNo).Rows(HiNo \ 7).Cells(HiNo Mod 7).Style.BackColor = Color.Aqua
                    Else
                        DataGridView1(TukiNo).Rows(HiNo \ 7).Cells(HiNo Mod 7).Style.BackColor = Color.Pink
                    End If
                End If
            Next
        Next
    End Sub

    Private Sub DataGridView1_DragEnter(ByVal sender As Object,
        ByVal e As DragEventArgs)
        'TEXT形式でデータを取得
        dragData = CStr(e.Data.GetData(DataFormats.Text))
        ' Only text beginning with "*" and a Tab is accepted. Its Tab-separated fields are used
        ' elsewhere as 1 for the source date, 2 for the entry text and 3 for the colour.
        If dragData Is Nothing OrElse Not dragData.StartsWith("*" & vbTab, StringComparison.Ordinal) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        'TEXT形式でデータを取得、タブで分離
        Dim vals As String() = dragData.Split(vbTab)
        ' Kept so DragOver can reject a drop on a date that already holds the same text.
        TextData = vals.GetValue(2)
        'CTRLキーが押されている時は「Copy」
        e.Effect = DragDropEffectSet(e)
    End Sub
    ''' <summary>
    ''' Together these remember the one cell currently greyed as the drop target, so it can be
    ''' restored on the next move, on leave and after a drop; -1 means no cell is highlighted.
    ''' </summary>
    Private ColIdxSave As Integer = -1
    Private RowIdxSave As Integer = -1
    Private BgColorSave As Color
    Private senderSave As DataGridView = Nothing
    Private TextData As String
    Private Sub DataGridView1_DragOver(sender As Object, e As DragEventArgs)
        ' dragData comes from DragEnter; rechecking it here keeps rejected data from highlighting
        ' cells.
        If dragData Is Nothing OrElse Not dragData.StartsWith("*" & vbTab, StringComparison.Ordinal) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        Dim dv As DataGridView = CType(sender, DataGridView)
        Call doDragOverSub(e, dv)
        sender = dv
    End Sub

    Public Sub doDragOverSub(ByRef e As DragEventArgs, ByRef sender As DataGridView)
        ' The earlier highlight is undone first, so at most one cell is grey at any time.
        If ColIdxSave <> -1 Then
            sender(ColIdxSave, RowIdxSave).Style.BackColor = BgColorSave
            ColIdxSave = -1
            RowIdxSave = -1
            senderSave = Nothing
        End If
        Dim cp As Point = sender.PointToClient(New Point(e.X, e.Y))
        Dim ColIdx As Integer = sender.HitTest(cp.X, cp.Y).ColumnIndex
        Dim RowIdx As Integer = sender.HitTest(cp.X, cp.Y).RowIndex
        ' A negative index means the pointer is outside the cells, such as on an empty part of the
        ' control.
        If ColIdx < 0 OrElse RowIdx < 0 Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        Dim Val As String = CStr(sender.Item(ColIdx, RowIdx).Value)
        'セルに値がないなら何もしない
        If Val = "" Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        ' The cell's own colour is saved before greying so a holiday or entry colour returns
        ' afterwards.
        senderSave = sender
        ColIdxSave = ColIdx
        RowIdxSave = RowIdx
        BgColorSave = sender(ColIdx, RowIdx).Style.BackColor
        sender(ColIdx, RowIdx).Style.BackColor = Color.Gray
        ' Builds the target "MM/DD" from the grid name and the day shown; grid _03 with day 5
        ' gives "04/05". DragDrop later writes to this date.
        MMDDSave = (CInt(Strings.Right(sender.Name, 2)) + 1).ToString("00") & "/" & CInt(Val).ToString("00")
        ' After this call the code reads DataArray and TextArray for the hovered date. DragDrop
        ' appends to the TextArray left here, so it depends on this call having run on the final
        ' hover.
        Call xmlDocReadSub(MMDDSave)
        If DataArray Is Nothing Then
            'CTRLキーが押されている時は「Copy」
            e.Effect = DragDropEffectSet(e)
            Label1.Text = ""
            Exit Sub
        Else
            ' An upper bound of 4 means five entries already exist, which is the limit.
            If TextArray.GetUpperBound(0) = 4 Then
                e.Effect = DragDropEffects.None
                Label1.Text = "５件登録済みです"
                Exit Sub
            End If
            ' Dropping back onto the source date is rejected here too, because the dragged text is
            ' already among that date's entries.
            For i As Integer = 0 To TextArray.GetUpperBound(0)
                If TextArray(i) = TextData Then
                    e.Effect = DragDropEffects.None
                    Label1.Text = "ドラッグ元、又は同じテキストがあります"
                    Exit Sub
                End If
            Next
        End If
        e.Effect = DragDropEffectSet(e)
        Label1.Text = ""
    End Sub
    Private Function DragDropEffectSet(ByRef e As DragEventArgs) As Integer
        ' Bit &H8 of KeyState is the Ctrl key; the Integer result is converted back when it is
        ' assigned to Effect.
        Return CInt(IIf((e.KeyState And &H8) = &H8, DragDropEffects.Copy, DragDropEffects.Move))
    End Function

    Private Sub DataGridView1_DragDrop(sender As Object, e As DragEventArgs)
        Dim UpperBound As Integer
        ' Uses TextArray as left by the last xmlDocReadSub on the target date. With no entries the
        ' new text goes in slot 0; otherwise it goes one past the current upper bound.
        If TextArray Is Nothing Then
            UpperBound = 0
        Else
            UpperBound = TextArray.GetUpperBound(0) + 1
        End If
        ReDim Preserve TextArray(UpperBound)
        ReDim Preserve ColorArray(UpperBound)
        ' Field 2 of the dragged data is the text and field 3 its colour as a Win32 colour number.
        Dim vals As String() = dragData.Split(vbTab)
        TextArray(UpperBound) = vals.GetValue(2)
        ColorArray(UpperBound) = vals.GetValue(3)

        Dim TextList As String = String.Join(",", TextArray)
        Dim ColorList As String = ""
        For i As Integer = 0 To ColorArray.GetUpperBound(0)
            ' In dark mode a white entry colour is stored as black; every other colour is stored
            ' unchanged.
            Dim argb As Integer = ColorTranslator.ToWin32(
                CType(IIf(DarkMode AndAlso ColorTranslator.FromWin32(CInt(ColorArray(i))) = Color.White, Color.Black, ColorTranslator.FromWin32(CInt(ColorArray(i)))), Color))
            ColorList = CStr(IIf(ColorList = "", argb, ColorList & "," & argb))
        Next
        ' Stored form is "text1,text2" & Tab & "colour1,colour2", the same layout SetToolTipSub
        ' splits apart.
        Dim StrData As String = TextList & vbTab & ColorList
        xmlDocWriteSub(MMDDSave, StrData)
        ' Must run after the target is written, because it rereads the source date and overwrites
        ' TextArray and ColorArray.
        Call AfterDrop_DragDataDeleteSub(dragData)
        Call XmlFileSaveSub()
        ' The grey cell is not restored here; DataGridViewEditSub below rewrites the colours
        ' instead.
        ColIdxSave = -1
        RowIdxSave = -1
        senderSave = Nothing
        'カレンダー内記念日行事色付けしなおし
        Call DataGridViewEditSub()
        '全件リスト内容はupしなおし
        Call fmAllList.AllListEditSub()
        Call fmAllList.RowPositionSetsub()
        Call fmAllList.DataGridView1.ClearSelection()
        Call SetToolTipSub()
    End Sub

    Private Sub AfterDrop_DragDataDeleteSub(pDragData As String)
        ' With Ctrl held at the moment of the drop the action is a copy, so the source date is
        ' left as it was.
        If (ModifierKeys And Keys.Control) = Keys.Control Then Exit Sub
        Dim vals As String() = pDragData.Split(vbTab)
        ' Field 1 of the dragged data is the source "MM/DD", so this reloads that date's lists
        ' before removing the text.
        Call xmlDocReadSub(vals.GetValue(1))
        Dim UpperBound As Integer = TextArray.GetUpperBound(0)
        For i = 0 To UpperBound
            ' Only the first matching entry is removed; later entries shift one place left. For A,
            ' B, C with B removed the result is A, C.
            If TextArray(i) = vals.GetValue(2) Then
                For j = i To UpperBound - 1
                    TextArray(j) = TextArray(j + 1)
                    ColorArray(j) = ColorArray(j + 1)
                Next
                ' Removing the only entry leaves no arrays at all, and the date is then written as
                ' a lone Tab with empty text and colour lists.
                If UpperBound = 0 Then
                    TextArray = Nothing
                    ColorArray = Nothing
                Else
                    ReDim Preserve TextArray(UpperBound - 1)
                    ReDim Preserve ColorArray(UpperBound - 1)
                End If
                Exit For
            End If
        Next
        If TextArray IsNot Nothing Then
            Dim StrData As String = String.Join(",", TextArray) & vbTab & String.Join(",", ColorArray)
            Call xmlDocWriteSub(vals.GetValue(1), StrData)
        Else
            Call xmlDocWriteSub(vals.GetValue(1), vbTab)
        End If
    End Sub

    '=================================================================================================================
    '加工のため元状態に戻す
    Private Sub DataGridView1_DragLeave(sender As Object, e As EventArgs)
        If ColIdxSave <> -1 Then
            ' Restores the saved colour on the grid the drag is leaving, which is the grid that
            ' holds the highlight.
            sender.Item(ColIdxSave, RowIdxSave).Style.BackColor = BgColorSave
            ColIdxSave = -1
            RowIdxSave = -1
            senderSave = Nothing
        End If
        Label1.Text = ""
    End Sub
    Private Sub DataGridView1_MouseMove(sender As Object, e As EventArgs)
        Me.Select()
    End Sub
    Private Sub DataGridView1_MouseEnter(sender As Object, e As EventArgs)
        ' Shows the month's tooltip at the grid's right edge, level with its top.
        ToolTip1.Show(ToolTip1.GetToolTip(sender), sender, sender.width, 0)
        'フォーカスをセットしないと、
        'スクロールホイールの動作が無効になる
        CType(sender, DataGridView).Select()
    End Sub
    Private Sub DataGridView1_MouseLeave(sender As Object, e As EventArgs)
        ToolTip1.Hide(sender)
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Uses the same two-digit suffix as the click and drag handlers to title the tooltip with
        ' the month, such as "4月" for grid _03.
        Dim TukiNo As Integer = CInt(Strings.Right(e.AssociatedControl.Name, 2))
        ToolTip1.ToolTipTitle = (TukiNo + 1).ToString & "月"
    End Sub

    Private Sub SetToolTipSub()
        ' Months run from 1 here, so arrays indexed by month use TukiNo - 1.
        For TukiNo As Integer = 1 To 12
            Dim ThisYear As String = Year(CDate(Today.ToString("yyyy/MM/dd")))
            Dim LastDay As Integer = New Integer() {31, 29, 31, 30, 31, 30, 31, 31, 30, 31, 30, 31}(TukiNo - 1)
            Dim tiptxt As String = ""
            '今月の各日円ループ
            For HiNo As Integer = 1 To LastDay
                Dim Arr As New ArrayList
                Dim MmDd As String = TukiNo.ToString("00") & "/" & HiNo.ToString("00")
                '記念日・年中行事
                xmlNode = xmlDoc.SelectSingleNode("//記念日[@date='" & MmDd & "']")
                If xmlNode IsNot Nothing Then
                    ' Only the text part before the Tab is listed; entries are split on commas,
                    ' and each is right-trimmed before being added.
                    Dim messages As String() = xmlNode.FirstChild.Value.Split(vbTab)(0).Split(",")
                    For i As Integer = 0 To messages.GetUpperBound(0)
                        Arr.Add(RTrim(messages(i)))
                    Next
                End If
                '国民の祝日
                Dim sukuku As String = New KokuminSyukujitsu(ThisYear & "/" & TukiNo.ToString("00") & "/" & HiNo.ToString("00")).SyukujitsuPro
                ' Holiday names are marked with "(祝)" and listed after that day's entries.
                If sukuku <> "" Then Arr.Add("(祝)" & sukuku)
                '各日毎の行ができる
                If Arr.Count > 0 Then
                    ' Each day that has something gets a "M/D" heading line without leading zeros,
                    ' then one line for each item indented by five spaces. Days with nothing add
                    ' no text.
                    tiptxt &= TukiNo.ToString() & "/" & HiNo.ToString() & vbCrLf
                    For Each v As String In Arr
                        tiptxt &= New String(CChar(" "), 5) & v & vbCrLf
                    Next
                End If
                Arr = Nothing
            Next
            ' A month with no entries or holidays gets an empty tooltip text.
            ToolTip1.SetToolTip(DataGridView1(TukiNo - 1), tiptxt)
        Next
    End Sub

    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As EventArgs) Handles tsHelp.MouseEnter, tsExit.MouseEnter, tsList.MouseEnter
        ' The toolbar's own item tooltips are switched off while the pointer is over a button, and
        ' the button's text is shown through the balloon ToolTip2 instead.
        ToolStrip1.ShowItemToolTips = False
        ToolTip2.IsBalloon = True                   '吹き出し
        ToolTip2.AutoPopDelay = 5000
        ToolTip2.SetToolTip(ToolStrip1, sender.tooltiptext)       'ツールチップを表示
    End Sub
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Off the buttons, the toolbar's own item tooltips come back and ToolTip2 is given empty
        ' text.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip2.SetToolTip(ToolStrip1, "")                 '表示なし
        End If
    End Sub
    Private Sub ToolTip2_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip2.Popup
        Using Mojisize As New Font("メイリオ", 30)
            ' The tooltip's size is measured with a 30-point font, which sets how large the
            ' balloon is drawn for its text.
            e.ToolTipSize = TextRenderer.MeasureText(ToolTip2.GetToolTip(e.AssociatedControl), Mojisize)
        End Using
    End Sub

End Class
End Namespace
