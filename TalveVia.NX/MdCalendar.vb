' Shows a six-week month calendar for the date in Tojitsu in a DataGridView with at least seven
' columns. CalendarInitSub must run first: it sets the grid's look and adds the six rows that the
' other routines index. CalendarDispSub then writes the heading label and calls CalendarReDrawSub,
' which puts a day number, colours and a yyyy/MM/dd Tag in each cell. It then calls
' CalendarBoldSub, which reads those Tags to bold the days that have a data file for the current
' wallet tab.
Option Strict Off
Option Explicit On
Namespace TalveVia.NX

Module MdCalendar
    ''' <summary>
    ''' Plain font given to every day cell on each redraw. CalendarBoldSub replaces it with
    ''' CalendarBaseFont2 for days that have a data file.
    ''' </summary>
    Private CalendarBaseFont As Font = New Font("Arial", 9, FontStyle.Regular)
    Private CalendarBaseFont2 As Font = New Font("Meiryo UI", 9, FontStyle.Bold)

    ' **********************************************
    '   機能      : カレンダー表示処理サブ関数
    '
    '   返り値    : なし
    '
    '   機能説明  : カレンダーの日付文字と再描画＆イベント処理
    '
    '   備考      : なし
    '
    ' **********************************************
    Public Sub CalendarDispSub(ByRef GroupBox As GroupBox, ByRef DataGridView As DataGridView)
        'カレンダー上部日付
        frm1.Label2.Text = Format(Tojitsu, "yyyy/MM/dd") & " (" & Tojitsu.ToString("ddd") & ")"

        'カレンダー描画
        CalendarReDrawSub(DataGridView)

        'カレンダー太文字描画処理サブ関数
        CalendarBoldSub(DataGridView)

        ' The bold pass has to come after the redraw, because the redraw resets every cell to the
        ' plain font. Clearing the selection leaves no cell shown as selected.
        DataGridView.ClearSelection()

    End Sub

    ' **********************************************
    '   機能      : カレンダー定義処理サブ関数
    '
    '   返り値    : なし
    '
    '   機能説明  : カレンダー定義処理
    '
    '   備考      : なし
    '
    ' **********************************************
    Public Sub CalendarInitSub(ByRef GroupBox As GroupBox, ByRef DataGridView As DataGridView)
        Dim i As Integer

        'カラムヘッダーの高さの変更を可能にする
        DataGridView.EnableHeadersVisualStyles = False
        '行ヘッダーは表示しない
        DataGridView.RowHeadersVisible = False
        'カラムヘッダーを表示する
        DataGridView.ColumnHeadersVisible = True
        'ヘッダーの枠のスタイルを変える
        DataGridView.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Raised

        'ヘッダーの高さを固定にする
        DataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        'ヘッダーの高さを変える
        DataGridView.ColumnHeadersHeight = 20
        'カラムヘッダーの書式(フォント・文字位置など)
        DataGridView.ColumnHeadersDefaultCellStyle.Font = New Font("Meiryo UI", 9)
        DataGridView.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        '行の高さを設定
        'サイズ変更不可
        DataGridView.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        DataGridView.RowTemplate.Height = 18

        '枠線を表示しない
        DataGridView.CellBorderStyle = DataGridViewCellBorderStyle.None

        'ユーザーによるグリッドのサイズ変更を禁止する
        DataGridView.AllowUserToResizeColumns = False
        DataGridView.AllowUserToResizeRows = False

        '背景色設定
        DataGridView.BackgroundColor = BaseLightColor

        'DataGridView1の外側の余白をなくす
        DataGridView.Margin = New Padding(0, 0, 0, 0)

        '複数のセルを選択できない
        DataGridView.MultiSelect = False

        'スクロールバーを表示しない
        DataGridView.ScrollBars = ScrollBars.None

        'セルのフォントを変更
        DataGridView.RowsDefaultCellStyle.Font = New Font("MeiryoUI", 10)

        'セルのツールチップを表示しない
        DataGridView.ShowCellToolTips = False

        'ドロップを許可しない
        DataGridView.AllowDrop = False

        'プログラムでの並び替えを許可しない
        For i = 0 To DataGridView.ColumnCount - 1
            ' These loops only touch columns that already exist, so the columns must be defined
            ' before this runs.
            DataGridView.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        DataGridView.BorderStyle = BorderStyle.None
        For i = 0 To DataGridView.ColumnCount - 1
            DataGridView.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        'セル単位で選択
        DataGridView.SelectionMode = DataGridViewSelectionMode.CellSelect

        '行の追加を可能にするか
        DataGridView.AllowUserToAddRows = False

        'ユーザによる変更を許可しない
        DataGridView.ReadOnly = True

        ' Adds the six week rows that the redraw and bold loops index as rows 0 to 5. Each call
        ' adds six more, so this should run once per grid.
        DataGridView.Rows.Add(6)

    End Sub

    ' **********************************************
    '   機能      : カレンダー再描写処理サブ関数
    '
    '   返り値    : なし
    '
    '   機能説明  : カレンダー再描写処理
    '
    '   備考      : なし
    '
    ' **********************************************
    Private Sub CalendarReDrawSub(ByRef DataGridView As DataGridView)
        Dim T2YearMonth As String
        Dim T2Weekday As Integer = 1
        Dim T2StartDate As Date
        Dim CalTmp As Date
        Dim CalTmp2 As String

        Dim i As Integer
        Dim j As Integer

        'まずは入力された日の一日目がどの曜日かを求める
        T2YearMonth = Tojitsu.Year & "/" & Tojitsu.Month
        ' Weekday counts Sunday as 1, so a month starting on a Wednesday gives 4. Column 0 is
        ' therefore Sunday and column 6 is Saturday.
        T2Weekday = Weekday(CDate(T2YearMonth & "/" & "01"))

        '日曜日と土曜日の文字色を設定する
        For i = 0 To 5
            ' Base colours are set again for all 42 cells on every redraw, because the dimming
            ' below changes them and would otherwise carry over into the next month.
            DataGridView.Item(0, i).Style.ForeColor = Color.Red
            DataGridView.Item(6, i).Style.ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
        Next

        For i = 0 To 5
            For j = 1 To 5
                DataGridView.Item(j, i).Style.ForeColor = IIf(DarkMode, Color.White, Color.Black)
            Next
        Next

        '1日が日曜日かどうか調べて、1日だったらカレンダーの開始日は1日。
        'それ以外だったら「一日目の日付」-「曜日(数字)-2」をして、月をまたいだ場合は前月の最終日を入れる
        If T2Weekday = 1 Then
            T2StartDate = CDate(T2YearMonth & "/" & "01")
        Else
            CalTmp = CDate(T2YearMonth & "/" & "01")
            CalTmp = CalTmp.AddDays(-1)
            ' Steps back to the previous month's last day and subtracts Weekday-2 from its day
            ' number, so the first row starts on the Sunday before the 1st. For example, if the
            ' 1st is a Wednesday (4) and the previous month ends on the 31st, this gives 31-2=29,
            ' and row 0 reads 29, 30, 31, 1 and so on.
            CalTmp2 = CalTmp.Year & "/" & Format(CalTmp.Month, "00") & "/" & Format(CalTmp.Day - (T2Weekday - 2), "00")
            T2StartDate = CDate(CalTmp2)
        End If

        '開始日が求まったので計算する
        'まずは行方向へ計算
        For i = 0 To 5
            'それから列方向で計算
            For j = 0 To 6
                'セルの日付をtagに保存しておく
                DataGridView.Item(j, i).Value = T2StartDate.AddDays(i * 7 + j).Day.ToString
                ' Value holds only the day number, while the Tag keeps the full date as text.
                ' CalendarBoldSub builds its file path from this Tag.
                DataGridView.Item(j, i).Tag = T2StartDate.AddDays(i * 7 + j).ToString("yyyy/MM/dd")
                DataGridView.Item(j, i).Style.Font = CalendarBaseFont
                '開始日を基準に該当月が変わったら前月や次月の日付を薄い色にする
                If Tojitsu.Month <> T2StartDate.AddDays(i * 7 + j).Month Then
                    ' Picks the pale shade from the colour set just above. A red Sunday becomes
                    ' light pink, a blue or aqua Saturday becomes light blue, and a black or white
                    ' weekday becomes gray.
                    Select Case DataGridView.Item(j, i).Style.ForeColor
                        Case Color.Red
                            DataGridView.Item(j, i).Style.ForeColor = Color.LightPink
                        Case Color.Blue
                            DataGridView.Item(j, i).Style.ForeColor = Color.LightBlue
                        Case Color.Aqua
                            DataGridView.Item(j, i).Style.ForeColor = Color.LightBlue
                        Case Else
                            DataGridView.Item(j, i).Style.ForeColor = Color.Gray
                    End Select
                End If

                DataGridView.Item(j, i).Style.BackColor = Color.Empty   ' the previous day's pink goes
                '今日のセルに色を付ける
                If T2StartDate.AddDays(i * 7 + j).ToString("yyyy/MM/dd") = Tojitsu.ToString("yyyy/MM/dd") Then
                    ' Today is found by comparing formatted date strings, so any time part of
                    ' Tojitsu is ignored.
                    DataGridView.Item(j, i).Style.BackColor = Color.Pink
                End If

            Next
        Next

    End Sub

    ' **********************************************
    '   機能      : カレンダー太文字描画処理サブ関数
    '
    '   返り値    : なし
    '
    '   機能説明  : カレンダー太文字描画処理
    '
    '   備考      : なし
    '
    ' **********************************************
    Private Sub CalendarBoldSub(ByRef DataGridView As DataGridView)
        Dim i As Integer
        Dim j As Integer
        Dim BufStr As String

        'データファイルがある日付を太字にする
        For i = 0 To 5
            For j = 0 To 6
                ' Removes both separators so the Tag becomes yyyyMMdd, whichever separator the
                ' culture inserted. Its first six characters give the yyyyMM month folder.
                BufStr = CStr(DataGridView.Item(j, i).Tag.ToString).Replace("/", "").Replace("-", "")
                ' Checks for MoneyFolderPath\walletN\yyyyMM\yyyyMMdd.dat, where N is
                ' CurTabIndex+1, so tab 0 reads wallet1. Cells from the neighbouring months are
                ' checked as well.
                If System.IO.File.Exists(MoneyFolderPath & "\wallet" & (CurTabIndex + 1).ToString & "\" & BufStr.Substring(0, 6) & "\" & BufStr & ".dat") Then
                    DataGridView.Item(j, i).Style.Font = CalendarBaseFont2
                End If
            Next
        Next
    End Sub
End Module
End Namespace
