' Shows a one-year calendar grid (12 month rows by 37 weekday columns) and toggles holiday entries
' in the shared xmlHoDoc as days are clicked, colouring entries pink. Load fills the year list,
' and Shown lays out the grid before drawing it; loadSw stops year changes from redrawing before
' that. tsSave.Enabled doubles as the unsaved-changes flag: edits set it, a successful DataSaveSub
' clears it, and Closing checks it. The initialize command removes the year's entries and
' regenerates Sundays plus days that KokuminSyukujitsu reports; tsYobiTani opens frmHolidayWeek
' for the same year and then redraws.
Imports System.Xml
Namespace GarroNor.NX

Friend Class frmHolidayMain

    ''' <summary>
    ''' Stays False until Shown has built the grid, so the TextChanged raised by setting
    ''' ComboBox1.Text in Load is ignored.
    ''' </summary>
    Dim loadSw As Boolean = False
    ''' <summary>
    ''' Four-digit year kept as a string because it is pasted directly into date strings and XPath
    ''' queries.
    ''' </summary>
    Dim Tonen As String
    Dim RowIdxSave As Integer = -1
    Dim ColIdxSave As Integer = -1

    Private Sub frmHolidayMain_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim DrkSub As New LorraRia.DarkMode
        DrkSub.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        DrkSub.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseLightColor)

        ' Tonen is a string, so the loop below relies on implicit conversion; for 2024 it lists
        ' 2014 through 2034, 21 entries.
        Tonen = Today.ToString("yyyy")

        ComboBox1.Items.Clear()
        For i As Integer = Tonen - 10 To Tonen + 10
            ComboBox1.Items.Add(i.ToString)
        Next
        ComboBox1.Text = Tonen
        ' Nothing has been edited yet, so the save button starts disabled.
        tsSave.Enabled = False

    End Sub

    Sub frmHolidayMain_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Dim GrdSub As New LorraRia.Gradation
        GrdSub.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub

    Private Sub frmHolidayMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' CalendarInitSub must run first because CalendarDrawSub indexes all 37 by 12 cells it
        ' creates.
        Call CalendarInitSub()
        Call CalendarDrawSub()

        DataGridView1.ClearSelection()
        loadSw = True
    End Sub

    Private Sub frmHolidayMain_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        ' An enabled save button means xmlHoDoc holds edits that are not yet written to disk.
        If tsSave.Enabled = True Then
            If MsgBox("更新結果を無視してウィンドウを閉じてもいいですか？", vbYesNo + vbQuestion) = vbNo Then
                e.Cancel = True
                Exit Sub

            End If
        End If

    End Sub
    Private Sub frmHolidayMain_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Close()
        End If
    End Sub

    Private Sub ComboBox1_TextChanged(sender As Object, e As EventArgs) Handles ComboBox1.TextChanged
        If loadSw = True AndAlso ComboBox1.Text <> "" Then
            ' Switching years only redraws; edits already made to xmlHoDoc stay in memory and
            ' tsSave keeps its state.
            Tonen = CInt(ComboBox1.Text)

            CalendarInitSub()
            CalendarDrawSub()
            DataGridView1.ClearSelection()

        End If


    End Sub

    Private Sub DataGridView1_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseEnter

        If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then
            ' Cells hold either a day number or an empty string, so blank slots before and after a
            ' month get no highlight and no hand cursor.
            If DataGridView1.Item(e.ColumnIndex, e.RowIndex).Value.ToString <> "" Then
                DataGridView1.Item(e.ColumnIndex, e.RowIndex).Style.Font = New Font("Arial", 9, FontStyle.Bold)
                DataGridView1.Cursor = Cursors.Hand
            Else
                DataGridView1.Cursor = Cursors.Default
            End If
        Else
            DataGridView1.Cursor = Cursors.Default
        End If

    End Sub
    Private Sub DataGridView1_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellMouseLeave

        If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then
            ' Restores the 8-point regular font that CalendarInitSub sets as the row default.
            DataGridView1.Item(e.ColumnIndex, e.RowIndex).Style.Font = New Font("Arial", 8, FontStyle.Regular)
            DataGridView1.Cursor = Cursors.Default
        End If

    End Sub

    Private Sub DataGridView1_MouseClick(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseClick

        ' The hit test filters out clicks on headers; the day itself is then read from
        ' CurrentCell, which the click has selected.
        Dim mHit As DataGridView.HitTestInfo = DataGridView1.HitTest(e.X, e.Y)

        If mHit.ColumnIndex >= 0 And mHit.RowIndex >= 0 Then

            If DataGridView1.CurrentCell.Value.ToString <> "" Then

                Dim halfRowIdx As Integer = DataGridView1.CurrentCell.RowIndex
                Dim halfColIdx As Integer = DataGridView1.CurrentCell.ColumnIndex
                ' Month comes from the row index and day from the cell value; row 1 with value 29
                ' in 2024 gives 2024/2/29.
                Dim DateSetSub As Date = CDate(Tonen & "/" & halfRowIdx + 1 & "/" & DataGridView1.CurrentCell.Value)
                Dim xmlHoNode As XmlElement

                'XML登録休日で該当するエレメントを取得する
                xmlHoNode = xmlHoDoc.SelectSingleNode("//休日[@date='" & DateSetSub.ToString("yyyy/M/d") & "']")

                ' The lookup uses the same unpadded yyyy/M/d form that HolidayElementWriteSub
                ' writes, so a second click on the same day finds and removes the entry.
                If xmlHoNode Is Nothing Then
                    'XMLへの登録処理サブ
                    Call HolidayElementWriteSub(DateSetSub)

                    '入力された休日にして色を表示
                    DataGridView1.Item(halfColIdx, halfRowIdx).Style.BackColor = Color.LightPink

                Else
                    'XMLへの登録解除。
                    xmlHoRoot.RemoveChild(xmlHoNode)

                    '登録を解除した行にしてから色解除
                    DataGridView1.Item(halfColIdx, halfRowIdx).Style.BackColor = Color.Empty

                End If

                ' Any toggle marks the document dirty, even one that undoes an earlier click.
                tsSave.Enabled = True

            End If

        End If

        ' Clearing the selection keeps the highlight from hiding the pink holiday colour.
        DataGridView1.ClearSelection()

    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsInitialize.MouseEnter, tsSave.MouseEnter, tsExit.MouseEnter, tsYobiTani.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsInitialize.MouseLeave, tsSave.MouseLeave, tsExit.MouseLeave, tsYobiTani.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        ' Toolbar items are told apart by their Name.
        Select Case (e.ClickedItem.Name)
            Case "tsExit"
                Me.Close()
            Case "tsSave"
                Call DataSaveSub()
                ' DataSaveSub clears this only when the file is written, so the Closing prompt is skipped after saving.
                If tsSave.Enabled = False Then Me.Close()
            Case "tsYobiTani"
                ' The serialized document is snapshotted so the dirty flag is set only if the
                ' dialog actually changed xmlHoDoc.
                Dim holidays As String = xmlHoDoc.OuterXml
                Call YobiTaniSub()
                If xmlHoDoc.OuterXml <> holidays Then tsSave.Enabled = True
            Case "tsInitialize"
                Call InitializeSub()

        End Select

    End Sub
    Private Sub InitializeSub()

        ' Dates are stored as yyyy/M/d, whose month and day have at most two digits, so a contains
        ' match on the year finds only that year's entries; the prompt appears only when some
        ' exist.
        If xmlHoDoc.SelectNodes("//休日[contains(@date,'" & Tonen & "')]").Count > 0 Then
            If MsgBox("すべての休日を削除して登録し直します。よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        End If


        Dim xmlHoNodes As XmlNodeList = xmlHoDoc.SelectNodes("//休日[contains(@date,'" & Tonen & "')]")

        ' The matches are copied into a list before removal so deleting nodes does not disturb the
        ' enumeration; RemoveChild requires each entry to be a direct child of xmlHoRoot.
        For Each reNode As XmlNode In xmlHoNodes.Cast(Of XmlNode)().ToList()
            xmlHoRoot.RemoveChild(reNode)
        Next

        ' The old entries were removed above, so regenerating cannot create duplicates.
        Call HolidayInitSub()
        Call CalendarDrawSub()
        tsSave.Enabled = True

    End Sub

    ''' <summary>
    ''' Walks every day from January 1 of Tonen and adds each Sunday, and each other day for which
    ''' KokuminSyukujitsu returns a non-empty SyukujitsuPro.
    ''' </summary>
    Private Sub HolidayInitSub()

        '休日初期値の登録
        Dim AllDays As DateTime = Tonen & "/1/1"

        ' The loop stops once AddDays rolls past December 31 into the next year.
        Do Until AllDays.Year > CInt(Tonen)

            Dim classKokuminSyukujitsu As LorraRia.KokuminSyukujitsu

            ' With vbSunday as the first day, Weekday returns 1 for Sunday.
            If Weekday(AllDays, vbSunday) = 1 Then
                Call HolidayElementWriteSub(AllDays)

            Else
                classKokuminSyukujitsu = New LorraRia.KokuminSyukujitsu(AllDays.ToString("yyyy/M/d"))

                If classKokuminSyukujitsu.SyukujitsuPro <> "" Then
                    Call HolidayElementWriteSub(AllDays)
                End If

            End If

            AllDays = AllDays.AddDays(1)

        Loop

    End Sub


    ''' <summary>
    ''' The dialog receives the year through TonenLink; after it closes, the calendar is redrawn to
    ''' reflect any changes it made to xmlHoDoc.
    ''' </summary>
    Private Sub YobiTaniSub()

        Dim halfFrmHolidayWeek As New frmHolidayWeek
        halfFrmHolidayWeek.TonenLink = Tonen
        halfFrmHolidayWeek.ShowDialog()
        halfFrmHolidayWeek.Dispose()

        Call CalendarDrawSub()

    End Sub
    ''' <summary>
    ''' On failure only the listed exception types are caught and tsSave stays enabled, so the save
    ''' command in ToolStrip1_ItemClicked does not close the form.
    ''' </summary>
    Private Sub DataSaveSub()

        Try
            xmlHoDoc.Save(holidayXmlFile)
            tsSave.Enabled = False

        Catch ex As Exception When TypeOf ex Is Xml.XmlException OrElse TypeOf ex Is IO.IOException OrElse TypeOf ex Is UnauthorizedAccessException
            MsgBox("休日XMLファイルの更新の際エラーが発生しました。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground)

        End Try

    End Sub

    Private Sub CalendarInitSub()

        '***** カレンダーの体裁をセットする *****
        Dim halfLoopNum As Integer

        '曜日見出しのアライメント設定
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'セルデフォルトのフォント設定
        DataGridView1.RowsDefaultCellStyle.Font = New Font("Arial", 8)

        'カレンダーの列数と行数をセットする
        DataGridView1.ColumnCount = 37        '曜日７個＊５週＋見出し２個
        ' 37 columns suffice: a 31-day month whose first day falls in column 6 ends in column 36.
        DataGridView1.RowCount = 12           '１年１２ヶ月

        '行の数だけ繰り返し、各行の高さをセットする
        For halfLoopNum = 0 To DataGridView1.RowCount - 1
            DataGridView1.Rows(halfLoopNum).Height = 24 '行の高さ
        Next

        'カレンダーの高さを決定する
        DataGridView1.Height = DataGridView1.ColumnHeadersHeight + (DataGridView1.Rows(0).Height * DataGridView1.RowCount)

        '列数だけ繰り返し、各列の幅をセットする
        For halfLoopNum = 0 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(halfLoopNum).Width = 22 '列の幅
        Next

        '行見出しの幅をカレンダーの残りの幅に合わせる
        DataGridView1.RowHeadersWidth = DataGridView1.Width - (DataGridView1.Columns(0).Width * DataGridView1.Columns.Count)

        '行見出し（各月の見出し）をセットする
        Dim halfCount As Integer

        For halfLoopNum = 0 To DataGridView1.RowCount - 1

            halfCount = halfLoopNum + 1
            DataGridView1.Rows(halfLoopNum).HeaderCell.Value = halfCount.ToString '行見出しへ月数値をセット

        Next

        '列見出し（曜日）をセットする
        For halfLoopNum = 0 To DataGridView1.ColumnCount - 1 '列数だけ繰り返す

            ' Column index mod 7 plus 1; column 8 gives 8 - 7 + 1 = 2, so the weekday headers
            ' repeat every seven columns.
            Dim halfLoop2 As Integer = Int(halfLoopNum / 7) '天地の位置比較用に整数変数を用意
            halfLoop2 = halfLoopNum - halfLoop2 * 7 + 1 '列インデックスが1周するための計算
            DataGridView1.Columns(halfLoopNum).HeaderText = Strings.Left(WeekdayName(halfLoop2, False), 1) '冒頭の曜日名を１文字にして見出しにする

            ' Default header colour follows the dark-mode setting; the checks below override it
            ' with blue for 7 and red for 1.
            DataGridView1.Columns(halfLoopNum).HeaderCell.Style.ForeColor = If(DarkMode, Color.White, Color.Black)

            '土日と平日に色を変える
            If halfLoop2 = 7 Then DataGridView1.Columns(halfLoopNum).HeaderCell.Style.ForeColor = Color.Blue
            If halfLoop2 = 1 Then DataGridView1.Columns(halfLoopNum).HeaderCell.Style.ForeColor = Color.Red

        Next

        'ヘッダークリックでのソートをさせない
        For halfLoopNum = 0 To DataGridView1.ColumnCount - 1
            ' Sorting would reorder months and break the row-index-to-month mapping used in
            ' MouseClick.
            DataGridView1.Columns(halfLoopNum).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

    End Sub

    ''' <summary>
    ''' Blanks every cell, then for each month writes day numbers from the column of the 1st onward
    ''' and colours the days found in xmlHoDoc pink.
    ''' </summary>
    Private Sub CalendarDrawSub()

        Dim halfLoopNum As Integer
        Dim halfLoop2 As Integer
        For halfLoopNum = 0 To DataGridView1.Columns.Count - 1

            For halfLoop2 = 0 To DataGridView1.RowCount - 1
                DataGridView1.Item(halfLoopNum, halfLoop2).Value = ""
                DataGridView1.Item(halfLoopNum, halfLoop2).Style.BackColor = Color.Empty

            Next

        Next

        '***** 必要な日付をカレンダーに描く *****
        For halfLoopNum = 0 To 11
            Dim AllDate As Date = CDate(Tonen & "/" & halfLoopNum + 1 & "/" & "1") '各月の１日をゲット
            Dim LastDate As Date = AllDate.AddMonths(1).AddDays(-1) '翌月の１日から一日前にして月末の日付に

            ' For February 2024 the 1st is a Thursday, so Weekday gives 5, top is 4 and bottom is
            ' 4 + 29 - 1 = 32.
            Dim CalendarTop As Integer = Weekday(AllDate, vbSunday) - 1 '各月１日の曜日index
            Dim CalendarBottam As Integer = CalendarTop + LastDate.Day - 1 '同じく月末日付のindex

            DataGridView1.Rows(halfLoopNum).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            Dim halfCounter As Integer = 0

            For halfLoop = CalendarTop To CalendarBottam
                halfCounter += 1
                DataGridView1.Item(halfLoop, halfLoopNum).Value = halfCounter
                ' Day text takes its column header's colour, so the Saturday and Sunday columns
                ' stay blue and red.
                DataGridView1.Item(halfLoop, halfLoopNum).Style.ForeColor = DataGridView1.Columns(halfLoop).HeaderCell.Style.ForeColor

                DataGridView1.Item(halfLoop, halfLoopNum).Style.BackColor = Color.Empty

            Next

            'XMLに登録のある日付を色付け
            For halfLoop = CalendarTop To CalendarBottam
                ' The query below rebuilds the date from the year, month and cell value without
                ' padding, matching the stored yyyy/M/d form.
                Dim xmlHoNode As XmlElement

                '休日@date一致
                xmlHoNode = xmlHoDoc.SelectSingleNode("//休日[@date='" & Tonen & "/" & halfLoopNum + 1 & "/" & DataGridView1.Item(halfLoop, halfLoopNum).Value & "']")

                If xmlHoNode IsNot Nothing Then
                    DataGridView1.Item(halfLoop, halfLoopNum).Style.BackColor = Color.LightPink

                End If

            Next

        Next

    End Sub

    ''' <summary>
    ''' Appends a 休日 element with a yyyy/M/d date attribute and text 1 to xmlHoRoot; it does not
    ''' check for an existing entry, so callers check first.
    ''' </summary>
    Public Sub HolidayElementWriteSub(hizuke As Date)

        '休日の追加
        Dim newElement As Xml.XmlElement = xmlHoDoc.CreateElement("休日")           '新しい要素生成
        Dim newAttr As Xml.XmlAttribute = xmlHoDoc.CreateAttribute("date")         '新しい属性生成
        newAttr.Value = hizuke.ToString("yyyy/M/d")                                '属性に値をセット
        Dim newText As Xml.XmlText = xmlHoDoc.CreateTextNode("1")                  '新しいテキストを生成
        newElement.Attributes.Append(newAttr)                                      '属性をセット
        newElement.AppendChild(newText)                                            '要素にテキスト生成
        xmlHoRoot.AppendChild(newElement)                                          'ルートノードたる「休日ノード」に登録

    End Sub

    ''' <summary>
    ''' A second MouseEnter handler for the same buttons swaps the strip's own tooltips for a
    ''' balloon showing the button's ToolTipText, read by late binding.
    ''' </summary>
    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As EventArgs) Handles tsInitialize.MouseEnter, tsSave.MouseEnter, tsExit.MouseEnter, tsYobiTani.MouseEnter
        ToolStrip1.ShowItemToolTips = False                                                     'フォーム規定のツールチップは消す
        ToolTip2.AutoPopDelay = 5000                                                            'ツールチップ表示時間
        ToolTip2.IsBalloon = True
        ToolTip2.SetToolTip(ToolStrip1, sender.tooltiptext)                                     'ツールチップ表示

    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Once the pointer is off every button, the built-in tooltips are restored and the balloon
        ' text is cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip2.SetToolTip(ToolStrip1, "")
        End If

    End Sub
    Private Sub ToolTip2_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip2.Popup
        ' Every balloon is forced to a fixed 500 by 50 size.
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
