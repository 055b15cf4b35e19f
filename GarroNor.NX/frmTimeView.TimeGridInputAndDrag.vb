' Lets the user type a schedule entry into a day column of the time grid, and move or resize
' entries by dragging them. A left-button release over a single-column selection opens TextBox1
' over the chosen rows. doTimeViewEnterSub later commits or discards that input and resets both
' the selection and the drag state. Pressing on an entry stores its tab-separated fields in
' dragText, and hovering near an entry's top or bottom edge sets dragExpandFlag to 1 or 2.
' DragOver, GiveFeedback and DragDrop then share TimeDragOverRowIdx and the current cursor to
' decide whether and where a drop applies, while Panel5 and Panel6 scroll the grid during a drag
' and the remaining handlers manage the date tooltip.
Namespace GarroNor.NX
Partial Public Class frmTimeView
    Inherits System.Windows.Forms.Form


    '-----------------------------------------------
    '   タイムビュー上でのマウスアップサブ
    '   　クリックされたセルが日付指定行なら
    '   　８番目の日付から開始するタイムビューを表示　
    '-----------------------------------------------
    Private Sub DataGridView1_Mouseup(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseUp
        Dim pCol As Integer
        Dim sRow As Integer
        Dim eRow As Integer
        Dim DGcell As DataGridViewCell

        'ドラッグドロップのキャンセル中?
        If QueryContinueDragFlag Then
            ' QueryContinueDrag sets this flag when a drag is cancelled; consuming it here stops
            ' the release that ends the cancelled drag from opening the editor, and clearing it
            ' lets the next release behave normally.
            QueryContinueDragFlag = False
            Exit Sub
        End If

        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If
        ' A click while the editor is open commits the pending text instead of starting a new
        ' selection.
        If TextBox1.Visible Then
            '既に入力中なら入力を確定する
            doTimeViewEnterSub("enter")
            Exit Sub
        End If
        ' The selection fields are cleared first, so any early exit below leaves no stale range
        ' for doTimeViewEnterSub to save against.
        selStartCol = -1
        selStartRow = -1
        selEndRow = -1
        'ヘッダー行（列）もしくはタイムビューの日付指定を選択しようとしているか
        If DataGridView1.SelectedCells Is Nothing Then
            Exit Sub
        End If

        ' Every selected cell must share one column: a row-header cell (column -1) aborts, and a
        ' second column clears the selection and aborts.
        pCol = -1
        For Each DGcell In DataGridView1.SelectedCells
            If DGcell.ColumnIndex = -1 Then
                Exit Sub
            End If
            If pCol = -1 Then
                pCol = DGcell.ColumnIndex
            Else
                If pCol <> DGcell.ColumnIndex Then
                    DataGridView1.ClearSelection()
                    Exit Sub
                End If
            End If
        Next
        ' Only columns 1 through timeviewCols hold days, so column 0 and anything to their right
        ' are rejected; with timeviewCols = 7, a selection in column 8 is cleared.
        If pCol <= 0 Then
            DataGridView1.ClearSelection()
            Exit Sub
        End If
        If pCol >= timeviewCols + 1 Then
            DataGridView1.ClearSelection()
            Exit Sub
        End If
        selStartCol = pCol

        ' The selected rows are reduced to their minimum and maximum, so selecting rows 12, 9 and
        ' 10 gives selStartRow 9 and selEndRow 12, whatever the click order.
        sRow = -1
        eRow = -1
        For Each DGcell In DataGridView1.SelectedCells
            If sRow = -1 Then
                sRow = DGcell.RowIndex
                eRow = DGcell.RowIndex
            Else
                If DGcell.RowIndex < sRow Then
                    sRow = DGcell.RowIndex
                End If
                If DGcell.RowIndex > eRow Then
                    eRow = DGcell.RowIndex
                End If
            End If
        Next
        selStartRow = sRow
        selEndRow = eRow

        ' The editor opens only when every row in the range carries the same entry number in its
        ' tag: either all rows belong to one entry or all are empty.
        If Me.RowInvalidSelCheck(DataGridView1, selStartCol, selStartRow, selEndRow) = False Then
            MsgBox("選択範囲に入力済みと未入力のセルが混在しているため入力はできません", MsgBoxStyle.Critical, "徒然Diary.NX")
            DataGridView1.ClearSelection()
            Exit Sub
        End If
        Call ColExpandEngineSub(selStartCol)

        BtnAndMiteiColWidthSub()    '幅を設定し行テキストを表示する(右クリックのため)

        ' Grid columns are one-based day slots, so column 1 maps to day index 0 in scheduleData
        ' and yyyymmdd.
        Call DispSchedule7Sub(selStartCol - 1)

        Dim DefaultStr As String = ""

        '初期表示するスケジュール選択する
        If DataGridView1.CurrentCell.Tag <> "000000" Then
            Call ScheduleExtendFunction(scheduleData(0, selStartCol - 1))
            InputPosIdx = CInt(DataGridView1.CurrentCell.Tag.Substring(0, 2)) - 1
            InputRowIdx = CInt(sTimeTbl(InputPosIdx))
            DefaultStr = sTitleTbl(InputPosIdx)
        Else
            InputRowIdx = selStartRow
            DefaultStr = ""
        End If
        Call TextBoxSetSub(DataGridView1, selStartCol, InputRowIdx, TextBox1)

        ' oldCellText keeps the starting text so that doTimeViewEnterSub can skip the save when
        ' nothing changed.
        oldCellText = DefaultStr

        TextBox1.Text = oldCellText
        TextBox1.Visible = True
        TextBox1.BringToFront()
        TextBox1.Focus()

    End Sub
    '-----------------------------------------------
    '   タイムビュー上でスクロールイベント　
    '   　入力中なら入力をキャンセルし移動する
    Private Sub DataGridView1_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles DataGridView1.Scroll
        ' Scrolling would leave the editor floating over the wrong rows, so any pending input is
        ' discarded.
        If TextBox1.Visible Then
            doTimeViewEnterSub("cancel")
        End If
    End Sub

    Private Sub TextBox1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Enter commits and Esc (character 27) cancels, while Tab is swallowed so it never reaches
        ' the text.
        If e.KeyChar = vbCr Then
            doTimeViewEnterSub("enter")
        ElseIf e.KeyChar = Chr(27) Then
            doTimeViewEnterSub("cancel")
        ElseIf e.KeyChar = vbTab Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox1_VisibleChanged(sender As Object, e As System.EventArgs) Handles TextBox1.VisibleChanged
        ' Does nothing until LoadSw is set; after that the grid is read-only whenever the editor
        ' is hidden and editable only while it is shown.
        If LoadSw = False Then
            Exit Sub
        End If
        Call ControlEnabledSub(TextBox1)
        DataGridView1.ReadOnly = Not TextBox1.Visible
    End Sub
    ''' <summary>
    ''' Shared finish path for editing. "enter" in any letter case saves only when the text differs
    ''' from oldCellText, after tab and line-break cleanup; any other value, such as "cancel", just
    ''' closes the editor. Both paths clear the selection fields, redraw through Disp7Sub1 and reset
    ''' the drag state.
    ''' </summary>
    Private Sub doTimeViewEnterSub(ByVal para As String)

        If para.ToLower = "enter" Then
            If TextBox1.Text <> oldCellText Then
                TextBox1.Text = TabCrlfDeleteSub(TextBox1)
                ' selStartCol - 1 converts the grid column into the day index used by the save
                ' routine.
                Call CellEndEditSub1(selStartCol - 1, InputPosIdx, InputRowIdx, selEndRow, TextBox1.Text)
            End If
        End If
        oldCellText = ""

        TextBox1.Text = ""
        TextBox1.Visible = False

        DataGridView1.ClearSelection()

        selStartCol = -1
        selStartRow = -1
        selEndRow = -1

        Disp7Sub1(1)

        '復帰項目
        DragDropResetSub()
    End Sub
    ''' <summary>
    ''' Returns True when every row from the smaller to the larger of pStart and pEnd has the same
    ''' two-digit entry number in its tag as the first row. Rows 5 to 8 tagged 03, 03, 00, 03 return
    ''' False as soon as row 7 is checked, and a single-row range returns True without looping.
    ''' </summary>
    Private Function RowInvalidSelCheck(ByRef DGview As DataGridView, ByVal pCol As Integer, ByVal pStart As Integer, ByVal pEnd As Integer) As Boolean
        Dim sRow As Integer
        Dim eRow As Integer
        Dim dataTag As Integer
        Dim i As Integer


        ' Ordering the bounds lets callers pass the range in either direction.
        sRow = If(pStart < pEnd, pStart, pEnd)
        eRow = If(pStart < pEnd, pEnd, pStart)
        dataTag = CInt(DataGridView1.Item(pCol, sRow).Tag.Substring(0, 2))

        For i = sRow + 1 To eRow
            If CInt(DataGridView1.Item(pCol, i).Tag.Substring(0, 2)) <> dataTag Then
                RowInvalidSelCheck = False
                Exit Function
            End If
        Next
        RowInvalidSelCheck = True

    End Function


    '-----------------------------------------------
    '   Mouse_MouseMove時の処理　　拡張矢印の表示(ドラッグ関連で使用)
    '-----------------------------------------------
    Private Sub DataGridView1_MouseMove_Expand(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseMove
        ' The cursor is reset to Default unless an edge mode is active, and the edge test below
        ' rebuilds dragExpandFlag from zero on every move.
        If dragExpandFlag = 0 Then
            Me.Cursor = Cursors.Default
        End If

        Dim hti As DataGridView.HitTestInfo
        hti = DataGridView1.HitTest(e.X, e.Y)

        ' マウス位置にセルが存在しない場合
        If hti.RowIndex = -1 OrElse hti.ColumnIndex = 0 OrElse hti.ColumnIndex >= timeviewCols + 1 Then
            Exit Sub
        End If
        ' Once a press has armed dragBox, the edge state is frozen, so the resize mode chosen at
        ' press time survives the movement that starts the drag.
        If dragBox.IsEmpty = False Then
            Exit Sub
        End If

        Dim scheduleCode As String
        Dim rowY As Integer = DataGridView1.GetCellDisplayRectangle(hti.ColumnIndex, hti.RowIndex, False).Y ' Mono's HitTest gives the pointer's Y as RowY
        dragExpandFlag = 0
        scheduleCode = DataGridView1.Item(hti.ColumnIndex, hti.RowIndex).Tag.ToString
        ' Characters 3 and 4 of the tag decide which edges can be resized: 01, 11, 04 and 14 allow
        ' the top edge, and 03, 13, 04 and 14 allow the bottom edge. The pointer must be within 4
        ' pixels of that edge, so for a cell top at Y = 40 the top hint shows for Y up to 44.
        If Array.IndexOf({"01", "11", "04", "14"}, scheduleCode.Substring(2, 2)) >= 0 Then
            If e.Y <= rowY + 4 Then
                dragExpandFlag = 1
                Me.Cursor = Cursors.SizeNS
                tsLabel1.Text = "ﾄﾞﾗｯｸﾞして先頭時刻を変更することができます"
                ToolTip3.Show(tsLabel1.Text, DataGridView1, e.X + 10, e.Y + 10)
                ToolTip2.Hide(DataGridView1)
                ToolTip3Visible = True
            End If
        End If
        ' This test runs after the top-edge test, so on a cell short enough to satisfy both, flag
        ' 2 wins.
        If Array.IndexOf({"03", "13", "04", "14"}, scheduleCode.Substring(2, 2)) >= 0 Then
            If e.Y >= rowY + DataGridView1.Rows(hti.RowIndex).Height - 4 Then
                dragExpandFlag = 2
                Me.Cursor = Cursors.SizeNS
                tsLabel1.Text = "ﾄﾞﾗｯｸﾞして終了時刻を変更することができます"
                ToolTip3.Show(tsLabel1.Text, DataGridView1, e.X + 10, e.Y + 10)
                ToolTip2.Hide(DataGridView1)
                ToolTip3Visible = True
            End If
        End If
    End Sub

    Private Sub Panel5_MouseEnter_Expand(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel5.MouseEnter
        ' Moving from the grid onto Panel5 restores the normal cursor left behind by the edge
        ' hint.
        If Me.Cursor = Cursors.SizeNS Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
    End Sub

    '-----------------------------------------------
    '   ＤＧビューのセルから離れたらツールチップをキャンセル
    '-----------------------------------------------
    Private Sub DataGridView1_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave
        ToolTip3.Hide(DataGridView1)
        tsLabel1.Text = ""
        ToolTip3Visible = False
    End Sub
    '-----------------------------------------------
    '   Mouse_down時の処理　　ドラッグ用処理
    '-----------------------------------------------
    Private Sub DataGridView1_MouseDown_Drag(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown
        ' Each left press clears dragBox and the hint first, so a drag rectangle from an earlier
        ' press never carries over.
        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Exit Sub
        End If
        dragBox = System.Drawing.Rectangle.Empty
        ToolTip3.Hide(DataGridView1)
        tsLabel1.Text = ""

        If TextBox1.Visible Then
            Exit Sub
        End If

        Dim hti As DataGridView.HitTestInfo
        Dim dragDefaultSize As Size             'ドラッグ処理のためのサイズの設定値

        hti = DataGridView1.HitTest(e.X, e.Y)

        If hti.RowIndex = -1 OrElse hti.ColumnIndex = 0 OrElse hti.ColumnIndex >= timeviewCols + 1 Then
            Exit Sub
        End If

        dragTag = DataGridView1.Item(hti.ColumnIndex, hti.RowIndex).Tag.ToString
        ' Entry number 00 marks an empty cell, which cannot be dragged.
        If dragTag.Substring(0, 2) = "00" Then
            'タグデータ Reame タグデータ(2byte)-状態（1byte）-yyyymm（4byte)
            DataGridView1.ClearSelection()
            Exit Sub
        End If
        dragDGView = DataGridView1
        dragRowIndex = hti.RowIndex
        dragColIndex = hti.ColumnIndex
        ' The original day is captured here because the resize drops update the entry on this
        ' date, and the moves delete it from there.
        dragDate = yyyymmdd(0, dragColIndex - 1)

        dragDefaultSize = System.Windows.Forms.SystemInformation.DragSize

        ' dragBox is a drag-size rectangle centred on the press point; for a 4 by 4 drag size and
        ' a press at (100, 50), it starts at (98, 48) and is 4 pixels square.
        dragBox = New Drawing.Rectangle( _
                    New Drawing.Point( _
                        e.X - (dragDefaultSize.Width / 2), _
                        e.Y - (dragDefaultSize.Height / 2)), _
                    dragDefaultSize)

        Call ScheduleExtendFunction(scheduleData(0, dragColIndex - 1))
        Dim headerPos As Integer = CInt(dragTag.Substring(0, 2)) - 1
        ' dragText holds seven tab-separated fields: a "*" marker, start row, end row, title,
        ' color number, an empty field and the completion flag. The drop handlers split it and
        ' treat fields 1 and 2 as row indices.
        dragText = "*" & ControlChars.Tab & sTimeTbl(headerPos) & ControlChars.Tab _
                    & sTimeTbl2(headerPos) & ControlChars.Tab _
                    & sTitleTbl(headerPos) & ControlChars.Tab & sColorTbl(headerPos) & ControlChars.Tab _
                    & ControlChars.Tab & sKanryoFlagTbl(headerPos)

    End Sub

    Private Sub DataGridView1_MouseMove_Drag(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseMove
        Call doDragStartSub(sender, e)
    End Sub

    '-----------------------------------------------
    '   ドラッグ中の処理       
    '-----------------------------------------------
    Private Sub DataGridView1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DataGridView1.DragOver
        Dim changeDGPoint As System.Drawing.Point

        DataGridView1.ClearSelection()
        Call doDragOverSub(e, sender)
        changeDGPoint = DataGridView1.PointToClient(New System.Drawing.Point(e.X, e.Y))

        ' TimeDragOverRowIdx is the result shared with GiveFeedback: a real row means the target
        ' is allowed, while -1 makes GiveFeedback show the No cursor, which DragDrop then reads as
        ' a refused drop.
        TimeDragOverRowIdx = DataGridView1.HitTest(changeDGPoint.X, changeDGPoint.Y).RowIndex
        TimeDragOverColIdx = DataGridView1.HitTest(changeDGPoint.X, changeDGPoint.Y).ColumnIndex

        Select Case dragExpandFlag
            Case 0
                '項目左側（ヘッダー(タイムビューは時刻帯)列にマウスがある場合（行インデックスに-1をセット）
                '項目右側（ヘッダー列にマウスがある場合（行インデックスに-1をセット）
                If TimeDragOverColIdx = 0 OrElse TimeDragOverColIdx = DataGridView1.Columns.Count - 1 Then
                    TimeDragOverRowIdx = -1
                ElseIf TimeDragOverColIdx = dragColIndex Then
                    '自分自身にはドロップできない
                    If dragRowIndex = TimeDragOverRowIdx Then
                        TimeDragOverRowIdx = -1
                    End If
                End If
            ' When resizing the top edge, the pointer must stay in the same column and at or above
            ' the entry's end row; with an end row of 13, hovering over row 15 is refused.
            Case 1
                If TimeDragOverColIdx <> dragColIndex Then
                    TimeDragOverRowIdx = -1
                Else
                    If CInt(Split(dragText, ControlChars.Tab)(2)) < TimeDragOverRowIdx Then
                        TimeDragOverRowIdx = -1
                    End If
                End If
            ' When resizing the bottom edge, the target must be at or below the start row; with a
            ' start row of 10, hovering over row 8 is refused.
            Case 2
                If TimeDragOverColIdx <> dragColIndex Then
                    TimeDragOverRowIdx = -1
                Else
                    If CInt(Split(dragText, ControlChars.Tab)(1)) > TimeDragOverRowIdx Then
                        TimeDragOverRowIdx = -1
                    End If
                End If
        End Select
        ' For a resize, the preview clears the band above or below the pressed cell and repaints
        ' the part the pointer reaches in the entry's color. Pressed at row 10 and hovering over
        ' row 6 in top mode, rows 0 to 9 are cleared and rows 6 to 9 are painted.
        If TimeDragOverRowIdx <> -1 Then
            TimeDropDate = yyyymmdd(0, TimeDragOverColIdx - 1)
            Select Case dragExpandFlag
                Case 1
                    Call BackColorDrawSub(0, dragRowIndex - 1, TimeDragOverColIdx, Color.Empty)
                    Call BackColorDrawSub(TimeDragOverRowIdx, dragRowIndex - 1, TimeDragOverColIdx, GetColor(0, dragColIndex - 1))
                Case 2
                    Call BackColorDrawSub(dragRowIndex + 1, DataGridView1.RowCount - 1, TimeDragOverColIdx, Color.Empty)
                    Call BackColorDrawSub(dragRowIndex + 1, TimeDragOverRowIdx, TimeDragOverColIdx, GetColor(0, dragColIndex - 1))
            End Select
        End If

    End Sub

    '-----------------------------------------------
    '   ドロップ時の処理　　データの構造　項目名タグデータ(2byte)-状態（1byte）-yyyymm（4byte)
    '-----------------------------------------------
    Private Sub DataGridView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DataGridView1.DragDrop
        Dim isSameCol As Boolean = True
        Dim changeDGPoint As System.Drawing.Point
        Dim dropRowIndex As Integer
        Dim dropColIndex As Integer
        Dim hPos As Integer

        ' Drag coordinates are in screen space and must be converted before hit-testing the grid.
        changeDGPoint = DataGridView1.PointToClient(New System.Drawing.Point(e.X, e.Y))
        dropRowIndex = DataGridView1.HitTest(changeDGPoint.X, changeDGPoint.Y).RowIndex
        dropColIndex = DataGridView1.HitTest(changeDGPoint.X, changeDGPoint.Y).ColumnIndex

        hPos = CInt(dragTag.Substring(0, 2)) - 1
        TimeDropDate = yyyymmdd(0, dropColIndex - 1)
        'フラグが0でないなら幅の拡張
        If dragExpandFlag = 1 Then       '先頭の拡張
            ' The No cursor set by GiveFeedback means the last DragOver refused this target.
            If System.Windows.Forms.Cursor.Current = Cursors.No Then
                Exit Sub
            End If
            Dim getTxt() As String = Split(dragText, ControlChars.Tab)
            If dropRowIndex >= 0 AndAlso CInt(getTxt(2)) >= dropRowIndex Then
                getTxt(1) = dropRowIndex.ToString
            Else
                Exit Sub
            End If
            Call ScheduleUpdateSub(dragDate, hPos, getTxt(1), getTxt(2), getTxt(3), CInt(getTxt(4)), getTxt(5), CInt(getTxt(6)))
            Disp7Sub1(1)
            Exit Sub
        ElseIf dragExpandFlag = 2 Then       '終端の拡張
            If System.Windows.Forms.Cursor.Current = Cursors.No Then
                Exit Sub
            End If
            Dim getTxt() As String = Split(dragText, ControlChars.Tab)
            If CInt(getTxt(1)) <= dropRowIndex Then
                getTxt(2) = dropRowIndex.ToString
            Else
                Exit Sub
            End If
            Call ScheduleUpdateSub(dragDate, hPos, getTxt(1), getTxt(2), getTxt(3), CInt(getTxt(4)), getTxt(5), CInt(getTxt(6)))
            Disp7Sub1(1)
            Exit Sub
        End If

        ' When dragTag is "8888", the item gets start and end rows both equal to the drop row. On
        ' the same date the original is deleted and re-added there; on another date doDropAdd must
        ' report success before the original is deleted, so a failed add leaves the source in
        ' place.
        If dragTag = "8888" Then
            If System.Windows.Forms.Cursor.Current = Cursors.No Then
                Exit Sub
            End If
            Dim getTxt() As String = Split(dragText, ControlChars.Tab)
            getTxt(1) = dropRowIndex.ToString
            getTxt(2) = dropRowIndex.ToString
            dragText = Join(getTxt, ControlChars.Tab)
            Dim taggedPos As Integer = CInt(dragDGView(0, dragRowIndex).Tag)

            '日付が同一？
            If dragDate = TimeDropDate Then
                If isSameCol = True Then
                    If getTxt(0) = "*" Then
                        DragDataDeleteSub()
                        ScheduleAddSub(TimeDropDate, getTxt(1), getTxt(2), getTxt(3), CInt(getTxt(4)), getTxt(5), (CInt(getTxt(6))))
                        Disp7Sub1(1)
                        Exit Sub
                    End If
                End If
            Else
                If doDropAdd(0, dropColIndex - 1) Then
                    DragDataDeleteSub()
                    Disp7Sub1(1)
                End If
            End If
        Else
            ' A plain move keeps the entry's length: rows 10 to 13 (length 3) dropped on row 20
            ' become rows 20 to 23.
            If dragTag.Substring(2, 2) = "00" Then
                Exit Sub
            End If

            If System.Windows.Forms.Cursor.Current = Cursors.No Then
                Exit Sub
            End If

            Dim getTxt() As String = Split(dragText, ControlChars.Tab)
            Dim bufLen As Integer = CInt(getTxt(2)) - CInt(getTxt(1))

            getTxt(1) = dropRowIndex.ToString
            getTxt(2) = (dropRowIndex + bufLen).ToString
            dragText = Join(getTxt, ControlChars.Tab)
            ' Within the same column, the entry is deleted and re-added at the new rows only when
            ' the drop row differs from the pressed row. In another column doDropAdd runs first,
            ' and the original is deleted only if it succeeds.
            Select Case dropColIndex
                Case dragColIndex
                    If isSameCol = True Then
                        If dropRowIndex <> dragRowIndex Then
                            If getTxt(0) = "*" Then
                                DragDataDeleteSub()
                                ScheduleAddSub(TimeDropDate, getTxt(1), getTxt(2), getTxt(3), CInt(getTxt(4)), getTxt(5), (CInt(getTxt(6))))
                                Disp7Sub1(1)
                                Exit Sub
                            End If
                        End If
                    End If
                Case Else
                    If doDropAdd(0, dropColIndex - 1) Then
                        DragDataDeleteSub()
                        Disp7Sub1(1)
                    End If
            End Select
        End If
    End Sub
    '-----------------------------------------------
    '   ドラッグオーバー中の処理　panel5(5番目時刻帯（残りの時刻帯）用)
    '-----------------------------------------------
    Private Sub Panel5_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Panel5.DragOver
        Dim objPoint As System.Drawing.Point
        ' Bit 4 of KeyState is the Shift key, so holding Shift over Panel5 scrolls the grid up one
        ' row per DragOver event, stopping at the first row.
        If (e.KeyState And 4) = 4 Then
            If DataGridView1.FirstDisplayedScrollingRowIndex > 0 Then
                DataGridView1.FirstDisplayedScrollingRowIndex -= 1
            End If
        End If
        ' During a top-edge resize, the topmost visible row of the dragged column is painted in
        ' the entry's color to preview the extension.
        If dragExpandFlag = 1 Then
            Dim br As Integer = DataGridView1.FirstDisplayedScrollingRowIndex
            DataGridView1(dragColIndex, br).Style.BackColor = GetColor(0, dragColIndex - 1)
        End If
        ' -2 tells GiveFeedback to show the upward pan cursor instead of a row-based one.
        TimeDragOverRowIdx = -2
        tsLabel1.Text = "ここでShiftキーを押すと上方向に広がります"
        objPoint = Panel5.PointToClient(New System.Drawing.Point(e.X, e.Y))
        ToolTip3.Show(tsLabel1.Text, Panel5, objPoint.X + 10, objPoint.Y + 10)
    End Sub

    Private Sub Panel5_DragLeave(sender As Object, e As System.EventArgs) Handles Panel5.DragLeave
        tsLabel1.Text = ""
        ToolTip3.Hide(Panel5)

    End Sub


    '-----------------------------------------------
    '   ドラッグオーバー中の処理　panel6(24時間目処理　　　　　　　　　　　　データの構造　項目名タグデータ(2byte)-状態（1byte）-yyyymm（4byte)
    '-----------------------------------------------
    Private Sub Panel6_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Panel6.DragOver
        Dim br As Integer
        Dim objPoint As System.Drawing.Point
        ' Holding Shift over Panel6 scrolls down one row per DragOver event, until the first
        ' displayed row reaches 95.
        If (e.KeyState And 4) = 4 Then
            If DataGridView1.FirstDisplayedScrollingRowIndex < 95 Then
                DataGridView1.FirstDisplayedScrollingRowIndex += 1
            End If
        End If
        ' During a bottom-edge resize, the rows from the pressed row down to the last visible row
        ' are painted in the entry's color.
        If dragExpandFlag = 2 Then
            br = DataGridView1.FirstDisplayedScrollingRowIndex + DataGridView1.DisplayedRowCount(True) - 1
            Call BackColorDrawSub(dragRowIndex, br, dragColIndex, GetColor(0, dragColIndex - 1))
        End If
        ' -3 selects the downward pan cursor in GiveFeedback.
        TimeDragOverRowIdx = -3
        tsLabel1.Text = "ここでShiftキーを押すと下方向に広がります"
        objPoint = Panel6.PointToClient(New System.Drawing.Point(e.X, e.Y))
        ToolTip3.Show(tsLabel1.Text, Panel6, objPoint.X + 10, objPoint.Y + 10)

    End Sub

    Private Sub Panel6_DragLeave(sender As Object, e As System.EventArgs) Handles Panel6.DragLeave
        tsLabel1.Text = ""
        ToolTip3.Hide(Panel6)

    End Sub
    '-----------------------------------------------
    '   ツールストリップへのドラッグ進入時の処理
    '-----------------------------------------------
    Private Sub ToolStrip2_DragEnter(sender As Object, e As System.EventArgs) Handles ToolStrip2.DragEnter
        ' Entering the tool strip marks the position as refused, so the No cursor appears there.
        TimeDragOverRowIdx = -1
    End Sub

    '-----------------------------------------------
    '   ドラッグカーソル移動処理　　（ドラッグの進行状況に応じたマウスカーソルを設定	
    '-----------------------------------------------
    Private Sub DataGridView1_GiveFeedback(ByVal sender As Object, ByVal e As System.Windows.Forms.GiveFeedbackEventArgs) Handles DataGridView1.GiveFeedback
        '手動で設定したカーソルを使用するように設定（Cursor.Currentに設定するため）
        Select Case TimeDragOverRowIdx
            ' The cursor chosen here is read back by DragDrop through Cursor.Current, so the No
            ' cursor also serves as the signal that a drop is refused.
            Case -1
                '不可状態マウスカーソルに変更
                e.UseDefaultCursors = False
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.No
            Case -2
                '上移動状態マウスカーソルに変更
                e.UseDefaultCursors = False
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.PanNorth
            Case -3
                '下移動状態マウスカーソルに変更
                e.UseDefaultCursors = False
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.PanSouth
            ' Any other value, including the -9 left by DragDropResetSub, shows the resize cursor
            ' during a resize and otherwise keeps the default drag cursors.
            Case Else
                Select Case dragExpandFlag
                    Case 1
                        e.UseDefaultCursors = False
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.SizeNS
                    Case 2
                        e.UseDefaultCursors = False
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.SizeNS
                End Select

        End Select
    End Sub


    '-----------------------------------------------
    '   ドラッグ・ドロップのキャンセル処理
    '-----------------------------------------------
    Private Sub DataGridView1_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles DataGridView1.QueryContinueDrag
        'キーボードのEscキーが押されたか、
        'マウス右ボタンが押されたなら
        If (e.KeyState And 2) = 2 OrElse e.EscapePressed Then
            'ドラッグ・ドロップを中止する
            e.Action = DragAction.Cancel
            ' Bit 2 of KeyState is the right mouse button; the flag lets the following MouseUp
            ' ignore the release that ends the cancelled drag.
            QueryContinueDragFlag = True
        End If
    End Sub
#Region "ドラッグアンドドロップのサブ関数"
    '-----------------------------------------------
    '   時刻項目に対応した色の取得
    '-----------------------------------------------
    Private Function GetColor(ByVal Tuki As Integer, ByVal Col As Integer) As System.Drawing.Color
        Dim posidx As Integer
        Dim sNo As Integer

        ' The entry position comes from dragTag rather than from the arguments, so the color is
        ' that of the entry being dragged, looked up in the given day's schedule. Color numbers
        ' are one-based: a value of 0 or less falls back to LightBlue, and 3 selects
        ' classIdColor(2).
        Call ScheduleExtendFunction(scheduleData(Tuki, Col))

        posidx = CInt(dragTag.Substring(0, 2)) - 1
        sNo = sColorTbl(posidx) - 1

        If sNo < 0 Then
            Return Color.LightBlue
        End If
        Return classIdColor(sNo)

    End Function
    ''' <summary>
    ''' Paints rows StartRow through EndRow inclusive in one column. When StartRow exceeds EndRow
    ''' the loop does nothing, and Color.Empty returns the cells to the grid's inherited color.
    ''' </summary>
    Private Sub BackColorDrawSub(ByVal StartRow As Integer, ByVal EndRow As Integer, ByVal ColIdx As Integer, ByVal Colorw As Color)

        For i As Integer = StartRow To EndRow
            DataGridView1(ColIdx, i).Style.BackColor = Colorw
        Next i
    End Sub

    '-----------------------------------------------
    '   ドラッグ関連のリセットサブ
    '-----------------------------------------------
    Public Sub DragDropResetSub()
        ' Only resize drags paint previews, so the whole dragged column is cleared only in those
        ' modes.
        If dragExpandFlag = 1 OrElse dragExpandFlag = 2 Then
            BackColorDrawSub(0, DataGridView1.RowCount - 1, dragColIndex, Color.Empty)
        End If

        dragBox = System.Drawing.Rectangle.Empty
        dragText = ""
        dragDate = Nothing
        dragExpandFlag = 0
        Me.Cursor = Cursors.Default
        If dragDGView IsNot Nothing Then
            dragDGView.ClearSelection()
        End If
        ' -9 matches none of the special cases in GiveFeedback, so no leftover No or pan cursor is
        ' forced after the reset.
        TimeDragOverRowIdx = -9
    End Sub
#End Region

    Private Sub DataGridView1_CellMouseEnter_ToolTip(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter
        Dim CurpotionPrev As System.Drawing.Point

        ' No date tooltip is shown while LoadSw is off, while editing, over the first or last
        ' non-day columns, or while the resize hint from ToolTip3 is showing.
        If LoadSw = False OrElse TextBox1.Visible Then
            Exit Sub
        End If
        If e.ColumnIndex = 0 Then
            ToolTip2.Hide(DataGridView1)
            Exit Sub
        End If

        If e.ColumnIndex = DataGridView1.Columns.Count - 1 Then
            ToolTip2.Hide(DataGridView1)
            Exit Sub
        End If

        If ToolTip3Visible Then
            ToolTip2.Hide(DataGridView1)
            Exit Sub
        End If

        '2度呼ばない
        If TipColIdx <> e.ColumnIndex Then
            TipColIdx = e.ColumnIndex
            TipDate = yyyymmdd(0, TipColIdx - 1).ToString("yyyy/M/d")
            TipText = ToolTipEditFunc(0, TipColIdx - 1)
        End If

        'ブランクなら表示しない
        If TipText <> "" Then
            CurpotionPrev = DataGridView1.PointToClient(System.Windows.Forms.Cursor.Position)
            ToolTip2.ToolTipTitle = TipDate
            ToolTip2.Show(TipText, DataGridView1, CurpotionPrev.X + 10, CurpotionPrev.Y + 10)
        End If
        ' Each cell entry restarts Timer1, whose tick hides the tooltip on Cntrl once the timer
        ' interval passes.
        Cntrl = DataGridView1
        Timer1.Stop()
        Timer1.Start()
    End Sub


    Private Sub DataGridView1_MouseLeave_ToolTip(sender As Object, e As System.EventArgs) Handles DataGridView1.MouseLeave
        ToolTip2.Hide(DataGridView1)
        TipColIdx = -1
        ToolTip3Visible = False
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Stop()
        ToolTip2.Hide(CType(Cntrl, IWin32Window))
    End Sub

    Private Sub ToolTip2_Popup(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip2.Popup
        ' The popup size is fixed at 500 by 50 pixels, whatever the length of the text.
        e.ToolTipSize = New System.Drawing.Size(500, 50)
    End Sub


End Class
End Namespace
