' Handles drag-and-drop, hover tooltips and the shared right-click menu for DataGridView1 and for
' the grids wired to the MiteiDGViewAry handlers, whose names end in a two-digit column number
' that indexes yyyymmdd and scheduleData. A left press on a filled row records the source grid,
' row, date and a tab-separated dragText. DragOver sets TimeDragOverRowIdx, GiveFeedback turns
' that value into a cursor, and DragDrop quits when that cursor is the No cursor. Otherwise
' DragDrop re-adds the entry and deletes the source. Right-click handlers set tarDGView and the
' cs* indexes, enable menu items and show ContextMenuStrip1, whose Opening, Closing and click
' handlers branch on whether tarDGView is DataGridView1. Opening has to run before Closing: the
' colour it saves in csBackColorSave is restored at close and is also read to check-mark the
' current class.
Option Explicit On
Namespace GarroNor.NX

Partial Public Class frmTimeView
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------
    '　機能：マウスダウン（ドラッグ開始　ﾄﾞﾗｯｸﾞオペレーション
    '　引数：(sender   :904V-33(X<>R)-A7(Y<>R) 00507-904V044 TEXTBOX　第７次
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub MiteiDGViewAry_MouseDown_Drag(sender As Object, e As MouseEventArgs)
        ' Only the left button can start a drag; right presses go to MiteiDGViewAry_MouseDown and
        ' the context menu instead.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then                      '左ボタンのとき
            ' HitTest returns RowIndex -1 for headers and for empty space below the rows, so those
            ' presses never start a drag.
            Dim hti As DataGridView.HitTestInfo = CType(sender, DataGridView).HitTest(e.X, e.Y)
            If hti.RowIndex <> -1 Then
                ' An empty cell value means the row holds no entry, and nothing is recorded for
                ' it; the form fields keep whatever the previous drag left there.
                If CType(sender, DataGridView)(hti.ColumnIndex, hti.RowIndex).Value <> "" Then
                    '-----------------------------------------------
                    dragDGView = CType(sender, DataGridView)
                    ' The grid's name ends in its one-based column number, and Option Strict Off
                    ' converts those two characters to an integer. For example, a grid whose name
                    ' ends in "03" gives dragColIndex 3 and date index 2.
                    dragColIndex = Microsoft.VisualBasic.Right(sender.Name, 2)
                    dragRowIndex = hti.RowIndex
                    ' DragOver compares dragTag with this value to recognise a drag that started
                    ' in one of these grids, and then refuses a drop back onto the same column.
                    dragTag = "8888"                                                    '---ドラッグ元の開始位置
                    ' dragDate is kept so that DragDrop can tell whether the drop column has the
                    ' same date as the source.
                    dragDate = yyyymmdd(0, dragColIndex - 1)                            '[1999/11/12]            
                    '-----------------------------------------------
                    Dim dragOffsetSize As Size
                    dragOffsetSize = SystemInformation.DragSize
                    ' The box is centred on the press point and sized by the system drag
                    ' threshold. For example, with a 4x4 DragSize and a press at (100, 50), the
                    ' box runs from (98, 48) and is 4 by 4.
                    dragBox = New Rectangle(New Point(e.X - (dragOffsetSize.Width / 2), e.Y - (dragOffsetSize.Height / 2)), dragOffsetSize)
                    '-----------------------------------------------
                    Call ScheduleExtendFunction(scheduleData(0, dragColIndex - 1))         'scheduleData(0, dragColIndex - 1) = [1999/11/12]            
                    ' The kanryoFlag value becomes the seventh field of dragText.
                    Dim kanryoFlag As Integer = kanryoFlagSetFunction(dragDGView(0, dragRowIndex))
                    ' Column 0's Tag holds the row's class index, which selects the colour entry
                    ' from sColorTbl. The Tag must be numeric, or CInt throws.
                    Dim idxClass As Integer = CInt(dragDGView(0, dragRowIndex).Tag)      'idxClassAry[dragRowIndex]
                    Dim sColorTimeIdx As String = sColorTbl(idxClass)
                    ' Builds seven tab-separated fields: "*", two empty fields, the title, the
                    ' colour index, one empty field and the kanryoFlag value. DragDrop splits the
                    ' text on tabs and passes these positions to ScheduleAddSub.
                    dragText = "*" & Chr(9) & Chr(9) & Chr(9) & dragDGView(0, dragRowIndex).Value & Chr(9) & _
                               sColorTimeIdx & Chr(9) & Chr(9) & kanryoFlag                 'ドラッグテキスト作成
                    '-----------------------------------------------
                End If
                '-----------------------------------------------
            End If
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：マウスムーブ（ドラッグ開始　ﾄﾞﾗｯｸﾞオペレーション
    '　引数：(sender   :904V-33(X<>R)-A7(Y<>R) 00507-904V044 TEXTBOX　第７次
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub MiteiDGViewAry_MouseMove_Drag(sender As Object, e As MouseEventArgs)
        ' All move handling, including when a drag actually starts, is delegated to
        ' doDragStartSub.
        doDragStartSub(sender, e)
    End Sub


    '-------------------------------------------------------------------------------
    '　機能：ドラッグオーバー（ドラッグ開始　ﾄﾞﾗｯｸﾞオペレーション
    '　引数：(sender   :904V-33(X<>R)-A7(Y<>R) 00507-904V044 TEXTBOX　第７次
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub MiteiDGViewAry_DragOver(sender As Object, e As DragEventArgs)
        '------------------------------------------------------------------------------------------------------------------'
        Dim WWdgv As DataGridView = CType(sender, DataGridView)
        ' The shared drag-over processing runs first; the checks below only decide whether this
        ' grid may take the drop.
        Call doDragOverSub(e, WWdgv)
        sender = WWdgv
        '------------------------------------------------------------------------------------------------------------------'
        Dim WWp As Point = sender.PointToClient(New Point(e.X, e.Y))
        ' This is the target grid's column number, read from its name in the same way as
        ' dragColIndex.
        Dim WWcol As Integer = Microsoft.VisualBasic.Right(sender.Name, 2)              '##.#  EXCELのｾﾙ(X,Y)規則に添わない
        '------------------------------------------------------------------------------------------------------------------'
        TimeDragOverRowIdx = -9                                                         '行数無効値
        ' A dragExpandFlag of 1 or 2 refuses every target, whatever the column.
        If dragExpandFlag = 1 Or dragExpandFlag = 2 Then                                '元の長さを超える?
            TimeDragOverRowIdx = -1                                                     '禁止
            Exit Sub
        End If
        ' Only drags started by MiteiDGViewAry_MouseDown_Drag carry this tag. For those drags,
        ' dropping on the source column is refused, so a same-date drop cannot come from these
        ' grids.
        If dragTag = "8888" Then
            If WWcol = dragColIndex Then                                                '同じ日付ならば...(列が同じなら)
                TimeDragOverRowIdx = -1                                                 '禁止
                Exit Sub
            End If
        End If
        '-------------------------------------------
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：ドロップ
    '　引数：(sender   :904V-33(X<>R)-A7(Y<>R) 00507-904V044 TEXTBOX　第７次
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub MiteiDGViewAry_DragDrop(sender As Object, e As DragEventArgs)
        ' GiveFeedback sets the No cursor when TimeDragOverRowIdx is -1. Checking it here makes
        ' every refusal made in DragOver also block the drop.
        If System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.No Then Exit Sub    '矢印ﾏｳｽ（禁止）のときは抜ける
        '------------------------
        Dim wwCol As Integer = CInt(Microsoft.VisualBasic.Right(CType(sender, DataGridView).Name, 2))  '列
        '------------------------
        Dim Wsp As String() = Split(dragText, vbTab)        '*<TAB><TAB><TAB>title<TAB>1<TAB><TAB>0
        ' Fields 1, 2 and 5 are forced empty whatever dragText held, so the re-add and doDropAdd
        ' receive no leftover values in those positions.
        Wsp(1) = "" : Wsp(2) = "" : Wsp(5) = ""             '  1<TAB>10</TAB><TAB>(SaveDataLine)
        dragText = String.Join(vbTab, Wsp)
        '------------------------
        If dragDate = yyyymmdd(0, wwCol - 1) Then           'ペースト先とドラッグ元の日付が同じのとき
            If Wsp(0) = "*" Then
                Call DragDataDeleteSub()
                ' Field 4 (colour index) and field 6 (kanryoFlag) are converted with CInt, so they
                ' must be numeric.
                Call ScheduleAddSub(yyyymmdd(0, wwCol - 1), Wsp(1), Wsp(2), Wsp(3), CInt(Wsp(4)), Wsp(5), CInt(Wsp(6)))   'スケジュール<追加>(１行単位)
                Call Disp7Sub1(1)
            End If
        Else
            ' The source is deleted only when doDropAdd reports success, so a failed add on
            ' another date leaves the original entry in place.
            If doDropAdd(0, wwCol - 1) Then                 '下位レイヤーへ
                Call DragDataDeleteSub()
                Call Disp7Sub1(1)
            End If
        End If
    End Sub


    '-------------------------------------------------------------------------------
    '　機能：ドラッグポイント変更
    '　引数：(sender   :904V-33(X<>R)-A7(Y<>R) 00507-904V044 TEXTBOX　第７次
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub MiteiDGViewAry_GiveFeedback(sender As Object, e As GiveFeedbackEventArgs)
        '---------------------------------------
        Select Case TimeDragOverRowIdx
            ' Each case turns off the default cursors so the custom cursor set here stays in
            ' effect; DragDrop checks for the No cursor chosen in this case.
            Case -1
                e.UseDefaultCursors = False
                Cursor.Current = System.Windows.Forms.Cursors.No            '元の長さを超える?
            ' The values -2 and -3 come from other code; this file only sets -1 and -9.
            Case -2
                e.UseDefaultCursors = False
                Cursor.Current = Cursors.PanNorth
            Case -3
                e.UseDefaultCursors = False
                Cursor.Current = Cursors.PanSouth
        End Select
        '---------------------------------------
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：Qキー入力時　キーボードドラッグを中止する
    '　引数：(sender   :904V-33(X<>R)-A7(Y<>R) 00507-904V044 TEXTBOX　第７次
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub MiteiDGViewAry_QueryContinueDrag(sender As Object, e As QueryContinueDragEventArgs)

        ' Bit 2 of KeyState is the right mouse button. Pressing it, or Escape, during the drag
        ' cancels the drag and raises QueryContinueDragFlag for other code to read.
        If (e.KeyState And 2) = 2 OrElse e.EscapePressed Then
            e.Action = DragAction.Cancel                                'ドラッグを中止する
            QueryContinueDragFlag = True                                'キーボードドラッグの発生を伝える
        End If

    End Sub

    '-------------------------------------------------------------------------------
    '　機能：マウス滞在時にツールチップ表示
    '　引数：sender   :904V-33(X<>R)-A7(Y<>R) 00507-904V044 TEXTBOX　第７次
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub MiteiDGViewAry_MouseEnter_ToolTip(ByVal sender As Object, ByVal e As EventArgs)
        ' No tooltip appears until LoadSw is set, or while TextBox3 is shown.
        If LoadSw Then
            If TextBox3.Visible = False Then
                ' The column is converted to a zero-based date index. For example, a grid whose
                ' name ends in "05" gives wcol 4.
                Dim wcol As Integer = CInt(Microsoft.VisualBasic.Right(CType(sender, DataGridView).Name, 2)) - 1
                ' TipColIdx caches the column, so the date and tooltip text are rebuilt only when
                ' the pointer enters a different grid. MouseLeave resets it to -1, which forces a
                ' rebuild on the next entry.
                If TipColIdx <> wcol Then
                    TipColIdx = wcol
                    TipDate = yyyymmdd(0, TipColIdx).ToString("yyyy/M/d")           '1999/12/26
                    TipText = ToolTipEditFunc(0, TipColIdx)
                End If

                Dim mp As Point = sender.PointToClient(Cursor.Position)
                ToolTip2.ToolTipTitle = TipDate
                ToolTip2.Show(TipText, CType(sender, IWin32Window), mp.X + 10, mp.Y + 10) ' off the pointer, as on the time grid: under Mono the tip window takes the clicks
                ' The entered control is stored in Cntrl and Timer1 is started, so the timer's
                ' handler can refer to this grid.
                Cntrl = sender
                Timer1.Start()
            End If
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：マウスがカレントコントロール外にでたときにツールチップを消す
    '　引数：sender   :904V-33(X<>R)-A7(Y<>R) 00507-904V044 TEXTBOX　第７次
    '　戻値：なし
    '-------------------------------------------------------------------------------
    Private Sub MiteiDGViewAry_MouseLeave_ToolTip(ByVal sender As Object, ByVal e As EventArgs)
        ' The tooltip is hidden on the grid it was shown on, and the cache is cleared.
        Me.ToolTip2.Hide(CType(sender, IWin32Window))
        TipColIdx = -1
    End Sub


    '-------------------------------------------------/
    Private Sub DataGridView1_MouseDown_Con(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown
        ' No menu opens while TextBox1 is shown. tarDGView is set before the helper runs because
        ' every ContextMenuStrip1 handler branches on its Name.
        If TextBox1.Visible = False Then
            tarDGView = DataGridView1
            Call TimeContextMenuOpenSub(e)                          'ポップアップメニュー
        End If
    End Sub

    ''' <summary>
    ''' Wired to the grids handled by MiteiDGViewAry; it only opens the menu while TextBox3 is
    ''' hidden. The helper acts only on the right button.
    ''' </summary>
    Private Sub MiteiDGViewAry_MouseDown(sender As Object, e As MouseEventArgs)
        If TextBox3.Visible = False Then
            tarDGView = CType(sender, DataGridView)
            Call MiteiContextMenuOpenSub(sender, e)         'ポップアップメニュー
        End If
    End Sub

    ''' <summary>
    ''' Opening highlights the target and saves its colour in csBackColorSave; Closing restores it
    ''' from there.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Select Case tarDGView.Name
            Case "DataGridView1"
                ' For the time grid, csColIdx and csRowIdx were set by TimeContextMenuOpenSub.
                csBackColorSave = DataGridView1(csColIdx, csRowIdx).Style.BackColor                 'View.BackColor中断保存のため
                DataGridView1(csColIdx, csRowIdx).Style.BackColor = Color.LightSteelBlue

                ' The first two Tag characters identify the entry a cell belongs to, and "00"
                ' means no entry. Every cell in the column with the same two digits is made bold,
                ' so a multi-row entry is shown as a whole.
                Dim cdx As Integer = CInt(DataGridView1(csColIdx, csRowIdx).Tag.ToString.Substring(0, 2))
                If cdx > 0 Then
                    For ii As Integer = 0 To DataGridView1.RowCount - 1
                        Dim Wcx As DataGridViewCell = DataGridView1(csColIdx, ii)
                        Dim tIdx As Integer = CInt(Wcx.Tag.ToString.Substring(0, 2))
                        If cdx = tIdx Then
                            Wcx.Style.Font = New Font(Wcx.Style.Font, Wcx.Style.Font.Style Or FontStyle.Bold)
                        End If
                    Next
                End If
            ' For the other grids, MiteiRowIdx is -1 after a click on empty space. In that case
            ' nothing is highlighted and csBackColorSave keeps its earlier value.
            Case Else
                If MiteiRowIdx > -1 Then
                    csBackColorSave = tarDGView(0, MiteiRowIdx).Style.BackColor                     'View.BackColor中断保存のため
                    tarDGView(0, MiteiRowIdx).Style.BackColor = Color.LightSteelBlue
                End If
                ' Tells Closing that this Opening ran, so the restore there happens only once per
                ' open.
                csOpenFlag = True
        End Select

        ' The six class items get their colour name and a 16x15 swatch from classIdColor(0) to
        ' classIdColor(5). csClass7_DropDownOpening later rewrites the first two characters of
        ' these texts.
        csColor1.Text = ColorNameSetFunction(classIdColor(0))
        csColor1.Image = JpegCreateFunction(16, 15, classIdColor(0))
        csColor2.Text = ColorNameSetFunction(classIdColor(1))
        csColor2.Image = JpegCreateFunction(16, 15, classIdColor(1))
        csColor3.Text = ColorNameSetFunction(classIdColor(2))
        csColor3.Image = JpegCreateFunction(16, 15, classIdColor(2))
        csColor4.Text = ColorNameSetFunction(classIdColor(3))
        csColor4.Image = JpegCreateFunction(16, 15, classIdColor(3))
        csColor5.Text = ColorNameSetFunction(classIdColor(4))
        csColor5.Image = JpegCreateFunction(16, 15, classIdColor(4))
        csColor6.Text = ColorNameSetFunction(classIdColor(5))
        csColor6.Image = JpegCreateFunction(16, 15, classIdColor(5))
    End Sub

    ''' <summary>
    ''' Closing undoes what Opening did, taking the same branch on tarDGView.Name.
    ''' </summary>
    Private Sub ContextMenuStrip1_Closing(sender As Object, e As ToolStripDropDownClosingEventArgs) Handles ContextMenuStrip1.Closing         'ドロップダウンメニューが閉じる前、
        Select Case tarDGView.Name
            Case "DataGridView1"
                DataGridView1(csColIdx, csRowIdx).Style.BackColor = csBackColorSave                 'View.BackColor中断保存のため

                ' The same Tag match as in Opening finds the cells again, and only the bold style
                ' is cleared from each.
                Dim cdx As Integer = CInt(DataGridView1(csColIdx, csRowIdx).Tag.ToString.Substring(0, 2))
                If cdx > 0 Then
                    For ii As Integer = 0 To DataGridView1.RowCount - 1
                        Dim Wcx As DataGridViewCell = DataGridView1(csColIdx, ii)
                        Dim tIdx As Integer = CInt(Wcx.Tag.ToString.Substring(0, 2))
                        If cdx = tIdx Then
                            Wcx.Style.Font = New Font(Wcx.Style.Font, Wcx.Style.Font.Style And (Not FontStyle.Bold))
                        End If
                    Next
                End If
            Case Else
                If csOpenFlag = True Then                                               ' ストアフラグはすべてのフォームが参照するのでContextMenuClosing()とContextMenuOpen()の判定用として使う
                    ' The row index is re-checked against RowCount in case the grid has fewer rows
                    ' than when the menu opened; -1 means the click was on empty space.
                    If MiteiRowIdx < tarDGView.RowCount AndAlso MiteiRowIdx <> -1 Then  ' クリック座標がnullのときに範囲外にならぬよう
                        ' The saved colour is written back only while the cell is still
                        ' highlighted, so a colour changed in the meantime is not overwritten.
                        If tarDGView(0, MiteiRowIdx).Style.BackColor = Color.LightSteelBlue Then     ' ダブルクリックで、メニューを消してまたすぐに出したとき用
                            tarDGView(0, MiteiRowIdx).Style.BackColor = csBackColorSave 'View.BackColor中断保存のため
                        End If
                    End If
                    csOpenFlag = False
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The time grid addresses an entry by csPosIdx, taken from a cell Tag. The other grids address
    ''' it by csRowIdx, taken from column 0's Tag. Copy needs no redraw; every other action redraws
    ''' through Disp7Sub1(1).
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked

        Select Case tarDGView.Name
            Case "DataGridView1"
                Select Case e.ClickedItem.Name
                    Case "csDelete7"                                                        'Deketeキー処理と同じ
                        Call ScheduleDeleteSub(yyyymmdd(0, csDateIdx), csPosIdx)            'スケジュール<削除>(１行単位)
                        Call Disp7Sub1(1)
                        Exit Sub
                    Case "csCopy7"
                        Call csCopySub(yyyymmdd(0, csDateIdx), csPosIdx, 0)
                        Exit Sub
                    Case "csCut7"
                        Call csCutSub(yyyymmdd(0, csDateIdx), csPosIdx, 0)
                        Call Disp7Sub1(1)
                        Exit Sub
                    ' Pasting on the time grid goes through csTimePasteSub, which retargets the
                    ' clipboard data at csRowIdx before pasting.
                    Case "csPaste7"
                        Call csTimePasteSub()
                        Call Disp7Sub1(1)
                        Exit Sub
                    Case "csKanryo7"                                '選択セルの「完了」フラグを付加、または抜く   2020/04/14
                        Call ScheduleUpdateSub4(yyyymmdd(0, csDateIdx), csPosIdx, 6, "")    'スケジュール<4>完了マーク追加
                        Call Disp7Sub1(1)
                        Exit Sub
                End Select
            Case Else
                '----------------------------------------------------------------------------------------
                Select Case e.ClickedItem.Name
                    Case "csDelete7"                                                        'Deketeキー処理と同じ
                        Call ScheduleDeleteSub(yyyymmdd(0, csDateIdx), csRowIdx)            'スケジュール<削除>(１行単位)
                        Call Disp7Sub1(1)
                        Exit Sub
                    Case "csCopy7"
                        Call csCopySub(yyyymmdd(0, csDateIdx), csRowIdx, 0)
                        Exit Sub
                    Case "csCut7"
                        Call csCutSub(yyyymmdd(0, csDateIdx), csRowIdx, 0)
                        Call Disp7Sub1(1)
                        Exit Sub
                    Case "csPaste7"
                        ' On the other grids, the paste goes straight to csPasteEngineSub for the
                        ' menu's date with True, while csTimePasteSub passes False.
                        Call csPasteEngineSub(yyyymmdd(0, csDateIdx), True)                     'csPasteEngine(日付,上書き選択)　11/30
                        Call Disp7Sub1(1)
                        Exit Sub
                    Case "csKanryo7"                                '選択セルの「完了」フラグを付加、または抜く   2020/04/14
                        Call ScheduleUpdateSub4(yyyymmdd(0, csDateIdx), csRowIdx, 6, "")    'スケジュール<4>完了マーク追加
                        Call Disp7Sub1(1)
                        Exit Sub
                End Select
                '----------------------------------------------------------------------------------------
        End Select
    End Sub


    ''' <summary>
    ''' Finds the target's class as a number from 1 to 6 and check-marks that item; 0 or any value
    ''' that matches no case leaves every item unmarked.
    ''' </summary>
    Private Sub csClass7_DropDownOpening(sender As Object, e As EventArgs) Handles csClass7.DropDownOpening          'カーソル位置のセルのClass(色)をチェックマークする
        Dim currColIdx As Integer = 0

        Select Case tarDGView.Name
            Case "DataGridView1"
                ' For the time grid, Tag characters 4 and 5 hold the class, converted implicitly
                ' to an integer.
                currColIdx = DataGridView1(csColIdx, csRowIdx).Tag.Substring(4, 2)
            Case Else
                ' The other grids have no class Tag here, so the class is found from the row
                ' colour that Opening saved before it highlighted the row. A colour matching
                ' classIdColor(2), for example, gives 3.
                Dim wColor As Color = csBackColorSave
                Select Case wColor
                    Case classIdColor(0)
                        currColIdx = 1
                    Case classIdColor(1)
                        currColIdx = 2
                    Case classIdColor(2)
                        currColIdx = 3
                    Case classIdColor(3)
                        currColIdx = 4
                    Case classIdColor(4)
                        currColIdx = 5
                    Case classIdColor(5)
                        currColIdx = 6
                End Select

        End Select
        '-----------------------------------------------
        csColor1.Text = "  " & csColor1.Text.Substring(2)
        ' The first two characters of each item text hold the mark. Every item is blanked first so
        ' that only one mark remains after the Select below.
        csColor2.Text = "  " & csColor2.Text.Substring(2)
        csColor3.Text = "  " & csColor3.Text.Substring(2)
        csColor4.Text = "  " & csColor4.Text.Substring(2)
        csColor5.Text = "  " & csColor5.Text.Substring(2)
        csColor6.Text = "  " & csColor6.Text.Substring(2)
        Select Case currColIdx
            Case 1
                csColor1.Text = "ﾚ" & " " & csColor1.Text.Substring(2)
            Case 2
                csColor2.Text = "ﾚ" & " " & csColor2.Text.Substring(2)
            Case 3
                csColor3.Text = "ﾚ" & " " & csColor3.Text.Substring(2)
            Case 4
                csColor4.Text = "ﾚ" & " " & csColor4.Text.Substring(2)
            Case 5
                csColor5.Text = "ﾚ" & " " & csColor5.Text.Substring(2)
            Case 6
                csColor6.Text = "ﾚ" & " " & csColor6.Text.Substring(2)
        End Select
    End Sub


    ''' <summary>
    ''' Applies the class chosen in the submenu to the entry under the menu and redraws.
    ''' </summary>
    Private Sub csClass7_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles csClass7.DropDownItemClicked
        Select Case tarDGView.Name
            Case "DataGridView1"
                ' The last character of the item name is the class. An item ending in "7" maps to
                ' class 0, digits up to 7 are used as they are, 8 and 9 are ignored, and a
                ' non-digit makes CInt throw.
                Dim idxClass As Integer = CInt(Microsoft.VisualBasic.Right(e.ClickedItem.Name, 1))                     '選択したClass(何色)
                If idxClass <= 7 Then
                    idxClass = CInt(IIf((idxClass = 7), 0, idxClass))
                    ' The time grid keeps the entry's two times, title and kanryo flag, so that
                    ' only the class changes in the update.
                    Dim sTimeWork As String = sTimeTbl(csPosIdx)
                    Dim sTimeWork2 As String = sTimeTbl2(csPosIdx)
                    Dim sTitleWork As String = sTitleTbl(csPosIdx)
                    Dim KFlag As Integer = sKanryoFlagTbl(csPosIdx)                                                             '2020/04/14

                    Call ScheduleUpdateSub(yyyymmdd(0, csDateIdx), csPosIdx, sTimeWork, sTimeWork2, sTitleWork, idxClass, "", KFlag)  'スケジュール<更新>(１行単位)
                    Call Disp7Sub1(1)
                End If
            Case Else
                Dim idxClass As Integer = CInt(Microsoft.VisualBasic.Right(e.ClickedItem.Name, 1))          '選択したClass(何色)
                If idxClass <= 7 Then
                    idxClass = CInt(IIf(idxClass = 7, 0, idxClass))
                    ' For the other grids, the times are passed empty and the title and flag are
                    ' kept.
                    Dim sTitleWork As String = sTitleTbl(csRowIdx)
                    Dim KFlag As Integer = sKanryoFlagTbl(csRowIdx)                                         '2020/04/14
                    Call ScheduleUpdateSub(yyyymmdd(0, csDateIdx), csRowIdx, "", "", sTitleWork, idxClass, "", KFlag)  'スケジュール<更新>(１行単位)
                    Call Disp7Sub1(1)
                End If
        End Select
    End Sub


    '-------------------------------------------------------------------------------
    '　機能：ポップアップメニュー(Private Sub DataGridView1_MouseDown_Con('V1.00.21.395 DG())
    '　引数：
    '-------------------------------------------------------------------------------
    Private Sub TimeContextMenuOpenSub(ByVal e As System.Windows.Forms.MouseEventArgs)     'DataGridView1_MouseDownから呼ばれる
        ' Only right clicks on a data cell open the menu. csDateIdx is one less than the column
        ' because column 0 is not a date.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            Dim hti As DataGridView.HitTestInfo = DataGridView1.HitTest(e.X, e.Y)           ' 右クリックしたセルを取得する
            If hti.Type = System.Windows.Forms.DataGridViewHitTestType.Cell Then
                csDGView = DataGridView1
                csRowIdx = hti.RowIndex         '@+6                                        'クリックしたセルの行(真の行)　呼び出しもとがMyBase.DataGridView1_MouseDownになっただけなので0.2008/09/19
                csColIdx = hti.ColumnIndex      'RIGHT                                      'クリックしたセルの列                                        2008/09/19
                csDateIdx = csColIdx - 1

                ' Columns from 1 to timeviewCols hold dates; clicks outside that range, or on a
                ' negative row, show no menu.
                If csColIdx >= 1 And csColIdx <= timeviewCols And csRowIdx >= 0 Then
                    Call ScheduleExtendFunction(scheduleData(0, csDateIdx))                  'scheduleData([1999/12/31]) 呼び出し
                    ' The entry index is zero-based. For example, a Tag starting "03" gives
                    ' csPosIdx 2, and "00" gives -1, which leaves only paste usable.
                    csPosIdx = CInt(csDGView(csColIdx, csRowIdx).Tag.Substring(0, 2)) - 1                              '2017/02/21

                    Dim idx As String = csDGView(csColIdx, csRowIdx).Tag.Substring(0, 2)                               '0<check 00,07-44 ,XX
                    '------------------------
                    csDelete7.Enabled = CBool(IIf(idx = "00", False, True))
                    csCopy7.Enabled = csDelete7.Enabled
                    csCut7.Enabled = csDelete7.Enabled
                    ' Paste depends only on ClipboardPresentCheck, so it can be enabled on an
                    ' empty cell.
                    csPaste7.Enabled = ClipboardPresentCheck()
                    csClass7.Enabled = csDelete7.Enabled            'カレントセルの色選択
                    csKanryo7.Enabled = csDelete7.Enabled           '2020/04/14
                    Dim idxx As Integer
                    If idx = "00" Then
                        Call kanryoTextSetSub(DataGridView1(csColIdx, csRowIdx), csKanryo7)             '2020/04/14
                    Else
                        ' For a filled cell, sTimeTbl gives the row whose cell supplies the kanryo
                        ' text. For example, idx "03" reads sTimeTbl(2) and passes the cell at
                        ' that row in the same column.
                        idxx = sTimeTbl(CInt(idx) - 1)              '2019/09/18
                        Call kanryoTextSetSub(DataGridView1(csColIdx, idxx), csKanryo7)                 '2020/04/14
                        '----------
                    End If
                    ContextMenuStrip1.Show(DataGridView1, e.X, e.Y)

                End If
            End If
        End If
    End Sub

    '-------------------------------------------------------------------------------
    '　機能：ポップアップメニュー(Private Sub MiteiDGViewAry_MouseDown(Dispatch('V1.00.21.395 DG())
    '　引数：
    '-------------------------------------------------------------------------------
    Private Sub MiteiContextMenuOpenSub(ByRef DGView As DataGridView, ByVal e As System.Windows.Forms.MouseEventArgs)
        '-----------------------------------
        If e.Button = System.Windows.Forms.MouseButtons.Right Then                      '右クリック
            ' Only Cell and None hits are handled; a click on a header or any other part shows no
            ' menu.
            Dim hti As DataGridView.HitTestInfo = DGView.HitTest(e.X, e.Y)              'クリックしたセルを取得する
            Select Case hti.Type
                Case DataGridViewHitTestType.Cell                                       'クリックしたセルが「セル」の場合
                    MiteiRowIdx = hti.RowIndex
                    ' The date index comes from the grid's name, so it is the same for every row
                    ' of this grid.
                    csDateIdx = CInt(Microsoft.VisualBasic.Right(DGView.Name, 2)) - 1
                    ' An empty column-0 Tag maps to row 0 instead of failing in CInt.
                    If DGView(0, MiteiRowIdx).Tag <> "" Then
                        csRowIdx = CInt(DGView(0, MiteiRowIdx).Tag)
                    Else
                        csRowIdx = 0
                    End If
                    Call ScheduleExtendFunction(scheduleData(0, csDateIdx))              'scheduleData([1999/12/31]) 呼び出し

                    ' An empty cell value disables everything except paste, matching the "00" case
                    ' of the time grid.
                    csDelete7.Enabled = CBool(IIf(DGView(0, MiteiRowIdx).Value = "", False, True))      '2017/02/21
                    csCopy7.Enabled = csDelete7.Enabled
                    csCut7.Enabled = csDelete7.Enabled
                    csPaste7.Enabled = ClipboardPresentCheck()
                    csClass7.Enabled = csDelete7.Enabled            'カレントセルの色選択
                    Call kanryoTextSetSub(DGView(0, MiteiRowIdx), csKanryo7)                             '2020/04/14
                    csKanryo7.Enabled = csDelete7.Enabled           '2020/04/14

                    ContextMenuStrip1.Show(DGView, e.X, e.Y)
                ' A click below the rows sets MiteiRowIdx and csRowIdx to -1. Opening then
                ' highlights nothing and only paste can be enabled.
                Case DataGridViewHitTestType.None                                       'クリックしたセルが「空白」の場合
                    MiteiRowIdx = -1
                    csDateIdx = CInt(Microsoft.VisualBasic.Right(DGView.Name, 2)) - 1
                    csRowIdx = -1
                    Call ScheduleExtendFunction(scheduleData(0, csDateIdx))              'scheduleData([1999/12/31]) 呼び出し

                    csDelete7.Enabled = False                                           '2017/02/21
                    csCopy7.Enabled = csDelete7.Enabled
                    csCut7.Enabled = csDelete7.Enabled
                    csPaste7.Enabled = ClipboardPresentCheck()
                    csClass7.Enabled = csDelete7.Enabled            'カレントセルの色選択
                    csKanryo7.Enabled = csDelete7.Enabled           '2020/04/14

                    ContextMenuStrip1.Show(DGView, e.X, e.Y)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the clipboard as a block of schedule rows aimed at csRowIdx, pastes it through
    ''' csPasteEngineSub, redraws, and then puts the original clipboard text back.
    ''' </summary>
    Public Sub csTimePasteSub()
        '-----------------------------------------------------------------------------------------------
        Dim sWork As String = ClipboardGetText()                                                    '<先頭**%XX開始行XX終了行>???
        '-----------------------------------------------------------------------------------------------
        If sWork = "" Then Exit Sub
        ' Text starting with "?*%" and a tab is a block of rows: field 1 is the start row and
        ' field 2 the end row.
        If sWork.Length >= 4 AndAlso sWork.Substring(0, 4) = "?*%" & Chr(9) Then                    '１行(予定ブロック)以上の時間軸スケジュールデータとき
            Dim sp() As String = Split(sWork, vbTab)
            ' With no start row, the block becomes one row at the clicked row.
            If sp(1) = "" Then
                sp(1) = csRowIdx.ToString                                                           '開始行を挿入
                sp(2) = sp(1)
            Else
                ' The block keeps its length when moved. For example, rows 10 to 13 give wRowCnt
                ' 3, and pasting at row 40 writes 40 and 43. A block whose end would pass 96 is
                ' not pasted.
                Dim wRowCnt As Integer = CInt(sp(2)) - CInt(sp(1))                                  'コピー時の行情報読取り
                If csRowIdx + wRowCnt > 96 Then Exit Sub                                            '範囲外ならMsgBox(ちゃんとペーストしてください)
                sp(1) = csRowIdx.ToString                                                           '開始行を挿入
                sp(2) = (csRowIdx + wRowCnt).ToString                                               '終了行を挿入
            End If
            Dim WWstr As String = String.Join(vbTab, sp)
            Clipboard.SetDataObject(WWstr, False)
        Else                                                                                        'クリップボードデータが１時間軸スケジュール以外のとき
            Dim wTime As String = csRowIdx.ToString                                                 '対象セルを貼付ターゲットにする
            ' Any other text becomes the title of one new row: tabs and line breaks are removed.
            ' For example, "Meeting" with a line break at row 20 becomes "?*%", tab, "20", "20",
            ' "Meeting", "0", "0".
            Dim wTitle As String = sWork.Replace(vbTab, "").Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "")
            Clipboard.SetDataObject("?*%" & Chr(9) & wTime & vbTab & wTime & vbTab & wTitle & vbTab & "0" & vbTab & "0", False)
        End If
        ' Pending messages are processed after the clipboard is written and before the paste
        ' engine reads it.
        Application.DoEvents()

        Call csPasteEngineSub(yyyymmdd(0, csDateIdx), False)                                        '貼付実行
        fmTimeView.Disp7Sub1(1)
        ' The clipboard gets back the text it held on entry, so the rewrite is not visible
        ' afterwards. This line is not reached when the method exits early.
        Clipboard.SetDataObject(sWork, False)
    End Sub
End Class
End Namespace
