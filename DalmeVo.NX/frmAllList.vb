' Shows a year-long list of entries in a two-column grid, with a day label such as "03/15" in the
' first column and each entry's colored text in the second. Load restores the saved window
' geometry, sets up the grid through DataGridViewInitializeSub and then fills it through
' AllListEditSub, scrolls to the current month and animates the window open. CellPainting draws
' silver borders so that each day's label cell reads as one box beside its entry rows. Pressing
' the mouse on a row builds a tab-separated payload in DragData, and moving past the system drag
' box starts a drag-and-drop. Closing saves the geometry, re-enables the main window's buttons and
' clears fmAllList.
Imports System.ComponentModel
Imports LorraRia
Namespace DalmeVo.NX

Public Class frmAllList
    ''' <summary>
    ''' Drag-threshold rectangle centered on the mouse-down point; Rectangle.Empty means no row is
    ''' armed for dragging.
    ''' </summary>
    Private dragBox As Rectangle
    ''' <summary>
    ''' Drag payload in the form "*", date, text and Win32 color, separated by tabs; it is empty
    ''' when no drag is armed.
    ''' </summary>
    Private DragData As String
    ''' <summary>
    ''' Row to scroll to. Load sets it to the first row of the current month, and every mouse move
    ''' over the grid updates it.
    ''' </summary>
    Private TopRowPosition As Integer = 0
    ''' <summary>
    ''' AnimateWindow flag values; only AW_CENTER is used below.
    ''' </summary>
    Private Const AW_HOR_POSITIVE As Integer = 1
    Private Const AW_HOR_NEGATIVE As Integer = 2
    Private Const AW_VER_POSITIVE As Integer = 4
    Private Const AW_VER_NEGATIVE As Integer = 8
    Private Const AW_CENTER As Integer = 16
    Private Const AW_HIDE As Integer = 65536
    Private Const AW_ACTIVATE As Integer = 131072
    Private Const AW_SLIDE As Integer = 262144
    Private Const AW_BLEND As Integer = 524288

    Private Sub frmAllList_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim dm As New DarkMode
        dm.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        dm.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)
        Me.BackColor = BaseMiddleColor2
        Label1.BackColor = Color.Transparent

        ' Publishes this instance through fmAllList; FormClosing sets it back to Nothing.
        fmAllList = Me

        'ウィンドウの大きさと場所を復元
        Me.Width = CInt(GetSetting("TALNOREL_Diary.NP", "KinenBi", "meWidth", Me.Width.ToString))

        ' Opens beside the main window. If that overflows the screen, it is pulled back to the
        ' right edge: with a working width of 1920, a width of 300 and a main Right of 1800, Right
        ' becomes 2100, so Left becomes 1620.
        Me.Left = fmMain.Right
        If Me.Right > (Screen.PrimaryScreen.WorkingArea.Width) Then Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width

        Dim TopPosition As Integer = CInt(GetSetting("TALNOREL_Diary.NP", "KinenBi", "meTop", "0"))
        ' A saved top of 0 counts as no saved position. The form then aligns with the main window
        ' and its height is clipped to the screen bottom.
        If TopPosition = 0 Then
            Me.Top = fmMain.Top
            If Me.Bottom > (Screen.PrimaryScreen.WorkingArea.Height) Then Me.Height = Screen.PrimaryScreen.WorkingArea.Height - Me.Top
        Else
            Me.Top = TopPosition
            Me.Height = CInt(GetSetting("TALNOREL_Diary.NP", "KinenBi", "meHeight", "0"))
        End If

        DataGridViewInitializeSub()
        AllListEditSub()

        ' Two-digit month, for example "03", matched against the first two characters of a day
        ' label. Only day-start rows have a column-0 value; VB compares Nothing as equal to "". If
        ' nothing matches, TopRowPosition keeps its value.
        Dim MonthString As String = Today.Month.ToString("00")
        For r As Integer = 0 To DataGridView1.Rows.Count - 1
            If DataGridView1.Item(0, r).Value <> "" Then
                If DataGridView1.Item(0, r).Value.Substring(0, 2) = MonthString Then
                    TopRowPosition = r
                    Exit For
                End If
            End If
        Next
        RowPositionSetsub()

        ' Animates the form open for 700 ms, expanding from its center.
        AnimateWindow(Me.Handle, 700, AW_CENTER)
    End Sub


    Private Sub frmAllList_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'ウィンドウの大きさと場所を保存
        Call SaveSetting("TALNOREL_Diary.NP", "KinenBi", "meTop", Me.Top.ToString)
        Call SaveSetting("TALNOREL_Diary.NP", "KinenBi", "meHeight", Me.Height.ToString)
        Call SaveSetting("TALNOREL_Diary.NP", "KinenBi", "meWidth", Me.Width.ToString)

        'メインウィンドウのボタンを戻す
        fmMain.tsList.Enabled = True
        fmMain.tsExit.Enabled = True
        fmAllList = Nothing
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles ToolStrip1.MouseEnter
        ToolStrip1.Focus()
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles ToolStrip1.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub tsExit_Click(sender As Object, e As EventArgs) Handles tsExit.Click
        Me.Close()
    End Sub

    Private Sub tsTop_Click(sender As Object, e As EventArgs) Handles tsTop.Click
        ' The scroll index must name an existing row, so an empty grid is skipped.
        If DataGridView1.Rows.Count > 0 Then
            DataGridView1.FirstDisplayedScrollingRowIndex = 0
        End If
    End Sub

    Private Sub tsBottom_Click(sender As Object, e As EventArgs) Handles tsBottom.Click
        If DataGridView1.Rows.Count > 0 Then
            DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.Rows.Count - 1
        End If
    End Sub

    'DataGridView プロパティ設定
    Public Sub DataGridViewInitializeSub()
        ' Column 0 holds the day label and column 1 the entry text.
        Me.DataGridView1.ColumnCount = 2
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.RowHeadersVisible = False

        Me.DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders

        Me.DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        Me.DataGridView1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ' The date column stays 60 px wide, and the text column fills the remaining width.
        Me.DataGridView1.Columns(0).Width = 60
        ' Windows raises a width below MinimumWidth to it; Mono throws, so the minimum is given.
        Me.DataGridView1.Columns(1).Width = Me.DataGridView1.Columns(1).MinimumWidth

        Me.DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Me.DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        Me.DataGridView1.RowsDefaultCellStyle.Font = New Font("メイリオ", 10)

        Me.DataGridView1.BackgroundColor = BaseLightColor
        Me.DataGridView1.BorderStyle = BorderStyle.None

        Me.DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.None
        Me.DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect

        Me.DataGridView1.AllowUserToOrderColumns = False
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False

        Me.DataGridView1.AllowDrop = True

        Me.DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        Me.DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable

    End Sub

    'リスト編集
    Public Sub AllListEditSub()
        ' rw is the index of the last row written. Starting at -1 puts the first day's label on
        ' row 0.
        Dim rw As Integer = -1
        Dim ud As Integer
        DataGridView1.Rows.Clear()
        For m As Integer = 1 To 12
            ud = 31
            ' February always gets 29 days, so 366 dates are scanned and leap-day entries appear.
            If m = 2 Then ud = 29
            If m = 4 Then ud = 30
            If m = 6 Then ud = 30
            If m = 9 Then ud = 30
            If m = 11 Then ud = 30
            For d As Integer = 1 To ud
                Dim DayString As String = m.ToString("00") & "/" & d.ToString("00")
                ' xmlDocReadSub fills the shared DataArray, TextArray and ColorArray for this
                ' date. Only DataArray is checked, and TextArray and ColorArray are indexed in
                ' step.
                xmlDocReadSub(DayString)
                Dim TextColorArray As New ArrayList
                If DataArray IsNot Nothing Then
                    For i As Integer = 0 To TextArray.GetUpperBound(0)
                        TextColorArray.Add(RTrim(TextArray(i)) & vbTab & RTrim(ColorArray(i)))
                    Next
                End If
                If TextColorArray.Count > 0 Then
                    ' Adds one row per entry in a single call. Only the group's first row gets the
                    ' day label; the rest keep an empty column 0, which the month scan and the
                    ' border painting rely on.
                    DataGridView1.Rows.Add(TextColorArray.Count)
                    DataGridView1.Item(0, rw + 1).Value = DayString
                    For Each w As String In TextColorArray
                        Dim Strs() As String = w.Split(vbTab)
                        rw = rw + 1
                        DataGridView1.Item(1, rw).Value = Strs(0)
                        ' Converts the stored Win32 color integer to a Color. In dark mode, black
                        ' text is shown as white.
                        Dim c As Color = ColorTranslator.FromWin32(CInt(Strs(1)))
                        DataGridView1.Item(1, rw).Style.ForeColor = CType(IIf(DarkMode = True AndAlso c = Color.Black, Color.White, c), Color)
                        ' Every text row carries its date in Tag, so dragging any row of a group
                        ' knows its day.
                        DataGridView1.Item(1, rw).Tag = DayString
                    Next
                End If
                TextColorArray = Nothing
            Next
        Next

        DataGridView1.ClearSelection()
    End Sub

    ''' <summary>
    ''' Clamps the scroll target to the last row: with 5 rows and TopRowPosition 8, row 4 is shown.
    ''' </summary>
    Public Sub RowPositionSetsub()
        If DataGridView1.Rows.Count > 0 Then
            If TopRowPosition > (DataGridView1.Rows.Count - 1) Then
                DataGridView1.FirstDisplayedScrollingRowIndex = DataGridView1.Rows.Count - 1
            Else
                DataGridView1.FirstDisplayedScrollingRowIndex = TopRowPosition
            End If
        End If
    End Sub

    Private Sub DataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        ' Skips the header row (-1). Setting Handled suppresses default painting, including the
        ' grid lines, so only the lines drawn here appear.
        If e.RowIndex <> -1 Then
            Select Case e.ColumnIndex
                Case 0
                    ' Leaves out SelectionBackground, so the date cell never shows as selected.
                    e.Paint(e.ClipBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.ContentForeground)

                    If e.RowIndex = 0 Then
                        TopLineDrawEngineSub(e, Pens.Silver)
                    End If

                    ' A bottom line is drawn only on the last row or where the next row starts a
                    ' new day. Each label cell with its blank rows below therefore forms one box.
                    If e.RowIndex = DataGridView1.RowCount - 1 Then
                        BottomLineDrawEngineSub(e, Pens.Silver)
                    Else
                        If DataGridView1.Item(0, e.RowIndex + 1).Value <> "" Then
                            BottomLineDrawEngineSub(e, Pens.Silver)
                        End If
                    End If

                    LeftLineDrawEngineSub(e, Pens.Silver)

                Case 1

                    e.Paint(e.ClipBounds,
                            DataGridViewPaintParts.ContentForeground Or DataGridViewPaintParts.Background Or
                            DataGridViewPaintParts.SelectionBackground)

                    If e.RowIndex = 0 Then
                        TopLineDrawEngineSub(e, Pens.Silver)
                    End If

                    ' Text cells get a bottom and a right line on every row, separating each
                    ' entry.
                    BottomLineDrawEngineSub(e, Pens.Silver)
                    RightLineDrawEngineSub(e, Pens.Silver)

            End Select
            e.Handled = True
        End If
    End Sub

    Private Sub TopLineDrawEngineSub(ByVal e As DataGridViewCellPaintingEventArgs, ByVal pn As Pen)
        ' Right and Bottom lie just outside the cell, so -1 keeps each line inside this cell.
        e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Right - 1, e.CellBounds.Y)
    End Sub

    Private Sub BottomLineDrawEngineSub(ByVal e As DataGridViewCellPaintingEventArgs, ByVal pn As Pen)
        e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Bottom - 1, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1)
    End Sub

    Private Sub LeftLineDrawEngineSub(ByVal e As DataGridViewCellPaintingEventArgs, ByVal pn As Pen)
        e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Bottom - 1)
    End Sub

    Private Sub RightLineDrawEngineSub(ByVal e As DataGridViewCellPaintingEventArgs, ByVal pn As Pen)
        e.Graphics.DrawLine(pn, e.CellBounds.Right - 1, e.CellBounds.Y, e.CellBounds.Right - 1, e.CellBounds.Bottom - 1)
    End Sub

    Private Sub DataGridView1_MouseDown_Drag(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown
        '最初に押されたときはドラッグ開始時にする
        doDragStartSub(e)
    End Sub

    Private Sub doDragStartSub(ByVal e As MouseEventArgs)
        ' HitTest returns -1 when the point is not on a row.
        Dim selectedRowIndex As Integer = DataGridView1.HitTest(e.X, e.Y).RowIndex
        If selectedRowIndex <> -1 AndAlso Me.DataGridView1.Item(1, selectedRowIndex).Value <> "" Then
            Dim dragSize As Size = SystemInformation.DragSize
            ' With a DragSize of 4x4 and a press at (100,50), the box spans (98,48) to (102,52).
            Me.dragBox = New Rectangle(New Point(CInt(e.X - dragSize.Width / 2), CInt(e.Y - dragSize.Height / 2)), dragSize)
            Dim DateTimeText As String = CStr(DataGridView1.Item(1, selectedRowIndex).Tag)
            Dim ListText As String = CStr(DataGridView1.Item(1, selectedRowIndex).Value)
            ' Stores the color as a Win32 integer string, the same form AllListEditSub parses.
            Dim ForeColorString As String = ColorTranslator.ToWin32(DataGridView1.Item(1, selectedRowIndex).Style.ForeColor).ToString
            DragData = "*" & vbTab & DateTimeText & vbTab & ListText & vbTab & ForeColorString
        Else
            Me.dragBox = Rectangle.Empty
            DragData = ""
        End If
    End Sub

    Private Sub DataGridView1_MouseMove_Drag(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseMove
        doDragMoveSub(CType(sender, DataGridView), e)
        ' Records the scroll position so that RowPositionSetsub can return to it.
        TopRowPosition = DataGridView1.FirstDisplayedScrollingRowIndex
    End Sub

    Public Sub doDragMoveSub(ByVal DGView As DataGridView, ByVal e As MouseEventArgs)
        '左ボタンが押された状態か調べる
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            If Not dragBox.Equals(Rectangle.Empty) Then
                If Not dragBox.Contains(e.X, e.Y) Then
                    '設定したドラッグ開始のための動きを超えたか調べる
                    DGView.DoDragDrop(DragData, DragDropEffects.All)
                End If
            End If
        End If
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Off the buttons, the item tooltips are turned back on and the balloon text is cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolStrip1Button_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsTop.MouseEnter, tsBottom.MouseEnter, tsExit.MouseEnter

        ' Turns off the strip's own item tooltips so only the ToolTip1 balloon shows. Its text is
        ' read late-bound from the button's ToolTipText.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.IsBalloon = True
        ToolTip1.AutoPopDelay = 5000

        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Sizes the popup to the tooltip text as measured in a 30-point font. Using disposes the
        ' font after measuring.
        Using TooltipFont As New Font("メイリオ", 30)
            e.ToolTipSize = TextRenderer.MeasureText(ToolTip1.GetToolTip(e.AssociatedControl), TooltipFont)
        End Using
    End Sub

End Class
End Namespace
