' Tests of part 001 (the phrase notebook), opened from the diary's Tools menu as a user does, on sheets
' each test makes in its own temp folder. The notebook shows itself modally from its constructor, so
' timers act on the open windows and answer their message boxes.
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Text
Imports WelroZo.NX

Public Class Part001Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own folder under the temp path; xUnit makes a new instance of the class
    ''' for each test, so no two tests share sheets. The trailing separator lets the paths below be
    ''' built by plain concatenation, and Dispose deletes the folder with everything in it.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "p001_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    ''' <summary>
    ''' Categories are subfolders of this folder, and sheets are subfolders named "sheet_" plus the
    ''' sheet's name, as Sheet builds them.
    ''' </summary>
    Private ReadOnly Phrases As String = Root & "MyPhraseFolderNP"
    ''' <summary>
    ''' These flags reach private and shared members too, so Member, Invoke and the calls into
    ''' WinForms internals can find protected and non-public code.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic
    ''' <summary>
    ''' SheetInfo.txt is written and read back in Shift_JIS, so its text is compared byte for byte
    ''' as the notebook stores it.
    ''' </summary>
    Private Shared ReadOnly SJis As Encoding = Encoding.GetEncoding("shift_jis")
    ''' <summary>
    ''' Message box texts are collected here in the order they appear while the notebook is open,
    ''' and tests compare the whole list, so an extra or missing box fails them.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Points the diary's startup path at this test's folder and resets the notebook's settings
    ''' key, so each test starts without an earlier search history, first sheet or editor type.
    ''' </summary>
    Public Sub New()
        TRZR_Diary.NX.Form1.StartUpSettingSub()
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        ' DeleteSetting raises an error when the key does not exist, so it is called only when a
        ' value is found.
        If GetSetting("WelroZo.NP", "frmShortCutGuide", "Open", "") <> "" Then DeleteSetting("WelroZo.NP")
        ' Saving a value also makes sure the key exists, which the unconditional DeleteSetting in
        ' Dispose needs.
        SaveSetting("WelroZo.NP", "frmShortCutGuide", "Open", "True")
        ' Clearing the clipboard means the cut-and-paste test sees only its own text.
        Clipboard.Clear()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The key exists because the constructor always saved a value under it.
        DeleteSetting("WelroZo.NP")
        Directory.Delete(Root, True)
    End Sub

    ' ---- Helpers ----

    ''' <summary>A sheet folder whose areas (number, text, number, text...) are saved as the notebook saves them.</summary>
    Private Function Sheet(category As String, name As String, ParamArray areas() As String) As String
        ' Areas come as pairs of number and text. For example, Sheet("季節", "春", "000", "春暖の候")
        ' writes ...\季節\sheet_春\000.rtf. With no areas, only the empty folder is made. An odd
        ' count fails at areas(i + 1).
        Dim folder As String = Path.Combine(Phrases, category, "sheet_" & name)
        Directory.CreateDirectory(folder)
        For i As Integer = 0 To areas.Length - 1 Step 2
            ' The file is saved through a RichTextBox, so it is RTF just as the notebook writes
            ' it.
            Using box As New RichTextBox With {.Text = areas(i + 1)}
                box.SaveFile(Path.Combine(folder, areas(i) & ".rtf"))
            End Using
        Next
        Return folder
    End Function

    Private Shared Function AreaText(file As String) As String
        Using box As New RichTextBox
            box.LoadFile(file)
            ' The loaded text goes through Kept, so line breaks added on load do not affect
            ' comparisons.
            Return Kept(box.Text)
        End Using
    End Function

    ''' <summary>An area's text as Mono keeps it: its reader adds a line break at every load (README), so runs of breaks count as one and none at the end.</summary>
    Private Shared Function Kept(text As String) As String
        ' Example: "春暖の候\n\n" becomes "春暖の候", and "一\n\n二" becomes "一\n二". Only LF is folded; CR
        ' characters stay as they are.
        Return RegularExpressions.Regex.Replace(text, "\n+", vbLf).TrimEnd(ChrW(10))
    End Function

    Private Shared Function Member(obj As Object, name As String) As Object
        Dim f As FieldInfo = obj.GetType.GetField(name, Flags)
        ' A field with the name is tried first, then a property. A name that is neither gives
        ' Nothing from GetProperty, so the call fails with NullReferenceException.
        Return If(f IsNot Nothing, f.GetValue(obj), obj.GetType.GetProperty(name, Flags).GetValue(obj))
    End Function

    Private Shared Function Invoke(obj As Object, name As String, ParamArray args() As Object) As Object
        ' The method is looked up by name alone, so an overloaded name raises
        ' AmbiguousMatchException. Exceptions thrown inside it arrive wrapped in
        ' TargetInvocationException.
        Return obj.GetType.GetMethod(name, Flags).Invoke(obj, args)
    End Function

    ''' <summary>A click on one of the tree's nodes.</summary>
    Private Shared Function Pick(f As WelroZo.NX.Form1, ParamArray names() As String) As TreeNode
        ' Setting SelectedNode raises the tree's selection events as a click would. With no names,
        ' the root node is selected.
        Pick = Node(f, names)
        f.TreeView1.SelectedNode = Pick
    End Function

    Private Shared Function Node(f As WelroZo.NX.Form1, ParamArray names() As String) As TreeNode
        ' The walk starts at the single root node and matches child labels exactly. First throws
        ' when no child matches, so a missing node fails the test.
        Node = f.TreeView1.Nodes(0)
        For Each n As String In names
            Node = Node.Nodes.Cast(Of TreeNode).First(Function(x) x.Text = n)
        Next
    End Function

    ''' <summary>A name typed into the node's label editor and entered (Mono's editor box).</summary>
    Private Shared Sub Rename(f As WelroZo.NX.Form1, nd As TreeNode, name As String)
        ' BeginEdit starts nothing unless label editing is turned on.
        f.TreeView1.LabelEdit = True
        ' A node already being edited is not sent into edit again.
        If Not nd.IsEditing Then nd.BeginEdit()
        ' The name is written straight into the tree's private edit box by reflection. If that
        ' field does not exist, GetValue is called on Nothing and fails.
        CType(GetType(TreeView).GetField("edit_text_box", Flags).GetValue(f.TreeView1), TextBox).Text = name
        ' Passing False commits the edit rather than cancelling it, so the notebook's label-edit
        ' handling sees the new name and can accept or refuse it.
        nd.EndEdit(False)
    End Sub

    ''' <summary>The area menu opened on a box, as a right click opens it (WM_CONTEXTMENU), then item clicked.</summary>
    Private Shared Sub AreaMenu(f As WelroZo.NX.Form1, box As RichTextBox, item As ToolStripMenuItem)
        ' 0x7B is WM_CONTEXTMENU. An lParam of -1 marks a keyboard-invoked menu, so the control
        ' places the menu itself instead of needing mouse coordinates.
        Dim args() As Object = {Message.Create(box.Handle, &H7B, box.Handle, New IntPtr(-1))}
        ' WndProc is protected, so it is called by reflection. This lets the box's own message
        ' handling open its context menu.
        GetType(Control).GetMethod("WndProc", Flags).Invoke(box, args)
        item.PerformClick()
        ' The menu is closed after each click, so the next AreaMenu call starts with no menu open.
        f.ContextMenuStrip2.Close()
    End Sub

    ''' <summary>Runs act on a window of type T once it is shown and ready, then closes it.</summary>
    Private Shared Sub WhenShown(Of T As Form)(ready As Func(Of T, Boolean), act As Action(Of T), errors As List(Of Exception))
        ' The windows are shown modally, and the timer's ticks run inside their message loop every
        ' 100 ms until a ready window is found.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' The newest visible window of type T is chosen, because more
                                   ' than one window of that type may be open.
                                   Dim f As T = Application.OpenForms.OfType(Of T).LastOrDefault(Function(o) o.Visible)
                                   If f Is Nothing OrElse Not ready(f) Then Return
                                   ' The timer is stopped before act runs, so a dialog act opens
                                   ' cannot bring another tick into this handler.
                                   timer.Stop()
                                   Try
                                       act(f)
                                   Catch ex As Exception
                                       ' An exception must not escape the message loop. It is kept
                                       ' here, and the caller rethrows it after the window has
                                       ' closed.
                                       errors.Add(ex)
                                   Finally
                                       ' Closing the window ends its modal loop, so the call that
                                       ' showed it returns. The IsDisposed check covers an act
                                       ' that has already closed the window.
                                       If Not f.IsDisposed Then f.Close()
                                   End Try
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Opens the notebook from the diary's Tools menu (or with a link path) and runs act on it; message
    ''' boxes are answered Yes and their texts go to Messages.
    ''' </summary>
    Private Sub Notebook(act As Action(Of WelroZo.NX.Form1), Optional linkPath As String = Nothing)
        Dim errors As New List(Of Exception)
        ' The notebook counts as ready once its loadSw field is True.
        WhenShown(Of WelroZo.NX.Form1)(Function(f) CBool(Member(f, "loadSw")), act, errors)
        Using guard As New Timer With {.Interval = 100}
            AnswerYes(guard, Messages)
            If linkPath IsNot Nothing Then
                ' This constructor shows the notebook modally, so Dispose runs only after
                ' WhenShown has closed it.
                Call New WelroZo.NX.Form1(linkPath).Dispose()
            Else
                Using diary As New TRZR_Diary.NX.Form1
                    diary.Show()
                    ' The click does not return until the notebook it opens has been closed.
                    diary.MyPhraseMenuItem.PerformClick()
                End Using
            End If
        End Using
        ' Only the first error is rethrown. ExceptionDispatchInfo keeps its original stack trace.
        If errors.Count > 0 Then ExceptionDispatchInfo.Capture(errors(0)).Throw()
    End Sub

    ''' <summary>Opens a window from the notebook's tool strip and runs act on it.</summary>
    Private Shared Sub FromTool(Of T As Form)(f As WelroZo.NX.Form1, item As String, act As Action(Of T))
        Dim errors As New List(Of Exception)
        ' A window that ignores clicks until it is shown (loadSw) is waited for.
        WhenShown(Of T)(Function(w) w.GetType.GetField("loadSw", Flags) Is Nothing OrElse CBool(Member(w, "loadSw")), act, errors)
        ' The watcher is started before the click, so it is already running if the click blocks on
        ' a modal window.
        ClickItem(f, item)
        If errors.Count > 0 Then ExceptionDispatchInfo.Capture(errors(0)).Throw()
    End Sub

    ' ---- Jobs ----

    <Fact>
    Public Sub CategoriesAndSheetsAreMadeRenamedAndDeleted()
        Directory.CreateDirectory(Phrases)
        Notebook(Sub(f)
                     ' Selecting the root makes the category command add a top-level category,
                     ' which gets the default name with the suffix _1.
                     Pick(f)
                     f.cmCatAdd.PerformClick()
                     Assert.True(Directory.Exists(Path.Combine(Phrases, "新しいカテゴリ_1")))
                     Rename(f, Pick(f, "新しいカテゴリ_1"), "季節")
                     f.cmSheetAdd.PerformClick()
                     Assert.True(Directory.Exists(Path.Combine(Phrases, "季節", "sheet_新しいシート_1")))
                     Rename(f, Pick(f, "季節", "新しいシート_1"), "春")
                     Assert.True(Directory.Exists(Path.Combine(Phrases, "季節", "sheet_春")))
                     Pick(f, "季節", "春")
                     f.cmTDelete.PerformClick()
                     Assert.False(Directory.Exists(Path.Combine(Phrases, "季節", "sheet_春")))
                     ' The category stays in the tree with no children left.
                     Assert.Empty(Pick(f, "季節").Nodes)
                 End Sub)
        Assert.Equal({"「春」を削除してもいいですか？"}, Messages)
    End Sub

    <Fact>
    Public Sub ACategoryRenamedOrDeletedWhileItsNewSheetIsOpen_TheSheetSavesInItsNewFolderOrNowhere()
        Sheet("季節", "春")
        Notebook(Sub(f)
                     ' A new sheet is open while its category stays selected, so the category's menu acts on it.
                     Pick(f, "季節")
                     f.cmSheetAdd.PerformClick()
                     ' Node is used instead of Pick, so the new sheet stays open without being
                     ' selected.
                     Rename(f, Node(f, "季節", "新しいシート_1"), "夏")
                     Rename(f, Node(f, "季節"), "四季")
                     WelroZo.NX.mdメイン.RichTextBox1(0).Text = "盛夏の候"
                     ' Switching to another sheet saves the open one. The assert shows it lands in
                     ' the renamed category's folder under the sheet's new name.
                     Pick(f, "四季", "春")
                     Assert.Equal("盛夏の候", AreaText(Path.Combine(Phrases, "四季", "sheet_夏", "000.rtf")))
                     Pick(f, "四季")
                     f.cmSheetAdd.PerformClick()
                     Rename(f, Node(f, "四季", "新しいシート_1"), "秋")
                     WelroZo.NX.mdメイン.RichTextBox1(0).Text = "秋冷の候"
                     ' The category is deleted while a new, typed-into sheet is open. The test
                     ' checks that exactly one confirmation appears and that the folder is gone
                     ' afterwards.
                     f.cmTDelete.PerformClick()
                 End Sub)
        ' Nothing is saved into the deleted folder (Mono ends the notebook on that failure).
        Assert.Equal({"「四季」を削除してもいいですか？" & vbCrLf & "サブカテゴリ・シートも削除されます"}, Messages)
        Assert.False(Directory.Exists(Path.Combine(Phrases, "四季")))
    End Sub

    <Fact>
    Public Sub TheSheetChosenToOpenFirstOpensNextTime_ALinkPathOpensItsSheet()
        Sheet("季節", "春", "000", "春暖の候")
        Sheet("季節", "夏", "000", "盛夏の候")
        Notebook(Sub(f)
                     Pick(f, "季節", "春")
                     ' The chosen sheet's folder path is stored under Startup/phraseOpenKey, as
                     ' checked at 235.
                     f.cmFirstOpen.PerformClick()
                 End Sub)
        Assert.Equal(Phrases & "\季節\sheet_春", GetSetting("WelroZo.NP", "Startup", "phraseOpenKey", ""))
        ' Opened without a link path, the notebook starts on the saved sheet and loads its first
        ' area.
        Notebook(Sub(f)
                     Assert.Equal("春", f.TreeView1.SelectedNode.Text)
                     Assert.Equal("春暖の候", Kept(WelroZo.NX.mdメイン.RichTextBox1(0).Text))
                 End Sub)
        ' A link path wins over the saved first sheet, so 夏 opens instead of 春.
        Notebook(Sub(f) Assert.Equal("盛夏の候", Kept(WelroZo.NX.mdメイン.RichTextBox1(0).Text)), Phrases & "\季節\sheet_夏")
    End Sub

    <Fact>
    Public Sub AreasAreSavedPerPageAndReadBackUnchanged()
        ' Only areas 000 and 003 are given. Area 003 is the fourth box, and 001 and 002 have no
        ' files.
        Dim folder As String = Sheet("季節", "春", "000", "春暖の候" & vbLf, "003", "桜")
        ' This file sets the sheet's area count to four, so four boxes are shown per page.
        File.WriteAllText(Path.Combine(folder, "SheetInfo.txt"), "入力域数/4", SJis)
        Notebook(Sub(f)
                     Pick(f, "季節", "春")
                     Dim boxes = WelroZo.NX.mdメイン.RichTextBox1
                     Assert.Equal(4, boxes.Count(Function(b) b.Visible))
                     Assert.Equal({"春暖の候", "", "", "桜"}, boxes.Take(4).Select(Function(b) Kept(b.Text)))
                     boxes(1).Text = "花冷え"
                     ' OnClick is protected and is invoked by reflection to click the next-page
                     ' picture. Moving pages saves the current page first, so 花冷え reaches 001.rtf.
                     GetType(Control).GetMethod("OnClick", Flags).Invoke(f.PicNext, {EventArgs.Empty})
                     Assert.Equal("3", f.Label10.Text)
                     ' The second page holds areas 004 to 007, none of which exist yet, so all
                     ' four boxes are empty. boxes(0) there is area 4, which is page index 1 times
                     ' 4 areas plus 0.
                     Assert.All(boxes.Take(4), Sub(b) Assert.Equal("", b.Text))
                     boxes(0).Text = "若葉"
                     ' Going back saves 若葉 into 004.rtf and reloads page one, including the 花冷え
                     ' just saved.
                     GetType(Control).GetMethod("OnClick", Flags).Invoke(f.PicBack, {EventArgs.Empty})
                     Assert.Equal({"春暖の候", "花冷え", "", "桜"}, boxes.Take(4).Select(Function(b) Kept(b.Text)))
                 End Sub)
        Assert.Equal("花冷え", AreaText(Path.Combine(folder, "001.rtf")))
        Assert.Equal("若葉", AreaText(Path.Combine(folder, "004.rtf")))
        Assert.Equal("春暖の候", AreaText(Path.Combine(folder, "000.rtf")))
        ' An empty area is not written as a file.
        Assert.False(File.Exists(Path.Combine(folder, "002.rtf")))
    End Sub

    <Fact>
    Public Sub TheAreaMenuCutsPastesUndoesAndMarks()
        Dim folder As String = Sheet("季節", "春", "000", "春暖の候です")
        Notebook(Sub(f)
                     Pick(f, "季節", "春")
                     Dim boxes = WelroZo.NX.mdメイン.RichTextBox1
                     ' Typed again: Mono's undo puts back one character less in a loaded text, which ends with the break its reader adds.
                     boxes(0).Text = "春暖の候です"
                     boxes(0).Select(0, 4)
                     ' The first four characters are cut to the clipboard, leaving "です".
                     AreaMenu(f, boxes(0), f.cmCut)
                     Assert.Equal("です", Kept(boxes(0).Text))
                     AreaMenu(f, boxes(1), f.cmPaste)
                     Assert.Equal("春暖の候", Kept(boxes(1).Text))
                     ' Undo and redo act on box 0's own history even after box 1 was pasted into.
                     AreaMenu(f, boxes(0), f.cmUndo)
                     Assert.Equal("春暖の候です", Kept(boxes(0).Text))
                     AreaMenu(f, boxes(0), f.cmRedo)
                     Assert.Equal("です", Kept(boxes(0).Text))
                     AreaMenu(f, boxes(1), f.cmMark)
                     Assert.True(WelroZo.NX.mdメイン.mLabel1(1).Visible)
                 End Sub)
        ' The areas are saved when the notebook closes.
        Assert.Equal("です", AreaText(Path.Combine(folder, "000.rtf")))
        Assert.Equal("春暖の候", AreaText(Path.Combine(folder, "001.rtf")))
        Assert.Equal("1/1", File.ReadAllText(Path.Combine(folder, "ReaderMark.txt")).Trim())
    End Sub

    <Fact>
    Public Sub TheEditorGetsTheWholeSheetInAreaOrder()
        ' The areas are given out of order. The editor output follows area number order: 000, 001,
        ' then 010.
        Sheet("季節", "春", "010", "三", "000", "一", "001", "二")
        ' The editor type is saved before the notebook opens, so the notebook reads it at start.
        SaveSetting("WelroZo.NP", "Startup", "EditorType", "1")
        Dim written As String = Nothing
        Notebook(Sub(f)
                     Pick(f, "季節", "春")
                     ' Mono opens no document with Process.Start (Win32Exception "Access denied"), once the file is written.
                     Try
                         ' Only TargetInvocationException is caught here, so any other failure
                         ' still fails the test.
                         ClickItem(f, "tsEditor")
                     Catch ex As TargetInvocationException
                     End Try
                     ' The DataFile field holds the path of the file written for the editor.
                     written = CStr(Member(f, "DataFile"))
                 End Sub)
        Assert.EndsWith(".rtf", written)
        Dim text As String = AreaText(written)
        File.Delete(written)
        ' File.Delete does nothing when the file does not exist, so the .tmp removal cannot fail
        ' the test.
        File.Delete(Path.ChangeExtension(written, ".tmp"))
        Assert.Equal("一" & vbLf & "二" & vbLf & "三", text)
    End Sub

    <Fact>
    Public Sub PreviewPrintsTheSheetToThePdfQueue()
        ' The areas are given out of order. The printout lists them by area number.
        Sheet("季節", "春", "001", "桜の便り", "000", "春暖の候")
        Dim printed As String = Nothing, header As String = Nothing
        Assert.True(PrintsAPdf(Sub() Notebook(Sub(f)
                                                  Pick(f, "季節", "春")
                                                  ' The handler is added after the sheet is opened and
                                                  ' records the print box's text and header at each
                                                  ' printed page.
                                                  AddHandler WelroZo.NX.mdメイン.PrintDocument1.PrintPage, Sub(s, e)
                                                                                                          printed = WelroZo.NX.mdメイン.RichTextBoxCls2.Text.Replace(vbCr, "")
                                                                                                          header = WelroZo.NX.mdメイン.RichTextBoxCls2.Header
                                                                                                      End Sub
                                                  FromTool(Of PrintPreviewDialog)(f, "tsPreview", Sub(p)
                                                                                                      Dim bar As ToolBar = p.Controls.OfType(Of ToolBar).First
                                                                                                      Dim button As ToolBarButton = bar.Buttons.Cast(Of ToolBarButton).First(Function(b) Equals(b.Tag, 0))
                                                                                                      ' OnButtonClick is protected, so it is invoked by
                                                                                                      ' reflection as a click on that toolbar button would
                                                                                                      ' be.
                                                                                                      GetType(ToolBar).GetMethod("OnButtonClick", Flags).Invoke(bar, {New ToolBarButtonClickEventArgs(button)})
                                                                                                  End Sub)
                                              End Sub)))
        Assert.Equal("春暖の候" & vbLf & "桜の便り", Kept(printed))
        ' The print header is the sheet's name.
        Assert.Equal("春", header)
    End Sub

    <Fact>
    Public Sub TheListShowsEveryAreaUnderItsNumber()
        ' A file of the sheet's folder whose name is no number is no area.
        File.WriteAllText(Path.Combine(Sheet("季節", "春", "010", "三", "000", "一", "001", "二"), "memo.rtf"), "{\rtf1 memo}")
        Dim lines() As String = Nothing
        Notebook(Sub(f)
                     Pick(f, "季節", "春")
                     ' Splitting on both CR and LF and dropping empty entries makes the check
                     ' ignore line-ending style and blank lines.
                     FromTool(Of frmList)(f, "tsList", Sub(l) lines = l.RichTextBox1.Text.Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries))
                 End Sub)
        ' The list numbers each area one above its file number, so 000 shows as №1 and 010 as №11.
        ' memo.rtf does not appear.
        Assert.Equal({"№1", "一", "№2", "二", "№11", "三"}, lines)
    End Sub

    <Fact>
    Public Sub SearchFindsAnyOrAllWordsAndKeepsTheHistory()
        Sheet("季節", "春", "000", "春暖の候", "001", "桜の便り", "002", "サクラ咲く")
        Sheet("季節", "夏", "003", "盛夏の候、桜")
        Dim results As New List(Of String)
        Notebook(Sub(f) FromTool(Of frmSearch)(f, "tsSearch", Sub(s)
                                                                ' With no results yet, RadioButton2 is set, and the
                                                                ' first search matches any word, giving two hits.
                                                                ' The repeat runs with RadioButton1 and matches all
                                                                ' words, so only 夏#3 holds both. "さくら" finds サクラ咲く
                                                                ' but not 桜. Hit numbers here are the raw area
                                                                ' numbers.
                                                                For Each query In {"桜 盛夏", "桜 盛夏", "さくら"}
                                                                    s.ComboBox1.Text = query
                                                                    s.RadioButton1.Checked = results.Count = 1
                                                                    s.RadioButton2.Checked = Not s.RadioButton1.Checked
                                                                    s.SearchBtn.PerformClick()
                                                                    results.Add(s.tsStatusLabel1.Text & "|" & String.Join("|", s.RichTextBox1.Text.Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)))
                                                                Next
                                                            End Sub))
        Assert.Equal({"2件がヒットしました|■季節/夏#3|盛夏の候、桜|■季節/春#1|桜の便り", "1件がヒットしました|■季節/夏#3|盛夏の候、桜",
                      "1件がヒットしました|■季節/春#2|サクラ咲く"}, results)
        ' The history is tab-separated and newest first, and the repeated query is kept only once.
        Assert.Equal("さくら" & vbTab & "桜 盛夏", GetSetting("WelroZo.NP", "Search", "SearchString", ""))
    End Sub

    <Fact>
    Public Sub SettingsKeepTheEditorTypeFontAndMarkColour()
        Directory.CreateDirectory(Phrases)
        Notebook(Sub(f) FromTool(Of frmTool)(f, "tsSettei", Sub(t)
                                                             t.TextBox2.Text = "12"
                                                             t.Label8.BackColor = Color.Blue
                                                             t.Radio2_1.PerformClick()
                                                             ' The values above take effect only when tsSave is
                                                             ' clicked.
                                                             ClickItem(t, "tsSave")
                                                         End Sub))
        Assert.Equal("1", GetSetting("WelroZo.NP", "Startup", "EditorType", ""))
        Assert.Equal("12", GetSetting("WelroZo.NP", "Startup", "fontSize1", ""))
        ' The colour is stored as its Win32 COLORREF integer. Blue is 0xFF0000 in that BGR order,
        ' which is 16711680.
        Assert.Equal(CStr(ColorTranslator.ToWin32(Color.Blue)), GetSetting("WelroZo.NP", "Startup", "MarkColor", ""))
        ' The shared EditorType is updated as well as the registry value.
        Assert.Equal(1, WelroZo.NX.mdメイン.EditorType)
    End Sub

    ' ---- Rules the jobs rest on ----

    <Fact>
    Public Sub NamesWithALeadingSpaceASlashOnlyDigitsOrTakenAreRefused()
        Sheet("季節", "春")
        Notebook(Sub(f)
                     ' Each bad name makes the check return True and show one message, in this
                     ' order: leading space, slash, all-digit name, then a name already taken.
                     For Each bad In {" 夏", "夏/秋", "2024", "春"}
                         Assert.True(CBool(Invoke(f, "ndNameCheckSub", CShort(2), bad, Phrases & "\季節\sheet_" & bad)))
                     Next
                     ' A new, valid name returns False and shows no message box.
                     Assert.False(CBool(Invoke(f, "ndNameCheckSub", CShort(2), "夏", Phrases & "\季節\sheet_夏")))
                     ' A rename to digits is refused with a fifth message, and the label goes back
                     ' to 春.
                     Rename(f, Pick(f, "季節", "春"), "123")
                     Assert.Equal("春", f.TreeView1.SelectedNode.Text)
                 End Sub)
        Assert.Equal({"名前に誤った文字が含まれています", "名前に不適切な文字が含まれています（\/:*?""<>|）", "数字だけでは名前を構成できません",
                      "同名のシートが存在します。再入力してください", "数字だけでは名前を構成できません"}, Messages)
        Assert.True(Directory.Exists(Path.Combine(Phrases, "季節", "sheet_春")))
    End Sub

    <Fact>
    Public Sub TheAreaCountIsKeptPerSheetAndEveryAreaShowsItsText()
        ' Area 011 is the twelfth area, beyond the default count of ten.
        Dim folder As String = Sheet("季節", "春", "011", "十二番目")
        Notebook(Sub(f)
                     Pick(f, "季節", "春")
                     Assert.Equal(10, WelroZo.NX.mdメイン.AreaCtr)
                     f.OptionItem12.PerformClick()
                     Assert.Equal(12, WelroZo.NX.mdメイン.RichTextBox1.Count(Function(b) b.Visible))
                     Assert.Equal("十二番目", Kept(WelroZo.NX.mdメイン.RichTextBox1(11).Text))
                     ' Text in the added boxes is shown in black.
                     Assert.Equal(Color.Black.ToArgb, WelroZo.NX.mdメイン.RichTextBox1(11).ForeColor.ToArgb)
                 End Sub)
        Assert.Equal("入力域数/12", File.ReadAllText(Path.Combine(folder, "SheetInfo.txt"), SJis))
    End Sub

    <Fact>
    Public Sub ASheetDraggedToAnotherCategoryKeepsItsTextThere_NotIntoItsOwnSubtreeOrBesideItsName()
        Sheet("季節", "春", "000", "春暖の候")
        Sheet("季節", "夏")
        Sheet("行事", "夏")
        ' 旬 is a subcategory of 季節, and 夏 exists under both 季節 and 行事.
        Directory.CreateDirectory(Path.Combine(Phrases, "季節", "旬"))
        Notebook(Sub(f)
                     Pick(f, "季節", "春")
                     Node(f, "季節").Expand()
                     ' The drag handlers are called directly, so the field a drag start would set
                     ' is set here.
                     f.GetType.GetField("SourceControl", Flags).SetValue(f, f.TreeView1)
                     Dim drop = Function(dragged As TreeNode, target As TreeNode, handler As String)
                                    ' DragEventArgs carries screen coordinates, so a point just
                                    ' inside the target node is converted to screen coordinates.
                                    Dim p As Point = f.TreeView1.PointToScreen(New Point(target.Bounds.X + 2, target.Bounds.Y + 2))
                                    Dim e As New DragEventArgs(New DataObject(dragged), 0, p.X, p.Y, DragDropEffects.Copy, DragDropEffects.Copy)
                                    Invoke(f, handler, f.TreeView1, e)
                                    Return e.Effect
                                End Function
                     ' A category cannot be dropped onto its own subcategory.
                     Assert.Equal(DragDropEffects.None, drop(Node(f, "季節"), Node(f, "季節", "旬"), "TreeView1_DragOver"))
                     Assert.Equal(DragDropEffects.Copy, drop(Node(f, "季節"), Node(f, "行事"), "TreeView1_DragOver"))
                     ' Below the last node there is nothing to drop on.
                     Dim below As Point = f.TreeView1.PointToScreen(New Point(2, f.TreeView1.ClientSize.Height - 2))
                     Dim over As New DragEventArgs(New DataObject(Node(f, "季節", "夏")), 0, below.X, below.Y, DragDropEffects.Copy, DragDropEffects.Copy)
                     Invoke(f, "TreeView1_DragOver", f.TreeView1, over)
                     Assert.Equal(DragDropEffects.None, over.Effect)
                     ' 行事 already has a 夏, so this drop is refused with the message checked at
                     ' 439, and 季節\sheet_夏 stays where it was (442).
                     drop(Node(f, "季節", "夏"), Node(f, "行事"), "TreeView1_DragDrop")
                     ' 春 moves: its folder leaves 季節 and the open sheet follows it.
                     drop(Node(f, "季節", "春"), Node(f, "行事"), "TreeView1_DragDrop")
                     ' The sheet stays open where it went: what is typed next is saved there.
                     WelroZo.NX.mdメイン.RichTextBox1(1).Text = "花冷え"
                     ' Selecting another node saves the typed text into the moved folder.
                     Pick(f, "行事")
                 End Sub)
        Assert.Equal({"同名のシートが存在するためここにはドロップできません"}, Messages)
        Assert.False(Directory.Exists(Path.Combine(Phrases, "季節", "sheet_春")))
        Assert.Equal("花冷え", AreaText(Path.Combine(Phrases, "行事", "sheet_春", "001.rtf")))
        Assert.True(Directory.Exists(Path.Combine(Phrases, "季節", "sheet_夏")))
    End Sub

    <Fact>
    Public Sub TheSearchHistoryKeepsTwentyNewestFirstWithoutRepeats()
        Directory.CreateDirectory(Phrases)
        ' The history starts full, with twenty entries w1 to w20.
        SaveSetting("WelroZo.NP", "Search", "SearchString", String.Join(vbTab, Enumerable.Range(1, 20).Select(Function(i) "w" & i)))
        Notebook(Sub(f) FromTool(Of frmSearch)(f, "tsSearch", Sub(s)
                                                                ' w5 moves to the front, and "new" goes in front of
                                                                ' it. The list is capped at twenty, so w20 drops
                                                                ' off: new, w5, w1 … w19.
                                                                For Each query In {"w5", "new"}
                                                                    s.ComboBox1.Text = query
                                                                    s.SearchBtn.PerformClick()
                                                                Next
                                                            End Sub))
        Dim history = GetSetting("WelroZo.NP", "Search", "SearchString", "").Split(CChar(vbTab))
        Assert.Equal(20, history.Length)
        Assert.Equal({"new", "w5", "w1", "w2"}, history.Take(4))
        Assert.Equal("w19", history.Last)
    End Sub

End Class
