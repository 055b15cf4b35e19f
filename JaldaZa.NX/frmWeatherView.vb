' Shows a modal window that lays out two month grids of daily weather marks, low/high readings and
' comments, and below them a scrollable chart of readings over the year up to a chosen date,
' compared with the year before. Toolbar buttons or arrow keys move the month string YYYYMM1 and
' CurDate together, and AllDispSub then recomputes the chart range, refills both grids and the
' Data1 series, and repaints. Data1 is shared state: EditSub3 or EditSub4 fills it, and the paint
' handlers read it together with the geometry fields that GraphLocationSizeSetSub derives from
' GraphSize and ColSu. Chart choices persist through GetSetting and SaveSetting. Clicking a day's
' weather mark opens a popup that stays tied to the selected picture box until it is closed.
Imports System.Drawing.Printing
Imports Microsoft.Win32
Namespace JaldaZa.NX

Public Class frmWeatherView
    ''' <summary>
    ''' Stays False until the Shown handler finishes; resize centring, checkbox saving and
    ''' picture-box hover all check it, so events raised while the form is being built do nothing.
    ''' </summary>
    Private LoadSw As Boolean = False
    ''' <summary>
    ''' Holds the current month as "yyyy/MM"; navigation appends "/01" to parse it, so it must keep
    ''' that format.
    ''' </summary>
    Private YYYYMM1 As String
    ''' <summary>
    ''' Four parallel arrays of 84 controls. Slots 0–41 form a 6×7 grid for the previous month on
    ''' Panel2, and slots 42–83 the same grid for the current month on Panel1. One slot index
    ''' addresses the day label, mark, reading and comment of one cell.
    ''' </summary>
    Private DDLabel(83) As Label
    Public WPicBox(83) As PictureBox
    Private KionLabel(83) As Label
    Private CommentLabel(83) As Label

    ''' <summary>
    ''' Tooltip text is built in steps for each day: WeatherMarkEditSub resets it, KionEditSub
    ''' appends the readings, and EditSub1 appends the comment and the click hint.
    ''' </summary>
    Private WToolTip As String
    Private KionStr As String = ""
    Private GColor1 As Color
    Private GColor2 As Color

    ''' <summary>
    ''' Number of chart columns: one per day (365, or 366 when the range holds a 29 February) in
    ''' daily mode, or 53 weeks in weekly mode. GraphBaseConditionSeSub sets it.
    ''' </summary>
    Private ColSu As Integer
    Private ChartLeft As Integer
    Private ChartTop As Integer
    Private ChartWidth As Integer
    Private ChartHeight As Integer
    Private ColWidth As Integer
    Private RowHeight As Integer
    ''' <summary>
    ''' Pixels per degree. Combined with Interval, RowHeight works out to 45 for every GraphSize
    ''' case, so ChartHeight is always 270.
    ''' </summary>
    Private PixelSu As Single
    Private MaxValue As Integer
    Private MinValue As Integer
    Private Interval As Integer
    ''' <summary>
    ''' Series by row: 0 is the high and 1 the low over the charted range; 2 and 3 are the high and
    ''' low for the same columns one year earlier. 999 marks a missing value. It is declared while
    ''' ColSu is still 0, so it has no columns until GraphBaseConditionSeSub resizes it.
    ''' </summary>
    Private Data1(3, ColSu - 1) As Single
    ''' <summary>
    ''' GraphTani 0 is daily and 1 weekly. GraphType 0–4 picks the series and whether lines or bars
    ''' are drawn. GraphSize 0–3 picks the temperature window.
    ''' </summary>
    Private GraphTani As Integer
    Private GraphType As Integer
    Private GraphSize As Integer
    Private GraphAtai As Boolean
    ''' <summary>
    ''' DateSave is the date passed in and is the Home target. CurDate moves with navigation.
    ''' GSentoHi is the date of chart column 0.
    ''' </summary>
    Private DateSave As Date
    Private CurDate As Date
    Private GSentoHi As Date
    ''' <summary>
    ''' Scratch accumulators for EditSub4's weekly averages, holding one sum and one count per Data1
    ''' row.
    ''' </summary>
    Private SngSum(3) As Single
    Private IntCtr(3) As Integer
    Private Panel1WidthSave As Integer
    Public FmPopup As LordaDor.NX.FrmPopup
    ''' <summary>
    ''' Running index of the day whose popup is open, or -1 when none is open. It matches a picture
    ''' box's Name and indexes WPosArray.
    ''' </summary>
    Public WPicIdx As Integer
    ''' <summary>
    ''' Maps the running day index assigned by EditSub1 (previous month first, then current) to that
    ''' day's control slot.
    ''' </summary>
    Public WPosArray() As Integer
    Private Ctr1 As Integer
    ''' <summary>
    ''' The constructor shows the form modally itself, so New returns only after the window closes.
    ''' The argument becomes both the home date and the first current date.
    ''' </summary>
    Public Sub New(argDate As Date)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        DateSave = argDate
        CurDate = argDate
        YYYYMM1 = argDate.ToString("yyyy/MM")
        CommonInitializeSub(Me)
        ShowDialog()
    End Sub

    ''' <summary>
    ''' Reads GraphTani before GraphBaseConditionSeSub so that ColSu and Data1 match the unit. It
    ''' then builds and places the 84 cell controls and restores the menu checks. Chart geometry is
    ''' set last because it needs both ColSu and GraphSize. The panels stay hidden until Shown fills
    ''' them.
    ''' </summary>
    Private Sub frmWeatherView_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        Dim Dar As New LorraRia.DarkMode
        Dar.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        ' In dark mode the weekday header labels of both grids get strong fills: Label1 and
        ' Label15 red, Label7 and Label10 blue, the rest gray.
        If DarkMode Then
            Label1.BackColor = Color.Red
            Label2.BackColor = Color.Gray
            Label3.BackColor = Color.Gray
            Label4.BackColor = Color.Gray
            Label5.BackColor = Color.Gray
            Label6.BackColor = Color.Gray
            Label7.BackColor = Color.Blue
            Label15.BackColor = Color.Red
            Label13.BackColor = Color.Gray
            Label11.BackColor = Color.Gray
            Label12.BackColor = Color.Gray
            Label14.BackColor = Color.Gray
            Label16.BackColor = Color.Gray
            Label10.BackColor = Color.Blue
        End If

        ' Dark mode uses lighter shades for the low series and the last-year series.
        GColor1 = IIf(DarkMode, Color.Aqua, Color.Blue)
        GColor2 = IIf(DarkMode, Color.Lime, Color.Green)
        ' Int of the stored string; a missing value falls back to "0", the daily unit.
        GraphTani = Int(GetSetting("TALNOREL_Diary.NP", "WeatherView", "GraphTani", "0"))
        GraphBaseConditionSeSub(DateSave)

        ' These paint handlers are attached with AddHandler rather than Handles, so EditAndDispSub
        ' and Panel4_Paint can detach them while data is rebuilt.
        AddHandler Panel1.Paint, AddressOf Panel1_Paint
        AddHandler Panel2.Paint, AddressOf Panel2_Paint
        AddHandler Panel4.Paint, AddressOf Panel4_Paint

        Panel1.Visible = False
        Panel2.Visible = False
        Panel4.Visible = False
        Panel4.BackColor = IIf(DarkMode, BaseMiddleColor, BaseLightColor)

        Panel3.Visible = False
        Panel3.BackColor = IIf(DarkMode, BaseMiddleColor, BaseLightColor)
        Panel5.Visible = False
        Panel5.BackColor = IIf(DarkMode, BaseMiddleColor, BaseLightColor)

        Panel6.Visible = False
        Panel6.BackColor = IIf(DarkMode, BaseMiddleColor, BaseLightColor)
        CheckBox1.Visible = False

        WPicIdx = -1
        Label8.Text = ""
        Label9.Text = ""
        Label17.Text = ""
        Label18.Text = ""

        AutoScroll = True
        ' Shrinks the form to the working area of its screen so the whole window fits.
        Dim ScWidth As Integer = Screen.GetWorkingArea(Me).Width
        Dim ScHeight As Integer = Screen.GetWorkingArea(Me).Height
        If Me.Width > ScWidth Then Me.Width = ScWidth
        If Me.Height > ScHeight Then Me.Height = ScHeight

        ' Runs before any cell is filled, because the tooltips later read splWeatherText by
        ' weather-mark index.
        splWeatherTextGetSub()
        ControlCreateSub(DDLabel, WPicBox, KionLabel, CommentLabel)
        ControlAllocateSub(DDLabel, WPicBox, KionLabel, CommentLabel)

        Select Case GraphTani
            Case 0
                TsDay.Checked = True
            Case 1
                TsWeek.Checked = True
        End Select

        GraphSize = Int(GetSetting("TALNOREL_Diary.NP", "WeatherView", "GraphSize", "0"))
        Select Case GraphSize
            Case 0
                tsDefaultSize.Checked = True
            Case 1
                tsHighPart.Checked = True
            Case 2
                tsMiddlePart.Checked = True
            Case 3
                tsLowPart.Checked = True
        End Select

        GraphType = Int(GetSetting("TALNOREL_Diary.NP", "WeatherView", "GraphType", "0"))
        Select Case GraphType
            Case 0
                tsLineGraph.Checked = True
            Case 1
                tsLineGraphMax.Checked = True
            Case 2
                tsLineGraphMin.Checked = True
            Case 3
                tsRedBarGraph.Checked = True
            Case 4
                tsBlueBarGraph.Checked = True
        End Select

        ' Setting CheckBox1.Checked here raises CheckedChanged, but LoadSw is still False, so the
        ' value is not written back.
        GraphAtai = CBool(GetSetting("TALNOREL_Diary.NP", "WeatherView", "GraphAtai", "True"))
        Select Case GraphAtai
            Case False
                CheckBox1.Checked = False
            Case True
                CheckBox1.Checked = True
        End Select
        TsLabel3CommentSub()

        GraphLocationSizeSetSub()
    End Sub

    Private Sub frmWeatherView_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If LoadSw Then
            ' Centres BasePanel in the client area, or pins it to 0 when the client is smaller.
            ' For example, a client 1000 wide and a panel 800 wide gives Left 100.
            BasePanel.Left = If(ClientSize.Width > BasePanel.Width, (ClientSize.Width - BasePanel.Width) \ 2, 0)
            BasePanel.Top = If(ClientSize.Height > BasePanel.Height, (ClientSize.Height - BasePanel.Height) \ 2, 0)
        End If
    End Sub

    ''' <summary>
    ''' Runs after the form is visible. It fills the grids and chart data, reveals the panels, and
    ''' then scrolls the chart to its right end so the latest column is in view.
    ''' </summary>
    Private Sub frmWeatherView_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        EditAndDispSub()
        Panel1.Visible = True
        Panel2.Visible = True
        Panel4.Visible = True
        Panel3.Visible = True
        Panel5.Visible = True
        Panel6.Visible = True
        CheckBox1.Visible = True

        Panel4.AutoScrollPosition = New Point(0, 0)
        ' Button1 is placed at the far right of the chart width (daily: 17 × 365 = 6205, minus its
        ' own width). Scrolling it into view scrolls Panel4 to the end. AutoScrollPosition.X,
        ' which is negative after scrolling, becomes the drawing offset ChartLeft.
        Button1.Left = ColWidth * ColSu - Button1.Width
        Panel4.ScrollControlIntoView(Button1)
        ChartLeft = Panel4.AutoScrollPosition.X

        ' Focus on Button1 lets its PreviewKeyDown claim the arrow keys.
        Button1.Select()
        LoadSw = True
    End Sub

    ''' <summary>
    ''' All chart drawing uses ChartLeft as its horizontal offset, so ChartLeft must follow the
    ''' horizontal scroll position.
    ''' </summary>
    Private Sub Panel4_Scroll(sender As Object, e As ScrollEventArgs) Handles Panel4.Scroll
        If e.ScrollOrientation = ScrollOrientation.HorizontalScroll Then
            If e.NewValue - e.OldValue <> 0 Then
                ChartLeft = Panel4.AutoScrollPosition.X
            End If
        End If
    End Sub

    Sub fmWeatherView_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        Dim GLdn As New LorraRia.Gradation
        GLdn.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub

    ''' <summary>
    ''' Draws the separator under each of the six grid rows plus the two outer vertical edges.
    ''' Coordinates come from slots 0–41; ControlAllocateSub gives slots ii and ii+42 the same
    ''' positions, so these coordinates fit Panel1 as well.
    ''' </summary>
    Sub Panel1_Paint(sender As Object, e As PaintEventArgs)
        Using pen As New Pen(BaseLightColor, 1)
            pen.DashStyle = Drawing2D.DashStyle.Solid
            ' ii steps through 0, 7, …, 35, the first cell of each row.
            For ii = 0 To 35 Step 7
                e.Graphics.DrawLine(pen, Label1.Left - 3, CommentLabel(ii).Bottom + 4, Label7.Right + 2, CommentLabel(ii).Bottom + 4)
            Next
            e.Graphics.DrawLine(pen, Label1.Left - 3, DDLabel(0).Top, Label1.Left - 3, CommentLabel(35).Bottom + 4)
            e.Graphics.DrawLine(pen, Label7.Right + 2, DDLabel(6).Top, Label7.Right + 2, CommentLabel(41).Bottom + 4)
        End Using
    End Sub

    ''' <summary>
    ''' Draws the same grid lines as Panel1_Paint, taking coordinates from slots 42–83, which share
    ''' the layout of slots 0–41.
    ''' </summary>
    Sub Panel2_Paint(sender As Object, e As PaintEventArgs)
        Using pen As New Pen(BaseLightColor, 1)
            pen.DashStyle = Drawing2D.DashStyle.Solid
            For ii = 0 To 35 Step 7
                e.Graphics.DrawLine(pen, Label15.Left - 3, CommentLabel(ii + 42).Bottom + 4, Label10.Right + 2, CommentLabel(ii + 42).Bottom + 4)
            Next
            e.Graphics.DrawLine(pen, Label15.Left - 3, DDLabel(42).Top, Label15.Left - 3, CommentLabel(77).Bottom + 4)
            e.Graphics.DrawLine(pen, Label10.Right + 2, DDLabel(48).Top, Label10.Right + 2, CommentLabel(83).Bottom + 4)
        End Using
    End Sub

    Sub Panel4_Paint(sender As Object, e As PaintEventArgs)
        ' The handler detaches itself while drawing and reattaches afterwards.
        RemoveHandler Me.Panel4.Paint, AddressOf Panel4_Paint
        ' Grid, labels and shading are drawn first so the series appear on top of them.
        TateYokoBarDrawSub(e)
        GraphDrawSub(e, Panel4)
        AddHandler Panel4.Paint, AddressOf Panel4_Paint
    End Sub

    ''' <summary>
    ''' Panel3 and Panel5 carry the same temperature scale, one on each side of the chart.
    ''' </summary>
    Sub Panel3_5_Paint(sender As Object, e As PaintEventArgs) Handles Panel5.Paint, Panel3.Paint
        YokoMemoriDrawSub(sender, e)
    End Sub

    ''' <summary>
    ''' Closes any open popup, removes several values under the WeatherView settings key, and closes
    ''' an open help window.
    ''' </summary>
    Private Sub frmWeatherView_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If FmPopup IsNot Nothing Then
            FmPopup.Dispose()
            FmPopup = Nothing
        End If
        Dim objReg As RegistryKey
        ' Opened writable so values can be deleted. When the key does not exist the call returns
        ' Nothing and deletion is skipped. DeleteValue with False does not throw for an absent
        ' value.
        objReg = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\WeatherView", True)
        If objReg IsNot Nothing Then
            objReg.DeleteValue("wState", False)
            objReg.DeleteValue("Width", False)
            objReg.DeleteValue("Height", False)
            objReg.DeleteValue("DataHani", False)
            objReg.DeleteValue("LeftPos", False)
            objReg.DeleteValue("TopPos", False)
            objReg.Close()
        End If

        ' Stops at the first form named frmHelp. Closing it changes OpenForms, so the loop is left
        ' at once rather than continuing the enumeration.
        For Each CForm As Form In Application.OpenForms
            If CForm.Name = "frmHelp" Then
                CForm.Close()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows a hand cursor over the toolbar items; the MouseLeave handler below restores the
    ''' default.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles TsYYBack.MouseEnter,
        TsPrint.MouseEnter,
        TsHome.MouseEnter,
        TsHelp.MouseEnter,
        TsExport.MouseEnter,
        TsClose.MouseEnter,
        TsYYNext.MouseEnter,
        TsGraphType.MouseEnter,
        TsGraphSize.MouseEnter,
        TsMMNext.MouseEnter,
        TsMMBack.MouseEnter

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles TsYYBack.MouseLeave,
        TsPrint.MouseLeave,
        TsHome.MouseLeave,
        TsHelp.MouseLeave,
        TsExport.MouseLeave,
        TsClose.MouseLeave,
        TsYYNext.MouseLeave,
        TsGraphType.MouseLeave,
        TsGraphSize.MouseLeave,
        TsMMNext.MouseLeave,
        TsMMBack.MouseLeave

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Dispatches by item name. Month and year steps move YYYYMM1 and CurDate by the same amount
    ''' and redraw. Home restores the original date and also scrolls the chart back to its end.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "TsClose" : Me.Close()

            Case "TsMMBack"
                ' YYYYMM1 is parsed as the first of its month, so its step never clamps. CurDate
                ' keeps its day, which AddMonths clamps to the month length; for example, day 31
                ' moved into a 30-day month becomes day 30 and stays 30 afterwards.
                YYYYMM1 = CDate(YYYYMM1 & "/01").AddMonths(-1).ToString("yyyy/MM")
                CurDate = CurDate.AddMonths(-1)
                AllDispSub("")

            Case "TsMMNext"
                YYYYMM1 = CDate(YYYYMM1 & "/01").AddMonths(1).ToString("yyyy/MM")
                CurDate = CurDate.AddMonths(1)
                AllDispSub("")

            Case "TsYYBack"
                YYYYMM1 = CDate(YYYYMM1 & "/01").AddYears(-1).ToString("yyyy/MM")
                CurDate = CurDate.AddYears(-1)
                AllDispSub("")

            Case "TsYYNext"
                YYYYMM1 = CDate(YYYYMM1 & "/01").AddYears(1).ToString("yyyy/MM")
                CurDate = CurDate.AddYears(1)
                AllDispSub("")

            Case "TsHome"
                YYYYMM1 = DateSave.ToString("yyyy/MM")
                CurDate = DateSave
                AllDispSub("Home")

            Case "TsPrint"
                ' The item stays checked while the capture and the print dialog run, and is
                ' cleared once the dialog closes.
                TsPrint.Checked = True
                CaptureScreen(Me)
                Dim Fm As New TALNOREL_PhotoPrint.NX.frmSinglePrint With {
                    .cmdImgTypePro = 1,
                    .cmdImageDataPro = HardCopyImage,
                    .cmdDatePro = Today.ToString("yyyy/MM/dd"),
                    .cmdCommentDataPro = ""
                }
                Fm.ShowDialog()
                Fm.Dispose()
                TsPrint.Checked = False

            Case "TsExport"
                Dim Fm As New FrmWeatherExport()

            Case "TsHelp"
                ' Help opens modeless with this form as its owner; FormClosing later closes it by
                ' name.
                With New TRZR_Help.NX.frmHelp
                    .cmdLinkAddress = "Viewer.htm#2050"
                    .Show(Me)
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Switching between daily and weekly changes the column count. The range, the Data1 size, the
    ''' geometry and the data are therefore rebuilt in that order, and then the chart is scrolled
    ''' back to its end.
    ''' </summary>
    Private Sub TsGraphTani_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles TsGraphTani.DropDownItemClicked
        Select Case e.ClickedItem.Name
            Case "TsDay"
                GraphTani = 0
                TsDay.Checked = True
                TsWeek.Checked = False
            Case "TsWeek"
                GraphTani = 1
                TsDay.Checked = False
                TsWeek.Checked = True

        End Select
        SaveSetting("TALNOREL_Diary.NP", "WeatherView", "GraphTani", GraphTani.ToString)

        ' Uses CurDate, so the chart stays on the month being viewed rather than the starting
        ' date.
        GraphBaseConditionSeSub(CurDate)
        GraphLocationSizeSetSub()
        Select Case GraphTani
            Case 0 : EditSub3()
            Case 1 : EditSub4()
        End Select

        Panel4.AutoScrollPosition = New Point(0, 0)
        Button1.Left = ColWidth * ColSu - Button1.Width
        Panel4.ScrollControlIntoView(Button1)
        ChartLeft = Panel4.AutoScrollPosition.X

        Panel4.Invalidate()
    End Sub

    ''' <summary>
    ''' Only the choice of series changes, so no data is reread; only the caption and the chart
    ''' repaint.
    ''' </summary>
    Private Sub TsGraphType_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles TsGraphType.DropDownItemClicked
        Select Case e.ClickedItem.Name
            Case "tsLineGraph"
                GraphType = 0
                tsLineGraph.Checked = True
                tsLineGraphMax.Checked = False
                tsLineGraphMin.Checked = False
                tsRedBarGraph.Checked = False
                tsBlueBarGraph.Checked = False
            Case "tsLineGraphMax"
                GraphType = 1
                tsLineGraph.Checked = False
                tsLineGraphMax.Checked = True
                tsLineGraphMin.Checked = False
                tsRedBarGraph.Checked = False
                tsBlueBarGraph.Checked = False
            Case "tsLineGraphMin"
                GraphType = 2
                tsLineGraph.Checked = False
                tsLineGraphMax.Checked = False
                tsLineGraphMin.Checked = True
                tsRedBarGraph.Checked = False
                tsBlueBarGraph.Checked = False
            Case "tsRedBarGraph"
                GraphType = 3
                tsLineGraph.Checked = False
                tsLineGraphMax.Checked = False
                tsLineGraphMin.Checked = False
                tsRedBarGraph.Checked = True
                tsBlueBarGraph.Checked = False
            Case "tsBlueBarGraph"
                GraphType = 4
                tsLineGraph.Checked = False
                tsLineGraphMax.Checked = False
                tsLineGraphMin.Checked = False
                tsRedBarGraph.Checked = False
                tsBlueBarGraph.Checked = True
        End Select
        SaveSetting("TALNOREL_Diary.NP", "WeatherView", "GraphType", GraphType.ToString)
        TsLabel3CommentSub()
        Panel4.Invalidate()
    End Sub

    ''' <summary>
    ''' The temperature window changes the scale and the zero line. The geometry is recomputed and
    ''' both scale panels and the chart repaint.
    ''' </summary>
    Private Sub TsGraphSize_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles TsGraphSize.DropDownItemClicked
        Select Case e.ClickedItem.Name
            Case "tsDefaultSize"
                GraphSize = 0
                tsDefaultSize.Checked = True
                tsHighPart.Checked = False
                tsMiddlePart.Checked = False
                tsLowPart.Checked = False
            Case "tsHighPart"
                GraphSize = 1
                tsDefaultSize.Checked = False
                tsHighPart.Checked = True
                tsMiddlePart.Checked = False
                tsLowPart.Checked = False
            Case "tsMiddlePart"
                GraphSize = 2
                tsDefaultSize.Checked = False
                tsHighPart.Checked = False
                tsMiddlePart.Checked = True
                tsLowPart.Checked = False
            Case "tsLowPart"
                GraphSize = 3
                tsDefaultSize.Checked = False
                tsHighPart.Checked = False
                tsMiddlePart.Checked = False
                tsLowPart.Checked = True
        End Select
        SaveSetting("TALNOREL_Diary.NP", "WeatherView", "GraphSize", GraphSize.ToString)
        TsLabel3CommentSub()
        GraphLocationSizeSetSub()

        Panel3.Invalidate()
        Panel4.Invalidate()
        Panel5.Invalidate()
    End Sub

    ''' <summary>
    ''' Builds the caption describing the current unit, window and series from the three settings.
    ''' Bar types 3 and 4 get the same series wording as line types 1 and 2.
    ''' </summary>
    Private Sub TsLabel3CommentSub()
        Label18.Text = "※グラフの表示条件："
        Select Case GraphTani
            Case 0 : Label18.Text += "一日単位"
            Case 1 : Label18.Text += "週の平均"
        End Select
        Select Case GraphSize
            Case 0 : Label18.Text += "、デフォルトサイズ"
            Case 1 : Label18.Text += "、高温部分にフォーカス"
            Case 2 : Label18.Text += "、中間部分にフォーカス"
            Case 3 : Label18.Text += "、低温部分にフォーカス"
        End Select
        Select Case GraphType
            Case 0 : Label18.Text += "、最高気温と最低気温"
            Case 1 : Label18.Text += "、最高気温"
            Case 2 : Label18.Text += "、最低気温"
            Case 3 : Label18.Text += "、最高気温"
            Case 4 : Label18.Text += "、最低気温"
        End Select
    End Sub

    ''' <summary>
    ''' Arrow keys normally move focus between controls. Marking them as input keys leaves them to
    ''' the form's KeyDown for navigation.
    ''' </summary>
    Private Sub Button1_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles Button1.PreviewKeyDown
        If {Keys.Left, Keys.Right, Keys.Up, Keys.Down}.Contains(e.KeyCode) Then e.IsInputKey = True
    End Sub

    ''' <summary>
    ''' Right and Left step one month, Up and Down one year, and Home returns to the starting date,
    ''' matching the toolbar buttons.
    ''' </summary>
    Private Sub frmWeatherView_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape : Me.Close()
            Case Keys.Right
                YYYYMM1 = CDate(YYYYMM1 & "/01").AddMonths(1).ToString("yyyy/MM")
                CurDate = CurDate.AddMonths(1)
                AllDispSub("")
            Case Keys.Left
                YYYYMM1 = CDate(YYYYMM1 & "/01").AddMonths(-1).ToString("yyyy/MM")
                CurDate = CurDate.AddMonths(-1)
                AllDispSub("")
            Case Keys.Up
                YYYYMM1 = CDate(YYYYMM1 & "/01").AddYears(1).ToString("yyyy/MM")
                CurDate = CurDate.AddYears(1)
                AllDispSub("")
            Case Keys.Down
                YYYYMM1 = CDate(YYYYMM1 & "/01").AddYears(-1).ToString("yyyy/MM")
                CurDate = CurDate.AddYears(-1)
                AllDispSub("")
            Case Keys.Home
                YYYYMM1 = DateSave.ToString("yyyy/MM")
                CurDate = DateSave
                AllDispSub("Home")
        End Select
    End Sub

    ''' <summary>
    ''' Ignored during Load, when restoring the saved value also raises this event.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If LoadSw Then
            GraphAtai = CBool(CheckBox1.Checked)
            SaveSetting("TALNOREL_Diary.NP", "WeatherView", "GraphAtai", GraphAtai.ToString)
            Panel4.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' A Pos of "Home" also resets the scroll to the chart end; any other move keeps the current
    ''' scroll offset.
    ''' </summary>
    Private Sub AllDispSub(Pos As String)
        GraphBaseConditionSeSub(CurDate)
        EditAndDispSub()

        If Pos = "Home" Then
            Panel4.AutoScrollPosition = New Point(0, 0)
            Button1.Left = ColWidth * ColSu - Button1.Width
            Panel4.ScrollControlIntoView(Button1)
            ChartLeft = Panel4.AutoScrollPosition.X
        End If
        Panel4.Invalidate()

        ' Starts the reveal animation: both grid panels shrink to 10 px and the timer widens them
        ' back.
        Timer1.Interval = 20
        ' Records the full width only when no animation is running. Otherwise a move made during
        ' an animation would store a narrowed width.
        If Not Timer1.Enabled Then Panel1WidthSave = Panel1.Width
        Panel1.Width = 10
        Panel2.Width = 10
        Timer1.Start()
    End Sub

    ''' <summary>
    ''' Each 20 ms tick widens both panels by 50 px. For example, with a saved width of 480, widths
    ''' go 60, 110, …, 460; the next step of 510 exceeds 480, so the timer stops and the exact width
    ''' is restored.
    ''' </summary>
    Private Sub Timer1_Tick_1(sender As Object, e As EventArgs) Handles Timer1.Tick
        Dim wW As Integer = Panel1.Width + 50
        If wW <= Panel1WidthSave Then
            Panel1.Width = wW
            Panel2.Width = wW
        Else
            Timer1.Stop()
            Panel1.Width = Panel1WidthSave
            Panel2.Width = Panel1WidthSave
        End If
    End Sub

    ''' <summary>
    ''' Sets GSentoHi and ColSu, then reallocates Data1. GraphLocationSizeSetSub must run afterwards
    ''' because ChartWidth depends on ColSu.
    ''' </summary>
    Private Sub GraphBaseConditionSeSub(Hizuke As Date)
        Select Case GraphTani
            Case 0
                ' Daily mode: the range is the year ending on Hizuke, starting one year back plus
                ' one day. ColSu is therefore 365, or 366 when a 29 February falls inside, and
                ' Hizuke is the last column.
                GSentoHi = Hizuke.AddMonths(-12).AddDays(1)
                Dim ts = Hizuke - GSentoHi
                ColSu = ts.Days + 1

            Case 1
                ColSu = 53
                ' Weekly mode: Weekday returns 1 for Sunday through 7 for Saturday, and the offset
                ' moves to that week's Monday. For example, Wednesday (4) goes back 2 days and
                ' Sunday goes back 6. Column 0 starts 52 weeks before that Monday, so column 52 is
                ' the week containing Hizuke.
                Dim GSentoHiYobi = Hizuke.AddDays(IIf(Weekday(Hizuke) = vbSunday, -6, 0 - (Weekday(Hizuke) - 2)))
                GSentoHi = GSentoHiYobi.AddDays((0 - (ColSu - 1)) * 7)
        End Select
        ' ReDim clears the contents, so EditSub3 or EditSub4 must refill Data1 before the next
        ' paint.
        ReDim Data1(3, ColSu - 1)
    End Sub

    ''' <summary>
    ''' Paint handlers are detached while the grids and series are rebuilt, so a repaint cannot read
    ''' half-filled data. They are reattached at the end.
    ''' </summary>
    Private Sub EditAndDispSub()
        RemoveHandler Panel1.Paint, AddressOf Panel1_Paint
        RemoveHandler Panel2.Paint, AddressOf Panel2_Paint
        RemoveHandler Panel4.Paint, AddressOf Panel4_Paint
        ToolTip1.RemoveAll()

        ' Ctr1 runs across both EditSub1 calls. WPosArray gets room for every slot and is then
        ' trimmed to the days actually filled.
        Ctr1 = -1
        ReDim WPosArray(83)

        Label8.Text = YYYYMM1 & "（当月）"
        Dim YYYYMM2 = CDate(YYYYMM1 & "/01").AddMonths(-1).ToString("yyyy/MM")
        Label9.Text = YYYYMM2 & "（前月）"

        ' The previous month fills slots 0–41 and the current month fills 42–83. The order matters
        ' because the running indexes continue from one call into the next.
        EditSub1(1, YYYYMM2)
        EditSub1(2, YYYYMM1)
        Select Case GraphTani
            Case 0 : EditSub3()
            Case 1 : EditSub4()
        End Select
        ' For example, 30 days plus 31 days leaves Ctr1 at 60, so 61 entries remain.
        ReDim Preserve WPosArray(Ctr1)
        AddHandler Panel1.Paint, AddressOf Panel1_Paint
        AddHandler Panel2.Paint, AddressOf Panel2_Paint
        AddHandler Panel4.Paint, AddressOf Panel4_Paint
    End Sub

    ''' <summary>
    ''' First clears all 42 cells of the block and detaches their mouse handlers, then fills cells
    ''' starting from the weekday of the 1st. Kubun 1 targets slots 0–41; any other value targets
    ''' 42–83.
    ''' </summary>
    Private Sub EditSub1(Kubun As Integer, YYYYMM3 As String)
        Dim Ctr As Integer
        For Dd = 0 To 41
            Dim Set1 As Integer = IIf(Kubun = 1, Dd, Dd + 42)
            DDLabel(Set1).Text = ""
            WPicBox(Set1).Image = Nothing

            KionLabel(Set1).Text = "―"
            KionLabel(Set1).ForeColor = IIf(DarkMode, Color.White, Color.Black)
            CommentLabel(Set1).Text = ""

            WPicBox(Set1).Cursor = Cursors.Default
            WPicBox(Set1).Tag = ""
            ' Removing a handler that is not attached does nothing, so each cell carries at most
            ' one of each handler after refilling.
            RemoveHandler WPicBox(Set1).MouseMove, AddressOf WPicBox_MouseMove
            RemoveHandler WPicBox(Set1).MouseLeave, AddressOf WPicBox_MouseLeave
            RemoveHandler WPicBox(Set1).MouseClick, AddressOf WPicBox_MouseClick
        Next

        Ctr = 0
        ' DayOfWeek is 0 for Sunday, so the 1st lands in its weekday's column. For example, a
        ' month starting on Wednesday puts day 1 in slot 3 and day n in slot n+2. Slots past the
        ' month's end fail IsDate and stay blank.
        For Wk = CDate(YYYYMM3 & "/1").DayOfWeek To 41
            Dim Set1 As Integer = IIf(Kubun = 1, Wk, Wk + 42)
            Ctr += 1
            Dim YYYYMMDD As String = YYYYMM3 & "/" & CStr(Ctr)
            Dim WeatherInfo1 As LorraRia.Weather
            Dim KionInfo1 As LorraRia.KionInfo
            If IsDate(YYYYMMDD) Then
                Ctr1 += 1
                WPosArray(Ctr1) = Set1
                WToolTip = ""
                ' The picture box's Name holds the running index as two digits; the click handlers
                ' convert it back to an integer to find the popup day.
                WPicBox(Set1).Name = Ctr1.ToString("00")

                DDLabel(Set1).Text = Ctr
                DDLabel(Set1).ForeColor = IIf(DarkMode, Color.White, Color.Black)

                WeatherInfo1 = New LorraRia.Weather(weatherFile, splWeatherImageFolder)
                WeatherInfo1.weatherDataRead(YYYYMMDD)
                ' Sets the image and resets WToolTip. KionEditSub then appends to it, so this call
                ' must come first.
                WeatherMarkEditSub(WPicBox(Set1), WeatherInfo1.WeatherMarkPro, WeatherInfo1.WeatherMarkIdxPro)

                KionInfo1 = New LorraRia.KionInfo(KionFile)
                KionInfo1.KionDataRead(CDate(YYYYMMDD))
                ' If both readings are empty, KionStr is empty and replaces the dash set during
                ' clearing.
                KionEditSub(KionInfo1.KionLStrLink, KionInfo1.KionHStrLink)
                KionLabel(Set1).Text = KionStr
                KionLabel(Set1).ForeColor = IIf(DarkMode, Color.White, Color.Black)
                CommentLabel(Set1).Text = KionInfo1.CommentLink
                CommentLabel(Set1).ForeColor = IIf(DarkMode, Color.White, Color.Black)
                WToolTip &= KionInfo1.CommentLink & vbCrLf
                WToolTip &= "※クリックするとポップアップビューアが開きます"
                ' Tooltips, the hand cursor, the date Tag and the mouse handlers are added only
                ' for days that have a weather mark; other days stay inert.
                If WeatherInfo1.WeatherMarkPro IsNot Nothing Then
                    ToolTip1.SetToolTip(WPicBox(Set1), WToolTip)
                    ToolTip1.SetToolTip(KionLabel(Set1), WToolTip)
                    ToolTip1.SetToolTip(CommentLabel(Set1), WToolTip)
                    WPicBox(Set1).Cursor = Cursors.Hand
                    WPicBox(Set1).Tag = YYYYMM3 & "/" & CStr(Ctr)
                    AddHandler WPicBox(Set1).MouseMove, AddressOf WPicBox_MouseMove
                    AddHandler WPicBox(Set1).MouseLeave, AddressOf WPicBox_MouseLeave
                    AddHandler WPicBox(Set1).MouseClick, AddressOf WPicBox_MouseClick
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Daily series: every column first gets 999, and each present reading then replaces it. Rows 2
    ''' and 3 read the same columns shifted one year back.
    ''' </summary>
    Private Sub EditSub3()
        For ii = 0 To Me.Data1.GetUpperBound(1)
            Data1(0, ii) = 999
            Data1(1, ii) = 999
            Data1(2, ii) = 999
            Data1(3, ii) = 999
        Next

        For ii = 0 To Me.Data1.GetUpperBound(1)
            Dim Hizuke = GSentoHi.AddDays(ii)
            Dim KionInfo1 As New LorraRia.KionInfo(KionFile)
            KionInfo1.KionDataRead(CDate(Hizuke.ToString("yyyy/MM/dd")))
            ' The reading strings are converted to Single by the assignment.
            If KionInfo1.KionHStrLink <> "" Then Data1(0, ii) = KionInfo1.KionHStrLink
            If KionInfo1.KionLStrLink <> "" Then Data1(1, ii) = KionInfo1.KionLStrLink
        Next

        For ii = 0 To Me.Data1.GetUpperBound(1)
            Dim Hizuke = GSentoHi.AddYears(-1).AddDays(ii)
            Dim KionInfo1 As New LorraRia.KionInfo(KionFile)
            KionInfo1.KionDataRead(CDate(Hizuke.ToString("yyyy/MM/dd")))
            If KionInfo1.KionHStrLink <> "" Then Data1(2, ii) = KionInfo1.KionHStrLink
            If KionInfo1.KionLStrLink <> "" Then Data1(3, ii) = KionInfo1.KionLStrLink
        Next
    End Sub

    ''' <summary>
    ''' Weekly series: column ii covers seven days starting at GSentoHi plus ii weeks. Each row
    ''' averages only the days that have a reading.
    ''' </summary>
    Private Sub EditSub4()
        For ii = 0 To ColSu - 1
            Dim GSentoHiWk = GSentoHi.AddDays(ii * 7)

            Data1(0, ii) = 999
            Data1(1, ii) = 999
            Data1(2, ii) = 999
            Data1(3, ii) = 999

            ' Sums and counts are cleared for each week because the arrays are fields shared
            ' across columns.
            Array.Clear(SngSum, 0, SngSum.Length)
            Array.Clear(IntCtr, 0, IntCtr.Length)
            For iW = 0 To 6
                Dim Hizuke = GSentoHiWk.AddDays(iW)
                Dim KionInfo1 As New LorraRia.KionInfo(KionFile)
                KionInfo1.KionDataRead(CDate(Hizuke.ToString("yyyy/MM/dd")))
                If KionInfo1.KionHStrLink <> "" Then
                    SngSum(0) += KionInfo1.KionHStrLink
                    IntCtr(0) += 1
                End If
                If KionInfo1.KionLStrLink <> "" Then
                    SngSum(1) += KionInfo1.KionLStrLink
                    IntCtr(1) += 1
                End If
            Next
            For iW = 0 To 6
                Dim Hizuke = GSentoHiWk.AddYears(-1).AddDays(iW)
                Dim KionInfo1 As New LorraRia.KionInfo(KionFile)
                KionInfo1.KionDataRead(CDate(Hizuke.ToString("yyyy/MM/dd")))
                If KionInfo1.KionHStrLink <> "" Then
                    SngSum(2) += KionInfo1.KionHStrLink
                    IntCtr(2) += 1
                End If
                If KionInfo1.KionLStrLink <> "" Then
                    SngSum(3) += KionInfo1.KionLStrLink
                    IntCtr(3) += 1
                End If
            Next

            ' A row with no readings in the week keeps 999. For example, highs of 20, 21 and 22 on
            ' three days give 63 / 3 = 21.0, rounded to one decimal.
            If IntCtr(0) <> 0 Then
                Data1(0, ii) = CStr(Math.Round(CDbl(SngSum(0) / IntCtr(0)), 1))
            End If
            If IntCtr(1) <> 0 Then
                Data1(1, ii) = CStr(Math.Round(CDbl(SngSum(1) / IntCtr(1)), 1))
            End If
            If IntCtr(2) <> 0 Then
                Data1(2, ii) = CStr(Math.Round(CDbl(SngSum(2) / IntCtr(2)), 1))
            End If
            If IntCtr(3) <> 0 Then
                Data1(3, ii) = CStr(Math.Round(CDbl(SngSum(3) / IntCtr(3)), 1))
            End If
        Next
    End Sub

    ''' <summary>
    ''' An index above 0 picks the weather text at position index − 1 from splWeatherText; otherwise
    ''' the tooltip starts with an empty line.
    ''' </summary>
    Private Sub WeatherMarkEditSub(ByRef WPic As PictureBox, ByRef WMark As Image, ByRef WMarkIdx As Integer)
        WPic.Image = WMark
        If WMarkIdx > 0 Then
            WToolTip = splWeatherText(WMarkIdx - 1) & vbCrLf
        Else
            WToolTip = vbCrLf
        End If
    End Sub

    ''' <summary>
    ''' Formats the cell text and the tooltip line for whichever of the low and high readings exist.
    ''' With neither, KionStr stays empty and nothing is appended.
    ''' </summary>
    Private Sub KionEditSub(ByRef KionL As String, ByRef KionH As String)
        KionStr = ""
        If KionL <> "" AndAlso KionH = "" Then
            KionStr = KionL & "℃/-"
            WToolTip += "最低:" & KionL & "℃" & vbCrLf

        ElseIf KionL = "" AndAlso KionH <> "" Then
            KionStr = "-/" & KionH & "℃"
            WToolTip += "最高:" & KionH & "℃" & vbCrLf

        ElseIf KionL <> "" AndAlso KionH <> "" Then
            KionStr = KionL & "/" & KionH & "℃"
            WToolTip += "最低:" & KionL & "℃、最高:" & KionH & "℃" & vbCrLf
        End If
    End Sub

    ''' <summary>
    ''' Creates the 84 cell controls. Slots 0–41 go on Panel2 and 42–83 on Panel1. Each cell is a
    ''' day label, a 32×32 zoomed picture, a reading label and an ellipsis comment label the width
    ''' of Label1.
    ''' </summary>
    Private Sub ControlCreateSub(ByRef DD() As Label, ByRef WPic() As PictureBox, ByRef Kion() As Label, ByRef Comment() As Label)
        For ii = 0 To DD.GetUpperBound(0)
            Dim Pnl As Panel = IIf(ii <= 41, Panel2, Panel1)
            DD(ii) = New Label
            DD(ii).BorderStyle = BorderStyle.None
            DD(ii).BackColor = Color.Transparent
            DD(ii).AutoSize = False
            DD(ii).Size = New Size(24, 16)
            DD(ii).Font = New Font("メイリオ", 9)
            DD(ii).TextAlign = ContentAlignment.MiddleCenter
            DD(ii).ForeColor = Color.Black
            Pnl.Controls.Add(DD(ii))
            WPic(ii) = New PictureBox
            WPic(ii).BorderStyle = BorderStyle.None
            WPic(ii).BackColor = Color.Transparent
            WPic(ii).AutoSize = False
            WPic(ii).Size = New Size(32, 32)
            WPic(ii).SizeMode = PictureBoxSizeMode.Zoom
            Pnl.Controls.Add(WPic(ii))
            Kion(ii) = New Label
            Kion(ii).BorderStyle = BorderStyle.None
            Kion(ii).BackColor = Color.Transparent
            Kion(ii).AutoSize = False
            Kion(ii).Size = New Size(Label1.Width, 16)
            Kion(ii).Font = New Font("メイリオ", 9)
            Kion(ii).TextAlign = ContentAlignment.MiddleCenter
            Kion(ii).ForeColor = Color.Black
            Pnl.Controls.Add(Kion(ii))
            Comment(ii) = New Label
            Comment(ii).BorderStyle = BorderStyle.None
            Comment(ii).BackColor = Color.Transparent
            Comment(ii).AutoSize = False
            Comment(ii).Size = New Size(Label1.Width, 16)
            Comment(ii).Font = New Font("メイリオ", 8)
            Comment(ii).TextAlign = ContentAlignment.MiddleCenter
            Comment(ii).AutoEllipsis = True
            Comment(ii).ForeColor = Color.Black
            Pnl.Controls.Add(Comment(ii))
        Next
    End Sub

    ''' <summary>
    ''' Lays out each block as 6 rows by 7 columns, with header labels Label1–Label7 giving the x
    ''' positions. Slots ii and ii+42 get identical coordinates.
    ''' </summary>
    Private Sub ControlAllocateSub(ByRef DD() As Label, ByRef WPic() As PictureBox, ByRef Kion() As Label, ByRef Comment() As Label)
        Dim TTop As Integer = 22
        For ii = 0 To DD.GetUpperBound(0)
            Dim DloopVal As Integer = IIf(ii <= 41, ii, ii - 42)
            ' For example, slot 17 is row 2 (17 \ 7) and column 3, so x comes from Label4 and y
            ' from below the comment label of slot 10.
            Dim SpliceToTal As Integer = Int(DloopVal / 7)
            Dim SpliceAmari As Integer = DloopVal - SpliceToTal * 7
            Dim LLeft As Integer = 0
            Select Case SpliceAmari
                Case 0 : LLeft = Label1.Left
                Case 1 : LLeft = Label2.Left
                Case 2 : LLeft = Label3.Left
                Case 3 : LLeft = Label4.Left
                Case 4 : LLeft = Label5.Left
                Case 5 : LLeft = Label6.Left
                Case 6 : LLeft = Label7.Left
            End Select
            ' Row 0 starts at y 22. Each later row starts 8 px below the comment label of the cell
            ' above, so slots must be placed in ascending order.
            If SpliceToTal = 0 Then
                DD(ii).Location = New Point(LLeft + 4, TTop)
            Else
                DD(ii).Location = New Point(LLeft + 4, Comment(ii - 7).Bottom + 8)
            End If
            ' The mark sits 33 px right of the column's left edge, level with the day number; the
            ' reading and comment stack beneath it.
            WPic(ii).Location = New Point(LLeft + 33, DD(ii).Top)
            Kion(ii).Location = New Point(LLeft, WPic(ii).Bottom + 1)
            Comment(ii).Location = New Point(LLeft, Kion(ii).Bottom)
        Next
    End Sub

    ''' <summary>
    ''' Each GraphSize defines a window spanning exactly six rows. For example, case 0 runs from 40
    ''' down to -20 in steps of 10 at 4.5 px per degree, giving RowHeight 45; case 1 runs from 40 to
    ''' 16 in steps of 4 at 11.25 px, also giving 45.
    ''' </summary>
    Private Sub GraphLocationSizeSetSub()
        Select Case GraphSize
            Case 0
                MaxValue = 40
                MinValue = -20
                PixelSu = 4.5
                Interval = 10
                RowHeight = CInt(PixelSu * Interval)

            Case 1
                MaxValue = 40
                MinValue = 16
                PixelSu = 11.25
                Interval = 4
                RowHeight = CInt(PixelSu * Interval)

            Case 2
                MaxValue = 25
                MinValue = -5
                PixelSu = 9
                Interval = 5
                RowHeight = CInt(PixelSu * Interval)

            Case 3
                MaxValue = 10
                MinValue = -20
                PixelSu = 9
                Interval = 5
                RowHeight = CInt(PixelSu * Interval)
        End Select

        ChartLeft = Panel4.AutoScrollPosition.X
        ChartTop = 10
        ' Daily columns are 17 px and weekly columns 35 px, so a weekly chart is 53 × 35 = 1855 px
        ' wide.
        ColWidth = If(GraphTani = 0, 17, 35)
        ChartWidth = ColWidth * ColSu
        ChartHeight = RowHeight * 6
    End Sub

    ''' <summary>
    ''' Draws seven scale labels starting with MaxValue at the top row and dropping by Interval per
    ''' row (40, 30, …, -20 in case 0), with ℃ on the top label. It also draws a dashed line at
    ''' Panel3's right edge or at the other panel's left edge.
    ''' </summary>
    Private Sub YokoMemoriDrawSub(ByRef Pnl As Panel, ByRef e As System.Windows.Forms.PaintEventArgs)
        Dim TmpBrush As SolidBrush = New SolidBrush(Color.FromArgb(200, IIf(DarkMode, Color.White, Color.Black)))
        Dim Fnt1 As Font = New Font("Arial", 9)
        For ii = 0 To 6
            Dim xx As Integer = 6
            Dim yy As Integer = ChartTop - 4 + ii * RowHeight
            Dim strHaki As String = (MaxValue - ii * Interval).ToString() & IIf(ii = 0, "℃", "")
            If Pnl Is Panel3 Then
                e.Graphics.DrawString(strHaki, Fnt1, TmpBrush, New Point(xx, yy))
            Else
                e.Graphics.DrawString(strHaki, Fnt1, TmpBrush, New Point(xx, yy))
            End If
        Next
        TmpBrush.Dispose()
        Fnt1.Dispose()

        Using Pen2 As New Pen(Color.Gray, 1)
            Pen2.DashStyle = Drawing2D.DashStyle.Dash
            If Pnl Is Panel3 Then
                e.Graphics.DrawLine(Pen2, New Point(Panel3.Width - 1, ChartTop), New Point(Panel3.Width - 1, ChartTop + ChartHeight))
            Else
                e.Graphics.DrawLine(Pen2, New Point(0, ChartTop), New Point(0, ChartTop + ChartHeight))
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Draws the chart background: column labels along the bottom, the shaded below-zero band,
    ''' vertical and horizontal grid lines, and month or year tags across the top. Every x position
    ''' includes ChartLeft so the drawing follows the scroll.
    ''' </summary>
    Private Sub TateYokoBarDrawSub(ByRef e As System.Windows.Forms.PaintEventArgs)
        Dim TmpBrush As SolidBrush = New SolidBrush(Color.FromArgb(200, IIf(DarkMode, Color.White, Color.Black)))
        Select Case GraphTani
            Case 0
                Dim Fnt1 As Font = New Font("Arial", 9)
                For ii = 0 To ColSu - 1
                    Dim dd As Integer = GSentoHi.AddDays(ii).Day
                    Dim xx As Integer = ChartLeft + ii * ColWidth
                    Dim yy As Integer = ChartTop + ChartHeight + 4
                    ' Single-digit days shift 4 px right to sit near the middle of a 17 px column.
                    If dd > 9 Then
                        e.Graphics.DrawString(dd, Fnt1, TmpBrush, New Point(xx, yy))
                    Else
                        e.Graphics.DrawString(dd, Fnt1, TmpBrush, New Point(xx + 4, yy))
                    End If
                Next
                Fnt1.Dispose()

            Case 1
                Dim Fnt1 As Font = New Font("Arial", 8)
                For ii = 0 To ColSu - 1
                    Dim GSentoHiWk = GSentoHi.AddDays(ii * 7)
                    Dim xx As Integer = ChartLeft + ii * ColWidth
                    Dim yy As Integer = ChartTop + ChartHeight + 4
                    e.Graphics.DrawString(GSentoHiWk.ToString("MM/dd"), Fnt1, TmpBrush, New Point(xx, yy))
                    e.Graphics.DrawString("～", Fnt1, TmpBrush, New Point(xx + 15, yy + 12))
                Next
                Fnt1.Dispose()
        End Select

        Dim Brush1 As SolidBrush = New SolidBrush(IIf(DarkMode, Color.DimGray, Color.LightGray))
        ' Shades the rows below 0 ℃: from row 4 in case 0 (40 − 4×10 = 0), row 5 in case 2 and row
        ' 2 in case 3. Case 1 bottoms out at 16 and so has no band.
        Select Case GraphSize
            Case 0
                e.Graphics.FillRectangle(Brush1, ChartLeft, ChartTop + 4 * RowHeight, ChartWidth, 2 * RowHeight)
            Case 2
                e.Graphics.FillRectangle(Brush1, ChartLeft, ChartTop + 5 * RowHeight, ChartWidth, 1 * RowHeight)
            Case 3
                e.Graphics.FillRectangle(Brush1, ChartLeft, ChartTop + 2 * RowHeight, ChartWidth, 4 * RowHeight)
        End Select
        Brush1.Dispose()

        Using Pen1 As New Pen(Color.Gray)
            ' Column 0's left edge gets no line. The first day of each month (daily), or the first
            ' week starting in January after one starting in December (weekly), gets a solid 2 px
            ' line; all other columns get dashed lines.
            For ii = 1 To ColSu - 1
                Pen1.DashStyle = Drawing2D.DashStyle.Dash
                Pen1.Width = 1
                Select Case GraphTani
                    Case 0
                        If ii >= 1 AndAlso ii <= ColSu - 1 Then
                            If GSentoHi.AddDays(ii).Day = 1 Then
                                Pen1.Width = 2
                                Pen1.DashStyle = Drawing2D.DashStyle.Solid
                            End If
                        End If
                    Case 1
                        If ii >= 1 AndAlso ii <= ColSu - 1 Then
                            Dim GSentoHiWk = GSentoHi.AddDays((ii - 1) * 7)
                            If GSentoHiWk.Month = 12 Then
                                If GSentoHiWk.AddDays(7).Month = 1 Then
                                    Pen1.Width = 2
                                    Pen1.DashStyle = Drawing2D.DashStyle.Solid
                                End If
                            End If
                        End If
                End Select
                e.Graphics.DrawLine(Pen1, New Point(ChartLeft + ii * ColWidth, ChartTop), New Point(ChartLeft + ii * ColWidth, ChartTop + ChartHeight))
            Next
        End Using

        Using Pen1 As New Pen(Color.Gray, 1)
            Pen1.DashStyle = Drawing2D.DashStyle.Dash
            For ii = 0 To 6
                Dim yy As Integer = ChartTop + ii * RowHeight
                e.Graphics.DrawLine(Pen1, New Point(ChartLeft, yy), New Point(ChartLeft + ChartWidth, yy))
            Next
        End Using

        Dim Fnt2 As Font = New Font("Arial", 10)
        Select Case GraphTani
            Case 0
                ' XYXY is where the last month tag ends plus a gap. A tag that would start before
                ' it moves to XYXY + 10 so tags do not overlap.
                Dim XYXY = ChartLeft + 4 + 60
                MonthBgDrawSub(e, ChartLeft, 51)
                e.Graphics.DrawString(GSentoHi.ToString("yyyy/MM"), Fnt2, TmpBrush, New Point(ChartLeft, ChartTop))
                Dim IdxSt = 1
                Dim Kensaku As Boolean
                ' Each pass finds the next 1st of a month after IdxSt, draws its tag and restarts
                ' just after it. The loop ends when a pass finds none; the last column is not
                ' searched.
                Do
                    Kensaku = False
                    For ii = IdxSt To ColSu - 2
                        Dim NextMonth = GSentoHi.AddDays(ii)
                        If NextMonth.Day = 1 Then
                            Dim wL = ColWidth * ii + ChartLeft
                            If wL < XYXY Then wL = XYXY + 10
                            MonthBgDrawSub(e, wL, 51)
                            e.Graphics.DrawString(GSentoHi.AddDays(ii).ToString("yyyy/MM"), Fnt2, TmpBrush, New Point(wL, ChartTop))

                            IdxSt = ii + 1
                            Kensaku = True
                            XYXY = wL + 4 + 60
                            Exit For
                        End If
                    Next
                Loop While Kensaku

            Case 1
                ' Weekly mode tags the year at the start, at the first week whose following week
                ' falls in a new year, and at the right end with the last column's year.
                MonthBgDrawSub(e, ChartLeft, 35)
                e.Graphics.DrawString(GSentoHi.ToString("yyyy"), Fnt2, TmpBrush, New Point(ChartLeft + 1, ChartTop))

                For Wk = 1 To ColSu - 2
                    Dim DD1 = GSentoHi.AddDays((Wk - 1) * 7)
                    Dim DD2 = DD1.AddDays(7)
                    If DD1.Year <> DD2.Year Then
                        Dim Xp As Integer = ChartLeft + ColWidth * Wk
                        MonthBgDrawSub(e, Xp, 35)
                        e.Graphics.DrawString(DD2.ToString("yyyy"), Fnt2, TmpBrush, New Point(Xp + 2, ChartTop))
                        Exit For
                    End If
                Next

                Dim DD5 = GSentoHi.AddDays((ColSu - 1) * 7)
                MonthBgDrawSub(e, ChartLeft + ChartWidth - 35, 35)
                e.Graphics.DrawString(DD5.ToString("yyyy"), Fnt2, TmpBrush, New Point(ChartLeft + ChartWidth - 38 + 4, ChartTop))
        End Select
        TmpBrush.Dispose()
        Fnt2.Dispose()
    End Sub

    ''' <summary>
    ''' Draws a white box (gray in dark mode) 15 px tall behind a tag at the chart top, so grid
    ''' lines do not run through the text.
    ''' </summary>
    Private Sub MonthBgDrawSub(ByRef e As System.Windows.Forms.PaintEventArgs, pos As Integer, width As Integer)
        Dim TmpBrush As SolidBrush = New SolidBrush(IIf(DarkMode, Color.Gray, Color.White))
        Dim W1 As New RectangleF(pos, ChartTop, width, 15)
        e.Graphics.FillRectangle(TmpBrush, W1)
        TmpBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Selects the series for each GraphType: 0 draws lines for rows 0 and 1; 1 draws the high
    ''' against last year's high; 2 draws the low against last year's low; 3 draws bars for row 0; 4
    ''' draws bars for row 1. Label17 explains the last-year line whenever one is drawn.
    ''' </summary>
    Private Sub GraphDrawSub(ByRef e As System.Windows.Forms.PaintEventArgs, ByRef Pnl As Panel)
        Select Case GraphType
            Case 0
                GraphDrawCommonSub1(e, 0, Color.Red)
                GraphDrawCommonSub1(e, 1, GColor1)
                Label17.Text = ""

            Case 1
                GraphDrawCommonSub1(e, 0, Color.Red)
                GraphDrawCommonSub1(e, 2, GColor2)
                Label17.Text = "※緑のライン：前年同月の値を示す"
                Label17.ForeColor = GColor2

            Case 2
                GraphDrawCommonSub1(e, 1, GColor1)
                GraphDrawCommonSub1(e, 3, GColor2)
                Label17.Text = "※緑のライン：前年同月の値を示す"
                Label17.ForeColor = GColor2

            Case 3
                GraphDrawCommonSub2(e, 0, Color.Red)
                Label17.Text = ""

            Case 4
                GraphDrawCommonSub2(e, 1, GColor1)
                Label17.Text = ""
        End Select
    End Sub

    ''' <summary>
    ''' Plots row ii as a polyline through the column centres, skipping 999 entries. Optional value
    ''' labels sit 22 px above the point for type 0. For other types they sit 30 px above for rows 0
    ''' and 1, and 25 px below for the last-year rows 2 and 3.
    ''' </summary>
    Private Sub GraphDrawCommonSub1(ByRef e As System.Windows.Forms.PaintEventArgs, ii As Integer, GColor As Color)
        Dim TmpBrush As SolidBrush = New SolidBrush(Color.FromArgb(200, GColor))
        Dim Fnt1 As Font = New Font("Arial", 9)
        Dim Points(ColSu - 1) As Point
        Dim PtCtr As Integer = 0
        For jj = 0 To Data1.GetUpperBound(1)
            If Data1(ii, jj) <> 999 Then
                Dim X = ChartLeft + CInt(ColWidth / 2) + jj * ColWidth
                ' For example, in case 0 a reading of 25 ℃ gives (40 − 25) × 4.5 = 67.5, which
                ' CInt rounds to even as 68, so Y is 78 with ChartTop at 10. In daily mode X is
                ' ChartLeft + 8 + jj × 17, since CInt(8.5) is 8.
                Dim Y = ChartTop + CInt((MaxValue - Data1(ii, jj)) * PixelSu)
                If GraphAtai Then
                    Select Case GraphType
                        Case 0
                            e.Graphics.DrawString(CStr(Math.Round(Data1(ii, jj))), Fnt1, TmpBrush, New PointF(X - 10, Y - 22))

                        Case Else
                            Select Case ii
                                Case 0, 1
                                    e.Graphics.DrawString(CStr(Math.Round(Data1(ii, jj))), Fnt1, TmpBrush, New PointF(X - 10, Y - 30))

                                Case Else
                                    e.Graphics.DrawString(CStr(Math.Round(Data1(ii, jj))), Fnt1, TmpBrush, New PointF(X - 10, Y + 25))
                            End Select
                    End Select
                End If
                Points(PtCtr) = New Point(X, Y - 1)
                PtCtr += 1
            End If
        Next
        TmpBrush.Dispose()
        Fnt1.Dispose()

        Using Pen1 As New Pen(GColor)
            ' Fewer than two points leaves nothing to join. Points is trimmed so that only filled
            ' entries are joined.
            If PtCtr >= 2 Then
                ReDim Preserve Points(PtCtr - 1)
                For ii = 0 To Points.GetUpperBound(0) - 1
                    Dim jj = Points(ii + 1).X - Points(ii).X
                    ' Consecutive points more than one column apart have missing values between
                    ' them, so that join is thin and dotted; adjacent points get a solid 2 px
                    ' line.
                    If jj > ColWidth Then
                        Pen1.DashStyle = Drawing2D.DashStyle.Dot
                        Pen1.Width = 1
                    Else
                        Pen1.DashStyle = Drawing2D.DashStyle.Solid
                        Pen1.Width = 2
                    End If
                    e.Graphics.DrawLine(Pen1, Points(ii), Points(ii + 1))
                Next
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Draws 6 px wide bars for row ii, skipping missing values and values below MinValue. Positive
    ''' values rise from the zero line. For example, 25 ℃ in case 0 starts at Y 78 with height 112.5
    ''' and ends at 190.5, next to the zero line at 10 + 40 × 4.5 = 190.
    ''' </summary>
    Private Sub GraphDrawCommonSub2(ByRef e As System.Windows.Forms.PaintEventArgs, ii As Integer, GColor As Color)
        Dim TmpBrush As SolidBrush = New SolidBrush(Color.FromArgb(200, GColor))
        Dim Fnt1 As Font = New Font("Arial", 9)
        For jj = 0 To Data1.GetUpperBound(1)
            If Data1(ii, jj) <> 999 AndAlso Data1(ii, jj) >= MinValue Then
                Dim X = ChartLeft + CInt(ColWidth / 2) + jj * ColWidth - 3
                Dim Y = ChartTop + CInt((MaxValue - Data1(ii, jj)) * PixelSu)

                If Data1(ii, jj) > 0 Then
                    Dim Su As Integer = CInt(Data1(ii, jj))
                    If GraphSize = 1 Then Su = CInt(Math.Round(Data1(ii, jj)) - MinValue)

                    e.Graphics.FillRectangle(TmpBrush, X, Y, 6, Su * PixelSu)
                    If GraphAtai Then
                        e.Graphics.DrawString(CStr(Math.Round(Data1(ii, jj))), Fnt1, TmpBrush, New PointF(X - 5, Y - 15))
                    End If

                ElseIf Data1(ii, jj) < 0 Then
                    ' Negative values hang down from the zero line, ChartTop + MaxValue × PixelSu,
                    ' by their size in pixels; a value of exactly 0 gets a 1 px mark.
                    e.Graphics.FillRectangle(TmpBrush, X, ChartTop + MaxValue * PixelSu, 6, -Data1(ii, jj) * PixelSu)
                    If GraphAtai Then
                        e.Graphics.DrawString(CStr(Math.Round(Data1(ii, jj))), Fnt1, TmpBrush, New PointF(X - 5, Y + 5))
                    End If
                Else
                    e.Graphics.FillRectangle(TmpBrush, X, ChartTop + MaxValue * PixelSu, 6, 1)
                End If
            End If
        Next
        TmpBrush.Dispose()
        Fnt1.Dispose()
    End Sub

    ''' <summary>
    ''' Highlights the box under the pointer, but only once loading is done.
    ''' </summary>
    Private Sub WPicBox_MouseMove(sender As Object, e As MouseEventArgs)
        If Not LoadSw Then Exit Sub
        CType(sender, PictureBox).BackColor = Color.Honeydew
    End Sub

    Private Sub WPicBox_MouseLeave(sender As Object, e As EventArgs)
        ' Keeps the highlight on the box whose popup is open; the box's Name holds its running
        ' index.
        If WPicIdx = -1 OrElse WPicIdx <> CInt(CType(sender, PictureBox).Name) Then
            CType(sender, PictureBox).BackColor = Color.Transparent
        End If
    End Sub

    ''' <summary>
    ''' A left click opens the popup for the clicked day and disables the toolbar. Clicking the same
    ''' day again closes the popup. Clicking another day moves the highlight and reloads the popup
    ''' with the new date. Right clicks are ignored.
    ''' </summary>
    Private Sub WPicBox_MouseClick(sender As Object, e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then Exit Sub
        Dim DateWk As String = CType(sender, PictureBox).Tag
        Dim PicIdx As Integer = CInt(CType(sender, PictureBox).Name)
        If WPicIdx = -1 Then
            WPicIdx = PicIdx

            FmPopup = New LordaDor.NX.FrmPopup
            FmPopup.argKubun = 6
            FmPopup.argDate = CDate(CType(sender, PictureBox).Tag)
            FmPopup.argPage = 0
            AddHandler FmPopup.FormClosed, AddressOf FmPopup_FormClosed
            FmPopup.Show(Me)
            ToolStrip1.Enabled = False

        Else
            If WPicIdx = PicIdx Then
                ' The close handler is detached before disposal, and the reset that
                ' FmPopup_FormClosed would perform is done here directly.
                RemoveHandler FmPopup.FormClosed, AddressOf FmPopup_FormClosed
                FmPopup.Dispose()
                FmPopup = Nothing
                WPicIdx = -1
                ToolStrip1.Enabled = True
                Exit Sub
            End If
            ' WPosArray turns running indexes into control slots, used here to remove the old
            ' highlight and set the new one.
            Dim WkPicIdx1 = WPosArray(WPicIdx)
            WPicBox(WkPicIdx1).BackColor = Color.Transparent

            WPicIdx = PicIdx
            Dim WkPicIdx2 = WPosArray(WPicIdx)
            WPicBox(WkPicIdx2).BackColor = Color.Honeydew

            FmPopup.argDate = DateWk
            FmPopup.ReShow()
            FmPopup.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Runs when the user closes the popup. It clears the selected day's highlight, releases the
    ''' popup and re-enables the toolbar.
    ''' </summary>
    Private Sub FmPopup_FormClosed(sender As Object, e As FormClosedEventArgs)
        Dim wk1 = WPosArray(WPicIdx)
        WPicBox(wk1).BackColor = Color.Transparent
        FmPopup.Dispose()
        FmPopup = Nothing
        WPicIdx = -1
        ToolStrip1.Enabled = True
    End Sub
    ''' <summary>
    ''' Shows the hovered item's ToolTipText as a balloon over the whole strip instead of the
    ''' strip's own item tooltips. The late-bound tooltiptext read requires the sender to expose
    ''' that member.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles TsYYBack.MouseEnter,
        TsPrint.MouseEnter,
        TsHome.MouseEnter,
        TsHelp.MouseEnter,
        TsExport.MouseEnter,
        TsClose.MouseEnter,
        TsYYNext.MouseEnter,
        TsGraphType.MouseEnter,
        TsGraphSize.MouseEnter,
        TsMMNext.MouseEnter,
        TsMMBack.MouseEnter

        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, CType(sender, Object).tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' When the pointer is over anything other than a button or the two dropdowns, the balloon
        ' is cleared and item tooltips come back.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton AndAlso ToolStrip1.GetItemAt(e.Location) IsNot TsGraphType AndAlso ToolStrip1.GetItemAt(e.Location) IsNot TsGraphSize Then
            ToolTip1.SetToolTip(ToolStrip1, "")
            ToolStrip1.ShowItemToolTips = True
        End If
    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every tooltip from ToolTip1 is given a fixed size of 500 × 50.
        e.ToolTipSize = New Size(500, 50)
    End Sub

    ''' <summary>
    ''' Shows a balloon hint for the checkbox that turns value labels on the chart on and off.
    ''' </summary>
    Private Sub CheckBox1_MouseEnter(sender As Object, e As EventArgs) Handles CheckBox1.MouseEnter
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(sender, "チェックするとグラフ上に気温を描画する")
    End Sub
End Class
End Namespace
