Imports LorraRia
Namespace JaldaZa.NX
''' <summary>
''' マルチビューア: the same day over 2 to 5 years, one row per year (oldest at the top), each with its
''' date, rokuyo, weather mark, photos, link and video marks and the selected page's text. frmTool1
''' sets the number of years (multiViewRows + 2), line breaks and thumbnails, then redraws it through
''' MultiViewNormalSizeSub(True) and Disp12Sub(currDate).
''' </summary>
Public Class frmMultiview
    ''' <summary>
    ''' One element per year row, index 0 being the oldest year; MultiViewNormalSizeSub creates them
    ''' and Disp12Sub fills them, so all these arrays must stay the same length.
    ''' </summary>
    Dim Panel1() As Panel, Label1() As Label, image5() As PictureBox, PicBase() As Panel
    Dim PictureBox2() As PictureBox, PictureBox5() As PictureBox, RichTextBox2() As RichTextBox
    ''' <summary>
    ''' A flat array with PicMaxKensu thumbnail boxes per row: row i uses indexes i * PicMaxKensu to
    ''' i * PicMaxKensu + PicMaxKensu - 1.
    ''' </summary>
    Dim PictureBox4() As PictureBox

    Public Sub New(ByVal argToday As String, ByVal argTab As Integer)
        MyBase.New()
        InitializeComponent()
        cmdToday = argToday
        cmdTab = argTab
        CommonInitializeSub(Me)
        ' The constructor opens the form modally itself, so New returns only after the viewer
        ' closes, and cmdToday must be a string CDate can parse.
        ShowDialog()
    End Sub

    Private Sub frmMultiview_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' DarkMode is read before the rows are built, because each RichTextBox2 takes its back
        ' colour from it at creation.
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim dc As New LorraRia.DarkMode
        dc.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        fmMultiView = Me
        currDate = CDate(cmdToday)

        TabControl1.TabPages(0).Text = "トピックス／本文(F1)"
        ' Tabs after the first are labelled through pageOrder, offset by 2 into tabName; for
        ' example pageOrder(1) = 3 gives tabName(1) with "(F2)".
        For tabCount As Integer = 1 To tab2PageSu - 1
            TabControl1.TabPages.Add(tabName(CInt(pageOrder(tabCount)) - 2) + "(F" + CStr(tabCount + 1) + ")")
        Next tabCount
        ' A cmdTab past the last tab falls back to the first; if this raises SelectedIndexChanged,
        ' Panel1 is still Nothing, so the handler only moves Panel3.
        TabControl1.SelectedIndex = IIf(cmdTab < tab2PageSu, cmdTab, 0)
        ' Only the empty rows are built here; they are filled once the form is shown, through
        ' Disp12Sub.
        Call MultiViewNormalSizeSub(True)
    End Sub

    Private Sub frmMultiview_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Call Disp12Sub(currDate)
    End Sub

    Private Sub frmMultiview_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Resize can arrive before Load has built the rows, hence the guard; a resize only lays
        ' the existing rows out again.
        If Panel1 IsNot Nothing Then Call MultiViewNormalSizeSub(False)
    End Sub

    ''' <summary>
    ''' Lays the year rows out over Panel3. With rebuild, the rows are made anew for multiViewRows + 2
    ''' years: each row holds PicMaxKensu thumbnail boxes, so row i owns PictureBox4(i * PicMaxKensu ...).
    ''' </summary>
    Public Sub MultiViewNormalSizeSub(ByVal rebuild As Boolean)
        ' Two rows more than multiViewRows: 0 gives 2 years, 3 gives 5.
        Dim n As Integer = multiViewRows + 2
        If rebuild Then
            ' The control list is copied first, because disposing a control takes it out of
            ' Panel3.Controls while it is being walked.
            For Each c As Control In Panel3.Controls.Cast(Of Control).ToArray()
                c.Dispose()
            Next
            ReDim Panel1(n - 1), Label1(n - 1), image5(n - 1), PicBase(n - 1), PictureBox2(n - 1), PictureBox5(n - 1), RichTextBox2(n - 1)
            ReDim PictureBox4(PicMaxKensu * n - 1)
            ' Each row gets its own fresh pair of boxes, sized to the new row count.
            ReDim RtfCurrent(n - 1), RtfOriginal(n - 1)
            For i As Integer = 0 To n - 1
                RtfCurrent(i) = New RichTextBox
                RtfOriginal(i) = New RichTextBox
                Panel1(i) = New Panel With {.BorderStyle = BorderStyle.FixedSingle}
                Label1(i) = New Label With {.Location = New Point(4, 4), .AutoSize = True, .Font = New Font("メイリオ", 10)}
                image5(i) = New PictureBox With {.Size = New Size(24, 24), .SizeMode = PictureBoxSizeMode.Zoom}
                PicBase(i) = New Panel With {.Height = 18}
                PictureBox2(i) = New PictureBox With {.Size = New Size(16, 16), .SizeMode = PictureBoxSizeMode.StretchImage}
                PictureBox5(i) = New PictureBox With {.Size = New Size(16, 16), .SizeMode = PictureBoxSizeMode.StretchImage, .Image = My.Resources.RunBtn, .Visible = False}
                RichTextBox2(i) = New RichTextBox With {.ReadOnly = True, .BorderStyle = BorderStyle.None, .TabStop = False,
                    .BackColor = IIf(DarkMode, BaseMiddleColor, Color.White), .Font = New Font("Meiryo UI", 11)}
                For k As Integer = 0 To PicMaxKensu - 1
                    ' The name ends in the unpadded flat index, which PictureBox4_MouseUp reads
                    ' back; with PicMaxKensu 5, row 1 box 2 is named "PictureBox4_7".
                    Dim p As New PictureBox With {.Name = "PictureBox4_" & (i * PicMaxKensu + k), .Size = New Size(16, 16),
                        .Location = New Point(k * 17, 1), .SizeMode = PictureBoxSizeMode.StretchImage, .Visible = False}
                    AddHandler p.MouseUp, AddressOf PictureBox4_MouseUp
                    PictureBox4(i * PicMaxKensu + k) = p
                    PicBase(i).Controls.Add(p)
                Next
                Panel1(i).Controls.AddRange({Label1(i), image5(i), PicBase(i), PictureBox2(i), PictureBox5(i), RichTextBox2(i)})
                Panel3.Controls.Add(Panel1(i))
            Next
        End If

        ' Rows share the height with 4-pixel gaps; the text fills each row under its heading line.
        Dim h As Integer = Math.Max(60, (Panel3.ClientSize.Height - 4 * (n + 1)) \ n)
        ' For example, a client height of 500 with 3 rows gives h = (500 - 16) \ 3 = 161, so the
        ' rows start at 4, 169 and 334.
        For i As Integer = 0 To Panel1.GetUpperBound(0)
            Panel1(i).SetBounds(4, 4 + i * (h + 4), Math.Max(200, Panel3.ClientSize.Width - 8), h)
            Dim w As Integer = Panel1(i).ClientSize.Width
            image5(i).Location = New Point(200, 2)
            PictureBox5(i).Location = New Point(w - 20, 6)
            PictureBox2(i).Location = New Point(w - 40, 6)
            ' The thumbnail strip spans from 8 pixels past the weather icon to just left of the
            ' link icon, and never goes below zero width on a narrow form.
            PicBase(i).SetBounds(image5(i).Right + 8, 6, Math.Max(0, PictureBox2(i).Left - image5(i).Right - 12), 18)
            ' The text fills the row below its 30-pixel heading line.
            RichTextBox2(i).SetBounds(4, 30, w - 8, Math.Max(0, Panel1(i).ClientSize.Height - 34))
        Next
    End Sub

    ''' <summary>Shows argDate's month and day in each year up to argDate's year.</summary>
    Public Sub Disp12Sub(ByVal argDate As Date)
        ' currDate is stored before anything else, since the thumbnail click and every navigation
        ' step work from it.
        currDate = argDate
        DateTimePicker1.Value = currDate
        Dim last As Integer = Panel1.GetUpperBound(0)
        ' Row last shows currDate and each row above is one year earlier; with last = 2 and
        ' 2024/3/1 the rows read 2022, 2023, then 2024.
        For i As Integer = 0 To last
            ' AddYears keeps 2/29 as 2/28 in the years that have no leap day.
            Dim d As Date = currDate.AddYears(i - last)
            Dim wDate As String = d.ToString("yyyy/MM/dd")
            ' The row index is passed along with the selected tab, so the text goes to that row.
            Call DiaryReadAndDispSub(wDate, RichTextBox2(i), TabControl1.SelectedIndex, multiViewCrLf, i)

            ' IIf evaluates both arguments, so a RokuyoClass is built for every row whatever
            ' rokuyoFlag is.
            Label1(i).Text = d.ToString("yyyy/M/d") & "（" & d.ToString("ddd") & "）" & "　" & IIf(rokuyoFlag, New RokuyoClass(wDate).RokuyoStringPro, "")
            Select Case d.DayOfWeek
                Case DayOfWeek.Sunday
                    Label1(i).ForeColor = Color.Red
                Case DayOfWeek.Saturday
                    Label1(i).ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
                Case Else
                    Label1(i).ForeColor = IIf(DarkMode, Color.White, Color.Black)
            End Select

            ' A new Weather object is made for each row and reads only that row's date.
            Dim weather As New LorraRia.Weather(weatherFile, splWeatherImageFolder)
            weather.weatherDataRead(wDate)
            image5(i).Image = weather.WeatherMarkPro

            ' The thumbnails for row i start at offset i * PicMaxKensu in the shared PictureBox4
            ' array.
            Call ThumbsDisplaySub(wDate, PicBase(i), i * PicMaxKensu, PictureBox4, ToolTip1, multiViewThumb)
            Call FileLinkDisplaySub(wDate, i, PictureBox2)
            Call VideoLinkDisplaySub(wDate, i, PictureBox5)
        Next
    End Sub

    Private Sub PictureBox4_MouseUp(sender As Object, e As MouseEventArgs)
        If e.Button <> MouseButtons.Left Then Exit Sub
        ' The box's number gives the row (the year) and the photo's place in that day's order.
        Dim id As Integer = CInt(CType(sender, PictureBox).Name.Substring(12))
        Dim enlarge As New BelraRa.NX.PhotoEnlarge
        enlarge.PhotoEnlarge(currDate.AddYears(id \ PicMaxKensu - Panel1.GetUpperBound(0)), id Mod PicMaxKensu)
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsTool"
                ' The button stays checked while frmTool1 is open modally.
                tsTool.Checked = True
                Dim frm1 As New frmTool1
                frm1.ShowDialog()
                frm1.Dispose()
                tsTool.Checked = False
        End Select
    End Sub

    Private Sub ToolStrip3_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip3.ItemClicked
        Select Case e.ClickedItem.Name
            ' Every row is derived from currDate, so one step here moves all the years together.
            Case "TssBackM" : Disp12Sub(currDate.AddMonths(-1))
            Case "TssBackD" : Disp12Sub(currDate.AddDays(-1))
            Case "TssHome" : Disp12Sub(CDate(cmdToday))
            Case "TssNextD" : Disp12Sub(currDate.AddDays(1))
            Case "TssNextM" : Disp12Sub(currDate.AddMonths(1))
        End Select
    End Sub

    Private Sub frmMultiview_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape : Me.Close()
            Case Keys.Left : Disp12Sub(currDate.AddDays(-1))
            Case Keys.Right : Disp12Sub(currDate.AddDays(1))
            ' Down goes one year back and Up one year forward, which shifts the whole stack by a
            ' row.
            Case Keys.Down : Disp12Sub(currDate.AddYears(-1))
            Case Keys.Up : Disp12Sub(currDate.AddYears(1))
            Case Keys.Home : Disp12Sub(CDate(cmdToday))
            ' F1 to F8 have consecutive key codes, so subtracting Keys.F1 gives tab indexes 0 to
            ' 7; a key with no matching tab is ignored.
            Case Keys.F1 To Keys.F8
                If e.KeyCode - Keys.F1 < TabControl1.TabPages.Count Then TabControl1.SelectedIndex = e.KeyCode - Keys.F1
            ' Unhandled keys leave here before the suppression below, so they still reach the
            ' focused control.
            Case Else : Exit Sub
        End Select
        e.SuppressKeyPress = True
    End Sub

    Private Sub DateTimePicker1_CloseUp(sender As Object, e As EventArgs) Handles DateTimePicker1.CloseUp
        ' .Date drops any time part before the rows are drawn.
        Disp12Sub(DateTimePicker1.Value.Date)
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' One Panel3 holds the rows and moves onto whichever page is selected.
        Panel3.Parent = TabControl1.SelectedTab
        ' The guard skips redrawing while the tabs are being added in Load, before the rows exist.
        If Panel1 IsNot Nothing Then Disp12Sub(currDate)
    End Sub
End Class
End Namespace
