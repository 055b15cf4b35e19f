Imports System.Reflection
Imports System.Xml
Imports PelreNix.NX
Imports TRZR_Diary.NX

' 008's input aids, opened from the diary's ToolStrip3 as a user does. The link editor and the weather
' balloon are modal: a test queues what it does in them (WhenShown) before it clicks their button.
Public Class Part008Tests
    Implements IDisposable

    ''' <summary>
    ''' A fresh GUID folder per test instance. The trailing separator lets tests build paths such as
    ''' Root &amp; "IconImageFolder".
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath, "p008_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    Private Shared ReadOnly SJis As Text.Encoding = Text.Encoding.GetEncoding("shift_jis")
    Private ReadOnly Diary As Form1
    ''' <summary>
    ''' Holds the exception thrown by an action run inside a modal window. Rethrow raises it after
    ''' the modal call has returned.
    ''' </summary>
    Private failure As Exception

    Public Sub New()
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        ' Stored weather units and ranges and the first template from earlier runs are removed.
        ' GetAllSettings is checked first because DeleteSetting throws for a section that does not
        ' exist.
        For Each section As String In {"splWeather", "StrTemplate"}
            If GetAllSettings("TALNOREL_Diary.NP", section) IsNot Nothing Then DeleteSetting("TALNOREL_Diary.NP", section)
        Next
        ' Run before the diary is built, so the start-up settings reflect the path just saved.
        Form1.StartUpSettingSub()
        Diary = New Form1
        Diary.Show()
        ' 12/5/2026 is the day the link file (20261205.txt) and the weather records are kept
        ' under. DoEvents lets the window handle the change before a test starts.
        Diary.DateTimePicker1.Value = #12/5/2026#
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Tool windows a failed test left open are disposed before the diary is closed. ToArray
        ' copies the list first, because disposing a form changes OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot Diary).ToArray()
            f.Dispose()
        Next
        Diary.Close()
        Directory.Delete(Root, True)
    End Sub

    ' ---- helpers ----

    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        ' Invokes a non-public instance method with one argument. The tests use it for protected
        ' On… methods and private handlers.
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    ' A toolbar button clicked as the mouse does: its strip's ItemClicked and its own Click.
    Private Shared Sub ClickItem(item As ToolStripItem)
        Raise(item.Owner, "OnItemClicked", New ToolStripItemClickedEventArgs(item))
        item.PerformClick()
    End Sub

    Private Shared Function OpenTool(Of T As Form)() As T
        ' The tool window opens modelessly. A few passes of the message loop let it be created and
        ' listed in OpenForms. Single fails when none is open or when a second one of the type is
        ' open.
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
        Return Application.OpenForms.OfType(Of T).Single()
    End Function

    ' Runs act on the window of that type once it shows (modal windows), from the UI loop.
    Private Sub WhenShown(Of T As Form)(typeName As String, act As Action(Of T))
        ' Polls every 200 ms. Matching by type name lets a test wait for forms it has no type for,
        ' such as "MessageBoxForm".
        Dim tm As New Timer With {.Interval = 200}
        AddHandler tm.Tick, Sub()
                                Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.GetType().Name = typeName AndAlso x.Visible)
                                If f Is Nothing Then Return
                                ' The timer is disposed at the first match, so act runs once.
                                tm.Dispose()
                                ' BeginInvoke queues act on the form's message loop after this
                                ' tick returns. The act must close the window itself, for example
                                ' with TsSave, TsClose or OkBtn.
                                f.BeginInvoke(Sub()
                                                  Try
                                                      act(CType(f, T))
                                                  Catch ex As Exception
                                                      failure = ex
                                                      ' Disposing the form on failure lets the modal call
                                                      ' that opened it return, so the test can reach
                                                      ' Rethrow.
                                                      f.Dispose()
                                                  End Try
                                              End Sub)
                            End Sub
        tm.Start()
    End Sub

    Private Sub Rethrow()
        If failure IsNot Nothing Then Throw New Exception("step failed", failure)
    End Sub

    ' Icons written as a user's palette holds them: images in the folder, listed in its Shift_JIS XML.
    Private Function MakeIcons(ParamArray nameColourShown() As Object) As String
        ' The folder path ends with a separator so that file names can be appended directly.
        Dim folder As String = Root & "IconImageFolder" & Path.DirectorySeparatorChar
        Directory.CreateDirectory(folder)
        Dim xml As String = "<?xml version='1.0' encoding='shift_jis'?><IconImageRoot>"
        For i As Integer = 0 To nameColourShown.Length - 1 Step 3
            ' Arguments come in threes: name, colour, shown flag. A Nothing colour writes no image
            ' but still lists the entry, as "gone.png" is listed.
            If nameColourShown(i + 1) IsNot Nothing Then IconFile(folder & CStr(nameColourShown(i)), CType(nameColourShown(i + 1), Color), 24)
            ' Each entry's meaning is its name followed by "の意味", and the shown flag's text goes
            ' into 表示. The texts are not escaped.
            xml &= "<IconImageData><FileName>" & CStr(nameColourShown(i)) & "</FileName><意味>" & CStr(nameColourShown(i)) & "の意味</意味><表示>" & CStr(nameColourShown(i + 2)) & "</表示></IconImageData>"
        Next
        File.WriteAllText(folder & "IconImageXmlFile.xml", xml & "</IconImageRoot>", SJis)
        Return folder
    End Function

    Private Shared Sub IconFile(fileName As String, colour As Color, size As Integer)
        Using b As New Bitmap(size, size)
            Using g As Graphics = Graphics.FromImage(b)
                ' A square of size pixels in one colour. The tests use 24 for palette icons, 129
                ' to exceed the limit, and 16 or 32 for dropped files.
                g.Clear(colour)
            End Using
            b.Save(fileName, Imaging.ImageFormat.Png)
        End Using
    End Sub

    Private Shared Function DropOn(target As Control, method As String, ParamArray files() As String) As DragEventArgs
        ' A file-drop payload with all effects allowed and None as the starting effect. The
        ' handler's choice can then be read from the returned Effect.
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Raise(target, method, e)
        Return e
    End Function

    ' ---- icon palette ----

    <Fact>
    Public Sub IconPaletteStartsFromTheShippedFolderAndAClickHandsAnIconToTheDiaryText()
        ' On first use no icon folder exists. Opening the palette creates the folder and its XML
        ' and shows no icons.
        Diary.tsIconImageAdd.PerformClick()
        Dim pal As frmIconImageAdd = OpenTool(Of frmIconImageAdd)()
        Assert.True(File.Exists(Root & "IconImageFolder/IconImageXmlFile.xml"))
        Assert.Equal(0, pal.FlowLayoutPanel1.Controls.Count)
        ' The toolbar button stays checked while the palette is open and is unchecked when it
        ' closes.
        Assert.True(Diary.tsIconImageAdd.Checked)
        pal.Close()
        Assert.False(Diary.tsIconImageAdd.Checked)

        ' An entry whose image is missing is left out; a hidden icon carries the hidden mark.
        MakeIcons("red.png", Color.Red, "True", "gone.png", Nothing, "True", "blue.png", Color.Blue, "False")
        Diary.tsIconImageAdd.PerformClick()
        pal = OpenTool(Of frmIconImageAdd)()
        Dim boxes = pal.FlowLayoutPanel1.Controls
        Assert.Equal(2, boxes.Count)
        ' The shown icon has no background image and the hidden one has one, which is how the mark
        ' appears.
        Assert.Null(boxes(0).BackgroundImage)
        Assert.NotNull(boxes(1).BackgroundImage)
        ' The tooltip is the file name, a line break, then its meaning.
        Assert.Equal("red.png" & vbCrLf & "red.pngの意味", pal.ToolTip1.GetToolTip(boxes(0)))

        ' The click pastes through the clipboard into ActiveCtl; Mono's RichTextBox takes no bitmap,
        ' so the icon stays on the clipboard (Mono hands no image back from it).
        Clipboard.Clear()
        ' Body1 gets focus so that it is the text the click pastes into.
        Diary.Body1.Focus()
        Raise(boxes(0), "OnClick", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.True(Clipboard.ContainsImage())
        pal.Close()
    End Sub

    <Fact>
    Public Sub IconPaletteSavesHiddenDeletedAndDroppedIconsToItsFolderAndXml()
        ' All three icons start shown. yellow.png is 32 pixels and lies outside the palette
        ' folder.
        Dim folder As String = MakeIcons("red.png", Color.Red, "True", "green.png", Color.Green, "True", "blue.png", Color.Blue, "True")
        Dim yellow As String = Path.Combine(Root, "yellow.png")
        IconFile(yellow, Color.Yellow, 32)
        Diary.tsIconImageAdd.PerformClick()
        Dim pal As frmIconImageAdd = OpenTool(Of frmIconImageAdd)()
        Dim boxes = pal.FlowLayoutPanel1.Controls
        Dim red As Control = boxes(0)
        ' A right mouse-up on an icon opens the context menu. csDisplay on red hides it and
        ' csDelete on green removes it. The menu is closed after each use.
        For Each act As String() In {({"0", "csDisplay"}), ({"1", "csDelete"})}
            Raise(boxes(CInt(act(0))), "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
            Raise(pal.ContextMenuStrip1, "OnItemClicked", New ToolStripItemClickedEventArgs(pal.ContextMenuStrip1.Items(act(1))))
            pal.ContextMenuStrip1.Close()
        Next
        ' A file dropped on an icon goes before it.
        Assert.Equal(DragDropEffects.Copy, DropOn(red, "OnDragEnter", yellow).Effect)
        ' The drop copies yellow.png into the folder and places it before red.
        DropOn(red, "OnDragDrop", yellow)
        ' Saving also closes the palette, so the toolbar button is unchecked.
        ClickItem(pal.tsSave)

        Assert.False(Diary.tsIconImageAdd.Checked)
        Dim doc As New XmlDocument
        doc.Load(folder & "IconImageXmlFile.xml")
        ' green is gone, red is now hidden (False), and yellow is first.
        Assert.Equal({"yellow.png|True", "red.png|False", "blue.png|True"},
                     doc.DocumentElement.ChildNodes.Cast(Of XmlElement).Select(Function(x) x("FileName").InnerText & "|" & x("表示").InnerText))
        Assert.Equal("red.pngの意味", doc.DocumentElement.ChildNodes(1)("意味").InnerText)
        ' Ordinal order puts the upper-case "I" before the lower-case names.
        Assert.Equal({"IconImageXmlFile.xml", "blue.png", "red.png", "yellow.png"}, Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal))
    End Sub

    <Fact>
    Public Sub IconDropsRefuseNonImagesImagesOver128PixelsAndNamesThePaletteHolds()
        MakeIcons("red.png", Color.Red, "True")
        Dim other As String = Directory.CreateDirectory(Root & "other").FullName & Path.DirectorySeparatorChar
        ' 129 pixels is just over the 128-pixel limit. The red.png here is only 16 pixels, but its
        ' name is already in the palette.
        IconFile(other & "big.png", Color.Black, 129)
        IconFile(other & "red.png", Color.Black, 16)
        ' note.png has an image extension but holds text.
        File.WriteAllText(other & "note.png", "not an image")
        Diary.tsIconImageAdd.PerformClick()
        Dim pal As frmIconImageAdd = OpenTool(Of frmIconImageAdd)()
        For Each c As String() In {({"big.png", "画像のｻｲｽﾞが大きすぎます(128Pixel以上)"}), ({"red.png", "既に存在する名前のファイルを含んでいます"}),
                                   ({"note.png", "画像ではないデータを含んでいます"})}
            ' Each refused drag leaves the effect None and puts its reason in tsLabel1.
            Assert.Equal(DragDropEffects.None, DropOn(pal.FlowLayoutPanel1, "OnDragEnter", other & c(0)).Effect)
            Assert.Equal(c(1), pal.tsLabel1.Text)
        Next
        ' Text dragged in from another program is no file.
        Dim text As New DragEventArgs(New DataObject(DataFormats.Text, "abc"), 0, 0, 0, DragDropEffects.All, DragDropEffects.None)
        Raise(pal.FlowLayoutPanel1, "OnDragEnter", text)
        Assert.Equal(DragDropEffects.None, text.Effect)
        Assert.Equal("画像ではないデータを含んでいます", pal.tsLabel1.Text)
        pal.Close()
    End Sub

    ' ---- external links ----

    <Fact>
    Public Sub LinkEditorWritesTheDaysLinksToItsFileAndTheDiarysSlots()
        Dim button As ToolStripItem = Diary.tsLinkUpdate
        ' The editor places itself from the button's screen position: 30 pixels to its right and
        ' the button's height minus 60 below its top.
        Dim tip As Point = Diary.ToolStrip3.PointToScreen(button.Bounds.Location)
        ' The link file is named after the diary's date, 12/5/2026.
        Dim linkFile As String = Root & "FileLinkFolder/20261205.txt"
        WhenShown(Of frmLinkUpdate)("frmLinkUpdate", Sub(f)
                                                       Assert.Equal(New Point(tip.X + 30, tip.Y + button.Height - 60), f.Location)
                                                       f.DateTimePicker2_1.Value = #11/14/2026#
                                                       f.TextBox1_1.Text = "散歩の日"
                                                       ' TsSave writes the file and closes the editor, so
                                                       ' the modal call below returns.
                                                       f.TsSave.PerformClick()
                                                   End Sub)
        button.PerformClick()
        Rethrow()
        ' One line per filled slot: the first field, then the text, then the date as yyyy/MM/dd,
        ' separated by tabs.
        Assert.Equal({"diary" & vbTab & "散歩の日" & vbTab & "2026/11/14"}, File.ReadAllLines(linkFile, SJis))
        Assert.Equal("散歩の日", Diary.LinkLabel1(1).Text)
        ' The first field of the line is what the diary slot's icon keeps in its Tag.
        Assert.Equal("diary", Diary.LinkIcon1(1).Tag)

        ' With every slot cleared the day's file goes.
        WhenShown(Of frmLinkUpdate)("frmLinkUpdate", Sub(f)
                                                       ' The second opening reads the slot back from the
                                                       ' file just written.
                                                       Assert.Equal("散歩の日", f.TextBox1_1.Text)
                                                       f.ClearButton1.PerformClick()
                                                       f.TsSave.PerformClick()
                                                   End Sub)
        button.PerformClick()
        Rethrow()
        Assert.False(File.Exists(linkFile))
        Assert.Equal("", Diary.LinkLabel1(1).Text)
    End Sub

    ' ---- string templates ----

    Private Function OpenTemplates(name As String, text As String) As frmStrTemplate
        Directory.CreateDirectory(Root & "StrTemplateFolder")
        Using r As New RichTextBox With {.Text = text}
            ' RichTextBox.SaveFile writes the template as RTF, the format the template window
            ' loads.
            r.SaveFile(Root & "StrTemplateFolder/" & name & ".rtf")
        End Using
        ' firstTab names the template the window shows first.
        SaveSetting("TALNOREL_Diary.NP", "StrTemplate", "firstTab", name)
        Diary.tsStrTemplate.PerformClick()
        Return OpenTool(Of frmStrTemplate)()
    End Function

    <Fact>
    Public Sub TemplateIsInsertedWithTheDateFilledInAsRtfIntoThePageAndAsOneLineIntoTheTopics()
        ' The placeholders are #YY/M/D#, #y/m/d# and #H:N#. Their expected values are built from
        ' Now just below. For example, on 2026/3/7 they give "今日は2026/3/7（26/3/7）".
        Dim t As frmStrTemplate = OpenTemplates("挨拶", "今日は#YY/M/D#（#y/m/d#）" & vbLf & vbTab & "#H:N#")
        Assert.True(Diary.tsStrTemplate.Checked)
        Assert.Equal("挨拶", t.TreeView1.Nodes(0).Nodes(0).Text)
        Dim filled As String = "今日は" & Now.ToString("yyyy/M/d") & "（" & Now.ToString("yy/M/d") & "）"
        Diary.Body1.Focus()
        ClickItem(t.tsInsert)
        ' Only the hour and its colon are compared, so a minute passing between inserting and
        ' checking cannot fail the test. Into the page, the line feed and tab are kept.
        Assert.Contains(filled & vbLf & vbTab & Now.ToString("HH:"), Diary.Body1.Text)
        Assert.Equal("本文に挿入しました", t.tsLabel1.Text)
        Diary.Topics1.Focus()
        ClickItem(t.tsInsert)
        ' Into Topics1 the template goes as one line, with the line feed and tab dropped.
        Assert.Contains(filled & Now.ToString("HH:"), Diary.Topics1.Text)
        ' The stored template keeps its placeholders.
        Assert.StartsWith("今日は#YY/M/D#", t.RichTextBox1.Text)
        t.Close()
        Assert.False(Diary.tsStrTemplate.Checked)
        ' Closing the window writes the order file, one template name per line.
        Assert.Equal({"挨拶"}, File.ReadAllLines(Root & "StrTemplateFolder/strOrderFile.txt", SJis))
    End Sub

    <Fact>
    Public Sub TemplateRenameMovesItsFileKeepsItFirstAndRefusesANameInUse()
        ' A second template, written as raw RTF. Its name is the one the rename below tries first.
        File.WriteAllText(Path.Combine(Directory.CreateDirectory(Root & "StrTemplateFolder").FullName, "署名.rtf"), "{\rtf1 x\par}")
        Dim t As frmStrTemplate = OpenTemplates("挨拶", "こんにちは")
        Dim node As TreeNode = t.TreeView1.Nodes(0).Nodes("挨拶")
        ' Renamed in the tree's label editor, as a user types the name and presses Enter.
        t.TreeView1.SelectedNode = node
        ' csTbHenko starts editing the selected node's label.
        t.csTbHenko.PerformClick()
        ' The name is typed into the tree's label editor, and EndEdit(False) ends the edit without
        ' cancelling, as Enter does.
        Dim typeName = Sub(label As String)
                           t.TreeView1.Controls.OfType(Of TextBox).Single().Text = label
                           node.EndEdit(False)
                       End Sub
        ' "署名" is already in use, so the name stays and editing goes on.
        typeName("署名")
        Assert.Equal("挨拶", node.Text)
        Assert.True(node.IsEditing)
        typeName("朝の挨拶")
        Assert.Equal("朝の挨拶", node.Text)
        Assert.True(File.Exists(Root & "StrTemplateFolder/朝の挨拶.rtf"))
        Assert.False(File.Exists(Root & "StrTemplateFolder/挨拶.rtf"))
        t.Close()
        ' The renamed template stays the one shown first.
        Assert.Equal("朝の挨拶", GetSetting("TALNOREL_Diary.NP", "StrTemplate", "firstTab", ""))
        ' The names are sorted, since only the set of names in the order file is checked.
        Assert.Equal({"朝の挨拶", "署名"}, File.ReadAllLines(Root & "StrTemplateFolder/strOrderFile.txt", SJis).OrderBy(Function(s) s, StringComparer.Ordinal))
    End Sub

    <Fact>
    Public Sub TemplateEndingWithALineFeedOpensWithoutAnotherEmptyLine()
        Dim t As frmStrTemplate = OpenTemplates("挨拶", "こんにちは" & vbLf)
        ' Exactly one trailing line feed is kept.
        Assert.Equal("こんにちは" & vbLf, t.RichTextBox1.Text)
        t.Close()
    End Sub

    <Fact>
    Public Sub RenamingAnotherTemplateKeepsItsTextAndTheEditsGoToTheOneShown()
        File.WriteAllText(Path.Combine(Directory.CreateDirectory(Root & "StrTemplateFolder").FullName, "署名.rtf"), "{\rtf1 x\par}")
        Dim t As frmStrTemplate = OpenTemplates("挨拶", "こんにちは")
        Dim node As TreeNode = t.TreeView1.Nodes(0).Nodes("署名")
        Dim shown As String = t.RichTextBox1.Text
        ' Renamed from its right-click menu while 挨拶 stays in the editor.
        Raise(t.TreeView1, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Right, 1, 0, 0))
        ' The right-click opened the context menu, which is closed before its rename item is used.
        t.ContextMenuStrip2.Close()
        t.csTbHenko.PerformClick()
        t.TreeView1.Controls.OfType(Of TextBox).Single().Text = "結び"
        node.EndEdit(False)
        ' Renaming another template leaves the editor's text untouched.
        Assert.Equal(shown, t.RichTextBox1.Text)
        t.RichTextBox1.Select(0, 0)
        t.RichTextBox1.SelectedText = "皆さん、"
        t.Close()
        ' The renamed file's bytes are unchanged, so the rename moved the file without rewriting
        ' it.
        Assert.Equal("{\rtf1 x\par}", File.ReadAllText(Root & "StrTemplateFolder/結び.rtf"))
        Using r As New RichTextBox
            r.LoadFile(Root & "StrTemplateFolder/挨拶.rtf")
            Assert.StartsWith("皆さん、こんにちは", r.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DraggingATemplateSavesTheEditsOfTheOneShownFirst()
        For Each name As String In {"署名", "結び"}
            File.WriteAllText(Path.Combine(Directory.CreateDirectory(Root & "StrTemplateFolder").FullName, name & ".rtf"), "{\rtf1 x\par}")
        Next
        Dim t As frmStrTemplate = OpenTemplates("挨拶", "こんにちは")
        t.RichTextBox1.Select(0, 0)
        t.RichTextBox1.SelectedText = "皆さん、"
        ' 署名 dropped on 結び, as the tree's drag leaves it: ItemDrag has recorded the tree and the node.
        Dim nodes As TreeNodeCollection = t.TreeView1.Nodes(0).Nodes
        ' These two fields are set as ItemDrag would set them, since no real drag runs here.
        t.GetType().GetField("SourceControl", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(t, t.TreeView1)
        t.GetType().GetField("orgNode", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(t, nodes("署名"))
        ' Two pixels inside 結び's bounds, turned into screen coordinates because DragEventArgs
        ' carries screen points.
        Dim p As Point = t.TreeView1.PointToScreen(New Point(nodes("結び").Bounds.X + 2, nodes("結び").Bounds.Y + 2))
        Raise(t.TreeView1, "OnDragDrop", New DragEventArgs(New DataObject(nodes("署名")), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move))
        ' After the drop the dragged template is the selected one.
        Assert.Equal("署名", t.TreeView1.SelectedNode.Text)
        t.Close()
        Using r As New RichTextBox
            r.LoadFile(Root & "StrTemplateFolder/挨拶.rtf")
            ' 挨拶 was saved with its edit before 署名 was selected.
            Assert.StartsWith("皆さん、こんにちは", r.Text)
        End Using
    End Sub

    ' ---- weather balloon ----

    Private Function DayWeather(d As Date) As String
        ' The day's weather records are read straight from Weather.dat and Kion.dat. The result is
        ' the mark index, low, high and comment, with the temperatures and comment trimmed.
        Dim w As New LorraRia.Weather(Root & "Weather.dat", "")
        w.weatherDataRead(d.ToString("yyyy/MM/dd"))
        Dim k As New LorraRia.KionInfo(Root & "Kion.dat")
        k.KionDataRead(d)
        Return w.WeatherMarkIdxPro & "|" & Trim(k.KionLStrLink) & "|" & Trim(k.KionHStrLink) & "|" & Trim(k.CommentLink)
    End Function

    <Fact>
    Public Sub WeatherBalloonSavesTheDaysMarkTemperaturesAndCommentAndTheDiaryShowsThem()
        Dim button As ToolStripItem = Diary.tsWeather
        Dim tip As Point = Diary.ToolStrip3.PointToScreen(button.Bounds.Location)
        WhenShown(Of frmWeather)("frmWeather", Sub(w)
                                                 ' The weather window sits 30 pixels right of the
                                                 ' button and its height minus 65 below the button's
                                                 ' top.
                                                 Assert.Equal(New Point(tip.X + 30, tip.Y + button.Height - 65), w.Location)
                                                 Assert.Equal("2026/12/05（土）", w.GroupBox1.Text)
                                                 Assert.NotEqual("", w.ToolTip1.GetToolTip(w.Picture1_0))
                                                 ' Clicking Picture1_2 picks the mark that is later
                                                 ' stored as index 3.
                                                 Raise(w.Picture1_2, "OnClick", EventArgs.Empty)
                                                 ' Item 0 is blank and item 1 is the lowest value,
                                                 ' -30, in whole degrees. So item 31 is -30 + 30 = 0.
                                                 w.ComboBox1.SelectedIndex = 31 ' -30 .. 50 in winter: 0
                                                 ' Item 1 of the high list is 50, counting down by
                                                 ' one. So item 41 is 50 - 40 = 10.
                                                 w.ComboBox2.SelectedIndex = 41 ' 50 down: 10
                                                 w.TextBox1.Text = "晴れ"
                                                 ClickItem(w.TsSave)
                                             End Sub)
        button.PerformClick()
        Rethrow()
        Assert.Equal("3|0|10|晴れ", DayWeather(#12/5/2026#))
        ' The diary shows the saved low and high on its label.
        Assert.Equal("0 / 10 ℃", Diary.KionLabel.Text)
        Assert.NotNull(Diary.WeatherPicture.Image)
    End Sub

    <Fact>
    Public Sub WeatherBalloonSavesPendingInputBeforeItStepsToAnotherDay()
        WhenShown(Of frmWeather)("frmWeather", Sub(w)
                                                 w.TextBox1.Text = "雨"
                                                 ' Stepping to the next day first saves the day being
                                                 ' left, then clears the comment box.
                                                 ClickItem(w.TsNext)
                                                 Assert.Equal("2026/12/06（日）", w.GroupBox1.Text)
                                                 Assert.Equal("", w.TextBox1.Text)
                                                 ClickItem(w.TsClose)
                                             End Sub)
        Diary.tsWeather.PerformClick()
        Rethrow()
        ' Only the comment was entered, so the mark is 0 and both temperatures are empty.
        Assert.Equal("0|||雨", DayWeather(#12/5/2026#))
    End Sub

    <Fact>
    Public Sub KionSettingsChangeTheUnitAndSeasonRangeAndMakeOneMarkClickSave()
        WhenShown(Of frmWeather)("frmWeather", Sub(w)
                                                 ' The settings window opens modally from TsTool, so
                                                 ' its action is queued from inside the weather
                                                 ' window's action before the click.
                                                 WhenShown(Of frmKionToroku)("frmKionToroku", Sub(k)
                                                                                                  ' RadioButton2 switches to tenths of a degree,
                                                                                                  ' stored as KionTani 1. The lists then read -5.0,
                                                                                                  ' -4.9 and so on.
                                                                                                  k.RadioButton2.Checked = True
                                                                                                  ' KionL4 and KionH4 set the fourth season's range.
                                                                                                  ' It is the only pair that changes from -30/50, and
                                                                                                  ' it is the range used for December.
                                                                                                  CType(k.GroupBox2.Controls("KionL4"), NumericUpDown).Value = -5
                                                                                                  CType(k.GroupBox2.Controls("KionH4"), NumericUpDown).Value = 15
                                                                                                  ' With CheckBox1 set, one click on a mark saves the
                                                                                                  ' day without TsSave.
                                                                                                  k.CheckBox1.Checked = True
                                                                                                  k.OkBtn.PerformClick()
                                                                                              End Sub)
                                                 ' A message box follows the settings window and is
                                                 ' answered with its accept button.
                                                 WhenShown(Of Form)("MessageBoxForm", Sub(m) m.AcceptButton.PerformClick())
                                                 ClickItem(w.TsTool)
                                                 ' After the change the low list starts blank, then
                                                 ' -5.0 and -4.9. Item 2 is therefore -4.9.
                                                 Assert.Equal({"", "-5.0", "-4.9"}, w.ComboBox1.Items.Cast(Of String).Take(3))
                                                 Assert.Equal("15.0", w.ComboBox2.Items(1))
                                                 w.ComboBox1.SelectedIndex = 2
                                                 ' This one mark click saves mark 5 with a low of
                                                 ' -4.9 and no high or comment.
                                                 Raise(w.Picture1_4, "OnClick", EventArgs.Empty)
                                             End Sub)
        Diary.tsWeather.PerformClick()
        Rethrow()
        Assert.Equal("1", GetSetting("TALNOREL_Diary.NP", "splWeather", "KionTani", ""))
        ' Four low/high pairs separated by slashes. Only the last pair took the new -5 and 15.
        Assert.Equal("-30/50/-30/50/-30/50/-5/15", GetSetting("TALNOREL_Diary.NP", "splWeather", "KionLHLimit", ""))
        Assert.Equal("5|-4.9||", DayWeather(#12/5/2026#))
    End Sub

End Class
