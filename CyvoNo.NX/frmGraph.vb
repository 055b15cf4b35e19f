' Shows a scrollable chart of readings from a fixed-length record file, with a grid listing the
' same values, for a run of days or weeks that ends at a chosen anchor date. Loading and Shown set
' up the layout, read the records into the Data array, fill the grid and build one date label per
' column. Panel1's Paint event then draws the chart from Data and the layout fields. Each option
' control writes its value back to a shared setting, recomputes whatever depends on it and
' invalidates Panel1. LoadSw blocks those handlers until Shown has finished, and Closing stores
' the settings and window bounds in the registry.
Option Explicit On

Imports System.ComponentModel
Imports System.Drawing.Printing
Namespace CyvoNo.NX

Public Class frmGraph

    ''' <summary>
    ''' Date passed to the constructor; Load copies it into kijunYMD as the first anchor.
    ''' </summary>
    Private cmdToday As Date
    ''' <summary>
    ''' One row per chart column (ColSu rows) and nine fields per row, all kept as strings. Field 0
    ''' is the record date, 1 and 2 are the pair drawn when DataType is 0, and 3 to 8 are the six
    ''' series drawn otherwise. An empty string marks a missing value, and every drawing and listing
    ''' routine tests for it.
    ''' </summary>
    Private Data(,) As String
    ''' <summary>
    ''' Anchor date for the newest, rightmost column; the navigation buttons and keys move it.
    ''' </summary>
    Private kijunYMD As Date
    ''' <summary>
    ''' Always kijunYMD minus 6 days, so in weekly mode the newest week runs from firstDate to
    ''' kijunYMD.
    ''' </summary>
    Private firstDate As Date
    ''' <summary>
    ''' False until Shown completes, so change handlers fired while controls are first set up do
    ''' nothing.
    ''' </summary>
    Private LoadSw As Boolean
    ''' <summary>
    ''' Panel1 height the layout constants were designed for; ChartSizeSetSub scales against it.
    ''' </summary>
    Private PanelIniHeight As Integer
    ''' <summary>
    ''' X of the chart's left edge in panel client coordinates; it includes
    ''' Panel1.AutoScrollPosition.X, which is negative when scrolled, so drawing follows the scroll.
    ''' </summary>
    Private ChartLeft As Integer
    Private ChartWidth As Integer
    Private ChartHeight As Integer
    Private ChartBottom As Integer
    Private ChartTop As Integer
    ''' <summary>
    ''' Pixel width of one column: 44 for the two-series view and 90 for the six-series view.
    ''' </summary>
    Private ColWidth As Integer
    Private ChartIniLeft As Integer
    Private ChartIniHeight As Integer
    ''' <summary>
    ''' Vertical scale factor, 1.0 when Panel1 has its design height; every y offset is multiplied
    ''' by it.
    ''' </summary>
    Private Ritu As Single
    ''' <summary>
    ''' One label under each chart column, rebuilt whenever ColSu or ColWidth changes.
    ''' </summary>
    Private DateLbl() As Label
    ''' <summary>
    ''' Lowest value on the axis, kept equal to MaxValue minus OndoHani.
    ''' </summary>
    Private MinValue As Int16
    ''' <summary>
    ''' Pixels per unit at scale 1.0, equal to ChartIniHeight / OndoHani.
    ''' </summary>
    Private PixelSu As Single
    ''' <summary>
    ''' Colours of the two series drawn when DataType is 0: field 1 in red and field 2 in blue.
    ''' </summary>
    Private RGBmax As System.Drawing.Color = Drawing.Color.Red
    Private RGBmin As System.Drawing.Color = Drawing.Color.Blue

    ''' <summary>
    ''' Creating the form also shows it. The constructor stores the date, runs the setup calls and
    ''' then calls ShowDialog, so New returns only after the dialog has closed.
    ''' </summary>
    Public Sub New(ByVal DateLink As Date)
        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        Call InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        cmdToday = DateLink
        RegistryGetSub()
        Call CommonSub(Me)
        Call DataImportsub()
        ' Modal display starts here, which raises Load and then Shown before control returns to
        ' the caller.
        ShowDialog()
    End Sub

    Private Sub frmGraph_Load(sender As Object, eventArgs As EventArgs) Handles MyBase.Load


        ' The flag is read from the registry with "False" as the default, and the chosen colours
        ' are then applied to the form and the grid.
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim dm As New LorraRia.DarkMode
        dm.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        dm.DarkMode_DataGridView_Sub(DarkMode, DataGridView1, BaseMiddleColor, BaseMiddleColor2)

        ' Publishes this instance through the shared fmGraph reference.
        fmGraph = Me
        ' Keeps option handlers inert while ToolPanelIniSub sets control states, since those
        ' assignments raise CheckedChanged and similar events.
        LoadSw = False


        ' Restores the saved window bounds; each default is the current value, so a missing key
        ' leaves the designer size unchanged.
        Me.Left = CInt(GetSetting("TALNOREL_Diary.NP", "cWeather2", "Left", CStr(Me.Left)))
        Me.Top = CInt(GetSetting("TALNOREL_Diary.NP", "cWeather2", "Top", CStr(Me.Top)))
        Me.Width = CInt(GetSetting("TALNOREL_Diary.NP", "cWeather2", "Width", CStr(Me.Width)))
        Me.Height = CInt(GetSetting("TALNOREL_Diary.NP", "cWeather2", "Height", CStr(Me.Height)))

        ' The newest column ends at the passed date, and firstDate sits six days earlier to mark
        ' the start of the newest week.
        kijunYMD = cmdToday
        firstDate = kijunYMD.AddDays(-6)

        ' Layout constants at design size. The chart starts 15 px from the panel top and 44 px
        ' from its left and is 400 px tall inside a 473 px panel.
        PanelIniHeight = 473
        ChartTop = 15
        ChartIniLeft = 44
        ChartIniHeight = 400
        ' Sizes are computed from the current Panel1 height. ChartLeft is set without a scroll
        ' offset here because Shown corrects it after scrolling.
        Call ChartSizeSetSub()
        ChartLeft = ChartIniLeft

        ' Worked example: MaxValue 40 and OndoHani 50 give MinValue -10 and PixelSu 400/50 = 8 px
        ' per unit.
        MinValue = CShort(MaxValue - OndoHani)
        PixelSu = CSng(ChartIniHeight / OndoHani)

        ' Control states, the grid layout and the tooltips are set while LoadSw is still False.
        Call ToolPanelIniSub()
        Call DataGridViewInitSub()
        Call toolTipSub()
    End Sub

    Private Sub frmGraph_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        'フォルダ＆ファイルの存在チェック
        If Not IO.Directory.Exists(TALNOREL_Path) Then
            MsgBox("徒然Diaryのルートフォルダが存在しません", MsgBoxStyle.OkOnly, "徒然Diary.NX")
            Me.Close()
            Exit Sub
        End If
        If Not IO.File.Exists(cWeatherFile) Then
            MsgBox("表示する気象データが存在しません", MsgBoxStyle.OkOnly, "徒然Diary.NX")
            Me.Close()
            Exit Sub
        Else
            ' A zero-length data file is treated the same as a missing one.
            If FileLen(cWeatherFile) = 0 Then
                MsgBox("表示する気象データが存在しません", MsgBoxStyle.OkOnly, "徒然Diary.NX")
                Me.Close()
                Exit Sub
            End If
        End If

        ' Data must be read before the grid is filled, because listEditSub1 copies straight from
        ' Data.
        Call weatherReadSub()
        Call listEditSub1()

        ' Order matters: labels must exist before they are positioned, and positioned before their
        ' text and Tag are set.
        Call DateControlCreateSub()
        Call DateControlLocationSub()
        Call DateTextSetSub()


        ' ScrollLabel sits 40 px beyond the chart's right edge to stretch Panel1's auto-scroll
        ' area. Scrolling it into view brings the newest columns on the right into sight.
        ScrollLabel.Location = New System.Drawing.Point(ChartRight() + 40, 0)
        Panel1.ScrollControlIntoView(ScrollLabel)

        ' After the scroll, AutoScrollPosition.X is negative. For example, a scroll of 600 px
        ' gives ChartLeft = 44 - 600 = -556, so drawing lines up with the scrolled labels.
        ChartLeft = ChartIniLeft + Panel1.AutoScrollPosition.X
        ' From here on, option changes and resizes take effect.
        LoadSw = True

    End Sub

    ''' <summary>
    ''' Only the form background gets a gradient; the chart itself is painted on Panel1.
    ''' </summary>
    Private Sub frmGraph_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim GradationBack As New LorraRia.Gradation
        GradationBack.ControlGradation(Me, e.Graphics, CyvoNo.NX.BaseMiddleColor, System.Drawing.SystemColors.Control, System.Drawing.SystemColors.Control, 3)
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        ' Data stays Nothing until a read has run in Shown, so early paints draw nothing.
        If Data IsNot Nothing Then Call GraphDrawSub(e)
    End Sub

    Private Sub frmGraph_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' A resize changes Panel1's height, so the vertical scale, the label row and the scroll
        ' extent are all recomputed before the panel is repainted.
        If LoadSw Then
            Call ChartSizeSetSub()

            ChartLeft = ChartIniLeft + Panel1.AutoScrollPosition.X
            ScrollLabel.Location = New System.Drawing.Point(ChartRight() + 40, 0)

            Call DateControlLocationSub()
            Panel1.Invalidate()
        End If
    End Sub

    Private Sub Panel1_Scroll(sender As Object, e As ScrollEventArgs) Handles Panel1.Scroll
        If LoadSw Then
            ' Only the drawing origin is updated here. The labels are Panel1 children, so the
            ' panel moves them itself.
            ChartLeft = ChartIniLeft + Panel1.AutoScrollPosition.X
        End If
    End Sub

    Private Sub frmGraph_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Every display option is saved under the same registry section as the window bounds.
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "Left", CStr(Me.Left))
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "Top", CStr(Me.Top))
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "Width", CStr(Me.Width))
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "Height", CStr(Me.Height))
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "ColSu", ColSu.ToString)
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "DayWeekSw", DayWeekSw.ToString)
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "lConnectSw", lConnectSw.ToString)
        ' The six series flags are stored as one "/"-separated string, for example "1/0/1/1/0/0".
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "umuCheck", String.Join("/", umuCheck))
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "OndoHani", OndoHani.ToString)
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "MaxValue", MaxValue.ToString)
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "DataType", DataType.ToString)
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "ChartType", ChartType.ToString)
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "AtaiDraw", AtaiDraw.ToString)
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "TateBar", TateBar.ToString)

        ' Closes the help window this form may have opened, stopping at the first form named
        ' frmHelp.
        For Each f As Form In Application.OpenForms
            If f.Name = "frmHelp" Then
                f.Close()
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Derives column width, chart width and vertical scale from DataType, ColSu and the current
    ''' Panel1 height.
    ''' </summary>
    Private Sub ChartSizeSetSub()
        ' A DataType other than 0 or 1 leaves ColWidth at its previous value.
        Select Case DataType
            Case 0
                ColWidth = 44
            Case 1
                ColWidth = 90
        End Select

        ' For example, 30 columns at 44 px give a chart 1320 px wide, which is why Panel1 scrolls
        ' horizontally.
        ChartWidth = ColWidth * ColSu
        ' The chart grows or shrinks by exactly the change in panel height; a panel of 573 px
        ' gives 400 + 100 = 500 px.
        ChartHeight = ChartIniHeight + (Panel1.Height - PanelIniHeight)
        ChartBottom = ChartTop + ChartHeight
        Dim tmpSu As Integer
        tmpSu = PanelIniHeight - ChartTop - ChartIniHeight

        ' tmpSu is 473 - 15 - 400 = 58, so Ritu = (Panel1.Height - 73) / 400. A 573 px panel gives
        ' 500/400 = 1.25, which makes ChartIniHeight * Ritu equal ChartHeight.
        Ritu = CSng((Panel1.Height - ChartTop - tmpSu) / (PanelIniHeight - ChartTop - tmpSu))

    End Sub

    Private Sub ToolPanelIniSub()

        ' The six series checkboxes only matter for the six-series view, so they are hidden when
        ' DataType is 0.
        Select Case DataType
            Case 0
                RadioButton1_0.Checked = True
                Check2_0.Visible = False
                Check2_1.Visible = False
                Check2_2.Visible = False
                Check2_3.Visible = False
                Check2_4.Visible = False
                Check2_5.Visible = False
            Case Else
                RadioButton1_1.Checked = True
                Check2_0.Visible = True
                Check2_1.Visible = True
                Check2_2.Visible = True
                Check2_3.Visible = True
                Check2_4.Visible = True
                Check2_5.Visible = True
        End Select

        ' Only the spans 70, 60, 50 and 40 have a radio button; any other stored value leaves all
        ' four unchecked.
        Select Case OndoHani
            Case 70
                Option1_0.Checked = True
            Case 60
                Option1_1.Checked = True
            Case 50
                Option1_2.Checked = True
            Case 40
                Option1_3.Checked = True
        End Select

        Select Case DayWeekSw
            Case 0
                Option2_0.Checked = True
            Case 1
                Option2_1.Checked = True
        End Select

        ' lConnectSw holds 0 or 1, which cast straight to Unchecked or Checked.
        CheckBox1.CheckState = CType(lConnectSw, CheckState)
        ' The join option only affects line drawing, and ChartType 2 draws bars only, so the box
        ' is disabled for it.
        CheckBox1.Enabled = CBool(IIf(ChartType = 2, False, True))

        ' umuCheck holds "0" or "1" strings; the CType conversion turns them into unchecked or
        ' checked states.
        Check2_0.CheckState = CType(umuCheck(0), CheckState)
        Check2_1.CheckState = CType(umuCheck(1), CheckState)
        Check2_2.CheckState = CType(umuCheck(2), CheckState)
        Check2_3.CheckState = CType(umuCheck(3), CheckState)
        Check2_4.CheckState = CType(umuCheck(4), CheckState)
        Check2_5.CheckState = CType(umuCheck(5), CheckState)

        Dim i As Int32

        ComboBox1.Items.Clear()
        ' Top-of-axis choices run 50, 40 down to 0, all multiples of 10 so the grid lines fall on
        ' round values.
        For i = 50 To 0 Step -10
            ComboBox1.Items.Add(CStr(i))
        Next i
        ComboBox1.Text = MaxValue.ToString

        ComboBox2.Items.Clear()
        ' Column count choices run from 30 to 120 in steps of 10.
        For i = 30 To 120 Step 10
            ComboBox2.Items.Add(i.ToString)
        Next i
        ComboBox2.Text = ColSu.ToString

        ' The combo's item order is assumed to match ChartType: 0 is points, lines and bars, 1 is
        ' points and lines, and 2 is bars only.
        ComboBox3.SelectedIndex = ChartType
        CheckBox2.Checked = CBool(IIf(AtaiDraw = 0, False, True))
        CheckBox3.Checked = CBool(IIf(TateBar = 0, False, True))


    End Sub

    Private Sub DateControlCreateSub()

        ' Old labels are disposed before new ones are made, so repeated rebuilds do not leave
        ' stale labels on Panel1.
        If Not DateLbl Is Nothing Then
            For i As Int32 = 0 To DateLbl.GetUpperBound(0)
                DateLbl(i).Dispose()
                RemoveHandler DateLbl(i).MouseEnter, AddressOf DateLbl_MouseEnter
                RemoveHandler DateLbl(i).MouseLeave, AddressOf DateLbl_MouseLeave
                RemoveHandler DateLbl(i).MouseClick, AddressOf DateLbl_MouseClick
            Next
        End If

        ' One label per column; the array bound follows ColSu.
        ReDim DateLbl(ColSu - 1)

        For ii As Int32 = 0 To ColSu - 1
            DateLbl(ii) = New Label
            ' Adding the labels to Panel1 rather than the form lets them scroll with the chart.
            Panel1.Controls.Add(DateLbl(ii))
            DateLbl(ii).AutoSize = False
            DateLbl(ii).BorderStyle = System.Windows.Forms.BorderStyle.None
            DateLbl(ii).BackColor = System.Drawing.Color.Transparent
            DateLbl(ii).ForeColor = System.Drawing.Color.White
            ' Each label is exactly one column wide and 25 px tall.
            DateLbl(ii).Size = New System.Drawing.Size(ColWidth, 25)
            DateLbl(ii).TextAlign = System.Drawing.ContentAlignment.TopCenter
            DateLbl(ii).Cursor = Cursors.Hand
            AddHandler DateLbl(ii).MouseEnter, AddressOf DateLbl_MouseEnter
            AddHandler DateLbl(ii).MouseLeave, AddressOf DateLbl_MouseLeave
            AddHandler DateLbl(ii).MouseClick, AddressOf DateLbl_MouseClick
        Next
    End Sub

    Private Sub DateControlLocationSub()
        For ii As Int32 = 0 To ColSu - 1
            ' Each label sits under its own column, one pixel right of the column line and 7 px
            ' below the chart bottom.
            DateLbl(ii).Location = New System.Drawing.Point(ColumnRight(ii) + 1, ChartBottom + 7)
            DateLbl(ii).Visible = True
        Next
    End Sub


    Private Sub DateTextSetSub()
        ' Daily mode gives one day per column, with the last column on kijunYMD.
        If DayWeekSw = 0 Then
            Dim YMD As Date
            Dim prevMonth As Int32 = 0
            For i As Int32 = 0 To ColSu - 1
                ' With ColSu 30, column 0 is kijunYMD minus 29 days and column 29 is kijunYMD
                ' itself.
                YMD = kijunYMD.AddDays(i - (ColSu - 1))
                ' Month/day and the year are shown only where the month differs from the previous
                ' column, and always on the first column because prevMonth starts at 0. Other
                ' columns show just the day number.
                DateLbl(i).Text = CStr(IIf(prevMonth <> YMD.Month, YMD.Month & "/" & YMD.Day & vbCrLf & YMD.Year.ToString, YMD.Day))
                ' The Tag keeps the full date as text so the click handler can pass it to the
                ' popup.
                DateLbl(i).Tag = YMD.ToString("yyyy/MM/dd")
                prevMonth = YMD.Month
            Next
        Else
            Dim YMD As Date
            Dim prevMonth As Int32 = 0
            For i As Int32 = 0 To ColSu - 1
                ' Because firstDate is kijunYMD minus 6, each column's date is kijunYMD minus 7
                ' days per column from the right, which is the last day of that column's week.
                YMD = firstDate.AddDays(((i - (ColSu - 1)) * 7) + 6)
                ' The leading "-" marks the date as the end of a seven-day span; the month and
                ' year rule matches daily mode.
                DateLbl(i).Text = "-" & IIf(prevMonth <> YMD.Month, YMD.ToString("M/d") & vbCrLf & YMD.Year, YMD.ToString("M/d"))
                DateLbl(i).Tag = YMD.ToString("yyyy/MM/dd")
                prevMonth = YMD.Month
            Next
        End If
    End Sub

    Private Function ColumnRight(ii As Int32) As Int32
        ' X of column ii's left edge; passing ColSu gives the chart's right border.
        ColumnRight = ChartLeft + (ii * ColWidth)
    End Function

    Private Function ChartRight() As Int32
        ' Right edge of the last column, which also anchors the right-hand axis labels and
        ' ScrollLabel.
        ChartRight = ChartLeft + ChartWidth
    End Function

    Private Sub DateLbl_MouseEnter(sender As Object, e As EventArgs)
        ' Red text marks the hovered label, and a hint shows for one second.
        CType(sender, Label).ForeColor = Color.Red
        ToolTip1.Show("クリックすると気象状況のパネルがポップアップする", Me, CType(sender, Label).Left, CType(sender, Label).Top, 1000)
    End Sub

    Private Sub DateLbl_MouseLeave(sender As Object, e As EventArgs)
        CType(sender, Label).ForeColor = Color.White
    End Sub

    Private Sub DateLbl_MouseClick(sender As Object, e As MouseEventArgs)
        ' Opens the popup modally for the label's Tag date and disposes it on return; in weekly
        ' mode that is the week's last day.
        Dim frmPopup As New FrmWeatherPop
        frmPopup.cmdTodayPro = CDate(CType(sender, Label).Tag)
        frmPopup.ShowDialog()
        frmPopup.Dispose()
    End Sub

    Private Sub GraphDrawSub(ByRef e As System.Windows.Forms.PaintEventArgs)
        ' Room for every slot of every column (6 × ColSu points) for the joined six-series line.
        Dim wPoint(ColSu * 6) As Point
        Dim j As Int32

        ' The zero line lies MaxValueY below ChartTop. Below it, down to ChartBottom, is shaded
        ' grey. If MaxValue 50 with OndoHani 40 puts zero past the bottom, nothing is shaded.
        j = ChartTop + MaxValueY()
        If j < ChartTop + (ChartIniHeight * Ritu) Then e.Graphics.FillRectangle(New SolidBrush(Color.FromArgb(100, Color.LightGray)), ChartLeft, j, ChartWidth, ChartBottom - j)
        ' The left and right borders are always drawn.
        e.Graphics.DrawLine(New Pen(Color.White, 1), New Point(ColumnRight(0), ChartTop), New Point(ColumnRight(0), ChartBottom))
        e.Graphics.DrawLine(New Pen(Color.White, 1), New Point(ColumnRight(ColSu), ChartTop), New Point(ColumnRight(ColSu), ChartBottom))

        ' TateBar 0 draws a separator between each pair of adjacent columns; TateBar 1 leaves them
        ' out.
        If TateBar = 0 Then
            For j = 1 To ColSu - 1
                e.Graphics.DrawLine(New Pen(Color.White, 1), New Point(ColumnRight(j), ChartTop), New Point(ColumnRight(j), ChartBottom))
            Next
        End If
        Dim k As Int32
        For k = 0 To CInt(OndoHani / 10)
            j = CInt(ChartTop + ((k * 10) * PixelSu * Ritu))
            e.Graphics.DrawLine(New Pen(Color.White, 1), New Point(ChartLeft, j), New Point(ChartRight(), j))
        Next

        Using GraphBrush As New SolidBrush(Color.White)
            ' Value labels go in a 28 px box left of the chart and just right of the right border.
            Dim dx As Int32 = ChartLeft - 28
            Dim sx As Int32 = ChartRight() + 8
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Far
            sf.Alignment = StringAlignment.Center

            For k = 0 To CInt(OndoHani / 10)
                j = CInt(ChartTop + ((k * 10) * PixelSu * Ritu) - 6)
                ' Each label is raised 6 px so the 12 px box centres on its grid line. The text
                ' counts down from MaxValue in steps of 10.
                e.Graphics.DrawString((MaxValue - k * 10).ToString, New Font("Arial", 9), GraphBrush, New Rectangle(New Point(dx, j), New Size(28, 12)), sf)

                e.Graphics.DrawString((MaxValue - k * 10).ToString, New Font("Arial", 9), GraphBrush, New Point(sx, j))

            Next
        End Using

        ' DataType 0 draws the two series in fields 1 and 2. Any other value draws whichever of
        ' fields 3 to 8 are ticked, all in yellow.
        Select Case DataType
            Case 0
                Call graphDrawCommonSub(e.Graphics, 1, RGBmax)
                Call graphDrawCommonSub(e.Graphics, 2, RGBmin)

            Case Else
                ' umuCheck index n controls Data field n + 3.
                If CDbl(umuCheck(0)) = 1 Then Call graphDrawCommonSub(e.Graphics, 3, Color.Yellow)
                If CDbl(umuCheck(1)) = 1 Then Call graphDrawCommonSub(e.Graphics, 4, Color.Yellow)
                If CDbl(umuCheck(2)) = 1 Then Call graphDrawCommonSub(e.Graphics, 5, Color.Yellow)
                If CDbl(umuCheck(3)) = 1 Then Call graphDrawCommonSub(e.Graphics, 6, Color.Yellow)
                If CDbl(umuCheck(4)) = 1 Then Call graphDrawCommonSub(e.Graphics, 7, Color.Yellow)
                If CDbl(umuCheck(5)) = 1 Then Call graphDrawCommonSub(e.Graphics, 8, Color.Yellow)

                ' In the six-series view, lines are drawn here across all ticked series as one
                ' time-ordered sequence, slot by slot within each column, rather than per series.
                If ChartType = 0 OrElse ChartType = 1 Then
                    ' Join mode collects every non-empty value of the ticked series, left to
                    ' right, into one polyline, so gaps are bridged.
                    If lConnectSw = 1 Then
                        Dim ji As Int32 = 0
                        For i As Int32 = 0 To ColSu - 1
                            For ii As Int32 = 0 To 5
                                If CDbl(umuCheck(ii)) = 1 AndAlso Data(i, ii + 3) <> "" Then
                                    Dim DataX As Int32 = ColumnRight(i) + ColumnX(ii)
                                    Dim DataY As Int32 = ChartTop + Me.DataY(i, ii + 3)
                                    wPoint(ji) = New Point(DataX, DataY)
                                    ji += 1
                                End If
                            Next
                        Next
                        ' DrawLines needs at least two points. The array is trimmed so the unused
                        ' trailing entries, which would sit at (0,0), are not drawn.
                        If ji >= 2 Then
                            ReDim Preserve wPoint(ji - 1)
                            e.Graphics.DrawLines(New Pen(Color.Yellow, 1), wPoint)
                        End If

                    Else
                        ' Without join mode, a segment is drawn only between two adjacent slots
                        ' that are both ticked and non-empty, so any gap breaks the line.
                        For i As Int32 = 0 To ColSu - 1
                            ' The last column stops at slot 4, because slot 5 would link to column
                            ' ColSu, which is outside Data.
                            For ii As Int32 = 0 To IIf(i = ColSu - 1, 4, 5)
                                Dim iNext As Int32
                                Dim jj As Int32
                                ' Slot 5 links to slot 0 of the next column, so one day's last
                                ' reading connects to the next day's first.
                                If ii = 5 Then
                                    iNext = i + 1
                                    jj = 0
                                Else
                                    iNext = i
                                    jj = ii + 1
                                End If
                                ' Both ends must be ticked and have data; the fields used are slot
                                ' + 3.
                                If CDbl(umuCheck(ii)) = 1 AndAlso CDbl(umuCheck(jj)) = 1 AndAlso Data(i, ii + 3) <> "" AndAlso Data(iNext, jj + 3) <> "" Then
                                    Dim DataX As Int32 = ColumnRight(i) + ColumnX(ii)
                                    Dim DataY As Int32 = ChartTop + Me.DataY(i, ii + 3)
                                    Dim DataX2 As Int32 = ColumnRight(iNext) + ColumnX(jj)
                                    Dim DataY2 As Int32 = ChartTop + Me.DataY(iNext, jj + 3)
                                    e.Graphics.DrawLine(New Pen(Color.Yellow, 1), DataX, DataY, DataX2, DataY2)
                                End If
                            Next
                        Next
                    End If
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Draws one series, field jj of Data, in the given colour. Points, bars and value labels
    ''' follow ChartType and AtaiDraw. In the two-series view it also draws that series' own
    ''' connecting line. In the six-series view series lines are left to GraphDrawSub, and each
    ''' series sits at its own slot within the column.
    ''' </summary>
    Private Sub graphDrawCommonSub(ByRef gr As System.Drawing.Graphics, jj As Int32, RGBdata As System.Drawing.Color)
        ' Holds at most one point per column for the join-mode polyline.
        Dim wPoint(ColSu - 1) As Point
        Dim DataX As Int32
        Dim DataY As Int32

        Select Case DataType
            Case 0
                ' ChartType 0 and 1 both include points and lines.
                If ChartType = 0 OrElse ChartType = 1 Then

                    For i As Int32 = 0 To ColSu - 1
                        ' Points are plotted only for values from MinValue to MaxValue inclusive;
                        ' values outside the axis get no dot.
                        If Data(i, jj) <> "" AndAlso (CDbl(Data(i, jj)) >= MinValue And CDbl(Data(i, jj)) <= MaxValue) Then
                            ' The 8 px dot is centred on the column's middle, so it is offset 4 px
                            ' left and 4 px up.
                            DataX = CInt(ColumnRight(i) + (ColWidth / 2) - 4)
                            DataY = ChartTop + Me.DataY(i, jj) - 4
                            gr.FillEllipse(New SolidBrush(RGBdata), DataX, DataY, 8, 8)
                        End If
                    Next

                    ' Join mode draws one polyline through every non-empty value of this series,
                    ' skipping missing days.
                    If lConnectSw = 1 Then
                        Dim ji As Int32 = 0
                        For i As Int32 = 0 To ColSu - 1
                            If Data(i, jj) <> "" Then
                                DataX = CInt(ColumnRight(i) + (ColWidth / 2))
                                DataY = ChartTop + Me.DataY(i, jj)
                                wPoint(ji) = New Point(DataX, DataY)
                                ji += 1
                            End If
                        Next
                        If ji >= 2 Then
                            ReDim Preserve wPoint(ji - 1)
                            gr.DrawLines(New Pen(RGBdata, 1), wPoint)
                        End If
                    Else
                        ' Otherwise each pair of adjacent non-empty days gets its own segment, so
                        ' a missing day leaves a gap.
                        For i As Int32 = 0 To ColSu - 2
                            If Data(i, jj) <> "" And Data(i + 1, jj) <> "" Then
                                Dim DataX1 As Int32 = CInt(ColumnRight(i) + (ColWidth / 2))
                                Dim DataY1 As Int32 = ChartTop + Me.DataY(i, jj)
                                Dim DataX2 As Int32 = CInt(ColumnRight(i + 1) + (ColWidth / 2))
                                Dim DataY2 As Int32 = ChartTop + Me.DataY(i + 1, jj)
                                gr.DrawLine(New Pen(RGBdata, 1), DataX1, DataY1, DataX2, DataY2)
                            End If
                        Next
                    End If
                End If
                ' ChartType 0 and 2 both include bars.
                If ChartType = 0 Or ChartType = 2 Then
                    Using GraphBrush2 As New SolidBrush(Color.FromArgb(64, RGBdata))
                        For i As Int32 = 0 To ColSu - 1
                            If Data(i, jj) <> "" Then
                                ' A non-negative value gives a 20 px bar centred in the column,
                                ' running from the value down to the zero line.
                                If CDbl(Data(i, jj)) >= 0 Then
                                    DataX = CInt(ColumnRight(i) + (ColWidth / 2) - 10)
                                    If CDbl(Data(i, jj)) <= MaxValue Then
                                        DataY = ChartTop + Me.DataY(i, jj)
                                    Else
                                        DataY = ChartTop '本来の値を越えてしまう場合は折り返して枠上にグラフを描く
                                    End If
                                    ' The bar's lower end is the zero line, so its height is the
                                    ' distance from the value down to zero.
                                    Dim dataY2 As Int32 = ChartTop + MaxValueY()
                                    gr.FillRectangle(GraphBrush2, DataX, DataY, 20, dataY2 - DataY)
                                Else
                                    ' A negative value gives a bar from the zero line downward,
                                    ' |value| × PixelSu × Ritu pixels tall.
                                    DataX = CInt(ColumnRight(i) + (ColWidth / 2) - 10)
                                    Dim dataY2 As Int32 = ChartTop + MaxValueY()
                                    Dim dataH As Int32
                                    ' Values below MinValue are capped at |MinValue|, which is
                                    ' exactly the distance from the zero line to ChartBottom.
                                    If CDbl(Data(i, jj)) >= MinValue Then
                                        dataH = CInt(Math.Abs(CDbl(Data(i, jj))) * PixelSu * Ritu)
                                    Else
                                        dataH = CInt(Math.Abs(MinValue) * PixelSu * Ritu)
                                    End If

                                    gr.FillRectangle(GraphBrush2, DataX, dataY2, 20, dataH)
                                End If
                            End If
                        Next
                    End Using
                End If

                ' AtaiDraw 1 writes each value as text: 20 px above its point when it is positive,
                ' or just above the frame when it exceeds MaxValue.
                If AtaiDraw = 1 Then
                    Using GraphBrush As New SolidBrush(Color.White)
                        For i As Int32 = 0 To ColSu - 1
                            If Data(i, jj) <> "" Then
                                If CDbl(Data(i, jj)) >= 0 Then
                                    Dim dx As Int32 = CInt(ColumnRight(i) + (ColWidth / 2) - 10)
                                    Dim dy As Int32
                                    If CDbl(Data(i, jj)) <= MaxValue Then
                                        ' For example, a value 14.5 below MaxValue at 8 px per
                                        ' unit sits 116 px down, so its text starts at 96 px.
                                        dy = ChartTop + Me.DataY(i, jj) - 20
                                    Else
                                        dy = ChartTop - 15
                                    End If
                                    gr.DrawString(Data(i, jj), New Font("Arial", 9), GraphBrush, New Point(dx, dy))
                                Else
                                    Dim dx As Int32 = CInt(ColumnRight(i) + (ColWidth / 2) - 10)
                                    Dim dy As Int32
                                    If CDbl(Data(i, jj)) >= MinValue Then
                                        dy = ChartTop + Me.DataY(i, jj) + 5
                                        ' Negative values are written 5 px below their point but
                                        ' kept at least 15 px above ChartBottom so they stay
                                        ' inside the frame.
                                        If dy > ChartBottom - 15 Then dy = ChartBottom - 15
                                    Else
                                        dy = ChartBottom - 15
                                    End If
                                    gr.DrawString(Data(i, jj), New Font("Arial", 9), GraphBrush, New Point(dx, dy))
                                End If
                            End If
                        Next
                    End Using
                End If

            ' In the six-series view, field jj appears at slot jj - 3 of each column, so all six
            ' readings of a day sit side by side.
            Case Else
                If ChartType = 0 OrElse ChartType = 1 Then
                    For i As Int32 = 0 To ColSu - 1
                        If Data(i, jj) <> "" AndAlso (CDbl(Data(i, jj)) >= MinValue And CDbl(Data(i, jj)) <= MaxValue) Then
                            ' ColumnX(jj - 3) gives the slot's centre within the column, and the
                            ' dot is shifted 4 px to centre it.
                            DataX = CInt(ColumnRight(i) + ColumnX(jj - 3) - 4)
                            DataY = ChartTop + Me.DataY(i, jj) - 4
                            gr.FillEllipse(New SolidBrush(RGBdata), DataX, DataY, 8, 8)
                        End If
                    Next
                End If
                ' Bars here are 6 px wide and centred on the slot, so six fit in a 90 px column.
                If ChartType = 0 OrElse ChartType = 2 Then
                    Using GraphBrush As New SolidBrush(Color.FromArgb(100, RGBdata))
                        For i As Int32 = 0 To ColSu - 1
                            If Data(i, jj) <> "" Then
                                If CDbl(Data(i, jj)) >= 0 Then
                                    ' The two-series branch uses the same clipping rules, with
                                    ' narrower bars.
                                    Dim dx As Int32 = CInt(ColumnRight(i) + ColumnX(jj - 3) - 2)
                                    Dim dy As Int32

                                    If CDbl(Data(i, jj)) <= MaxValue Then
                                        dy = ChartTop + Me.DataY(i, jj)
                                    Else
                                        dy = ChartTop
                                    End If

                                    Dim dataY2 As Int32 = ChartTop + MaxValueY()
                                    gr.FillRectangle(GraphBrush, dx, dy, 6, dataY2 - dy)
                                Else
                                    Dim dx As Int32 = CInt(ColumnRight(i) + ColumnX(jj - 3) - 2)
                                    Dim dataY2 As Int32 = ChartTop + MaxValueY()
                                    Dim dataH As Int32
                                    If CDbl(Data(i, jj)) >= MinValue Then
                                        dataH = CInt(Math.Abs(CDbl(Data(i, jj))) * PixelSu * Ritu)
                                    Else
                                        dataH = CInt(Math.Abs(MinValue) * PixelSu * Ritu)
                                    End If

                                    gr.FillRectangle(GraphBrush, dx, dataY2, 6, dataH)
                                End If
                            End If
                        Next
                    End Using
                End If

                ' Labels use the series colour and are centred less widely than in the two-series
                ' view.
                If AtaiDraw = 1 Then
                    Using GraphBrush As New SolidBrush(RGBdata)
                        For i As Int32 = 0 To ColSu - 1
                            If Data(i, jj) <> "" Then
                                If CDbl(Data(i, jj)) >= 0 Then
                                    Dim dx As Int32 = CInt(ColumnRight(i) + ColumnX(jj - 3) - 6)
                                    Dim dy As Int32
                                    If CDbl(Data(i, jj)) <= MaxValue Then
                                        dy = ChartTop + Me.DataY(i, jj) - 20
                                    Else
                                        dy = ChartTop - 15
                                    End If
                                    gr.DrawString(Data(i, jj), New Font("Arial", 8), GraphBrush, New Point(dx, dy))
                                Else
                                    Dim dx As Int32 = CInt(ColumnRight(i) + ColumnX(jj - 3) - 6)
                                    Dim dy As Int32
                                    If CDbl(Data(i, jj)) >= MinValue Then
                                        dy = ChartTop + Me.DataY(i, jj) + 5
                                        ' Negative labels are clamped to ChartBottom itself, not
                                        ' 15 px above it.
                                        If dy > ChartBottom Then dy = ChartBottom
                                    Else
                                        dy = ChartBottom
                                    End If
                                    gr.DrawString(Data(i, jj), New Font("Arial", 9), GraphBrush, New Point(dx, dy))
                                End If
                            End If
                        Next
                    End Using
                End If
        End Select
    End Sub

    Function DataY(ByVal ii As Int32, ByVal jj As Int32) As Int32
        ' Pixels from ChartTop down to the value. For example, MaxValue 40, value 25.5, PixelSu 8
        ' and Ritu 1 give (40 - 25.5) × 8 = 116. A blank field would fail conversion, so callers
        ' test for "" first.
        DataY = CInt((MaxValue - CDbl(Data(ii, jj))) * PixelSu * Ritu)
    End Function

    Function ColumnX(ByVal jj As Int32) As Int32
        ' Centre of slot jj when the column is split into six equal parts. With ColWidth 90 that
        ' is 7.5 + 15 × jj, so slot 0 rounds to 8 and slot 5 (82.5) rounds to 82.
        ColumnX = CInt(ColWidth / 12 + (jj * (ColWidth / 6)))
    End Function

    Function MaxValueY() As Int32
        ' Pixels from ChartTop to the zero line. For example, MaxValue 40, PixelSu 8 and Ritu 1
        ' give 320.
        MaxValueY = CInt(MaxValue * PixelSu * Ritu)
    End Function

    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, eventArgs As EventArgs) Handles ComboBox2.SelectedIndexChanged

        ' A new column count changes the chart width, the label array, the size of Data and the
        ' grid row count, so everything is rebuilt.
        If LoadSw Then
            ColSu = CInt(ComboBox2.Text)
            ChartSizeSetSub()
            DateControlCreateSub()
            DateControlLocationSub()
            DateTextSetSub()
            ' Data is re-read and the grid re-initialised before listEditSub1, which indexes Data
            ' by the grid's row count.
            weatherReadSub()
            DataGridViewInitSub()
            listEditSub1()

            ' The scroll extent is recomputed and the view returns to the newest columns.
            ScrollLabel.Location = New System.Drawing.Point(ChartRight() + 40, 0)
            Panel1.ScrollControlIntoView(ScrollLabel)

            ChartLeft = ChartIniLeft + Panel1.AutoScrollPosition.X
            Panel1.Invalidate()
        End If
    End Sub

    Private Sub RadioButton1_0_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1_0.CheckedChanged
        If LoadSw Then
            ' Bound only to RadioButton1_0, which raises CheckedChanged when it is checked or
            ' unchecked, so selecting either button updates DataType.
            DataType = CInt(IIf(RadioButton1_0.Checked, 0, 1))
            Check2_0.Visible = CBool(IIf(DataType = 0, False, True))
            Check2_1.Visible = Check2_0.Visible
            Check2_2.Visible = Check2_0.Visible
            Check2_3.Visible = Check2_0.Visible
            Check2_4.Visible = Check2_0.Visible
            Check2_5.Visible = Check2_0.Visible
            ' Data already holds all nine fields, so only the column width, the labels and the
            ' layout change; nothing is re-read.
            ChartSizeSetSub()
            DateControlCreateSub()
            DateControlLocationSub()
            DateTextSetSub()

            ScrollLabel.Location = New System.Drawing.Point(ChartRight() + 40, 0)
            Panel1.ScrollControlIntoView(ScrollLabel)

            ChartLeft = ChartIniLeft + Panel1.AutoScrollPosition.X
            Panel1.Invalidate()
        End If
    End Sub

    Private Sub Check2_CheckStateChanged(sender As Object, eventArgs As EventArgs) Handles Check2_1.CheckStateChanged, Check2_0.CheckStateChanged, Check2_4.CheckStateChanged, Check2_5.CheckStateChanged, Check2_3.CheckStateChanged, Check2_2.CheckStateChanged
        If LoadSw Then
            ' The series index is the last character of the checkbox name; for example, Check2_3
            ' updates umuCheck(3).
            Dim i As Int32 = CInt(Microsoft.VisualBasic.Right(CType(sender, CheckBox).Name, 1))
            ' Stored as the string "1" or "0" so it can be saved joined with "/".
            umuCheck(i) = CStr(IIf(CType(sender, CheckBox).Checked, 1, 0))
            Panel1.Invalidate()
        End If
    End Sub

    Private Sub Option1_CheckedChanged(sender As Object, eventArgs As EventArgs) Handles Option1_0.CheckedChanged, Option1_3.CheckedChanged, Option1_2.CheckedChanged, Option1_1.CheckedChanged
        If LoadSw AndAlso CType(sender, RadioButton).Checked Then
            ' The last digit of the radio name picks the span: 0 to 3 map to 70, 60, 50 and 40.
            Select Case CInt(Microsoft.VisualBasic.Right(CType(sender, RadioButton).Name, 1))
                Case 0 : OndoHani = 70
                Case 1 : OndoHani = 60
                Case 2 : OndoHani = 50
                Case 3 : OndoHani = 40
            End Select
            ' The bottom of the axis and the pixels per unit both follow the new span before
            ' repainting.
            MinValue = CShort(MaxValue - OndoHani)
            PixelSu = CSng(ChartIniHeight / OndoHani)
            ' The data and grid are refreshed along with the span change.
            weatherReadSub()
            listEditSub1()
            Panel1.Invalidate()
        End If
    End Sub

    Private Sub Combo1_SelectedIndexChanged(sender As Object, eventArgs As EventArgs) Handles ComboBox1.SelectedIndexChanged
        If LoadSw Then
            ' MaxValue moves the whole axis. MinValue is recomputed so the span stays OndoHani;
            ' PixelSu is unchanged.
            MaxValue = CShort(CInt(ComboBox1.Text))
            MinValue = CShort(MaxValue - OndoHani)
            Panel1.Invalidate()
        End If

    End Sub

    Private Sub Option2_CheckedChanged(sender As Object, eventArgs As EventArgs) Handles Option2_0.CheckedChanged, Option2_1.CheckedChanged
        If LoadSw AndAlso CType(sender, RadioButton).Checked Then
            ' The last digit of the radio name gives 0 for daily and 1 for weekly, and is read
            ' through a late-bound Name.
            DayWeekSw = CType(Microsoft.VisualBasic.Right(sender.name, 1), Int16)
            DateTextSetSub()
            weatherReadSub()
            DataGridViewInitSub()
            listEditSub1()
            Panel1.Invalidate()
        End If
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox3.SelectedIndexChanged
        If LoadSw Then
            ' Bars, points and lines are chosen from this index at paint time.
            ChartType = ComboBox3.SelectedIndex

            CheckBox1.Enabled = CBool(IIf(ChartType = 2, False, True))
            Panel1.Invalidate()
        End If
    End Sub


    Private Sub CheckBox1_CheckStateChanged(sender As Object, eventArgs As EventArgs) Handles CheckBox1.CheckStateChanged
        If LoadSw Then
            ' Join mode applies at the next paint.
            lConnectSw = CShort(IIf(CheckBox1.Checked, 1, 0))
            Panel1.Invalidate()
        End If
    End Sub

    Private Sub CheckBox2_CheckStateChanged(sender As Object, eventArgs As EventArgs) Handles CheckBox2.CheckStateChanged
        If LoadSw Then
            ' Value labels are drawn only when this is 1.
            AtaiDraw = CInt(IIf(CheckBox2.Checked, 1, 0))
            Panel1.Invalidate()
        End If
    End Sub

    Private Sub CheckBox3_CheckStateChanged(sender As Object, eventArgs As EventArgs) Handles CheckBox3.CheckStateChanged
        If LoadSw Then
            ' Checked means 1, which hides the column separators.
            TateBar = CInt(IIf(CheckBox3.Checked, 1, 0))
            Panel1.Invalidate()
        End If

    End Sub


    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsPrint.MouseEnter, tsExit.MouseEnter, tsToday.MouseEnter, tsBackY.MouseEnter, tsBackW.MouseEnter, tsBackM.MouseEnter, tsNextY.MouseEnter, tsNextM.MouseEnter, tsNextW.MouseEnter, tsHelp.MouseEnter
        ' Both this handler and the tooltip handler below run on the same MouseEnter events.
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsPrint.MouseLeave, tsExit.MouseLeave, tsToday.MouseLeave, tsBackY.MouseLeave, tsBackW.MouseLeave, tsBackM.MouseLeave, tsNextY.MouseLeave, tsNextM.MouseLeave, tsNextW.MouseLeave, tsHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' Buttons are identified by item name; the navigation buttons map to the nextBackSub
        ' codes.
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsPrint"
                ' The form image is captured first, and the print dialog is then given that image
                ' with today's date and an empty comment.
                Call CaptureScreen(Me)

                Dim objItem As New TALNOREL_PhotoPrint.NX.frmSinglePrint
                objItem.cmdImgTypePro = 1
                objItem.cmdImageDataPro = HardCopyImage
                objItem.cmdDatePro = CDate(Today.ToString("yyyy/MM/dd"))
                objItem.cmdCommentDataPro = ""
                objItem.ShowDialog()
                objItem.Dispose()

                tsPrint.Checked = False

            Case "tsToday"
                ' Codes: 0 and 1 move a week back or forward, 2 and 3 a month, 4 and 5 a year, and
                ' 6 returns to today.
                nextBackSub(6)
            Case "tsBackW"
                nextBackSub(0)
            Case "tsBackM"
                nextBackSub(2)
            Case "tsBackY"
                nextBackSub(4)
            Case "tsNextW"
                nextBackSub(1)
            Case "tsNextM"
                nextBackSub(3)
            Case "tsNextY"
                nextBackSub(5)
            Case "tsHelp"
                Dim frmHelp As New TRZR_Help.NX.frmHelp
                frmHelp.cmdLinkAddress = "Viewer.htm#2100"
                frmHelp.Show(Me)

        End Select
    End Sub

    Protected Overrides Function ProcessDialogKey(keyData As Keys) As Boolean

        ' Esc closes the form. Left and Right move by a week, Down and Up by a month, and Home
        ' returns to today. Returning True stops further handling of the key.
        Select Case keyData And Keys.KeyCode
            Case Keys.Escape
                Me.Close()
                Return True
            Case Keys.Right
                nextBackSub(1)
                Return True
            Case Keys.Left
                nextBackSub(0)
                Return True
            Case Keys.Up
                nextBackSub(3)
                Return True
            Case Keys.Down
                nextBackSub(2)
                Return True
            Case Keys.Home
                nextBackSub(6)
                Return True
            Case Else
                ' Any other key gets the default dialog handling.
                Return MyBase.ProcessDialogKey(keyData)
        End Select

    End Function

    ''' <summary>
    ''' Moves the anchor date, re-derives firstDate and refreshes the data, grid, labels and chart.
    ''' The column count and layout are unchanged.
    ''' </summary>
    Private Sub nextBackSub(ByRef Index As Int32)
        Select Case Index
            Case 0 : kijunYMD = kijunYMD.AddDays(-7)
            Case 1 : kijunYMD = kijunYMD.AddDays(7)
            ' AddMonths clamps to the month's last day, so moving back from the 31st of a month
            ' that follows a shorter one lands on that month's last day.
            Case 2 : kijunYMD = kijunYMD.AddMonths(-1)
            Case 3 : kijunYMD = kijunYMD.AddMonths(1)
            Case 4 : kijunYMD = kijunYMD.AddYears(-1)
            Case 5 : kijunYMD = kijunYMD.AddYears(1)
            Case 6 : kijunYMD = Today
        End Select

        ' firstDate must follow kijunYMD before reading, because the weekly reader and labels are
        ' based on it.
        firstDate = kijunYMD.AddDays(-6)
        weatherReadSub()
        listEditSub1()
        DateTextSetSub()
        Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' DayWeekSw 0 reads single days; any other value reads seven-day averages.
    ''' </summary>
    Private Sub weatherReadSub()
        Select Case DayWeekSw
            Case 0
                weatherReadSub1()
            Case Else
                weatherReadSub2()
        End Select
    End Sub

    Private Sub weatherReadSub1()

        Dim ColWeek As Int32

        ' Data is reallocated to the current ColSu, so old values never carry over.
        ReDim Data(ColSu - 1, 8)

        ' The file is opened once for the whole loop and closed afterwards.
        cWeatherFileOpenSub()
        For ColWeek = 0 To ColSu - 1

            ' Record numbers count days from the fixed base date in the DateDiff call, with that
            ' date as record 1 and the next day as record 2.
            cWeatherFileRecNo = DateDiff("d", #1/1/2000#, kijunYMD.AddDays(ColWeek - (ColSu - 1))) + 1
            ' LOF \ Len is the number of whole records in the file. Dates before the base or past
            ' the last record leave the column blank.
            If CInt(LOF(cWeatherFileNo) \ Len(cWeatherFileRec)) >= cWeatherFileRecNo And cWeatherFileRecNo > 0 Then
                FileGet(cWeatherFileNo, cWeatherFileRec, cWeatherFileRecNo)
                Data(ColWeek, 0) = cWeatherFileRec.[Date]
                ' Each stored value is converted by KionHensyuSub from its paired fields into the
                ' text that is plotted.
                Data(ColWeek, 1) = KionHensyuSub(cWeatherFileRec.KionMax, cWeatherFileRec.KionMaxs)
                Data(ColWeek, 2) = KionHensyuSub(cWeatherFileRec.KionMin, cWeatherFileRec.KionMins)
                Data(ColWeek, 3) = KionHensyuSub(cWeatherFileRec.Kion1, cWeatherFileRec.Kion1s)
                Data(ColWeek, 4) = KionHensyuSub(cWeatherFileRec.Kion2, cWeatherFileRec.Kion2s)
                Data(ColWeek, 5) = KionHensyuSub(cWeatherFileRec.Kion3, cWeatherFileRec.Kion3s)
                Data(ColWeek, 6) = KionHensyuSub(cWeatherFileRec.Kion4, cWeatherFileRec.Kion4s)
                Data(ColWeek, 7) = KionHensyuSub(cWeatherFileRec.Kion5, cWeatherFileRec.Kion5s)
                Data(ColWeek, 8) = KionHensyuSub(cWeatherFileRec.Kion6, cWeatherFileRec.Kion6s)
            Else
                ' A column with no record has all nine fields set to "", so drawing and listing
                ' skip it.
                Data(ColWeek, 0) = ""
                Data(ColWeek, 1) = ""
                Data(ColWeek, 2) = ""
                Data(ColWeek, 3) = ""
                Data(ColWeek, 4) = ""
                Data(ColWeek, 5) = ""
                Data(ColWeek, 6) = ""
                Data(ColWeek, 7) = ""
                Data(ColWeek, 8) = ""
            End If
        Next
        cWeatherFileCloseSub()
    End Sub

    Private Sub weatherReadSub2()

        ' Sums and counts are indexed like the Data fields. Index 0 is unused, so field 0 stays ""
        ' in weekly mode.
        Dim SumOndo(8) As Single
        Dim cntData(8) As Int32
        Dim SetKion As String = ""

        ReDim Data(ColSu - 1, 8)
        cWeatherFileOpenSub()
        Dim i As Int32
        For ColWeek As Int32 = 0 To ColSu - 1
            ' YMD is the first day of this column's week. For the last column it equals firstDate,
            ' so the week ends on kijunYMD.
            Dim YMD As Date = firstDate.AddDays((ColWeek - (ColSu - 1)) * 7)
            Data(ColWeek, 0) = ""
            Data(ColWeek, 1) = ""
            Data(ColWeek, 2) = ""
            Data(ColWeek, 3) = ""
            Data(ColWeek, 4) = ""
            Data(ColWeek, 5) = ""
            Data(ColWeek, 6) = ""
            Data(ColWeek, 7) = ""
            Data(ColWeek, 8) = ""

            ' Totals restart for each week.
            For i = 0 To 8
                SumOndo(i) = 0
                cntData(i) = 0
            Next i

            For ii As Int32 = 0 To 6
                ' Reads the seven consecutive days YMD to YMD+6, using the same record numbering
                ' and bounds check as daily mode.
                cWeatherFileRecNo = DateDiff("d", #1/1/2000#, YMD.AddDays(ii)) + 1
                If CInt(LOF(cWeatherFileNo) \ Len(cWeatherFileRec)) >= cWeatherFileRecNo And cWeatherFileRecNo > 0 Then
                    FileGet(cWeatherFileNo, cWeatherFileRec, cWeatherFileRecNo)

                    ' Only fields whose raw value is above zero are counted, so the average uses
                    ' just the days that pass this test.
                    If cWeatherFileRec.KionMax > 0 Then
                        SetKion = KionHensyuSub(cWeatherFileRec.KionMax, cWeatherFileRec.KionMaxs)
                        SumOndo(1) += CSng(SetKion)
                        cntData(1) += 1
                    End If

                    If cWeatherFileRec.KionMin > 0 Then
                        SetKion = KionHensyuSub(cWeatherFileRec.KionMin, cWeatherFileRec.KionMins)
                        SumOndo(2) += CSng(SetKion)
                        cntData(2) += 1
                    End If

                    If cWeatherFileRec.Kion1 > 0 Then
                        SetKion = KionHensyuSub(cWeatherFileRec.Kion1, cWeatherFileRec.Kion1s)
                        SumOndo(3) += CSng(SetKion)
                        cntData(3) += 1
                    End If

                    If cWeatherFileRec.Kion2 > 0 Then
                        SetKion = KionHensyuSub(cWeatherFileRec.Kion2, cWeatherFileRec.Kion2s)
                        SumOndo(4) += CSng(SetKion)
                        cntData(4) += 1
                    End If

                    If cWeatherFileRec.Kion3 > 0 Then
                        SetKion = KionHensyuSub(cWeatherFileRec.Kion3, cWeatherFileRec.Kion3s)
                        SumOndo(5) += CSng(SetKion)
                        cntData(5) += 1
                    End If

                    If cWeatherFileRec.Kion4 > 0 Then
                        SetKion = KionHensyuSub(cWeatherFileRec.Kion4, cWeatherFileRec.Kion4s)
                        SumOndo(6) += CSng(SetKion)
                        cntData(6) += 1
                    End If

                    If cWeatherFileRec.Kion5 > 0 Then
                        SetKion = KionHensyuSub(cWeatherFileRec.Kion5, cWeatherFileRec.Kion5s)
                        SumOndo(7) += CSng(SetKion)
                        cntData(7) += 1
                    End If

                    If cWeatherFileRec.Kion6 > 0 Then
                        SetKion = KionHensyuSub(cWeatherFileRec.Kion6, cWeatherFileRec.Kion6s)
                        SumOndo(8) += CSng(SetKion)
                        cntData(8) += 1
                    End If
                End If
            Next

            ' The average is rounded to one decimal. For example, 10.0, 12.0 and 14.5 over three
            ' days give 36.5 / 3, which rounds to 12.2; with no counted days the field stays "".
            If cntData(1) <> 0 Then
                Data(ColWeek, 1) = CStr(Math.Round((CSng(SumOndo(1)) / cntData(1)), 1))
            Else
                Data(ColWeek, 1) = ""
            End If

            If cntData(2) <> 0 Then
                Data(ColWeek, 2) = CStr(Math.Round((CSng(SumOndo(2)) / cntData(2)), 1))
            Else
                Data(ColWeek, 2) = ""
            End If

            If cntData(3) <> 0 Then
                Data(ColWeek, 3) = CStr(Math.Round((CSng(SumOndo(3)) / cntData(3)), 1))
            Else
                Data(ColWeek, 3) = ""
            End If

            If cntData(4) <> 0 Then
                Data(ColWeek, 4) = CStr(Math.Round((CSng(SumOndo(4)) / cntData(4)), 1))
            Else
                Data(ColWeek, 4) = ""
            End If

            If cntData(5) <> 0 Then
                Data(ColWeek, 5) = CStr(Math.Round((CSng(SumOndo(5)) / cntData(5)), 1))
            Else
                Data(ColWeek, 5) = ""
            End If

            If cntData(6) <> 0 Then
                Data(ColWeek, 6) = CStr(Math.Round((CSng(SumOndo(6)) / cntData(6)), 1))
            Else
                Data(ColWeek, 6) = ""
            End If

            If cntData(7) <> 0 Then
                Data(ColWeek, 7) = CStr(Math.Round((CSng(SumOndo(7)) / cntData(7)), 1))
            Else
                Data(ColWeek, 7) = ""
            End If

            If cntData(8) <> 0 Then
                Data(ColWeek, 8) = CStr(Math.Round((CSng(SumOndo(8)) / cntData(8)), 1))
            Else
                Data(ColWeek, 8) = ""
            End If
        Next
        cWeatherFileCloseSub()
    End Sub

    Private Sub DataGridViewInitSub()
        ' One row per chart column and nine columns matching the Data fields; listEditSub1 depends
        ' on RowCount equalling ColSu.
        DataGridView1.RowCount = ColSu
        DataGridView1.ColumnCount = 9

        DataGridView1.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None

        DataGridView1.ScrollBars = ScrollBars.Vertical
        DataGridView1.EnableHeadersVisualStyles = False
        DataGridView1.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridView1.ColumnHeadersHeight = 18
        DataGridView1.ColumnHeadersDefaultCellStyle.Font = New Font("MS UI Gothic", 9)
        DataGridView1.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridView1.Columns(0).HeaderText = "日付"
        DataGridView1.Columns(1).HeaderText = "最高"
        DataGridView1.Columns(2).HeaderText = "最低"
        DataGridView1.Columns(3).HeaderText = "6時"
        DataGridView1.Columns(4).HeaderText = "9時"
        DataGridView1.Columns(5).HeaderText = "12時"
        DataGridView1.Columns(6).HeaderText = "15時"
        DataGridView1.Columns(7).HeaderText = "18時"
        DataGridView1.Columns(8).HeaderText = "21時"

        Dim o As Int32

        ' All columns share the width proportionally, and the date column gets twice the weight of
        ' each value column.
        For o = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(o).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Next

        DataGridView1.Columns(0).FillWeight = 20
        DataGridView1.Columns(1).FillWeight = 10
        DataGridView1.Columns(2).FillWeight = 10
        DataGridView1.Columns(3).FillWeight = 10
        DataGridView1.Columns(4).FillWeight = 10
        DataGridView1.Columns(5).FillWeight = 10
        DataGridView1.Columns(6).FillWeight = 10
        DataGridView1.Columns(7).FillWeight = 10
        DataGridView1.Columns(8).FillWeight = 10

        DataGridView1.RowHeadersVisible = False

        ' In light mode the date column is tinted; in dark mode the earlier DarkMode styling is
        ' left as it is.
        If DarkMode = False Then DataGridView1.Columns(0).DefaultCellStyle.BackColor = BaseMiddleColor2

        DataGridView1.RowsDefaultCellStyle.Font = New Font("MS UI Gothic", 9)

        ' Rows are fixed at 18 px because row auto-sizing is turned off above.
        For o = 0 To DataGridView1.RowCount - 1
            DataGridView1.Rows(o).Height = 18
        Next

        DataGridView1.CellBorderStyle = DataGridViewCellBorderStyle.Single

        For o = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(o).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

        For o = 0 To DataGridView1.ColumnCount - 1
            DataGridView1.Columns(o).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Clicks select whole rows, and the initial selection is cleared so no row starts
        ' highlighted.
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        DataGridView1.ClearSelection()


    End Sub

    ''' <summary>
    ''' Lists the columns newest first: row i shows Data row RowCount - 1 - i, so the top row is the
    ''' rightmost chart column.
    ''' </summary>
    Private Sub listEditSub1()

        For i As Int32 = 0 To DataGridView1.RowCount - 1

            If DayWeekSw = 0 Then
                ' In daily mode row i is dated kijunYMD minus i days, matching the reversed Data
                ' index.
                DataGridView1.Rows(i).Cells(0).Value = kijunYMD.AddDays(-i).ToString("yy/MM/dd")
            Else
                ' In weekly mode row i is dated kijunYMD minus 7i days, the week's last day, with
                ' the same "-" prefix as the chart labels.
                DataGridView1.Rows(i).Cells(0).Value = "-" & firstDate.AddDays(((i * -1) * 7) + 6).ToString("yy/MM/dd")
            End If

            ' Field 0 is not copied; the date cell is computed instead, so weekly rows still get a
            ' date.
            DataGridView1.Rows(i).Cells(1).Value = Data(DataGridView1.RowCount - 1 - i, 1)
            DataGridView1.Rows(i).Cells(2).Value = Data(DataGridView1.RowCount - 1 - i, 2)
            DataGridView1.Rows(i).Cells(3).Value = Data(DataGridView1.RowCount - 1 - i, 3)
            DataGridView1.Rows(i).Cells(4).Value = Data(DataGridView1.RowCount - 1 - i, 4)
            DataGridView1.Rows(i).Cells(5).Value = Data(DataGridView1.RowCount - 1 - i, 5)
            DataGridView1.Rows(i).Cells(6).Value = Data(DataGridView1.RowCount - 1 - i, 6)
            DataGridView1.Rows(i).Cells(7).Value = Data(DataGridView1.RowCount - 1 - i, 7)
            DataGridView1.Rows(i).Cells(8).Value = Data(DataGridView1.RowCount - 1 - i, 8)

        Next i

    End Sub

    ''' <summary>
    ''' Attaches a fixed hint to each option control; the six series checkboxes share one text.
    ''' </summary>
    Private Sub toolTipSub()

        ToolTip1.SetToolTip(Option1_0, "最高と最低気温の差が70℃のグラフを表示する")
        ToolTip1.SetToolTip(Option1_1, "最高と最低気温の差が60℃のグラフを表示する")
        ToolTip1.SetToolTip(Option1_2, "最高と最低気温の差が50℃のグラフを表示する")
        ToolTip1.SetToolTip(Option1_3, "最高と最低気温の差が40℃のグラフを表示する")
        ToolTip1.SetToolTip(ComboBox1, "グラフ上の最高気温を指定する")
        ToolTip1.SetToolTip(ComboBox2, "グラフの列数（日数または週数）を指定する")
        ToolTip1.SetToolTip(ComboBox3, "グラフのタイプ（線グラフ、棒グラフ）を指定する")

        ToolTip1.SetToolTip(Option2_0, "１日ごとの値を表示する")
        ToolTip1.SetToolTip(Option2_1, "１週間の平均値を表示する（未入力の日は計算から除く）")

        ToolTip1.SetToolTip(RadioButton1_0, "最大と最低温度をグラフ表示する")
        ToolTip1.SetToolTip(RadioButton1_1, "3時間ごとの気温をグラフ表示する")
        ToolTip1.SetToolTip(CheckBox1, "チェックすると未入力の日をとばしてグラフの線を接続する")
        ToolTip1.SetToolTip(CheckBox2, "チェックするとグラフ上に値を表示する")
        ToolTip1.SetToolTip(CheckBox3, "隣同士を区切る縦線を表示しない")

        ToolTip1.SetToolTip(Check2_0, "チェックした項目をグラフ表示する")
        ' The copies read Check2_0's text back so the six stay identical.
        ToolTip1.SetToolTip(Check2_1, ToolTip1.GetToolTip(Check2_0))
        ToolTip1.SetToolTip(Check2_2, ToolTip1.GetToolTip(Check2_0))
        ToolTip1.SetToolTip(Check2_3, ToolTip1.GetToolTip(Check2_0))
        ToolTip1.SetToolTip(Check2_4, ToolTip1.GetToolTip(Check2_0))
        ToolTip1.SetToolTip(Check2_5, ToolTip1.GetToolTip(Check2_0))


    End Sub

    ''' <summary>
    ''' Item tooltips are turned off and the hovered item's ToolTipText is shown as a balloon on the
    ''' whole ToolStrip instead; this relies on late binding to read ToolTipText.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsExit.MouseEnter, tsHelp.MouseEnter, tsToday.MouseEnter, tsBackY.MouseEnter, tsBackW.MouseEnter, tsBackM.MouseEnter, tsNextY.MouseEnter, tsNextM.MouseEnter, tsNextW.MouseEnter, tsPrint.MouseEnter
        ToolStrip1.ShowItemToolTips = False

        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ' The balloon stays up for 5 seconds, as set by AutoPopDelay above.
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Over any part of the strip that is not a button, item tooltips come back and the
        ' strip-wide balloon text is cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            'ToolTipを表示しない。
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every tooltip from ToolTip1 is sized 500 × 50 px, whatever its text length.
        e.ToolTipSize = New Drawing.Size(500, 50)
    End Sub


End Class
End Namespace
