' Tests of the day popup and the favourites (part 005), opened from the diary's View menu on days the
' test makes: three diaries (ASCII text: Mono's RTF limit), temperatures, two photos with their INI, a
' video record whose "video" is a script, and a favourites file.
Imports System.Reflection
Imports System.Text
Imports System.Xml
Imports LordaDor.NX

Public Class Part005Tests
    Implements IDisposable

    ''' <summary>
    ''' Root ends with a directory separator, so later code joins names to it with a plain "&amp;"
    ''' (Root &amp; "Kion.dat"). Each test instance gets its own GUID folder, which Dispose deletes.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "p005_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    ''' <summary>
    ''' Day5 carries the extra pages, temperatures, photos and video; Day1 and Day10 are its
    ''' neighbours with a diary, so the popup has days to step to.
    ''' </summary>
    Private Shared ReadOnly Day1 As New Date(2024, 3, 1), Day5 As New Date(2024, 3, 5), Day10 As New Date(2024, 3, 10)
    ''' <summary>
    ''' The forms' INI, XML, link and favourites files are written and read in this encoding
    ''' throughout.
    ''' </summary>
    Private Shared ReadOnly SJis As Encoding = Encoding.GetEncoding("shift_jis")
    ''' <summary>
    ''' Takes public and non-public instance members alike, so Member and Raise reach handlers and
    ''' WithEvents members whatever their access.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private ReadOnly diary As New TRZR_Diary.NX.Form1
    ''' <summary>
    ''' Holds the first exception thrown inside a WhenShown action. That action runs from
    ''' Application.Idle, where a throw would not reach the test, so Favorites or the test rethrows
    ''' it afterwards.
    ''' </summary>
    Private failure As Exception

    Public Sub New()
        ' These settings are written before diary.Show(), so the form's Load sees this test's root
        ' and zoom.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        ' The zoom test expects "15" after saving, so the value starts from a known "10".
        SaveSetting("TALNOREL_Diary.NP", "Popup", "PopZoomHi", "10")
        ' Drops favourites settings such as SelectNodePath from earlier runs, so the window starts
        ' with no remembered node.
        DeleteFavoriteKey()
        ' A page ends with a line break; the tab names run to the end of the file.
        WriteDiary(Day1, "topics:Cold morning", "Walked to the station.", "")
        ' The tests expect five tabs from this page. "Shopping: bread" is page 2, "Plans" and
        ' "Money" name the tabs for F2 and F3, and pages 4 and 5 show only their numbers.
        WriteDiary(Day5, "topics:Trip to the sea", "Went to the beach. The sea was calm.", "=====###%%%1", "Shopping: bread",
                   "=====###%%%8", "5", "=====###%%%9", "Plans,Money")
        WriteDiary(Day10, "topics:Rainy Sunday", "Read a book.", "")
        ' Only Day5 has temperatures; the popup shows them in Label6 as a minimum of 8.5 and a
        ' maximum of 17.0.
        Call New LorraRia.KionInfo(Root & "Kion.dat").KionDataWrite(Day5, "8.5", "17.0", "Windy")
        Dim img As String = Path.Combine(Root, "IMAGE", "20240305")
        Directory.CreateDirectory(img)
        Call New Bitmap(64, 48).Save(Path.Combine(img, "beach.png"))
        Call New Bitmap(48, 64).Save(Path.Combine(img, "lunch.png"))
        ' The order section lists lunch before beach, and beach's comment holds a tab. The strip
        ' test expects lunch in PictureBox2_000, and the comment carried in the Tag after Chr(8).
        File.WriteAllText(Path.Combine(img, "20240305.txt"), "[記念写真コメント]" & vbCrLf & "beach.png=The beach" & vbTab & "at ten" & vbCrLf &
                          "[並び順]" & vbCrLf & "1=lunch.png" & vbCrLf & "2=beach.png" & vbCrLf, SJis)
        Dim video As String = Path.Combine(Root, "VideoInfoFolder", "20240305")
        Directory.CreateDirectory(video)
        Call New Bitmap(32, 18).Save(Path.Combine(video, "wave.png"))
        ' The "video" is a shell script that writes played.txt under Root, so the play test can
        ' wait for that file as proof it was launched.
        File.WriteAllText(Path.Combine(video, "play.sh"), "#!/bin/sh" & vbLf & "echo played > """ & Root & "played.txt""" & vbLf)
        ' WaitForExit makes sure the executable bit is set before any test runs the script.
        Process.Start("chmod", "+x """ & Path.Combine(video, "play.sh") & """").WaitForExit()
        ' VideoPath is absolute; ImageFileName names the thumbnail in the same folder, and
        ' VideoTitle is the menu text the video test expects.
        File.WriteAllText(Path.Combine(video, "20240305.xml"), "<?xml version='1.0' encoding='shift_jis'?><VideoRoot><VideoData name=""wave"">" &
                          "<VideoPath>" & Path.Combine(video, "play.sh") & "</VideoPath><ImageFileName>wave.png</ImageFileName>" &
                          "<VideoTitle>Waves</VideoTitle></VideoData></VideoRoot>", SJis)
        ' Show comes last, so the diary loads with every file and setting in place.
        diary.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList copies the forms first, because closing them changes Application.OpenForms during
        ' the loop; the diary is closed on its own afterwards.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x IsNot diary).ToList()
            f.Close()
        Next
        diary.Close()
        ' The recursive delete runs only after every form is closed.
        Directory.Delete(Root, True)
    End Sub

    ' ---- Helpers ----

    Private Sub WriteDiary(d As Date, ParamArray lines() As String)
        ' Diaries sit in a month folder, e.g. Day5 becomes Root\202403\20240305.rtf.
        Directory.CreateDirectory(Root & d.ToString("yyyyMM"))
        ' Each line becomes an RTF paragraph through "\par ". A trailing "" argument adds a last
        ' \par, so the page ends with a line break.
        File.WriteAllText(Path.Combine(Root & d.ToString("yyyyMM"), d.ToString("yyyyMMdd") & ".rtf"),
                          "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0\fs20 " & String.Join("\par ", lines) & "}")
    End Sub

    Private Shared Sub DeleteFavoriteKey()
        ' VB's SaveSetting keeps "TALNOREL_Diary.NP" under this registry path. False means a
        ' missing key raises no error.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\Favorite", False)
    End Sub

    ''' <summary>Sets the diary's day and clicks one of 005's items in its View menu.</summary>
    Private Sub ViewMenu(d As Date, item As String)
        ' The picker's value is the day the View menu items act on.
        CType(diary.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = d
        ' Items are looked up by Name; PerformClick runs the menu handler before returning.
        CType(diary.MainMenuStrip.Items("ViewMenuItem"), ToolStripMenuItem).DropDownItems(item).PerformClick()
    End Sub

    ''' <summary>Opens the popup on d from the diary and waits until it has grown to its size.</summary>
    Private Function OpenPopup(d As Date) As FrmPopup
        ViewMenu(d, "PopupMenuItem")
        ' Single fails if there is no popup or more than one; the first test asserts that the
        ' diary reuses one popup.
        Dim p As FrmPopup = Application.OpenForms.OfType(Of FrmPopup).Single()
        ' The popup grows before its tool strip shows, so a visible strip marks it as ready.
        WaitFor(Function() Find(Of ToolStrip)(p, "ToolStrip1").Visible)
        Return p
    End Function

    Private Shared Function Find(Of T As Control)(f As Control, name As String) As T
        ' Searches nested controls too; a missing name throws, because element 0 of an empty
        ' result is read.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Member(o As Object, name As String) As Object
        ' Reads a property by name; VB exposes WithEvents members such as ContextMenuStrip2 as
        ' properties.
        Return o.GetType().GetProperty(name, Flags).GetValue(o)
    End Function

    ''' <summary>Calls one of a form's (or a control's) own methods, as its event would.</summary>
    Private Shared Sub Raise(o As Object, method As String, ParamArray args() As Object)
        o.GetType().GetMethod(method, Flags).Invoke(o, args)
    End Sub

    Private Shared Sub ClickItem(f As Form, strip As String, item As String)
        Dim s As ToolStrip = Find(Of ToolStrip)(f, strip)
        ' ClickItem(p, "ToolStrip1", "tsBack") calls p.ToolStrip1_ItemClicked with the strip and
        ' an event for its tsBack item.
        Raise(f, strip & "_ItemClicked", s, New ToolStripItemClickedEventArgs(s.Items(item)))
    End Sub

    ''' <summary>Runs act once a visible form whose class is named name (or full name) is up; a failure closes it and is rethrown by Done.</summary>
    Private Sub WhenShown(name As String, act As Action(Of Form))
        ' It starts as Nothing so the lambda can refer to itself when it unhooks.
        Dim h As EventHandler = Nothing
        h = Sub()
                ' Matching on Name or FullName lets both "frmFavorite" and "BelraRa.NX.Form1" be
                ' found. Visible skips forms created but not yet shown.
                Dim f As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso (x.GetType.Name = name OrElse x.GetType.FullName = name))
                If f Is Nothing Then Return
                ' It unhooks before acting, so act runs once even if it pumps messages and Idle
                ' fires again.
                RemoveHandler Application.Idle, h
                Try
                    act(f)
                Catch ex As Exception
                    ' Only the first failure is kept. Closing the form lets the call that showed
                    ' it return, so the test can go on and rethrow.
                    If failure Is Nothing Then failure = ex
                    f.Close()
                End Try
            End Sub
        ' It must be hooked before the action that shows the form, because that action does not
        ' return while the window is open.
        AddHandler Application.Idle, h
    End Sub

    ''' <summary>Types text into the title input (FrmFavTitle) once it shows, and presses OK.</summary>
    Private Sub AnswerTitle(text As String, Optional check As Action(Of FrmFavTitle) = Nothing)
        WhenShown("FrmFavTitle", Sub(f)
                                     ' check sees the box before anything is typed, e.g. the title
                                     ' it proposes.
                                     If check IsNot Nothing Then check(CType(f, FrmFavTitle))
                                     Find(Of TextBox)(f, "TextBox1").Text = text
                                     Find(Of Button)(f, "OkBtn").PerformClick()
                                 End Sub)
    End Sub

    Private Sub AnswerMessageBox(result As DialogResult)
        ' Setting DialogResult closes the message box with that answer.
        WhenShown("MessageBoxForm", Sub(m) m.DialogResult = result)
    End Sub

    ''' <summary>Opens the favourites from the diary on d over the given file and runs act on the window.</summary>
    Private Sub Favorites(d As Date, xml As String, act As Action(Of frmFavorite))
        ' Nothing keeps the file already there; otherwise the given elements are wrapped in the
        ' root element.
        If xml IsNot Nothing Then File.WriteAllText(Root & "favoriteXmlFile.xml", "<?xml version='1.0' encoding='shift_jis'?><お気に入りRoot>" & xml & "</お気に入りRoot>", SJis)
        WhenShown("frmFavorite", Sub(f)
                                     Try
                                         act(CType(f, frmFavorite))
                                     Finally
                                         ' It closes the window only if act or a failure hasn't
                                         ' already closed it.
                                         If f.Visible Then f.Close()
                                     End Try
                                 End Sub)
        ' This returns only once the window closes; act runs meanwhile from Idle.
        ViewMenu(d, "FavoriteMenuItem")
        ' The wrapper surfaces the message and keeps the original as its inner exception.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Shared Function Tree(f As frmFavorite) As TreeView
        Return Find(Of TreeView)(f, "TreeView1")
    End Function

    ''' <summary>The favourites file as the tree's paths: folder IDs and entry texts joined with "\".</summary>
    Private Function Saved() As String()
        Dim doc As New XmlDocument
        Using r As New StreamReader(Root & "favoriteXmlFile.xml", SJis)
            doc.Load(r)
        End Using
        ' <Title ID="A"><Date>2024/03/05#1 New title</Date></Title> gives "A\2024/03/05#1 New
        ' title"; ancestors come in document order, outermost first.
        Return doc.SelectNodes("//Date").Cast(Of XmlElement).
            Select(Function(e) String.Join("\", e.SelectNodes("ancestor::Title").Cast(Of XmlElement).Select(Function(t) t.GetAttribute("ID"))) & "\" & e.InnerText).ToArray()
    End Function

    Private Shared Function Body(f As Form) As String
        Return Find(Of RichTextBox)(f, "RichTextBox1").Text
    End Function

    ' ---- The popup (FrmPopup kind 7 from the diary) ----

    <Fact>
    Public Sub PopupShowsTheDiarysDay_StepsOverDaysWithADiary_AndKeepsItsPlace()
        Dim p As FrmPopup = OpenPopup(Day5)
        Assert.Equal(Day5, p.PopupDate)
        ' RichTextBox2 shows the topic without its "topics:" prefix.
        Assert.Equal("Trip to the sea", Find(Of RichTextBox)(p, "RichTextBox2").Text)
        Assert.StartsWith("Went to the beach.", Body(p))
        Assert.Equal("最低:8.5℃、最高:17.0℃", Find(Of Label)(p, "Label6").Text)
        ' The first tab is the topics/body page; each tab names its function key.
        Assert.Equal({"トピックス/本文(F1)", "Plans(F2)", "Money(F3)", "4(F4)", "5(F5)"},
                     Find(Of TabControl)(p, "TabControl1").TabPages.Cast(Of TabPage).Select(Function(t) t.Text).ToArray())
        ' F2 shows the second page, "Shopping: bread".
        Raise(p, "frmPopup_KeyDown", p, New KeyEventArgs(Keys.F2))
        Assert.StartsWith("Shopping: bread", Body(p))
        Raise(p, "frmPopup_KeyDown", p, New KeyEventArgs(Keys.F4))
        ' Page 4 has no text.
        Assert.Equal("", Body(p).Trim())
        ' Five tabs: F8 names none.
        Raise(p, "frmPopup_KeyDown", p, New KeyEventArgs(Keys.F8))
        ' F8 names no tab, so the body stays at page 4's empty text.
        Assert.Equal("", Body(p).Trim())
        ' F1 returns to the body before stepping days.
        Raise(p, "frmPopup_KeyDown", p, New KeyEventArgs(Keys.F1))
        ' Right and left walk the days that hold a diary; the first day stops back.
        Raise(p, "frmPopup_KeyDown", p, New KeyEventArgs(Keys.Right))
        ' Right skips days 6 to 9, which have no diary, and lands on Day10.
        Assert.Equal(Day10, p.PopupDate)
        Assert.StartsWith("Read a book.", Body(p))
        ClickItem(p, "ToolStrip1", "tsBack")
        ClickItem(p, "ToolStrip1", "tsBack")
        ' Two steps back go Day10 to Day5 to Day1.
        Assert.Equal(Day1, p.PopupDate)
        ' With no diary before Day1, tsBack is disabled.
        Assert.False(Find(Of ToolStrip)(p, "ToolStrip1").Items("tsBack").Enabled)
        ' Opened again, the popup moves to the diary's day.
        ViewMenu(Day10, "PopupMenuItem")
        Assert.Same(p, Application.OpenForms.OfType(Of FrmPopup).Single())
        Assert.Equal(Day10, p.PopupDate)
        p.Close()
        ' Closing saves the popup's size under "meBound7" as "width,height".
        Assert.Equal(p.Width & "," & p.Height, GetSetting("TALNOREL_Diary.NP", "Popup", "meBound7"))
        ' Closed with Esc while it still grows, it keeps the place it had.
        ViewMenu(Day5, "PopupMenuItem")
        Dim growing As FrmPopup = Application.OpenForms.OfType(Of FrmPopup).Single()
        ' Esc is pressed before the popup has finished growing.
        Raise(growing, "frmPopup_KeyDown", growing, New KeyEventArgs(Keys.Escape))
        ' The value is unchanged, so the size it had while growing was not stored.
        Assert.Equal(p.Width & "," & p.Height, GetSetting("TALNOREL_Diary.NP", "Popup", "meBound7"))
    End Sub

    <Fact>
    Public Sub PopupPhotoStrip_InIniOrder_PreviewsOnHover_AndEnlargesOnClick()
        Dim p As FrmPopup = OpenPopup(Day5)
        ' The boxes are numbered in INI order: lunch is _000 and beach is _001.
        Dim lunch As PictureBox = Find(Of PictureBox)(p, "PictureBox2_000"), beach As PictureBox = Find(Of PictureBox)(p, "PictureBox2_001")
        ' The Tag is the file name, Chr(8), then the comment; lunch has no comment, so its Tag
        ' ends at Chr(8).
        Assert.Equal("lunch.png" & Chr(8), lunch.Tag)
        Assert.Equal("beach.png" & Chr(8) & "The beach" & vbTab & "at ten", beach.Tag)
        ' Only two photos, so the third box is hidden.
        Assert.False(Find(Of PictureBox)(p, "PictureBox2_002").Visible)
        Raise(beach, "OnMouseHover", EventArgs.Empty)
        Assert.True(Find(Of Panel)(p, "Panel3").Visible)
        ' The preview shows the comment with its tab turned into a space.
        Assert.Equal({"beach.png", "The beach at ten"}, {Find(Of Label)(p, "Label3").Text, Find(Of Label)(p, "Label4").Text})
        Raise(beach, "OnMouseLeave", EventArgs.Empty)
        Dim shown As String = Nothing
        ' The enlarged view is another form, caught by full name; the test reads its count label
        ' and closes it.
        WhenShown("BelraRa.NX.Form1", Sub(f)
                                          shown = f.Controls.OfType(Of ToolStrip).Select(Function(s) s.Items("ssLabel5")).First(Function(i) i IsNot Nothing).Text
                                          f.Close()
                                      End Sub)
        ' The handler is public and called directly. It returns after the viewer closes, so shown
        ' is set before the assert.
        p.PictureBox2_MouseClick(beach, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        ' "2/2" because beach is second in the INI order.
        Assert.Equal("枚数:2/2", shown)
    End Sub

    <Fact>
    Public Sub PopupVideoMenu_ListsTheDaysVideos_AndPlaysOne()
        Dim p As FrmPopup = OpenPopup(Day5)
        Dim box As PictureBox = Find(Of PictureBox)(p, "VideoBox")
        Assert.True(box.Visible)
        ' Moving the mouse over the mark fills ContextMenuStrip2 with the day's videos.
        Raise(box, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
        Dim menu As ContextMenuStrip = CType(Member(p, "ContextMenuStrip2"), ContextMenuStrip)
        ' The XML has one VideoData element, so there is one item.
        Dim item As ToolStripItem = menu.Items.Cast(Of ToolStripItem).Single()
        Assert.Equal("Waves", item.Text)
        Assert.NotNull(item.Image)
        Raise(p, "ContextMenuStrip2_ItemClicked", menu, New ToolStripItemClickedEventArgs(item))
        ' The script runs as its own process, so the test waits for its output file.
        WaitFor(Function() File.Exists(Root & "played.txt"))
        ' A day without a video folder shows no video mark.
        Raise(p, "frmPopup_KeyDown", p, New KeyEventArgs(Keys.Right))
        ' Day10 has no video folder.
        Assert.False(box.Visible)
    End Sub

    <Fact>
    Public Sub PopupLinks_ShowTheDaysLinks_AndADateLinkOpensItsDay()
        Directory.CreateDirectory(Root & "FileLinkFolder")
        ' The line holds the link's kind, its text and the date it opens, separated by tabs.
        File.WriteAllText(Root & "FileLinkFolder/20240305.txt", "diary" & vbTab & "雨の日" & vbTab & "2024/03/10" & vbCrLf, SJis)
        Dim p As FrmPopup = OpenPopup(Day5)
        Dim link As LinkLabel = Find(Of LinkLabel)(p, "LinkLabel1_0")
        Assert.Equal("雨の日", link.Text)
        Dim opened As Date
        OnShown(Of FrmPopup)(Sub(d)
                                 opened = d.PopupDate
                                 d.Close()
                             End Sub, Function(x) x IsNot p)
        Raise(p, "LinkLabel1_LinkClicked", link, New LinkLabelLinkClickedEventArgs(link.Links(0), MouseButtons.Left))
        ' The new popup shows the link's date, Day10.
        Assert.Equal(Day10, opened)
    End Sub

    <Fact>
    Public Sub PopupCopy_PutsTheWholeBodyOnTheClipboard()
        Dim p As FrmPopup = OpenPopup(Day5)
        Dim menu As ContextMenuStrip = CType(Member(p, "ContextMenuStrip3"), ContextMenuStrip)
        Raise(p, "ContextMenuStrip3_ItemClicked", menu, New ToolStripItemClickedEventArgs(menu.Items("csCopy")))
        ' The copy holds the whole body, though nothing was selected.
        Assert.StartsWith("Went to the beach. The sea was calm.", Clipboard.GetText())
        ' No selection is left behind.
        Assert.Equal(0, Find(Of RichTextBox)(p, "RichTextBox1").SelectionLength)
    End Sub

    <Fact>
    Public Sub PopupZoom_RedrawsAtOnce_AndIsKeptOnSave()
        Dim p As FrmPopup = OpenPopup(Day5)
        WhenShown("FrmTool1", Sub(t)
                                  ' The test waits for LoadSw before moving the bar, so the window
                                  ' is fully loaded when the change is made.
                                  WaitFor(Function() CBool(t.GetType().GetField("LoadSw", Flags).GetValue(t)))
                                  Find(Of TrackBar)(t, "TrackBar1").Value = 15
                                  ' The popup redraws at once: bar value 15 gives zoom 1.5, just
                                  ' as the starting "10" stands for 1.0.
                                  Assert.Equal(1.5F, Find(Of RichTextBox)(p, "RichTextBox1").ZoomFactor)
                                  Find(Of Button)(t, "SaveBtn").PerformClick()
                              End Sub)
        ClickItem(p, "ToolStrip1", "TsTool")
        ' Rethrown as it is, since the window closed itself.
        If failure IsNot Nothing Then Throw failure
        Assert.Equal("15", GetSetting("TALNOREL_Diary.NP", "Popup", "PopZoomHi"))
    End Sub

    <Fact>
    Public Sub SearchHits_AreBoldRed_IgnoringCaseAndWidthUnlessExact()
        For Each exact As Boolean In {False, True}
            ' The search terms are full-width "ＳＥＡ" and "beach", split by full-width spaces.
            ' Without exact, "sea" matches across case and width; with it, only "beach" is red.
            Dim p As New FrmPopup With {.argKubun = 8, .argDate = "2024/03/05", .argPage = 9, .argSearchString = "ＳＥＡ　　beach", .argCheckState = exact}
            p.argDateArray = {Day5, Day10}
            p.Show()
            WaitFor(Function() Find(Of ToolStrip)(p, "ToolStrip1").Visible)
            Dim rtb As RichTextBox = Find(Of RichTextBox)(p, "RichTextBox1")
            rtb.Select(Body(p).IndexOf("sea"), 3)
            Assert.Equal(Not exact, rtb.SelectionColor = Color.Red)
            rtb.Select(Body(p).IndexOf("beach"), 5)
            Assert.Equal(Color.Red, rtb.SelectionColor)
            ' Hits are bold as well as red.
            Assert.True(rtb.SelectionFont.Bold)
            p.Close()
        Next
    End Sub

    ' ---- The favourites (frmFavorite from the diary, titles through FrmFavTitle) ----

    <Fact>
    Public Sub FavoriteAdd_FilesTheDaysPageWithItsTopicsAsTitle_OncePerFolder()
        Favorites(Day5, "<Title ID=""Trips"" />",
                  Sub(f)
                      Dim tv As TreeView = Tree(f)
                      ' Selects the "Trips" folder under the root node.
                      tv.SelectedNode = tv.Nodes(0).Nodes(0)
                      ' The proposed title is the day's topic; the typed text replaces it.
                      AnswerTitle("Trip to the sea!", Sub(t) Assert.Equal("Trip to the sea", Find(Of TextBox)(t, "TextBox1").Text))
                      AnswerMessageBox(DialogResult.No)
                      ClickItem(f, "ToolStrip2", "TsFavoriteAdd")
                      ' An entry reads "date#page title"; page 1 is the body.
                      Assert.Equal({"Trips\2024/03/05#1 Trip to the sea!"}, Saved())
                      ' The preview shows the new entry's day.
                      Assert.Equal("2024/03/05", Find(Of Label)(f, "Label1").Text)
                      tv.SelectedNode = tv.Nodes(0).Nodes(0)
                      AnswerMessageBox(DialogResult.OK)
                      ClickItem(f, "ToolStrip2", "TsFavoriteAdd")
                      ' Adding the same day to the same folder again leaves one entry.
                      Assert.Single(Saved())
                  End Sub)
        ' On close, the selected node's path is saved from the root node down.
        Assert.Equal("お気に入り\Trips", GetSetting("TALNOREL_Diary.NP", "Favorite", "SelectNodePath"))
    End Sub

    <Fact>
    Public Sub Folders_AreAddedRenamedAndDeletedWithWhatTheyHold()
        Favorites(Day5, "<Title ID=""Old""><Date ID=""20240301#1"">2024/03/01#1</Date></Title>",
                  Sub(f)
                      Dim tv As TreeView = Tree(f)
                      tv.SelectedNode = tv.Nodes(0)
                      ' A folder needs a name, and "\" would split its path.
                      AnswerTitle("Later", Sub(t)
                                               Find(Of TextBox)(t, "TextBox1").Text = "a\b"
                                               ' "a\b" disables OK; the outer answer then types
                                               ' "Later".
                                               Assert.False(Find(Of Button)(t, "OkBtn").Enabled)
                                           End Sub)
                      ClickItem(f, "ToolStrip2", "TsFolderAdd")
                      ' A folder beside it has that name already.
                      AnswerTitle("Old")
                      AnswerMessageBox(DialogResult.OK)
                      CType(Member(f, "csHenko"), ToolStripMenuItem).PerformClick()
                      Assert.Equal("Later", tv.SelectedNode.Text)
                      AnswerTitle("Soon")
                      CType(Member(f, "csHenko"), ToolStripMenuItem).PerformClick()
                      Assert.Equal("Soon", tv.SelectedNode.Text)
                      tv.SelectedNode = tv.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Old")
                      ' Yes confirms deleting the folder together with its entry.
                      AnswerMessageBox(DialogResult.Yes)
                      CType(Member(f, "csDelete"), ToolStripMenuItem).PerformClick()
                      Assert.Equal({"Soon"}, tv.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
                  End Sub)
        Dim xml As String = File.ReadAllText(Root & "favoriteXmlFile.xml", SJis)
        ' An emptied folder is written as a self-closing Title.
        Assert.Contains("<Title ID=""Soon"" />", xml)
        ' Neither the folder nor its entry is left.
        Assert.DoesNotContain("Old", xml)
    End Sub

    <Fact>
    Public Sub ABrokenFavoritesFile_IsReported_AndTheWindowCloses()
        ' The file is cut off after an open Title.
        File.WriteAllText(Root & "favoriteXmlFile.xml", "<お気に入りRoot><Title ID=""A"">", SJis)
        AnswerMessageBox(DialogResult.OK)
        ViewMenu(Day5, "FavoriteMenuItem")
        If failure IsNot Nothing Then Throw failure
        ' The window closed after the message.
        Assert.Empty(Application.OpenForms.OfType(Of frmFavorite))
        ' The broken file is left unchanged.
        Assert.Equal("<お気に入りRoot><Title ID=""A"">", File.ReadAllText(Root & "favoriteXmlFile.xml", SJis))
    End Sub

    <Fact>
    Public Sub EntryTitle_IsEdited_AndTheEntryDeleted()
        Favorites(Day5, "<Title ID=""A""><Date ID=""20240305#1"">2024/03/05#1 Old title</Date><Date ID=""20240310#1"">2024/03/10#1</Date></Title>",
                  Sub(f)
                      Dim tv As TreeView = Tree(f)
                      tv.SelectedNode = tv.Nodes(0).Nodes(0).Nodes(0)
                      ' The box shows the title without its "date#page" prefix, and " New title "
                      ' is saved trimmed.
                      AnswerTitle(" New title ", Sub(t) Assert.Equal("Old title", Find(Of TextBox)(t, "TextBox1").Text))
                      CType(Member(f, "csComment"), ToolStripMenuItem).PerformClick()
                      tv.SelectedNode = tv.Nodes(0).Nodes(0).Nodes(1)
                      CType(Member(f, "csDelete"), ToolStripMenuItem).PerformClick()
                  End Sub)
        ' The 10th entry is gone and the edited one is left.
        Assert.Equal({"A\2024/03/05#1 New title"}, Saved())
    End Sub

    <Fact>
    Public Sub DraggingAnEntry_MovesItToAnotherFolder_UnlessItIsThereAlready()
        Favorites(Day5, "<Title ID=""A""><Date ID=""20240305#1"">2024/03/05#1</Date><Date ID=""20240310#1"">2024/03/10#1</Date></Title>" &
                        "<Title ID=""B""><Date ID=""20240310#1"">2024/03/10#1 Again</Date></Title>",
                  Sub(f)
                      Dim tv As TreeView = Tree(f)
                      Dim a As TreeNode = tv.Nodes(0).Nodes(0), b As TreeNode = tv.Nodes(0).Nodes(1)
                      Dim drop = Sub(node As TreeNode, target As TreeNode)
                                     ' DragEventArgs carry screen coordinates, so a point inside
                                     ' the target's bounds is converted to the screen.
                                     Dim pt As Point = tv.PointToScreen(New Point(target.Bounds.X + 5, target.Bounds.Y + 5))
                                     Raise(tv, "OnDragDrop", New DragEventArgs(New DataObject(node), 0, pt.X, pt.Y, DragDropEffects.Copy, DragDropEffects.Copy))
                                 End Sub
                      ' This answers the message for the refused move.
                      AnswerMessageBox(DialogResult.OK)
                      ' B already holds 2024/03/10#1, so this entry stays in A.
                      drop(a.Nodes(1), b)
                      ' This move succeeds, and the entry is added after B's own entry.
                      drop(a.Nodes(0), b)
                      Assert.Equal({"2024/03/05#1", "2024/03/10#1 Again"}, b.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
                  End Sub)
        Assert.Equal({"A\2024/03/10#1", "B\2024/03/10#1 Again", "B\2024/03/05#1"}, Saved())
    End Sub

    <Fact>
    Public Sub EntryPreview_ShowsItsDayAndPage_AndBackNextWalkAcrossFolders()
        Favorites(Day5, "<Title ID=""A""><Date ID=""20240305#2"">2024/03/05#2 Shopping</Date></Title>" &
                        "<Title ID=""B""><Date ID=""20240301#1"">2024/03/01#1</Date></Title>",
                  Sub(f)
                      Dim tv As TreeView = Tree(f)
                      tv.SelectedNode = tv.Nodes(0).Nodes(0).Nodes(0)
                      ' Entry "#2" shows page 2, so Label8 shows that page's tab name, "Plans".
                      Assert.Equal({"2024/03/05", "Plans"}, {Find(Of Label)(f, "Label1").Text, Find(Of Label)(f, "Label8").Text})
                      Assert.StartsWith("Shopping: bread", Body(f))
                      ' "#2" gives FavPage 1.
                      Assert.Equal(1, f.FavPage)
                      ClickItem(f, "ToolStrip1", "TsNext")
                      ' TsNext crosses from folder A into folder B.
                      Assert.Equal("2024/03/01#1", tv.SelectedNode.Text)
                      Assert.StartsWith("Walked to the station.", Body(f))
                      ' The last entry disables TsNext.
                      Assert.False(Find(Of ToolStrip)(f, "ToolStrip1").Items("TsNext").Enabled)
                      ' Left steps back across the folders.
                      Raise(f, "FrmFavorite_KeyDown", f, New KeyEventArgs(Keys.Left))
                      Assert.Equal("2024/03/05#2 Shopping", tv.SelectedNode.Text)
                  End Sub)
    End Sub

End Class
