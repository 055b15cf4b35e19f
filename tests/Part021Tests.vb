' Tests of part 021, the schedule program: its window (frmTimeView, the program's start form) on
' day files each test makes in its own temp folder, driven through the window's own handlers.
Imports System.Reflection
Imports System.Text
Imports GarroNor.NX

''' <summary>
''' Each test gets a fresh instance, so the constructor prepares a new data root and settings before
''' the test, and Dispose cleans up after it.
''' </summary>
Public Class Part021Tests
    Implements IDisposable

    ''' <summary>
    ''' A unique folder for each instance. The trailing separator matters because paths such as the
    ''' anniversaries file are built by concatenating onto it.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "p021_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    ''' <summary>
    ''' Covers static and instance, public and non-public members, so the helpers reach private
    ''' handlers, fields and module members alike.
    ''' </summary>
    Private Shared ReadOnly Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    ''' <summary>
    ''' The day files and the XML files are read and written as Shift-JIS.
    ''' </summary>
    Private Shared ReadOnly SJis As Encoding = Encoding.GetEncoding("shift_jis")

    Public Sub New()
        Directory.CreateDirectory(Root)
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        ' Removes any schedule settings left by earlier tests, so each test starts from the
        ' defaults. The check is needed because GetAllSettings returns Nothing for a missing
        ' section.
        If GetAllSettings("TALNOREL_Diary.NP", "MySchedule") IsNot Nothing Then DeleteSetting("TALNOREL_Diary.NP", "MySchedule")
        ' The grid starts at 0:00, so the rows the tests use are on screen.
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "timeviewIniTime", "0")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Copied to a list first, because closing a form changes Application.OpenForms during the
        ' loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        ' Deleted recursively, since the tests create month subfolders and XML files under the
        ' root.
        Directory.Delete(Root, True)
    End Sub

    ' ---- Helpers ----

    Private Shared Function Member(obj As Object, name As String) As Object
        ' A Type stands for its static members, so the target becomes Nothing; anything else is
        ' treated as an instance.
        Dim t As Type = If(TypeOf obj Is Type, CType(obj, Type), obj.GetType)
        Dim target As Object = If(TypeOf obj Is Type, Nothing, obj)
        ' Fields are tried first, then a property of the same name.
        Dim f As FieldInfo = t.GetField(name, Flags)
        If f IsNot Nothing Then Return f.GetValue(target)
        Return t.GetProperty(name, Flags).GetValue(target)
    End Function

    Private Shared Function Run(obj As Object, name As String, ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf obj Is Type, CType(obj, Type), obj.GetType)
        ' Follows the same Type-or-instance rule as Member; args must match the method's
        ' parameters in count and type.
        Return t.GetMethod(name, Flags).Invoke(If(TypeOf obj Is Type, Nothing, obj), args)
    End Function

    Private Shared Function Part(name As String) As Type
        ' Looks the type up by name in the program's assembly under its namespace, reaching
        ' modules and classes the tests do not reference directly.
        Return GetType(frmTimeView).Assembly.GetType("GarroNor.NX." & name)
    End Function

    Private Shared Function Grid(f As Form) As DataGridView
        Return CType(Member(f, "DataGridView1"), DataGridView)
    End Function

    ''' <summary>A mouse event in a cell, at its middle or dy pixels below its top.</summary>
    Private Shared Function InCell(g As DataGridView, col As Integer, row As Integer, Optional button As MouseButtons = MouseButtons.Left, Optional dy As Integer = -1) As MouseEventArgs
        Dim r As Rectangle = g.GetCellDisplayRectangle(col, row, False)
        ' A dy below zero, the default, means half the cell height. Otherwise y is the cell's top
        ' plus dy, so Height - 2 lands just inside the lower edge.
        Return New MouseEventArgs(button, 1, r.X + r.Width \ 2, r.Y + If(dy < 0, r.Height \ 2, dy), 0)
    End Function

    Private Shared Function DropOn(g As DataGridView, col As Integer, row As Integer) As DragEventArgs
        Dim r As Rectangle = g.GetCellDisplayRectangle(col, row, False)
        Dim p As Point = g.PointToScreen(New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))
        ' No data object and key state 0; the handlers use only the position, which is converted
        ' to screen coordinates as drag events carry it.
        Return New DragEventArgs(Nothing, 0, p.X, p.Y, DragDropEffects.All, DragDropEffects.Move)
    End Function

    ''' <summary>Clicks an item of a tool strip or menu the way a click reaches its ItemClicked handlers.</summary>
    Private Shared Sub ClickItem(strip As ToolStrip, name As String)
        Run(strip, "OnItemClicked", New ToolStripItemClickedEventArgs(strip.Items(name)))
    End Sub

    Private Shared Sub Enter(box As TextBox, text As String)
        box.Text = text
        ' OnKeyPress is protected, so it is invoked by reflection. Character 13 is the Enter key,
        ' on which the boxes commit their text.
        box.GetType.GetMethod("OnKeyPress", Flags).Invoke(box, {New KeyPressEventArgs(ChrW(13))})
    End Sub

    ''' <summary>Runs act on the last open window of that class once it shows and is ready.</summary>
    Private Shared Sub WhenShown(name As String, ready As Func(Of Form, Boolean), act As Action(Of Form), errors As List(Of Exception))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Matches by class name and takes the last such window, so a window
                               ' opened over another of the same class is the one chosen. The
                               ' ready function lets a test wait for a state beyond being visible.
                               Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.GetType.Name = name AndAlso o.Visible AndAlso ready(o))
                               If f Is Nothing Then Return
                               ' Stopped first so that act runs only once.
                               t.Stop()
                               Try
                                   act(f)
                               Catch ex As Exception
                                   ' Failures go to the caller's list, which is checked after the
                                   ' modal call returns. Closing the form lets that call return.
                                   errors.Add(ex)
                                   f.Close()
                               End Try
                           End Sub
        t.Start()
    End Sub

    ''' <summary>Answers a message box with that many buttons, once one shows.</summary>
    Private Shared Sub AnswerMessageBox(buttons As Integer, result As DialogResult, errors As List(Of Exception))
        ' Message boxes are told apart by their button count, so two can wait at the same time.
        ' Setting DialogResult closes the modal box with that answer.
        WhenShown("MessageBoxForm", Function(m) m.Controls.OfType(Of Button).Count = buttons, Sub(m) m.DialogResult = result, errors)
    End Sub

    ''' <summary>Selects the cells of one column from row first to row last, the first one current.</summary>
    Private Shared Sub Pick(g As DataGridView, col As Integer, first As Integer, last As Integer)
        ' The first cell becomes current, then every row through last is selected, so Pick(g, 3,
        ' 4, 7) marks rows 4, 5, 6 and 7 of column 3.
        g.CurrentCell = g(col, first)
        For row As Integer = first To last
            g(col, row).Selected = True
        Next
    End Sub

    Private Function DayPath(d As Date) As String
        ' One folder per month, named by year and month, and one file per day, named by the full
        ' date.
        Return Path.Combine(Root, "MyScheduleFolder", d.ToString("yyyyMM"), d.ToString("yyyyMMdd") & ".dat")
    End Function

    ''' <summary>Writes a day file in the schedule's format (cp932, each byte XOR &amp;HFF); entries are title, start, end, class, done.</summary>
    Private Sub WriteDay(d As Date, ParamArray entries()() As String)
        Dim sb As New StringBuilder
        ' Each entry becomes 13 lines. The markers title, color, time, tim2, kida and kanr are
        ' each followed by a value: title, class, start, end, an always-empty line and done. A
        ' blank line ends the entry.
        For Each e As String() In entries
            sb.Append("##title" & vbCrLf & e(0) & vbCrLf & "##color" & vbCrLf & e(3) & vbCrLf & "##time" & vbCrLf & e(1) & vbCrLf &
                      "##tim2" & vbCrLf & e(2) & vbCrLf & "##kida" & vbCrLf & vbCrLf & "##kanr" & vbCrLf & e(4) & vbCrLf & vbCrLf)
        Next
        ' Creates the month folder, which must exist before the day file can be written.
        Directory.CreateDirectory(Path.GetDirectoryName(DayPath(d)))
        ' XOR with &HFF on each byte is its own inverse, so ReadDay undoes it in the same way.
        File.WriteAllBytes(DayPath(d), SJis.GetBytes(sb.ToString).Select(Function(b) CByte(b Xor &HFF)).ToArray())
    End Sub

    ''' <summary>The day's entries as "title start end class done" lines, read from the file.</summary>
    Private Function ReadDay(d As Date) As String()
        If Not File.Exists(DayPath(d)) Then Return {}
        ' Splitting on CR LF leaves one empty element after the final line break.
        Dim lines As String() = SJis.GetString(File.ReadAllBytes(DayPath(d)).Select(Function(b) CByte(b Xor &HFF)).ToArray()).Split({vbCrLf}, StringSplitOptions.None)
        Dim result As New List(Of String)
        ' Entries are 13 lines apart, and the bound Length - 12 skips that trailing element. For
        ' example, one entry splits into 14 parts and i takes only 0, while two entries split into
        ' 27 parts and i takes 0 and 13.
        For i As Integer = 0 To lines.Length - 12 Step 13
            ' Picks title, start, end, class and done at offsets 1, 5, 7, 3 and 11. Empty start
            ' and end times give runs of spaces, as the untimed entries in these tests show.
            result.Add(String.Join(" ", lines(i + 1), lines(i + 5), lines(i + 7), lines(i + 3), lines(i + 11)))
        Next
        Return result.ToArray()
    End Function

    Private Shared Function Start() As frmTimeView
        Dim f As New frmTimeView
        f.Show()
        ' DoEvents lets the load work and layout finish before the test reads the grid.
        Application.DoEvents()
        Return f
    End Function

    ' ---- One test a job ----

    <Fact>
    Public Sub StartShowsTheWeekWithItsTimedAndUntimedEntries()
        ' Tomorrow gets a timed entry from row 8 to row 11 with class 2, and an untimed one with
        ' empty times.
        WriteDay(Today.AddDays(1), {"会議", "8", "11", "2", "0"}, {"買い物", "", "", "0", "0"})
        Dim f As frmTimeView = Start()
        ' Starting the window creates the holiday file in the schedule folder.
        Assert.True(File.Exists(Path.Combine(Root, "MyScheduleFolder", "HolidayXmlFile.xml")))
        ' Day label 0 is today, shown as month/day followed by the short weekday name in
        ' parentheses.
        Assert.Equal(Today.ToString("M/d") & "(" & Today.ToString("ddd") & ")", f.DateLbl(0).Text)
        Dim g As DataGridView = Grid(f)
        ' Column 0 is the time column, so column 2 is tomorrow. With the grid starting at row 0,
        ' row 8 is the entry's start row.
        Assert.Equal("会議", g(2, 8).Value)
        ' All four rows from 8 to 11 are tagged. The last two digits carry class 2, and the pair
        ' before them differs between the first, middle and last rows.
        Assert.Equal({"010102", "010202", "010202", "010302"}, {g(2, 8).Tag, g(2, 9).Tag, g(2, 10).Tag, g(2, 11).Tag})
        ' Row 12, just past the end, has an all-zero tag.
        Assert.Equal("000000", g(2, 12).Tag)
        ' Untimed list 1 belongs to the second day shown, which is tomorrow.
        Assert.Equal("買い物", f.MiteiDGViewAry(1)(0, 0).Value)
        ' The small calendars show the month of the first day and the next one, a day with entries underlined.
        Assert.Equal(Today.ToString("yyyy/MM"), f.Label4.Text)
        Assert.Equal(Today.AddDays(1).Day.ToString, CType(Member(f, "DataGridView4"), DataGridView).Rows.Cast(Of DataGridViewRow).SelectMany(
            Function(r) r.Cells.Cast(Of DataGridViewCell)).First(Function(c) c.Style.Font IsNot Nothing AndAlso c.Style.Font.Underline).Value.ToString)
        f.Close()
    End Sub

    <Fact>
    Public Sub WeekGridShowsTheDaysTheSettingAsks()
        ' Runs once with 3 days and once with 10 days to check that the setting is followed.
        For Each days As Integer In {3, 10}
            SaveSetting("TALNOREL_Diary.NP", "MySchedule", "timeviewCols", days.ToString)
            Dim f As frmTimeView = Start()
            Dim g As DataGridView = Grid(f)
            ' Columns 1 to 10 are the ten possible day columns; only as many as the setting asks
            ' for are visible.
            Assert.Equal(days, Enumerable.Range(1, 10).Count(Function(c) g.Columns(c).Visible))
            ' The last visible label is days - 1 days after today. Only the date part before the
            ' parenthesis is compared, so the weekday name plays no part.
            Assert.Equal(Today.AddDays(days - 1).ToString("M/d"), f.DateLbl(days - 1).Text.Split("("c)(0))
            ' A later day button moves the whole week by one day.
            Run(f, "HomeBtn_Click", Member(f, "NextDBtn"), EventArgs.Empty)
            ' The handler is shared by the day buttons and moves according to the sender it is
            ' given; NextDBtn makes tomorrow the first day shown.
            Assert.Equal(Today.AddDays(1).ToString("M/d"), f.DateLbl(0).Text.Split("("c)(0))
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub AddEditAndDeleteAnEntryThroughTheInputBox()
        Dim f As frmTimeView = Start()
        Dim g As DataGridView = Grid(f)
        Dim day As Date = Today.AddDays(2)
        ' Rows 4 to 7 of the third day selected, then the mouse let go: the input box opens.
        Pick(g, 3, 4, 7)
        ' A mouse up on the last selected row opens TextBox1 for the selected range; column 3 is
        ' two days after today.
        Run(f, "DataGridView1_Mouseup", g, InCell(g, 3, 7))
        Assert.True(f.TextBox1.Visible)
        ' Enter saves the title with start 4 and end 7, the selected rows, with class 0 and not
        ' done.
        Enter(f.TextBox1, "歯医者")
        Assert.Equal({"歯医者 4 7 0 0"}, ReadDay(day))
        ' A click on another day while typing puts the entry where the box was opened.
        Pick(g, 5, 2, 2)
        ' Column 5 is four days after today; the box opens for row 2 only.
        Run(f, "DataGridView1_Mouseup", g, InCell(g, 5, 2))
        ' The title is typed but not entered.
        f.TextBox1.Text = "買い物"
        Pick(g, 2, 10, 12)
        ' Clicking elsewhere commits the pending text to the day and rows the box was opened for,
        ' then hides the box. The new selection, on column 2 for tomorrow, gets nothing.
        Run(f, "DataGridView1_Mouseup", g, InCell(g, 2, 12))
        Assert.False(f.TextBox1.Visible)
        Assert.Equal({"買い物 2 2 0 0"}, ReadDay(Today.AddDays(4)))
        Assert.Empty(ReadDay(Today.AddDays(1)))
        ' A click on the entry opens the box with its title; a new title replaces it.
        Pick(g, 3, 5, 5)
        ' Any row inside the entry, here row 5 of rows 4 to 7, opens the box on that entry.
        Run(f, "DataGridView1_Mouseup", g, InCell(g, 3, 5))
        Assert.Equal("歯医者", f.TextBox1.Text)
        Enter(f.TextBox1, "歯医者 再診")
        ' Times, class and done are kept; only the title changes.
        Assert.Equal({"歯医者 再診 4 7 0 0"}, ReadDay(day))
        ' An emptied title deletes the entry and its day file.
        Pick(g, 3, 4, 4)
        ' Row 4 is the entry's first row.
        Run(f, "DataGridView1_Mouseup", g, InCell(g, 3, 4))
        Enter(f.TextBox1, "")
        ' The day file is deleted along with its last entry instead of staying empty.
        Assert.False(File.Exists(DayPath(day)))
        f.Close()
    End Sub

    <Fact>
    Public Sub DraggingAnEdgeResizesAndDraggingTheEntryMovesIt()
        ' Today is column 1; the entry covers rows 4 to 5.
        WriteDay(Today, {"散歩", "4", "5", "0", "0"})
        Dim f As frmTimeView = Start()
        Dim g As DataGridView = Grid(f)
        Dim drag As Type = Part("MdDragAndDrop操作")
        ' The pointer on the entry's lower edge picks the end for resizing.
        Dim edge As MouseEventArgs = InCell(g, 1, 5, dy:=g.Rows(5).Height - 2)
        ' Moving over the lower edge of the entry's last row sets the drag module's shared flag to
        ' 2, which the following mouse down reads to start a resize instead of a move.
        Run(f, "DataGridView1_MouseMove_Expand", g, edge)
        Assert.Equal(2, Member(drag, "dragExpandFlag"))
        Run(f, "DataGridView1_MouseDown_Drag", g, edge)
        ' Dropping on row 9 sets the end to 9 and keeps the start.
        Run(f, "DataGridView1_DragDrop", g, DropOn(g, 1, 9))
        ' Called after each drop, before the next drag is driven.
        f.DragDropResetSub()
        Assert.Equal({"散歩 4 9 0 0"}, ReadDay(Today))
        ' Held in its middle, the entry moves to the next day keeping its length.
        Dim middle As MouseEventArgs = InCell(g, 1, 6)
        Run(f, "DataGridView1_MouseMove_Expand", g, middle)
        ' In the middle of the entry the flag is 0, which means a move.
        Assert.Equal(0, Member(drag, "dragExpandFlag"))
        Run(f, "DataGridView1_MouseDown_Drag", g, middle)
        ' The entry was rows 4 to 9, five rows apart. Dropped on row 12 of tomorrow, it becomes
        ' rows 12 to 17.
        Run(f, "DataGridView1_DragDrop", g, DropOn(g, 2, 12))
        f.DragDropResetSub()
        ' After the move, today has no entries left.
        Assert.Empty(ReadDay(Today))
        Assert.Equal({"散歩 12 17 0 0"}, ReadDay(Today.AddDays(1)))
        f.Close()
    End Sub

    <Fact>
    Public Sub ContextMenuCopiesPastesAndCutsEntries()
        WriteDay(Today, {"読書", "4", "5", "3", "0"})
        Dim f As frmTimeView = Start()
        Dim g As DataGridView = Grid(f)
        Dim menu As ContextMenuStrip = CType(Member(f, "ContextMenuStrip1"), ContextMenuStrip)
        ' The time column is no day: a right click there opens no menu.
        Run(f, "DataGridView1_MouseDown_Con", g, InCell(g, 0, 4, MouseButtons.Right))
        Assert.False(menu.Visible)
        ' A right click on the entry's first row picks that entry for the menu items.
        Run(f, "DataGridView1_MouseDown_Con", g, InCell(g, 1, 4, MouseButtons.Right))
        ClickItem(menu, "csCopy7")
        ' The clipboard holds a fixed leading marker, then start, end, title, class, an empty
        ' field and done, all separated by tabs.
        Assert.Equal("?*%" & vbTab & "4" & vbTab & "5" & vbTab & "読書" & vbTab & "3" & vbTab & vbTab & "0", Clipboard.GetText())
        ' Pasted on a row of another day, the block keeps its length from that row.
        Run(f, "DataGridView1_MouseDown_Con", g, InCell(g, 3, 8, MouseButtons.Right))
        ClickItem(menu, "csPaste7")
        ' The entry's span of one row (4 to 5) is kept from row 8, giving 8 to 9, and class 3 is
        ' kept too.
        Assert.Equal({"読書 8 9 3 0"}, ReadDay(Today.AddDays(2)))
        ' Cut removes the entry; pasted into a day's untimed list it has no times.
        Run(f, "DataGridView1_MouseDown_Con", g, InCell(g, 1, 4, MouseButtons.Right))
        ' Cut deletes the entry from today's file.
        ClickItem(menu, "csCut7")
        Assert.Empty(ReadDay(Today))
        Dim untimed As DataGridView = f.MiteiDGViewAry(4)
        ' A right click near the bottom of the untimed list for the day four days after today,
        ' below any row.
        Run(f, "MiteiDGViewAry_MouseDown", untimed, New MouseEventArgs(MouseButtons.Right, 1, 5, untimed.Height - 3, 0))
        ClickItem(menu, "csPaste7")
        ' The times are dropped and class 3 is kept.
        Assert.Equal({"読書   3 0"}, ReadDay(Today.AddDays(4)))
        menu.Close()
        f.Close()
    End Sub

    <Fact>
    Public Sub UntimedEntryIsAddedInTheDaysList()
        Dim f As frmTimeView = Start()
        ' Untimed list 2 belongs to the day two days after today.
        Dim untimed As DataGridView = f.MiteiDGViewAry(2)
        ' A left mouse up 3 pixels above the list's bottom opens TextBox3 for a new untimed entry.
        Run(f, "MiteiDGViewAry_Mouseup", untimed, New MouseEventArgs(MouseButtons.Left, 1, 5, untimed.Height - 3, 0))
        Assert.True(f.TextBox3.Visible)
        Enter(f.TextBox3, "年賀状")
        ' Saved with empty start and end, class 0 and not done.
        Assert.Equal({"年賀状   0 0"}, ReadDay(Today.AddDays(2)))
        Assert.Equal("年賀状", untimed(0, 0).Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub ClassColourAndDoneMarkAreSetFromTheMenu()
        WriteDay(Today, {"ジム", "4", "5", "0", "0"})
        Dim f As frmTimeView = Start()
        Dim g As DataGridView = Grid(f)
        Dim menu As ContextMenuStrip = CType(Member(f, "ContextMenuStrip1"), ContextMenuStrip)
        Run(f, "DataGridView1_MouseDown_Con", g, InCell(g, 1, 4, MouseButtons.Right))
        ' PerformClick raises the colour item's click directly. Class 3 is written to the file and
        ' into the last digits of the row's tag.
        CType(Member(f, "csColor3"), ToolStripMenuItem).PerformClick()
        Assert.Equal({"ジム 4 5 3 0"}, ReadDay(Today))
        Assert.Equal("010103", g(1, 4).Tag)
        ' Done strikes the title out; done again takes the mark off.
        Run(f, "DataGridView1_MouseDown_Con", g, InCell(g, 1, 4, MouseButtons.Right))
        ' Done writes 1 into the done field and draws the title struck out.
        ClickItem(menu, "csKanryo7")
        Assert.Equal({"ジム 4 5 3 1"}, ReadDay(Today))
        Assert.True(g(1, 4).Style.Font.Strikeout)
        Run(f, "DataGridView1_MouseDown_Con", g, InCell(g, 1, 4, MouseButtons.Right))
        ' For a done entry the same item shows its reset wording, and a second click writes 0
        ' back.
        Assert.Equal("完了をリセット", CType(Member(f, "csKanryo7"), ToolStripMenuItem).Text)
        ClickItem(menu, "csKanryo7")
        Assert.Equal({"ジム 4 5 3 0"}, ReadDay(Today))
        menu.Close()
        f.Close()
    End Sub

    <Fact>
    Public Sub HolidaysAreSetByDefaultsByWeekdayAndByClick()
        Dim f As frmTimeView = Start()
        Dim errors As New List(Of Exception)
        Dim year As String = Today.ToString("yyyy")
        ' The holiday window is modal, so its handling is set up before the tool strip click that
        ' opens it.
        WhenShown("frmHolidayMain", Function(h) True, Sub(h)
                                        Dim strip As ToolStrip = CType(Member(h, "ToolStrip1"), ToolStrip)
                                        ' Initialize fills in the default holidays.
                                        ClickItem(strip, "tsInitialize")
                                        ' Saturdays by weekday, in the window that opens over this one.
                                        WhenShown("frmHolidayWeek", Function(w) True, Sub(w)
                                                                        ' Index 6 in the weekday box and Option1 are chosen,
                                                                        ' then saved.
                                                                        CType(Member(w, "ComboBox1"), ComboBox).SelectedIndex = 6
                                                                        CType(Member(w, "Option1"), RadioButton).Checked = True
                                                                        ClickItem(CType(Member(w, "ToolStrip1"), ToolStrip), "tsSave")
                                                                    End Sub, errors)
                                        ' The weekday window opens modally here. The handler
                                        ' registered just above acts on it, and this call returns
                                        ' after that window closes.
                                        ClickItem(strip, "tsYobiTani")
                                        ' A click on January 1st takes that holiday off again.
                                        Dim cal As DataGridView = CType(Member(h, "DataGridView1"), DataGridView)
                                        ' The first calendar row holds the 1st in whichever column
                                        ' its weekday falls; that cell is clicked to toggle
                                        ' January 1st.
                                        Dim col As Integer = Enumerable.Range(0, 7).First(Function(c) cal(c, 0).Value.ToString = "1")
                                        cal.CurrentCell = cal(col, 0)
                                        Run(h, "DataGridView1_MouseClick", cal, InCell(cal, col, 0))
                                        ' Saving writes the holiday file that the test reads back
                                        ' below.
                                        ClickItem(strip, "tsSave")
                                    End Sub, errors)
        ' Returns only after the holiday window has closed.
        ClickItem(CType(Member(f, "ToolStrip1"), ToolStrip), "tsHoliday")
        ' Failures from the modal windows are collected in errors and checked here.
        Assert.Empty(errors)
        Dim saved As String = File.ReadAllText(Path.Combine(Root, "MyScheduleFolder", "HolidayXmlFile.xml"), SJis)
        Dim days As New List(Of Date)
        ' Each holiday is stored as a date attribute in year/month/day form, without leading
        ' zeros.
        For Each m As Text.RegularExpressions.Match In Text.RegularExpressions.Regex.Matches(saved, "date=""([0-9/]+)""")
            days.Add(Date.ParseExact(m.Groups(1).Value, "yyyy/M/d", Nothing))
        Next
        ' Takes 366 days from January 1st and filters them to this year, so a non-leap year drops
        ' the extra day. Every Saturday and Sunday except January 1st must be saved.
        Dim weekend As IEnumerable(Of Date) = Enumerable.Range(0, 366).Select(Function(i) New Date(CInt(year), 1, 1).AddDays(i)).Where(
            Function(d) d.Year = CInt(year) AndAlso (d.DayOfWeek = DayOfWeek.Sunday OrElse d.DayOfWeek = DayOfWeek.Saturday) AndAlso Not (d.Month = 1 AndAlso d.Day = 1))
        Assert.Empty(weekend.Except(days))
        ' February 11th, a day from the defaults, is still saved after the weekday step.
        Assert.Contains(New Date(CInt(year), 2, 11), days)
        ' The click took January 1st off the list.
        Assert.DoesNotContain(New Date(CInt(year), 1, 1), days)
        ' The window shows the weekend days it now holds as holidays.
        Assert.All(Enumerable.Range(1, 6).Where(Function(i) weekend.Contains(Today.AddDays(i))), Sub(i) Assert.Equal(Color.LightPink, f.DateLbl(i).BackColor))
        f.Close()
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndShown()
        ' Set before the window starts, so the test can check that saving other settings leaves
        ' this one unchanged.
        SaveSetting("TALNOREL_Diary.NP", "MySchedule", "deleteTukiSu", "4")
        Dim f As frmTimeView = Start()
        Dim errors As New List(Of Exception)
        ' Waits for LoadSw so that the changes are made after the window has filled its boxes.
        WhenShown("frmConfiguration", Function(c) CBool(Member(c, "LoadSw")), Sub(c)
                                          ' The day-count box holds integers and the row-height
                                          ' box holds strings, hence 5 against "20".
                                          CType(Member(c, "ComboBox5"), ComboBox).SelectedItem = 5
                                          CType(Member(c, "ComboBox3"), ComboBox).SelectedItem = "20"
                                          ClickItem(CType(Member(c, "ToolStrip1"), ToolStrip), "tsSave")
                                      End Sub, errors)
        ' Returns once the settings window closes; by then the grid already shows 5 day columns.
        ClickItem(CType(Member(f, "ToolStrip1"), ToolStrip), "tsTool")
        Assert.Empty(errors)
        Assert.Equal(5, Enumerable.Range(1, 10).Count(Function(c) Grid(f).Columns(c).Visible))
        f.Close()
        ' A new start reads back what was saved, the month count untouched.
        f = Start()
        ' The row height of 20 is read back on a new start.
        Assert.Equal(20, Grid(f).Rows(0).Height)
        Assert.Equal(5, Enumerable.Range(1, 10).Count(Function(c) Grid(f).Columns(c).Visible))
        Assert.Equal("4", GetSetting("TALNOREL_Diary.NP", "MySchedule", "deleteTukiSu", ""))
        f.Close()
    End Sub

    <Fact>
    Public Sub ClosingPurgesMonthsOlderThanTheSetting()
        ' Entries two, three and four months back.
        For Each back As Integer In {4, 3, 2}
            WriteDay(Today.AddMonths(-back), {"古い予定", "4", "4", "0", "0"})
        Next
        ' Closing the window does the purge. With the settings section removed in the constructor,
        ' the default setting applies.
        Start().Close()
        ' Under the default, the files three and four months back are removed and the one two
        ' months back is kept.
        Assert.False(File.Exists(DayPath(Today.AddMonths(-4))))
        Assert.False(File.Exists(DayPath(Today.AddMonths(-3))))
        Assert.True(File.Exists(DayPath(Today.AddMonths(-2))))
    End Sub

    <Fact>
    Public Sub ShortcutIsMadeOnTheDesktop()
        Dim f As frmTimeView = Start()
        Dim errors As New List(Of Exception)
        ' The shortcut has a fixed name on the desktop.
        Dim link As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "徒然マイスケジュールへのショートカット.lnk")
        ' Removed first, so the assertion below sees a file made by this run.
        If File.Exists(link) Then File.Delete(link)
        ' Yes answers the two-button question, then OK answers the one-button notice. Both
        ' handlers wait at the same time and are told apart by button count.
        AnswerMessageBox(2, DialogResult.Yes, errors)
        AnswerMessageBox(1, DialogResult.OK, errors)
        ClickItem(CType(Member(f, "ToolStrip1"), ToolStrip), "tsShortCut")
        Assert.Empty(errors)
        ' The file is read as text lines, and one of them must be an Exec= line quoting the
        ' program's path in the start folder.
        Assert.Contains("Exec=""" & Path.Combine(Application.StartupPath, "GarroNor.NX.exe") & """", File.ReadAllLines(link))
        f.Close()
    End Sub

    ' ---- The rules the jobs rest on ----

    <Fact>
    Public Sub DayTipNamesHolidaysCorrectionsAnniversariesAndEntries()
        ' January 1st of next year, a national holiday with no correction yet.
        Dim newYear As New Date(Today.Year + 1, 1, 1)
        ' A timed entry on rows 40 to 43 and an untimed entry.
        WriteDay(newYear, {"初詣", "40", "43", "0", "0"}, {"年賀状", "", "", "0", "0"})
        ' The anniversary file sits directly in the data root, not in the schedule folder.
        File.WriteAllText(Root & "kinenbiXmlFile.xml", "<?xml version=""1.0"" encoding=""shift_jis""?><記念日Root><記念日 date=""01/01"">祖母の誕生日,創立記念日" & vbTab & "1,2</記念日></記念日Root>", SJis)
        Dim f As frmTimeView = Start()
        ' Without a corrections file (part 017 writes it) the national holiday's own name is used.
        Dim tip As String = Run(Part("Module1"), "KinenFileReadEngineFunction", newYear)
        ' The holiday name comes first, then the anniversaries in file order, joined by a
        ' half-width separator.
        Assert.Equal("元日､祖母の誕生日､創立記念日", tip)
        ' A correction renames the holiday for its date, which is keyed as year, month and day
        ' without separators.
        File.WriteAllText(Root & "hoseiXmlFile.xml", "<?xml version=""1.0"" encoding=""shift_jis""?><補正Root><祝日 date=""" & newYear.ToString("yyyyMMdd") & """>お正月</祝日></補正Root>", SJis)
        ' Reloads the corrections so that the next read sees the new file.
        f.hoseiDocInitializeSub()
        ' Arrays are reference types, so writing into the module's arrays changes what
        ' ToolTipEditFunc reads for day 0.
        Dim kinen(,) As String = CType(Member(Part("Module1"), "kinen"), String(,))
        Dim scheduleData(,) As String = CType(Member(Part("Module1"), "scheduleData"), String(,))
        kinen(0, 0) = CStr(Run(Part("Module1"), "KinenFileReadEngineFunction", newYear))
        scheduleData(0, 0) = CStr(Run(Part("MdスケジュールReadWrite"), "YoteiReadFunction", newYear))
        ' The tip lists anniversaries and entries under two headings, each numbered from 1, with
        ' the corrected name in place of the holiday's own. Rows 40 to 43 show as 10:00 to 11:00,
        ' which fits quarter-hour rows whose end row is included.
        Assert.Equal("【記念日･行事】" & vbCrLf & "1.お正月" & vbCrLf & "2.祖母の誕生日" & vbCrLf & "3.創立記念日" & vbCrLf &
                     "【スケジュール】" & vbCrLf & "1.初詣/am10:00-am11:00" & vbCrLf & "2.年賀状", f.ToolTipEditFunc(0, 0))
        f.Close()
    End Sub

End Class
