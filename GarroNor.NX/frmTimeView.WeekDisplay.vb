' Builds and redraws a one-week schedule grid with 96 quarter-hour rows, a time-label column at
' each edge and one column per displayed day, and colours the day labels for weekends, holidays
' and today. The navigation buttons and toolbar actions change the start date tFirstDate or open
' dialogs, then call Disp7Sub1. Disp7Sub1 fills the time and date labels, reads each day's entries
' and has DispSchedule7Sub write them into the day columns. DispSchedule7Sub records each cell's
' role in its Tag and wraps long titles through StringSplitSub. The grid must already hold the
' rows from DataGridViewInitSub1 before any display call. Startup helpers load the anniversary,
' holiday-correction and holiday XML documents into form fields and delete old monthly schedule
' folders.
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Xml
Imports LorraRia
Imports LorraRia.BasicFunctionNX
Imports TRZR_Help.NX
Imports VB = Microsoft.VisualBasic
Namespace GarroNor.NX
Partial Public Class frmTimeView
    Inherits System.Windows.Forms.Form

    Private Sub BtnPosSetSub()       ' NEXTボタン等の位置を確定させるサブ
        ' Measures the current strip from BackMBtn.Left to NextMBtn.Right, adds 12 for the six
        ' 2-pixel gaps set below, then centres that width in SplitContainer2. Example: a container
        ' with Left 0 and Width 800 and a measured span of 388 gives (800 - 400) / 2 = 200.
        Dim CenterPos As Integer = CInt(SplitContainer2.Left + (SplitContainer2.Width - (NextMBtn.Right - BackMBtn.Left + 12)) / 2)
        ' A container narrower than the strip gives a negative offset, which is clamped to 0.
        BackMBtn.Left = CInt(IIf(CenterPos >= 0, CenterPos, 0))
        ' Each following button is placed 2 pixels to the right of its neighbour, so this order
        ' sets the on-screen order from month-back to month-forward.
        BackWBtn.Left = BackMBtn.Right + 2
        BackDBtn.Left = BackWBtn.Right + 2
        HomeBtn.Left = BackDBtn.Right + 2
        NextDBtn.Left = HomeBtn.Right + 2
        NextWBtn.Left = NextDBtn.Right + 2
        NextMBtn.Left = NextWBtn.Right + 2
    End Sub
    ' 2018/03/13 start  コード整理のため変数の置き換え
    Private Sub oldDataDeleteSub()          ' 古いスケジュールファイルを削除
        ' The cutoff is the year and month deleteTukiSu months before today, written as a
        ' six-digit yyyyMM string.
        Dim dt As Date = Today
        dt = dt.AddMonths(-deleteTukiSu)
        Dim TukiNendo As String
        TukiNendo = dt.ToString("yyyyMM")

        ' Only subfolders with numeric names are considered. Names are compared to the cutoff as
        ' strings, so same-length yyyyMM names compare in date order. A folder equal to the cutoff
        ' month is also deleted, together with everything inside it.
        If IO.Directory.Exists(MySchedulePath) = True Then
            For Each VARdeleteFileName As String In IO.Directory.GetDirectories(MySchedulePath)
                If IsNumeric(IO.Path.GetFileName(VARdeleteFileName)) = True Then
                    If IO.Path.GetFileName(VARdeleteFileName) <= TukiNendo Then
                        IO.Directory.Delete(VARdeleteFileName, True)
                    End If
                End If
            Next
        End If

    End Sub
    ''' <summary>
    ''' xmlKiDoc is replaced by a fresh document on every call, so when the file is absent the cache
    ''' is an empty document with no root element rather than older data.
    ''' </summary>
    Public Sub KinenbiFileInitializeSub()           ''記念日ファイルがある場合はデータを書き込む処理(キャッシュ)

        xmlKiDoc = New XmlDocument
        If IO.File.Exists(kinenbiXmlFile) = True Then
            ' The file is decoded with the Shift_JIS reader, because XmlDocument.Load takes text
            ' from a TextReader as already decoded.
            Dim sr As New IO.StreamReader(kinenbiXmlFile, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
            Try
                xmlKiDoc.Load(sr)
            Catch ex As Exception
                MsgBox("記念日XMLファィルが壊れているようです。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxSetForeground, Nothing)
                ' Exit Sub inside Try still runs the Finally block, so the reader is closed on
                ' both the success path and the failure path.
                Exit Sub
            Finally
                sr.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Follows the same pattern as KinenbiFileInitializeSub for the holiday-correction file: a new
    ''' xmlHoseiDoc on each call, left empty when the file is missing.
    ''' </summary>
    Public Sub hoseiDocInitializeSub()              ' 祝日補正ファイルの読み込み
        xmlHoseiDoc = New XmlDocument   ' xmlHoDocでもいいのですが、祝日は異なるデータもあるかもしれないので・・

        If IO.File.Exists(hoseiXmlFile) = True Then

            ' The Using block disposes the reader even when the Catch leaves through Exit Sub.
            Using sr As New IO.StreamReader(hoseiXmlFile, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
                Try
                    xmlHoseiDoc.Load(sr)

                Catch ex As Exception
                    MsgBox("祝日の補正用XMLファイルが壊れています。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, Nothing)
                    Exit Sub
                Finally
                    sr.Close()
                End Try
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Unlike the two loaders above, a missing holiday file is first created as a skeleton with an
    ''' empty 休日Root element, so the load below has a file to read once that save succeeds.
    ''' </summary>
    Private Sub holidayFileInitializeSub()
        xmlHoDoc = New XmlDocument
        If IO.File.Exists(holidayXmlFile) = False Then
            ' Only XmlException is caught here, so other failures while saving the skeleton
            ' propagate to the caller.
            Try
                xmlHoDoc.LoadXml("<?xml version='1.0' encoding='shift_jis'?><休日Root></休日Root>")
                xmlHoDoc.Save(holidayXmlFile)
            Catch xmlex As XmlException

                MsgBox("休日XMlファイルの初期化の際にエラーが発生しました。" & vbCrLf & xmlex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground, Nothing)

                Exit Sub
            End Try
        End If
        Using sr As New IO.StreamReader(holidayXmlFile, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
            Try
                ' xmlHoRoot is assigned only after a successful load; after a parse error it keeps
                ' its previous value.
                xmlHoDoc.Load(sr)
                xmlHoRoot = xmlHoDoc.DocumentElement
            Catch ex As Exception
                MsgBox("休日XMLファィルが壊れているようです。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxSetForeground, Nothing)
                Exit Sub
            Finally
                sr.Close()
            End Try
        End Using
    End Sub
    ' 2018/03/13 end
    Public Sub DataGridViewInitSub1()
        ' Sets the grid's fixed appearance and rebuilds its rows. Rows.Clear discards any schedule
        ' already shown, so the grid stays blank until a display routine fills it again.
        DataGridView1.RowHeadersVisible = False
        DataGridView1.ColumnHeadersVisible = False
        For ii As Integer = 0 To DataGridView1.Columns.Count - 1
            DataGridView1.Columns(ii).HeaderText = ""
            DataGridView1.ColumnHeadersDefaultCellStyle.BackColor = BaseLightColor
        Next
        DataGridViewCommonSub(DataGridView1)
        DataGridView1.ReadOnly = True
        DataGridView1.ScrollBars = ScrollBars.Vertical
        DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single
        DataGridView1.ShowCellToolTips = False
        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
        ' RowTemplate.Height affects only rows added afterwards, which is why it is set before
        ' Rows.Add. DataGridViewInitSub2 sets the height on existing rows directly.
        DataGridView1.RowTemplate.Height = timeViewLineHeight
        DataGridView1.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.NotSet
        DataGridView1.RowsDefaultCellStyle.Font = New Font(fontName, fontSize)

        DataGridView1.Rows.Clear()
        ' The 96 rows give one row per quarter hour over 24 hours. TimeEditSub and the striping
        ' loop below both index rows up to 95.
        DataGridView1.Rows.Add(96)
        ' DataGridViewの行列設定 ここまで
        DataGridView1.Columns(0).Width = 40   ' 時
        DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(DataGridView1.Columns.Count - 1).Width = 40   ' 時
        DataGridView1.Columns(DataGridView1.Columns.Count - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' 行の色
        DataGridView1.RowsDefaultCellStyle.BackColor = If(DarkMode, BaseMiddleColor2, Color.White)

        ' Shades alternate hours: each step of 8 rows covers two hours and greys the second hour's
        ' four rows. For example, ii = 0 greys rows 4-7 (01:00-01:45), and the last pass, ii = 88,
        ' greys rows 92-95.
        For ii As Integer = 0 To DataGridView1.RowCount - 4 Step 8             '１行おきに背景色を設定
            DataGridView1.Rows(ii + 4).DefaultCellStyle.BackColor = Color.LightGray       ' 行の背景色
            DataGridView1.Rows(ii + 5).DefaultCellStyle.BackColor = Color.LightGray       ' 行の背景色
            DataGridView1.Rows(ii + 6).DefaultCellStyle.BackColor = Color.LightGray       ' 行の背景色
            DataGridView1.Rows(ii + 7).DefaultCellStyle.BackColor = Color.LightGray       ' 行の背景色
        Next

        DataGridView1.Columns(0).DefaultCellStyle.ForeColor = Color.White
        DataGridView1.Columns(11).DefaultCellStyle.ForeColor = Color.White
        DataGridView1.MultiSelect = True
        DataGridView1.SelectionMode = DataGridViewSelectionMode.CellSelect
    End Sub
    ''' <summary>
    ''' Row heights are reapplied to every existing row, because RowTemplate does not affect rows
    ''' already added.
    ''' </summary>
    Public Sub DataGridViewInitSub2()    ' 追加処理を行う。（透明な列を作るなど）
        For ii As Integer = 0 To DataGridView1.Rows.Count - 1
            DataGridView1.Rows(ii).Height = timeViewLineHeight
        Next
        ' Day columns 1 to timeviewCols are shown, and the columns between them and the last time
        ' column are hidden. For example, with 12 columns and timeviewCols 7, columns 1-7 show,
        ' columns 8-10 hide, and column 11 keeps its time labels.
        For ii As Integer = 1 To timeviewCols
            DataGridView1.Columns(ii).Visible = True
            DataGridView1.Columns(ii).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        Next
        For ii As Integer = timeviewCols + 1 To DataGridView1.Columns.Count - 2
            DataGridView1.Columns(ii).Visible = False
        Next
    End Sub
    ''' <summary>
    ''' Scroll = 1 keeps the user's current scroll position across the redraw; any other value
    ''' scrolls back to the row stored in FirstRowIdx by an earlier call.
    ''' </summary>
    Public Sub Disp7Sub1(Scroll As Integer)      ' スケジュールを表示するサブ(1週間)
        Disp7WithoutCalendarSub(Scroll)                        ' カレンダー描画以外の部分を先に処理する
        SmallCalendarDispSub()          ' カレンダーの表示処理を行う
    End Sub

    Private Sub Disp7WithoutCalendarSub(Scroll As Integer)   'カレンダー描画以外の部分
        ' FirstRowIdx is captured before the cells are rewritten and is restored as the last step.
        If Scroll = 1 Then FirstRowIdx = DataGridView1.FirstDisplayedScrollingRowIndex
        DataGridView1.ClearSelection()

        Togetu = tFirstDate.ToString("yyyy/MM")
        TimeEditSub()     ' 時間の編集
        DateEditSub()     ' 日付の編集
        ' Must run after DateEditSub, which sets every label's background first; YasumiColorSetSub
        ' then recolours only the holiday labels that are not today.
        YasumiColorSetSub() ' 土日祝の色設定
        ' スケジュールの表示処理をする
        YoteiFileReadSub(0, timeviewCols - 1)
        KinenFileReadSub(0, timeviewCols - 1)
        For ii As Integer = 0 To timeviewCols - 1
            DispSchedule7Sub(ii)
        Next
        DispMiteiSchedule7Sub()
        DataGridView1.FirstDisplayedScrollingRowIndex = FirstRowIdx
    End Sub

    ''' <summary>
    ''' Writes four rows per hour: the full HH:00 on the hour and the bare minutes 15, 30 and 45 on
    ''' the other rows. For example, hh = 9 fills rows 36-39 with 09:00, 15, 30 and 45.
    ''' </summary>
    Private Sub TimeEditSub()
        Dim hh As Integer = 0
        Do
            DataGridView1.Item(0, hh * 4).Value = hh.ToString("00") & ":00"
            DataGridView1.Item(0, hh * 4 + 1).Value = "15"
            DataGridView1.Item(0, hh * 4 + 2).Value = "30"
            DataGridView1.Item(0, hh * 4 + 3).Value = "45"
            hh = hh + 1
        Loop Until hh > 23

        For rowidx As Integer = 0 To DataGridView1.RowCount - 1
            ' The right-hand time column mirrors column 0 row by row. Both columns get a per-cell
            ' Arial 9 font that overrides the grid's row font.
            DataGridView1.Item(DataGridView1.Columns.Count - 1, rowidx).Value = DataGridView1.Item(0, rowidx).Value
            DataGridView1.Item(0, rowidx).Style.Font = New Font("Arial", 9)
            DataGridView1.Item(DataGridView1.Columns.Count - 1, rowidx).Style.Font = New Font("Arial", 9)
        Next

    End Sub

    ''' <summary>
    ''' The labels take their dates from yyyymmdd(0, ii), so they reflect whatever start date was
    ''' set before this call. The weekday uses the current culture's abbreviated day name.
    ''' </summary>
    Private Sub DateEditSub()
        For ii As Integer = 0 To timeviewCols - 1
            DateLbl(ii).Text = yyyymmdd(0, ii).ToString("M/d") & "(" & yyyymmdd(0, ii).ToString("ddd") & ")"
            Select Case yyyymmdd(0, ii).DayOfWeek
                Case DayOfWeek.Sunday
                    DateLbl(ii).ForeColor = Color.Red
                Case DayOfWeek.Saturday
                    DateLbl(ii).ForeColor = Color.Blue
                Case Else
                    DateLbl(ii).ForeColor = Color.Black
            End Select
            ' Equality with Today compares the full DateTime value. The LightSeaGreen background
            ' is later read by YasumiColorSetSub as the marker for today.
            DateLbl(ii).BackColor = If(yyyymmdd(0, ii) = Today, Color.LightSeaGreen, Color.LightGray)
        Next
    End Sub

    ''' <summary>
    ''' A YasumiFunc result of 1 marks a holiday, and the LightSeaGreen check keeps today's
    ''' highlight from being replaced by pink.
    ''' </summary>
    Private Sub YasumiColorSetSub()
        For ii As Integer = 0 To timeviewCols - 1
            If YasumiFunc(yyyymmdd(0, ii)) = 1 Then
                If DateLbl(ii).BackColor <> Color.LightSeaGreen Then
                    DateLbl(ii).BackColor = Color.LightPink
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Redraws day column ii + 1 from scratch. Every cell is first reset to Tag 000000 and blank
    ''' text. Each entry then marks its rows with a six-character Tag: two digits for the entry
    ''' number kk + 1, one overlap digit (0 if the cell was free, 1 if an earlier entry already
    ''' claimed it), one position digit (1 first row, 2 middle, 3 last, 4 single row) and two colour
    ''' digits from sColorTbl.
    ''' </summary>
    Private Sub DispSchedule7Sub(ii As Integer)
        ' スケジュール表示処理
        Dim hh As Integer
        Dim scheduleKeta As Integer
        Dim kekkaRow2 As Integer
        Dim timerowStart As Integer
        Dim timerowEnd As Integer
        Dim jj As Integer
        Dim kekkaCol1 As Integer
        Dim kekkaCol2 As Integer


        For jj = 0 To DataGridView1.RowCount - 1
            DataGridView1(ii + 1, jj).Tag = "000000"
            DataGridView1(ii + 1, jj).Value = ""
            DataGridView1(ii + 1, jj).Style.Font = New Font(DataGridView1.RowsDefaultCellStyle.Font, FontStyle.Regular)
        Next
        ' The returned count bounds the loop below, which reads that many slots from sTimeTbl,
        ' sTimeTbl2, sTitleTbl, sColorTbl and sKanryoFlagTbl.
        scheduleKeta = ScheduleExtendFunction(scheduleData(0, ii))

        WidthBtn(ii).BackColor = If(scheduleKeta = 0, Color.Transparent, Color.PaleGreen)
        ' Text may use the column width minus 5 pixels before it wraps to the next row.
        kekkaCol2 = DataGridView1.Columns(ii + 1).Width - 5   ' スケジュール幅調整 default:25
        For kk As Integer = 0 To scheduleKeta - 1

            ' Slots with an empty start are skipped. Start and end are row indices, so 36 to 39
            ' means the four quarter hours 09:00-09:45.
            If sTimeTbl(kk) <> "" Then
                timerowStart = CInt(sTimeTbl(kk))
                timerowEnd = CInt(sTimeTbl2(kk))
                ' Example of the codes: entry kk = 2 with colour 5 spanning free rows 36-39 tags
                ' row 36 as 030105, rows 37-38 as 030205 and row 39 as 030305. A row already held
                ' by another entry gets 1 as its third digit, such as 031205, and the later
                ' entry's number replaces the earlier one.
                If timerowStart = timerowEnd Then
                    If DataGridView1(ii + 1, timerowStart).Tag.Substring(0, 2) = "00" Then
                        DataGridView1(ii + 1, timerowStart).Tag = (kk + 1).ToString("00") & "04"
                    Else
                        DataGridView1(ii + 1, timerowStart).Tag = (kk + 1).ToString("00") & "14"
                    End If
                    DataGridView1(ii + 1, timerowStart).Tag = DataGridView1(ii + 1, timerowStart).Tag & sColorTbl(kk).ToString("00")
                    ' A single-row entry shows its whole title in that one cell without wrapping.
                    DataGridView1(ii + 1, timerowStart).Value = sTitleTbl(kk)
                    If DarkMode = True Then DataGridView1(ii + 1, timerowStart).Style.ForeColor = Color.Black
                    KanryoStrikeoutSetSub(DataGridView1, ii + 1, timerowStart, sKanryoFlagTbl(kk))

                Else
                    If DataGridView1(ii + 1, timerowStart).Tag.Substring(0, 2) = "00" Then
                        DataGridView1(ii + 1, timerowStart).Tag = (kk + 1).ToString("00") & "01"
                    Else
                        DataGridView1(ii + 1, timerowStart).Tag = (kk + 1).ToString("00") & "11"
                    End If
                    DataGridView1(ii + 1, timerowStart).Tag = DataGridView1(ii + 1, timerowStart).Tag & sColorTbl(kk).ToString("00")
                    For jj = timerowStart + 1 To timerowEnd - 1
                        If DataGridView1(ii + 1, jj).Tag.Substring(0, 2) = "00" Then
                            DataGridView1(ii + 1, jj).Tag = (kk + 1).ToString("00") & "02"
                        Else
                            DataGridView1(ii + 1, jj).Tag = (kk + 1).ToString("00") & "12"
                        End If
                        DataGridView1(ii + 1, jj).Tag = DataGridView1(ii + 1, jj).Tag & sColorTbl(kk).ToString("00")

                    Next
                    If DataGridView1(ii + 1, timerowEnd).Tag.Substring(0, 2) = "00" Then
                        DataGridView1(ii + 1, timerowEnd).Tag = (kk + 1).ToString("00") & "03"
                    Else
                        DataGridView1(ii + 1, timerowEnd).Tag = (kk + 1).ToString("00") & "13"
                    End If
                    DataGridView1(ii + 1, timerowEnd).Tag = DataGridView1(ii + 1, timerowEnd).Tag & sColorTbl(kk).ToString("00")

                    ' ReDim without Preserve gives one empty slot per covered row; for example,
                    ' rows 36-39 give four slots. StringSplitSub fills these slots with
                    ' width-fitted pieces of the trimmed title.
                    ReDim stringTbl(timerowEnd - timerowStart)
                    StringSplitSub(kekkaCol2, Trim(sTitleTbl(kk)))

                    For hh = 0 To stringTbl.GetUpperBound(0)
                        ' Empty slots leave their rows blank, so a short title occupies only the
                        ' top rows of its block. These writes replace any text that an earlier
                        ' overlapping entry put there.
                        If stringTbl(hh) <> "" Then
                            DataGridView1(ii + 1, timerowStart + hh).Value = stringTbl(hh)
                            If DarkMode = True Then DataGridView1(ii + 1, timerowStart + hh).Style.ForeColor = Color.Black
                            KanryoStrikeoutSetSub(DataGridView1, ii + 1, timerowStart + hh, sKanryoFlagTbl(kk))
                        End If
                    Next
                End If

            End If

        Next
        ' Invalidate makes the grid repaint with the new values and Tags.
        DataGridView1.Invalidate()
    End Sub
    ''' <summary>
    ''' Wraps strData into stringTbl by pixel width. Each character is measured alone in the
    ''' fontName/fontSize font, the same font the grid's rows use, and its floored width is added to
    ''' the running line. When the next character would push the line past colWidth, the line so far
    ''' is stored and a new one is started.
    ''' </summary>
    Private Sub StringSplitSub(colWidth As Integer, strData As String)
        Dim g As Graphics
        g = DataGridView1.CreateGraphics
        Dim f As Font
        f = New Font(fontName, fontSize)
        Dim sf As StringFormat
        sf = New StringFormat(StringFormat.GenericDefault)
        ' The single range 0-1 selects the one character passed to MeasureCharacterRanges on each
        ' pass, and the 100x100 box is the layout area for that glyph.
        Dim ranges() As CharacterRange = {New CharacterRange(0, 1)}
        sf.SetMeasurableCharacterRanges(ranges)
        Dim lineWidth As Integer = 0
        Dim sb As StringBuilder = New StringBuilder
        Dim counterstr As Integer = 0
        For ii As Integer = 0 To Len(strData) - 1
            Dim s As String = strData.Substring(ii, 1)
            Dim regions As Region() = g.MeasureCharacterRanges(s, f, New RectangleF(0, 0, 100, 100), sf)
            ' If the first character is already wider than colWidth, an empty piece is stored in
            ' slot 0, and DispSchedule7Sub leaves that row blank.
            If lineWidth + Math.Floor(regions(0).GetBounds(g).Width) > colWidth Then
                stringTbl(counterstr) = sb.ToString
                counterstr += 1
                sb.Remove(0, sb.ToString.Length)
                lineWidth = 0
                ' When the next slot is the last one, everything from the current character onward
                ' goes into it and the loop stops, so overflow text is kept but may exceed the
                ' column. Example with 8-pixel characters and colWidth 20: ABCDEF with three slots
                ' gives AB, CD and EF; with two slots it gives AB and CDEF.
                If counterstr = stringTbl.GetUpperBound(0) Then
                    ' Mid is 1-based, so ii + 1 starts at the current character, which has not yet
                    ' been appended.
                    stringTbl(counterstr) = Mid(strData, ii + 1)
                    Exit For
                End If
            End If
            lineWidth = CInt(lineWidth + Math.Floor(regions(0).GetBounds(g).Width))
            sb.Append(s)
        Next
        ' The final partial line goes into the current slot. After an early exit the buffer is
        ' already empty, so the last slot keeps its remainder.
        If sb.ToString <> "" Then
            stringTbl(counterstr) = sb.ToString
        End If

        sb = Nothing
        sf.Dispose()
        f.Dispose()
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Shows a hand cursor while the pointer is over the listed toolbar items; the companion
    ''' handler below restores the default cursor when the pointer leaves.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) _
          Handles tsExit.MouseEnter, tsHoliday.MouseEnter, tsTool.MouseEnter,
             tsHelp.MouseEnter, tsUpdate.MouseEnter, tsShortCut.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) _
            Handles tsExit.MouseLeave, tsHoliday.MouseLeave, tsTool.MouseLeave,
             tsHelp.MouseLeave, tsUpdate.MouseLeave, tsShortCut.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Dispatches on the clicked item's Name, so renaming an item in the designer drops its action.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
     Handles ToolStrip1.ItemClicked  ' ItemClickedイベントハンドラ
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()

            Case "tsHoliday"
                ' The holiday dialog is modal; after it closes, the week is redrawn with Scroll 1,
                ' which keeps the current scroll position.
                fmHolidayMain = New frmHolidayMain
                fmHolidayMain.ShowDialog()
                fmHolidayMain.Dispose()
                Disp7Sub1(1)
            Case "tsTool"
                Dim fmConfig As New frmConfiguration()
                ' クリックされた位置にフォームを表示する処理
                Dim cpos As Point = Cursor.Position
                fmConfig.LocationXLink = cpos.X
                fmConfig.LocationYLink = cpos.Y
                fmConfig.ShowDialog()
                fmConfig.Dispose()

            Case "tsUpdate"
                ' Clears per-cell background colours in every column between the two time columns,
                ' including hidden ones, so the row and default colours show again. Disp7Sub1(0)
                ' then redraws and scrolls to the row already stored in FirstRowIdx instead of
                ' capturing the current one.
                For ii As Integer = 1 To DataGridView1.Columns.Count - 2
                    For jj As Integer = 0 To DataGridView1.Rows.Count - 1
                        DataGridView1(ii, jj).Style.BackColor = Color.Empty
                    Next
                Next
                Disp7Sub1(0)
                MsgBox("スケジュールを描画し直しました", MsgBoxStyle.Information, "徒然Diary.NX")

            Case "tsShortCut"
                If MsgBox("徒然マイスケジュールのショートカットをデスクトップ上に作成してもいいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.Yes Then
                    ' WScript.Shell is created through late binding, so objWsh and shortC are
                    ' untyped Object variables whose members are resolved at run time; this relies
                    ' on Option Strict being Off.
                    Dim objWsh
                    objWsh = CreateObject("WScript.Shell")

                    'ショートカットを置く場所
                    'この場所はデスクトップ
                    Dim desktopDir = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)

                    'ショートカット作成オブジェクト
                    Dim shortC
                    shortC = objWsh.CreateShortcut(desktopDir & "\徒然マイスケジュールへのショートカット.lnk")

                    'ショートカットのターゲットとするプログラムファイル
                    shortC.targetpath = Application.StartupPath & "\GarroNor.NX.exe"

                    '説明
                    shortC.description = "徒然マイスケジュールへのショートカット"

                    'アイコン
                    shortC.iconlocation = Application.StartupPath & "\GarroNor.NX.exe"

                    '作業フォルダー
                    shortC.workingdirectory = desktopDir

                    'ショートカットを作成・保存
                    shortC.save()

                    MsgBox("ショートカットを作成しました", MsgBoxStyle.Information, "徒然Diary.NX")
                End If
            Case "tsHelp"
                ' Help opens non-modally, owned by this form, at the page anchor given in
                ' cmdLinkAddress.
                Dim f As New frmHelp
                f.cmdLinkAddress = "Hojo.htm#0035"
                f.Show(Me)
        End Select
    End Sub

    ''' <summary>
    ''' Shared handler for all seven navigation buttons, chosen by the sender's Name. AddMonths
    ''' keeps the day of the month where possible and otherwise uses the target month's last day;
    ''' for example, day 31 moved into a 30-day month becomes day 30.
    ''' </summary>
    Private Sub HomeBtn_Click(sender As Object, e As EventArgs) Handles HomeBtn.Click, NextDBtn.Click, BackDBtn.Click, NextWBtn.Click, BackWBtn.Click, NextMBtn.Click, BackMBtn.Click
        Select Case DirectCast(sender, Button).Name
            Case "HomeBtn"
                tFirstDate = Today
            Case "NextDBtn"
                tFirstDate = tFirstDate.AddDays(1)
            Case "BackDBtn"
                tFirstDate = tFirstDate.AddDays(-1)
            Case "NextWBtn"
                tFirstDate = tFirstDate.AddDays(7)
            Case "BackWBtn"
                tFirstDate = tFirstDate.AddDays(-7)
            Case "NextMBtn"
                tFirstDate = tFirstDate.AddMonths(1)
            Case "BackMBtn"
                tFirstDate = tFirstDate.AddMonths(-1)
        End Select

        ' The date and column-width setup runs before Disp7Sub1, which redraws with Scroll 1 to
        ' keep the vertical position.
        Date7InitSub()                      ' 日付の初期化と表示処理
        TodayColExpandSub()                 ' 今日の表示幅を広くする処理
        BtnAndMiteiColWidthSub()
        Disp7Sub1(1)     ' 今日の日付を1列目に持ってきて、スケジュールの表示処理をする

    End Sub

    Private Sub DataGridView1_MouseDown(sender As Object, e As MouseEventArgs) Handles DataGridView1.MouseDown
        Dim ht As DataGridView.HitTestInfo = DataGridView1.HitTest(e.X, e.Y)
        ' Shift or Ctrl held alone cancels the click with a message and hides TextBox1. The
        ' comparisons are exact, so Shift and Ctrl held together match neither check.
        If Control.ModifierKeys = Keys.Shift Then
            MsgBox("この段階でShiftキーは無効です")
            If TextBox1.Visible = True Then TextBox1.Visible = False
            Return
        End If
        If Control.ModifierKeys = Keys.Control Then
            MsgBox("この段階でCTRLキーは無効です")
            If TextBox1.Visible = True Then TextBox1.Visible = False
            Return
        End If

    End Sub


End Class
End Namespace
