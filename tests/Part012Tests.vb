' Tests of the diary viewers (part 012), opened from the diary's window on days each test makes. They
' run in the Japanese culture the viewers are written for (dates as yyyy/MM/dd, weekdays 日..土).
Imports System.Globalization
Imports System.Reflection
Imports System.Text
Imports System.Threading
Imports TRZR_Diary.NX

''' <summary>
''' Each test gets a fresh instance, so every test has its own temporary root folder, its own diary
''' window and ja-JP as the thread culture; Dispose undoes all three. The helpers write diary,
''' weather and photo files under the root, then reach the viewers' private controls and handlers
''' through reflection.
''' </summary>
Public Class Part012Tests
    Implements IDisposable

    ''' <summary>
    ''' A new GUID per instance keeps tests from sharing files. The trailing separator lets paths be
    ''' built by plain concatenation, as in Root &amp; "Weather.dat".
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "p012_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    Private ReadOnly Main As Form1
    ''' <summary>
    ''' This is captured when the field is initialised, before the constructor switches the thread
    ''' to ja-JP, so Dispose can put the caller's culture back.
    ''' </summary>
    Private ReadOnly Culture As CultureInfo = Thread.CurrentThread.CurrentCulture
    ''' <summary>
    ''' The CSV export, link files and favourites XML are read and written as Shift JIS, so
    ''' assertions on their Japanese text need this encoding.
    ''' </summary>
    Private Shared ReadOnly Sjis As Encoding = Encoding.GetEncoding("shift_jis")

    Public Sub New()
        ' The culture has to be set before Form1 is built, so that dates and weekday names come
        ' out in the ja-JP forms the assertions expect.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("ja-JP")
        Directory.CreateDirectory(Root)
        ' The startup path in the registry-style settings is pointed at the temporary root, so the
        ' diary reads and writes only the files these tests create there.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        Main = New Form1
        Main.Show()
        ' Every test starts on 2026/12/14, a Monday. The viewers open on the picker's day, which
        ' is why most expected values are that day's cells.
        Picker.Value = #12/14/2026#
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The window is disposed before its data folder is deleted, and the culture is restored
        ' last.
        Main.Dispose()
        Directory.Delete(Root, True)
        Thread.CurrentThread.CurrentCulture = Culture
    End Sub

    Private ReadOnly Property Picker As DateTimePicker
        Get
            ' The search is recursive because the picker sits inside a container, not directly on
            ' the form.
            Return CType(Main.Controls.Find("DateTimePicker1", True)(0), DateTimePicker)
        End Get
    End Property

    ''' <summary>Writes a day's diary (.rtf) holding the text as the diary keeps it.</summary>
    Private Sub Diary(d As Date, text As String)
        ' For 2026/12/14 this gives Root\202612\20261214, and the .rtf and .dat files share that
        ' stem.
        Dim f As String = Root & d.ToString("yyyyMM") & Path.DirectorySeparatorChar & d.ToString("yyyyMMdd")
        Directory.CreateDirectory(Path.GetDirectoryName(f))
        ' The text goes through a RichTextBox and the diary's own save routine, so the files have
        ' exactly the format the viewers read back.
        Call New LorraRia.DiaryReadWrite().diarySave(New RichTextBox With {.Text = text}, 0, f & ".rtf", f & ".dat")
    End Sub

    Private Sub Weather(d As Date, mark As Integer, low As String, high As String, comment As String)
        ' Two files are written: the weather mark in Weather.dat under the yyyyMMdd key, and the
        ' low, high and comment in Kion.dat under the date.
        Call New LorraRia.Weather(Root & "Weather.dat").weatherDataWrite(d.ToString("yyyyMMdd"), mark)
        Call New LorraRia.KionInfo(Root & "Kion.dat").KionDataWrite(d, low, high, comment)
    End Sub

    Private Sub Photo(d As Date, name As String)
        Directory.CreateDirectory(Root & "IMAGE/" & d.ToString("yyyyMMdd"))
        ' A blank 64×48 bitmap is saved as JPEG under IMAGE/yyyyMMdd. NoteView checks that its
        ' enlarged view keeps exactly this size.
        Call New Bitmap(64, 48).Save(Root & "IMAGE/" & d.ToString("yyyyMMdd/") & name, Imaging.ImageFormat.Jpeg)
    End Sub

    Private Shared Function Field(Of T)(o As Object, name As String) As T
        Dim flags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        ' The underscore-prefixed field is tried first, then the plain name, public or private. If
        ' neither exists, fi is Nothing and GetValue throws, so a misspelt name fails the test at
        ' once.
        Dim fi = If(o.GetType().GetField("_" & name, flags), o.GetType().GetField(name, flags))
        Return CType(fi.GetValue(o), T)
    End Function

    Private Shared Function Ctl(Of T As Control)(f As Control) As IEnumerable(Of T)
        ' The search is depth-first: a child's own descendants come before the child itself. The
        ' control passed in is never part of the result.
        Return f.Controls.Cast(Of Control).SelectMany(Function(c) Ctl(Of T)(c).Concat(If(TypeOf c Is T, {CType(c, T)}, {})))
    End Function

    ''' <summary>
    ''' This keeps the message loop running for ms milliseconds, so timers, layout and deferred
    ''' filling in the viewers can run between assertions.
    ''' </summary>
    Private Shared Sub Pump(ms As Integer)
        Dim limit As Date = Now.AddMilliseconds(ms)
        Do While Now < limit
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>A toolbar click as the mouse gives it: Mono's PerformClick does not raise the strip's ItemClicked.</summary>
    Private Shared Sub ClickItem(item As ToolStripItem)
        ' OnItemClicked is invoked on the item's owner strip, so the item must already be on a
        ' ToolStrip, or item.Owner is Nothing.
        GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(item.Owner, {New ToolStripItemClickedEventArgs(item)})
    End Sub

    ''' <summary>The day popup (005 FrmPopup) a viewer opened, once it has grown to its size.</summary>
    Private Shared Function Popup() As LordaDor.NX.FrmPopup
        ' Single throws unless exactly one popup is open. A leftover or missing popup therefore
        ' fails here and does not reach a later assertion.
        Dim p = Application.OpenForms.OfType(Of LordaDor.NX.FrmPopup).Single()
        Dim limit As Date = Now.AddSeconds(5)
        ' The wait ends when the popup's toolbar becomes visible or after five seconds; the popup
        ' is returned either way.
        Do Until Field(Of ToolStrip)(p, "ToolStrip1").Visible OrElse Now > limit
            Pump(50)
        Loop
        Return p
    End Function

    Private Shared Function Body(p As Form) As String
        Return Field(Of RichTextBox)(p, "RichTextBox1").Text
    End Function

    ''' <summary>A left click on the cell, as the viewer's grid handler gets it.</summary>
    Private Shared Sub ClickCell(f As Form, grid As DataGridView, col As Integer, row As Integer)
        ' GetCellDisplayRectangle gives an empty rectangle for a cell that is scrolled out of
        ' view. The click then lands at 2,2, so the cell has to be on screen.
        Dim r As Rectangle = grid.GetCellDisplayRectangle(col, row, False)
        ' The form's handler named after the grid, for example DataGridView1_MouseClick, is called
        ' directly, and it works out the cell from the coordinates.
        f.GetType().GetMethod(grid.Name & "_MouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {grid, New MouseEventArgs(MouseButtons.Left, 1, r.X + 2, r.Y + 2, 0)})
    End Sub

    ''' <summary>Searches all the diaries for words.</summary>
    Private Shared Sub Search(f As Form, words As String)
        Field(Of CheckBox)(f, "CheckBox2").Checked = True
        Field(Of ComboBox)(f, "Combo1").Text = words
        Field(Of Button)(f, "SearchBtn").PerformClick()
    End Sub

    ''' <summary>Right-clicks the search result at text and returns the item of the menu it offers.</summary>
    Private Shared Function RightClick(f As Form, text As String, item As String) As ToolStripMenuItem
        Dim box = Field(Of RichTextBox)(f, "RichTextBox1")
        ' The click lands just inside the first occurrence of text, so text should appear only in
        ' the result wanted, or earlier in the page.
        Dim p As Point = box.GetPositionFromCharIndex(box.Text.IndexOf(text))
        f.GetType().GetMethod("RichTextBox1_MouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {box, New MouseEventArgs(MouseButtons.Right, 1, p.X + 2, p.Y + 2, 0)})
        ' The right-click handler fills the context menu first; the item is read only after that,
        ' and its text is then checked. Hiding the owner keeps the dropdown from staying on screen
        ' while later steps run.
        Dim menu = Field(Of ToolStripMenuItem)(f, item)
        menu.Owner.Hide()
        Return menu
    End Function

    ''' <summary>Clicks the button (message box, dialog) whose caption is text.</summary>
    Private Shared Sub Press(f As Form, text As String)
        ' Ampersands are removed before comparing, so mnemonic captions such as "&Yes" match
        ' "Yes". First throws if no button matches.
        Ctl(Of Button)(f).First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Sub

    ''' <summary>Mono's save dialog: the file name box gets the full path, then Save.</summary>
    Private Shared Sub SaveAs(f As Form, file As String)
        ' The file name box is found as the combo box whose text still begins with the dialog's
        ' default name prefix. The full path is typed there, so the folder needs no navigation.
        Ctl(Of ComboBox)(f).First(Function(c) c.Text.StartsWith("新しいファイル")).Text = file
        Press(f, "Save")
    End Sub

    Private Shared Function Shown(f As Form) As Boolean
        ' The private flag is read from the Form class. It is set once Shown has been raised, so a
        ' step never runs on a window that is still being built.
        Return CBool(GetType(Form).GetField("shown_raised", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f))
    End Function

    ''' <summary>
    ''' Clicks the diary's menu item or ToolStrip3 button. The viewers show themselves modally, so each
    ''' step runs from a timer on the next window that has been shown (the viewer, then the dialogs it
    ''' opens, message boxes included); a window still open after its step is closed.
    ''' </summary>
    Private Sub Open(item As String, ParamArray steps() As Action(Of Form))
        ' Steps are used in order, one per newly shown window. Windows already open at the start,
        ' such as the diary itself, are marked seen and never get a step.
        Dim queue As New Queue(Of Action(Of Form))(steps)
        Dim seen As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim err As Exception = Nothing
        Dim timers As New List(Of Windows.Forms.Timer)
        Dim arm As Action = Nothing
        ' arm starts a fresh 300 ms timer. Each timer hands over to a new one before running its
        ' step, so a step that opens a modal dialog still leaves a live timer to serve that
        ' dialog.
        arm = Sub()
                  Dim tm As New Windows.Forms.Timer With {.Interval = 300}
                  timers.Add(tm)
                  AddHandler tm.Tick, Sub()
                                          ' The choice is the last open form that is visible,
                                          ' shown and not yet seen, which is the newest window. A
                                          ' tick that finds none just waits for the next one.
                                          Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso Shown(x) AndAlso Not seen.Contains(x))
                                          ' A tick stops working once the steps run out or after a
                                          ' step has failed, so no further windows are handled
                                          ' after an error.
                                          If f Is Nothing OrElse queue.Count = 0 OrElse err IsNot Nothing Then Return
                                          seen.Add(f)
                                          tm.Stop()
                                          ' Mono runs no tick of a timer whose last tick is still running (the step's dialog).
                                          arm()
                                          Try
                                              ' The step runs inside the timer tick, which is
                                              ' inside the modal loop of the window below it. A
                                              ' step that opens another modal window therefore
                                              ' blocks here until that window closes.
                                              queue.Dequeue()(f)
                                          Catch ex As Exception
                                              ' The exception is stored rather than thrown,
                                              ' because throwing inside a timer tick would not
                                              ' reach the test. It is rethrown once the viewer has
                                              ' closed.
                                              err = ex
                                          End Try
                                          ' After its step a window is closed if it is still open,
                                          ' which also ends the modal loop waiting for it.
                                          If f.Visible Then f.Close()
                                      End Sub
                  tm.Start()
              End Sub
        arm()
        ' The item is looked up by its caption among the dropdown items of the main menu and then
        ' the ToolStrip3 buttons. PerformClick returns only when the modal viewer has closed.
        Main.MainMenuStrip.Items.OfType(Of ToolStripMenuItem).SelectMany(Function(m) m.DropDownItems.OfType(Of ToolStripItem)).
            Concat(Ctl(Of ToolStrip)(Main).First(Function(t) t.Name = "ToolStrip3").Items.OfType(Of ToolStripItem)).
            First(Function(i) i.Text = item).PerformClick()
        timers.ForEach(Sub(t) t.Dispose())
        ' The wrapped message carries the full text of the original exception, stack included,
        ' since only the message shows in the test output.
        If err IsNot Nothing Then Throw New Exception(err.ToString())
        ' A leftover step means its window never appeared.
        Assert.Empty(queue)
    End Sub

    <Fact>
    Public Sub NoteView_ShowsTheWeekAndTheMonthList()
        Diary(#12/14/2026#, "topics:Rose day" & vbLf & "Walk by the river")
        Weather(#12/14/2026#, 2, "3", "9", "")
        Photo(#12/14/2026#, "rose.jpg")
        Open("ノートビューア",
            Sub(f)
                ' The viewer fills its panels after it is shown, so the test waits before reading
                ' them.
                Pump(1500)
                ' The week starts on Sunday 12/13, so the day is the second panel.
                Assert.StartsWith("12/14（月）", Field(Of Label())(f, "Label1")(1).Text)
                Assert.Contains("Walk by the river", Field(Of RichTextBox())(f, "RichTextBox2")(1).Text)
                Assert.NotNull(Field(Of PictureBox())(f, "image5")(1).Image)
                Dim grid = Field(Of DataGridView)(f, "DataGridView1")
                ' Row 13 is the 14th day of the month list. Column 0 holds the day and weekday,
                ' column 2 the topic without the "topics:" prefix, and column 1 the weather.
                Assert.Equal("14（月）", grid.Rows(13).Cells(0).Value)
                Assert.StartsWith("Rose day", CStr(grid.Rows(13).Cells(2).Value))
                Assert.NotNull(grid.Rows(13).Cells(1).Value)
                ' Hovering over the day's first photo shows it enlarged with its name.
                Dim thumbs = Field(Of PictureBox())(f, "PictureBox4")
                ' The thumbnails are split evenly over the seven days of the week, so Length \ 7
                ' is the first thumbnail of the second day, 12/14.
                f.GetType().GetMethod("PictureBox4_MouseHover", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {thumbs(thumbs.Length \ 7), EventArgs.Empty})
                Assert.Equal("rose.jpg", Field(Of Label)(f, "Label3").Text)
                Assert.Equal(New Size(64, 48), Field(Of PictureBox)(f, "PictureBox3").Image.Size)
                ' The next-week button moves on seven days, so the first panel then shows Sunday
                ' 12/20.
                ClickItem(Field(Of ToolStripButton)(f, "TssNextW"))
                Pump(1200)
                Assert.StartsWith("12/20（日）", Field(Of Label())(f, "Label1")(0).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub NoteView_DayClickedInTheMonthList_ShowsItsWeek()
        Diary(#12/24/2026#, "Christmas Eve")
        Open("ノートビューア",
            Sub(f)
                Pump(1500)
                Dim grid = Field(Of DataGridView)(f, "DataGridView1")
                ' A click on the 24th shows its week, which starts on Sunday 12/20.
                grid.CurrentCell = grid(0, 23)
                ' The current cell is set first, so the handler sees the same cell the event
                ' arguments name: column 0, row 23, which is the 24th.
                GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(0, 23)})
                Pump(1200)
                ' The week runs 20, 21, 22, 23, 24, so Thursday the 24th is panel 4.
                Assert.StartsWith("12/24（木）", Field(Of Label())(f, "Label1")(4).Text)
                Assert.Contains("Christmas Eve", Field(Of RichTextBox())(f, "RichTextBox2")(4).Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub TableView_ShowsTheMonthOverYears_AndFindsEachDayClicked()
        Diary(#12/14/2024#, "topics:Old year")
        Diary(#12/14/2026#, "topics:This year")
        ' With this setting the table shows three years. Headers sit on columns 0, 2 and 4, and
        ' each year's text is in the column to its right, 1, 3 and 5.
        SaveSetting("TALNOREL_Diary.NP", "TableView", "tableViewNensu", "3")
        Open("テーブルビューア",
            Sub(f)
                Pump(1800)
                Dim grid = Field(Of DataGridView)(f, "DataGridView1")
                Assert.Equal({"2024/12", "2025/12", "2026/12"}, {0, 2, 4}.Select(Function(c) grid.Columns(c).HeaderText))
                ' Row 13 is the 14th: 2024 in column 1 and 2026 in column 5.
                Assert.StartsWith("Old year", CStr(grid(1, 13).Value))
                Assert.StartsWith("This year", CStr(grid(5, 13).Value))
                ' Every filled day, also those the timer filled after the first year, has its place.
                Dim cells = CType(f.GetType().GetField("CellPosArray").GetValue(f), Point())
                ' The array has 31 places per year over 3 years, giving 93.
                Assert.Equal(93, cells.Length)
                ' The places are ordered year by year, so the third year's 14th row, Point(2, 13),
                ' is at 2*31+13 = 75.
                Assert.Equal(2 * 31 + 13, Array.IndexOf(cells, New Point(2, 13)))
            End Sub)
    End Sub

    <Fact>
    Public Sub BatchView_ShowsEachDaysPagesInColumns()
        ' The text after the marker line becomes the day's second page, shown in column 2.
        Diary(#12/3/2026#, "topics:Market" & vbLf & "Bought pears" & vbLf & "=====###%%%1" & vbLf & "Second page note")
        Open("バッチビューア",
            Sub(f)
                Dim grid = Field(Of DataGridView)(f, "DataGridViewEx1")
                ' December gives 31 rows, and row 2 is the 3rd, a Thursday.
                Assert.Equal(31, grid.RowCount)
                Assert.Equal("3（木）", grid(0, 2).Value)
                ' The first page starts with the capitalised "Topics:" line and ends with the rest
                ' of the page joined by CrLf. Trailing NUL characters are trimmed before
                ' comparing.
                Assert.StartsWith("Topics:Market", CStr(grid(1, 2).Value))
                Assert.EndsWith(vbCrLf & "Bought pears", CStr(grid(1, 2).Value).TrimEnd(ChrW(0)))
                Assert.Equal("Second page note", CStr(grid(2, 2).Value).TrimEnd(ChrW(0)))
                ' The 4th has no diary, so its cell stays Nothing.
                Assert.Null(grid(1, 3).Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub WeatherView_ShowsCalendarsAndGraph_AndExportsCsv()
        Weather(#12/14/2026#, 3, "2", "9", "windy, cold")
        Weather(#11/30/2026#, 1, "4", "11", "")
        Dim csv As String = Root & "w.csv"
        Open("お天気ビューア",
            Sub(f)
                Pump(500)
                ' Cells 0-41 are the previous month (November 2026 starts on Sunday), 42-83 this one (from Tuesday).
                Dim kion = Field(Of Label())(f, "KionLabel"), comment = Field(Of Label())(f, "CommentLabel")
                ' November 1, 2026 is a Sunday, so November 30 is cell 29. The label shows
                ' low/high.
                Assert.Equal("4/11℃", kion(29).Text)
                ' December 1 is a Tuesday, so it is cell 42+2, and the 14th is 13 cells further
                ' on, at 57.
                Assert.Equal("2/9℃", kion(42 + 2 + 13).Text)
                Assert.Equal("windy, cold", comment(42 + 2 + 13).Text)
                Assert.NotNull(Field(Of PictureBox())(f, "WPicBox")(42 + 2 + 13).Image)
                ' The graph's last column is the day shown: 9 high, 2 low.
                Dim data = Field(Of Single(,))(f, "Data1")
                ' Row 0 of Data1 holds highs and row 1 lows. The last index is the shown day: 9
                ' and 2.
                Assert.Equal({9.0F, 2.0F}, {data(0, data.GetUpperBound(1)), data(1, data.GetUpperBound(1))})
                ' The export button opens the export form, which receives the next step; its Start
                ' opens the save dialog, and a message box follows.
                ClickItem(Field(Of ToolStripButton)(f, "TsExport"))
            End Sub,
            Sub(ex)
                Field(Of DateTimePicker)(ex, "DateTimePicker1").Value = #12/13/2026#
                Field(Of DateTimePicker)(ex, "DateTimePicker2").Value = #12/14/2026#
                Field(Of Button)(ex, "StartBtn").PerformClick()
            End Sub,
            Sub(dlg) SaveAs(dlg, csv),
            Sub(msg) Press(msg, "OK"))
        ' The 13th has no data and exports as empty fields. The comma in the comment becomes a
        ' period, so the row still splits into five fields, and mark 3 comes out as the word in
        ' the weather column.
        Assert.Equal({"日付,お天気,最低気温,最高気温,コメント", "2026/12/13,,,,", "2026/12/14,雨,2,9,windy. cold"}, File.ReadAllLines(csv, Sjis))
    End Sub

    <Fact>
    Public Sub Export_WritesOneRtfFile_AndOneTextPerDay()
        Diary(#12/1/2026#, "topics:Market" & vbLf & "Bought pears")
        Diary(#12/3/2026#, "Rain all day")
        Diary(#11/30/2026#, "Outside the range")
        ' The output folder is made under Personal, because the folder dialog step can only reach
        ' it through the Personal node.
        Dim folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "p012_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        ' After the Yes answer the folder holds only the day files, so this file is gone by the
        ' end.
        File.WriteAllText(Path.Combine(folder, "old.txt"), "old")
        Open("エクスポート",
            Sub(f)
                Field(Of DateTimePicker)(f, "DateTimePicker1").Value = #12/1/2026#
                Field(Of DateTimePicker)(f, "DateTimePicker2").Value = #12/5/2026#
                Field(Of RadioButton)(f, "Radio4").Checked = True
                ' The Radio4 run writes the single .rtf through the save dialog. The Radio2 and
                ' Radio3 run then writes the text files through the folder dialog.
                ClickItem(Field(Of ToolStripButton)(f, "tsStart"))
                Field(Of RadioButton)(f, "Radio2").Checked = True
                Field(Of RadioButton)(f, "Radio3").Checked = True
                ClickItem(Field(Of ToolStripButton)(f, "tsStart"))
            End Sub,
            Sub(dlg) SaveAs(dlg, Root & "all.rtf"),
            Sub(msg) Press(msg, "OK"),
            Sub(dlg)
                ' Mono's folder dialog: Personal (the home folder), then the folder.
                Dim tree = Ctl(Of TreeView)(dlg).First()
                Dim home = tree.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Personal")
                ' The node's children are filled only when it expands, so events are pumped before
                ' the new folder is looked up.
                home.Expand()
                Application.DoEvents()
                tree.SelectedNode = home.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = Path.GetFileName(folder))
                Press(dlg, "OK")
            End Sub,
            Sub(msg) Press(msg, "Yes"),
            Sub(msg) Press(msg, "OK"))
        ' One file: each day with a heading "■yyyy/MM/dd (ddd)" on a line of its own, then its topics and pages.
        Dim all As New RichTextBox
        all.LoadFile(Root & "all.rtf")
        ' The 11/30 diary lies outside 12/1 to 12/5 and is missing. Days without a diary get no
        ' heading.
        Assert.Matches("^■2026/12/01 \(火\)\s+Topics:Market\s+Bought pears\s+■2026/12/03 \(木\)\s+Rain all day\s*$", all.Text)
        ' Only the 1st and 3rd have diaries, so there are two text files, named yyyyMMdd.txt.
        Assert.Equal({"20261201.txt", "20261203.txt"}, Directory.GetFiles(folder).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n))
        Assert.Equal("Rain all day", File.ReadAllText(Path.Combine(folder, "20261203.txt")).Trim())
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub Search_AndOrHistory_AndJumpsTheDiaryToThePickedDay()
        Diary(#12/1/2026#, "topics:Market" & vbLf & "Bought apples and pears")
        Diary(#12/3/2026#, "Apples again")
        Diary(#11/5/2025#, "Pears only")
        ' The search history is stored as tab-separated queries, newest first.
        SaveSetting("TALNOREL_Diary.NP", "Search", "SString", "pears" & vbTab & "river")
        Open("全文検索",
            Sub(f)
                Dim word = Field(Of ComboBox)(f, "Combo1"), hits = Field(Of ToolStripLabel)(f, "tsLabel3")
                Field(Of CheckBox)(f, "CheckBox2").Checked = True
                ' The two spaces in the query still count as two words.
                word.Text = "apples  pears"
                Field(Of RadioButton)(f, "Option2").Checked = True
                Field(Of Button)(f, "SearchBtn").PerformClick()
                ' With Option2 only 12/1 holds both words, giving one hit day.
                Assert.Equal("1日分がヒットしました", hits.Text)
                Field(Of RadioButton)(f, "Option1").Checked = True
                Field(Of Button)(f, "SearchBtn").PerformClick()
                ' With Option1 a day matches on either word. That adds 2025/11/05 for "pears" and
                ' 12/3 for "Apples", listed oldest first.
                Assert.Equal({#11/5/2025#, #12/1/2026#, #12/3/2026#}, Field(Of Date())(f, "DateArray"))
                ' The query is saved with its spaces collapsed, ahead of the earlier entries.
                Assert.Equal("apples pears" & vbTab & "pears" & vbTab & "river", GetSetting("TALNOREL_Diary.NP", "Search", "SString"))
                ' A right click on a day's result reads the date of the "□ yyyy/MM/dd" heading above it.
                Field(Of ComboBox)(f, "Combo2").SelectedIndex = 1
                Dim jump = RightClick(f, "again", "cmJumpToInput")
                Assert.Equal("2026/12/03の入力画面を開く", jump.Text)
                ClickItem(jump)
            End Sub)
        ' The jump item sets the diary's own picker to the picked day.
        Assert.Equal(#12/3/2026#, Picker.Value.Date)
    End Sub

    <Fact>
    Public Sub Search_MarksEachHitRed_AndPrintsTheResultPage()
        Diary(#12/1/2026#, "Bought apples on a 散歩")
        Open("全文検索",
            Sub(f)
                Search(f, "散歩")
                Dim box = Field(Of RichTextBox)(f, "RichTextBox1")
                For Each i In {0, 1}
                    ' Both characters of the hit are checked, so the whole match is red, not just
                    ' its first character.
                    box.Select(box.Text.IndexOf("散歩") + i, 1)
                    Assert.Equal(Color.Red.ToArgb(), box.SelectionColor.ToArgb())
                Next
                Dim doc = Field(Of Printing.PrintDocument)(f, "PrintDocument1")
                Dim preview As New Printing.PreviewPrintController
                ' The preview controller renders pages to images only, so printing needs no
                ' printer and its pages can be counted.
                doc.PrintController = preview
                doc.Print()
                Assert.Single(preview.GetPreviewPageInfo())
            End Sub)
    End Sub

    <Fact>
    Public Sub Search_PageKeysAfterASearchWithoutHits_StayOnItsMessage()
        ' 1500 repeats make the results span more than one page, and the Right key then moves to
        ' page 2 of 2.
        Diary(#12/1/2026#, "apples " & String.Join(" ", Enumerable.Repeat("orchard", 1500)))
        Diary(#12/2/2026#, "apples again")
        Open("全文検索",
            Sub(f)
                Dim key = Sub(k As Keys) f.GetType().GetMethod("ProcessDialogKey", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {k})
                Search(f, "apples")
                key(Keys.Right)
                Assert.Equal("2／2", Field(Of Label)(f, "Label4").Text)
                Search(f, "pears")
                ' After a search with no hits, Left must leave the message as it is and not page
                ' back to the earlier results.
                key(Keys.Left)
                Assert.Equal("．．．該当する文字列は存在しませんでした。", Field(Of RichTextBox)(f, "RichTextBox1").Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub MultiView_ShowsTheDayOverTheYears_AsTool1Sets()
        Diary(#12/14/2025#, "Last year")
        Diary(#12/14/2026#, "This year")
        Diary(#12/14/2024#, "Two years ago")
        Photo(#12/14/2025#, "a.jpg")
        Photo(#12/14/2025#, "b.jpg")
        ' With "0" two years are shown, last year and this. The tool step saves the choice that
        ' makes it "1" and three years.
        SaveSetting("TALNOREL_Diary.NP", "MultiView", "MultiViewRows", "0")
        Open("マルチビューア",
            Sub(f)
                Dim text = Function() Field(Of RichTextBox())(f, "RichTextBox2").Select(Function(b) b.Text.Trim()).ToArray()
                Assert.Equal({"Last year", "This year"}, text())
                Assert.StartsWith("2025/12/14（日）", Field(Of Label())(f, "Label1")(0).Text)
                ' The tool form opens modally here and gets the second step. The assertions below
                ' run only after it has closed.
                ClickItem(Field(Of ToolStripButton)(f, "tsTool"))
                Assert.Equal({"Two years ago", "Last year", "This year"}, text())
                Assert.Equal("1", GetSetting("TALNOREL_Diary.NP", "MultiView", "MultiViewRows"))
                ' The second photo of the middle year opens in the photo viewer.
                Dim thumbs = Field(Of PictureBox())(f, "PictureBox4")
                ' The thumbnails are split evenly over the three years, so Length \ 3 + 1 is the
                ' second photo of the middle year, 2025. The photo viewer opens modally and gets
                ' the third step.
                f.GetType().GetMethod("PictureBox4_MouseUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {thumbs(thumbs.Length \ 3 + 1), New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0)})
                f.GetType().GetMethod("frmMultiview_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f, New KeyEventArgs(Keys.Left)})
                ' Left moves the shown day back to 12/13, which no year has a diary for.
                Assert.Equal({"", "", ""}, text())
                Assert.StartsWith("2026/12/13", Field(Of Label())(f, "Label1")(2).Text)
            End Sub,
            Sub(tool)
                Field(Of RadioButton)(tool, "Radio3_1").PerformClick()
                ClickItem(Field(Of ToolStripButton)(tool, "tsSave"))
            End Sub,
            Sub(viewer)
                Assert.Equal("2025/12/14", Field(Of ToolStripStatusLabel)(viewer, "SsLabel0").Text)
                ' The photo viewer starts at index 1, the second photo clicked.
                Assert.Equal(1, Field(Of Integer)(viewer, "cmdStartIndex"))
            End Sub)
    End Sub

    ' ---- The day popup (005) and the links (016) the viewers open ----

    <Fact>
    Public Sub TableView_DayClicked_OpensItsPopup_WhoseNextStepsTheTable()
        Diary(#12/14/2026#, "topics:This year" & vbLf & "Walk by the river")
        Diary(#12/15/2026#, "Rain all day")
        SaveSetting("TALNOREL_Diary.NP", "TableView", "tableViewNensu", "3")
        Open("テーブルビューア",
            Sub(f)
                Pump(1800)
                Dim grid = Field(Of DataGridView)(f, "DataGridView1")
                ' Column 5, row 13 is the third year's text on the 14th, 2026/12/14.
                ClickCell(f, grid, 5, 13)
                Dim p = Popup()
                Assert.Same(f, p.Owner)
                Assert.Equal(#12/14/2026#, p.PopupDate)
                Assert.StartsWith("Walk by the river", Body(p))
                ClickItem(Field(Of ToolStripItem)(p, "tsNext"))
                Assert.Equal(#12/15/2026#, p.PopupDate)
                Assert.StartsWith("Rain all day", Body(p))
                ' The popup's day is marked in that year's day column, column 4, on row 14, the
                ' 15th.
                Assert.Equal(Color.Honeydew, grid(4, 14).Style.BackColor)
                ' The viewer stays locked until its popup closes.
                Assert.False(Field(Of ToolStrip)(f, "ToolStrip1").Enabled)
                ' A resize keeps the day the popup shows.
                f.Width += 40
                p.Close()
                Assert.True(Field(Of ToolStrip)(f, "ToolStrip1").Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub TableView_DayOfAYearTheTimerHasJustFilled_IsSteppedByItsPopup()
        Diary(#12/14/2025#, "topics:Last year")
        SaveSetting("TALNOREL_Diary.NP", "TableView", "tableViewNensu", "3")
        Open("テーブルビューア",
            Sub(f)
                Pump(1800)
                ' Today fills the first year at once and each next one at a tick of the timer (one is run
                ' here): a day of the second year is clicked before the third is filled.
                ClickItem(Field(Of ToolStripButton)(f, "TssToday"))
                Dim tm = Field(Of Windows.Forms.Timer)(f, "Timer1")
                tm.Stop()
                Raise(f, "Timer1_Tick", tm, EventArgs.Empty)
                Dim grid = Field(Of DataGridView)(f, "DataGridView1")
                ClickCell(f, grid, 3, 13)
                Dim p = Popup()
                ClickItem(Field(Of ToolStripItem)(p, "tsNext"))
                Assert.Equal(#12/15/2025#, p.PopupDate)
                ' Column 2 is the second year's day column, and row 14 is the 15th.
                Assert.Equal(Color.Honeydew, grid(2, 14).Style.BackColor)
                p.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub TableView_TabChangedUnderItsPopup_ClosesThePopup()
        Diary(#12/14/2026#, "topics:This year")
        Open("テーブルビューア",
            Sub(f)
                Pump(1800)
                Dim grid = Field(Of DataGridView)(f, "DataGridView1")
                ' Column 1, row 13 is the first year's text on the 14th.
                ClickCell(f, grid, 1, 13)
                Popup()
                ' F2 shows the second page: the popup of the first one closes and the viewer is unlocked.
                Raise(f, "frmTablView_KeyDown", f, New KeyEventArgs(Keys.F2))
                Assert.Empty(Application.OpenForms.OfType(Of LordaDor.NX.FrmPopup))
                Assert.True(Field(Of ToolStrip)(f, "ToolStrip1").Enabled)
                ' A second click works again after the unlock.
                ClickCell(f, grid, 1, 13)
                Popup().Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub TableView_EscapeUnderItsPopup_ClosesThePopupFirst()
        Diary(#12/14/2026#, "topics:This year")
        Open("テーブルビューア",
            Sub(f)
                Pump(1800)
                ClickCell(f, Field(Of DataGridView)(f, "DataGridView1"), 1, 13)
                Popup()
                ' The first Escape closes the popup and the viewer stays; the next one closes the viewer.
                Raise(f, "frmTablView_KeyDown", f, New KeyEventArgs(Keys.Escape))
                Assert.Empty(Application.OpenForms.OfType(Of LordaDor.NX.FrmPopup))
                Assert.True(f.Visible)
                Raise(f, "frmTablView_KeyDown", f, New KeyEventArgs(Keys.Escape))
                Assert.False(f.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub TableView_MonthKeysWaitWhileItsPopupIsOpen()
        Diary(#3/30/2026#, "Spring")
        Picker.Value = #3/30/2026#
        ' With 0 years and 3 months the columns are months, here January to March, and the 30th of
        ' March is in column 5, row 29.
        SaveSetting("TALNOREL_Diary.NP", "TableView", "tableViewNensu", "0")
        SaveSetting("TALNOREL_Diary.NP", "TableView", "tableViewTukisu", "3")
        Open("テーブルビューア",
            Sub(f)
                Pump(1800)
                Dim grid = Field(Of DataGridView)(f, "DataGridView1")
                ClickCell(f, grid, 5, 29)
                Dim p = Popup()
                ' Right would show February to April, one day fewer than the popup steps through.
                Raise(f, "frmTablView_KeyDown", f, New KeyEventArgs(Keys.Right))
                ' The header stays "2026/1", so the key was not acted on while the popup was open.
                Assert.Equal("2026/1", grid.Columns(0).HeaderText)
                ClickItem(Field(Of ToolStripItem)(p, "tsNext"))
                Assert.Equal(#3/31/2026#, p.PopupDate)
                p.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub BatchView_PageClicked_OpensItsPopup_WhoseNextStepsTheRows()
        Diary(#12/3/2026#, "topics:Market" & vbLf & "Bought pears" & vbLf & "=====###%%%1" & vbLf & "Second page note")
        Diary(#12/4/2026#, "First page" & vbLf & "=====###%%%1" & vbLf & "Fourth day page two")
        Open("バッチビューア",
            Sub(f)
                ' Column 2, row 2 is the second page of the 3rd.
                ClickCell(f, Field(Of DataGridView)(f, "DataGridViewEx1"), 2, 2)
                Dim p = Popup()
                Assert.Equal(#12/3/2026#, p.PopupDate)
                Assert.StartsWith("Second page note", Body(p))
                ClickItem(Field(Of ToolStripItem)(p, "tsNext"))
                ' Next moves to row 3, the 4th, and stays on the page column, so the 4th's second
                ' page is shown.
                Assert.Equal({3, 4}, {Field(Of Integer)(f, "RowIdx"), p.PopupDate.Day})
                Assert.StartsWith("Fourth day page two", Body(p))
                p.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub BatchView_MonthKeysWaitWhileItsPopupIsOpen()
        Diary(#12/31/2026#, "Last day")
        Open("バッチビューア",
            Sub(f)
                Dim grid = Field(Of DataGridView)(f, "DataGridViewEx1")
                ' Row 30 is the 31st.
                ClickCell(f, grid, 1, 30)
                Dim p = Popup()
                ' Left would show November, whose 30 rows lack the popup's row.
                Raise(f, "frmBatchView_KeyDown", f, New KeyEventArgs(Keys.Left))
                ' The rows are unchanged, so the key was ignored. After the popup closes, the
                ' viewer's toolbar is enabled again.
                Assert.Equal(31, grid.RowCount)
                p.Close()
                Assert.True(Field(Of ToolStrip)(f, "ToolStrip2").Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub WeatherView_DayClicked_OpensItsPopup_WhoseNextStepsTheCalendar()
        Weather(#12/14/2026#, 3, "2", "9", "")
        Diary(#12/14/2026#, "Cold wind")
        Diary(#12/15/2026#, "Snow")
        Open("お天気ビューア",
            Sub(f)
                Pump(500)
                Dim boxes = Field(Of PictureBox())(f, "WPicBox")
                ' Cell 57 is 12/14 in the current month's block of the calendar.
                f.GetType().GetMethod("WPicBox_MouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {boxes(42 + 2 + 13), New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})
                Dim p = Popup()
                Assert.Equal(#12/14/2026#, p.PopupDate)
                Assert.StartsWith("Cold wind", Body(p))
                ClickItem(Field(Of ToolStripItem)(p, "tsNext"))
                Assert.Equal(#12/15/2026#, p.PopupDate)
                Assert.StartsWith("Snow", Body(p))
                ' The next day's cell, 58, takes the mark.
                Assert.Equal(Color.Honeydew, boxes(42 + 2 + 14).BackColor)
                p.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub Search_HitOpensItsPopup_WhoseBackStepsTheHitDays()
        Diary(#12/1/2026#, "Bought apples")
        Diary(#12/2/2026#, "No fruit")
        Diary(#12/3/2026#, "Apples again")
        Open("全文検索",
            Sub(f)
                Search(f, "apples")
                ClickItem(RightClick(f, "again", "cmPopup"))
                Dim p = Popup()
                Assert.Equal(#12/3/2026#, p.PopupDate)
                Assert.StartsWith("Apples again", Body(p))
                ' Back skips 12/2, which is not a hit, and lands on the 1st.
                ClickItem(Field(Of ToolStripItem)(p, "tsBack"))
                Assert.Equal(#12/1/2026#, p.PopupDate)
                Assert.StartsWith("Bought apples", Body(p))
                p.Close()
            End Sub)
    End Sub

    <Fact>
    Public Sub Search_HitIsFiledInTheFavourites()
        Diary(#12/3/2026#, "Apples again")
        ' The favourites file starts with a single title, Fruit, and the new date is filed under
        ' it.
        File.WriteAllText(Root & "favoriteXmlFile.xml", "<?xml version='1.0' encoding='shift_jis'?><お気に入りRoot><Title ID=""Fruit"" /></お気に入りRoot>", Sjis)
        Open("全文検索",
            Sub(f)
                Field(Of ComboBox)(f, "Combo2").SelectedIndex = 2
                Search(f, "apples")
                ClickItem(RightClick(f, "again", "cmFavorite1"))
            End Sub,
            Sub(fav)
                Dim tree = Field(Of TreeView)(fav, "TreeView1")
                tree.SelectedNode = tree.Nodes(0).Nodes(0)
                ClickItem(Field(Of ToolStripItem)(fav, "TsFavoriteAdd"))
            End Sub,
            Sub(title)
                Field(Of TextBox)(title, "TextBox1").Text = "Apples"
                Field(Of Button)(title, "OkBtn").PerformClick()
            End Sub,
            Sub(msg) Press(msg, "Yes"))
        ' The date entry goes under the Fruit title, with its ID built from yyyyMMdd and the
        ' caption typed in the title form.
        Assert.Matches("<Title ID=""Fruit"">\s*<Date ID=""20261203#1"">2026/12/03#1 Apples</Date>", File.ReadAllText(Root & "favoriteXmlFile.xml", Sjis))
    End Sub

    <Fact>
    Public Sub NoteView_DaysLinkMenu_OpensADateLinkInThePopup()
        Diary(#12/14/2025#, "A year ago")
        Directory.CreateDirectory(Root & "FileLinkFolder")
        ' The link file is named after the day and holds tab-separated fields; the last two are
        ' the menu caption and the target date.
        File.WriteAllText(Root & "FileLinkFolder/20261214.txt", "diary" & vbTab & "去年" & vbTab & "2025/12/14", Sjis)
        Open("ノートビューア",
            Sub(f)
                Pump(1500)
                ' Panel 1 is 12/14, and its link icon fills the menu from that day's link file.
                f.GetType().GetMethod("PictureBox2_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {Field(Of PictureBox())(f, "PictureBox2")(1), EventArgs.Empty})
                Dim link = Field(Of ToolStripMenuItem)(f, "cmLink1")
                Assert.Equal("去年：2025/12/14", link.Text)
                link.Owner.Hide()
                ' The link opens the popup modally, so it is the next shown window and gets the
                ' second step.
                link.PerformClick()
            End Sub,
            Sub(p)
                Assert.Equal(#12/14/2025#, CType(p, LordaDor.NX.FrmPopup).PopupDate)
                Assert.StartsWith("A year ago", Body(p))
            End Sub)
    End Sub

End Class
