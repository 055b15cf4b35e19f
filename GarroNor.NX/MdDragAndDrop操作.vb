' Holds the shared state of one drag between schedule grids and runs its steps: leaving dragBox
' with the left button starts the drag, drag-over accepts only text beginning with "*" and a tab,
' the drop functions turn that text into an added or updated entry, and DragDataDeleteSub removes
' the source entry. Each step reads these module fields rather than the drag event's data, so they
' must be filled before the drag starts.
Namespace GarroNor.NX
Module MdDragAndDrop操作
    ''' <summary>
    ''' DragDataDeleteSub uses the source grid, row, column and date to find the entry to delete.
    ''' </summary>
    Public dragDGView As DataGridView
    Public dragBox As Rectangle
    Public dragRowIndex As Int32
    Public dragColIndex As Int32
    Public dragDate As DateTime
    Public dragText As String
    Public dragTag As String
    Public TimeDragOverRowIdx As Integer
    Public TimeDragOverColIdx As Integer
    Public TimeDropDate As DateTime
    Public dragExpandFlag As Integer = 0

    Public Sub doDragStartSub(ByVal DGView As DataGridView, _
                                ByVal e As MouseEventArgs)
        ' An empty dragBox means no drag is armed, so moving the mouse alone starts nothing.
        If ((e.Button And MouseButtons.Left) = MouseButtons.Left) Then
            ' If the mouse moves outside the rectangle, start the drag.
            If (dragBox <> Rectangle.Empty) And _
                Not dragBox.Contains(e.X, e.Y) Then

                ' Proceed with the drag and drop, passing in the list item.
                DGView.DoDragDrop(dragText, DragDropEffects.All)
                'Edit「ドラッグ＆ドロップ操作」7/7四角編集枠は消します.
                fmTimeView.DragDropResetSub()
            End If
        End If
    End Sub

    Public Sub doDragOverSub(ByRef e As System.Windows.Forms.DragEventArgs,
                                  ByRef sender As DataGridView)

        ' Every accepted branch below gets the same move-or-copy effect, so only the text checks
        ' decide whether a drop is refused.
        If (dragText = "") Then '空文字列のときは無視する.
            e.Effect = DragDropEffects.None
        ElseIf (Left(dragText, 2) <> "*" & vbTab) Then '時間軸セルでない可能性があるときは無視する.
            e.Effect = DragDropEffects.None
        ElseIf (sender Is fmTimeView.DataGridView1) Then
            e.Effect = DragDropEffectSet(e)
        ElseIf (Left(sender.Name, 14) = "MiteiDGViewAry") Then
            e.Effect = DragDropEffectSet(e)
        ElseIf (sender Is fmTimeView.DataGridView4) Or
                (sender Is fmTimeView.DataGridView5) Then
            e.Effect = DragDropEffectSet(e)
        Else
            e.Effect = DragDropEffectSet(e)
        End If
    End Sub

    Private Function DragDropEffectSet(ByRef e As System.Windows.Forms.DragEventArgs) As Integer
        '通常は移動とする
        If (e.KeyState And 8) <> 8 Then DragDropEffectSet = DragDropEffects.Move
        'CTRLが押されている場合はコピー
        If (e.KeyState And 8) = 8 Then DragDropEffectSet = DragDropEffects.Copy
    End Function

    Public Function doDropAdd(dropDGViewIdx As Integer, dateIdx As Integer) As Boolean
        'Edit番号「No.027」2017/06/29仮実装すればよい機能.
        Try
            Dim data() As String
            doDropAdd = False '初期値ドロップ成功せず(後続処理で成功したとき代入あり)
            ' Expects a "*" marker and six more fields passed in order, with fields 4 and 6
            ' converted to integers; fewer fields or a non-numeric one throws, shows the error box
            ' and leaves the result False.
            data = Split(dragText, vbTab)
            If data(0) = "*" Then
                ScheduleAddSub(yyyymmdd(dropDGViewIdx, dateIdx),
                            data(1), data(2), data(3), CInt(data(4)), data(5), CInt(data(6)))
                doDropAdd = True 'ドロップ成功のときのみTrue
            End If
        Catch ex As Exception
            MsgBox("ドロップ操作が失敗しました", MsgBoxStyle.Critical, "徒然Diary.NX")
        End Try
    End Function

    Public Function doDropUpdate(dateIdx As Integer, tableIdx As Integer) As Boolean
        Try
            Dim data() As String
            doDropUpdate = False '初期値ドロップ成功せず(後続処理で成功したとき代入あり)
            data = Split(dragText, vbTab)
            If data(0) = "*" Then
                ' Unlike doDropAdd, the date always comes from view index 0, and tableIdx names
                ' the existing entry to replace.
                ScheduleUpdateSub(yyyymmdd(0, dateIdx), tableIdx,
                            data(1), data(2), data(3), CInt(data(4)), data(5), CInt(data(6)))
                doDropUpdate = True 'ドロップ成功のときのみTrue
            End If
        Catch ex As Exception
            MsgBox("ドロップ操作が失敗しました", MsgBoxStyle.Critical, "徒然Diary.NX")
        End Try
    End Function

    Public Sub DragDataDeleteSub() 'ここで消しても、Updateの処理中の内部変数には影響を與えない
        'Edit「タスク管理移動対応」4/7 ctrl押下を動作キャンセルの意味で使用する.
        If (Control.ModifierKeys And Keys.Control) <> Keys.Control Then
            If dragDGView Is fmTimeView.DataGridView1 Then '時間軸DataGridView
                ' The first two Tag characters hold a 1-based entry number; a Tag starting "03"
                ' gives table index 2.
                Dim dragTblIdx As Integer = CInt(dragDGView.Item(dragColIndex, dragRowIndex).Tag.Substring(0, 2)) - 1
                ScheduleDeleteSub(dragDate, dragTblIdx)
            ElseIf Left(dragDGView.Name, 14) = "MiteiDGViewAry" Then
                ' In these grids column 0 carries the index itself; a drag from any other grid
                ' deletes nothing.
                Dim dragTblIdx As Integer = dragDGView.Item(0, dragRowIndex).Tag
                ScheduleDeleteSub(dragDate, dragTblIdx)
            End If
        End If
    End Sub

End Module
End Namespace
