' Loads per-day health records from date-named .dat files into the shared Data grid, averages them
' by week when the weekly view is chosen, and then draws and lists the blood-pressure readings.
' HealthReadSub picks daily or weekly mode. The weekly path sets FirstDate before HealthReadSub2
' runs, and HealthReadSub2 relies on HealthInputAreaEditSub2 to fill SngSum and _dailyCounts. Both
' read paths fill Data(i, 0..18) for each column i, and HealthGraphDispSub, GraphDrawSub1 and
' ListEditSub1 then read those slots, with GDataType choosing the slots and the visible panel. The
' layout fields LeftPos, TopPos, WidthSize, HeightSize and GraphHeight are shared by label
' positioning and drawing.
Imports System.IO
Namespace TormeVex.NX

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Monday of the week that contains kijunYMD, set by HealthReadSub just before HealthReadSub2
    ''' counts weekly columns back from it.
    ''' </summary>
    Private FirstDate As Date
    ''' <summary>
    ''' Must be sized to at least ColSu rows by 19 slots before a read. Rows run oldest first and
    ''' newest last. Numeric slots hold "0" when there is no value, and text slots hold "". File
    ''' fields 0-4 go to slots 0-4, 5-10 to 7-12, 11 to 13, 12-13 to 14-15, 14 to 16 and 15-16 to
    ''' 17-18, while slots 5 and 6 take DrugData and ConditionData.
    ''' </summary>
    Private Data(,) As String
    ''' <summary>
    ''' Chooses the graph routine, the list columns and the visible input panel; 0, 9 and 10 are the
    ''' morning, daytime and night blood-pressure views.
    ''' </summary>
    Private GDataType As Integer
    Private TopPos As Integer
    Private WidthSize As Integer
    Private LeftPos As Integer
    ''' <summary>
    ''' Pixel gap between the six horizontal gridlines, so the plot area is 5 * HeightSize tall.
    ''' </summary>
    Private HeightSize As Single
    ''' <summary>
    ''' Pixel height that GraphDrawSub1 maps the GraphBloodMin..GraphBloodMax value range onto.
    ''' </summary>
    Private GraphHeight As Integer

    ''' <summary>
    ''' Lines the left scale labels and the right scale labels up with the gridlines drawn by
    ''' HealthGraphDispSub, then moves the input panels beside them. It must run after HeightSize,
    ''' LeftPos and WidthSize are set.
    ''' </summary>
    Private Sub MemoriAndPanelPositionSetSub()
        'メモリの位置合わせ
        Label1_1.Size = Label1_0.Size
        Label1_2.Size = Label1_0.Size
        Label1_3.Size = Label1_0.Size
        Label1_4.Size = Label1_0.Size
        Label1_5.Size = Label1_0.Size
        ' Each label is HeightSize lower than the previous one, matching gridline i at TopPos + i
        ' * HeightSize.
        Label1_1.Location = New Point(Label1_0.Left, CInt(Label1_0.Top + HeightSize * 1))
        Label1_2.Location = New Point(Label1_0.Left, CInt(Label1_0.Top + HeightSize * 2))
        Label1_3.Location = New Point(Label1_0.Left, CInt(Label1_0.Top + HeightSize * 3))
        Label1_4.Location = New Point(Label1_0.Left, CInt(Label1_0.Top + HeightSize * 4))
        Label1_5.Location = New Point(Label1_0.Left, CInt(Label1_0.Top + HeightSize * 5))
        Label4_0.Size = Label1_0.Size
        Label4_1.Size = Label1_0.Size
        Label4_2.Size = Label1_0.Size
        Label4_3.Size = Label1_0.Size
        Label4_4.Size = Label1_0.Size
        Label4_5.Size = Label1_0.Size
        ' Places the right-hand labels 2 pixels past the plot's right border, at LeftPos + ColSu *
        ' WidthSize.
        Label4_0.Left = LeftPos + ColSu * WidthSize + 2
        Label4_1.Location = New Point(Label4_0.Left, Label1_1.Top)
        Label4_2.Location = New Point(Label4_0.Left, Label1_2.Top)
        Label4_3.Location = New Point(Label4_0.Left, Label1_3.Top)
        Label4_4.Location = New Point(Label4_0.Left, Label1_4.Top)
        Label4_5.Location = New Point(Label4_0.Left, Label1_5.Top)
        '追加入力エリアの位置合わせ
        Label6.Left = Label4_0.Left + 62
        Panel2.Left = Label6.Left
        ' All four panels share one location, so CommentSetSub must show at most one of them at a
        ' time.
        Panel6.Location = Panel2.Location
        Panel7.Location = Panel2.Location
        Panel8.Location = Panel2.Location
    End Sub

    Private Sub HealthReadSub()
        If Radio2_0.Checked = True Then
            HealthReadSub1()
        Else
            ' Weekday with vbSunday returns 1 for Sunday through 7 for Saturday. A Wednesday (4)
            ' moves back 2 days, and a Sunday moves back 6 days, so FirstDate is always that
            ' week's Monday.
            Dim Week As Integer = Weekday(kijunYMD, vbSunday)
            FirstDate = kijunYMD.AddDays(IIf(Week = 1, -6, -(Week - 2)))
            HealthReadSub2()
        End If
    End Sub

    ''' <summary>
    ''' Daily mode: each column is one calendar day, and the last column is kijunYMD itself.
    ''' </summary>
    Private Sub HealthReadSub1()
        ' Every slot is reset first, so a day with no file shows as blank text and zero values
        ' instead of stale data.
        For i = 0 To ColSu - 1
            Data(i, 0) = ""
            Data(i, 1) = ""
            Data(i, 2) = "0"
            Data(i, 3) = "0"
            Data(i, 4) = "0"
            Data(i, 5) = ""
            Data(i, 6) = ""
            Data(i, 7) = "0"
            Data(i, 8) = "0"
            Data(i, 9) = "0"
            Data(i, 10) = "0"
            Data(i, 11) = "0"
            Data(i, 12) = "0"
            Data(i, 13) = ""
            Data(i, 14) = "0"
            Data(i, 15) = "0"
            Data(i, 16) = ""
            Data(i, 17) = "0"
            Data(i, 18) = "0"
            ' With ColSu = 7, column 0 reads the file dated six days before kijunYMD and column 6
            ' reads kijunYMD.
            Dim FName As String = HealthFolder & "\" & Format(kijunYMD.AddDays(i - (ColSu - 1)), "yyyyMMdd") & ".dat"
            If File.Exists(FName) = True Then
                HealthReadAndEncryptSub(FName)
                Dim Ary = Split(RecData, ",")
                ' Pads short records to 17 fields, and the padded entries compare equal to "" in
                ' VB, so missing trailing numbers become "0". Fields past index 16 are dropped.
                ReDim Preserve Ary(16)
                Data(i, 0) = Ary(0)
                Data(i, 1) = Ary(1)
                Data(i, 2) = IIf(Ary(2) = "", "0", Ary(2))
                Data(i, 3) = IIf(Ary(3) = "", "0", Ary(3))
                Data(i, 4) = IIf(Ary(4) = "", "0", Ary(4))
                ' File fields 5-10 land in slots 7-12, because slots 5 and 6 are taken by the drug
                ' and condition text.
                Data(i, 7) = IIf(Ary(5) = "", "0", Ary(5))
                Data(i, 8) = IIf(Ary(6) = "", "0", Ary(6))
                Data(i, 9) = IIf(Ary(7) = "", "0", Ary(7))
                Data(i, 10) = IIf(Ary(8) = "", "0", Ary(8))
                Data(i, 11) = IIf(Ary(9) = "", "0", Ary(9))
                Data(i, 12) = IIf(Ary(10) = "", "0", Ary(10))
                ' These two values come from HealthReadAndEncryptSub's shared state rather than
                ' from the split record.
                Data(i, 5) = DrugData
                Data(i, 6) = ConditionData
                Data(i, 13) = Ary(11)
                Data(i, 14) = IIf(Ary(12) = "", "0", Ary(12))
                Data(i, 15) = IIf(Ary(13) = "", "0", Ary(13))
                Data(i, 16) = Ary(14)
                Data(i, 17) = IIf(Ary(15) = "", "0", Ary(15))
                Data(i, 18) = IIf(Ary(16) = "", "0", Ary(16))
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Weekly mode: each column averages the seven days from Monday to Sunday, and the last column
    ''' is the week that starts at FirstDate.
    ''' </summary>
    Private Sub HealthReadSub2()
        For i = 0 To ColSu - 1
            ' With ColSu = 5, column 0 starts 28 days before FirstDate.
            Dim WorkData As Date = FirstDate.AddDays((i - (ColSu - 1)) * 7)
            Data(i, 0) = ""
            Data(i, 1) = ""
            Data(i, 2) = "0"
            Data(i, 3) = "0"
            Data(i, 4) = "0"
            Data(i, 5) = ""
            Data(i, 6) = ""
            Data(i, 7) = "0"
            Data(i, 8) = "0"
            Data(i, 9) = "0"
            Data(i, 10) = "0"
            Data(i, 11) = "0"
            Data(i, 12) = "0"
            Data(i, 13) = ""
            Data(i, 14) = "0"
            Data(i, 15) = "0"
            Data(i, 16) = ""
            Data(i, 17) = "0"
            Data(i, 18) = "0"
            ' The sums and counts must be cleared for each column, because HealthInputAreaEditSub2
            ' only adds to them.
            Array.Clear(SngSum, 0, SngSum.Length)
            Array.Clear(_dailyCounts, 0, _dailyCounts.Length)
            For a As Integer = 0 To 6
                Dim FName As String = HealthFolder & "\" & Format(WorkData.AddDays(a), "yyyyMMdd") & ".dat"
                If File.Exists(FName) = True Then
                    HealthReadAndEncryptSub(FName)
                    HealthInputAreaEditSub2(i)
                    ' Text from each day in the week is joined with "／", with no separator before
                    ' the first entry.
                    If DrugData <> "" Then Data(i, 5) = Data(i, 5) & IIf(Data(i, 5) = "", "", "／") & DrugData
                    If ConditionData <> "" Then Data(i, 6) = Data(i, 6) & IIf(Data(i, 6) = "", "", "／") & ConditionData
                End If
            Next a
            ' Only days that had a value are counted, so values of 121 and 124 from two of the
            ' seven days average to 122.5. Text slots 0, 1, 13 and 16 stay empty in this mode.
            If _dailyCounts(2) <> 0 Then Data(i, 2) = Math.Round(SngSum(2) / _dailyCounts(2), 1)
            If _dailyCounts(3) <> 0 Then Data(i, 3) = Math.Round(SngSum(3) / _dailyCounts(3), 1)
            If _dailyCounts(4) <> 0 Then Data(i, 4) = Math.Round(SngSum(4) / _dailyCounts(4), 1)
            If _dailyCounts(7) <> 0 Then Data(i, 7) = Math.Round(SngSum(7) / _dailyCounts(7), 1)
            ' Slots 8-12 keep two decimals, while the other averaged slots keep one.
            If _dailyCounts(8) <> 0 Then Data(i, 8) = Math.Round(SngSum(8) / _dailyCounts(8), 2)
            If _dailyCounts(9) <> 0 Then Data(i, 9) = Math.Round(SngSum(9) / _dailyCounts(9), 2)
            If _dailyCounts(10) <> 0 Then Data(i, 10) = Math.Round(SngSum(10) / _dailyCounts(10), 2)
            If _dailyCounts(11) <> 0 Then Data(i, 11) = Math.Round(SngSum(11) / _dailyCounts(11), 2)
            If _dailyCounts(12) <> 0 Then Data(i, 12) = Math.Round(SngSum(12) / _dailyCounts(12), 2)
            If _dailyCounts(14) <> 0 Then Data(i, 14) = Math.Round(SngSum(14) / _dailyCounts(14), 1)
            If _dailyCounts(15) <> 0 Then Data(i, 15) = Math.Round(SngSum(15) / _dailyCounts(15), 1)
            If _dailyCounts(17) <> 0 Then Data(i, 17) = Math.Round(SngSum(17) / _dailyCounts(17), 1)
            If _dailyCounts(18) <> 0 Then Data(i, 18) = Math.Round(SngSum(18) / _dailyCounts(18), 1)
        Next i
    End Sub

    ''' <summary>
    ''' Adds one day's record to the running weekly sums and per-slot day counts, using the same
    ''' field-to-slot mapping as HealthReadSub1.
    ''' </summary>
    Private Sub HealthInputAreaEditSub2(ii As Integer)
        Dim Ary = Split(RecData, ",")
        ReDim Preserve Ary(16)
        ' Empty fields are skipped so they neither add zero nor raise the count. A non-empty field
        ' is converted to a number implicitly when it is added.
        If Ary(2) <> "" Then
            SngSum(2) = SngSum(2) + Ary(2) : _dailyCounts(2) = _dailyCounts(2) + 1
        End If
        If Ary(3) <> "" Then
            SngSum(3) = SngSum(3) + Ary(3) : _dailyCounts(3) = _dailyCounts(3) + 1
        End If
        If Ary(4) <> "" Then
            SngSum(4) = SngSum(4) + Ary(4) : _dailyCounts(4) = _dailyCounts(4) + 1
        End If
        If Ary(5) <> "" Then
            SngSum(7) = SngSum(7) + Ary(5) : _dailyCounts(7) = _dailyCounts(7) + 1
        End If
        If Ary(6) <> "" Then
            SngSum(8) = SngSum(8) + Ary(6) : _dailyCounts(8) = _dailyCounts(8) + 1
        End If
        If Ary(7) <> "" Then
            SngSum(9) = SngSum(9) + Ary(7) : _dailyCounts(9) = _dailyCounts(9) + 1
        End If
        If Ary(8) <> "" Then
            SngSum(10) = SngSum(10) + Ary(8) : _dailyCounts(10) = _dailyCounts(10) + 1
        End If
        If Ary(9) <> "" Then
            SngSum(11) = SngSum(11) + Ary(9) : _dailyCounts(11) = _dailyCounts(11) + 1
        End If
        If Ary(10) <> "" Then
            SngSum(12) = SngSum(12) + Ary(10) : _dailyCounts(12) = _dailyCounts(12) + 1
        End If
        If Ary(12) <> "" Then
            SngSum(14) = SngSum(14) + Ary(12) : _dailyCounts(14) = _dailyCounts(14) + 1
        End If
        If Ary(13) <> "" Then
            SngSum(15) = SngSum(15) + Ary(13) : _dailyCounts(15) = _dailyCounts(15) + 1
        End If
        If Ary(15) <> "" Then
            SngSum(17) = SngSum(17) + Ary(15) : _dailyCounts(17) = _dailyCounts(17) + 1
        End If
        If Ary(16) <> "" Then
            SngSum(18) = SngSum(18) + Ary(16) : _dailyCounts(18) = _dailyCounts(18) + 1
        End If
    End Sub

    ''' <summary>
    ''' Shows the input panel for the current GDataType and hides the rest. Types 1-3 show none, and
    ''' any value above 5 other than 9 or 10 shows Panel8.
    ''' </summary>
    Private Sub CommentSetSub()
        Select Case GDataType
            Case 0, 9, 10
                Panel2.Visible = True
                Panel6.Visible = False
                Panel7.Visible = False
                Panel8.Visible = False
            Case 1
                Panel2.Visible = False
                Panel6.Visible = False
                Panel7.Visible = False
                Panel8.Visible = False
            Case 2
                Panel2.Visible = False
                Panel6.Visible = False
                Panel7.Visible = False
                Panel8.Visible = False
            Case 3
                Panel2.Visible = False
                Panel6.Visible = False
                Panel7.Visible = False
                Panel8.Visible = False
            Case 4
                Panel6.Visible = True
                Panel2.Visible = False
                Panel7.Visible = False
                Panel8.Visible = False
            Case 5
                Panel7.Visible = True
                Panel2.Visible = False
                Panel6.Visible = False
                Panel8.Visible = False
            Case Else
                Panel8.Visible = True
                Panel2.Visible = False
                Panel6.Visible = False
                Panel7.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Draws the grid that every graph type uses and then hands off to the type-specific routine.
    ''' GDataType values outside 0-10 get only the grid.
    ''' </summary>
    Private Sub HealthGraphDispSub(ByRef e As System.Windows.Forms.PaintEventArgs)
        Dim P1 As New Pen(Color.White, 1)
        Dim P2 As New Pen(Color.LightGray, 1)
        P2.DashStyle = Drawing2D.DashStyle.Dash
        ' The solid top and bottom lines frame five rows, and the four dashed lines between them
        ' mark the scale steps.
        e.Graphics.DrawLine(P1, LeftPos, TopPos + 0 * HeightSize, LeftPos + WidthSize * ColSu, TopPos + 0 * HeightSize)
        e.Graphics.DrawLine(P1, LeftPos, TopPos + 5 * HeightSize, LeftPos + WidthSize * ColSu, TopPos + 5 * HeightSize)
        For i = 1 To 4
            e.Graphics.DrawLine(P2, LeftPos, TopPos + i * HeightSize, LeftPos + WidthSize * ColSu, TopPos + i * HeightSize)
        Next
        ' The vertical borders run 16 pixels below the bottom gridline, past the plotted area.
        e.Graphics.DrawLine(P1, LeftPos + 0 * WidthSize, TopPos, LeftPos + 0 * WidthSize, TopPos + 5 * HeightSize + 16)
        e.Graphics.DrawLine(P1, LeftPos + ColSu * WidthSize, TopPos, LeftPos + ColSu * WidthSize, TopPos + 5 * HeightSize + 16)
        ' The dashed column separators are drawn only while CheckBox3 is unchecked.
        If CheckBox3.CheckState = CheckState.Unchecked Then
            For xx = 1 To ColSu - 1
                e.Graphics.DrawLine(P2, LeftPos + xx * WidthSize, TopPos, LeftPos + xx * WidthSize, TopPos + 5 * HeightSize + 16)
            Next
        End If
        Select Case GDataType
            Case 0, 9, 10
                GraphDrawSub1(e.Graphics)
            Case 1
                GraphDrawSub2(e.Graphics)
            Case 2
                GraphDrawSub3(e.Graphics)
            Case 3
                GraphDrawSub4(e.Graphics)
            Case 4
                GraphDrawSub5(e.Graphics)
            Case 5
                GraphDrawSub6(e.Graphics)
            Case 6, 7, 8
                GraphDrawSub7(e.Graphics)
        End Select
        ' Both pens are disposed after every branch has finished drawing with them.
        P1.Dispose()
        P2.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the morning, daytime or night blood-pressure chart. GDataType picks the title and the
    ''' pair of Data slots to plot.
    ''' </summary>
    Private Sub GraphDrawSub1(ByRef gr As System.Drawing.Graphics)
        GraphMemoriDrawSub(GraphBloodMax, GraphBloodMin)
        Select Case GDataType
            Case 0
                Label6.Text = "【 朝の血圧 】"
            Case 9
                Label6.Text = "【 昼の血圧 】"
            Case 10
                Label6.Text = "【 夜の血圧 】"
        End Select
        ' Pixels per unit. With GraphHeight 300, GraphBloodMax 200 and GraphBloodMin 50,
        ' BaseHeight is 2, and a value v is drawn at TopPos + (200 - v) * 2.
        Dim BaseHeight As Single = GraphHeight / (GraphBloodMax - GraphBloodMin)
        If CheckBox2.CheckState = CheckState.Checked Then
            ' GMax is the top of the light-blue band: the upper safe bound if the scale reaches
            ' above it, otherwise the scale top. It stays -1 when the whole scale lies at or below
            ' the lower safe bound, so no band is drawn.
            Dim GMax = -1
            If GraphBloodMax > GraphBloodSafeMax Then
                GMax = GraphBloodSafeMax
            ElseIf GraphBloodMax > GraphBloodSafeMin Then
                GMax = GraphBloodMax
            End If
            If GMax > 0 Then
                Dim GMin As Integer = IIf(GraphBloodMin > GraphBloodSafeMin, GraphBloodMin, GraphBloodSafeMin)
                ' With safe bounds 140 and 90 and the numbers above, the band starts at TopPos +
                ' 120 and is 100 pixels tall.
                Dim Y2 = CInt(TopPos + (GraphBloodMax - GMax) * BaseHeight)
                Dim Height = CInt((GMax - GMin) * BaseHeight)
                GraphFillRectSub(gr, LeftPos, Y2, WidthSize * ColSu, Height, RGB(192, 192, 255))
            End If
            If GraphBloodMin < GraphBloodSafeMin Then
                ' The gray band covers the values below the lower safe bound. With the same
                ' numbers, LowMax is 90, so the band starts at TopPos + 220 and is 80 pixels tall,
                ' reaching the plot bottom at 300.
                Dim LowMax As Integer = IIf(GraphBloodMax > GraphBloodSafeMin, GraphBloodSafeMin, GraphBloodMax)
                Dim Y2 = CInt(TopPos + (GraphBloodMax - LowMax) * BaseHeight)
                Dim Height = CInt((LowMax - GraphBloodMin) * BaseHeight)
                GraphFillRectSub(gr, LeftPos, Y2, WidthSize * ColSu, Height, RGB(240, 240, 240))
            End If
        End If
        ' The white line plots the first slot of the pair and the yellow line plots the second:
        ' 2/3 for morning, 14/15 for daytime and 17/18 for night.
        Select Case GDataType
            Case 0
                GraphDrawCommonSub(gr, 2, GraphBloodMin, GraphBloodMax, BaseHeight, RGB(255, 255, 255))
                GraphDrawCommonSub(gr, 3, GraphBloodMin, GraphBloodMax, BaseHeight, RGB(255, 255, 0))
            Case 9
                GraphDrawCommonSub(gr, 14, GraphBloodMin, GraphBloodMax, BaseHeight, RGB(255, 255, 255))
                GraphDrawCommonSub(gr, 15, GraphBloodMin, GraphBloodMax, BaseHeight, RGB(255, 255, 0))
            Case 10
                GraphDrawCommonSub(gr, 17, GraphBloodMin, GraphBloodMax, BaseHeight, RGB(255, 255, 255))
                GraphDrawCommonSub(gr, 18, GraphBloodMin, GraphBloodMax, BaseHeight, RGB(255, 255, 0))
        End Select
        GraphDateEditSub()
    End Sub

    ''' <summary>
    ''' Copies the Data rows into the grid in reverse order, so the newest column appears in the top
    ''' row. Cells 1-3 are filled only for GDataType 0, 9 and 10.
    ''' </summary>
    Private Sub ListEditSub1()
        For i = 0 To ColSu - 1
            DateHensyuSub(i)
            Select Case GDataType
                Case 0
                    DataGridView1.Rows(ColSu - 1 - i).Cells(1).Value = Data(i, 1)
                    ' CInt rounds half to even, so 122.5 shows as 122 and 123.5 as 124. The "#"
                    ' format shows a zero value as an empty cell.
                    DataGridView1.Rows(ColSu - 1 - i).Cells(2).Value = CInt(Data(i, 2)).ToString("#")
                    DataGridView1.Rows(ColSu - 1 - i).Cells(3).Value = CInt(Data(i, 3)).ToString("#")
                Case 9
                    DataGridView1.Rows(ColSu - 1 - i).Cells(1).Value = Data(i, 13)
                    DataGridView1.Rows(ColSu - 1 - i).Cells(2).Value = CInt(Data(i, 14)).ToString("#")
                    DataGridView1.Rows(ColSu - 1 - i).Cells(3).Value = CInt(Data(i, 15)).ToString("#")
                Case 10
                    DataGridView1.Rows(ColSu - 1 - i).Cells(1).Value = Data(i, 16)
                    DataGridView1.Rows(ColSu - 1 - i).Cells(2).Value = CInt(Data(i, 17)).ToString("#")
                    DataGridView1.Rows(ColSu - 1 - i).Cells(3).Value = CInt(Data(i, 18)).ToString("#")
            End Select
            DataGridView1.Rows(ColSu - 1 - i).Cells(4).Value = Data(i, 5)
            DataGridView1.Rows(ColSu - 1 - i).Cells(5).Value = Data(i, 6)
            ' The text cell's colour and font are reset on every row so that they follow the
            ' current DarkMode.
            DataGridView1.Rows(ColSu - 1 - i).Cells(1).Style.ForeColor = IIf(DarkMode = True, Color.White, Color.Black)
            DataGridView1.Rows(ColSu - 1 - i).Cells(1).Style.Font = New Font("Arial", 10, FontStyle.Regular)
            Select Case GDataType
                Case 0
                    ' The first reading is passed with GraphBloodSafeMax and the second with
                    ' GraphBloodSafeMin, and both go to the grid columns 2 and 3 whatever the time
                    ' of day.
                    Call ColorFontSetSub(i, 2, Data(i, 2), GraphBloodSafeMax, 0)
                    Call ColorFontSetSub(i, 3, Data(i, 3), GraphBloodSafeMin, 0)
                Case 9
                    Call ColorFontSetSub(i, 2, Data(i, 14), GraphBloodSafeMax, 0)
                    Call ColorFontSetSub(i, 3, Data(i, 15), GraphBloodSafeMin, 0)
                Case 10
                    Call ColorFontSetSub(i, 2, Data(i, 17), GraphBloodSafeMax, 0)
                    Call ColorFontSetSub(i, 3, Data(i, 18), GraphBloodSafeMin, 0)
            End Select
        Next i
        ' Clears the default selection highlight left after the rows are filled.
        DataGridView1.ClearSelection()
    End Sub

End Class
End Namespace
