' Draws the chart and fills the list for one health measure at a time, reading per-column values
' from the shared Data table and the current ColSu column count. Each GraphDrawSubN sets the axis
' labels, computes pixels per unit, shades the target band, plots the values and then labels the
' date axis. Each matching ListEditSubN writes one grid row per column, newest column in the top
' row, and colours out-of-band values. The BMI pair first fills the BMI array from weight and
' Sincho, and both of its drawing and list methods read that array instead of Data.
Namespace TormeVex.NX
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One computed BMI per column, indexed like Data's first dimension; BMIComputeSub writes it in
    ''' place without resizing, so it must already hold ColSu entries.
    ''' </summary>
    Private BMI() As Single

    ''' <summary>
    ''' Horizontal pixel position of column 0; column i is centred at XPos + i * WidthSize.
    ''' </summary>
    Private XPos As Integer

    ''' <summary>
    ''' One date label under each chart column, indexed by column.
    ''' </summary>
    Public DateLbl() As Label
    Public DateArray() As Date
    ''' <summary>
    ''' Count of entries appended to DateArray; GraphDateEditSub increments it before each store and
    ''' does not reset it.
    ''' </summary>
    Private DateCtr As Integer

    Private Sub GraphDrawSub2(ByRef gr As Graphics)

        ' Axis labels come first, then the safe band is drawn before the data so the translucent
        ' band lies under the points and lines.
        GraphMemoriDrawSub(GraphPulseMax, GraphPulseMin)
        Label6.Text = "【 脈拍 】"

        ' Pixels per unit of value, e.g. GraphHeight 300 over a 40..140 range gives 3 pixels per
        ' unit.
        Dim Pixelsu As Single = GraphHeight / (GraphPulseMax - GraphPulseMin)
        SafeAreaDrawSub(gr, Pixelsu, GraphPulseMin, GraphPulseMax, GraphPulseSafeMin, GraphPulseSafeMax)
        ' Column 4 of Data holds the value plotted here; the same column feeds the list in
        ' ListEditSub2.
        GraphDrawCommonSub(gr, 4, GraphPulseMin, GraphPulseMax, Pixelsu, RGB(255, 255, 255))

        GraphDateEditSub()

    End Sub

    ''' <summary>
    ''' Row ColSu - 1 - ii receives column ii, so the newest column (ii = ColSu - 1) lands in grid
    ''' row 0.
    ''' </summary>
    Private Sub ListEditSub2()

        Dim ii As Integer
        For ii = 0 To ColSu - 1
            DateHensyuSub(ii)

            '脈拍
            DataGridView1.Rows(ColSu - 1 - ii).Cells(1).Value = CInt(Data(ii, 4)).ToString("#")

            ' Columns 5 and 6 of Data supply the time-of-day and first comment texts shared by
            ' every list variant.
            DataGridView1.Rows(ColSu - 1 - ii).Cells(4).Value = Data(ii, 5)         '時間帯
            DataGridView1.Rows(ColSu - 1 - ii).Cells(5).Value = Data(ii, 6)         'コメント1

            ' Colour is applied after the text so the reset inside ColorFontSetSub does not depend
            ' on earlier rows.
            ColorFontSetSub(ii, 1, CSng(Data(ii, 4)), GraphPulseSafeMax, GraphPulseSafeMin)
        Next

        DataGridView1.ClearSelection()

    End Sub

    Private Sub GraphDrawSub3(ByRef gr As Graphics)

        GraphMemoriDrawSub(GraphTaionMax, GraphTaionMin)
        Label6.Text = "【 体温 】"

        Dim Pixelsu As Single = GraphHeight / (GraphTaionMax - GraphTaionMin)
        SafeAreaDrawSub(gr, Pixelsu, GraphTaionMin, GraphTaionMax, GraphTaionSafeMin, GraphTaionSafeMax)
        ' Data column 9 is plotted; ListEditSub3 shows the same column.
        GraphDrawCommonSub(gr, 9, GraphTaionMin, GraphTaionMax, Pixelsu, RGB(255, 255, 0))

        GraphDateEditSub()

    End Sub

    Private Sub ListEditSub3()

        Dim ii As Integer
        For ii = 0 To ColSu - 1
            DateHensyuSub(ii)

            '体温
            DataGridView1.Rows(ColSu - 1 - ii).Cells(1).Value = IIf(CDbl(Data(ii, 9)) > 0, CSng(Data(ii, 9)).ToString("#0.0"), "")
            DataGridView1.Rows(ColSu - 1 - ii).Cells(4).Value = Data(ii, 5)         '時間帯
            DataGridView1.Rows(ColSu - 1 - ii).Cells(5).Value = Data(ii, 6)         'コメント1

            ' Passes the raw value even when the cell is blank, so the colour test still runs for
            ' zero entries.
            ColorFontSetSub(ii, 1, CSng(Data(ii, 9)), GraphTaionSafeMax, GraphTaionSafeMin)

        Next

        DataGridView1.ClearSelection()

    End Sub

    Private Sub GraphDrawSub4(ByRef gr As Graphics)

        GraphMemoriDrawSub(GraphWeightMax, GraphWeightMin)
        Label6.Text = "【 体重 】"

        Dim Pixelsu As Single = GraphHeight / (GraphWeightMax - GraphWeightMin)
        SafeAreaDrawSub(gr, Pixelsu, GraphWeightMin, GraphWeightMax, GraphWeightSafeMin, GraphWeightSafeMax)
        ' Data column 7 is the weight column also used by BMIComputeSub.
        GraphDrawCommonSub(gr, 7, GraphWeightMin, GraphWeightMax, Pixelsu, RGB(255, 212, 212))

        GraphDateEditSub()

    End Sub

    Private Sub ListEditSub4()

        Dim ii As Integer
        For ii = 0 To ColSu - 1
            DateHensyuSub(ii)

            '体重
            DataGridView1.Rows(ColSu - 1 - ii).Cells(1).Value = IIf(CDbl(Data(ii, 7)) = 0, "", CSng(Data(ii, 7)).ToString("##0.0"))
            DataGridView1.Rows(ColSu - 1 - ii).Cells(4).Value = Data(ii, 5)         '時間帯
            DataGridView1.Rows(ColSu - 1 - ii).Cells(5).Value = Data(ii, 6)         'コメント1

            ColorFontSetSub(ii, 1, CSng(Data(ii, 7)), GraphWeightSafeMax, GraphWeightSafeMin)

        Next

        DataGridView1.ClearSelection()

    End Sub

    Private Sub GraphDrawSub5(ByRef gr As Graphics)

        GraphMemoriDrawSub(GraphTaisiboMax, GraphTaisiboMin)
        Label6.Text = "【 体脂肪率 】"

        Dim Pixelsu As Single = GraphHeight / (GraphTaisiboMax - GraphTaisiboMin)
        SafeAreaDrawSub(gr, Pixelsu, GraphTaisiboMin, GraphTaisiboMax, GraphTaisiboSafeMin, GraphTaisiboSafeMax)
        ' Data column 8 is plotted; ListEditSub5 shows the same column.
        GraphDrawCommonSub(gr, 8, GraphTaisiboMin, GraphTaisiboMax, Pixelsu, RGB(255, 255, 0))

        GraphDateEditSub()

    End Sub

    Private Sub ListEditSub5()

        Dim ii As Integer
        For ii = 0 To ColSu - 1
            DateHensyuSub(ii)

            '体脂肪
            DataGridView1.Rows(ColSu - 1 - ii).Cells(1).Value = IIf(CDbl(Data(ii, 8)) = 0, "", CSng(Data(ii, 8)).ToString("##0.0"))
            DataGridView1.Rows(ColSu - 1 - ii).Cells(4).Value = Data(ii, 5)         '時間帯
            DataGridView1.Rows(ColSu - 1 - ii).Cells(5).Value = Data(ii, 6)         'コメント1

            ColorFontSetSub(ii, 1, CSng(Data(ii, 8)), GraphTaisiboSafeMax, GraphTaisiboSafeMin)

        Next

        DataGridView1.ClearSelection()

    End Sub

    Private Sub GraphDrawSub6(ByRef gr As Graphics)

        GraphMemoriDrawSub(GraphBMIMax, GraphBMIMin)
        Label6.Text = "【 ＢＭＩ 】"

        ' BMI must be recomputed before plotting because BMIGraphDrawSub reads the BMI array
        ' rather than Data.
        BMIComputeSub()
        Dim Pixelsu As Single = GraphHeight / (GraphBMIMax - GraphBMIMin)
        SafeAreaDrawSub(gr, Pixelsu, GraphBMIMin, GraphBMIMax, GraphBMISafeMin, GraphBMISafeMax)
        ' BMI values are not stored in Data, so the separate BMIGraphDrawSub is used in place of
        ' GraphDrawCommonSub.
        BMIGraphDrawSub(gr, GraphBMIMin, GraphBMIMax, Pixelsu, RGB(255, 255, 255))

        GraphDateEditSub()

    End Sub

    Private Sub ListEditSub6()

        Dim ii As Integer

        ' Recomputed here as well, so the list is correct even when no chart was drawn first.
        BMIComputeSub()
        For ii = 0 To ColSu - 1
            DateHensyuSub(ii)

            'BMI
            DataGridView1.Rows(ColSu - 1 - ii).Cells(1).Value = IIf(Sincho > 0, BMI(ii).ToString("#.#"), "")
            DataGridView1.Rows(ColSu - 1 - ii).Cells(4).Value = Data(ii, 5)         '時間帯
            DataGridView1.Rows(ColSu - 1 - ii).Cells(5).Value = Data(ii, 6)         'コメント1

            ColorFontSetSub(ii, 1, CSng(BMI(ii)), GraphBMISafeMax, GraphBMISafeMin)

        Next

        DataGridView1.ClearSelection()

    End Sub

    Private Sub BMIComputeSub()

        Dim ii As Integer

        For ii = 0 To ColSu - 1
            ' A Sincho of 9 or less yields BMI 0 for every column, which the chart and list treat
            ' as having no value.
            If (Sincho > 9) Then
                ' Height is in centimetres, so Sincho * 0.01 is metres, and the weight keeps its
                ' fractional part. Example: 65 kg at 170 cm gives 65 / 2.89 ≈ 22.5.
                BMI(ii) = (CSng(Data(ii, 7)) / ((Sincho * 0.01) * (Sincho * 0.01)))
            Else
                BMI(ii) = 0
            End If
        Next

    End Sub

    Private Sub GraphDrawSub7(ByRef gr As Graphics)

        ' GDataType selects a configurable measure: index jj - 6 into the health* arrays and Data
        ' column jj + 4, e.g. GDataType 6 uses array slot 0 and Data column 10.
        Dim jj As Integer = GDataType
        Dim Minvalue As Integer = healthDataMin(jj - 6)         'データの最小値
        Dim Maxvalue As Integer = healthDataMax(jj - 6)         'データの最大値
        GraphMemoriDrawSub(Maxvalue, Minvalue)

        Label6.Text = "【 " & healthDataName(jj - 6) & " 】"
        ' The measure's stored Win32 colour also tints the legend swatch and the plotted values.
        Label100.BackColor = ColorTranslator.FromWin32(healthDataColor(jj - 6))
        Label102.Text = healthDataComment(jj - 6)

        ' Min and max come from the measure's own settings, so the scale changes with GDataType.
        Dim pixelsu As Single = GraphHeight / (Maxvalue - Minvalue)
        SafeAreaDrawSub(gr, pixelsu, Minvalue, Maxvalue, healthLLimit(jj - 6), healthULimit(jj - 6))
        GraphDrawCommonSub(gr, jj + 4, Minvalue, Maxvalue, pixelsu, healthDataColor(jj - 6))

        GraphDateEditSub()

    End Sub

    Private Sub ListEditSub7()

        Dim jj As Integer = GDataType
        Dim ii As Integer
        ' Numbers here may carry thousands separators, so the value column is right-aligned to
        ' keep digits lined up.
        DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        For ii = 0 To ColSu - 1
            DateHensyuSub(ii)

            ' healthDataSeisu picks a whole-number format over one decimal place; a value of 0 is
            ' shown as an empty cell in both cases.
            If healthDataSeisu(jj - 6) Then
                DataGridView1.Rows(ColSu - 1 - ii).Cells(1).Value = IIf(CDbl(Data(ii, jj + 4)) = 0, "", CSng(Data(ii, jj + 4)).ToString("#,0"))
            Else
                DataGridView1.Rows(ColSu - 1 - ii).Cells(1).Value = IIf(CDbl(Data(ii, jj + 4)) = 0, "", CSng(Data(ii, jj + 4)).ToString("#,0.0"))
            End If
            DataGridView1.Rows(ColSu - 1 - ii).Cells(4).Value = Data(ii, 5)         '時間帯
            DataGridView1.Rows(ColSu - 1 - ii).Cells(5).Value = Data(ii, 6)         'コメント1

            ColorFontSetSub(ii, 1, CSng(Data(ii, jj + 4)), healthULimit(jj - 6), healthLLimit(jj - 6))

        Next

        DataGridView1.ClearSelection()

    End Sub

    ''' <summary>
    ''' Daily mode uses consecutive days ending at kijunYMD; otherwise each column is a week ending
    ''' at FirstDate minus a whole number of weeks.
    ''' </summary>
    Private Sub GraphDateEditSub()

        If Radio2_0.Checked Then
            ' Starting at 0 makes the first column always show the full year and month; later
            ' columns do so only when the month changes.
            Dim before As Integer = 0
            For ii As Integer = 0 To ColSu - 1
                ' With ColSu = 7, column 0 is kijunYMD minus 6 days and column 6 is kijunYMD
                ' itself.
                Dim di As Date = kijunYMD.AddDays(ii - (ColSu - 1))

                If before <> di.Month Then
                    before = di.Month
                    DateLbl(ii).Text = di.ToString("yyyy") & vbCrLf & di.ToString("M/d")
                Else
                    ' "%d" is needed because a lone "d" is read as the standard short-date pattern
                    ' rather than the day number.
                    DateLbl(ii).Text = di.ToString("%d")
                End If
                ' Tag keeps the full date for the label, so handlers can read the exact day
                ' without parsing the short text.
                DateLbl(ii).Tag = di.ToString("yyyy/MM/dd")
                DateCtr += 1
                ' ReDim Preserve grows DateArray by one slot per column on every call while
                ' keeping earlier entries.
                ReDim Preserve DateArray(DateCtr)
                DateArray(DateCtr) = di.ToString("yyyy/MM/dd")
            Next

        Else
            For ii As Integer = 0 To ColSu - 1
                ' Week ending dates step back 7 days per column, e.g. column ColSu - 2 is
                ' FirstDate minus 7 days.
                DateLbl(ii).Text = "-" & FirstDate.AddDays((ii - (ColSu - 1)) * 7).ToString("yyyy") & vbCrLf &
                                    FirstDate.AddDays((ii - (ColSu - 1)) * 7).ToString("M/d")
                ' Weekly labels carry no single date, so their Tag is cleared.
                DateLbl(ii).Tag = ""
            Next

        End If

    End Sub

    ''' <summary>
    ''' Splits the range into fifths for six gridline labels: max 140 and min 40 give 140, 120, 100,
    ''' 80, 60, 40. The "/" gives a fraction, so 34..42 shows 40.4 at the second line.
    ''' </summary>
    Private Sub GraphMemoriDrawSub(GraphMax As Integer, GraphMin As Integer)

        Label1_0.Text = GraphMax.ToString("#,0.#")
        Label1_1.Text = ((GraphMax - GraphMin) / 5 * 4 + GraphMin).ToString("#,0.#")
        Label1_2.Text = ((GraphMax - GraphMin) / 5 * 3 + GraphMin).ToString("#,0.#")
        Label1_3.Text = ((GraphMax - GraphMin) / 5 * 2 + GraphMin).ToString("#,0.#")
        Label1_4.Text = ((GraphMax - GraphMin) / 5 * 1 + GraphMin).ToString("#,0.#")
        Label1_5.Text = GraphMin.ToString("#,0.#")

        ' The right-hand axis mirrors the left one exactly.
        Label4_0.Text = Label1_0.Text
        Label4_1.Text = Label1_1.Text
        Label4_2.Text = Label1_2.Text
        Label4_3.Text = Label1_3.Text
        Label4_4.Text = Label1_4.Text
        Label4_5.Text = Label1_5.Text

    End Sub

    ''' <summary>
    ''' Shades only the part of the target band that falls inside the visible range, and only when
    ''' CheckBox2 is ticked.
    ''' </summary>
    Private Sub SafeAreaDrawSub(ByRef gr As Graphics, Pixelsu As Single, GraphMin As Integer, GraphMax As Integer, GraphSafeMin As Integer, GraphSafeMax As Integer)

        If CheckBox2.CheckState = CheckState.Checked Then

            ' -1 marks "band entirely below the chart", which makes the fill below be skipped.
            Dim fromPos As Integer = -1

            If GraphSafeMax >= GraphMax Then
                fromPos = GraphMax

            ElseIf GraphSafeMax > GraphMin Then
                fromPos = GraphSafeMax

            End If

            ' Example: range 40..140, band 60..100, 3 pixels per unit gives a fill starting 120
            ' pixels below TopPos and 120 pixels tall.
            If fromPos > 0 Then
                Dim toPos As Integer = IIf(GraphMin > GraphSafeMin, GraphMin, GraphSafeMin)
                GraphFillRectSub(gr, LeftPos, TopPos + (GraphMax - fromPos) * Pixelsu, WidthSize * ColSu, (fromPos - toPos) * Pixelsu, RGB(240, 240, 240))
            End If
        End If

    End Sub

    ''' <summary>
    ''' ComboBox2 picks the style: index 0 draws points, lines and bars, 1 points and lines only, 2
    ''' bars only. Column jj of Data supplies the values, and 0 or less means no value.
    ''' </summary>
    Private Sub GraphDrawCommonSub(ByRef gr As Graphics, ByRef jj As Integer, ByRef min As Integer, ByRef max As Integer, ByRef pixelsu As Single, ByRef RGBdata As Integer)

        'グラフ　ラインと点グラフ
        Dim jj1 As Integer
        Dim p(ColSu - 1) As Point
        Dim pp As Integer

        If ComboBox2.SelectedIndex = 0 Or ComboBox2.SelectedIndex = 1 Then

            Using Pen As New Pen(ColorTranslator.FromWin32(RGBdata), 1)

                '【None平均】の点を描く
                For jj1 = 0 To ColSu - 1
                    ' A point is drawn only when the value is positive and within min..max, as a
                    ' 6x6 square centred on the column.
                    If CDbl(Data(jj1, jj)) > 0 Then
                        If CDbl(Data(jj1, jj)) >= min And CDbl(Data(jj1, jj)) <= max Then
                            ' Y grows downward, so the offset is (max - value) * pixelsu; max 140,
                            ' value 80 and 3 pixels per unit put the point 180 pixels below
                            ' TopPos.
                            gr.DrawRectangle(Pen, XPos + jj1 * WidthSize - 3, CInt((max - CDbl(Data(jj1, jj))) * pixelsu) + TopPos - 3, 6, 6)
                        End If
                    End If
                Next
                '【None平均】の線を描く
                If CheckBox1.CheckState = CheckState.Checked Then
                    ' With CheckBox1 ticked, all positive values are joined in order and gaps are
                    ' bridged; out-of-range values are included without clipping.
                    pp = 0
                    For jj1 = 0 To ColSu - 1
                        If CDbl(Data(jj1, jj)) > 0 Then
                            p(pp) = New Point(XPos + jj1 * WidthSize, CInt((max - CDbl(Data(jj1, jj))) * pixelsu) + TopPos)
                            pp = pp + 1
                        End If
                    Next
                    ' DrawLines needs at least two points, and trimming p drops the unused default
                    ' points that would otherwise pull the line to the origin.
                    If pp >= 2 Then
                        ReDim Preserve p(pp - 1)
                        gr.DrawLines(Pen, p)   '折れ線グラフの場合
                    End If
                Else
                    ' Without CheckBox1, a segment is drawn only between neighbouring columns that
                    ' both have values, so a gap breaks the line.
                    For jj1 = 0 To ColSu - 2
                        If CDbl(Data(jj1, jj)) > 0 And CDbl(Data(jj1 + 1, jj)) > 0 Then
                            gr.DrawLine(Pen, XPos + jj1 * WidthSize, CInt((max - CDbl(Data(jj1, jj))) * pixelsu) + TopPos, XPos + (jj1 + 1) * WidthSize, CInt((max - CDbl(Data(jj1 + 1, jj))) * pixelsu) + TopPos)
                        End If
                    Next
                End If

            End Using
        End If

        If ComboBox2.SelectedIndex = 0 Or ComboBox2.SelectedIndex = 2 Then
            Using FillBrush As New SolidBrush(Color.FromArgb(96, ColorTranslator.FromWin32(RGBdata)))

                For jj1 = 0 To ColSu - 1
                    If CDbl(Data(jj1, jj)) > 0 Then
                        ' Bars are checked only against min. A bar 16 pixels wide, starting 7 left
                        ' of centre, runs from the value down to the chart bottom.
                        If CDbl(Data(jj1, jj)) >= min Then

                            'up 120806 帯グラフ Topもずれる
                            Dim H As Integer = GraphHeight - CInt((max - CDbl(Data(jj1, jj))) * pixelsu)
                            gr.FillRectangle(FillBrush, XPos + jj1 * WidthSize - 7, CInt((max - CDbl(Data(jj1, jj))) * pixelsu) + TopPos, 16, H)
                        End If
                    End If
                Next
            End Using
        End If

        ' With CheckBox4 ticked, each value is printed above its point using the series colour at
        ' full opacity.
        If CheckBox4.CheckState = CheckState.Checked Then

            Using FontBrush As New SolidBrush(Color.FromArgb(255, ColorTranslator.FromWin32(RGBdata)))
                Dim val As String, lblLeft As Integer, topp As Integer
                For jj1 = 0 To ColSu - 1

                    'up 120806 位置が間違っていたのを訂正
                    If CDbl(Data(jj1, jj)) > 0 Then
                        ' The 50-pixel box starts 30 left of centre, so with far alignment the
                        ' text ends 20 pixels right of the point.
                        lblLeft = XPos + jj1 * WidthSize - 30
                        topp = CInt((max - CDbl(Data(jj1, jj))) * pixelsu) + TopPos - 20

                        ' Labels above the chart are held just above TopPos, and labels below it
                        ' are held just above the bottom edge, so they stay near the plot.
                        If topp < TopPos Then
                            topp = TopPos - 15
                        ElseIf topp > GraphHeight + TopPos Then
                            topp = GraphHeight + TopPos - 15
                        End If

                        ' Measures 0, 1, 9 and 10 print as whole numbers, 6 to 8 follow
                        ' healthDataSeisu, and all others show one decimal place.
                        Select Case GDataType
                            Case 0, 1, 9, 10
                                val = CInt(Data(jj1, jj)).ToString("#,0")

                            Case 6, 7, 8
                                If healthDataSeisu(GDataType - 6) Then
                                    val = CInt(Data(jj1, jj)).ToString("#,0")
                                Else
                                    val = CSng(Data(jj1, jj)).ToString("#,0.0")
                                End If

                            Case Else
                                val = CSng(Data(jj1, jj)).ToString("#,0.0")
                        End Select

                        Dim sf As New StringFormat()
                        sf.Alignment = StringAlignment.Far
                        sf.LineAlignment = StringAlignment.Near
                        Dim r As New Rectangle(lblLeft, topp, 50, 20)
                        Using lblFont As New Font("Arial", 9)
                            gr.DrawString(val, lblFont, FontBrush, r, sf)
                        End Using

                        ' For Data columns 2, 14 and 17, a bracketed note is drawn 15 pixels above
                        ' the value, taken from Data column 1, 13 or 16 according to GDataType. It
                        ' is drawn only when that text is not empty.
                        If jj = 2 Or jj = 14 Or jj = 17 Then
                            Dim r1 As New Rectangle(lblLeft, topp - 15, 50, 20)
                            Using timeFont As New Font("Arial", 8)
                            Select Case GDataType
                                Case 0
                                    If Data(jj1, 1) <> "" Then
                                        gr.DrawString("(" & Data(jj1, 1) & ")", timeFont, FontBrush, r1, sf)
                                    End If
                                Case 9
                                    If Data(jj1, 13) <> "" Then
                                        gr.DrawString("(" & Data(jj1, 13) & ")", timeFont, FontBrush, r1, sf)
                                    End If
                                Case 10
                                    If Data(jj1, 16) <> "" Then
                                        gr.DrawString("(" & Data(jj1, 16) & ")", timeFont, FontBrush, r1, sf)
                                    End If
                            End Select
                            End Using
                        End If
                    End If
                Next
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Same layout as GraphDrawCommonSub but reads the BMI array, where 0 means no weight or no
    ''' usable Sincho.
    ''' </summary>
    Private Sub BMIGraphDrawSub(ByRef gr As Graphics, ByRef min As Integer, ByRef max As Integer, ByRef pixelsu As Single, ByRef RGBdata As Integer)

        'グラフ　ラインと点グラフ

        Dim jj1 As Integer
        Dim p(ColSu - 1) As Point
        Dim pp As Integer

        If ComboBox2.SelectedIndex = 0 Or ComboBox2.SelectedIndex = 1 Then

            Using Pen As New Pen(ColorTranslator.FromWin32(RGBdata), 1)

                'None平均
                For jj1 = 0 To ColSu - 1

                    ' Points test only the range, so a zero BMI is plotted when min is 0 or below,
                    ' although lines, bars and labels skip it.
                    If BMI(jj1) >= min And BMI(jj1) <= max Then
                        gr.DrawRectangle(Pen, XPos + jj1 * WidthSize - 3, CInt((max - BMI(jj1)) * pixelsu) + TopPos - 3, 6, 6)
                    End If

                Next

                If CheckBox1.CheckState = CheckState.Checked Then
                    pp = 0
                    For jj1 = 0 To ColSu - 1

                        If BMI(jj1) > 0 Then
                            p(pp) = New Point(XPos + jj1 * WidthSize, (max - BMI(jj1)) * pixelsu + TopPos)
                            pp = pp + 1
                        End If

                    Next

                    If pp >= 2 Then
                        ReDim Preserve p(pp - 1)
                        gr.DrawLines(Pen, p)   '折れ線グラフの場合
                    End If
                Else

                    For jj1 = 0 To ColSu - 2
                        If BMI(jj1) > 0 And BMI(jj1 + 1) > 0 Then
                            gr.DrawLine(Pen, XPos + jj1 * WidthSize, (max - BMI(jj1)) * pixelsu + TopPos, XPos + (jj1 + 1) * WidthSize, (max - BMI(jj1 + 1)) * pixelsu + TopPos)
                        End If
                    Next
                End If
            End Using
        End If

        If ComboBox2.SelectedIndex = 0 Or ComboBox2.SelectedIndex = 2 Then
            Using FillBrush As New SolidBrush(Color.FromArgb(96, ColorTranslator.FromWin32(RGBdata)))

                'None平均
                For jj1 = 0 To ColSu - 1

                    If BMI(jj1) > 0 Then
                        If BMI(jj1) >= min Then

                            'up 120806 帯グラフ Topもずれる
                            Dim H As Integer = GraphHeight - CInt((max - BMI(jj1)) * pixelsu)
                            gr.FillRectangle(FillBrush, XPos + jj1 * WidthSize - 7, CInt((max - BMI(jj1)) * pixelsu) + TopPos, 16, H)
                        End If
                    End If
                Next
            End Using
        End If

        If CheckBox4.CheckState = CheckState.Checked Then

            Using FontBrush As New SolidBrush(Color.FromArgb(255, ColorTranslator.FromWin32(RGBdata)))
                Dim lblLeft As Integer, topp As Integer
                For jj1 = 0 To ColSu - 1

                    If BMI(jj1) > 0 Then
                        ' The label is drawn from a top-left point half a column left of centre
                        ' plus 3 pixels, always with one decimal place.
                        lblLeft = (XPos + jj1 * WidthSize - WidthSize / 2 + 3)
                        topp = CInt((max - BMI(jj1)) * pixelsu) + TopPos - 20

                        If topp < TopPos Then
                            topp = TopPos - 15
                        ElseIf topp > GraphHeight + TopPos Then
                            topp = GraphHeight + TopPos - 15
                        End If

                        Dim val As String = BMI(jj1).ToString("#,0.0")
                        Using lblFont As New Font("Arial", 9)
                            gr.DrawString(val, lblFont, FontBrush, New Point(lblLeft, topp))
                        End Using
                    End If
                Next
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Alpha 96 keeps the fill translucent so gridlines and data drawn later remain visible.
    ''' </summary>
    Private Sub GraphFillRectSub(ByRef gr As Graphics, ByRef leftp As Integer, ByRef topp As Integer, ByRef widthp As Integer, ByRef heightp As Integer, ByRef RGBData As Integer)

        Dim FillBrush As New SolidBrush(Color.FromArgb(96, ColorTranslator.FromWin32(RGBData)))
        gr.FillRectangle(FillBrush, leftp, topp, widthp, heightp)
        FillBrush.Dispose()

    End Sub

    ''' <summary>
    ''' Fills the grid's date cell for column ii in the same reversed row order as the list methods,
    ''' matching the chart dates.
    ''' </summary>
    Private Sub DateHensyuSub(ii As Integer)

        If Radio2_0.Checked Then
            DataGridView1.Rows(ColSu - 1 - ii).Cells(0).Value = kijunYMD.AddDays(ii - (ColSu - 1)).ToString("yy/MM/dd")
        Else
            ' "～" marks the date as the end of a weekly period, matching the "-" prefix on the
            ' weekly axis labels.
            DataGridView1.Rows(ColSu - 1 - ii).Cells(0).Value = "～" & FirstDate.AddDays((ii - (ColSu - 1)) * 7).ToString("yy/MM/dd")
        End If

    End Sub

    ''' <summary>
    ''' Resets the cell to the theme colour and regular font first, so a reused row never keeps an
    ''' earlier red state.
    ''' </summary>
    Private Sub ColorFontSetSub(col As Integer, cell As Integer, dataValue As Single, SafeMax As Integer, SafeMin As Integer)

        DataGridView1.Rows(ColSu - 1 - col).Cells(cell).Style.ForeColor = IIf(DarkMode, Color.White, Color.Black)
        DataGridView1.Rows(ColSu - 1 - col).Cells(cell).Style.Font = New Font("Arial", 10, FontStyle.Regular)

        If CheckBox2.CheckState = CheckState.Checked Then
            ' Values strictly outside SafeMin..SafeMax turn red and bold; values equal to a bound
            ' stay normal. This happens only when CheckBox2, which also controls the band shading,
            ' is ticked.
            If dataValue > SafeMax OrElse dataValue < SafeMin Then
                DataGridView1.Rows(ColSu - 1 - col).Cells(cell).Style.ForeColor = Color.Red
                DataGridView1.Rows(ColSu - 1 - col).Cells(cell).Style.Font = New Font("Arial", 10, FontStyle.Bold)
            End If
        End If

    End Sub

End Class
End Namespace
