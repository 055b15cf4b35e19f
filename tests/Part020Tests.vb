Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Text
Imports System.Xml
Imports DalmeVo.NX
Imports TRZR_Diary.NX

' 020 anniversaries calendar, opened from the diary's Tools menu (Form1.KinenbiOpenSub). Its windows
' are modal, so each test acts on them from a timer inside their modal loop.
Public Class Part020Tests

    ''' <summary>
    ''' Four days of anniversaries in their stored form: the element text is the titles joined by
    ''' commas, a tab, then one colour number per title in the same order. 01/31 carries five
    ''' titles, which the full-day drop test relies on, and 12/24 has titles only, with no tab or
    ''' colours. Listed one entry per row, the seed gives nine rows.
    ''' </summary>
    Private Const Seed As String = "<?xml version=""1.0"" encoding=""shift_jis""?><記念日Root>" &
        "<記念日 date=""01/01"">初詣" & vbTab & "255</記念日>" &
        "<記念日 date=""01/31"">A1,A2,A3,A4,A5" & vbTab & "0,0,0,0,0</記念日>" &
        "<記念日 date=""03/15"">母の誕生日,結婚記念日" & vbTab & "255,32768</記念日>" &
        "<記念日 date=""12/24"">クリスマスイブ</記念日></記念日Root>"
    ''' <summary>
    ''' Path of the anniversaries file under the current test's data root; set by Diary and read
    ''' back by Node after the calendar has closed.
    ''' </summary>
    Private xmlFile As String
    ''' <summary>
    ''' First exception raised inside a callback on the modal loop. A failed assertion on the timer
    ''' cannot reach the test method directly, so it is kept here and rethrown by Rethrow once the
    ''' modal window has closed.
    ''' </summary>
    Private failure As Exception

    <Fact>
    Public Sub DiaryCreatesTheFileAndOpensTheCalendar()
        ' With no file at all, January 1st still shows LightGreen, the colour the other tests give
        ' a holiday without entries.
        OpenCalendar(Nothing, Sub(m) Assert.Equal(Color.LightGreen, Cell(m, 1, 1).Style.BackColor))
        Dim doc As New XmlDocument
        doc.Load(xmlFile)
        Assert.Equal("記念日Root", doc.DocumentElement.Name)
        ' The diary creates the file with a Shift-JIS declaration and the same root element the
        ' seed uses.
        Assert.Equal("shift_jis", CType(doc.FirstChild, XmlDeclaration).Encoding)
    End Sub

    <Fact>
    Public Sub CalendarColoursHolidaysEventsAndBoth()
        OpenCalendar(Seed, Sub(m)
                               ' Colours by case: January 1st is a holiday with an entry (Aqua),
                               ' March 15th has entries only (Pink) and May 5th is a holiday
                               ' without entries (LightGreen).
                               Assert.Equal(Color.Aqua, Cell(m, 1, 1).Style.BackColor)
                               Assert.Equal(Color.Pink, Cell(m, 3, 15).Style.BackColor)
                               Assert.Equal(Color.LightGreen, Cell(m, 5, 5).Style.BackColor)
                               ' Cell maps day 29 to column (29-1) Mod 7 = 0 and row (29-1) \ 7 =
                               ' 4; the February grid is expected to hold that cell.
                               Assert.Equal(29, Cell(m, 2, 29).Value)
                               ' The January grid's tooltip puts the date first, then each entry
                               ' and then the holiday on its own line, indented by five spaces and
                               ' joined with CR LF.
                               Assert.Contains("1/1" & vbCrLf & "     初詣" & vbCrLf & "     (祝)元日", m.ToolTip1.GetToolTip(m.DataGridView1(0)))
                           End Sub)
    End Sub

    <Fact>
    Public Sub DayInputSavesTheEntriesWithTheirColours()
        OpenCalendar(Seed, Sub(m)
                               InputDay(m, 5, 5, Sub(i)
                                                     i.TextBox1_0.Text = "菖蒲湯"
                                                     i.TextBox1_2.Text = "Tea"
                                                     i.TextBox1_2.ForeColor = Color.Blue
                                                 End Sub)
                               Assert.Equal(Color.Aqua, Cell(m, 5, 5).Style.BackColor)
                           End Sub)
        ' Titles are saved joined by commas, then a tab, then their colours joined by commas. The
        ' box left at its default colour stores 0, and Color.Blue stores 16711680.
        Assert.Equal("菖蒲湯,Tea" & vbTab & "0,16711680", Node("05/05").InnerText)
    End Sub

    <Fact>
    Public Sub DayInputEscapesMarkupAndRefusesDuplicates()
        OpenCalendar(Seed, Sub(m)
                               InputDay(m, 2, 2, Sub(i)
                                                     ' A comma, an ampersand and angle brackets: the
                                                     ' input window rewrites these on Enter, so box 0
                                                     ' ends up with the same text as box 1.
                                                     i.TextBox1_0.Text = "a,b & <c>"
                                                     i.TextBox1_1.Text = "a.b ＆ ＜c＞"
                                                 End Sub, Sub(i)
                                                              ' After Enter the comma has become a period and the
                                                              ' markup characters their full-width forms, which
                                                              ' makes the two boxes equal.
                                                              Assert.Equal("a.b ＆ ＜c＞", i.TextBox1_0.Text)
                                                              ' Equal entries are refused with a message in Label3
                                                              ' and the window stays open, which is why the after
                                                              ' action runs at this point.
                                                              Assert.Equal("同じ記念日・年中行事が入力されています", i.Controls.Find("Label3", True)(0).Text)
                                                              ' Escape closes the input window without saving, so
                                                              ' nothing is written for February 2nd.
                                                              Raise(i, "OnKeyDown", New KeyEventArgs(Keys.Escape))
                                                          End Sub)
                           End Sub)
        Assert.Null(Node("02/02"))
    End Sub

    <Fact>
    Public Sub ClearingEveryBoxDeletesTheDayAndTheHolidayKeepsItsColour()
        OpenCalendar(Seed, Sub(m)
                               ' The clear button empties every box; entering with all boxes empty
                               ' removes the day's element instead of leaving an empty one.
                               InputDay(m, 1, 1, Sub(i) i.clearBtn_0.PerformClick())
                               ' With its entry gone, the holiday falls back from Aqua to the
                               ' holiday-only colour.
                               Assert.Equal(Color.LightGreen, Cell(m, 1, 1).Style.BackColor)
                           End Sub)
        Assert.Null(Node("01/01"))
    End Sub

    <Fact>
    Public Sub ListShowsEveryEntryUnderItsDay()
        OpenCalendar(Seed, Sub(m)
                               Dim list As DataGridView = OpenList(m)
                               ' Nine rows, one per entry: 1 on 01/01, 5 on 01/31, 2 on 03/15 and
                               ' 1 on 12/24.
                               Assert.Equal(9, list.RowCount)
                               Assert.Equal({"01/01", "初詣"}, {list(0, 0).Value, list(1, 0).Value})
                               ' The stored colour 255 lists as a red title.
                               Assert.Equal(Color.Red, list(1, 0).Style.ForeColor)
                               ' Only the first entry of a day shows the date. Rows 1 to 5 are the
                               ' five 01/31 titles, so row 2 has an empty date cell.
                               Assert.Equal({Nothing, "A2"}, {list(0, 2).Value, list(1, 2).Value})
                               ' A day stored without colours lists in black.
                               Assert.Equal({"12/24", "クリスマスイブ"}, {list(0, 8).Value, list(1, 8).Value})
                               Assert.Equal(Color.Black, list(1, 8).Style.ForeColor)
                           End Sub)
    End Sub

    <Fact>
    Public Sub DragFromTheListMovesTheEntry()
        OpenCalendar(Seed, Sub(m)
                               Dim list As DataGridView = OpenList(m)
                               ' Row 0 is the January 1st entry. Key state 0, with no modifier,
                               ' gives Move over February 2nd, and the drop happens because
                               ' release is set.
                               Assert.Equal(DragDropEffects.Move, Drop(m, DragFrom(list, 0), 2, 2, 0, True))
                               Assert.Equal(Color.LightGreen, Cell(m, 1, 1).Style.BackColor)
                               Assert.Equal(Color.Pink, Cell(m, 2, 2).Style.BackColor)
                               ' The list is rebuilt after the drop, so its first row is now
                               ' January 31st.
                               Assert.Equal("01/31", list(0, 0).Value)
                           End Sub)
        ' The source day had one entry, so moving it removes the whole element.
        Assert.Null(Node("01/01"))
        ' The entry keeps its colour on the new day.
        Assert.Equal("初詣" & vbTab & "255", Node("02/02").InnerText)
    End Sub

    <Fact>
    Public Sub DragWithCtrlCopiesTheEntry()
        OpenCalendar(Seed, Sub(m)
                               Dim list As DataGridView = OpenList(m)
                               ' Ctrl is held in the platform's key state as well as passed as key
                               ' state 8, because the calendar reads Control.ModifierKeys. Finally
                               ' releases it even when an assertion fails, so later tests do not
                               ' start with Ctrl held.
                               HoldCtrl(True)
                               Try
                                   ' Row 6 is the first March 15th entry; it is copied to June
                                   ' 10th with the Ctrl bit 8 in the key state.
                                   Assert.Equal(DragDropEffects.Copy, Drop(m, DragFrom(list, 6), 6, 10, 8, True))
                               Finally
                                   HoldCtrl(False)
                               End Try
                           End Sub)
        ' A copy leaves both entries and their colours on the source day.
        Assert.Equal("母の誕生日,結婚記念日" & vbTab & "255,32768", Node("03/15").InnerText)
        ' Only the dragged entry and its own colour reach the new day.
        Assert.Equal("母の誕生日" & vbTab & "255", Node("06/10").InnerText)
    End Sub

    <Fact>
    Public Sub DropIsRefusedOnAFullDayOrTheSameText()
        OpenCalendar(Seed, Sub(m)
                               Dim list As DataGridView = OpenList(m)
                               Dim label As Control = m.Controls.Find("Label1", True)(0)
                               ' January 31st already holds five entries, so the drop is refused
                               ' and Label1 says why. Release is False, so only the effect shown
                               ' over the cell is checked.
                               Assert.Equal(DragDropEffects.None, Drop(m, DragFrom(list, 0), 1, 31, 0, False))
                               Assert.Equal("５件登録済みです", label.Text)
                               ' Dropping a March 15th entry onto its own day is refused with the
                               ' second message, which covers the source day or an equal text.
                               Assert.Equal(DragDropEffects.None, Drop(m, DragFrom(list, 6), 3, 15, 0, False))
                               Assert.Equal("ドラッグ元、又は同じテキストがあります", label.Text)
                           End Sub)
        ' Refused drops leave the file as seeded.
        Assert.Equal("初詣" & vbTab & "255", Node("01/01").InnerText)
    End Sub

    <Fact>
    Public Sub OptionsOpenTheListWithTheCalendarAndHideTooltipsAndAreKept()
        Dim d As Form1 = Diary(Seed)
        ' Set after Diary, which resets AllList to False, so this is the value the calendar reads
        ' when it opens.
        SaveSetting("TALNOREL_Diary.NP", "KinenBi", "AllList", "True")
        SaveSetting("TALNOREL_Diary.NP", "KinenBi", "ToolTipFlag", "True")
        WhenShown(Of frmMain)(Sub(m)
                                  ' The list window may open after the calendar is shown, so this
                                  ' polls for up to five seconds and pumps messages so the list
                                  ' can appear.
                                  Dim limit As Date = Now.AddSeconds(5)
                                  Do Until Application.OpenForms.OfType(Of frmAllList).Any() OrElse Now > limit
                                      Application.DoEvents()
                                  Loop
                                  Assert.True(Application.OpenForms.OfType(Of frmAllList).Any())
                                  ' ToolTipFlag True leaves the calendar's tooltip inactive.
                                  Assert.False(m.ToolTip1.Active)
                                  ' Unchecking the box and closing must store ToolTipFlag as
                                  ' False, while AllList stays as it was set.
                                  CType(m.Controls.Find("CheckBox1", True)(0), CheckBox).Checked = False
                                  m.Close()
                              End Sub)
        d.KinenbiOpenSub()
        d.Close()
        Rethrow()
        Assert.Equal("False", GetSetting("TALNOREL_Diary.NP", "KinenBi", "ToolTipFlag"))
        Assert.Equal("True", GetSetting("TALNOREL_Diary.NP", "KinenBi", "AllList"))
    End Sub

    ' The diary's window on a fresh data root holding xml as kinenbiXmlFile.xml (no file when Nothing).
    Private Function Diary(xml As String) As Form1
        ' A new random folder on each call keeps each test's file apart. The trailing separator is
        ' needed because the file path is built by plain concatenation.
        Dim root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(root)
        ' The diary takes its data root from this setting and keeps the file under a fixed name
        ' there.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", root)
        ' AllList is reset so that a value left by another test does not open the list window.
        SaveSetting("TALNOREL_Diary.NP", "KinenBi", "AllList", "False")
        xmlFile = root & "kinenbiXmlFile.xml"
        ' Written as Shift-JIS to match the encoding the seed declares.
        If xml IsNot Nothing Then File.WriteAllText(xmlFile, xml, Encoding.GetEncoding("shift_jis"))
        Dim f As New Form1
        f.Show()
        Return f
    End Function

    ' Opens the calendar from the diary, runs act on it and closes it.
    Private Sub OpenCalendar(xml As String, act As Action(Of frmMain))
        Dim d As Form1 = Diary(xml)
        WhenShown(Of frmMain)(Sub(m)
                                  Try
                                      act(m)
                                  Finally
                                      m.Close()
                                  End Try
                              End Sub)
        ' KinenbiOpenSub shows the calendar modally and returns only after it closes, so the timer
        ' set up by WhenShown must exist before this call.
        d.KinenbiOpenSub()
        d.Close()
        ' Any failure from inside the modal loop is thrown here, after the diary window has
        ' closed.
        Rethrow()
    End Sub

    ' Runs act once a form of type T is shown; a failure closes the form and is thrown by Rethrow.
    Private Sub WhenShown(Of T As Form)(act As Action(Of T))
        ' A Windows Forms Timer ticks on the UI thread, so it keeps firing inside the modal loop
        ' the calendar runs.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                ' Until the form exists and is visible, each tick returns and the
                                ' timer keeps polling.
                                If f Is Nothing OrElse Not f.Visible Then Return
                                ' Stopped before act so that act runs only once, even if it takes
                                ' longer than the interval or opens modal windows of its own.
                                tm.Stop()
                                Try
                                    act(f)
                                Catch ex As Exception
                                    ' Only the first failure is kept. Closing the form ends its
                                    ' modal loop, so the call that opened it returns and Rethrow
                                    ' can report the failure.
                                    If failure Is Nothing Then failure = ex
                                    f.Close()
                                End Try
                            End Sub
        tm.Start()
    End Sub

    Private Sub Rethrow()
        ' ExceptionDispatchInfo rethrows with the original stack trace of the failed assertion.
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    Private Function Node(mmdd As String) As XmlNode
        Dim doc As New XmlDocument
        ' The file is loaded afresh on each call, so the result reflects what the calendar wrote
        ' to disk; a date that is missing gives Nothing.
        doc.Load(xmlFile)
        Return doc.SelectSingleNode("//記念日[@date='" & mmdd & "']")
    End Function

    Private Shared Function Cell(m As frmMain, mm As Integer, dd As Integer) As DataGridViewCell
        ' Each month has its own grid with seven days to a row. Day dd sits at column (dd-1) Mod 7
        ' and row (dd-1) \ 7, so March 15th is column 0, row 2 of grid 2.
        Return m.DataGridView1(mm - 1)((dd - 1) Mod 7, (dd - 1) \ 7)
    End Function

    ' Clicks the day on the calendar as a user does, types into the input window that opens and presses
    ' Enter, then runs after when the window is still open.
    Private Sub InputDay(m As frmMain, mm As Integer, dd As Integer, type As Action(Of frmInput), Optional after As Action(Of frmInput) = Nothing)
        ' Set up before the click, because the click opens the input window modally and does not
        ' return until that window closes.
        WhenShown(Of frmInput)(Sub(i)
                                   type(i)
                                   ' Return makes the input window save what was typed.
                                   Raise(i, "OnKeyDown", New KeyEventArgs(Keys.Return))
                                   If after IsNot Nothing Then after(i)
                               End Sub)
        Dim c As DataGridViewCell = Cell(m, mm, dd)
        ' The cell is made current, as a real click on it would do, before the click event is
        ' raised.
        m.DataGridView1(mm - 1).CurrentCell = c
        ' OnCellClick is protected, so Raise invokes it by reflection with the cell's column and
        ' row.
        Raise(m.DataGridView1(mm - 1), "OnCellClick", New DataGridViewCellEventArgs(c.ColumnIndex, c.RowIndex))
    End Sub

    Private Shared Function OpenList(m As frmMain) As DataGridView
        Dim bar As ToolStrip = m.Controls.Find("ToolStrip1", True)(0)
        ' The item is clicked through the protected OnItemClicked so that the strip's ItemClicked
        ' handlers run.
        Raise(bar, "OnItemClicked", New ToolStripItemClickedEventArgs(bar.Items("tsList")))
        ' Single throws unless exactly one list window is open.
        Return Application.OpenForms.OfType(Of frmAllList)().Single().DataGridView1
    End Function

    ' Presses the mouse on a list row, as a drag starts, and returns what the list hands to the drag.
    Private Shared Function DragFrom(list As DataGridView, row As Integer) As String
        Dim r As Rectangle = list.GetCellDisplayRectangle(1, row, False)
        ' The mouse goes down 5 pixels inside the title cell of that row.
        Raise(list, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + 5, 0))
        ' The list keeps the dragged text in a private field, which is read here by reflection.
        Return CStr(GetType(frmAllList).GetField("DragData", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(list.FindForm()))
    End Function

    ' Drags data over the day's cell and drops it there when release is set; returns the effect shown over it.
    Private Shared Function Drop(m As frmMain, data As String, mm As Integer, dd As Integer, keyState As Integer, release As Boolean) As DragDropEffects
        Dim g As DataGridView = m.DataGridView1(mm - 1)
        ' Uses the same column and row mapping as Cell.
        Dim r As Rectangle = g.GetCellDisplayRectangle((dd - 1) Mod 7, (dd - 1) \ 7, False)
        ' DragEventArgs carries screen coordinates, so the cell's centre is converted from grid
        ' coordinates to screen coordinates.
        Dim p As Point = g.PointToScreen(New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2))
        ' Allowed effects are All and the starting Effect is None, so a handler that sets nothing
        ' refuses the drop.
        Dim e As New DragEventArgs(New DataObject(DataFormats.Text, data), keyState, p.X, p.Y, DragDropEffects.All, DragDropEffects.None)
        ' The same args object goes through Enter and Over, so Over sees the effect Enter set and
        ' may change it.
        Raise(g, "OnDragEnter", e)
        Raise(g, "OnDragOver", e)
        ' As in a real drag, no drop follows a refused effect.
        If release AndAlso e.Effect <> DragDropEffects.None Then Raise(g, "OnDragDrop", e)
        Return e.Effect
    End Function

    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        ' GetMethod with NonPublic and Instance finds protected On* methods. Invoke wraps any
        ' exception they throw in a TargetInvocationException.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ' Holds Ctrl down in Mono's X11 keyboard state, which Control.ModifierKeys reads.
    Private Shared Sub HoldCtrl(down As Boolean)
        Const flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static
        ' The driver is read from a static field, hence Nothing as the target.
        Dim driver As Object = GetType(Form).Assembly.GetType("System.Windows.Forms.XplatUI").GetField("driver", flags).GetValue(Nothing)
        Dim keyboard As Object = driver.GetType().GetField("Keyboard", flags).GetValue(driver)
        Dim table As Byte() = keyboard.GetType().GetField("key_state_table", flags).GetValue(keyboard)
        ' The table is indexed by the Keys value. The Ctrl entry is set to &H80 while held and
        ' cleared to 0 on release.
        table(Keys.ControlKey) = If(down, &H80, 0)
    End Sub

End Class
