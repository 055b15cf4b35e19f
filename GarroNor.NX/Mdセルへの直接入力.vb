' Provides the in-place text box used to type straight into a time-view cell, and maps the
' finished edit to a schedule add, update or delete. InputAreaReadySub builds a hidden text box on
' fmTimeView. TextBoxSetSub places and sizes it over a grid cell, and ControlEnabledSub locks the
' rest of the form while it is visible. When editing ends, TabCrlfDeleteSub flattens the typed
' text, and CellEndEditSub1 or CellEndEditSub2 compare it with oldCellText to pick the schedule
' call.
Imports LorraRia.Module1
Namespace GarroNor.NX

Module Mdセルへの直接入力
    ''' <summary>
    ''' Text the cell held before editing; the CellEndEdit routines use its emptiness to tell a new
    ''' entry from an existing one, so it must be set before editing starts.
    ''' </summary>
    Public oldCellText As String
        Public QueryContinueDragFlag As Boolean = False
        Public InputRowIdx As Integer
        Public InputPosIdx As Integer
        ''' <summary>
        ''' TBox is ByRef so the caller's variable receives the new control; fmTimeView, DarkMode,
        ''' fontName and fontSize must already be set, since they are read here.
        ''' </summary>
        Sub InputAreaReadySub(ByRef TBox As TextBox)

            TBox = New TextBox With {
                .Parent = fmTimeView,
                .Multiline = True, '複数行テキスト
                .AcceptsReturn = False, 'CRが入力された時、改行するかどうか
                .AcceptsTab = True, '※タブを入力するか否か（Tab キーが押された時、次のコントロールにフォーカスを移動させるかどうか）
                .BorderStyle = BorderStyle.FixedSingle, ' 境界線スタイル 
                .ImeMode = ImeMode.Hiragana, '日本語入力開始
                .BackColor = If(DarkMode, BaseMiddleColor, Color.LightYellow),
                .ForeColor = If(DarkMode, Color.White, Color.Black),
                .Height = 70, '入力域縦サイズ
                .Font = New Font(fontName, fontSize, FontStyle.Regular),
                .Visible = False 'いかなる入力域も見えない状態にしておく
            }
        End Sub
        ''' <summary>
        '''タブとＣＲＬＦを削除し、切り接ぎしたり。
        ''' </summary>
        ''' <param name="TBox"></param>
        ''' <returns></returns>
        Public Function TabCrlfDeleteSub(TBox As TextBox) As String
            ' Trim removes only the outer whitespace; inner spaces survive, while tabs and line
            ' breaks anywhere are removed below, so "a\r\nb" becomes "ab".
            Dim val As String = TBox.Text.Trim()
            ' 正規表現置換
            Dim regex As New System.Text.RegularExpressions.Regex("\t|\r\n|\r|\n")
            val = regex.Replace(val, "")
            Return val
        End Function
        ''' <summary>
        '''  セルの編集を終えた時
        ''' </summary>
        ''' <param name="DayIdx"></param>
        ''' <param name="KensuIdx"></param>
        ''' <param name="StartRowIdx"></param>
        ''' <param name="EndRowIdx"></param>
        ''' <param name="val"></param>
        Sub CellEndEditSub1(DayIdx As Integer, KensuIdx As Integer, StartRowIdx As Integer, EndRowIdx As Integer, val As String)
            ' Four cases: old and new both present updates item KensuIdx; new only adds; old only
            ' deletes; both empty does nothing.
            If val <> "" Then

                If oldCellText <> "" Then
                    ScheduleUpdateSub4(yyyymmdd(0, DayIdx), KensuIdx, 3, val)
                Else
                    ' The new entry's start and end are the row indexes written as strings, e.g.
                    ' rows 36 and 40 give "36" and "40".
                    Dim stTime As String = StartRowIdx.ToString
                    Dim edTime As String = EndRowIdx.ToString
                    ScheduleAddSub(yyyymmdd(0, DayIdx), stTime, edTime, val, 0, "", 0)
                End If
            Else
                If oldCellText <> "" Then
                    ScheduleDeleteSub(yyyymmdd(0, DayIdx), KensuIdx)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Same decision as CellEndEditSub1, but an added entry gets empty start and end times.
        ''' </summary>
        Public Sub CellEndEditSub2(DayIdx As Integer, KensuIdx As Integer, val As String)

            If val <> "" Then
                If oldCellText <> "" Then
                    ScheduleUpdateSub4(yyyymmdd(0, DayIdx), KensuIdx, 3, val)
                Else
                    ScheduleAddSub(yyyymmdd(0, DayIdx), "", "", val, 0, "", 0)
                End If
            Else
                If oldCellText <> "" Then
                    ScheduleDeleteSub(yyyymmdd(0, DayIdx), KensuIdx)
                End If
            End If
        End Sub
        Sub TextBoxSetSub(ByRef DGView As DataGridView, Col As Integer, Row As Integer, ByRef tBox As TextBox)

            Dim stRow As Integer
            ' A row scrolled above the view is clamped to the first displayed row, so the box
            ' never lands off the top of the grid.
            stRow = If(Row < DGView.FirstDisplayedScrollingRowIndex, DGView.FirstDisplayedScrollingRowIndex, Row)
            Dim rect As Rectangle = DGView.GetCellDisplayRectangle(Col, stRow, True)
            Dim pos As Point = DGView.PointToScreen(New Point(rect.X, rect.Y))
            ' Screen coordinates are converted into fmTimeView client coordinates, because the
            ' box's parent is the form rather than the grid; the -1 offsets overlap the cell
            ' border.
            tBox.Location = New Point(fmTimeView.PointToClient(pos).X - 1, fmTimeView.PointToClient(pos).Y - 1)
            ' A cell wider than 250 gets a box at 95% of its width, e.g. 300 gives 285.
            If DGView.CurrentCell.Size.Width > 250 Then
                tBox.Width = CInt(DGView.CurrentCell.Size.Width * 0.95)
            Else
                If tBox.Left + 250 < fmTimeView.Width - 32 Then
                    tBox.Width = 250
                Else
                    ' Otherwise the box is cut to end 32 pixels short of the form's right edge:
                    ' form width 800 and Left 600 give 168.
                    tBox.Width = fmTimeView.Width - 32 - tBox.Left
                End If
            End If
        End Sub
        Sub ControlEnabledSub(ByRef TBox As TextBox)
            Dim stat As Boolean
            ' Every listed control is enabled exactly when the box is hidden, so call this after
            ' changing Visible.
            stat = If(TBox.Visible = True, False, True)
            fmTimeView.Panel4.Enabled = stat
            fmTimeView.ToolStrip2.Enabled = stat
            fmTimeView.Panel2.Enabled = stat
            fmTimeView.Panel3.Enabled = stat
            ' TextBox3 locks only DataGridView1; any other box locks the first timeviewCols grids
            ' of MiteiDGViewAry.
            If TBox Is fmTimeView.TextBox3 Then
                fmTimeView.DataGridView1.Enabled = stat
            Else
                For idx As Integer = 0 To timeviewCols - 1
                    fmTimeView.MiteiDGViewAry(idx).Enabled = stat
                Next
            End If
            fmTimeView.ToolStrip1.Enabled = stat
        End Sub

End Module
End Namespace
