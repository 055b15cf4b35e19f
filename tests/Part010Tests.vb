' Tests of the 010 cash book (TalveVia.NX), opened from the diary's Tools menu as a user does. Form1's
' constructor shows the window modally, so each test queues steps that a timer runs inside the modal
' loops, each when the form it names is open.
Imports System.Reflection
Imports System.Text

''' <summary>
''' xUnit makes a new instance for each test, so every test gets its own Root folder and reset
''' cash-book settings from the constructor, and Dispose removes that folder afterwards.
''' </summary>
Public Class Part010Tests
    Implements IDisposable

    ''' <summary>
    ''' Root ends with a separator, so paths such as Root &amp; "MoneyFolder", Root &amp; "temp.htm"
    ''' and Root &amp; "out.csv" are built by plain concatenation; the "N" Guid keeps each
    ''' instance's folder apart.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "p010_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    ''' <summary>
    ''' The diary's date picker is set to this day before the cash book opens, and DayFile and the
    ''' assertions key the expected day files on it.
    ''' </summary>
    Private ReadOnly Day As New Date(2024, 3, 5)
    ''' <summary>
    ''' Day files, the wallet and category XML, temp.htm and the exported CSV are all read and
    ''' written with this one encoding.
    ''' </summary>
    Private Shared ReadOnly SJis As Encoding = Encoding.GetEncoding("Shift_JIS")
    ''' <summary>
    ''' Book is matched as the end of a form's full type name, while MsgBoxForm is compared with the
    ''' exact type Name in RunBook.
    ''' </summary>
    Private Const Book As String = "TalveVia.NX.Form1", MsgBoxForm As String = "MessageBoxForm"
    ''' <summary>
    ''' One day-file row split by tabs into key, 科目－理由 text, 0, 1200 and an empty last field; in the
    ''' CSV header's terms that is 収入 0, 支出 1200 and no 摘要. Tests append a 摘要 to it, as in Lunch
    ''' &amp; "昼食".
    ''' </summary>
    Private Const Lunch As String = "00004" & vbTab & "飲食費－お昼代" & vbTab & "0" & vbTab & "1200" & vbTab

    Public Sub New()
        Directory.CreateDirectory(Root)
        ' Points the diary at Root, so the cash book's MoneyFolder and temp.htm land inside the
        ' folder Dispose deletes.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        ' GetAllSettings returns Nothing for a missing section, so the whole TalveVia.NX key is
        ' deleted only when an earlier run left one of these sections, for example MoneyNisu1 from
        ' Settings_KeepTheDaysShown.
        If GetAllSettings("TalveVia.NX", "StartUp") IsNot Nothing OrElse GetAllSettings("TalveVia.NX", "Form1") IsNot Nothing Then DeleteSetting("TalveVia.NX")
        ' Written after the reset, so every test starts with this value present.
        SaveSetting("TalveVia.NX", "frmShortCutGuide", "Open", "True")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Recursive delete removes everything the cash book or a test wrote under Root.
        Directory.Delete(Root, True)
    End Sub

    ' ---- helpers ----

    Private Function DayFile(wallet As Integer, d As Date) As String
        ' Layout Root\MoneyFolder\wallet<n>\yyyyMM\yyyyMMdd.dat; wallet 1 on 2024-03-05 gives
        ' ...\wallet1\202403\20240305.dat.
        Return Path.Combine(Root & "MoneyFolder", "wallet" & wallet, d.ToString("yyyyMM"), d.ToString("yyyyMMdd") & ".dat")
    End Function

    ' A day file as the cash book writes it: Shift_JIS lines, every byte XOR FF.
    Private Sub WriteDay(wallet As Integer, d As Date, ParamArray lines() As String)
        ' A fresh Root has no wallet or month folder yet, and WriteAllBytes does not create them.
        Directory.CreateDirectory(Path.GetDirectoryName(DayFile(wallet, d)))
        ' Lines are joined by LF and end with one LF, then every byte is inverted; ReadDay's
        ' assertions therefore expect each saved row to end in vbLf.
        File.WriteAllBytes(DayFile(wallet, d), SJis.GetBytes(String.Join(vbLf, lines) & vbLf).Select(Function(b) CByte(b Xor &HFF)).ToArray())
    End Sub

    Private Function ReadDay(wallet As Integer, d As Date) As String
        ' XOR with FF applied twice gives back the original byte, so this undoes the cash book's
        ' encoding and yields the Shift_JIS text it saved.
        Return SJis.GetString(File.ReadAllBytes(DayFile(wallet, d)).Select(Function(b) CByte(b Xor &HFF)).ToArray())
    End Function

    Private Sub WriteWallets(names As String)
        Directory.CreateDirectory(Root & "MoneyFolder")
        ' The count is the number of comma-separated names, so "A,B" writes 2 and the names
        ' exactly as given.
        File.WriteAllText(Path.Combine(Root & "MoneyFolder", "WalletXmlFile.xml"), "<?xml version='1.0' encoding='shift_jis'?><財布Root><財布数>" & names.Split(","c).Length & "</財布数><財布名>" & names & "</財布名></財布Root>", SJis)
    End Sub

    Private Shared Function Ctl(Of T As Control)(f As Control, name As String) As T
        ' Searches all descendants and takes the first match; a missing name throws
        ' IndexOutOfRangeException rather than returning Nothing.
        Return DirectCast(f.Controls.Find(name, True)(0), T)
    End Function

    ' A designer member (Friend) of a window of the program.
    Private Shared Function Member(Of T)(f As Object, name As String) As T
        ' Only a non-public instance property is found; for any other name GetProperty returns
        ' Nothing and the call throws.
        Return DirectCast(f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), T)
    End Function

    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        ' Calls a protected or private method such as OnItemClicked or OnMouseDown, so the control
        ' raises its own event as real input would; an overloaded name makes GetMethod throw
        ' AmbiguousMatchException.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ' A toolbar button clicked as the mouse does: its strip's ItemClicked and its own Click.
    Private Shared Sub ClickItem(f As Control, item As String)
        ' Depth-first over the control tree; Return ends only the current level, so after a match
        ' found deeper down the outer loop goes on to later siblings.
        For Each c As Control In f.Controls
            Dim ts = TryCast(c, ToolStrip)
            If ts IsNot Nothing AndAlso ts.Items.ContainsKey(item) Then
                ' ItemClicked handlers on the strip and Click handlers on the item are both
                ' reached, since either may carry the button's action.
                Raise(ts, "OnItemClicked", New ToolStripItemClickedEventArgs(ts.Items(item)))
                ts.Items(item).PerformClick()
                Return
            End If
            If c.HasChildren Then ClickItem(c, item)
        Next
    End Sub

    ' A left click on a grid cell (Mono raises CellClick on the press).
    Private Shared Sub ClickCell(g As DataGridView, col As Integer, row As Integer, Optional up As Boolean = False)
        ' The point is 3 pixels inside the cell's top-left corner; a cell not on screen gives an
        ' empty rectangle, so the event would land at (3,3).
        Dim r = g.GetCellDisplayRectangle(col, row, False)
        ' The caller picks press or release; PickReason sends releases, the input grid presses.
        Raise(g, If(up, "OnMouseUp", "OnMouseDown"), New MouseEventArgs(MouseButtons.Left, 1, r.X + 3, r.Y + 3, 0))
    End Sub

    Private Shared Function Descendants(c As Control) As IEnumerable(Of Control)
        ' Pre-order: each control comes before its own children, so First finds the outermost
        ' match.
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(Descendants(x)))
    End Function

    Private Shared Sub Answer(f As Form, result As DialogResult)
        For Each b In f.Controls.OfType(Of Button)()
            ' The text check covers buttons whose DialogResult is None but whose caption is the
            ' enum name, such as "OK", "Yes" or "No"; only the first match is clicked.
            If b.DialogResult = result OrElse b.Text = result.ToString Then b.PerformClick() : Return
        Next
        Throw New InvalidOperationException("no " & result.ToString & " button")
    End Sub

    ' Opens the cash book from the diary's menu on Day and runs each step when a form whose type
    ' name ends with the step's key is shown; a failing or stuck step closes the windows and fails.
    ' A message box no step waits for is answered OK, or No when it asks (Mono raises a grid's
    ' CellClick on a press only at times).
    Private Sub RunBook(ParamArray steps() As Tuple(Of String, Action(Of Form)))
        ' The diary is shown and pumped once so its picker exists and is live before the date is
        ' set.
        Dim diary As New TRZR_Diary.NX.Form1
        diary.Show()
        Application.DoEvents()
        Ctl(Of DateTimePicker)(diary, "DateTimePicker1").Value = Day
        ' Steps run strictly in order; each waits at the head of the queue until its form is the
        ' latest visible one.
        Dim queue As New Queue(Of Tuple(Of String, Action(Of Form)))(steps)
        ' failure keeps the first error, seen holds the form found on the last tick, and deadline
        ' gives each step 20 seconds.
        Dim failure As Exception = Nothing, seen As Form = Nothing, deadline As Date = Now.AddSeconds(20)
        ' Tick handlers run on the UI thread from whatever message loop is pumping, so the timer
        ' keeps firing inside the cash book's modal loops.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                Dim notice = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = MsgBoxForm)
                ' A message box is answered here only when the next step is not waiting for one: a
                ' single button gets OK, otherwise No, so a Yes/No confirmation that no step
                ' expects is declined.
                If notice IsNot Nothing AndAlso (queue.Count = 0 OrElse queue.Peek().Item1 <> MsgBoxForm) Then Answer(notice, If(notice.Controls.OfType(Of Button).Count = 1, DialogResult.OK, DialogResult.No))
                If failure Is Nothing AndAlso queue.Count > 0 Then
                    ' Key "frmBunruiSel" matches any form whose full name ends with it;
                    ' "Windows.Forms.Form" matches a form whose type is System.Windows.Forms.Form
                    ' itself.
                    Dim f = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.GetType().FullName.EndsWith(queue.Peek().Item1))
                    ' A step runs only when the same form is found on two ticks in a row, about
                    ' 100 ms apart, so it is not acted on in the middle of being shown; a
                    ' different or missing form restarts the count.
                    If f IsNot Nothing AndAlso f Is seen Then
                        seen = Nothing
                        deadline = Now.AddSeconds(20)
                        ' Run from the message loop, not in the tick: Mono does not tick a timer
                        ' again while its handler runs, and a step may open a modal window.
                        Dim act = queue.Dequeue().Item2
                        ' BeginInvoke posts the step to the UI thread's queue, where the innermost
                        ' running message loop picks it up.
                        diary.BeginInvoke(Sub()
                                              Try
                                                  act(f)
                                              Catch ex As Exception
                                                  ' If(failure, ex) keeps the first exception when
                                                  ' several steps fail.
                                                  failure = If(failure, ex)
                                              End Try
                                          End Sub)
                    Else
                        seen = f
                    End If
                End If
                ' With steps left the message names the step whose form never appeared; with none
                ' left the cash book itself was not closed.
                If failure Is Nothing AndAlso Now > deadline Then failure = New TimeoutException(If(queue.Count > 0, "step not reached: " & queue.Peek().Item1, "window left open"))
                If failure IsNot Nothing Then
                    ' Closing from the newest form back ends nested modal loops first, so
                    ' money.PerformClick below can return.
                    For Each o In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                        If o IsNot diary Then o.Close()
                    Next
                End If
            End Sub
        ' Started before the click, because the click returns only once the modally shown cash
        ' book has closed.
        timer.Start()
        Dim money = DirectCast(DirectCast(diary.Controls.Find("MenuStrip1", True)(0), MenuStrip).Items("ToolMenuItem"), ToolStripMenuItem).DropDownItems("MoneyMenuItem")
        money.PerformClick()
        ' Disposed right after, so the timer cannot act on windows of the next test.
        timer.Dispose()
        diary.Close()
        If failure IsNot Nothing Then Throw New Exception("cash book step failed", failure)
        ' If the cash book closed before every step ran, PerformClick returns with steps still
        ' queued and this fails.
        Assert.Empty(queue)
    End Sub

    ' Opens a tool from the cash book's toolbar, runs its steps, then closes the cash book.
    Private Sub RunTool(item As String, ParamArray steps() As Tuple(Of String, Action(Of Form)))
        ' RunTool("tsGraph1", s) runs three steps: click tsGraph1 on the book, s in the tool, then
        ' close the book once it is again the latest visible form.
        RunBook({[Step](Book, Sub(f) ClickItem(f, item))}.Concat(steps).Concat({[Step](Book, Sub(f) f.Close())}).ToArray())
    End Sub

    ''' <summary>
    ''' Bracketed because Step is a Visual Basic keyword.
    ''' </summary>
    Private Shared Function [Step](key As String, act As Action(Of Form)) As Tuple(Of String, Action(Of Form))
        Return Tuple.Create(key, act)
    End Function

    ' Picks 科目/理由 in the reason popup, as the mouse does.
    Private Shared Function PickReason(category As Integer, reason As Integer) As Tuple(Of String, Action(Of Form))
        Return [Step]("frmBunruiSel", Sub(f)
                                          Dim cats = Ctl(Of DataGridView)(f, "DataGridView1")
                                          ' The category row is made current first, as the press
                                          ' before a real release would, then released on.
                                          cats.CurrentCell = cats(0, category)
                                          ClickCell(cats, 0, category, True)
                                          ' The reason index counts within the reasons shown for
                                          ' the chosen category; PickReason(0, 0) saves key 00004
                                          ' and PickReason(0, 1) key 00005.
                                          ClickCell(Ctl(Of DataGridView)(f, "DataGridView2"), 0, reason, True)
                                      End Sub)
    End Function

    ' Types an amount where the keys go, the cell after the reason once it is picked, and ends the
    ' edit, as Tab does.
    Private Shared Sub Typed(grid As DataGridView, amount As String)
        ' BeginEdit(True) selects the current cell's whole content, so the assigned text replaces
        ' it; EndEdit commits it so the grid's own checks run.
        grid.BeginEdit(True)
        grid.EditingControl.Text = amount
        grid.EndEdit()
    End Sub

    ' ---- one test a job ----

    <Fact>
    Public Sub DayEntry_ReasonPicker_SavesTheDayOfTheWallet()
        ' Kept outside the steps because each step is handed only its form, and the third step
        ' needs the grid found in the first.
        Dim grid As DataGridView = Nothing
        RunBook([Step](Book, Sub(f)
                                 grid = Ctl(Of DataGridView)(f, "DataGridView2")
                                 ' A press on the first cell opens the reason popup that the
                                 ' PickReason step waits for.
                                 ClickCell(grid, 0, 0)
                             End Sub),
                PickReason(0, 0),
                [Step](Book, Sub(f)
                                 Typed(grid, "1200")
                                 ClickItem(f, "tsSave")
                                 f.Close()
                             End Sub))
        ' The typed amount goes in the field right after the reason text, so the saved row reads
        ' 1200 then 0, the reverse of Lunch's order, with an empty last field and one LF.
        Assert.Equal("00004" & vbTab & "飲食費－お昼代" & vbTab & "1200" & vbTab & "0" & vbTab & vbLf, ReadDay(1, Day))
    End Sub

    ' Text pasted into an amount (the digit filter sees typed keys only) is cleared; the amount typed
    ' again is saved.
    <Fact>
    Public Sub DayEntry_PastedTextInAnAmountIsCleared()
        Dim grid As DataGridView = Nothing
        RunBook([Step](Book, Sub(f)
                                 grid = Ctl(Of DataGridView)(f, "DataGridView2")
                                 ClickCell(grid, 0, 0)
                             End Sub),
                PickReason(0, 0),
                [Step](Book, Sub(f)
                                 Typed(grid, "1,200円")
                                 ' The pasted "1,200円" leaves the cell's value an empty string
                                 ' rather than a partial number.
                                 Assert.Equal("", grid.CurrentCell.Value)
                                 Typed(grid, "1200")
                                 ClickItem(f, "tsSave")
                                 f.Close()
                             End Sub))
        Assert.Equal("00004" & vbTab & "飲食費－お昼代" & vbTab & "1200" & vbTab & "0" & vbTab & vbLf, ReadDay(1, Day))
    End Sub

    <Fact>
    Public Sub DragCopy_CopiesAnEarlierRowIntoTheDay()
        WriteDay(1, Day.AddDays(-1), "00005" & vbTab & "飲食費－お菓子" & vbTab & "0" & vbTab & "300" & vbTab & "cake")
        RunBook([Step](Book, Sub(f)
                                 ClickCell(Ctl(Of DataGridView)(f, "DataGridView1"), 1, 0)
                                 ' The drop carries a DataObject holding 0 with Copy allowed and
                                 ' chosen; the assertion shows the row saved is the one clicked in
                                 ' DataGridView1 the day before, 摘要 "cake" included.
                                 Raise(Ctl(Of DataGridView)(f, "DataGridView2"), "OnDragDrop", New DragEventArgs(New DataObject(0), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                                 ClickItem(f, "tsSave")
                                 f.Close()
                             End Sub))
        Assert.Equal("00005" & vbTab & "飲食費－お菓子" & vbTab & "0" & vbTab & "300" & vbTab & "cake" & vbLf, ReadDay(1, Day))
    End Sub

    <Fact>
    Public Sub Wallets_RenameAndCount_GoIntoTheWalletFile()
        RunBook([Step](Book, Sub(f)
                                 Dim tabs = Ctl(Of TabControl)(f, "TabControl1")
                                 Dim r = tabs.GetTabRect(0)
                                 ' A right-button release on the first tab, followed by the two
                                 ' menu items, leads to the plain form the next step fills.
                                 Raise(tabs, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, r.X + 3, r.Y + 3, 0))
                                 Member(Of ToolStripMenuItem)(f, "csNameHenko").PerformClick()
                                 Member(Of ToolStripMenuItem)(f, "csTabPage2").PerformClick()
                             End Sub),
                [Step]("Windows.Forms.Form", Sub(f)
                                                 f.Controls.OfType(Of TextBox).First().Text = "財布A,B"
                                                 Answer(f, DialogResult.OK)
                                             End Sub))
        Dim xml = File.ReadAllText(Path.Combine(Root & "MoneyFolder", "WalletXmlFile.xml"), SJis)
        ' The pattern's dot matches any character, so it checks a count of 2, a first name 財布A,
        ' one character, B, and a second name 2.
        Assert.Matches("<財布数>2</財布数>\s*<財布名>財布A.B,2</財布名>", xml)
    End Sub

    <Fact>
    Public Sub CategoryMaster_AddsAndDeletes_GreysUnusedReasons()
        WriteDay(1, Day, Lunch)
        RunTool("tsCatMainte",
                [Step]("frmCatMainte", Sub(f)
                                           Dim tree = Ctl(Of TreeView)(f, "TreeView1")
                                           Dim food = tree.Nodes(0).Nodes(0)
                                           ' Lunch uses key 00004 on this day, so that reason is
                                           ' drawn normally while the unused third reason is grey.
                                           Assert.NotEqual(Color.Gray, food.Nodes(0).ForeColor)
                                           Assert.Equal(Color.Gray, food.Nodes(2).ForeColor)
                                           tree.SelectedNode = tree.Nodes(0).Nodes(2)
                                           Member(Of ToolStripMenuItem)(f, "csRiyuAdd").PerformClick()
                                           ' EndEdit(True) cancels the label edit, so the new
                                           ' reason keeps its default text.
                                           tree.SelectedNode.Nodes(0).EndEdit(True)
                                           tree.SelectedNode = tree.Nodes(0).Nodes(1)
                                           Member(Of ToolStripMenuItem)(f, "csDelete").PerformClick()
                                           ClickItem(f, "tsSave")
                                       End Sub),
                [Step](MsgBoxForm, Sub(f) Answer(f, DialogResult.Yes)))
        Dim xml = File.ReadAllText(Path.Combine(Root & "MoneyFolder", "MoneyCatXmlFile.xml"), SJis)
        ' The new reason gets key 00007 under parent key 00003, the third category it was added
        ' to.
        Assert.Contains("<分類 key=""00007"" 親key=""00003"">新しい入出金理由</分類>", xml)
        Assert.DoesNotContain("図書費", xml)
    End Sub

    ' A reason deleted from the master while days still use its key leaves that key to them.
    <Fact>
    Public Sub CategoryMaster_NewReasonTakesNoKeyTheDaysUse()
        ' The day uses 00006, whose reason is deleted below.
        WriteDay(1, Day, "00006" & vbTab & "飲食費－コーヒー" & vbTab & "0" & vbTab & "300" & vbTab)
        RunTool("tsCatMainte",
                [Step]("frmCatMainte", Sub(f)
                                           Dim tree = Ctl(Of TreeView)(f, "TreeView1")
                                           tree.SelectedNode = tree.Nodes(0).Nodes(0).Nodes(2)
                                           Member(Of ToolStripMenuItem)(f, "csDelete").PerformClick()
                                           tree.SelectedNode = tree.Nodes(0).Nodes(2)
                                           Member(Of ToolStripMenuItem)(f, "csRiyuAdd").PerformClick()
                                           tree.SelectedNode.Nodes(0).EndEdit(True)
                                           ClickItem(f, "tsSave")
                                       End Sub),
                [Step](MsgBoxForm, Sub(f) Answer(f, DialogResult.Yes)))
        ' The new reason still gets 00007, so 00006 stays with the day that uses it.
        Assert.Contains("<分類 key=""00007"" 親key=""00003"">新しい入出金理由</分類>", File.ReadAllText(Path.Combine(Root & "MoneyFolder", "MoneyCatXmlFile.xml"), SJis))
    End Sub

    <Fact>
    Public Sub ReasonConversion_RewritesTheDaysAndTheMaster()
        WriteDay(1, Day, Lunch & "昼食")
        RunTool("tsBunruiConv",
                [Step]("frmBunruiConversion", Sub(f)
                                                  Dim from = Ctl(Of ComboBox)(f, "ComboBox1"), [to] = Ctl(Of ComboBox)(f, "ComboBox2")
                                                  from.SelectedIndex = from.Items.IndexOf("飲食費－お昼代")
                                                  [to].SelectedIndex = [to].Items.IndexOf("飲食費－コーヒー")
                                                  ClickItem(f, "tsConversion")
                                                  ClickItem(f, "tsExit")
                                              End Sub),
                [Step](MsgBoxForm, Sub(f) Answer(f, DialogResult.Yes)))
        ' The row takes the new key and text, keeps both amounts, and its 摘要 gains the old reason
        ' text after a space: "昼食 飲食費－お昼代".
        Assert.StartsWith("00006" & vbTab & "飲食費－コーヒー" & vbTab & "0" & vbTab & "1200" & vbTab & "昼食 飲食費－お昼代" & vbLf, ReadDay(1, Day))
        Assert.DoesNotContain("お昼代", File.ReadAllText(Path.Combine(Root & "MoneyFolder", "MoneyCatXmlFile.xml"), SJis))
    End Sub

    <Fact>
    Public Sub SummaryTable_TotalsTheDay_AndWritesItsHtml()
        WriteDay(1, Day, Lunch, "00005" & vbTab & "飲食費－お菓子" & vbTab & "0" & vbTab & "300" & vbTab)
        RunTool("tsList1",
                [Step]("frmList1", Sub(f)
                                       Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
                                       ' The two rows total 1200 + 300 = 1500, shown in the last
                                       ' column as "\1,500".
                                       Assert.Contains(grid.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(grid.ColumnCount - 1).Value) = "\1,500")
                                       ClickItem(f, "tsHtml")
                                       f.Close()
                                   End Sub))
        ' "\\1" matches a literal backslash, and [\s\S]* lets お昼代 appear on any later line.
        Assert.Matches("\\1,500[\s\S]*お昼代", File.ReadAllText(Root & "temp.htm", SJis))
    End Sub

    <Fact>
    Public Sub Graph_ChartsTheDaysTotal()
        WriteDay(1, Day, Lunch)
        RunTool("tsGraph1",
                [Step]("frmGraph1", Sub(f)
                                        Dim grid = Ctl(Of DataGridView)(f, "DataGridView1")
                                        ' The day's 1200 appears as "1,200" in the second-to-last
                                        ' column of the first row.
                                        Assert.Equal("1,200", grid(grid.ColumnCount - 2, 0).Value)
                                        ClickItem(f, "tsExit")
                                    End Sub))
    End Sub

    <Fact>
    Public Sub CsvExport_WritesTheWalletsRows()
        WriteDay(1, Day, Lunch & "a,b")
        Dim csv = Root & "out.csv"
        RunTool("tsExport",
                [Step]("frmExport", Sub(f)
                                        Ctl(Of CheckBox)(f, "CheckBox1").Checked = True
                                        ClickItem(f, "tsStart")
                                        f.Close()
                                    End Sub),
                [Step]("DialogForm", Sub(f)
                                         Dim box = Descendants(f).OfType(Of ComboBox).First(Function(c) c.Text = "新しいファイル.csv")
                                         box.Text = csv
                                         Descendants(f).OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                                     End Sub))
        ' The date is written yyyy/MM/dd, and the comma in the 摘要 "a,b" comes out as "a.b" so the
        ' row keeps six fields.
        Assert.Equal({"日付,ID,科目-入出金理由,収入,支出,摘要", "2024/03/05,00004,飲食費－お昼代,0,1200,a.b"}, File.ReadAllLines(csv, SJis))
    End Sub

    ' The print window's own printing to the PDF queue is PhotoPrintTests'; here the cash book's
    ' screen goes to it.
    <Fact>
    Public Sub PrintScreen_HandsTheWindowsCaptureToThePrintWindow()
        Dim size As Size
        RunTool("tsPrint",
                [Step]("frmSinglePrint", Sub(f)
                                             Dim print = DirectCast(f, TALNOREL_PhotoPrint.NX.frmSinglePrint)
                                             Dim img = DirectCast(print.cmdImageDataPro, Bitmap)
                                             size = Application.OpenForms.OfType(Of TalveVia.NX.Form1).First().Size
                                             Assert.Equal(size, img.Size)
                                             Assert.Equal(TALNOREL_PhotoPrint.NX.frmSinglePrint.ImgType.ImageData, print.cmdImgTypePro)
                                             ' Samples every 8th pixel along row 40, so an
                                             ' 800-pixel capture gives 100 samples; more than two
                                             ' colours means the window was actually drawn.
                                             Dim colours = Enumerable.Range(0, img.Width \ 8).Select(Function(x) img.GetPixel(x * 8, 40)).Distinct().Count()
                                             Assert.True(colours > 2, "the capture is blank")
                                             Ctl(Of Button)(f, "btnPrint").PerformClick()
                                         End Sub))
    End Sub

    <Fact>
    Public Sub Settings_KeepTheDaysShown()
        RunTool("tsTool",
                [Step]("frmConfiguration", Sub(f)
                                               Ctl(Of NumericUpDown)(f, "NumericUpDown1").Value = 5
                                               ClickItem(f, "tsSave")
                                           End Sub))
        ' The up-down value is stored as the text "5" under StartUp\MoneyNisu1.
        Assert.Equal("5", GetSetting("TalveVia.NX", "StartUp", "MoneyNisu1"))
    End Sub

    ' ---- rules the jobs rest on ----

    ' The summary table and the graph move the day and wallet they show; the input grid still
    ' saves into its own day and wallet.
    <Fact>
    Public Sub AfterSummaryAndGraph_TheDaySavesIntoItsOwnDayAndWallet()
        WriteWallets("A,B")
        RunBook([Step](Book, Sub(f) ClickItem(f, "tsList1")),
                [Step]("frmList1", Sub(f)
                                       ClickItem(f, "tsNextDD")
                                       Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 1
                                       f.Close()
                                   End Sub),
                [Step](Book, Sub(f) ClickItem(f, "tsGraph1")),
                [Step]("frmGraph1", Sub(f)
                                        ClickItem(f, "tsNextMM")
                                        Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 1
                                        ClickItem(f, "tsExit")
                                    End Sub),
                [Step](Book, Sub(f) ClickCell(Ctl(Of DataGridView)(f, "DataGridView2"), 0, 0)),
                PickReason(0, 1),
                [Step](Book, Sub(f)
                                 Typed(Ctl(Of DataGridView)(f, "DataGridView2"), "300")
                                 ClickItem(f, "tsSave")
                                 f.Close()
                             End Sub))
        ' Even after both windows moved to the next day, next month and the second wallet, the
        ' input saves into wallet 1 on Day, and PickReason(0, 1) gives key 00005.
        Assert.StartsWith("00005" & vbTab, ReadDay(1, Day))
        ' No save ever touched the second wallet, so its folder was never created.
        Assert.False(Directory.Exists(Root & "MoneyFolder" & Path.DirectorySeparatorChar & "wallet2"))
    End Sub

    ' A wallet chosen with the keyboard (Ctrl+Tab, no click) is the one the day is shown and saved in.
    <Fact>
    Public Sub WalletChosenByKeyboard_TheDaySavesIntoIt()
        WriteWallets("A,B")
        RunBook([Step](Book, Sub(f)
                                 ' Setting SelectedIndex changes the tab without any click event,
                                 ' as Ctrl+Tab does.
                                 Ctl(Of TabControl)(f, "TabControl1").SelectedIndex = 1
                                 ClickCell(Ctl(Of DataGridView)(f, "DataGridView2"), 0, 0)
                             End Sub),
                PickReason(0, 1),
                [Step](Book, Sub(f)
                                 Typed(Ctl(Of DataGridView)(f, "DataGridView2"), "300")
                                 ClickItem(f, "tsSave")
                                 f.Close()
                             End Sub))
        ' The entry lands in wallet 2's file for Day.
        Assert.StartsWith("00005" & vbTab, ReadDay(2, Day))
    End Sub

    ' The calendar marks the day shown and the days the shown wallet has entries for.
    <Fact>
    Public Sub Calendar_FollowsTheDayAndTheWallet()
        WriteWallets("A,B")
        WriteDay(1, Day, Lunch)
        RunBook([Step](Book, Sub(f)
                                 Dim cal = Ctl(Of DataGridView)(f, "DataGridView4")
                                 ' Calendar cells carry their date as a yyyy/MM/dd string in Tag,
                                 ' which finds Day's cell.
                                 Dim cell = cal.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)).First(Function(c) CStr(c.Tag) = Day.ToString("yyyy/MM/dd"))
                                 ' Bold marks that wallet 1 has entries on the day.
                                 Assert.True(cell.Style.Font.Bold)
                                 Dim tabs = Ctl(Of TabControl)(f, "TabControl1")
                                 tabs.SelectedIndex = 1
                                 Raise(tabs, "OnClick", EventArgs.Empty)
                                 ' After switching to the empty second wallet the bold is gone,
                                 ' while pink still marks the day shown.
                                 Assert.False(cell.Style.Font.Bold)
                                 Assert.Equal(Color.Pink, cell.Style.BackColor)
                                 ClickItem(f, "tsNext")
                                 ' tsNext moves the day shown, so Day's cell loses its pink.
                                 Assert.NotEqual(Color.Pink, cell.Style.BackColor)
                                 f.Close()
                             End Sub))
    End Sub

End Class
