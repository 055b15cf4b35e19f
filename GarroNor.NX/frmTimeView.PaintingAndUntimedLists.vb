' Draws and edits the week time view's grid cells and the per-day lists of entries that have no
' time. DataGridView1_CellPainting reads a code from each cell's Tag to choose fill colour and
' which borders to draw, then lets the grid paint the remaining parts. MiteiDGViewCreateSub builds
' one label and one single-column grid per day, and DispMiteiSchedule7Sub fills each grid from
' scheduleData. A left click on a grid opens TextBox3 over a row. Enter or Esc in TextBox3, or a
' scroll, ends the edit through doMiteiViewEnterSub.
Imports LorraRia
Namespace GarroNor.NX
Partial Public Class frmTimeView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds tooltip text for one day: numbered kinen items first, then numbered schedule entries
    ''' with their times. Each piece is appended to tips through AppendTextSub with the separator
    ''' given.
    ''' </summary>
    Public Function ToolTipEditFunc(ByVal Tuki As Integer, ByVal Idx As Integer) As String
        Dim tips As String = ""
        Dim ary() As String
        Dim cnt As Integer
        Dim i As Integer
        Dim j As Integer

        If kinen(Tuki, Idx) <> "" Then
            tips = "【記念日･行事】"
            ' Items are split on "､", so "A､B" yields the lines "1.A" and "2.B" under the heading.
            ary = Split(kinen(Tuki, Idx), "､")
            If UBound(ary) >= 0 Then
                For j = 0 To UBound(ary)
                    AppendTextSub(tips, vbCrLf, CStr(j + 1) & "." & ary(j))
                Next j
            End If
        End If

        ' ScheduleExtendFunction returns the entry count, and the loop below then reads sTitleTbl,
        ' sTimeTbl and sTimeTbl2 up to that count, so those tables must match this day's data.
        cnt = ScheduleExtendFunction(scheduleData(Tuki, Idx))
        j = 0
        For i = 0 To cnt - 1
            ' j counts from zero alongside i, so the schedule heading is added once, before the
            ' first entry. It is preceded by a line break only when kinen text already exists.
            If j = 0 Then
                AppendTextSub(tips, IIf(tips = "", "", vbCrLf), "【スケジュール】")
            End If
            AppendTextSub(tips, vbCrLf, CStr(j + 1) & "." & sTitleTbl(i))
            If sTimeTbl(i) <> "" Then
                AppendTextSub(tips, "/", TimeHensyuFunction(CInt(sTimeTbl(i))))
                ' The end time is shown only when it differs from the start, and it is passed on
                ' one higher. For example, start "10" and end "12" append "/" &
                ' TimeHensyuFunction(10) & "-" & TimeHensyuFunction(13).
                If sTimeTbl2(i) <> sTimeTbl(i) Then
                    AppendTextSub(tips, "-", TimeHensyuFunction(CInt(sTimeTbl2(i)) + 1))
                End If
            End If
            j = j + 1
        Next i
        Return tips
    End Function

    ''' <summary>
    ''' Custom painting runs only after LoadSw is set; before that, and for header cells, the grid
    ''' paints normally.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting 'アルバム新規 1207
        Dim pen As Pen
        Dim topPen As Pen
        Dim leftPen As Pen
        Dim br As System.Drawing.Brush
        Dim workInt As Integer

        If LoadSw = False Then Exit Sub
        'ヘッダー以外の時
        If e.ColumnIndex = -1 OrElse e.RowIndex = -1 Then Exit Sub

        topPen = New Pen(BaseMiddleColor2)
        leftPen = New Pen(BaseColor)

        br = Brushes.LightBlue

        ' Select Case takes the first match, so column 0 and the last column get their gradient
        ' styling even though their indexes may also be within timeviewCols.
        Select Case e.ColumnIndex
            Case 0
                GradientBrushSub(e, BaseMiddleColor2, BaseColor)
                TopLineDrawSub(e, topPen)
                PaintPartSub(e, Not (DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border))
                e.Handled = True
            Case DataGridView1.Columns.Count - 1
                GradientBrushSub(e, BaseColor, BaseMiddleColor2)
                ' The last column also gets a one-pixel divider down its left edge in BaseColor.
                e.Graphics.DrawLine(leftPen, e.CellBounds.X, e.CellBounds.Y, e.CellBounds.X, e.CellBounds.Bottom - 1)
                TopLineDrawSub(e, topPen)
                PaintPartSub(e, Not (DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border))
                e.Handled = True
            Case Is <= timeviewCols
                pen = Pens.Blue
                ' Tag characters 4-5 hold a 1-based colour number. For example, "05" gives index 4
                ' into classIdColor and classIdColor2, while "00" gives -1 and falls back to the
                ' fixed blue colours.
                workInt = CInt(DataGridView1(e.ColumnIndex, e.RowIndex).Tag.Substring(4, 2)) - 1
                If workInt >= 0 Then
                    ' Tag characters 2-3 pick the fill. Codes "01"-"04" use the colour table, or
                    ' LightBlue when there is no colour number. Codes "11"-"14" always use
                    ' LightSteelBlue.
                    Select Case DataGridView1(e.ColumnIndex, e.RowIndex).Tag.Substring(2, 2)
                        Case "01", "02", "03", "04"
                            br = New SolidBrush(classIdColor(workInt))
                        Case "11", "12", "13", "14"
                            br = Brushes.LightSteelBlue
                    End Select
                    pen = New Pen(classIdColor2(workInt), 1)
                Else
                    Select Case DataGridView1(e.ColumnIndex, e.RowIndex).Tag.Substring(2, 2)
                        Case "01", "02", "03", "04"
                            br = Brushes.LightBlue
                        Case "11", "12", "13", "14"
                            br = Brushes.LightSteelBlue
                    End Select
                    pen = Pens.Blue
                End If

                ' The code's last digit chooses the borders. 1 draws top, left and right. 2 draws
                ' left and right only. 3 draws left, right and bottom. 4 draws all four sides.
                ' Stacked cells thus read as one framed block, and any other code paints normally
                ' without the focus rectangle.
                Select Case DataGridView1(e.ColumnIndex, e.RowIndex).Tag.Substring(2, 2)
                    Case "01", "11"
                        RectangleFillDrawSub(e, br)
                        TopLineDrawSub(e, pen)
                        LeftLineDrawSub(e, pen)
                        RightLineDrawSub(e, pen)
                        PaintPartSub(e, Not (DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.Focus))
                        e.Handled = True

                    Case "02", "12"
                        RectangleFillDrawSub(e, br)
                        LeftLineDrawSub(e, pen)
                        RightLineDrawSub(e, pen)
                        PaintPartSub(e, Not (DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.Focus))
                        e.Handled = True

                    Case "03", "13"
                        RectangleFillDrawSub(e, br)
                        LeftLineDrawSub(e, pen)
                        RightLineDrawSub(e, pen)
                        BottomLineDrawSub(e, pen)
                        PaintPartSub(e, Not (DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.Focus))
                        e.Handled = True

                    Case "04", "14"
                        RectangleFillDrawSub(e, br)
                        TopLineDrawSub(e, pen)
                        LeftLineDrawSub(e, pen)
                        RightLineDrawSub(e, pen)
                        BottomLineDrawSub(e, pen)
                        PaintPartSub(e, Not (DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.Focus))
                        e.Handled = True

                    Case Else
                        PaintPartSub(e, Not DataGridViewPaintParts.Focus)
                        e.Handled = True
                End Select
                ' Only when a colour number was present are pen and brush newly created here. The
                ' shared Pens.Blue, Brushes.LightBlue and Brushes.LightSteelBlue objects must not
                ' be disposed.
                If workInt >= 0 Then
                    pen.Dispose()
                    If br IsNot Brushes.LightBlue AndAlso br IsNot Brushes.LightSteelBlue Then br.Dispose()
                End If
        End Select
        topPen.Dispose()
        leftPen.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the whole cell with a left-to-right gradient, from color1 at the left edge to color2
    ''' at the right.
    ''' </summary>
    Private Sub GradientBrushSub(e As DataGridViewCellPaintingEventArgs, color1 As Color, color2 As Color)
        Dim gBrush As Drawing2D.LinearGradientBrush

        gBrush = New Drawing2D.LinearGradientBrush(
                e.CellBounds, color1, color2,
                Drawing2D.LinearGradientMode.Horizontal)

        'グラデーションで四角を塗りつぶす
        e.Graphics.FillRectangle(gBrush, e.CellBounds)
        'ブラシを解放する
        gBrush.Dispose()
    End Sub
    Private Sub RectangleFillDrawSub(ByVal e As DataGridViewCellPaintingEventArgs, ByVal br As Brush)
        e.Graphics.FillRectangle(br, e.CellBounds.X, e.CellBounds.Y,
            e.CellBounds.Width, e.CellBounds.Height)
    End Sub

    ''' <summary>
    ''' The top line is drawn at Y-1, one pixel above the cell, over the bottom edge of the row
    ''' above.
    ''' </summary>
    Private Sub TopLineDrawSub(ByVal e As DataGridViewCellPaintingEventArgs, ByVal pn As Pen)    '1710 スケジュールセル塗り分け関数追加
        e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Y - 1,
            e.CellBounds.Right - 1, e.CellBounds.Y - 1)
    End Sub

    Private Sub BottomLineDrawSub(ByVal e As DataGridViewCellPaintingEventArgs, ByVal pn As Pen)    '1710 スケジュールセル塗り分け関数追加
        e.Graphics.DrawLine(pn, e.CellBounds.X, e.CellBounds.Bottom - 1,
            e.CellBounds.Right - 1, e.CellBounds.Bottom - 1)
    End Sub

    ''' <summary>
    ''' Likewise the left line sits at X-1, just outside the cell. The right and bottom lines stay
    ''' inside, at Right-1 and Bottom-1.
    ''' </summary>
    Private Sub LeftLineDrawSub(ByVal e As DataGridViewCellPaintingEventArgs, ByVal pn As Pen)    '1710 スケジュールセル塗り分け関数追加
        e.Graphics.DrawLine(pn, e.CellBounds.X - 1, e.CellBounds.Y,
            e.CellBounds.X - 1, e.CellBounds.Bottom - 1)
    End Sub

    Private Sub RightLineDrawSub(ByVal e As DataGridViewCellPaintingEventArgs, ByVal pn As Pen)    '1710 スケジュールセル塗り分け関数追加
        e.Graphics.DrawLine(pn, e.CellBounds.Right - 1, e.CellBounds.Y,
            e.CellBounds.Right - 1, e.CellBounds.Bottom - 1)
    End Sub

    ''' <summary>
    ''' Masks the parts the grid asked for with the allowed set and paints only those. The
    ''' background, border or focus already drawn by hand is therefore not painted over, while text
    ''' and other content still appear.
    ''' </summary>
    Private Sub PaintPartSub(ByVal e As DataGridViewCellPaintingEventArgs,
                    ByVal PaintPartsBool As DataGridViewPaintParts)
        Dim paintParts As DataGridViewPaintParts
        'セルの内容を描画する
        paintParts = e.PaintParts And PaintPartsBool
        e.Paint(e.ClipBounds, paintParts)
    End Sub

    ''' <summary>
    ''' Fills row 0 of yyyymmdd with consecutive days from tFirstDate. With seven columns, column 6
    ''' holds tFirstDate plus six days.
    ''' </summary>
    Public Sub Date7InitSub()

        For i As Integer = 0 To timeviewCols - 1
            yyyymmdd(0, i) = tFirstDate.AddDays(i)
        Next

    End Sub

    Private Sub SplitContainer2_MouseMove(sender As Object, e As MouseEventArgs) Handles SplitContainer2.MouseMove
        tsLabel1.Text = "ここを上下してﾀｲﾑｽｹｼﾞｭｰﾙと時刻未定分の領域ｻｲｽﾞを変更することができます"
        Me.SplitContainer2.PointToClient(New Point(e.X, e.Y))
        ' The hint follows the pointer, offset 10 pixels right and down from it.
        ToolTip3.Show(tsLabel1.Text, SplitContainer2, e.X + 10, e.Y + 10)
    End Sub
    Private Sub SplitContainer2_MouseLeave(sender As Object, e As EventArgs) Handles SplitContainer2.MouseLeave
        tsLabel1.Text = ""
        Me.ToolTip3.Hide(SplitContainer2)
    End Sub

    ''' <summary>
    ''' Replaces the strip's own item tooltips with a balloon on ToolStrip1 showing the entered
    ''' button's ToolTipText. The property is read late-bound from sender.
    ''' </summary>
    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsHoliday.MouseEnter, tsTool.MouseEnter,
        tsHelp.MouseEnter, tsUpdate.MouseEnter, tsShortCut.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True   'ふき出し表示
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Moving over the strip off its buttons turns item tooltips back on and clears the balloon text.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every balloon is forced to 500 by 50 pixels, whatever its text.
        e.ToolTipSize = New Size(500, 50)
    End Sub

    ''' <summary>
    ''' Creates ten date labels in row 0 and ten untimed-entry grids in row 1, in TableLayoutPanel1
    ''' columns 1 to 10. Columns 0 and 11 of row 1 get the two side labels.
    ''' </summary>
    Public Sub MiteiDGViewCreateSub()
        Dim lbl As Label
        Dim lbl2 As Label
        ReDim DateLbl(9)
        ReDim MiteiDGViewAry(9)
        For i As Integer = 0 To DateLbl.GetUpperBound(0)
            DateLbl(i) = New Label
            DateLbl(i).BackColor = Color.LightGray
            DateLbl(i).BorderStyle = BorderStyle.FixedSingle
            DateLbl(i).Margin = New Padding(1, 0, 0, 1)
            DateLbl(i).TextAlign = ContentAlignment.MiddleCenter
            DateLbl(i).Font = New Font("メイリオ", 8)
            TableLayoutPanel1.Controls.Add(DateLbl(i), i + 1, 0)
            DateLbl(i).Dock = DockStyle.Fill

            MiteiDGViewAry(i) = New DataGridView
            ' The name ends in the 1-based column number as two digits ("01" to "10").
            ' MiteiDGViewAry_Mouseup parses those two characters back into MiteiCurCol, so the
            ' format must stay two digits.
            MiteiDGViewAry(i).Name = "MiteiDGViewAry_" & (i + 1).ToString("00")
            MiteiDGViewAry(i).BackgroundColor = If(DarkMode, BaseMiddleColor2, Color.White) '201411W17
            TableLayoutPanel1.Controls.Add(MiteiDGViewAry(i), i + 1, 1)
            MiteiDGViewInitSub(MiteiDGViewAry(i))
            MiteiDGViewAry(i).ReadOnly = True
            MiteiDGViewAry(i).Dock = DockStyle.Fill
            MiteiDGViewAry(i).ClearSelection()

            AddHandler MiteiDGViewAry(i).MouseDown, AddressOf MiteiDGViewAry_MouseDown
            ' Two handlers are attached to MouseDown, and both run on each press.
            AddHandler MiteiDGViewAry(i).MouseDown, AddressOf MiteiDGViewAry_MouseDown_Drag
            AddHandler MiteiDGViewAry(i).MouseMove, AddressOf MiteiDGViewAry_MouseMove_Drag
            AddHandler MiteiDGViewAry(i).DragOver, AddressOf MiteiDGViewAry_DragOver
            AddHandler MiteiDGViewAry(i).DragDrop, AddressOf MiteiDGViewAry_DragDrop
            AddHandler MiteiDGViewAry(i).MouseUp, AddressOf MiteiDGViewAry_Mouseup '20141130
            AddHandler MiteiDGViewAry(i).Scroll, AddressOf MiteiDGViewAry_Scroll
            AddHandler MiteiDGViewAry(i).QueryContinueDrag, AddressOf MiteiDGViewAry_QueryContinueDrag
            AddHandler MiteiDGViewAry(i).GiveFeedback, AddressOf MiteiDGViewAry_GiveFeedback
            AddHandler MiteiDGViewAry(i).MouseEnter, AddressOf MiteiDGViewAry_MouseEnter_ToolTip
            AddHandler MiteiDGViewAry(i).MouseLeave, AddressOf MiteiDGViewAry_MouseLeave_ToolTip

        Next

        lbl = New Label
        lbl.Text = "時刻" & vbCrLf & "未定"
        lbl.BackColor = BaseMiddleColor
        lbl.BorderStyle = BorderStyle.None
        lbl.Margin = New Padding(1, 0, 0, 1)
        lbl.TextAlign = ContentAlignment.MiddleCenter
        lbl.Font = New Font("メイリオ", 8)
        lbl.ForeColor = Color.White
        TableLayoutPanel1.Controls.Add(lbl, 0, 1)
        lbl.Dock = DockStyle.Fill

        lbl2 = New Label
        lbl2.Text = "時刻" & vbCrLf & "未定"
        lbl2.BackColor = BaseMiddleColor
        lbl2.BorderStyle = BorderStyle.None
        lbl2.Margin = New Padding(1, 0, 0, 1)
        lbl2.TextAlign = ContentAlignment.MiddleCenter
        lbl2.Font = New Font("メイリオ", 8)
        lbl2.ForeColor = Color.White
        TableLayoutPanel1.Controls.Add(lbl2, 11, 1)
        lbl2.Dock = DockStyle.Fill

    End Sub


    ''' <summary>
    ''' Shapes a grid as a single headerless column that fills its width, with wrapped text and rows
    ''' sized to their content. No sorting, no cell borders and only a vertical scroll bar are
    ''' allowed.
    ''' </summary>
    Private Sub MiteiDGViewInitSub(ByRef DGView As DataGridView)
        DataGridViewCommonSub(DGView)
        '列ヘッダーの表示
        DGView.RowHeadersVisible = False
        DGView.ColumnHeadersVisible = False
        DGView.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None
        DGView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DGView.ColumnHeadersHeight = 22
        DGView.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black
        DGView.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 11, FontStyle.Bold)
        '行の高さを自動設定にする
        DGView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DGView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        DGView.Rows.Clear()
        DGView.ColumnCount = 1
        DGView.Columns(0).DefaultCellStyle.BackColor = If(DarkMode, BaseMiddleColor2, Color.White) '201411W17
        DGView.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGView.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGView.CellBorderStyle = DataGridViewCellBorderStyle.None
        DGView.ScrollBars = ScrollBars.Vertical
        DGView.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DGView.ImeMode = ImeMode.[On]
        DGView.ShowCellToolTips = False
        DGView.BorderStyle = BorderStyle.Fixed3D
        DGView.Margin = New Padding(1, 0, 0, 0)
        DGView.Columns(0).DefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGView.RowsDefaultCellStyle.Font = New Font(fontName, CSng(fontSize))
        DGView.Columns(0).DefaultCellStyle.Padding = New Padding(2, 1, 0, 1)
    End Sub

    ''' <summary>
    ''' Refills every day's untimed grid in two passes over the expanded entries. The first pass
    ''' counts entries with an empty time to set RowCount, and the second writes them into rows 0,
    ''' 1, 2 and so on in the same order. It indexes MiteiDGViewAry, so MiteiDGViewCreateSub must
    ''' have run first and timeviewCols must not exceed its ten grids.
    ''' </summary>
    Private Sub DispMiteiSchedule7Sub()
        Dim extCnt As Integer
        Dim mtcnt As Integer
        Dim idx As Integer
        For i = 0 To timeviewCols - 1
            extCnt = ScheduleExtendFunction(scheduleData(0, i))
            mtcnt = 0
            For j As Integer = 0 To extCnt - 1
                If sTimeTbl(j) = "" Then
                    mtcnt += 1
                End If
            Next
            MiteiDGViewAry(i).RowCount = mtcnt
            MiteiDGViewAry(i).ClearSelection()
            idx = 0
            For j As Integer = 0 To extCnt - 1
                If sTimeTbl(j) = "" Then

                    'タイトルセット
                    MiteiDGViewAry(i)(0, idx).Value = sTitleTbl(j).Replace(" ", "")

                    'DGView行の色設定
                    MiteiDGViewAry(i)(0, idx).Style.BackColor = classIDColorSet(sColorTbl(j))

                    If DarkMode Then
                        ' In dark mode, entries with a colour number above zero get black text,
                        ' and all others get white.
                        MiteiDGViewAry(i)(0, idx).Style.ForeColor = If(sColorTbl(j) > 0, Color.Black, Color.White)
                    End If

                    '終了
                    KanryoStrikeoutSetSub(MiteiDGViewAry(i), 0, idx, sKanryoFlagTbl(j))
                    ' The row keeps its entry's index in the expanded tables as two digits. Entry
                    ' 3 is stored as "03", which MiteiDGViewAry_Mouseup later copies into
                    ' MiteiPosIdx.
                    MiteiDGViewAry(i)(0, idx).Tag = j.ToString("00")  '配列のインデックス

                    idx += 1
                End If
            Next
        Next
    End Sub

    Private Sub MiteiDGViewAry_Mouseup(sender As Object, e As MouseEventArgs)

        Dim i As Integer
        Dim str As String

        ' A mouse-up that ends a drag only clears the flag and does not start editing.
        If QueryContinueDragFlag Then
            QueryContinueDragFlag = False
            Exit Sub
        End If
        'ダブルクリック判定は別ルーチン行う
        If e.Button = MouseButtons.Left Then


            Select Case TextBox3.Visible
                'テキストボックス3 →シングルクリックし、文字の編集モード
                Case True  'TextBox3
                    '編集終了
                    doMiteiViewEnterSub("enter")
                    ' While TextBox3 is open, a click commits the current edit instead of opening
                    ' a new one.
                    Exit Sub
                Case Else  'False
                    MiteiDGView = sender
                    ' For example, a grid named "MiteiDGViewAry_03" gives MiteiCurCol 2.
                    MiteiCurCol = CInt(Microsoft.VisualBasic.Right(MiteiDGView.Name, 2)) - 1
                    ColExpandEngineSub(MiteiCurCol + 1)
                    BtnAndMiteiColWidthSub()  '10/14
                    '時刻未定・行事の各列で範囲外の場合は選択行なしをセットする
                    If MiteiDGView.HitTest(e.X, e.Y).RowIndex = -1 Then
                        MiteiDGView.RowCount = MiteiDGView.RowCount + 1
                        i = MiteiDGView.RowCount - 1
                        str = ""
                        MiteiPosIdx = -1
                    Else
                        'テキスト編集モード開始
                        i = MiteiDGView.CurrentCell.OwningRow.Index
                        str = MiteiDGView(0, i).Value
                        MiteiPosIdx = MiteiDGView(0, i).Tag
                    End If

                    TextBoxSetSub(MiteiDGView, 0, i, TextBox3)
                    ' oldCellText keeps the starting text so that doMiteiViewEnterSub can tell
                    ' whether anything changed.
                    oldCellText = str
                    TextBox3.Text = str
                    TextBox3.Visible = True
                    TextBox3.BringToFront()
                    TextBox3.Focus()

            End Select

        End If
    End Sub

    ''' <summary>
    ''' Scrolling while TextBox3 is open cancels the edit, discarding what was typed.
    ''' </summary>
    Private Sub MiteiDGViewAry_Scroll(sender As Object, e As ScrollEventArgs)
        If TextBox3.Visible Then
            doMiteiViewEnterSub("cancel")  'カーソルを元に戻す 20140730
        End If
    End Sub

    ''' <summary>
    ''' Enter commits and Esc (character 27) cancels. Tab is swallowed, so it is neither inserted
    ''' nor moves focus.
    ''' </summary>
    Private Sub TextBox3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox3.KeyPress
        If CStr(e.KeyChar) = vbCr Then
            doMiteiViewEnterSub("enter")
            Exit Sub
        End If

        If e.KeyChar = Chr(27) Then
            doMiteiViewEnterSub("cancel")
            Exit Sub
        End If

        If CStr(e.KeyChar) = vbTab Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub TextBox3_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox3.VisibleChanged
        '21,12/27
        If LoadSw = False Then Exit Sub
        ControlEnabledSub(TextBox3)
    End Sub

    ''' <summary>
    ''' Saves only when para is "enter" (any case) and the text differs from oldCellText. It then
    ''' passes the column, the entry index (-1 for a new row) and the cleaned text to
    ''' CellEndEditSub2, and calls Disp7Sub1(1). Every call, saved or not, clears and hides
    ''' TextBox3. MiteiDGView must already be set by MiteiDGViewAry_Mouseup.
    ''' </summary>
    Private Sub doMiteiViewEnterSub(ByVal para As String)

        '文字列に変化があったか判定
        If para.ToLower = "enter" AndAlso TextBox3.Text <> oldCellText Then
            CellEndEditSub2(MiteiCurCol,
                            MiteiPosIdx,
                            TabCrlfDeleteSub(TextBox3))

            Disp7Sub1(1)
        End If
        oldCellText = ""
        TextBox3.Text = ""
        TextBox3.Visible = False
        MiteiDGView.ClearSelection()

    End Sub

End Class
End Namespace
