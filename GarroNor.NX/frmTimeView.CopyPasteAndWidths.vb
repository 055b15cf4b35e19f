' Copies, cuts and pastes schedule entries through the clipboard as tab-separated text, marks
' holidays on two calendar grids, and sizes the day columns of DataGridView1. The width buttons
' and the TableLayoutPanel1 columns follow those sizes. A width click changes the column fill
' weights, copies the resulting widths to the buttons and panel, then redraws. A file watcher on
' the schedule folder calls SendMessageSub when .dat files change.
Imports LorraRia
Namespace GarroNor.NX

Partial Public Class frmTimeView
    Inherits System.Windows.Forms.Form

#Region "コピー、切り取り、貼り付けサブルーチン定義"

    Public Sub csPasteEngineSub(yyyymmddw As DateTime, Mitei As Boolean)
        Dim Data As String = ClipboardGetText()

        If Data = "" Then Exit Sub
        ' Text from csCopySub starts with this marker; ReDim Preserve pads or cuts the array to
        ' seven elements so indexes 1 to 6 below always exist.
        If Microsoft.VisualBasic.Left(Data, 4) = "?*%" & vbTab Then
            Dim data2() As String = Split(Data, vbTab)
            ReDim Preserve data2(6)
            ' When Mitei is True, both time fields and field 5 are cleared before adding.
            If Mitei Then
                data2(1) = ""
                data2(2) = ""
                data2(5) = ""
            End If
            ScheduleAddSub(yyyymmddw, data2(1), data2(2), data2(3),
                            CInt(data2(4)), data2(5), CInt(data2(6)))
        Else
            ' Any other text becomes a title with tabs and line breaks removed; "Meet" CR LF "Bob"
            ' gives "MeetBob".
            Dim title As String = Data.Replace(vbTab, "").Replace(vbCr & vbLf, "").Replace(vbCr, "").Replace(vbLf, "")
            ScheduleAddSub(yyyymmddw, "", "", title,
                            0, "", 0)
        End If
    End Sub

    Public Sub kanryoTextSetSub(ByVal dgvCell As DataGridViewCell, ByRef csKanryo As ToolStripMenuItem)
        'Edit「右クリック時完了データリセットをできるように修正」追加「未定追加方法見直し」
        'Edit「完了とリセットの処理を一本化」Start.
        If Not (dgvCell.Style.Font Is Nothing) AndAlso dgvCell.Style.Font.Strikeout Then
            csKanryo.Text = "完了をリセット"
        Else
            csKanryo.Text = "完了"
        End If
        'Edit「完了とリセットの処理を一本化」End.
    End Sub

    Public Sub csCopySub(yyyymmddw As DateTime, rowIdx As Integer, span As Integer)
        ScheduleExtendFunction(YoteiReadFunction(yyyymmddw))
        ' IIf evaluates both branches, so sTimeTbl(rowIdx) is read even when span is nonzero; a
        ' nonzero span stores empty times.
        Dim sTime1 As String = IIf(span = 0, sTimeTbl(rowIdx), "")
        ' Copied fields are marker, time, time, title, color, an empty field and flag, matching
        ' the indexes csPasteEngineSub reads.
        Dim sTime2 As String = IIf(span = 0, sTimeTbl2(rowIdx), "")
        'Edit「１予定を２行分に表示する修正」Start.
        Clipboard.SetDataObject("?*%" & vbTab & sTime1 & vbTab & sTime2 & vbTab & sTitleTbl(rowIdx) & vbTab & sColorTbl(rowIdx) & vbTab _
                                & vbTab & sKanryoFlagTbl(rowIdx), False)
        'Edit「１予定を２行分に表示する修正」End.
    End Sub

    Public Sub csCutSub(yyyymmddw As DateTime, rowIdx As Integer, span As Integer)
        ' The copy must run first so it reads the entry before ScheduleDeleteSub removes it.
        csCopySub(yyyymmddw, rowIdx, span)
        ScheduleDeleteSub(yyyymmddw, rowIdx)
    End Sub
#End Region

    Private Sub DataGridView4_5_CellPainting(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) _
                Handles DataGridView4.CellPainting, _
                        DataGridView5.CellPainting
        ' RowIndex > 0 leaves the header and the first row to default painting.
        If (e.ColumnIndex >= 0) And (e.RowIndex > 0) Then
            'Paint the background, borders and content of the cell.
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)

            Dim ymIdx As Integer = If(sender Is DataGridView4, 1, 2)
            ' Seven cells per row counted from row 1; row 2, column 3 gives day index 10.
            Dim Idx As Integer = (e.RowIndex - 1) * 7 + e.ColumnIndex
            If YasumiFunc(yyyymmdd(ymIdx, Idx)) = 1 Then
                ' The circle is placed on a fixed 22 by 18 pixel cell pitch, not on e.CellBounds.
                e.Graphics.DrawEllipse(Pens.Pink, e.ColumnIndex * 22, e.RowIndex * 18, 17, 17)
            End If
            e.Handled = True

        End If
    End Sub

    Public Sub WidthBtnInitSub1()
        WidthBtn(0) = WidthBtn1
        WidthBtn(1) = WidthBtn2
        WidthBtn(2) = WidthBtn3
        WidthBtn(3) = WidthBtn4
        WidthBtn(4) = WidthBtn5
        WidthBtn(5) = WidthBtn6
        WidthBtn(6) = WidthBtn7
        WidthBtn(7) = WidthBtn8
        WidthBtn(8) = WidthBtn9
        WidthBtn(9) = WidthBtn10
        For i = 0 To 9
            ' Buttons start hidden at zero width; WidthBtnInitSub2 shows them and
            ' BtnAndMiteiColWidthSub sets their widths.
            WidthBtn(i).Width = 0
            WidthBtn(i).Visible = False
            WidthBtn(i).Margin = New Padding(1, 0, 0, 0)
            WidthBtn(i).AutoSize = False
            WidthBtn(i).DisplayStyle = ToolStripItemDisplayStyle.Image 'テキスト非表示
            WidthBtn(i).ImageScaling = ToolStripItemImageScaling.None 'イメージサイズ調整なし
            WidthBtn(i).Text = ""
            WidthBtn(i).Font = New Font("メイリオ", 9)
            WidthBtn(i).BackgroundImage = My.Resources.ボタン背景1png
            WidthBtn(i).BackgroundImageLayout = ImageLayout.Stretch
            WidthBtn(i).Image = My.Resources.列幅png
            AddHandler WidthBtn(i).Click, AddressOf WidthBtn_Click
            AddHandler WidthBtn(i).MouseEnter, AddressOf WidthBtn_MouseEnter
            AddHandler WidthBtn(i).MouseLeave, AddressOf WidthBtn_MouseLeave
        Next i
    End Sub

    Public Sub WidthBtnInitSub2()
        ' 時間軸表示可能項目数によって表示
        For i = 0 To timeviewCols - 1
            ' timeviewCols must not exceed 10, the size of WidthBtn.
            WidthBtn(i).Visible = True
        Next i
        For i = timeviewCols To WidthBtn.GetUpperBound(0)
            WidthBtn(i).Visible = False
        Next i
    End Sub

    Private Sub WidthBtn_MouseEnter(sender As Object, e As System.EventArgs)
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub WidthBtn_MouseLeave(sender As Object, e As System.EventArgs)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub WidthBtn_Click(sender As Object, e As System.EventArgs)
        ' The button's position in WidthBtn picks the grid column. Column 0 of DataGridView1
        ' is not a day column, so WidthBtn1 maps to column 1.
        Dim Idx As Integer = Array.IndexOf(WidthBtn, sender) + 1
        ' A sender not in the array gives IndexOf -1 and Idx 0, so every day column drops to
        ' weight 28; widths are copied to the buttons and panel only after the weights change.
        ColExpandEngineSub(Idx)
        BtnAndMiteiColWidthSub()
        Disp7Sub1(1)
    End Sub

#Region "土曜・日曜・休日のTimeVIEW 幅拡張サブルーチン"

    Public Sub TodayColExpandSub()
        Me.SuspendLayout()
        For i = 0 To timeviewCols - 1
            ' Today's column weighs 250 against 100; with 7 day columns it takes 250/850, about
            ' 29% of the fill width.
            DataGridView1.Columns(i + 1).FillWeight = If(yyyymmdd(0, i) = Today, 250, 100)
        Next i
        Me.ResumeLayout()
    End Sub

    Public Sub BtnAndMiteiColWidthSub()
        For i = 0 To timeviewCols - 1
            WidthBtn(i).Width = DataGridView1.Columns(i + 1).Width
        Next i
        TableLayoutPanel1.SuspendLayout()
        ' Panel columns 0 and 11 match the grid's leading column, so panel columns 1 to 10 line up
        ' over the day columns; the panel needs at least 12 column styles.
        TableLayoutPanel1.ColumnStyles(0).Width = DataGridView1.Columns(0).Width
        TableLayoutPanel1.ColumnStyles.Item(11).Width = DataGridView1.Columns(0).Width
        For i = 0 To timeviewCols - 1
            TableLayoutPanel1.ColumnStyles(i + 1).SizeType = SizeType.Absolute
            TableLayoutPanel1.ColumnStyles.Item(i + 1).Width = DataGridView1.Columns(i + 1).Width
        Next i
        For j = timeviewCols To 9
            'メインテーブル列幅2段目コントローラーの設定
            TableLayoutPanel1.ColumnStyles(j + 1).SizeType = SizeType.Absolute
            TableLayoutPanel1.ColumnStyles.Item(j + 1).Width = 0
        Next j
        TableLayoutPanel1.ResumeLayout()
    End Sub

    Private Sub ColExpandEngineSub(Idx As Integer)
        For i = 1 To timeviewCols
            ' The chosen column gets 100 and the rest 28; with 7 day columns it takes 100/268,
            ' about 37% of the width.
            DataGridView1.Columns(i).FillWeight = IIf(i = Idx, 100, 28)
        Next i
    End Sub
#End Region


#Region "FileWatcher 再設定処理 frmMainFormClosing で停止処理行うこと"

    Public Sub FileSystemWatchStartSub2()
        ' A stored "0" turns watching off; the string is compared with 0 numerically.
        If GetSetting("TALNOREL_Diary.NP", "StartUp", "ScheduleSoft", "0") = 0 Then Exit Sub
        ' Creates at most one watcher, and only for an existing folder; the stop routine resets it
        ' to Nothing so it can start again.
        If FileSystemWatcher2 Is Nothing AndAlso
           MySchedulePath <> "" AndAlso
           System.IO.Directory.Exists(MySchedulePath) Then
            FileSystemWatcher2 = New IO.FileSystemWatcher
            FileSystemWatcher2.Path = MySchedulePath
            FileSystemWatcher2.IncludeSubdirectories = True
            FileSystemWatcher2.Filter = "*.dat"
            FileSystemWatcher2.NotifyFilter = IO.NotifyFilters.FileName Or IO.NotifyFilters.LastWrite
            ' Events are raised on the form's thread, so handlers can touch controls.
            FileSystemWatcher2.SynchronizingObject = Me
            FileSystemWatcher2.EnableRaisingEvents = True
        End If
    End Sub

    Public Sub FileSystemWatchStopSub2()
        If Not FileSystemWatcher2 Is Nothing Then
            FileSystemWatcher2.EnableRaisingEvents = False
            FileSystemWatcher2.Dispose()
            FileSystemWatcher2 = Nothing
        End If
    End Sub

    Private Sub FileSystemWatcher2_Changed(ByVal source As Object, ByVal e As System.IO.FileSystemEventArgs) _
                            Handles FileSystemWatcher2.Changed, FileSystemWatcher2.Deleted
        SendMessageSub()
    End Sub

#End Region

End Class
End Namespace
