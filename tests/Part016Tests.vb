Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Text
Imports TRZR_Diary.NX
Imports TRZR_LinkFile.NX

' 016 a day's links: shown and opened from the diary's window, searched and repaired from its Tools
' menu. Links live in root\FileLinkFolder\yyyyMMdd.txt as Shift_JIS lines kind<TAB>label<TAB>target.
' The windows are modal, so each test acts on them from a timer inside their modal loop.
Public Class Part016Tests
    Implements IDisposable

    ''' <summary>
    ''' Flags reaches instance members of any access, so Member, Raise and the Dispose cleanup can
    ''' read private fields and call the protected On... methods of forms and controls.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own root; data holds the
    ''' files that links point at, and links is the folder whose yyyyMMdd.txt files hold each day's
    ''' links.
    ''' </summary>
    Private root, data, links As String
    ''' <summary>
    ''' Holds the first exception caught inside a timer callback; Rethrow raises it on the test's
    ''' own thread once the modal loop has returned.
    ''' </summary>
    Private failure As Exception
    ''' <summary>
    ''' Filled in by WhenPopupShown's callback before it closes the popup, so the test can check
    ''' them after the click returns.
    ''' </summary>
    Private popupOwner As Form, popupSeen As String

    Public Sub New()
        root = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & Path.DirectorySeparatorChar
        data = root & "data" & Path.DirectorySeparatorChar
        links = root & "FileLinkFolder" & Path.DirectorySeparatorChar
        ' Nothing under data\old, data\old2 or data\lost is ever created, so links to those paths
        ' count as missing in the search and repair tests.
        For Each d As String In {"docs", "photos", "new/sub", "new/pics"}
            Directory.CreateDirectory(data & d)
        Next
        File.WriteAllText(data & "docs/memo.txt", "memo")
        File.WriteAllText(data & "new/sub/plan.txt", "plan")
        Directory.CreateDirectory(links)
        ' Saved before any window is opened, so windows that read the StartUp PATH setting work
        ' inside this test's tree.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", root)
    End Sub

    ' A modal window whose Load throws leaves Mono's modal loop context behind (ShowDialog has no
    ' finally), and every later menu then fails on the disposed window: only that test is to fail.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Reaches Mono's per-thread WinForms state by reflection and clears the current thread's
        ' Context, so a modal loop left behind by a failed test does not break the menus of later
        ' tests.
        Dim t As Type = GetType(Application).GetNestedType("MWFThread", BindingFlags.NonPublic)
        t.GetProperty("Context", Flags).SetValue(t.GetProperty("Current", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Nothing)
    End Sub

    <Fact>
    Public Sub DiaryShowsTheDaysLinksAndFollowsTheDate()
        ' A diary link's target is a date such as 2023/01/05 rather than a path.
        Link("20240105", "file", "メモ", data & "docs/memo.txt", "folder", "写真", data & "photos", "diary", "去年の今日", "2023/01/05")
        Link("20240106", "folder", "Other day", data & "photos")
        Using d As Form1 = Diary(#1/5/2024#)
            ' Both are private array fields with one entry per link slot, and the asserts rely on
            ' there being three slots.
            Dim lbl As LinkLabel() = Member(d, "LinkLabel1"), icon As PictureBox() = Member(d, "LinkIcon1")
            Assert.Equal({"メモ", "写真", "去年の今日"}, lbl.Select(Function(l) l.Text))
            Assert.Equal({data & "docs/memo.txt", data & "photos", "2023/01/05"}, lbl.Select(Function(l) CStr(l.Tag)))
            ' A label's Tag holds the link's target, and an icon's Tag holds its kind.
            Assert.Equal({"file", "folder", "diary"}, icon.Select(Function(i) CStr(i.Tag)))
            Assert.True(icon(1).Image IsNot Nothing AndAlso icon(2).Image IsNot Nothing)
            ' Changing the date reloads the slots: the one link for 1/6 fills slot 0, and the
            ' other slots are emptied and lose their images.
            C(Of DateTimePicker)(d, "DateTimePicker1").Value = #1/6/2024#
            Assert.Equal({"Other day", "", ""}, lbl.Select(Function(l) l.Text))
            Assert.Null(icon(1).Image)
        End Using
    End Sub

    <Fact>
    Public Sub ADateLinkOpensTheDiaryPopupAndAnyOtherIsHandedToTheSystem()
        ' The script only touches the marker, so the marker's existence shows the link was handed
        ' to the system and run.
        Dim script As String = data & "run.sh", marker As String = data & "ran"
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch '" & marker & "'" & vbLf)
        Process.Start("chmod", "+x " & script).WaitForExit()
        Link("20240105", "diary", "去年の今日", "2023/01/05", "file", "script", script)
        ' Gives 2023/01/05 a page, so the popup has text to show.
        Page("20230105", "Snow in the garden")
        Using d As Form1 = Diary(#1/5/2024#)
            Dim lbl As LinkLabel() = Member(d, "LinkLabel1")
            ' This must be armed before the click: the popup is modal, and the click does not
            ' return until the popup closes.
            WhenPopupShown()
            ClickLink(lbl(0))
            Rethrow()
            Assert.Same(d, popupOwner)
            Assert.Equal("2023/01/05 Snow in the garden", popupSeen)
            ' The popup keeps its size under its kind's own key.
            Assert.NotEqual("", GetSetting("TALNOREL_Diary.NP", "Popup", "meBound10", ""))
            ClickLink(lbl(1))
            ' The system runs the script on its own time, so the test polls for the marker every
            ' 50 ms for up to five seconds.
            Dim limit As Date = Now.AddSeconds(5)
            Do Until File.Exists(marker) OrElse Now > limit
                Threading.Thread.Sleep(50)
            Loop
            Assert.True(File.Exists(marker))
        End Using
    End Sub

    <Fact>
    Public Sub SearchFromTheDiaryListsTheKindsLinksInDateOrderAndGreysMissingOnes()
        ' gone.csv is never created, so this target is missing.
        Link("20240301", "file", "Report", data & "gone.csv")
        Link("20230105", "file", "Report old", data & "docs/memo.txt", "folder", "Report folder", data & "photos")
        Search(Sub(s)
                   Dim g As DataGridView = C(Of DataGridView)(s, "DataGridView1")
                   ' RadioButton2 picks a kind that matches both file links but not the folder
                   ' link, so the result is two rows.
                   Find(s, "RadioButton2", "report", True)
                   Assert.Equal(2, g.RowCount)
                   ' Rows come out in date order, 2023 before 2024, even though the 2024 file was
                   ' written first; the grid is indexed as column, row.
                   Assert.Equal({"2023/01/05", "Report old"}, {g(0, 0).Value, g(1, 0).Value})
                   Assert.Equal({"2024/03/01", "Report"}, {g(0, 1).Value, g(1, 1).Value})
                   ' Column 2 of the missing link's row is greyed, and the row whose file exists
                   ' is not.
                   Assert.Equal(Color.LightGray, g(2, 1).Style.BackColor)
                   Assert.NotEqual(Color.LightGray, g(2, 0).Style.BackColor)
                   Assert.Equal("2件がヒットしました", Tool(s, "TsLabel1").Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub SearchOpensADiaryLinksDayInThePopup()
        Link("20240105", "diary", "凧揚げ", "2022/01/05")
        Page("20220105", "Kites over the river")
        WhenPopupShown()
        Search(Sub(s)
                   Find(s, "RadioButton3", "凧", True)
                   ' The diary-kind row opens the popup while the search window's modal loop is
                   ' still running, so WhenPopupShown was armed before Search.
                   ClickRow(C(Of DataGridView)(s, "DataGridView1"), 0)
               End Sub)
        Assert.Equal("2022/01/05 Kites over the river", popupSeen)
    End Sub

    <Fact>
    Public Sub SearchMatchesAllOrAnyWordsIgnoringWidthKanaAndCaseWithinTheYears()
        Link("20230105", "diary", "Report メモ", "2022/01/05")
        Link("20240105", "diary", "report", "2022/01/06", "diary", "メモ帳", "2022/01/07", "diary", "写真", "2022/01/08")
        Search(Sub(s)
                   Dim g As DataGridView = C(Of DataGridView)(s, "DataGridView1")
                   ' The full-width letters and ideographic space fold to ASCII, case is ignored,
                   ' and hiragana めも matches katakana メモ; with AND, both words must appear, so
                   ' only one heading qualifies.
                   Find(s, "RadioButton3", "ＲＥＰＯＲＴ　めも", True)
                   Assert.Equal({"Report メモ"}, Headings(g))
                   ' With OR, either word is enough, so report and メモ帳 also match, while 写真
                   ' matches neither.
                   Find(s, "RadioButton3", "REPORT めも", False)
                   Assert.Equal({"Report メモ", "report", "メモ帳"}, Headings(g))
                   ' Unchecking CheckBox1 and setting the year to 2024 keeps only that year's
                   ' links, which drops the 2023 row.
                   C(Of CheckBox)(s, "CheckBox1").Checked = False
                   C(Of NumericUpDown)(s, "NumericUpDown1").Value = 2024
                   C(Of Button)(s, "SearchBtn").PerformClick()
                   Assert.Equal({"report", "メモ帳"}, Headings(g))
                   Find(s, "RadioButton1", "", False)
                   Assert.Equal("ヒットしませんでした", Tool(s, "TsLabel1").Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub BulkRepairFromTheDiaryMovesEveryLinkUnderTheChosenParent()
        ' old2 shares only the text prefix "old" with data\old, so moving data\old must leave it
        ' alone.
        Link("20240105", "file", "計画書", data & "old/sub/plan.txt", "folder", "旅行写真", data & "old/pics", "file", "別", data & "old2/x.txt")
        Link("20240106", "file", "元気", data & "docs/memo.txt")
        Repair(Sub(r)
                   Dim g As DataGridView = C(Of DataGridView)(r, "DataGridView1")
                   r.RadioButton1.Checked = True
                   ' Row 0's parent list starts at data\old\sub, so index 1 is data\old; both rows
                   ' under it are marked DodgerBlue in column 3.
                   ChooseParent(g, 0, 1)
                   Assert.Equal(data & "old", C(Of Label)(r, "Label1").Text)
                   Assert.Equal({Color.DodgerBlue, Color.DodgerBlue}, {g(3, 0).Style.BackColor, g(3, 1).Style.BackColor})
                   ' The folder the user picks with lookBtn's dialog.
                   C(Of Label)(r, "Label2").Text = data & "new"
                   ' The repair rewrites the marked rows, and only the still-missing old2 row
                   ' stays listed.
                   ClickTool(r, "tsRepair")
                   Assert.Equal(1, g.RowCount)
               End Sub)
        ' Only the data\old part of each target is swapped for data\new; the rest of each path is
        ' kept, along with the labels, kinds and line order.
        Assert.Equal({"file" & vbTab & "計画書" & vbTab & data & "new/sub/plan.txt", "folder" & vbTab & "旅行写真" & vbTab & data & "new/pics",
                      "file" & vbTab & "別" & vbTab & data & "old2/x.txt"}, Lines("20240105"))
        Assert.Equal({"file" & vbTab & "元気" & vbTab & data & "docs/memo.txt"}, Lines("20240106"))
    End Sub

    <Fact>
    Public Sub ParentWindowOffersTheParentsNearestFirstAndCancelMarksNothingAfterAnEarlierChoice()
        Link("20240105", "file", "計画書", data & "old/sub/plan.txt", "folder", "旅行写真", data & "old/pics")
        Repair(Sub(r)
                   Dim g As DataGridView = C(Of DataGridView)(r, "DataGridView1")
                   r.RadioButton1.Checked = True
                   Dim offered As String() = ChooseParent(g, 0, 0)
                   ' Parents are listed nearest first, and the data folder appears without its
                   ' trailing separator; further ancestors may follow the first three.
                   Assert.Equal({data & "old/sub", data & "old", data.TrimEnd("/"c)}, offered.Take(3))
                   Assert.DoesNotContain("", offered)
                   Assert.Equal(Color.DodgerBlue, g(3, 0).Style.BackColor)
                   ' tsReset clears the earlier choice, so cancelling on row 1 afterwards leaves
                   ' no row marked and tsRepair disabled.
                   ClickTool(r, "tsReset")
                   ChooseParent(g, 1, -1)
                   Assert.NotEqual(Color.DodgerBlue, g(3, 0).Style.BackColor)
                   Assert.False(Tool(r, "tsRepair").Enabled)
               End Sub)
    End Sub

    <Fact>
    Public Sub SingleRepairRewritesOneEntryAndDeleteRemovesLinesThenTheEmptyFile()
        ' old/plan.txt and lost are missing, while photos exists.
        Link("20240105", "file", "計画書", data & "old/plan.txt", "folder", "残す", data & "photos", "folder", "消す", data & "lost")
        Link("20240106", "file", "消す", data & "lost.txt")
        Repair(Sub(r)
                   Dim g As DataGridView = C(Of DataGridView)(r, "DataGridView1")
                   ' In single mode, Label2 takes the full new target for the one clicked row,
                   ' rather than a parent folder.
                   r.RadioButton2.Checked = True
                   ' The row is found by its target, so the test does not depend on the grid's row
                   ' order.
                   ClickRow(g, Enumerable.Range(0, g.RowCount).First(Function(i) g(3, i).Value = data & "old/plan.txt"))
                   C(Of Label)(r, "Label2").Text = data & "new/sub/plan.txt"
                   ClickTool(r, "tsRepair")
                   ' The last row is clicked each time, so the list shrinks under the click.
                   r.RadioButton3.Checked = True
                   ClickRow(g, 1)
                   ClickRow(g, 0)
                   ' Once the last listed row is deleted, the window has closed or hidden itself.
                   Assert.True(r.IsDisposed OrElse Not r.Visible)
               End Sub)
        Assert.Equal({"file" & vbTab & "計画書" & vbTab & data & "new/sub/plan.txt", "folder" & vbTab & "残す" & vbTab & data & "photos"}, Lines("20240105"))
        ' 20240106 lost its only line, so its file is removed rather than left empty.
        Assert.False(File.Exists(links & "20240106.txt"))
    End Sub

    ' Writes a day's link file from kind, label, target triples.
    Private Sub Link(day As String, ParamArray f As String())
        ' Groups f three at a time; integer division drops one or two trailing strings, so nine
        ' strings give three lines.
        Dim lines = Enumerable.Range(0, f.Length \ 3).Select(Function(i) f(3 * i) & vbTab & f(3 * i + 1) & vbTab & f(3 * i + 2))
        ' Lines are joined with CRLF and no final newline, in Shift_JIS, the encoding the link
        ' windows read.
        File.WriteAllText(links & day & ".txt", String.Join(vbCrLf, lines), Encoding.GetEncoding("Shift_JIS"))
    End Sub

    ' Writes a day's diary (root\yyyyMM\yyyyMMdd.rtf) of one page.
    Private Sub Page(day As String, text As String)
        Directory.CreateDirectory(root & day.Substring(0, 6))
        ' A minimal one-page RTF, stored in the yyyyMM folder taken from the day's first six
        ' characters.
        File.WriteAllText(root & day.Substring(0, 6) & "/" & day & ".rtf", "{\rtf1\ansi " & text & "\par }")
    End Sub

    ' Once the diary popup (005 FrmPopup) has grown, notes its owner, day and page, and closes it.
    Private Sub WhenPopupShown()
        WhenShown(Of LordaDor.NX.FrmPopup)(Sub(p)
                                               popupOwner = p.Owner
                                               popupSeen = p.PopupDate.ToString("yyyy/MM/dd") & " " & C(Of RichTextBox)(p, "RichTextBox1").Text.Trim()
                                               p.Close()
                                           End Sub, Function(p) CBool(Member(p, "LoadSw")))
    End Sub

    Private Function Lines(day As String) As String()
        Return File.ReadAllLines(links & day & ".txt", Encoding.GetEncoding("Shift_JIS"))
    End Function

    Private Shared Function Diary(day As Date) As Form1
        Dim d As New Form1
        d.Show()
        ' The date is set after Show, so the change loads that day's links; DoEvents then lets
        ' pending messages run.
        C(Of DateTimePicker)(d, "DateTimePicker1").Value = day
        Application.DoEvents()
        Return d
    End Function

    ' Opens the search window from the diary's Tools menu, runs act on it and closes it.
    Private Sub Search(act As Action(Of frmLinkSearch))
        ' The ready fields differ in case (LoadSw here, loadSw in repair), and Member needs the
        ' exact name.
        FromMenu(Of frmLinkSearch)("LinkSearchMenuItem", Function(s) CBool(Member(s, "LoadSw")), act)
    End Sub

    ' Opens the repair window from the diary's Tools menu (its question answered Yes), runs act on it
    ' and closes it.
    Private Sub Repair(act As Action(Of frmLinkRepair))
        FromMenu(Of frmLinkRepair)("LinkRepairMenuItem", Function(r) CBool(Member(r, "loadSw")), act)
    End Sub

    ' Every message box is answered Yes (OK for one with no choice).
    Private Sub FromMenu(Of T As Form)(item As String, ready As Func(Of T, Boolean), act As Action(Of T))
        ' Armed before the menu click, which blocks inside the window's modal loop; closing the
        ' form in Finally ends that loop, so PerformClick returns even if act throws.
        WhenShown(Of T)(Sub(f)
                            Try
                                act(f)
                            Finally
                                If Not f.IsDisposed Then f.Close()
                            End Try
                        End Sub, ready)
        ' Every 100 ms, any open Mono MessageBoxForm is answered Yes, which ends that box's loop;
        ' Using disposes the timer and the diary after the menu call returns.
        Using yes As New Timer With {.Interval = 100}, d As Form1 = Diary(Today)
            AddHandler yes.Tick, Sub()
                                     ' ToList snapshots OpenForms, since a box answered here can
                                     ' leave the collection while it is being walked.
                                     For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType.Name = "MessageBoxForm").ToList()
                                         box.DialogResult = DialogResult.Yes
                                     Next
                                 End Sub
            yes.Start()
            CType(d.MainMenuStrip.Items("ToolMenuItem"), ToolStripMenuItem).DropDownItems(item).PerformClick()
        End Using
        ' Raised only after the diary is disposed, so a failed step still fails the test without
        ' leaving windows open.
        Rethrow()
    End Sub

    ' Runs act once a form of type T is shown (and ready); a failure closes the form and is thrown by Rethrow.
    Private Sub WhenShown(Of T As Form)(act As Action(Of T), Optional ready As Func(Of T, Boolean) = Nothing)
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                ' Polls every 50 ms for the first open form of type T that is
                                ' visible and, when a ready check is given, passes it.
                                If f Is Nothing OrElse Not f.Visible OrElse (ready IsNot Nothing AndAlso Not ready(f)) Then Return
                                ' Stopped before act, so act runs once even if it opens nested
                                ' modal windows that keep the timer ticking.
                                tm.Stop()
                                Try
                                    act(f)
                                Catch ex As Exception
                                    ' Only the first failure is kept; closing the form ends its
                                    ' modal loop, so the blocked call returns and Rethrow can
                                    ' report the failure.
                                    If failure Is Nothing Then failure = ex
                                    f.Close()
                                End Try
                            End Sub
        tm.Start()
    End Sub

    Private Sub Rethrow()
        ' Rethrowing through ExceptionDispatchInfo keeps the stack trace from the callback.
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ' Chooses the kind, types the words, picks AND or OR and presses the search button.
    Private Shared Sub Find(s As Form, kind As String, words As String, all As Boolean)
        ' The kind radio is clicked, while AND (RadioButton7) or OR (RadioButton8) is only
        ' checked.
        C(Of RadioButton)(s, kind).PerformClick()
        C(Of TextBox)(s, "TextBox1").Text = words
        C(Of RadioButton)(s, If(all, "RadioButton7", "RadioButton8")).Checked = True
        C(Of Button)(s, "SearchBtn").PerformClick()
    End Sub

    Private Shared Function Headings(g As DataGridView) As String()
        ' Rows whose column 1 is blank are left out.
        Return g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).Where(Function(v) v <> "").ToArray()
    End Function

    ' Clicks a row in bulk mode and, in the parent window that opens, picks the index-th folder
    ' (-1 cancels); returns the folders it offered.
    Private Function ChooseParent(g As DataGridView, row As Integer, index As Integer) As String()
        Dim offered As String() = Nothing
        WhenShown(Of frmDirectory)(Sub(f)
                                       Dim list As ListBox = C(Of ListBox)(f, "ListBox1")
                                       offered = list.Items.Cast(Of String).ToArray()
                                       ' An index of -1 clears the selection before Cancel is
                                       ' pressed.
                                       list.SelectedIndex = index
                                       C(Of Button)(f, If(index < 0, "CancelBtn", "OkBtn")).PerformClick()
                                   End Sub)
        ' The parent window opens modally from this click, so the WhenShown above has already been
        ' armed.
        ClickRow(g, row)
        Rethrow()
        Return offered
    End Function

    Private Shared Sub ClickLink(l As LinkLabel)
        ' Calls the protected OnLinkClicked with the label's first link, which raises LinkClicked
        ' as a user's click would.
        Raise(l, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(l.Links(0)))
    End Sub

    ' Presses and releases the mouse on a grid row as a user does (down, up, click).
    Private Shared Sub ClickRow(g As DataGridView, row As Integer)
        ' The point lies 5 px inside column 2's cell; the row has to be on screen for that
        ' rectangle to be real.
        Dim r As Rectangle = g.GetCellDisplayRectangle(2, row, False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + 5, 0)
        For Each m As String In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
            Raise(g, m, e)
        Next
    End Sub

    Private Shared Sub ClickTool(f As Form, name As String)
        ' Goes through the strip's protected OnItemClicked, so the windows' ItemClicked handlers
        ' run for the named item.
        Raise(C(Of ToolStrip)(f, "ToolStrip1"), "OnItemClicked", New ToolStripItemClickedEventArgs(Tool(f, name)))
    End Sub

    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        target.GetType().GetMethod(method, Flags).Invoke(target, {e})
    End Sub

    Private Shared Function C(Of T As Control)(f As Form, name As String) As T
        ' Find searches nested containers; a name that is not found throws, which fails the test.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Tool(f As Form, name As String) As ToolStripItem
        Return C(Of ToolStrip)(f, "ToolStrip1").Items(name)
    End Function

    Private Shared Function Member(o As Object, name As String) As Object
        ' Reads a field, not a property, by its exact name; a wrong name ends in an exception.
        Return o.GetType().GetField(name, Flags).GetValue(o)
    End Function

End Class
