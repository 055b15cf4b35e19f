Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Text
Imports CyvoNo.NX

' 019 weather viewers on a cWeather.dat the test writes with the code's own record. The list and the
' graph show themselves modally from their constructors, as 013's weather input opens them
' (New frmList(CurDate), New frmGraph(CurDate)); each test acts on the windows from a timer inside
' their modal loops.
Public Class Part019Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own folder under the temp path, so tests never share a data
    ''' file. The trailing separator lets later code append file names such as "cWeather.dat" by
    ''' plain concatenation.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "p019_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    Private Shared ReadOnly Day As New Date(2025, 1, 15)
    ''' <summary>
    ''' Reflection flags for the private and protected instance members that the tests read, write
    ''' or invoke, such as msgbox_text, shown_raised, fileName, ExportEngineSub and the On* event
    ''' raisers.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' Polls every 50 ms for visible message boxes. Because it ticks inside any modal loop, a box
    ''' raised deep inside a constructor is still answered.
    ''' </summary>
    Private ReadOnly boxes As New Timer With {.Interval = 50}
    ''' <summary>
    ''' Every timer the test starts is kept here, starting with the message-box poller, so Dispose
    ''' can stop all of them before the folder is removed.
    ''' </summary>
    Private ReadOnly timers As New List(Of Timer) From {boxes}
    ''' <summary>
    ''' Holds the first exception thrown inside a timer callback. Rethrow raises it on the test's
    ''' own call path once the modal windows have closed; later failures are dropped.
    ''' </summary>
    Private failure As Exception
    Private ReadOnly popups As New List(Of String)

    Public Sub New()
        ' Options that the list (cWeather1) and graph (cWeather2) save on close would otherwise
        ' carry over from one test to the next.
        For Each section In {"cWeather1", "cWeather2"}
            Try
                ' DeleteSetting throws when the section does not exist yet, so the error is
                ' swallowed and an absent section counts as already clean.
                DeleteSetting("TALNOREL_Diary.NP", section)
            Catch
            End Try
        Next
        ' Points the program's data path at this test's folder, so cWeather.dat and the diary
        ' folders are read from and written to Root.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        Directory.CreateDirectory(Root)
        ' Three consecutive days around Day. The day before has one weather key and temperature;
        ' the day after has only a minimum and maximum.
        WriteDay(Day.AddDays(-1), "B", {"1", "", "", "", "", ""}, {}, "-1", "5", "")
        WriteDay(Day, "DB   K", {"-3.2", "0", "5.5", "8.4", "", ""}, {3, 1}, "-3.2", "8.4", "snow then sun")
        WriteDay(Day.AddDays(1), "", {"", "", "", "", "", ""}, {}, "1", "7", "")
        ' Message boxes are Mono's own forms: their texts are kept and they are answered OK.
        AddHandler boxes.Tick, Sub()
                                   ' Only visible forms whose runtime type is named MessageBoxForm
                                   ' are taken. ToList copies them before their DialogResult is
                                   ' set, because setting it closes the box and changes OpenForms.
                                   For Each f In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible).ToList()
                                       messages.Add(CStr(f.GetType().GetField("msgbox_text", Hidden).GetValue(f)))
                                       ' Setting DialogResult ends the box's modal loop, so the
                                       ' code that raised it continues as if OK had been pressed.
                                       f.DialogResult = DialogResult.OK
                                   Next
                               End Sub
        boxes.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Timers are stopped before the folder is deleted, so no callback runs against a removed
        ' file.
        timers.ForEach(Sub(t) t.Stop())
        Directory.Delete(Root, True)
    End Sub

    ''' <summary>
    ''' Writes the day's record as 013's input does: weather keys (a space for none), temperatures as
    ''' whole part + 100 and tenths + 10, wind ids, a space-padded comment.
    ''' </summary>
    Private Sub WriteDay(d As Date, tenki As String, kion As String(), kaze As Byte(), min As String, max As String, comment As String)
        ' The record is held boxed as a ValueType. FieldInfo.SetValue then changes that one box;
        ' on an unboxed structure variable, each call would change a temporary copy and the write
        ' would be lost.
        Dim rec As ValueType = New Md気象状況.cWeatherFileRecTemplate
        Dim t As Type = rec.GetType()
        Dim put = Sub(name As String, value As String)
                      ' An empty value leaves both bytes at their default zero, which stands for
                      ' "no value".
                      If value = "" Then Return
                      ' Values are parsed with the invariant culture, so "-3.2" reads the same on
                      ' any machine.
                      Dim x As Double = Double.Parse(value, Globalization.CultureInfo.InvariantCulture)
                      ' The whole part is stored offset by 100. For -3.2, Fix gives -3, so the
                      ' field holds 97; for 8.4 it holds 108.
                      t.GetField(name).SetValue(rec, CByte(Fix(x) + 100))
                      ' The tenths go in the field of the same name plus "s", offset by 10. For
                      ' -3.2, (-3.2 - -3) × 10 is -2, so the field holds 8; for 8.4 it holds 14.
                      t.GetField(name & "s").SetValue(rec, CByte(CInt((x - Fix(x)) * 10) + 10))
                  End Sub
        For i As Integer = 1 To 6
            ' A space or a missing position leaves the slot empty. With "DB   K", slot 1 gets D,
            ' slot 2 gets B, slots 3 to 5 stay zero and slot 6 gets K.
            If tenki.Length >= i AndAlso tenki(i - 1) <> " "c Then t.GetField("Tenki" & i).SetValue(rec, CByte(AscW(tenki(i - 1))))
            put("Kion" & i, kion(i - 1))
            ' Wind ids are written only for as many slots as the array holds. An empty array
            ' leaves every slot at zero.
            If kaze.Length >= i Then t.GetField("Kaze" & i).SetValue(rec, kaze(i - 1))
        Next
        put("KionMin", min)
        put("KionMax", max)
        t.GetField("Date").SetValue(rec, d.ToString("yyyy/MM/dd"))
        ' Comment and Filler are padded to fixed widths, so the record keeps its exact length
        ' whatever text is passed.
        t.GetField("Comment").SetValue(rec, comment.PadRight(60))
        t.GetField("Filler").SetValue(rec, Space(32))
        t.GetField("LineTerminator").SetValue(rec, vbCrLf)
        Dim n As Integer = FreeFile()
        ' Random mode with the record length set to the record's own size, so record n begins at
        ' byte (n - 1) × length. Each call reopens the file and writes one record, leaving the
        ' others as they are.
        FileOpen(n, Root & "cWeather.dat", OpenMode.Random, , , Len(New Md気象状況.cWeatherFileRecTemplate))
        ' The record number is the day count from the literal date plus one, so that date is
        ' record 1 and each later day is the next record. Days never written read back as empty
        ' gaps.
        FilePut(n, rec, CInt(DateDiff("d", #1/1/2000#, d) + 1))
        FileClose(n)
    End Sub

    ' ---- Jobs ----

    <Fact>
    Public Sub ListShowsTheDaysIconsTemperaturesWindAndComment()
        ' The list opens on Day and is checked from inside its own modal loop. Each day takes four
        ' rows starting at row 2, so day n starts at row 2 + (n - 1) × 4, and day 15 starts at row
        ' 58.
        OpenList(Sub(l)
                     Dim g As DataGridView = l.DataGridView1
                     ' Three months up to the day's; day 15 takes rows 58 to 61, the newest month columns 17 to 22.
                     Assert.Equal({"2024", "/ 11", "2024", "/ 12", "2025", "/ 1"}, {5, 6, 12, 13, 19, 20}.Select(Function(c) CStr(g(c, 0).Value)))
                     ' Row 58 is the icon row. Its cell Tags carry one entry per slot, and slots
                     ' without a weather key have an empty Tag.
                     Assert.Equal({"4", "2", "", "", "", "11"}, Enumerable.Range(17, 6).Select(Function(c) CStr(g(c, 58).Tag)))
                     Assert.Equal({"曇り", "晴", "雷"}, {17, 18, 22}.Select(Function(c) g(c, 58).ToolTipText))
                     Assert.Equal({"-3.2℃", "0℃", "5.5℃", "8.4℃", "", ""}, Enumerable.Range(17, 6).Select(Function(c) CStr(g(c, 59).Value)))
                     Assert.Equal({"やや強風", "無風", ""}, Enumerable.Range(17, 3).Select(Function(c) CStr(g(c, 60).Value)))
                     Assert.Equal({"-3.2℃", "8.4℃", "snow then sun"}, {CStr(g(17, 61).Value), CStr(g(18, 61).Value), CStr(g(22, 61).Tag)})
                     ' A day past the end of the file stays blank.
                     Assert.Equal("", CStr(g(17, 2 + 19 * 4 + 1).Value))
                 End Sub)
    End Sub

    <Fact>
    Public Sub ListStepsByMonthAndShowsAMonthOfThreeYears()
        OpenList(Sub(l)
                     Dim g As DataGridView = l.DataGridView1
                     ' Stepping one month forward moves Day's month from the newest block of
                     ' columns (17 on) to the middle block (10 on), which the next assertion
                     ' reads.
                     Click(l, "tsNextM")
                     Assert.Equal({"2024", "/ 12", "2025", "/ 1", "2025", "/ 2"}, {5, 6, 12, 13, 19, 20}.Select(Function(c) CStr(g(c, 0).Value)))
                     Assert.Equal("-3.2℃", CStr(g(10, 59).Value))
                     Click(l, "tsBackM")
                     ' After stepping back, the three-year view shows the same month of three
                     ' years. Only the newest year has a record, so the middle block stays blank.
                     Click(l, "tsDispY3")
                     Assert.Equal({"2023", "/ 1", "2024", "/ 1", "2025", "/ 1"}, {5, 6, 12, 13, 19, 20}.Select(Function(c) CStr(g(c, 0).Value)))
                     Assert.Equal("-3.2℃", CStr(g(17, 59).Value))
                     Assert.Equal("", CStr(g(10, 59).Value))
                 End Sub)
        ' The choice of the three-year view is read back from the registry after the list has
        ' closed, where it is stored as "1".
        Assert.Equal("1", GetSetting("TALNOREL_Diary.NP", "cWeather1", "NenTukiSw"))
    End Sub

    <Fact>
    Public Sub ListOpensTheDiaryPopupOnlyOnADayWithADiary()
        ' Only Day gets a diary file, so it is the one day whose click should open a popup.
        WriteDiary()
        FromWeatherInput(Of frmList)(Day, "tsList",
                                     Sub(l)
                                         Dim g As DataGridView = l.DataGridView1
                                         ' The day before has no diary: a click on it opens nothing.
                                         CountDiaryPopups()
                                         HoverAndClick(g, 16, 55)
                                         Assert.Empty(popups)
                                         HoverAndClick(g, 16, 59)
                                         Assert.Equal({"2025/01/15 Snow all morning"}, popups)
                                     End Sub)
    End Sub

    <Fact>
    Public Sub ExportWritesTheRangeAsShiftJisCsv()
        Dim csv As String = Root & "weather.csv"
        OpenList(Sub(l)
                     ' The watcher is registered before the export button is clicked, because that
                     ' click shows the export window modally and only returns once the window has
                     ' been closed.
                     WhenShown(Of frmExport)(Sub(x)
                                                 x.DateTimePicker1.Value = Day.AddDays(-1)
                                                 x.DateTimePicker2.Value = Day.AddDays(1)
                                                 ' The save dialog is Mono's: the name is put where it puts it.
                                                 GetType(frmExport).GetField("fileName", Hidden).SetValue(x, csv)
                                                 GetType(frmExport).GetMethod("ExportEngineSub", Hidden).Invoke(x, Nothing)
                                                 ' The editor button is enabled only when a file was
                                                 ' written; the no-records test expects it disabled.
                                                 Assert.True(x.EditorBtn.Enabled)
                                                 x.Close()
                                             End Sub)
                     Click(l, "TsExport")
                 End Sub)
        ' The only message box raised is the count of exported days, caught by the box poller.
        Assert.Equal({"3 日分のデータを出力しました。"}, messages)
        Dim lines As String() = File.ReadAllLines(csv, Encoding.GetEncoding("Shift_JIS"))
        ' One header line plus one line per day in the three-day range.
        Assert.Equal(4, lines.Length)
        Assert.Equal("日付,天気6時,天気9時,天気12時,天気15時,天気18時,天気21時,気温6時,気温9時,気温12時,気温15時,気温18時,気温21時,風6時,風9時,風12時,風15時,風18時,風21時,最低気温,最高気温,コメント", lines(0))
        Assert.Equal("2025/01/15,曇り,晴,,,,雷,-3.2,0,5.5,8.4,,,やや強風,無風,,,,,-3.2,8.4,snow then sun", lines(2))
        ' The day after has only a minimum and a maximum, so every weather, temperature and wind
        ' column is empty.
        Assert.Equal("2025/01/16,,,,,,,,,,,,,,,,,,,1,7,", lines(3))
    End Sub

    <Fact>
    Public Sub GraphListsTheDaysMaxMinAndHoursAndStepsByWeek()
        ' The graph's grid lists days newest first, so with Day + 1 shown, row 0 is that day and
        ' row 1 is Day.
        OpenGraph(Day.AddDays(1), Sub(gr)
                                      Dim g As DataGridView = gr.DataGridView1
                                      Assert.Equal({"25/01/16", "7", "1"}, Row(g, 0).Take(3))
                                      Assert.Equal({"25/01/15", "8.4", "-3.2", "-3.2", "0", "5.5", "8.4", "", ""}, Row(g, 1))
                                      Click(gr, "tsBackW")
                                      ' Stepping back one week moves row 0 seven days earlier, to
                                      ' a day with no record.
                                      Assert.Equal({"25/01/09", "", ""}, Row(g, 0).Take(3))
                                  End Sub)
        ' The daily (not weekly) choice is saved as "0" when the graph closes.
        Assert.Equal("0", GetSetting("TALNOREL_Diary.NP", "cWeather2", "DayWeekSw"))
    End Sub

    <Fact>
    Public Sub GraphPrintsACopyOfItsWindow()
        Dim copy As Image = Nothing
        ' The window stands past the screen's right edge, so part of it can't be copied.
        SaveSetting("TALNOREL_Diary.NP", "cWeather2", "Left", "100")
        Assert.True(PrintsAPdf(Sub()
                                   OpenGraph(Day, Sub(gr)
                                                      WhenShown(Of TALNOREL_PhotoPrint.NX.frmSinglePrint)(Sub(p)
                                                                                                              ' The image handed to the print window is kept so
                                                                                                              ' its size can be compared with the graph window.
                                                                                                              copy = p.cmdImageDataPro
                                                                                                              p.btnPrint.PerformClick()
                                                                                                          End Sub)
                                                      Click(gr, "tsPrint")
                                                      ' The copy must match the whole window, including
                                                      ' the part that lies off screen.
                                                      Assert.Equal(gr.Size, copy.Size)
                                                  End Sub)
                               End Sub))
    End Sub

    <Fact>
    Public Sub DateLabelOpensTheDaysWeatherPopupWhichStepsThroughTheDays()
        WriteDiary()
        ' A wind id the wind table no longer holds leaves its label blank.
        WriteDay(Day.AddDays(2), "", {"", "", "", "", "", ""}, {9}, "", "", "")
        FromWeatherInput(Of frmGraph)(Day.AddDays(1), "tsGraph", Sub(gr)
                                      WhenShown(Of FrmWeatherPop)(Sub(p)
                                                                      Assert.StartsWith("2025/01/15", p.GroupBox1.Text)
                                                                      Assert.Equal({"-3.2", "0", "5.5", "8.4", ""}, {p.Label2_0, p.Label2_1, p.Label2_2, p.Label2_3, p.Label2_4}.Select(Function(x) x.Text))
                                                                      Assert.Equal({"やや強風", "無風", "-3.2", "8.4", "snow then sun"}, {p.Label1_0, p.Label1_1, p.Label3, p.Label4, p.Label5}.Select(Function(x) x.Text))
                                                                      ' The first weather slot holds D, and its picture is
                                                                      ' the same image object as entry 4 of the shared
                                                                      ' table, matching the Tag "4" seen in the list.
                                                                      Assert.Same(Md気象状況.tenkiImgData(4), p.PictureBox1_0.Image)
                                                                      Assert.Null(p.PictureBox1_2.Image)
                                                                      Click(p, "tsNext")
                                                                      ' Stepping to the next day shows its minimum and
                                                                      ' maximum with one decimal. It has no wind, so the
                                                                      ' wind label is empty.
                                                                      Assert.Equal({"1.0", "7.0", ""}, {p.Label3.Text, p.Label4.Text, p.Label1_0.Text})
                                                                      Click(p, "tsNext")
                                                                      ' Two days on, the record has neither a maximum nor
                                                                      ' a known wind, so both labels are empty.
                                                                      Assert.Equal("", p.Label4.Text)
                                                                      Assert.Equal("", p.Label1_0.Text)
                                                                      ' Home returns to the day the popup opened on, whose
                                                                      ' maximum is 8.4.
                                                                      Click(p, "TsHome")
                                                                      Assert.Equal("8.4", p.Label4.Text)
                                                                      CountDiaryPopups()
                                                                      Click(p, "TsPopup")
                                                                      p.Close()
                                                                  End Sub)
                                      ' The date labels in the graph's panel carry their day as a
                                      ' "yyyy/MM/dd" string in Tag, which is how Day's label is
                                      ' found.
                                      Dim label As Label = gr.Panel1.Controls.OfType(Of Label)().First(Function(x) Equals(x.Tag, "2025/01/15"))
                                      Raise(label, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                                  End Sub)
        Assert.Equal({"2025/01/15 Snow all morning"}, popups)
    End Sub

    <Fact>
    Public Sub OptionsTurnTheDiaryPopupOffAndStartTheListOnTheLastDay()
        WriteDiary()
        OpenList(Sub(l)
                     WhenShown(Of frmTool)(Sub(t)
                                               ' Checking Option3, clearing Check2 and saving is
                                               ' what the assertions below read back as sPosition
                                               ' "2" and Popup1 "0".
                                               t.Option3.Checked = True
                                               t.Check2.Checked = False
                                               t.SaveBtn.PerformClick()
                                               t.Close()
                                           End Sub)
                     Click(l, "tsTool")
                     CountDiaryPopups()
                     ' With the popup turned off, a click on Day's row opens nothing even though
                     ' the diary file exists.
                     HoverAndClick(l.DataGridView1, 16, 59)
                     Assert.Empty(popups)
                 End Sub)
        Assert.Equal({"0", "2"}, {GetSetting("TALNOREL_Diary.NP", "cWeather1", "Popup1"), GetSetting("TALNOREL_Diary.NP", "cWeather1", "sPosition")})
        ' Mono's grid keeps the first row it is given without scrolling to it (README).
        OpenList(Sub(l) Assert.Equal(l.DataGridView1.RowCount - 1, l.DataGridView1.FirstDisplayedScrollingRowIndex))
    End Sub

    ' ---- Rules ----

    <Fact>
    Public Sub WeeklyMeansCountOnlyTheDaysThatHaveAValue()
        OpenGraph(Day.AddDays(1), Sub(gr)
                                      ' Switching to weekly means relabels the rows with a leading
                                      ' "-" and the week's last day.
                                      gr.Option2_1.Checked = True
                                      ' The week 01/10-01/16 has three days with a maximum: (5 + 8.4 + 7) / 3.
                                      Assert.Equal({"-25/01/16", "6.8", "-1.1", "-1.1", "0", "5.5", "8.4", "", ""}, Row(gr.DataGridView1, 0))
                                      Assert.Equal({"-25/01/09", "", ""}, Row(gr.DataGridView1, 1).Take(3))
                                  End Sub)
    End Sub

    <Fact>
    Public Sub GraphWithoutRecordsSaysSoAndLeavesItsCallerOpen()
        ' With no weather file, the graph's constructor must report the missing data rather than
        ' open.
        File.Delete(Root & "cWeather.dat")
        Dim caller As New Form
        caller.Show()
        ' The constructor raises the "no data" message box, answered by the poller, and returns
        ' without showing the window.
        Dim gr As New frmGraph(Day)
        Assert.Equal({"表示する気象データが存在しません"}, messages)
        Assert.False(gr.Visible)
        ' The unrelated form stays open, and the graph creates no empty weather file.
        Assert.Contains(caller, Application.OpenForms.OfType(Of Form)())
        Assert.False(File.Exists(Root & "cWeather.dat"))
        caller.Close()
    End Sub

    <Fact>
    Public Sub ExportOfARangeWithoutRecordsWritesNoFile()
        Dim csv As String = Root & "none.csv"
        ' The range lies in 2030, for which no record exists, so the export finds nothing.
        WhenShown(Of frmExport)(Sub(x)
                                    x.DateTimePicker2.Value = New Date(2030, 1, 2)
                                    x.DateTimePicker1.Value = New Date(2030, 1, 1)
                                    GetType(frmExport).GetField("fileName", Hidden).SetValue(x, csv)
                                    GetType(frmExport).GetMethod("ExportEngineSub", Hidden).Invoke(x, Nothing)
                                    Assert.False(x.EditorBtn.Enabled)
                                    x.Close()
                                End Sub)
        ' The export window opens from its constructor. Rethrow then raises any failure from the
        ' callback above once the constructor has returned.
        Dim ex As New frmExport()
        Rethrow()
        Assert.Equal({"該当するデータは存在しませんでした。"}, messages)
        ' No file is created when the range has no records.
        Assert.False(File.Exists(csv))
    End Sub

    ' ---- Helpers ----

    Private Sub WriteDiary()
        ' Diary entries are looked up in a yyyyMM folder under the data path, holding one
        ' yyyyMMdd.rtf file per day.
        Directory.CreateDirectory(Root & "202501")
        File.WriteAllText(Root & "202501" & Path.DirectorySeparatorChar & "20250115.rtf", "{\rtf1 Snow all morning\par }")
    End Sub

    ''' <summary>Notes the day and page of the diary popup (005 FrmPopup) that opens, and closes it.</summary>
    Private Sub CountDiaryPopups()
        WhenShown(Of LordaDor.NX.FrmPopup)(Sub(p)
                                               ' The popup's date and its rich-text body are
                                               ' recorded as one string, so a test can check both
                                               ' which day opened and what it showed.
                                               popups.Add(p.PopupDate.ToString("yyyy/MM/dd ") & p.Controls.Find("RichTextBox1", True)(0).Text.Trim())
                                               p.Close()
                                           End Sub)
    End Sub

    ''' <summary>
    ''' Opens the diary on d, from its ToolStrip3 button the day's weather input (013) and there the
    ''' list or the graph (tsList, tsGraph); runs act on that window.
    ''' </summary>
    Private Sub FromWeatherInput(Of T As Form)(d As Date, item As String, act As Action(Of T))
        ' The diary's date is set before the weather button is pressed, so the weather input opens
        ' on d.
        Dim diary As New TRZR_Diary.NX.Form1
        diary.Show()
        CType(diary.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = d
        ' Watchers are registered innermost first. The weather input's callback clicks item, which
        ' opens T modally inside that callback, and T's watcher keeps ticking in the nested loop.
        WhenShown(Of T)(Sub(f)
                            Try
                                act(f)
                            Finally
                                f.Close()
                            End Try
                        End Sub)
        WhenShown(Of TelveVex.NX.frmWeatherInput)(Sub(w)
                                                      Click(w, item)
                                                      w.Close()
                                                  End Sub)
        ' PerformClick returns only after the weather input and the window opened from it have
        ' both closed.
        CType(diary.Controls.Find("ToolStrip3", True)(0), ToolStrip).Items("WeatherButton").PerformClick()
        diary.Close()
        Rethrow()
    End Sub

    Private Sub OpenList(act As Action(Of frmList))
        WhenShown(Of frmList)(Sub(l)
                                  Try
                                      act(l)
                                  Finally
                                      l.Close()
                                  End Try
                              End Sub)
        ' The constructor shows the list modally and returns after the callback has closed it. The
        ' form is then disposed and any callback failure is raised.
        Dim f As New frmList(Day)
        f.Dispose()
        Rethrow()
    End Sub

    Private Sub OpenGraph(d As Date, act As Action(Of frmGraph))
        WhenShown(Of frmGraph)(Sub(g)
                                   Try
                                       act(g)
                                   Finally
                                       g.Close()
                                   End Try
                               End Sub)
        Dim f As New frmGraph(d)
        f.Dispose()
        Rethrow()
    End Sub

    ''' <summary>Runs act once a form of type T has been shown; a failure is thrown by Rethrow.</summary>
    Private Sub WhenShown(Of T As Form)(act As Action(Of T))
        Dim tm As New Timer With {.Interval = 50}
        timers.Add(tm)
        AddHandler tm.Tick, Sub()
                                ' shown_raised picks only a form whose Shown event has already
                                ' fired, so the callback never acts on a window that is still
                                ' being built.
                                Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) CBool(GetType(Form).GetField("shown_raised", Hidden).GetValue(x)))
                                If f Is Nothing Then Return
                                ' The timer is stopped before act runs. Act may open further modal
                                ' windows, and their loops would otherwise tick this timer again
                                ' and re-run act.
                                tm.Stop()
                                Try
                                    act(f)
                                Catch ex As Exception
                                    If failure Is Nothing Then failure = ex
                                    ' A failing callback closes its form so the modal loop ends
                                    ' and the test can report the error instead of hanging.
                                    f.Close()
                                End Try
                            End Sub
        tm.Start()
    End Sub

    Private Sub Rethrow()
        ' ExceptionDispatchInfo keeps the original stack trace of the callback's exception when it
        ' is thrown here.
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>A click on a tool strip button; Mono's PerformClick doesn't raise the strip's ItemClicked.</summary>
    Private Shared Sub Click(f As Form, item As String)
        ' ToolStrip1 is searched recursively, because the strip may sit inside a container on the
        ' form.
        Dim strip = CType(f.Controls.Find("ToolStrip1", True)(0), ToolStrip)
        Raise(strip, "OnItemClicked", New ToolStripItemClickedEventArgs(strip.Items(item)))
    End Sub

    Private Shared Sub HoverAndClick(g As DataGridView, col As Integer, row As Integer)
        ' The hover is raised first, then the click, then the leave, so a click handler that
        ' depends on the hovered cell sees it set.
        Raise(g, "OnCellMouseEnter", New DataGridViewCellEventArgs(col, row))
        Raise(g, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(col, row, 2, 2, New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)))
        Raise(g, "OnCellMouseLeave", New DataGridViewCellEventArgs(col, row))
    End Sub

    Private Shared Function Row(g As DataGridView, i As Integer) As String()
        ' Cell values are read as strings. An empty cell gives an empty string, which lets rows be
        ' compared with string arrays.
        Return g.Rows(i).Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)).ToArray()
    End Function

    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        ' Public is added to the flags because the On* raisers may be protected or public, and the
        ' call has to find either kind.
        target.GetType().GetMethod(method, Hidden Or BindingFlags.Public).Invoke(target, {e})
    End Sub

End Class
