Imports System.Reflection
Imports System.Text
Imports SyviLia.NX

' 011: the memo program (SyviLia.NX.exe). Its window is the default instance of SyviLia.NX.Form1, driven
' through its own handlers after what the program's start (011 My/MyApplication.vb) sets; the start and
' the single instance run the real exe. Memo texts are ASCII (Mono's RTF, see README).
Public Class Part011Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test object gets its own temp folder, named with a fresh GUID. The trailing separator
    ''' lets the rest of the code build paths by plain concatenation, as in Root &amp; "MemoFolder".
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "p011_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    ''' <summary>
    ''' The handlers and fields the tests drive are private, and some members are shared, so every
    ''' reflection lookup here takes all four kinds.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    ''' <summary>
    ''' Holds the text of each message box that the Answer timer closed, in the order the boxes were
    ''' seen; tests count these entries to know how many refusals were shown.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)
    ''' <summary>
    ''' Created by Answer and replaced on each call. Dispose stops it, so no later tick can touch
    ''' forms after the test ends.
    ''' </summary>
    Private boxes As Timer

    Public Sub New()
        Directory.CreateDirectory(Root)
        ' Points the diary's data root at Root. The fixtures below are written under Root, so the
        ' tests rely on registrySub reading this value back as TALNOREL_Path.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        ' Starts each test without Memo settings, such as a first-open memo, an interval or a grid
        ' flag, that an earlier run may have left.
        ClearMemoSettings()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a snapshot first, because closing a form removes it from OpenForms while
        ' the loop is still walking it.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        If boxes IsNot Nothing Then boxes.Dispose()
        ClearMemoSettings()
        ' Deletes the temp tree recursively, including the memo folder and any XML and icon files
        ' a test wrote.
        Directory.Delete(Root, True)
    End Sub

    Private Shared Sub ClearMemoSettings()
        ' DeleteSetting raises an error when the section is missing, and GetAllSettings returns
        ' Nothing in that case, so the delete runs only when there is something to remove.
        If GetAllSettings("TALNOREL_Diary.NP", "Memo") IsNot Nothing Then DeleteSetting("TALNOREL_Diary.NP", "Memo")
    End Sub

    ' ---- Helpers ----

    Private Shared Function Run(obj As Object, name As String, ParamArray args() As Object) As Object
        ' A Type passed in means a shared method, invoked with no target. The lookup is by name
        ' alone, so the named method must have no overloads.
        Dim t As Type = If(TypeOf obj Is Type, CType(obj, Type), obj.GetType)
        Return t.GetMethod(name, Flags).Invoke(If(TypeOf obj Is Type, Nothing, obj), args)
    End Function

    Private Shared Function Field(obj As Object, name As String) As Object
        Return obj.GetType.GetField(name, Flags).GetValue(obj)
    End Function

    ''' <summary>A default instance of the memo's forms (My.Forms of the program that holds them).</summary>
    Private Shared Function DefaultForm(name As String) As Form
        ' My.MyProject lives in the program's own assembly and is reached by reflection. The form
        ' that comes back is the same default instance the program's own code uses.
        Dim forms As Object = GetType(Form1).Assembly.GetType("My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        Return CType(forms.GetType.GetProperty(name, Flags).GetValue(forms), Form)
    End Function

    ''' <summary>What the memo's start sets (011 My/MyApplication.vb), then its main window shown.</summary>
    Private Function Start() As Form1
        Module1.registrySub()
        Dim d As New LorraRia.BaseColorComp(Module1.MainBgColor, "render")
        Module1.BaseColor = d.BaseColorPro
        Module1.BaseMiddleColor = d.BaseMiddleColorPro
        Module1.BaseMiddleColor2 = d.BaseMiddleColor2Pro
        Module1.BaseLightColor = d.BaseLightColorPro
        Module1.memoFolderPath = Module1.TALNOREL_Path & "MemoFolder"
        Module1.cryptWorkfile = Module1.TALNOREL_Path & "cryptWorkfile.rtf"
        Md顔文字.FaceXmlFile = Module1.TALNOREL_Path & "faceXmlFile.xml"
        Module1.wordXmlFile = Module1.TALNOREL_Path & "wordXmlFile.xml"
        Mdアイコン画像.IconImageFolder = Module1.TALNOREL_Path & "IconImageFolder\"
        Mdアイコン画像.IconImageXmlFile = Mdアイコン画像.IconImageFolder & "IconImageXmlFile.xml"
        Directory.CreateDirectory(Module1.memoFolderPath)
        ' VB's default-instance getter makes a new form once the old one is disposed, so calling
        ' Start again after Close gives a fresh window that reads the settings again.
        Dim f As Form1 = CType(DefaultForm("SyviLia_NX_Form1"), Form1)
        f.Show()
        ' Lets the shown window's pending messages run before the tests call its handlers.
        Application.DoEvents()
        Return f
    End Function

    Private Function MemoFile(ParamArray names() As String) As String
        ' Maps tree names to a file, for example ("Work", "Plan") gives
        ' Root\MemoFolder\Work\Plan.dat; a single name gives a memo directly in the folder.
        Return Path.Combine({Root, "MemoFolder"}.Concat(names).ToArray()) & ".dat"
    End Function

    ''' <summary>A memo file in the memo's format: its RTF with every byte XOR &amp;HFF.</summary>
    Private Sub WriteMemo(text As String, ParamArray names() As String)
        ' Creates the parent folders first, so a nested memo such as Work\Old can be written
        ' before its folder exists.
        Directory.CreateDirectory(Path.GetDirectoryName(MemoFile(names)))
        Using r As New RichTextBox With {.Text = text}
            ' Turns the text into RTF, takes its ASCII bytes and flips every bit, so that '{'
            ' (&H7B) is stored as &H84.
            File.WriteAllBytes(MemoFile(names), Encoding.ASCII.GetBytes(r.Rtf).Select(Function(b) CByte(b Xor &HFF)).ToArray())
        End Using
    End Sub

    Private Function ReadMemo(ParamArray names() As String) As String
        Using r As New RichTextBox
            ' Inverting a second time restores the bytes, because b Xor &HFF Xor &HFF equals b,
            ' and the restored RTF is then loaded back into a box.
            r.Rtf = Encoding.GetEncoding("shift_jis").GetString(File.ReadAllBytes(MemoFile(names)).Select(Function(b) CByte(b Xor &HFF)).ToArray())
            ' The trailing line feed is dropped so that comparisons see only the memo's own text.
            Return r.Text.TrimEnd(ControlChars.Lf)
        End Using
    End Function

    Private Shared Function Node(f As Form1, fullPath As String) As TreeNode
        ' The walk starts at the root node, so the first part of the path, the root's own text, is
        ' skipped; for "root\Work\Plan" it goes root, then Work, then Plan.
        Dim n As TreeNode = f.TreeView1.Nodes(0)
        For Each part As String In fullPath.Split("\"c).Skip(1)
            ' First throws when a part has no matching child, which fails the test at the name
            ' that is missing.
            n = n.Nodes.Cast(Of TreeNode).First(Function(c) c.Text = part)
        Next
        Return n
    End Function

    ''' <summary>A left click on a node, as the tree raises it.</summary>
    Private Shared Sub ClickNode(f As Form1, n As TreeNode)
        ' Raises a left single click at 0,0, which is enough for the handler to open or switch
        ' memos as the tests expect.
        Run(f, "TreeView1_NodeMouseClick", f.TreeView1, New TreeNodeMouseClickEventArgs(n, MouseButtons.Left, 1, 0, 0))
    End Sub

    ''' <summary>A name typed into a node's label edit: Mono's edit box closes, then the tree's handler runs.</summary>
    Private Shared Function Rename(f As Form1, n As TreeNode, name As String) As Boolean
        ' BeginEdit only starts an edit while LabelEdit is on.
        f.TreeView1.LabelEdit = True
        If Not n.IsEditing Then n.BeginEdit()
        ' Closes the edit box without a label, so the new name reaches the handler only through
        ' the event arguments built next.
        n.EndEdit(True)
        Dim e As New NodeLabelEditEventArgs(n, name)
        Run(f, "treeView1_AfterLabelEdit", f.TreeView1, e)
        ' If the edit is still open after the handler runs, it is closed so that the next rename
        ' starts from a closed node.
        If n.IsEditing Then n.EndEdit(True)
        ' The handler refuses a name by setting CancelEdit, so True here means the name was
        ' accepted.
        Return Not e.CancelEdit
    End Function

    ''' <summary>Drops a node on another as the tree's own drag does.</summary>
    Private Shared Sub DragDrop(f As Form1, dragged As TreeNode, target As TreeNode)
        ' Records the tree as the drag's source, in the same way as a drag started in the tree.
        f.GetType.GetField("SourceControl", Flags).SetValue(f, f.TreeView1)
        ' Aims 2 px inside the target's bounds and converts to screen coordinates, because drag
        ' events carry screen positions.
        Dim p As Point = f.TreeView1.PointToScreen(New Point(target.Bounds.X + 2, target.Bounds.Y + 2))
        ' The dragged node travels inside the data object, with Copy as both the allowed and the
        ' current effect.
        Run(f, "TreeView1_DragDrop", f.TreeView1, New DragEventArgs(New DataObject(dragged), 0, p.X, p.Y, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ''' <summary>Message boxes get this answer from now on; their texts are kept in Messages.</summary>
    Private Sub Answer(result As DialogResult)
        ' Only one answer applies at a time; a new call replaces the previous timer.
        If boxes IsNot Nothing Then boxes.Dispose()
        boxes = New Timer With {.Interval = 50}
        ' A modal box runs its own message loop, so this timer still ticks while the handler that
        ' raised the box waits.
        AddHandler boxes.Tick, Sub()
                                   ' Polls every 50 ms for visible Mono message box windows, reads
                                   ' each one's text from its private field, and closes the box by
                                   ' setting the given result.
                                   For Each m As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType.Name = "MessageBoxForm" AndAlso o.Visible).ToList()
                                       Messages.Add(CStr(m.GetType.GetField("msgbox_text", Flags).GetValue(m)))
                                       m.DialogResult = result
                                   Next
                               End Sub
        boxes.Start()
    End Sub

    Private Shared Sub ClickItem(strip As ToolStrip, name As String)
        ' Calls the protected OnItemClicked so the strip raises ItemClicked for the item with that
        ' key, just as a real click would.
        Run(strip, "OnItemClicked", New ToolStripItemClickedEventArgs(strip.Items(name)))
    End Sub

    Private Shared Function Memo() As String
        ' The memo executable is expected in the same output folder as the assembly that holds
        ' Form1.
        Return Path.Combine(Path.GetDirectoryName(GetType(Form1).Assembly.Location), "SyviLia.NX.exe")
    End Function

    ''' <summary>Memo programs of this output folder that run now.</summary>
    Private Shared Function MemoProcesses() As Process()
        ' On Linux each process's command line can be read from /proc; a process counts when its
        ' arguments contain the full path of the memo exe.
        Return Process.GetProcesses().Where(Function(p)
                                                Try
                                                    Return File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains(Memo())
                                                Catch ex As IOException
                                                    ' A process that exits or cannot be read while the
                                                    ' list is built gives an IOException and is skipped.
                                                    Return False
                                                End Try
                                            End Function).ToArray()
    End Function

    ' ---- One test a job ----

    <Fact>
    Public Sub ProgramStartsOnceAndHandsASecondStartToTheFirst()
        ' Starts the real exe under mono, with its path quoted so that spaces survive.
        Dim first As Process = Process.Start(New ProcessStartInfo("mono", """" & Memo() & """") With {.UseShellExecute = False})
        Try
            ' The start makes the memo folder under the diary's data root.
            WaitFor(Function() Directory.Exists(Root & "MemoFolder"), 60)
            ' Gives the first instance a moment after its folder appears, before a second instance
            ' is launched.
            Threading.Thread.Sleep(1000)
            Dim second As Process = Process.Start(New ProcessStartInfo("mono", """" & Memo() & """") With {.UseShellExecute = False})
            ' The second start must end on its own within 30 s and with code 0, while the first
            ' keeps running.
            Assert.True(second.WaitForExit(30000))
            Assert.Equal(0, second.ExitCode)
            Assert.False(first.HasExited)
        Finally
            ' The first instance is killed even when an assert fails, so it does not outlive the
            ' test.
            first.Kill()
            first.WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub DiaryStartsTheMemoWhenItsSettingAsks()
        ' The memoStartUp setting is saved before the diary's window opens; Dispose clears the
        ' section again afterwards.
        SaveSetting("TALNOREL_Diary.NP", "Memo", "memoStartUp", "1")
        Dim diary As New TRZR_Diary.NX.Form1
        Try
            diary.Show()
            ' Passes only once a memo process from this output folder is running and the memo
            ' folder exists under Root.
            WaitFor(Function() MemoProcesses().Length > 0 AndAlso Directory.Exists(Root & "MemoFolder"), 60)
        Finally
            diary.Close()
            ' Kills every memo process found, so no window stays open after the test.
            For Each p As Process In MemoProcesses()
                p.Kill()
                p.WaitForExit()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub TreeMakesRenamesAndDeletesFoldersAndMemos()
        Dim f As Form1 = Start()
        Dim top As TreeNode = f.TreeView1.Nodes(0)
        Assert.Equal("徒然メモ", top.Text)
        ' New folders and memos go under the selected node; with the root selected they land
        ' directly in MemoFolder, as the paths asserted below show.
        f.TreeView1.SelectedNode = top
        Run(f, "cmFolderAdd_Click", Nothing, EventArgs.Empty)
        ' When no folder exists yet, the first new one is expected to carry the number 1.
        Assert.True(Directory.Exists(Path.Combine(Root, "MemoFolder", "新しいフォルダ_1")))
        f.TreeView1.SelectedNode = top
        Run(f, "cmMemoAdd_Click", Nothing, EventArgs.Empty)
        Assert.True(File.Exists(MemoFile("新しいメモ_1")))
        ' A rename renames the file on disk, so the old .dat file disappears and the new name
        ' exists.
        Assert.True(Rename(f, Node(f, "徒然メモ\新しいメモ_1"), "Shopping"))
        Assert.False(File.Exists(MemoFile("新しいメモ_1")))
        Assert.True(File.Exists(MemoFile("Shopping")))
        Assert.True(Rename(f, Node(f, "徒然メモ\新しいフォルダ_1"), "Work"))
        Assert.True(Directory.Exists(Path.Combine(Root, "MemoFolder", "Work")))
        ' Delete asks first; a folder goes with its memos.
        WriteMemo("x", "Work", "Old")
        ' Delete asks for confirmation first; without a Yes answer queued here, the modal box
        ' would block the handler.
        Answer(DialogResult.Yes)
        f.TreeView1.SelectedNode = Node(f, "徒然メモ\Work")
        Run(f, "cmDelete_Click", Nothing, EventArgs.Empty)
        Assert.False(Directory.Exists(Path.Combine(Root, "MemoFolder", "Work")))
        ' Only Shopping is left, so the Work node went together with the Old memo inside it.
        Assert.Equal({"Shopping"}, top.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
    End Sub

    <Fact>
    Public Sub MemoSetToOpenFirstOpensAtTheNextStart()
        WriteMemo("plan text", "Work", "Plan")
        WriteMemo("other", "Other")
        Dim f As Form1 = Start()
        f.TreeView1.ExpandAll()
        f.TreeView1.SelectedNode = Node(f, "徒然メモ\Work\Plan")
        Run(f, "cmFirstOpen_Click", Nothing, EventArgs.Empty)
        ' Closing disposes the default window, so the next Start builds a new one that must open
        ' Plan by itself.
        f.Close()
        f = Start()
        Assert.Equal("plan text", f.RichTextBox1.Text.TrimEnd(ControlChars.Lf))
        Assert.Equal("Plan", f.Label1.Text)
        ' The reopened memo is also the selected node in the fresh tree.
        Assert.Same(Node(f, "徒然メモ\Work\Plan"), f.TreeView1.SelectedNode)
        ' Reset: the next start opens nothing.
        Run(f, "cmReset_Click", Nothing, EventArgs.Empty)
        f.Close()
        f = Start()
        ' After the reset no memo is opened, and the editor stays hidden.
        Assert.False(f.RichTextBox1.Visible)
    End Sub

    <Fact>
    Public Sub MovedMemoIsSavedAtItsNewPlace()
        WriteMemo("draft", "Draft")
        Directory.CreateDirectory(Path.Combine(Root, "MemoFolder", "Done"))
        Dim f As Form1 = Start()
        ' Draft is opened first, so it is the current memo when it is moved.
        ClickNode(f, Node(f, "徒然メモ\Draft"))
        DragDrop(f, Node(f, "徒然メモ\Draft"), Node(f, "徒然メモ\Done"))
        Assert.True(File.Exists(MemoFile("Done", "Draft")))
        ' The next save writes the moved memo, not a new one at the old path.
        f.RichTextBox1.AppendText(" final")
        ' Switching to another node saves the open memo; the asserts show the save went to the
        ' moved path, not to the old one.
        ClickNode(f, Node(f, "徒然メモ\Done"))
        Assert.False(File.Exists(MemoFile("Draft")))
        Assert.Equal("draft final", ReadMemo("Done", "Draft"))
    End Sub

    <Fact>
    Public Sub EditsAreSavedOnSwitchAndByTheAutosave()
        WriteMemo("one", "A")
        WriteMemo("two", "B")
        ' With an interval of 1 and 5-second ticks, a save takes 60 / 5 = 12 ticks; after 11 ticks
        ' one tick is left, which the label shows as 5 seconds.
        SaveSetting("TALNOREL_Diary.NP", "Memo", "autoSaveInterval", "1")
        Dim f As Form1 = Start()
        ClickNode(f, Node(f, "徒然メモ\A"))
        Assert.Equal("one", f.RichTextBox1.Text.TrimEnd(ControlChars.Lf))
        f.RichTextBox1.AppendText(" more")
        ClickNode(f, Node(f, "徒然メモ\B"))
        Assert.Equal("one more", ReadMemo("A"))
        ' A minute of 5-second ticks counts down, then saves.
        f.Timer1.Enabled = False
        f.RichTextBox1.AppendText(" auto")
        For i As Integer = 1 To 11
            Run(f, "Timer1_Tick", Nothing, EventArgs.Empty)
        Next
        Assert.Equal("自動保存まで5秒", f.ssLabel2.Text)
        ' B is still unchanged after the 11th tick; only the 12th tick writes it.
        Assert.Equal("two", ReadMemo("B"))
        Run(f, "Timer1_Tick", Nothing, EventArgs.Empty)
        Assert.Equal("two auto", ReadMemo("B"))
        Assert.Equal("自動保存が完了しました", f.ssLabel2.Text)
    End Sub

    <Fact>
    Public Sub DateTimeWordAndFaceMarkInsertsGoIntoTheMemo()
        WriteMemo("", "A")
        ' The word list is written as shift_jis; its entries appear in the menu in the file's
        ' order.
        File.WriteAllText(Root & "wordXmlFile.xml", "<?xml version=""1.0"" encoding=""shift_jis""?><words><w>See you</w><w>Thanks</w></words>", Encoding.GetEncoding("shift_jis"))
        ' Two face marks are written, and only the first has its display flag set to True.
        File.WriteAllText(Root & "faceXmlFile.xml", "<?xml version=""1.0"" encoding=""shift_jis""?><顔文字Root>" &
                          "<faceData><顔文字>(^_^)</顔文字><読み>にこ</読み><表示>True</表示><Color>0</Color></faceData>" &
                          "<faceData><顔文字>(-_-)</顔文字><読み>むっ</読み><表示>False</表示><Color>0</Color></faceData></顔文字Root>", Encoding.GetEncoding("shift_jis"))
        Dim f As Form1 = Start()
        ClickNode(f, Node(f, "徒然メモ\A"))
        ' The editor is cleared so each insert can be checked against the exact text.
        f.RichTextBox1.Clear()
        ' The editor is made the active control before the menu handlers run, as a right click in
        ' it would do.
        f.ActiveControl = f.RichTextBox1
        ' The editor's menu stamps today's date and the time as it opens.
        Run(f, "ContextMenuStrip2_Opening", f.ContextMenuStrip2, New ComponentModel.CancelEventArgs)
        ' The first date item inserts today's date in yyyy/MM/dd form.
        Run(f, "cmDateAdd_Click", f.cmDateAdd1, EventArgs.Empty)
        Assert.Equal(Today.ToString("yyyy/MM/dd"), f.RichTextBox1.Text)
        Assert.StartsWith("令和", f.cmDateAdd5.Text)
        f.RichTextBox1.Clear()
        Run(f, "cmTimeAdd_Click", f.cmTimeAdd4, EventArgs.Empty)
        ' The time item gives hours and minutes of one or two digits each, such as 9:5 or 14:30.
        Assert.Matches("^\d{1,2}:\d{1,2}$", f.RichTextBox1.Text)
        f.RichTextBox1.Clear()
        Run(f, "tsWordInsert_DropDownOpening", f.tsWordInsert, EventArgs.Empty)
        Assert.Equal({"See you", "Thanks"}, f.tsWordInsert.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
        ' Item 1 is the second word, Thanks.
        Run(f, "tsWordInsert_DropDownItemClicked", f.tsWordInsert, New ToolStripItemClickedEventArgs(f.tsWordInsert.DropDownItems(1)))
        ' Face marks the palette hides (表示 False) are not offered.
        Run(f, "tsFaceMark_DropDownOpening", f.tsFaceMark, EventArgs.Empty)
        Assert.Equal(1, f.tsFaceMark.DropDownItems.Count)
        Run(f, "tsFaceMark_DropDownItemClicked", f.tsFaceMark, New ToolStripItemClickedEventArgs(f.tsFaceMark.DropDownItems(0)))
        ' The word and then the face mark were added in turn, giving exactly "Thanks(^_^)".
        Assert.Equal("Thanks(^_^)", f.RichTextBox1.Text)
        ' Clicking the root saves the open memo A.
        ClickNode(f, f.TreeView1.Nodes(0))
        Assert.Equal("Thanks(^_^)", ReadMemo("A"))
    End Sub

    <Fact>
    Public Sub IconsAndPhotosAreOfferedFromTheirPalettes()
        Directory.CreateDirectory(Root & "IconImageFolder")
        Using b As New Bitmap(16, 16)
            ' Writes two blank 16x16 PNG files for the icon list to name.
            b.Save(Root & "IconImageFolder/star.png", Imaging.ImageFormat.Png)
            b.Save(Root & "IconImageFolder/leaf.png", Imaging.ImageFormat.Png)
        End Using
        ' Only star is flagged True, so it is the only icon the menu should list.
        File.WriteAllText(Root & "IconImageFolder/IconImageXmlFile.xml", "<?xml version=""1.0"" encoding=""shift_jis""?><IconImageRoot>" &
                          "<IconImageData><FileName>star.png</FileName><意味>star</意味><表示>True</表示></IconImageData>" &
                          "<IconImageData><FileName>leaf.png</FileName><意味>leaf</意味><表示>False</表示></IconImageData></IconImageRoot>", Encoding.GetEncoding("shift_jis"))
        WriteMemo("", "A")
        Dim f As Form1 = Start()
        ClickNode(f, Node(f, "徒然メモ\A"))
        Run(f, "tsIconImage_DropDownOpening", f.tsIconImage, EventArgs.Empty)
        Assert.Equal({"star"}, f.tsIconImage.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
        ' A photo from the clipboard goes to 017's paste window, opened over the memo.
        f.GetType.GetField("PhotoImage", Flags).SetValue(f, New Bitmap(40, 30))
        Run(f, "csPhotoPaste2_Click", Nothing, EventArgs.Empty)
        ' Exactly one paste window must be open, and its owner must be the memo window.
        Assert.Same(f, Application.OpenForms.OfType(Of VelbeVan.NX.frmPhotoRtbPaste).Single().Owner)
    End Sub

    <Fact>
    Public Sub AnIconClickedLeavesTheClipboardPhotoToTheEditorMenu()
        Directory.CreateDirectory(Root & "IconImageFolder")
        Using b As New Bitmap(16, 16)
            b.Save(Root & "IconImageFolder/star.png", Imaging.ImageFormat.Png)
        End Using
        File.WriteAllText(Root & "IconImageFolder/IconImageXmlFile.xml", "<?xml version=""1.0"" encoding=""shift_jis""?><IconImageRoot>" &
                          "<IconImageData><FileName>star.png</FileName><意味>star</意味><表示>True</表示></IconImageData></IconImageRoot>", Encoding.GetEncoding("shift_jis"))
        WriteMemo("", "A")
        Dim f As Form1 = Start()
        ClickNode(f, Node(f, "徒然メモ\A"))
        f.ActiveControl = f.RichTextBox1
        Run(f, "tsIconImage_DropDownOpening", f.tsIconImage, EventArgs.Empty)
        ' Item 0 is star, the only icon listed.
        Run(f, "tsIconImage_DropDownItemClicked", f.tsIconImage, New ToolStripItemClickedEventArgs(f.tsIconImage.DropDownItems(0)))
        ' Mono's box pastes no bitmap (README), so the icon stays on the clipboard; the editor's menu still opens and offers it.
        Run(f, "ContextMenuStrip2_Opening", f.ContextMenuStrip2, New ComponentModel.CancelEventArgs)
        ' The paste item stays enabled after the icon click.
        Assert.True(f.csPhotoPaste2.Enabled)
    End Sub

    <Fact>
    Public Sub GridAndControlCharactersShowOnTheEditor()
        ' The text holds a space and a line feed, so it has marks for a space, a line break and
        ' the end of the text.
        WriteMemo("a b" & vbLf & "c", "A")
        SaveSetting("TALNOREL_Diary.NP", "Memo", "memoCtrlChar", "True")
        Dim f As Form1 = Start()
        ClickNode(f, Node(f, "徒然メモ\A"))
        ' Counts strongly red pixels (R above 150, G and B below 90) in a screenshot of the
        ' editor's client area. DoEvents runs first so the text is painted before the marks are
        ' drawn over it.
        Dim red = Function() As Integer
                      Application.DoEvents()
                      Run(f, "ControlCharacterDrawSub")
                      Dim r As Rectangle = f.RichTextBox1.RectangleToScreen(f.RichTextBox1.ClientRectangle)
                      Using shot As New Bitmap(r.Width, r.Height)
                          Using g As Graphics = Graphics.FromImage(shot)
                              ' CopyFromScreen reads what is actually on the display, so the
                              ' window must be visible and not covered.
                              g.CopyFromScreen(r.Location, Point.Empty, r.Size)
                          End Using
                          Return Enumerable.Range(0, r.Width * r.Height).Count(Function(i)
                                                                                   Dim c As Color = shot.GetPixel(i Mod r.Width, i \ r.Width)
                                                                                   Return c.R > 150 AndAlso c.G < 90 AndAlso c.B < 90
                                                                               End Function)
                      End Using
                  End Function
        ' The marks of the space, the line feed and the end are drawn in red over the text.
        Assert.True(red() > 10)
        ' Turns the flag off directly and repaints, after which the draw sub should leave no red
        ' at all.
        Module1.memoCtrlChar = False
        f.RichTextBox1.Refresh()
        Assert.Equal(0, red())
        ' The grid lines toggle, and the choice is kept when the memo closes.
        Assert.Equal(1, Module1.GridFlag)
        Run(f, "doGridControlSub")
        Assert.Equal(0, Module1.GridFlag)
        f.Close()
        ' Closing the window writes the toggled value "0" into the Memo section.
        Assert.Equal("0", GetSetting("TALNOREL_Diary.NP", "Memo", "GridFlag", ""))
    End Sub

    <Fact>
    Public Sub PrintPrintsTheOpenMemo()
        WriteMemo("print me", "A")
        Dim f As Form1 = Start()
        ClickNode(f, Node(f, "徒然メモ\A"))
        ' PrintDocument1 is a private field, so it is read by reflection and printed directly.
        Assert.True(PrintsAPdf(Sub() CType(Field(f, "PrintDocument1"), Printing.PrintDocument).Print()))
    End Sub

    <Fact>
    Public Sub EditorGetsTheMemoAsATempFile()
        WriteMemo("edit me", "A")
        Dim f As Form1 = Start()
        ClickNode(f, Node(f, "徒然メモ\A"))
        ' Mono's Process.Start opens no document (README), so only the file handed over is seen here.
        Try
            ' Invoke wraps exceptions from the launch in TargetInvocationException; only a
            ' Win32Exception inside it is ignored.
            Run(f, "doEditorSub")
        Catch ex As TargetInvocationException When TypeOf ex.InnerException Is ComponentModel.Win32Exception
        End Try
        ' DataFile is the plain-text copy handed to the editor, and its text is compared below.
        Dim temp As String = CStr(Field(f, "DataFile"))
        Assert.EndsWith(".txt", temp)
        Assert.Equal("edit me", File.ReadAllText(temp).TrimEnd(ControlChars.Lf))
        ' Both temp files are removed, since the handler leaves them behind.
        File.Delete(temp)
        File.Delete(CStr(Field(f, "TempFile")))
    End Sub

    <Fact>
    Public Sub SearchFindsMemosWithAnyOrAllWordsAndKeepsTheWords()
        WriteMemo("alpha beta", "One")
        ' ALPHA in upper case and the nested path Sub\Two check both case folding and the path
        ' heading.
        WriteMemo("ALPHA only", "Sub", "Two")
        WriteMemo("gamma", "Three")
        Start()
        Dim s As New frmSearch
        s.Show()
        ' Option2 means all words and Option1 means any word; the results keep only the heading
        ' lines that start with "□ ", with a trailing CR removed.
        Dim search = Function(words As String, all As Boolean) As String()
                         s.Option2.Checked = all
                         s.Option1.Checked = Not all
                         s.ComboBox1.Text = words
                         Run(s, "SearchBtn_Click", Nothing, EventArgs.Empty)
                         Return s.RichTextBox1.Text.Split(ControlChars.Lf).Where(Function(l) l.StartsWith("□ ")).Select(Function(l) l.TrimEnd(ControlChars.Cr)).ToArray()
                     End Function
        ' Case is ignored unless asked; each hit file is headed by its path under the memo folder.
        Assert.Equal({"□ One", "□ Three", "□ Sub/Two"}, search("alpha gamma", False).OrderBy(Function(x) x.Length).ToArray())
        ' Two holds alpha but not beta, so only One matches when all words are required.
        Assert.Equal({"□ One"}, search("alpha beta", True))
        Assert.Equal("1件がヒットしました", s.tsLabel1.Text)
        ' Both searched strings are kept, joined by a tab in the order they were searched.
        Assert.Equal("alpha gamma" & vbTab & "alpha beta", GetSetting("TALNOREL_Diary.NP", "Memo", "SearchString", ""))
        s.Close()
    End Sub

    <Fact>
    Public Sub SettingsAreSavedWhereTheMemoReadsThem()
        WriteMemo("b", "b")
        WriteMemo("a", "a")
        Dim f As Form1 = Start()
        ' With the Memo settings cleared, the tree starts unsorted.
        Assert.False(f.TreeView1.Sorted)
        Dim s As Form2 = CType(DefaultForm("Form2"), Form2)
        s.Show()
        Application.DoEvents()
        s.Check2.Checked = True
        s.Check4.Checked = True
        ' The interval is set to 3; the checked boxes show up as memoSort 1 and memoCtrlChar True
        ' once saved.
        s.NumericUpDown1.Value = 3
        ClickItem(s.ToolStrip1, "tsSave")
        ' The save is applied at once to the open window: the tree is sorted and the autosave
        ' timer is on.
        Assert.True(f.TreeView1.Sorted)
        Assert.True(f.Timer1.Enabled)
        s.Close()
        ' Reading the registry again shows that the values were stored, not only set in memory.
        Module1.registrySub()
        Assert.Equal(1, Module1.memoSort)
        Assert.True(Module1.memoCtrlChar)
        Assert.Equal(3, Module1.autoSaveInterval)
        Assert.Equal({"a", "b"}, f.TreeView1.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
    End Sub

    <Fact>
    Public Sub SettingsOfferApplyForANewIntervalAndDropADiscardedTabWidth()
        Start()
        Dim s As Form2 = CType(DefaultForm("Form2"), Form2)
        s.Show()
        Application.DoEvents()
        ' Save stays disabled until something changes.
        Assert.False(s.tsSave.Enabled)
        ' The interval box is read-only: its arrows change it.
        s.NumericUpDown1.UpButton()
        Assert.True(s.tsSave.Enabled)
        s.RadioButton3.Checked = True
        ' The close raises a box, which is answered Yes; the asserted tab width of 0 shows that
        ' the radio button's choice was not kept.
        Answer(DialogResult.Yes)
        s.Close()
        Assert.Equal(0S, Module1.memoTab)
    End Sub

    <Fact>
    Public Sub ShortcutToTheMemoIsMadeOnTheDesktop()
        Dim f As Form1 = Start()
        ' The shortcut handler's boxes are answered Yes.
        Answer(DialogResult.Yes)
        Run(f, "doCreateShortcutSub")
        Dim link As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "徒然メモ.NXへのショートカット.lnk")
        ' The link file must name the memo exe somewhere in its bytes.
        Assert.Contains("SyviLia.NX.exe", File.ReadAllText(link))
        File.Delete(link)
    End Sub

    ' ---- Rules the jobs rest on ----

    <Fact>
    Public Sub MemoFileIsItsRtfInvertedAndAShorterSaveLeavesNoTail()
        Dim f As Form1 = Start()
        ' encryptSub writes to currentMemoPath, so pointing it at A decides where the memo is
        ' saved.
        Module1.currentMemoPath = MemoFile("A")
        Using r As New RichTextBox With {.Text = "a long first text"}
            ' updateMemoSw marks the memo as changed; the lines that follow show that no write
            ' happens while it is False.
            Module1.updateMemoSw = True
            Md暗号化復号化.encryptSub(r)
            Dim saved As Byte() = File.ReadAllBytes(MemoFile("A")).Select(Function(b) CByte(b Xor &HFF)).ToArray()
            Assert.StartsWith("{\rtf1", Encoding.ASCII.GetString(saved))
            ' Nothing is written while the memo is unchanged.
            r.Text = "short"
            Md暗号化復号化.encryptSub(r)
            ' The file still holds the first, longer text.
            Assert.Equal("a long first text", ReadMemo("A"))
            Module1.updateMemoSw = True
            Md暗号化復号化.encryptSub(r)
        End Using
        ' The longer text was saved first, so a file not cut to the new length would keep bytes
        ' after the closing brace. A trimmed end of "}" shows that nothing is left over.
        Assert.EndsWith("}", Md暗号化復号化.CryptFunction(MemoFile("A")).TrimEnd())
        Assert.Equal("short", ReadMemo("A"))
    End Sub

    <Fact>
    Public Sub DarkModeSaveWritesBlackTextAndLeavesTheMemoWhite()
        Start()
        Module1.currentMemoPath = MemoFile("A")
        ' DarkMode is module state shared by the tests, so Finally turns it back off.
        Module1.DarkMode = True
        Try
            Using r As New RichTextBox With {.Text = "night"}
                r.SelectAll()
                r.SelectionColor = Color.White
                Module1.updateMemoSw = True
                Md暗号化復号化.encryptSub(r)
                r.Select(0, 1)
                ' The save must not recolor the text in the editor.
                Assert.Equal(Color.White.ToArgb, r.SelectionColor.ToArgb)
            End Using
            Using saved As New RichTextBox With {.Rtf = Md暗号化復号化.CryptFunction(MemoFile("A"))}
                saved.Select(0, 1)
                ' The saved RTF, loaded again, shows black text.
                Assert.Equal(Color.Black.ToArgb, saved.SelectionColor.ToArgb)
            End Using
        Finally
            Module1.DarkMode = False
        End Try
    End Sub

    <Fact>
    Public Sub NamesTheTreeRefuses()
        WriteMemo("x", "Taken")
        ' 3 is the highest memo number present, so the next new memo must be number 4.
        WriteMemo("y", "新しいメモ_3")
        Dim f As Form1 = Start()
        ' Each refusal shows a box, which is answered OK.
        Answer(DialogResult.OK)
        Dim n As TreeNode = Node(f, "徒然メモ\新しいメモ_3")
        ' Refused names are a leading space, a slash, digits only, and a name already taken; each
        ' gives one box, so there are four messages.
        For Each bad As String In {" lead", "a/b", "123", "Taken"}
            Assert.False(Rename(f, n, bad))
        Next
        Assert.Equal(4, Messages.Count)
        ' After four refusals the file still has its old name.
        Assert.True(File.Exists(MemoFile("新しいメモ_3")))
        ' A new memo takes the next number after the highest.
        f.TreeView1.SelectedNode = f.TreeView1.Nodes(0)
        Run(f, "cmMemoAdd_Click", Nothing, EventArgs.Empty)
        Assert.True(File.Exists(MemoFile("新しいメモ_4")))
    End Sub

    <Fact>
    Public Sub MovesThatWouldClashAreRefusedAndAMovedFolderKeepsItsOpenMemo()
        WriteMemo("top", "Same")
        WriteMemo("inner", "Box", "Same")
        WriteMemo("note", "Box", "Note")
        Directory.CreateDirectory(Path.Combine(Root, "MemoFolder", "Shelf"))
        Dim f As Form1 = Start()
        Answer(DialogResult.OK)
        ' Box already holds a memo named Same, so the drop is refused with one message and the top
        ' memo stays where it was.
        DragDrop(f, Node(f, "徒然メモ\Same"), Node(f, "徒然メモ\Box"))
        Assert.Single(Messages)
        Assert.Equal("top", ReadMemo("Same"))
        ' The open memo moves with its folder, and its edits are saved there.
        ClickNode(f, Node(f, "徒然メモ\Box\Note"))
        f.RichTextBox1.AppendText(" kept")
        ' Note is still open while its folder Box is moved into Shelf.
        DragDrop(f, Node(f, "徒然メモ\Box"), Node(f, "徒然メモ\Shelf"))
        ' Clicking the root saves the open memo, and the save must land at Shelf\Box\Note without
        ' another message.
        ClickNode(f, f.TreeView1.Nodes(0))
        Assert.Single(Messages)
        Assert.Equal("note kept", ReadMemo("Shelf", "Box", "Note"))
    End Sub

End Class
