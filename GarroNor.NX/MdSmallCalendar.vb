' Draws two small month grids, one for the month in Togetu and one for the month after it, and
' lets the user jump to a date, drop onto one, or paste onto one. Each grid has a header row plus
' six week rows, giving 42 date slots numbered 0 to 41. Slot i sits at grid row i\7 + 1, column i
' mod 7, and yyyymmdd(grid, slot) holds the date that slot shows. SmallCalendarInitSub and
' YobiSetSub must run before SmallCalendarDispSub, which fills yyyymmdd through CalenDateInitSub
' and then writes day numbers, underlines and colours. The mouse, drag and context-menu handlers
' turn a clicked cell back into a slot with the same formula and look up its date in yyyymmdd.
Imports LorraRia
Namespace GarroNor.NX

Module MdSmallCalendar
    ''' <summary>
    ''' Assigning a grid to one of these WithEvents fields is what connects it to the Handles
    ''' clauses below; SmallDGView1 is grid 1 and SmallDGView2 is grid 2 throughout.
    ''' </summary>
    Private WithEvents SmallDGView1 As DataGridView
    Private WithEvents SmallDGView2 As DataGridView
    ''' <summary>
    ''' The menu and its items are created by SmallContextMenuCreateSub, and the handlers that use
    ''' them assume it has already run.
    ''' </summary>
    Private WithEvents SmallContextMenuStrip As ContextMenuStrip
    Private WithEvents csSmallPaste As ToolStripMenuItem
    Private WithEvents csSmallCancel As ToolStripMenuItem
    Private ToolStripSeparator1 As ToolStripSeparator

    ''' <summary>
    ''' kubun 1 or 2 picks the field that receives the grid; any other value still formats the grid
    ''' but leaves it without this module's event handling.
    ''' </summary>
    Public Sub SmallCalendarInitSub(kubun As Integer, ByRef DGView As DataGridView)
        Select Case kubun
            Case 1 : SmallDGView1 = DGView
            Case 2 : SmallDGView2 = DGView
        End Select
        '------------------------------------
        Call DataGridViewCommonSub(DGView)
        '------------------------------------
        DGView.RowsDefaultCellStyle.Font = New Font("Arial", 9)
        DGView.RowHeadersVisible = False
        DGView.ColumnHeadersVisible = False
        ' Seven rows are the header plus six weeks, which fits any month: a 31-day month starting
        ' in column 6 ends in slot 6 + 31 - 1 = 36, which is in the sixth week row.
        DGView.RowCount = 7
        DGView.ColumnCount = 7
        DGView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DGView.PerformLayout() ' Mono fills the columns of a grid without scroll bars only on a layout pass
        ' With automatic row sizing off, the fixed height set below stays in place.
        DGView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        For i As Integer = 0 To DGView.RowCount - 1
            DGView.Rows(i).Height = 18
        Next i
        For i As Integer = 0 To DGView.ColumnCount - 1
            DGView.Columns(i).DefaultCellStyle.BackColor = If(DarkMode, BaseMiddleColor2, Color.White)
            DGView.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next i
        ' A row's default style takes precedence over a column's, so this header colour wins over
        ' the per-column colour set just above.
        DGView.Rows(0).DefaultCellStyle.BackColor = BaseMiddleColor2
        DGView.Rows(0).DefaultCellStyle.Font = New Font("メイリオ", 9)

        DGView.CellBorderStyle = DataGridViewCellBorderStyle.None
        DGView.GridColor = Color.FromArgb(&HAA, &HAA, &HAA)
        DGView.ShowCellToolTips = False
    End Sub

    ''' <summary>
    ''' Header text and header colours come from Yobi and the YobiColor fields, then each grid is
    ''' built with the same four calls in this order. CalenDateInitSub fills yyyymmdd and returns
    ''' the month's first and last slot, SmallCalendarSetSub writes day numbers from yyyymmdd, and
    ''' SmallCalendarUnderLineSetSub marks slots. SmallCalendarColorSub needs the returned point to
    ''' dim the days outside the month.
    ''' </summary>
    Public Sub SmallCalendarDispSub()
        For i As Integer = 0 To 6 Step 1
            SmallDGView1.Item(i, 0).Value = Yobi(i)
            SmallDGView2.Item(i, 0).Value = Yobi(i)
        Next i
        ' Columns 0, 5 and 6 take YobiColor0, YobiColor5 and YobiColor6, which YobiSetSub must
        ' have set beforehand. Columns 1 to 4 are always plain weekdays.
        SmallDGView1.Item(0, 0).Style.ForeColor = YobiColor0
        SmallDGView1.Item(1, 0).Style.ForeColor = If(DarkMode, Color.White, Color.Black)
        SmallDGView1.Item(2, 0).Style.ForeColor = If(DarkMode, Color.White, Color.Black)
        SmallDGView1.Item(3, 0).Style.ForeColor = If(DarkMode, Color.White, Color.Black)
        SmallDGView1.Item(4, 0).Style.ForeColor = If(DarkMode, Color.White, Color.Black)
        SmallDGView1.Item(5, 0).Style.ForeColor = YobiColor5
        SmallDGView1.Item(6, 0).Style.ForeColor = YobiColor6
        SmallDGView2.Item(0, 0).Style.ForeColor = YobiColor0
        SmallDGView2.Item(1, 0).Style.ForeColor = If(DarkMode, Color.White, Color.Black)
        SmallDGView2.Item(2, 0).Style.ForeColor = If(DarkMode, Color.White, Color.Black)
        SmallDGView2.Item(3, 0).Style.ForeColor = If(DarkMode, Color.White, Color.Black)
        SmallDGView2.Item(4, 0).Style.ForeColor = If(DarkMode, Color.White, Color.Black)
        SmallDGView2.Item(5, 0).Style.ForeColor = YobiColor5
        SmallDGView2.Item(6, 0).Style.ForeColor = YobiColor6

        Dim pnt As Point = CalenDateInitSub(Togetu, 1)
        Call SmallCalendarSetSub(Togetu, 1)
        Call SmallCalendarUnderLineSetSub(1)
        Call SmallCalendarColorSub(1, pnt.X, pnt.Y)
        ' Togetu is expected in "yyyy/MM" form because "/01" is appended to it; adding one month
        ' to the first day carries the year over, so a December Togetu gives January of the next
        ' year.
        Dim ALable5str As String = CDate(Togetu & "/01").AddMonths(1).ToString("yyyy/MM")
        pnt = CalenDateInitSub(ALable5str, 2)
        Call SmallCalendarSetSub(ALable5str, 2)
        Call SmallCalendarUnderLineSetSub(2)
        Call SmallCalendarColorSub(2, pnt.X, pnt.Y)
    End Sub

    ''' <summary>
    ''' Fills yyyymmdd(Tuki, 0 to 41) with consecutive dates and returns Point(first slot of the
    ''' month, last slot of the month). For example, in the Sunday-first layout a 31-day month whose
    ''' first day is a Wednesday gives firstMsh = 3 and lastMsh = 3 + 31 - 1 = 33. Slots 0 to 2 get
    ''' the three preceding days and slots 34 to 41 the eight following days.
    ''' </summary>
    Public Function CalenDateInitSub(yymm As String, Tuki As Integer) As Point
        Dim SelectMonthFirstdate As Date = CDate(yymm & "/01")
        Dim SelectMonthLastdate As Date = SelectMonthFirstdate.AddMonths(1).AddDays(-1)
        Dim firstMsh As Integer
        Dim lastMsh As Integer
        '------------------------------------------------
        'MonthCalendar --> DataGrid 変換 Y年M月の1日のDataGrid上
        '------------------------------------------------
        If CalendarMon = False Then
            firstMsh = CInt(SelectMonthFirstdate.DayOfWeek)
            lastMsh = firstMsh + SelectMonthLastdate.Day - 1
        Else
            ' The Monday-first layout shifts DayOfWeek down by one and moves Sunday, value 0, to
            ' the last column, 6; a Wednesday start therefore becomes slot 2.
            firstMsh = If(SelectMonthFirstdate.DayOfWeek = DayOfWeek.Sunday, 6, CInt(SelectMonthFirstdate.DayOfWeek) - 1)
            lastMsh = firstMsh + SelectMonthLastdate.Day - 1
        End If

        If lastMsh > 41 Then lastMsh = 41 '安全対策
        '------------------------------------------------
        '１日より前の領域に前月の日付を設定する
        '------------------------------------------------
        For i As Integer = 0 To firstMsh - 1 Step 1
            ' Slot i is firstMsh - i days before the first of the month, so with firstMsh = 3,
            ' slot 0 is three days earlier.
            yyyymmdd(Tuki, i) = SelectMonthFirstdate.AddDays(0 - (firstMsh - i))
        Next i
        '------------------------------------------------
        yyyymmdd(Tuki, firstMsh) = SelectMonthFirstdate
        ' Each slot is one day after the previous one, so slot lastMsh lands on the month's last
        ' day.
        For i As Integer = firstMsh + 1 To lastMsh
            yyyymmdd(Tuki, i) = yyyymmdd(Tuki, i - 1).AddDays(1)
        Next i
        '------------------------------------------------
        '月末の翌日から41までに翌月の日付を設定する
        '------------------------------------------------
        For i As Integer = lastMsh + 1 To 41
            ' Counting from the last day keeps these slots continuous with the month: slot lastMsh
            ' + 1 is the first day of the next month.
            yyyymmdd(Tuki, i) = SelectMonthLastdate.AddDays(i - lastMsh)
        Next i
        ' X carries the first-day slot and Y the last-day slot, and SmallCalendarColorSub takes
        ' them in that order.
        Dim pnt As New Point(firstMsh, lastMsh)
        Return pnt
    End Function

    ''' <summary>
    ''' Needs CalenDateInitSub to have filled yyyymmdd for the same Tuki. Only the day-of-month
    ''' number is written, so leading and trailing slots look like ordinary days until
    ''' SmallCalendarColorSub dims them.
    ''' </summary>
    Public Sub SmallCalendarSetSub(ByRef yymm As String, ByRef Tuki As Integer)
        Dim DGView As DataGridView = If(Tuki = 1, SmallDGView1, SmallDGView2)
        Dim ALable As Label = If(Tuki = 1, fmTimeView.Label4, fmTimeView.Label5)
        '-----------------------------------
        For i As Integer = 0 To 41
            ' Int floors the quotient, so slot 23 gives Rw 3 and Col 2 and is written to grid row
            ' 4, because row 0 holds the header.
            Dim Rw As Integer = Int(i / 7)
            Dim Col As Integer = i - Rw * 7
            DGView(Col, Rw + 1).Value = yyyymmdd(Tuki, i).Day
        Next i
        ' The label of grid 1 or grid 2 shows the month as "yyyy/MM", whatever form CDate accepted
        ' in yymm.
        ALable.Text = CDate(yymm & "/01").ToString("yyyy/MM")

        Call YoteiFileReadSub(Tuki, 41)
        Call KinenFileReadSub(Tuki, 41)

        ' Clearing the selection leaves no cell shown as selected after the grid is refilled.
        DGView.ClearSelection()
    End Sub

    ''' <summary>
    ''' The order of steps matters. Foreground colours are reset first, because the dimming passes
    ''' read that reset colour to choose between Salmon (a red column) and Silver. Backgrounds are
    ''' reset before today's highlight, so a highlight from an earlier month is cleared.
    ''' </summary>
    Public Sub SmallCalendarColorSub(ByRef Tuki As Integer, firstMsh As Integer, lastMsh As Integer)
        Dim DGView As DataGridView = If(Tuki = 1, SmallDGView1, SmallDGView2)
        '------------------------------------------------------------
        '初期色設定
        '------------------------------------------------------------
        For r As Integer = 1 To DGView.Rows.Count - 1 Step 1
            For c As Integer = 0 To DGView.Columns.Count - 1 Step 1
                DGView(c, r).Style.ForeColor = If(DarkMode, Color.White, Color.Black)
            Next c
            ' The red and blue columns match YobiSetSub's header colours: columns 0 and 6 in the
            ' Sunday-first layout, and columns 6 and 5 in the Monday-first layout.
            If CalendarMon = False Then
                DGView(0, r).Style.ForeColor = Color.Red
                DGView(6, r).Style.ForeColor = If(DarkMode, Color.Aqua, Color.Blue)
            Else
                DGView(6, r).Style.ForeColor = Color.Red
                DGView(5, r).Style.ForeColor = If(DarkMode, Color.Aqua, Color.Blue)
            End If
        Next r

        ' Leading slots all lie in the first week, so row 1, columns 0 to firstMsh - 1, are
        ' exactly those slots; with firstMsh 0 the loop does nothing.
        For i As Integer = 0 To firstMsh - 1 Step 1
            Dim fColor As Color = DGView(i, 1).Style.ForeColor
            DGView(i, 1).Style.ForeColor = If(fColor = Color.Red, Color.Salmon, Color.Silver)
        Next i
        '------------------------------------------------------------
        For i As Integer = 0 To 41
            Call CellBackColorSetSub(DGView, i, If(DarkMode, BaseMiddleColor2, Color.White))
        Next i
        '------------------------------------------------------------
        For i As Integer = lastMsh + 1 To 41
            Dim Rw As Integer = Int(i / 7)
            Dim Col As Integer = i - Rw * 7
            Dim fColor As Color = DGView(Col, Rw + 1).Style.ForeColor
            DGView(Col, Rw + 1).Style.ForeColor = If(fColor = Color.Red, Color.Salmon, Color.Silver)
        Next i
        '------------------------------------------------------------
        For i As Integer = 0 To 41 Step 1
            ' The stored dates and Today all carry midnight, so equality finds the current day.
            ' Only the first match is coloured, and nothing is highlighted when today falls
            ' outside the 42 slots.
            If yyyymmdd(Tuki, i) = Today Then
                Call CellBackColorSetSub(DGView, i, Color.LightSeaGreen)
                Exit For
            End If
        Next i
        '------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Maps a slot to its cell with the same row-plus-one layout as SmallCalendarSetSub and changes
    ''' only the background.
    ''' </summary>
    Private Sub CellBackColorSetSub(ByRef DGView As DataGridView, ii As Integer, bgColor As Color)
        Dim Rw As Integer = Int(ii / 7)
        Dim Col As Integer = ii - Rw * 7
        '------------------------------------
        DGView(Col, Rw + 1).Style.BackColor = bgColor
        '------------------------------------
    End Sub

    ''' <summary>
    ''' Underlines every cell below the header whose scheduleData entry gives a positive
    ''' ScheduleExtendFunction result. The font is rebuilt from RowsDefaultCellStyle.Font on every
    ''' call, so no cell keeps an old underline.
    ''' </summary>
    Public Sub SmallCalendarUnderLineSetSub(Tuki As Integer)
        Dim DGView As DataGridView = If(Tuki = 1, SmallDGView1, SmallDGView2)
        For r As Integer = 1 To DGView.Rows.Count - 1
            For c As Integer = 0 To DGView.Columns.Count - 1

                Dim idx As Integer = (r - 1) * 7 + c

                If ScheduleExtendFunction(scheduleData(Tuki, idx)) > 0 Then
                    DGView(c, r).Style.Font = New Font(DGView.RowsDefaultCellStyle.Font, FontStyle.Underline)
                Else
                    DGView(c, r).Style.Font = New Font(DGView.RowsDefaultCellStyle.Font, FontStyle.Regular)
                End If
            Next c
        Next r
    End Sub

    ''' <summary>
    ''' Only a left click acts. It converts the current cell back to a slot, stores that slot's date
    ''' in tFirstDate, and then refreshes fmTimeView through Date7InitSub and Disp7Sub1(1).
    ''' </summary>
    Private Sub SmallDGView1_2_MouseClick(sender As Object, e As MouseEventArgs) _
            Handles SmallDGView1.MouseClick,
                     SmallDGView2.MouseClick
        Dim RowIndex As Integer = CType(sender, DataGridView).CurrentCell.RowIndex
        Dim ColIndex As Integer = CType(sender, DataGridView).CurrentCell.ColumnIndex
        ' The header row holds no date, so a click there only drops the selection.
        If RowIndex = 0 Then
            CType(sender, DataGridView).ClearSelection()
            Exit Sub
        End If

        If e.Button = MouseButtons.Left Then
            Dim Tuki As Integer = If(CType(sender, DataGridView) Is fmTimeView.DataGridView4, 1, 2)
            '-------------------------------
            tFirstDate = yyyymmdd(Tuki, ((RowIndex - 1) * 7 + ColIndex))
            '-------------------------------
            fmTimeView.Date7InitSub()
            fmTimeView.Disp7Sub1(1)
            '-------------------------------
        End If
    End Sub

    Private Sub SmallDGView1_2_DragOver(sender As Object, e As DragEventArgs) _
        Handles SmallDGView1.DragOver,
                SmallDGView2.DragOver
        Dim clientPoint As Point = CType(sender, DataGridView).PointToClient(New Point(e.X, e.Y))
        Dim tDragInfo As DataGridView.HitTestInfo = CType(sender, DataGridView).HitTest(clientPoint.X, clientPoint.Y)
        Dim dropDateIdx As Integer = (tDragInfo.RowIndex - 1) * 7 + tDragInfo.ColumnIndex
        ' The header and outside-cell test is the first branch, so the negative slot index
        ' computed for such points never reaches yyyymmdd. Dropping onto the date held in dragDate
        ' is refused as well.
        Dim Tuki As Integer = If(sender Is SmallDGView1, 1, 2)
        '---------------------------------------------------
        If tDragInfo.RowIndex <= 0 OrElse tDragInfo.ColumnIndex < 0 Then
            e.Effect = DragDropEffects.None
        ElseIf dragDate = yyyymmdd(Tuki, dropDateIdx) Then
            e.Effect = DragDropEffects.None
        Else
            Call doDragOverSub(e, CType(sender, DataGridView))
        End If
        ' TimeDragOverRowIdx is set to -9 on every drag-over of these grids, whichever effect was
        ' chosen.
        TimeDragOverRowIdx = -9
    End Sub

    ''' <summary>
    ''' doDropAdd gets the grid number and the slot under the pointer; only a True result goes on to
    ''' DragDataDeleteSub and the Disp7Sub1(1) redraw.
    ''' </summary>
    Private Sub SmallDGView1_2_DragDrop(sender As Object, e As DragEventArgs) _
        Handles SmallDGView1.DragDrop,
                SmallDGView2.DragDrop
        Dim clientPoint As Point = CType(sender, DataGridView).PointToClient(New Point(e.X, e.Y))
        Dim tDragInfo As DataGridView.HitTestInfo = CType(sender, DataGridView).HitTest(clientPoint.X, clientPoint.Y)
        Dim dropDateIdx As Integer = (tDragInfo.RowIndex - 1) * 7 + tDragInfo.ColumnIndex
        If doDropAdd(If(sender Is SmallDGView1, 1, 2), dropDateIdx) = True Then
            Call DragDataDeleteSub()
            fmTimeView.Disp7Sub1(1)
        End If
    End Sub

    Private Sub SmallDGView1_2_QueryContinueDrag(sender As Object, e As QueryContinueDragEventArgs) Handles SmallDGView1.QueryContinueDrag,
                                                                                                           SmallDGView2.QueryContinueDrag
        ' Bit value 2 of KeyState is the right mouse button, so pressing it or Escape during a
        ' drag cancels the drag and sets QueryContinueDragFlag.
        If CBool(e.KeyState And 2) = True OrElse e.EscapePressed = True Then
            e.Action = DragAction.Cancel
            QueryContinueDragFlag = True
        End If
    End Sub

    ''' <summary>
    ''' Builds a new menu on each call; assigning to the WithEvents fields attaches the Opening,
    ''' Closing and ItemClicked handlers.
    ''' </summary>
    Public Sub SmallContextMenuCreateSub(DGView As DataGridView)
        SmallContextMenuStrip = New ContextMenuStrip
        csSmallPaste = New ToolStripMenuItem
        csSmallCancel = New ToolStripMenuItem
        ToolStripSeparator1 = New ToolStripSeparator
        '-------------------------------------------------------------------
        SmallContextMenuStrip.BackColor = If(DarkMode, BaseLightColor, Color.White)
        SmallContextMenuStrip.ForeColor = If(DarkMode, Color.White, Color.Black)
        SmallContextMenuStrip.Items.AddRange(New ToolStripItem() {csSmallPaste, ToolStripSeparator1, csSmallCancel})

        SmallContextMenuStrip.Name = "SmallContextMenuStrip"
        '-------------------------------------------------------------------
        csSmallPaste.Image = My.Resources.paste_16
        ' ItemClicked matches on this Name, so renaming it stops the paste action. The cancel item
        ' has no case there and only closes the menu.
        csSmallPaste.Name = "csSmallPaste"
        csSmallPaste.Text = "貼り付け"
        '-------------------------------------------------------------------
        csSmallCancel.Name = "csSmallCancel"
        csSmallCancel.Text = "キャンセル"

    End Sub

    ''' <summary>
    ''' Disposes the four objects built by SmallContextMenuCreateSub, so it must follow that call.
    ''' </summary>
    Public Sub SmallClassContextMenuDisposeSub()
        SmallContextMenuStrip.Dispose()
        csSmallPaste.Dispose()
        csSmallCancel.Dispose()
        ToolStripSeparator1.Dispose()
    End Sub

    ''' <summary>
    ''' The cs fields are shared state. They are filled before Show because the Opening, Closing and
    ''' ItemClicked handlers read them to find the cell and its date.
    ''' </summary>
    Private Sub SmallDGView1_2_MouseDown(sender As Object, e As MouseEventArgs) Handles SmallDGView1.MouseDown,
                                                                                        SmallDGView2.MouseDown
        If e.Button = MouseButtons.Right Then
            Dim hitInfo As DataGridView.HitTestInfo = sender.HitTest(e.X, e.Y)
            If hitInfo.Type = DataGridViewHitTestType.Cell Then
                If hitInfo.RowIndex > 0 Then
                    csDGView = CType(sender, DataGridView)
                    csDGViewIdx = If(sender Is SmallDGView1, 1, 2)
                    csRowIdx = hitInfo.RowIndex
                    csColIdx = hitInfo.ColumnIndex
                    csDateIdx = (hitInfo.RowIndex - 1) * 7 + hitInfo.ColumnIndex

                    ' Paste is disabled when ClipboardPresentCheck returns False, but the menu
                    ' still opens, so Cancel stays available.
                    csSmallPaste.Enabled = ClipboardPresentCheck()
                    SmallContextMenuStrip.Show(sender, e.X, e.Y)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The cell's background is saved before the highlight, so Closing can restore whatever colour
    ''' it had, including today's highlight.
    ''' </summary>
    Private Sub SmallContextMenuStrip_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles SmallContextMenuStrip.Opening
        csBackColorSave = csDGView(csColIdx, csRowIdx).Style.BackColor
        csDGView(csColIdx, csRowIdx).Style.BackColor = Color.LightSteelBlue
    End Sub

    Private Sub SmallContextMenuStrip_Closing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles SmallContextMenuStrip.Closing
        csDGView(csColIdx, csRowIdx).Style.BackColor = csBackColorSave
    End Sub

    ''' <summary>
    ''' Pastes onto the date of the slot recorded by the right click, then redraws with
    ''' Disp7Sub1(1).
    ''' </summary>
    Private Sub SmallContextMenuStrip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles SmallContextMenuStrip.ItemClicked
        Dim strName As String = e.ClickedItem.Name
        Select Case strName
            Case "csSmallPaste"
                fmTimeView.csPasteEngineSub(yyyymmdd(csDGViewIdx, csDateIdx), False)
                fmTimeView.Disp7Sub1(1)
        End Select
    End Sub

    'ツールチップの表示
    Private Sub SmallDGView_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles SmallDGView1.CellMouseEnter,
                                                                                                     SmallDGView2.CellMouseEnter
        ' The header row and the row-header column have no date, so they get no tooltip.
        If e.RowIndex <= 0 OrElse e.ColumnIndex = -1 Then
            Exit Sub
        Else
            Dim clientPoint As Point = CType(sender, DataGridView).PointToClient(Cursor.Position)
            '----------------------------------------
            Dim Tuki As Integer = If(sender Is SmallDGView1, 1, 2)
            Dim DateIdx As Integer = (e.RowIndex - 1) * 7 + e.ColumnIndex
            '----------------------------------------
            Dim Message As String = fmTimeView.ToolTipEditFunc(Tuki, DateIdx)
            '----------------------------------------
            If Message <> "" Then
                ' When ToolTipEditFunc returns text, the tooltip shows it under a title with the
                ' slot's date, offset 10 pixels from the pointer.
                fmTimeView.ToolTip2.ToolTipTitle = yyyymmdd(Tuki, DateIdx).ToString("yyyy/M/d")
                '----------------------------------------
                fmTimeView.ToolTip2.Show(Message, CType(sender, IWin32Window),
                               clientPoint.X + 10, clientPoint.Y + 10)
            End If
            '----------------------------------------
            'クリア対策
            fmTimeView.Cntrl = sender
            ' Cntrl and the timer restart happen even when no tooltip was shown, so the timer
            ' always counts from the latest cell entry.
            fmTimeView.Timer1.Stop()
            fmTimeView.Timer1.Start()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the grid hides the tooltip at once instead of waiting for the timer.
    ''' </summary>
    Private Sub SmallDGView_MouseLeave_ToolTip(sender As Object, e As EventArgs) Handles SmallDGView1.MouseLeave,
                                                                                         SmallDGView2.MouseLeave
        '----------------------------------------------
        fmTimeView.ToolTip2.Hide(CType(sender, IWin32Window))
    End Sub

    ''' <summary>
    ''' Sets the header texts and the header colours for columns 0, 5 and 6. SmallCalendarColorSub
    ''' colours the date rows with the same scheme: red for Sunday and blue or aqua for Saturday.
    ''' </summary>
    Public Sub YobiSetSub()
        If CalendarMon = False Then
            Yobi = {"日", "月", "火", "水", "木", "金", "土"}
            YobiColor0 = Color.Red
            YobiColor5 = If(DarkMode, Color.White, Color.Black)
            YobiColor6 = If(DarkMode, Color.Aqua, Color.Blue)
        Else
            Yobi = {"月", "火", "水", "木", "金", "土", "日"}
            YobiColor0 = If(DarkMode, Color.White, Color.Black)
            YobiColor5 = If(DarkMode, Color.Aqua, Color.Blue)
            YobiColor6 = Color.Red
        End If
    End Sub

End Module
End Namespace
