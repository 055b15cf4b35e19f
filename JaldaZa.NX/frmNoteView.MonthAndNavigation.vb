' Fills a month grid (DataGridView1) with day labels, diary excerpts and weather thumbnails for
' the month chosen in DateTimePicker1, and handles navigation for the form. Toolbar buttons, arrow
' keys and the date picker shift the shared currDate and redraw through Disp7And31Sub. Tab changes
' and grid clicks recompute startDate with StartDateCompSub, set Disp31Sw and redraw through
' Disp7Sub. Photo thumbnails in PictureBox4 show a hover popup (Panel7) with Exif details and open
' an enlarged view on a left click. picPopupIndex records which thumbnail owns the popup and is
' reset to 999 whenever the popup is hidden.
Imports LorraRia
Namespace JaldaZa.NX

Partial Public Class frmNoteView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stores the picked year and month in YearSave and MonthSave and builds togetu as "yyyy/MM",
    ''' so each day's date is parsed with CDate(togetu &amp; "/" &amp; day). One RichTextBox,
    ''' disptxt, is reused for every day's diary text.
    ''' </summary>
    Public Sub Disp31Sub()
        Dim disptxt As New RichTextBox
        YearSave = Format(DateTimePicker1.Value, "yyyy")
        MonthSave = Format(DateTimePicker1.Value, "MM")
        togetu = YearSave & "/" & MonthSave
        Label2.Text = CDate(togetu & "/" & "01").ToString("yyyy/MM")

        Dim dayCnt As Integer
        ' The last day of the month is the first of the next month minus one day, e.g. 2024/02/01
        ' → 2024/03/01 → 2024/02/29, giving 29.
        dayCnt = CDate(togetu & "/" & "01").AddMonths(1).AddDays(-1).Day
        DataGridView1.RowsDefaultCellStyle.Font = New Font("Meiryo UI", 10)

        Dim i As Integer
        ' All 31 rows are cleared before filling, so a short month leaves no days from the
        ' previous month in its trailing rows; the grid must already hold at least 31 rows.
        For i = 0 To 30
            DataGridView1.Rows(i).Cells(0).Value = ""
            DataGridView1.Rows(i).Cells(1).Value = Nothing
            DataGridView1.Rows(i).Cells(1).Tag = Nothing
            DataGridView1.Rows(i).Cells(2).Value = ""
        Next i
        For i = 1 To dayCnt
            ' Produces labels such as "5（火）". DataGridView1_CellClick splits this text at the
            ' full-width "（" to recover the day number, so the two must change together.
            DataGridView1.Rows(i - 1).Cells(0).Value = i.ToString & "（" & CDate(togetu & "/" & i).ToString("ddd") & "）"
            ' "ddd" follows the current culture. Only Japanese names reach the Sunday ("日") and
            ' Saturday ("土") colours; every other name falls to Case Else.
            Select Case CDate(togetu & "/" & i).ToString("ddd")
                Case "日"
                    DataGridView1.Rows(i - 1).Cells(0).Style.ForeColor = Color.Red
                Case "土"
                    DataGridView1.Rows(i - 1).Cells(0).Style.ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
                Case Else
                    DataGridView1.Rows(i - 1).Cells(0).Style.ForeColor = IIf(DarkMode, Color.White, Color.Black)
            End Select
        Next

        For i = 1 To dayCnt
            Dim getDayw As Date = CDate(togetu & "/" & i)
            Dim daya As String = getDayw.ToString("yyyy/MM/dd")
            ' Only days for which DiaryDataCheck returns True get text; the other days keep the
            ' empty string set while clearing.
            If DiaryDataCheck(daya) = True Then
                Try
                    Dim DiaryReadWrite As New DiaryReadWrite
                    DiaryReadWrite.diaryLoad(disptxt, rtfFile, datFile)
                    DiaryReadWrite.DiarySplit(disptxt, RtfTopics, RtfBuffer, fontName1, fontSize1, curTabName, TabSu)

                    disptxt.Font = New Font("Meiryo UI", 10)
                    ' Tab 0 shows the topics text, or the first page when the topics are empty;
                    ' other tabs map through pageOrder, which holds 1-based page numbers, hence
                    ' the -1.
                    Select Case TabControl1.SelectedIndex
                        Case 0
                            disptxt.Text = IIf(RtfTopics.Text <> "", RtfTopics.Text, RtfBuffer(0).Text)
                        Case Else
                            disptxt.Text = RtfBuffer(pageOrder(TabControl1.SelectedIndex) - 1).Text
                    End Select
                Catch ex As Exception
                    ' Any failure in loading, splitting or picking a page puts this message in the
                    ' cell, so one bad day does not stop the loop over the month.
                    disptxt.Text = "．．読み込みができませんでした"
                End Try
                DataGridView1.Rows(i - 1).Cells(2).Value = disptxt.Text
            End If

            If (IsDate(daya)) Then
                Dim WeatherR As New Weather(weatherFile, splWeatherImageFolder)
                WeatherR.weatherDataRead(daya)
                If Not WeatherR.WeatherMarkPro Is Nothing Then
                    Dim thumbnail As Image
                    ' The weather mark is shrunk to 24×24 for the grid, and the cell Tag keeps the
                    ' "yyyy/MM/dd" date of that mark.
                    thumbnail = WeatherR.WeatherMarkPro.GetThumbnailImage(24, 24, Nothing, IntPtr.Zero)
                    DataGridView1.Rows(i - 1).Cells(1).Value = thumbnail
                    DataGridView1.Rows(i - 1).Cells(1).Tag = daya
                End If
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Draws a silver outline with arcs at the corners around each of the three labels. sender is
    ''' used late-bound for Width and Height, and nothing is drawn until loadSw is True.
    ''' </summary>
    Private Sub Label12_13_14_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Label12.Paint, Label13.Paint, Label14.Paint
        If loadSw = False Then Exit Sub
        e.Graphics.DrawLine(Pens.Silver, 0, sender.Height - 10, 0, 10)
        e.Graphics.DrawArc(Pens.Silver, 0, 0, 20, 20, 180, 90)
        e.Graphics.DrawLine(Pens.Silver, 10, 0, sender.Width - 10, 0)
        e.Graphics.DrawArc(Pens.Silver, sender.Width - 20, 0, 20, 26, 270, 90)
        e.Graphics.DrawLine(Pens.Silver, sender.Width - 1, 10, sender.Width - 1, sender.Height - 16)
        e.Graphics.DrawArc(Pens.Silver, 0, sender.Height - 20, 26, 20, 90, 90)
        e.Graphics.DrawLine(Pens.Silver, 10, sender.Height - 1, sender.Width - 16, sender.Height - 1)
    End Sub

    Private Sub Splitter1_SplitterMoved(sender As Object, e As System.Windows.Forms.SplitterEventArgs) Handles Splitter1.SplitterMoved
        ' Resizing is skipped until loadSw is set, so splitter events raised during loading do not
        ' relayout the view.
        If loadSw = False Then Exit Sub
        NoteViewNormalSizeSub()
        Me.Refresh()
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As System.EventArgs) Handles ToolStrip3.MouseEnter, ToolStrip1.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As System.EventArgs) Handles ToolStrip3.MouseLeave, ToolStrip1.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsTool"
                ' tsTool stays checked while the modal frmTool2 is open; ShowDialog blocks, so the
                ' check is cleared only after the dialog closes and is disposed.
                Me.tsTool.Checked = True
                Dim frm2 As New frmTool2
                frm2.ShowDialog()
                frm2.Dispose()
                Me.tsTool.Checked = False
            Case "tsHelp"
                Dim frmHelp As New TRZR_Help.NX.frmHelp
                frmHelp.cmdLinkAddress = "Viewer.htm#0010"
                ' The help window is shown modeless and owned by this form, so it stays usable
                ' beside the viewer.
                frmHelp.Show(Me)
        End Select
    End Sub

    Private Sub ToolStrip3_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip3.ItemClicked
        ' Each button moves currDate by a week, month, one year or five years, or back to
        ' cmdToday, then redraws. AddMonths and AddYears clamp the day, e.g. 2024/01/31 plus one
        ' month gives 2024/02/29.
        Select Case e.ClickedItem.Name
            Case "TssNextW"
                currDate = currDate.AddDays(7)
                Disp7And31Sub()
            Case "TssBackW"
                currDate = currDate.AddDays(-7)
                Disp7And31Sub()
            Case "TssNextM"
                currDate = currDate.AddMonths(1)
                Disp7And31Sub()
            Case "TssBackM"
                currDate = currDate.AddMonths(-1)
                Disp7And31Sub()
            Case "TssNextY"
                currDate = currDate.AddYears(1)
                Disp7And31Sub()
            Case "TssBackY"
                currDate = currDate.AddYears(-1)
                Disp7And31Sub()
            Case "TssNextY5"
                currDate = currDate.AddYears(5)
                Disp7And31Sub()
            Case "TssBackY5"
                currDate = currDate.AddYears(-5)
                Disp7And31Sub()
            Case "TssHome"
                currDate = cmdToday
                Disp7And31Sub()
        End Select
    End Sub

    Private Sub frmNoteView_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Right and Left move a week and Up and Down move a year. SuppressKeyPress keeps these
        ' keys from also acting on the control that has focus.
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.Right
                currDate = currDate.AddDays(7)
                Disp7And31Sub()
                e.SuppressKeyPress = True
            Case Keys.Left
                currDate = currDate.AddDays(-7)
                Disp7And31Sub()
                e.SuppressKeyPress = True
            Case Keys.Up
                currDate = currDate.AddYears(1)
                Disp7And31Sub()
                e.SuppressKeyPress = True
            Case Keys.Down
                currDate = currDate.AddYears(-1)
                Disp7And31Sub()
                e.SuppressKeyPress = True
            Case Keys.Home
                currDate = cmdToday
                Disp7And31Sub()
                e.SuppressKeyPress = True
            Case Keys.F1 To Keys.F8
                Dim getNo As Integer
                ' The key name's last character gives the tab, e.g. "F3" → 3 - 1 = index 2. A key
                ' for a tab that does not exist, or for the tab already shown, is ignored.
                getNo = CInt(e.KeyCode.ToString.Substring(e.KeyCode.ToString.Length - 1)) - 1
                If getNo <> TabControl1.SelectedIndex Then
                    If getNo <= (TabControl1.TabPages.Count - 1) Then
                        TabControl1.SelectTab(getNo)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Reacts only when the drop-down closes, so a new date is drawn once rather than on every
    ''' change while browsing.
    ''' </summary>
    Private Sub DateTimePicker1_CloseUp(sender As Object, e As System.EventArgs) Handles DateTimePicker1.CloseUp
        currDate = DateTimePicker1.Value
        Disp7And31Sub()
    End Sub

    Private Sub TabControl1_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles TabControl1.Selecting
        ' Tab switching is refused while Timer1 is running.
        If Timer1.Enabled = True Then
            e.Cancel = True
        End If
    End Sub
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Panel3 is moved into the newly selected page so it stays visible whichever tab is shown.
        Panel3.Parent = TabControl1.TabPages(TabControl1.SelectedIndex)
        If LargeIdx >= 0 Then
            NoteViewHeightResetSub()
        End If
        Disp31Sw = True
        StartDateCompSub()
        Disp7Sub()
    End Sub
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Rows past the end of the month have an empty label and are ignored.
        If CStr(DataGridView1.CurrentRow.Cells(0).Value) = "" Then Exit Sub
        ' The day number before "（" is joined to togetu, e.g. "2024/03" & "/" & "5" → 2024/03/05.
        currDate = CDate(togetu & "/" & CStr(DataGridView1.CurrentRow.Cells(0).Value).Split("（"c)(0))
        StartDateCompSub()
        ' Only the date parts are kept, so span counts whole days. For example, startDate
        ' 2024/03/03 and currDate 2024/03/05 pass 2 to NoteViewHeightLargeSub.
        Dim date1 As New System.DateTime(CDate(startDate).Year, CDate(startDate).Month, CDate(startDate).Day)
        Dim date2 As New System.DateTime(currDate.Year, currDate.Month, currDate.Day)
        Dim span As System.TimeSpan = date2 - date1

        NoteViewHeightLargeSub(span.Days)

        DataGridView1.ClearSelection()
        Disp31Sw = True
        Disp7Sub()
    End Sub
    Private Sub PictureBox4_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The index comes from the last three characters of the control's name, so thumbnail names
        ' must end in three digits. An empty Tag means the slot has no photo.
        Dim id As Short = Microsoft.VisualBasic.Right(sender.name, 3)
        If PictureBox4(id).Tag = "" Then Exit Sub
        If Panel7.Visible = True And id = picPopupIndex Then Exit Sub
        PictureBox4(id).BorderStyle = BorderStyle.FixedSingle
        picPopupIndex = id
        Label3.ForeColor = Color.White
        Label4.ForeColor = Color.White
        Label5.ForeColor = Color.White

        Dim splLabel4() As String
        ' Tag holds the file name and caption separated by "/"; ReDim Preserve makes sure index 1
        ' exists even when the Tag has no "/".
        splLabel4 = Split(PictureBox4(id).Tag, "/", -1, CompareMethod.Binary)
        ReDim Preserve splLabel4(1)
        Dim GetFldr As String
        ' Int(id / PicMaxKensu) is the day offset from startDate. For example, with PicMaxKensu 5,
        ' id 12 gives 2.4, floored to 2, so the folder is the yyyyMMdd of startDate plus 2 days.
        GetFldr = CDate(startDate).AddDays(Int(id / PicMaxKensu)).ToString("yyyyMMdd")

        Dim ThisImage As Image = System.Drawing.Image.FromFile((ImageFolder & GetFldr & "\" & splLabel4(0)).Replace("\", IO.Path.DirectorySeparatorChar))
        Dim ExifInfo As New ExifInfo
        ExifInfo.GetExifInfo(ThisImage, "")   'Exifの情報を取得する

        Dim DateTimeOriginal As String = ExifInfo.DateTimeOriginal      '撮影日時
        Dim CameraType As String = ExifInfo.CameraType          'カメラの機種
        Dim Exposure As String = ExifInfo.Exposure              '露光時間
        Dim FNumber As String = ExifInfo.FNumber                '絞り値
        Dim ISOSpeedRate As String = ExifInfo.ISOSpeedRate            'ISO感度
        Dim ExposureBias As String = ExifInfo.ExposureBias           '露出補正

        Label3.Text = splLabel4(0)

        Dim PhotoSizeFit As New PhotoSizeFit
        ' The previous popup image is kept so it can be disposed after PictureBox3 gets the new
        ' one.
        Dim oldImage As Image = PictureBox3.Image
        Try
            ' When any Exif field is present, space is kept for Label5's details; otherwise a
            ' fixed 8-pixel margin replaces it.
            If DateTimeOriginal <> "" Or CameraType <> "" Or Exposure <> "" Or FNumber <> "" Or ISOSpeedRate <> "" Or ExposureBias <> "" Then
                PhotoSizeFit.PhotoSizeFit(ThisImage, PictureBox3, Panel7.Width - 20, Panel7.Height - Label3.Height - Label4.Height - Label5.Height - 4)
                PictureBox3.Location = New Point((Panel7.Width - PictureBox3.Width) / 2, (Panel7.Height - Label5.Height - PictureBox3.Height) / 2)
            Else
                PhotoSizeFit.PhotoSizeFit(ThisImage, PictureBox3, Panel7.Width - 20, Panel7.Height - Label3.Height - Label4.Height - 8 - 4)
                PictureBox3.Location = New Point((Panel7.Width - PictureBox3.Width) / 2, (Panel7.Height - 8 - PictureBox3.Height) / 2)
            End If
            ' The picture is copied into a new Bitmap, so ThisImage, and the file lock that
            ' Image.FromFile holds, can be released just below.
            PictureBox3.Image = New Bitmap(ThisImage)
        Catch ex As Exception
            PictureBox3.Image = My.Resources.loadFail
            PictureBox3.Location = New Point((Panel7.Width - PictureBox3.Width) / 2, (Panel7.Height - 8 - PictureBox3.Height) / 2)
        End Try
        PhotoSizeFit = Nothing
        ThisImage.Dispose()
        If oldImage IsNot Nothing Then oldImage.Dispose()

        Label4.Top = PictureBox3.Bottom + 4
        Label4.Text = Replace(splLabel4(1), vbTab, " ")
        Label5.Text = ""
        If DateTimeOriginal <> "" Then
            ' Exif dates read "YYYY:MM:DD HH:MM:SS". Dropping the last three characters removes
            ' the seconds, and characters 5 and 8 become "/", e.g. "2024:03:05 14:22:10" →
            ' "2024/03/05 14:22".
            Dim DtShaei As String = DateTimeOriginal.Substring(0, DateTimeOriginal.Length - 3)
            Mid(DtShaei, 5, 1) = "/"
            Mid(DtShaei, 8, 1) = "/"
            Label5.Text = "撮影日時：" & DtShaei
        End If
        If CameraType <> "" Then
            Label5.Text = Label5.Text & "　カメラ：" & CameraType
        End If
        If Exposure <> "" Then
            Label5.Text = Label5.Text & vbCrLf & "露出：" & Exposure
        End If
        If FNumber <> "" Then
            Label5.Text = Label5.Text & "　F値：" & FNumber
        End If
        If ISOSpeedRate <> "" Then
            Label5.Text = Label5.Text & "　ISO感度：" & ISOSpeedRate
        End If
        If ExposureBias <> "" Then
            ' An exposure bias of "0" is shown as "無し" instead of the number.
            Label5.Text = Label5.Text & "　露出補正：" & IIf(ExposureBias = "0", "無し", ExposureBias)
        End If

        Dim gazouX As Integer = Me.PointToClient(System.Windows.Forms.Cursor.Position).X
        Dim gazouXR As Integer = Me.Width - gazouX
        ' The popup opens on whichever side of the cursor has more room; past the middle of the
        ' form it is placed to the left of, or above, the cursor.
        Panel7.Left = IIf(gazouX > gazouXR, gazouX - Panel7.Width - 8, gazouX + 8)

        Dim gazouY As Integer = Me.PointToClient(System.Windows.Forms.Cursor.Position).Y
        Dim gazouYR As Integer = Me.Height - gazouY
        Panel7.Top = IIf(gazouY > gazouYR, gazouY - Panel7.Height - 24, gazouY + 8)

        Panel7.Visible = True
        Panel7.BringToFront()
    End Sub
    Private Sub PictureBox4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim id As Short = Microsoft.VisualBasic.Right(sender.name, 3)
        ' Hides the popup only if it is showing and clears picPopupIndex, so the next hover over
        ' the same thumbnail opens it again.
        If Panel7.Visible = True Then
            PictureBox4(id).BorderStyle = BorderStyle.None
            Panel7.Visible = False
            picPopupIndex = 999
        End If
    End Sub
    Public Sub panel7_Paint(sender As Object, e As PaintEventArgs) Handles Panel7.Paint
        Dim gradation1 As New Gradation
        gradation1.ControlGradation(Panel7, e.Graphics, BaseMiddleColor, Color.White, Color.White, 3)
    End Sub
    Private Sub PictureBox4_MouseUp(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs)
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Dim id As Short = Microsoft.VisualBasic.Right(sender.name, 3)      '拡大描画するPicture Boxのindex
            If PictureBox4(id).Image Is Nothing = False Then
                Panel7.Visible = False
                picPopupIndex = 999
                'ウインドウに直ちに描画する
                Windows.Forms.Application.DoEvents()

                Dim enlarge As New BelraRa.NX.PhotoEnlarge
                ' Integer division gives the day offset and the remainder gives the slot within
                ' that day, e.g. id 12 with PicMaxKensu 5 → day 2, slot 2.
                Dim dateW As Date = CDate(startDate).AddDays((id \ PicMaxKensu))

                Dim buchouv As Integer = id - Int(id / PicMaxKensu) * PicMaxKensu
                enlarge.PhotoEnlarge(dateW, buchouv)
            End If
        End If
    End Sub
    Private Sub PictureBox2_MouseEnter(sender As Object, e As EventArgs)
        ' Swaps to RecTangle2 while the pointer is over the box; PictureBox2_MouseLeave restores
        ' RecTangle1.
        CType(sender, PictureBox).Image = My.Resources.RecTangle2
    End Sub
    Private Sub PictureBox2_MouseLeave(sender As Object, e As EventArgs)
        CType(sender, PictureBox).Image = My.Resources.RecTangle1
    End Sub

End Class
End Namespace
