' Tests of part 013 (weather record and health record input with their dialogs), opened from the diary's
' window on a data root the test makes. The windows are modal, so each test acts on them from the modal loop.
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Security.Cryptography
Imports System.Text
Imports TelveVex.NX

Public Class Part013Tests
    Implements IDisposable

    ''' <summary>
    ''' A fresh folder under the temp path for each test instance, ending in a separator because
    ''' later paths are built by appending file names straight onto it.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "p013_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    ''' <summary>
    ''' The fixed day the diary is set to. The health file name and the first row of the imported
    ''' CSV are derived from it.
    ''' </summary>
    Private Shared ReadOnly Day As New Date(2024, 7, 10)
    ''' <summary>
    ''' The first exception thrown by a test action. Actions run inside the modal window's message
    ''' loop, so their exceptions do not reach the test method until Rethrow raises them.
    ''' </summary>
    Private failure As Exception
    Private diary As TRZR_Diary.NX.Form1

    ''' <summary>
    ''' Clears the two registry sections the tests write, so each test starts without settings left
    ''' by an earlier one. DeleteSetting raises an error when a section does not exist yet, so that
    ''' error is swallowed.
    ''' </summary>
    Public Sub New()
        For Each section In {"health", "cWeather1"}
            Try
                DeleteSetting("TALNOREL_Diary.NP", section)
            Catch
            End Try
        Next
        ' The data root is written before the diary window is created and shown.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        Directory.CreateDirectory(Root)
        diary = New TRZR_Diary.NX.Form1
        diary.Show()
        ' Setting the diary's date picker makes both input windows open on the test day.
        CType(diary.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = Day
    End Sub

    ''' <summary>
    ''' Closes the diary before the recursive delete removes every file the test wrote under Root.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        diary.Close()
        Directory.Delete(Root, True)
    End Sub

    ' ---- Jobs ----

    <Fact>
    Public Sub WeatherOfTheDayIsEnteredBesideItsButtonAndReadBack()
        ' The first opening enters and saves the day. The second opening, below, reads it back
        ' from disk.
        OpenWeather(Sub(w)
                        Dim strip As ToolStrip = diary.Controls.Find("ToolStrip3", True)(0)
                        ' The weather window is placed 30 pixels to the right of the
                        ' WeatherButton's left edge, in screen coordinates.
                        Assert.Equal(strip.PointToScreen(strip.Items("WeatherButton").Bounds.Location).X + 30, w.Left)
                        Find(Of ComboBox)(w, "ComboBox1_0").SelectedIndex = 2
                        Find(Of ComboBox)(w, "ComboBox7_1").SelectedIndex = 3
                        ' The cool hours list from the lower limit up, the warm ones from the upper limit down.
                        Assert.Equal("-20", PickKion(w, "TextBox2_0", "-3", 2).Items(0))
                        ' Picking degree "-3" with tenth index 2 gives "-3.2", and "31" with index
                        ' 0 gives "31.0", as read back below. The first list entry shows the
                        ' direction: "-20" for the coolest box and "40" for the warmest.
                        Assert.Equal("40", PickKion(w, "TextBox2_3", "31", 0).Items(0))
                        Find(Of TextBox)(w, "TextBox1").Text = "clear then rain"
                        ClickItem(w, "tsSave")
                    End Sub)
        OpenWeather(Sub(w)
                        ' The selected icon is compared by file name only, so the test does not
                        ' depend on the folder the icons are loaded from.
                        Assert.Equal("02_B_晴.ico", Path.GetFileName(Find(Of ComboBox)(w, "ComboBox1_0").SelectedItem))
                        Assert.Equal("やや強風", Find(Of ComboBox)(w, "ComboBox7_1").Text)
                        ' Boxes 1 and 2 were never picked, so they come back empty.
                        Assert.Equal({"-3.2", "", "", "31.0"}, {"TextBox2_0", "TextBox2_1", "TextBox2_2", "TextBox2_3"}.Select(Function(n) Find(Of TextBox)(w, n).Text))
                        Assert.Equal("clear then rain", Find(Of TextBox)(w, "TextBox1").Text)
                        ' Only the day has data; the records written before it to fill the file are empty.
                        Dim cal As DataGridView = Find(Of DataGridView)(w, "Calendar1")
                        ' Finds the calendar cell whose Tag holds the given date. First throws if
                        ' no shown cell has that date, so the day and the day before must both be
                        ' displayed.
                        Dim cell = Function(d As Date) cal.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)).First(Function(c) Equals(c.Tag, d))
                        Assert.True(cell(Day).Style.Font.Bold)
                        Assert.False(cell(Day.AddDays(-1)).Style.Font.Bold)
                        ' tsBack moves to the previous day. That day's record is one of the empty
                        ' fillers, so the text box is cleared.
                        ClickItem(w, "tsBack")
                        Assert.Equal("", Find(Of TextBox)(w, "TextBox1").Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub WeatherToolSetsThePickersRange()
        OpenWeather(Sub(w)
                        ' Registered before tsTool is clicked, because the tool window is modal
                        ' and the click does not return until the window closes.
                        OnShown(Of frmWeatherTool)(Sub(t)
                                                       Find(Of NumericUpDown)(t, "NumericUpDown1").Value = -5
                                                       Find(Of NumericUpDown)(t, "NumericUpDown2").Value = 35
                                                       ClickItem(t, "tsSave")
                                                   End Sub)
                        ClickItem(w, "tsTool")
                        ' With limits -5 and 35, the list holds both "-0" and "0", so tenths below
                        ' zero can be told apart from those above it. Degree "-0" with tenth index
                        ' 5 gives "-0.5".
                        Dim degrees = PickKion(w, "TextBox3", "-0", 5).Items.Cast(Of String).ToArray
                        Assert.Equal({"-5", "-4", "-3", "-2", "-1", "-0", "0", "1"}, degrees.Take(8))
                        Assert.Equal("35", degrees.Last)
                        Assert.Equal("-0.5", Find(Of TextBox)(w, "TextBox3").Text)
                    End Sub)
        ' The limits are stored as lower/upper in one string. They are read after every window has
        ' closed.
        Assert.Equal("-5/35", GetSetting("TALNOREL_Diary.NP", "cWeather1", "cWeatherKionLimit"))
    End Sub

    <Fact>
    Public Sub HealthOfTheDayIsWrittenWithTheViewersKeyAndReadBack()
        ' Names the first own item as name/unit/flag. That item is filled through HanyoBox_0.
        SaveSetting("TALNOREL_Diary.NP", "health", "healthName1", "Steps/walking/True")
        OpenHealth(Sub(h)
                       Dim values = {("TimeBox_0", "7:05"), ("MaxBox_0", "128"), ("MinBox_0", "82"), ("PulseBox", "64"), ("WeightBox", "65.4"),
                                     ("TaionBox", "36.4"), ("HanyoBox_0", "8000"), ("DrugBox_0", "Aspirin"), ("ConditionBox", "tired" & vbCrLf & "slept late")}
                       For Each v In values
                           h.Controls.Find(v.Item1, True)(0).Text = v.Item2
                       Next
                       ClickItem(h, "tsSave")
                   End Sub)
        ' The decrypted file holds three marked sections. The data line pads the fields: time 7:05
        ' becomes 07:05, 82 becomes 082, 64 becomes 064, 65.4 becomes 065.4, and 8000 becomes
        ' 08000.0; the fat field is left empty. The drug line joins five slots with tabs, and the
        ' two condition lines are joined by one tab.
        Assert.Equal({"%%%===01", "2024/07/10,07:05,128,082,064,065.4,,36.4,08000.0,,,,,,,,", "%%%===03", "Aspirin" & vbTab & vbTab & vbTab & vbTab, "%%%===05", "tired" & vbTab & "slept late"},
                     ViewerRead(Root & "HealthFolder\20240710.dat"))
        OpenHealth(Sub(h)
                       ' On reading back, the padding is removed (082 becomes 82, 08000.0 becomes
                       ' 8000), but the time keeps its leading zero. The untouched fat box stays
                       ' empty.
                       Assert.Equal({"07:05", "128", "82", "64", "65.4", "", "36.4", "8000"},
                                    {"TimeBox_0", "MaxBox_0", "MinBox_0", "PulseBox", "WeightBox", "FatBox", "TaionBox", "HanyoBox_0"}.Select(Function(n) h.Controls.Find(n, True)(0).Text))
                       ' The tab stored between the condition lines is turned back into a line
                       ' break.
                       Assert.Equal({"tired", "slept late"}, Find(Of TextBox)(h, "ConditionBox").Lines)
                   End Sub)
    End Sub

    <Fact>
    Public Sub HealthImportWritesTheTickedRowsAndABlankCellStaysBlank()
        Dim csv As String = Root & "scale.csv"
        ' Written in Shift_JIS with two rows. The second row's weight column is empty, which is
        ' the case checked after tsNext.
        File.WriteAllText(csv, "2024/07/10,65.2,36.5" & vbCrLf & "2024/07/11,,36.7" & vbCrLf, Encoding.GetEncoding("shift_jis"))
        SaveSetting("TALNOREL_Diary.NP", "health", "healthImportFilePath", csv)
        ' Column names for the first three CSV columns followed by ten empty names, thirteen
        ' tab-separated fields in all.
        SaveSetting("TALNOREL_Diary.NP", "health", "healthItemName", "年月日" & vbTab & "体重" & vbTab & "体温" & StrDup(10, vbTab))
        OpenHealth(Sub(h)
                       ' The ready check waits until the import window's strip has built
                       ' tsComboBox_00 before the buttons are pressed.
                       OnShown(Of frmHealthImport)(Sub(i)
                                                       ' Load the CSV into the grid, tick every row, then
                                                       ' write the ticked rows into the health data.
                                                       Find(Of Button)(i, "doImportBtn").PerformClick()
                                                       Find(Of Button)(i, "AllRowSelBtn").PerformClick()
                                                       Find(Of Button)(i, "UpdateBtn").PerformClick()
                                                   End Sub, Function(i) i.Controls.OfType(Of ToolStrip).Any(Function(s) s.Items("tsComboBox_00") IsNot Nothing))
                       ClickItem(h, "tsImport")
                       Assert.Equal("65.2", Find(Of ComboBox)(h, "WeightBox").Text)
                       ' On the next day, the blank weight cell leaves the weight box empty, while
                       ' the temperature still comes through as 36.7.
                       ClickItem(h, "tsNext")
                       Assert.Equal({"", "36.7"}, {Find(Of ComboBox)(h, "WeightBox").Text, Find(Of ComboBox)(h, "TaionBox").Text})
                   End Sub)
    End Sub

    <Fact>
    Public Sub HealthImportOfAnEmptyFileShowsNoRows()
        SaveSetting("TALNOREL_Diary.NP", "health", "healthImportFilePath", Root & "empty.csv")
        File.WriteAllText(Root & "empty.csv", "")
        OpenHealth(Sub(h)
                       ' The assertion runs inside the import window. If it fails, the exception
                       ' is carried out through failure and raised by Rethrow after tsImport
                       ' returns.
                       OnShown(Of frmHealthImport)(Sub(i)
                                                       Find(Of Button)(i, "doImportBtn").PerformClick()
                                                       Assert.Equal(0, Find(Of DataGridView)(i, "DataGridView1").RowCount)
                                                   End Sub, Function(i) i.Controls.OfType(Of ToolStrip).Any(Function(s) s.Items("tsComboBox_00") IsNot Nothing))
                       ClickItem(h, "tsImport")
                   End Sub)
    End Sub

    <Fact>
    Public Sub HealthSettingsAreKeptAndNameTheInputItems()
        OpenHealth(Sub(h)
                       ' The second own item has no name yet, so its box is hidden.
                       Assert.False(Find(Of TextBox)(h, "HanyoBox_1").Visible)
                       OnShown(Of frmHealthTool)(Sub(t)
                                                     Dim items As DataGridView = Find(Of DataGridView)(t, "DataGridView3")
                                                     ' In DataGridView3, column 0 is the name and column
                                                     ' 1 the unit of the second own item, saved below as
                                                     ' Sleep/hours/False.
                                                     items(0, 1).Value = "Sleep"
                                                     items(1, 1).Value = "hours"
                                                     ' The first drug slot. The setting keeps ten slots,
                                                     ' so nine slashes follow the name.
                                                     Find(Of DataGridView)(t, "DataGridView1")(0, 0).Value = "Aspirin"
                                                     Find(Of ComboBox)(t, "ComboBox4").Text = "140"
                                                     ClickItem(t, "tsSave")
                                                 End Sub)
                       ClickItem(h, "tsTool")
                       Assert.True(Find(Of TextBox)(h, "HanyoBox_1").Visible)
                       Dim max As ComboBox = Find(Of ComboBox)(h, "MaxBox_1")
                       ' When MaxBox_1 drops down empty, it takes the value chosen in ComboBox4.
                       Raise(max, "OnDropDown", EventArgs.Empty)
                       Assert.Equal("140", max.Text)
                   End Sub)
        Assert.Equal("Sleep/hours/False", GetSetting("TALNOREL_Diary.NP", "health", "healthName2"))
        Assert.Equal("Aspirin/////////", GetSetting("TALNOREL_Diary.NP", "health", "healthDrug"))
    End Sub

    <Fact>
    Public Sub PickersFillTheDrugBoxesOneEachAndTheCondition()
        ' Ten slots each, of which six drugs and two conditions are filled.
        SaveSetting("TALNOREL_Diary.NP", "health", "healthDrug", "A1/A2/A3/A4/A5/A6////")
        SaveSetting("TALNOREL_Diary.NP", "health", "healthCondition", "cold/tired////////")
        OpenHealth(Sub(h)
                       ' A box that already holds text, to show that picking overwrites it.
                       Find(Of TextBox)(h, "DrugBox_4").Text = "old"
                       ' Six names are ticked and there are boxes DrugBox_0 to DrugBox_4. They
                       ' take A1 to A5 in order, replacing "old".
                       Pick(h, "DrugBtn", 1, 2, 3, 4, 5, 6)
                       Assert.Equal({"A1", "A2", "A3", "A4", "A5"}, Enumerable.Range(0, 5).Select(Function(i) Find(Of TextBox)(h, "DrugBox_" & i).Text))
                       ' A second pick replaces the whole set instead of appending: DrugBox_0 gets
                       ' A2, and DrugBox_1, which held A2, is emptied.
                       Pick(h, "DrugBtn", 2)
                       Assert.Equal({"A2", ""}, {Find(Of TextBox)(h, "DrugBox_0").Text, Find(Of TextBox)(h, "DrugBox_1").Text})
                       ' Several conditions go into one box, joined by "、".
                       Pick(h, "ConditionBtn", 1, 2)
                       Assert.Equal("cold、tired", Find(Of TextBox)(h, "ConditionBox").Text)
                   End Sub)
    End Sub

    ' ---- Rules the jobs rest on ----

    <Fact>
    Public Sub EnterFollowsTheCursorOrderSkippingCrossedAndHiddenItems()
        ' Slots: 0 morning time, 2 morning min, 9 pulse, 13 the first own item (no name: hidden).
        Dim order(21) As String
        ' "0" leaves a slot out of the Enter order. Only the four slots set next are numbered.
        For i = 0 To 21 : order(i) = "0" : Next
        order(0) = "2" : order(2) = "1" : order(13) = "3" : order(9) = "4"
        SaveSetting("TALNOREL_Diary.NP", "health", "CursorOrder", String.Join("/", order))
        OpenHealth(Sub(h)
                       Dim seen As New List(Of String)
                       ' Records the focused box before each Enter. The fourth entry shows the
                       ' order wrapping past the hidden slot 13 back to the first one.
                       For i = 1 To 4
                           seen.Add(h.ActiveControl.Name)
                           Raise(h, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                       Next
                       Assert.Equal({"MinBox_0", "TimeBox_0", "PulseBox", "MinBox_0"}, seen)
                   End Sub)
    End Sub

    ' With auto-update on, each change renumbers the others from the order the combos show, not the one last saved.
    <Fact>
    Public Sub CursorOrderChangedTwiceStaysANumbering()
        OpenHealth(Sub(h)
                       OnShown(Of frmHealthTool)(Sub(t)
                                                     ' Two changes in a row on the same combo, each one
                                                     ' renumbering the rest.
                                                     Find(Of ComboBox)(t, "ComboBox10_02").SelectedIndex = 1
                                                     Find(Of ComboBox)(t, "ComboBox10_02").SelectedIndex = 3
                                                     ClickItem(t, "tsSave")
                                                 End Sub)
                       ClickItem(h, "tsTool")
                   End Sub)
        ' Only the first four slots are checked. They must hold 1 to 4 with no number repeated.
        Assert.StartsWith("1/2/3/4/", GetSetting("TALNOREL_Diary.NP", "health", "CursorOrder"))
    End Sub

    <Fact>
    Public Sub ClearedHealthDayRemovesItsFile()
        OpenHealth(Sub(h)
                       Find(Of ComboBox)(h, "PulseBox").Text = "70"
                       ' Moving to the next day writes the current day's file, which the next line
                       ' checks.
                       ClickItem(h, "tsNext")
                       Assert.True(File.Exists(Root & "HealthFolder\20240710.dat"))
                       ClickItem(h, "tsBack")
                       ' Emptying the only filled value makes the day's record empty, and saving
                       ' it deletes the file instead of writing one.
                       Find(Of ComboBox)(h, "PulseBox").Text = ""
                       ClickItem(h, "tsSave")
                   End Sub)
        Assert.False(File.Exists(Root & "HealthFolder\20240710.dat"))
    End Sub

    ' ---- Helpers ----

    Private Sub OpenWeather(act As Action(Of frmWeatherInput))
        ' The ready check waits until the first icon combo has its items loaded. The handler is
        ' registered first because the button click blocks while the modal window is open.
        OnShown(act, Function(w) Find(Of ComboBox)(w, "ComboBox1_0").Items.Count > 0)
        CType(diary.Controls.Find("ToolStrip3", True)(0), ToolStrip).Items("WeatherButton").PerformClick()
        Rethrow()
    End Sub

    Private Sub OpenHealth(act As Action(Of frmHealthInput))
        OnShown(act)
        CType(diary.MainMenuStrip.Items("ToolMenuItem"), ToolStripMenuItem).DropDownItems("HealthInputMenuItem").PerformClick()
        Rethrow()
    End Sub

    ''' <summary>Runs act on the visible form of type T once it is ready and the loop idle, then closes it unsaved.</summary>
    Private Sub OnShown(Of T As Form)(act As Action(Of T), Optional ready As Func(Of T, Boolean) = Nothing)
        Dim h As EventHandler = Nothing
        ' h starts as Nothing so that the lambda can refer to itself when it unhooks.
        ' Application.Idle fires repeatedly, and each call returns early until a visible, ready T
        ' exists.
        h = Sub()
                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                If f Is Nothing OrElse (ready IsNot Nothing AndAlso Not ready(f)) Then Return
                ' Unhooked before act runs, so that windows act opens can be handled by nested
                ' OnShown calls without this handler running again.
                RemoveHandler Application.Idle, h
                Try
                    act(f)
                Catch ex As Exception
                    ' Only the first exception is kept, so a later failure while closing cannot
                    ' hide the cause.
                    If failure Is Nothing Then failure = ex
                Finally
                    If Not f.IsDisposed AndAlso f.Visible Then
                        ' Closing asks about unsaved input while these are enabled.
                        For Each s In f.Controls.OfType(Of ToolStrip)()
                            For Each n In {"tsSave", "tsInput"}
                                If s.Items(n) IsNot Nothing Then s.Items(n).Enabled = False
                            Next
                        Next
                        f.Close()
                    End If
                End Try
            End Sub
        AddHandler Application.Idle, h
    End Sub

    Private Sub Rethrow()
        ' ExceptionDispatchInfo rethrows with the exception's original stack trace.
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Shared Function Find(Of T As Control)(f As Control, name As String) As T
        ' Searches every nested control. Index 0 throws when no control has the name.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        ' Calls a non-public instance method, such as a protected On… event raiser, to fire the
        ' event without real input.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ''' <summary>Clicks a tool strip button: its strip's ItemClicked, which Mono's PerformClick does not raise.</summary>
    Private Shared Sub ClickItem(f As Form, name As String)
        ' Searches only the form's top-level tool strips. First throws if none of them holds the
        ' item.
        Dim item As ToolStripItem = f.Controls.OfType(Of ToolStrip).Select(Function(s) s.Items(name)).First(Function(i) i IsNot Nothing)
        Raise(item.Owner, "OnItemClicked", New ToolStripItemClickedEventArgs(item))
    End Sub

    ''' <summary>Clicks a temperature box, then the degree and the tenth in the picker that opens; returns its degree list.</summary>
    Private Function PickKion(w As frmWeatherInput, box As String, degree As String, tenth As Integer) As ListBox
        Raise(Find(Of TextBox)(w, box), "OnClick", EventArgs.Empty)
        ' The picker is still open after OnClick returns, so it is shown without blocking. Single
        ' fails if there is no picker or more than one.
        Dim k As FrmKionSelect = Application.OpenForms.OfType(Of FrmKionSelect).Single()
        Assert.False(Find(Of ToolStrip)(w, "ToolStrip1").Enabled)
        Dim degrees As ListBox = Find(Of ListBox)(k, "ListBox1")
        degrees.SelectedItem = degree
        Raise(degrees, "OnClick", EventArgs.Empty)
        Find(Of ListBox)(k, "ListBox2").SelectedIndex = tenth
        Raise(Find(Of ListBox)(k, "ListBox2"), "OnClick", EventArgs.Empty)
        ' Choosing the tenth closes the picker and re-enables the weather window's strip.
        Assert.True(k.IsDisposed)
        Assert.True(Find(Of ToolStrip)(w, "ToolStrip1").Enabled)
        Return degrees
    End Function

    ''' <summary>Opens a drug/condition picker by its button and inputs the ticked boxes.</summary>
    Private Sub Pick(h As frmHealthInput, button As String, ParamArray boxes() As Integer)
        ' Registered before the button is clicked, because the picker blocks that click until it
        ' closes.
        OnShown(Of frmHealth薬状況Select)(Sub(s)
                                            For Each b In boxes
                                                Find(Of CheckBox)(s, "CheckBox" & b).Checked = True
                                            Next
                                            ClickItem(s, "tsInput")
                                        End Sub)
        Find(Of Button)(h, button).PerformClick()
    End Sub

    ''' <summary>The lines of a health file as the viewer (022) decrypts them: DES, key "YOUR_HEALTH_CRYPT_KEY" folded to 8 bytes.</summary>
    Private Shared Function ViewerRead(file As String) As String()
        Dim fold As MethodInfo = GetType(frmHealthInput).Assembly.GetType("TelveVex.NX.Md健康の記録").GetMethod("ResizeBytesArray")
        ' ResizeBytesArray is called by reflection to fold the key text to 8 bytes, the DES key
        ' length. The same bytes serve as the IV.
        Dim key As Byte() = fold.Invoke(Nothing, {Encoding.UTF8.GetBytes("YOUR_HEALTH_CRYPT_KEY"), 8})
        Using des As New DESCryptoServiceProvider With {.Key = key, .IV = key},
              sr As New StreamReader(New CryptoStream(IO.File.OpenRead(file), des.CreateDecryptor(), CryptoStreamMode.Read), Encoding.GetEncoding("sjis"))
            ' StringSplitOptions.None keeps empty lines, so the array matches the file line for
            ' line.
            Return sr.ReadToEnd().Split({vbCrLf}, StringSplitOptions.None)
        End Using
    End Function
End Class
