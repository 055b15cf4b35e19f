' 007: a day's video records (frmVideoList, from the diary's ToolStrip3 button), the video search and the
' repair of broken video links (frmVideoRepair with 016's frmDirectory), both from the Tools menu. The
' windows show themselves modally, so each test acts on them from the message loop; a timer answers
' the message boxes Yes and keeps their texts. Any small file stands in for a video.
Imports System.Reflection
Imports System.Text
Imports System.Xml
Imports EvriZo.NX

Public Class Part007Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a fresh instance of the class, so each test works in its own temporary tree
    ''' named with a new GUID. Dispose deletes that tree with everything the windows wrote into it.
    ''' </summary>
    Private ReadOnly Work As String = Path.Combine(Path.GetTempPath(), "p007_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Root ends with a directory separator because the tests join file names to it by plain
    ''' concatenation, as in Root &amp; "PhotoKeywordXmlFile.xml". It is the same value the
    ''' constructor stores as the diary's start-up path.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Work, "root") & Path.DirectorySeparatorChar
    Private ReadOnly Vids As String = Path.Combine(Work, "vids")
    ''' <summary>
    ''' FromDiary sets the diary's date picker to this day. Its records therefore live in the folder
    ''' "20240503", the name WriteDay and ReadDay are given for it, and the status text reads
    ''' "2024/5/03".
    ''' </summary>
    Private Shared ReadOnly Day As New Date(2024, 5, 3)
    ''' <summary>
    ''' Holds the text of every message box the Boxes timer answered, in order. Tests assert on it
    ''' only after FromDiary returns, so it holds every box the window raised.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)
    Private ReadOnly Boxes As New Timer With {.Interval = 50}
    ''' <summary>
    ''' Instance members that are not public. The tests use them to reach private fields of the file
    ''' dialog and the protected OnClick of a LinkLabel.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    ''' <summary>
    ''' Code page 932 is Shift_JIS, the encoding the XML declarations name. It is used both to write
    ''' the day files and to read them back.
    ''' </summary>
    Private Shared ReadOnly SJis As Encoding = Encoding.GetEncoding(932)

    ''' <summary>
    ''' The start-up path is pointed at Root and the search history is emptied before any window
    ''' opens. This keeps history and records from earlier runs out of the assertions.
    ''' </summary>
    Public Sub New()
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        SaveSetting("TALNOREL_Diary.NP", "VideoSearch", "SearchString", "")
        Directory.CreateDirectory(Vids)
        ' Only Root is created here, not its VideoInfoFolder. The test of a day without videos
        ' lists that folder, so that test depends on the windows having created it.
        Directory.CreateDirectory(Root)
        ' The answering timer is armed before any test body runs, so a message box from any window
        ' is answered. Without it a modal box would block the test for good.
        AnswerYes(Boxes, Messages)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The timer is disposed before the folder is deleted, so it no longer ticks into a test
        ' that is over.
        Boxes.Dispose()
        Directory.Delete(Work, True)
    End Sub

    ' ---- Records ----

    ''' <summary>A small file standing in for a video under Vids.</summary>
    Private Function Video(name As String) As String
        Dim p As String = Path.Combine(Vids, name)
        ' The parent folder is created first, so names with a subfolder such as
        ' Path.Combine("other", "a.mp4") also work.
        Directory.CreateDirectory(Path.GetDirectoryName(p))
        ' Four bytes that are no real video. The tests only need a file to exist at the path.
        File.WriteAllBytes(p, {0, 0, 0, 24})
        Return p
    End Function

    ''' <summary>A day's record: per entry video path, title and comment; each gets a 80x60 thumbnail "base.png".</summary>
    Private Sub WriteDay(ymd As String, ParamArray entries As String())
        Dim dir As String = Path.Combine(Root, "VideoInfoFolder", ymd)
        Directory.CreateDirectory(dir)
        Dim x As New StringBuilder("<?xml version=""1.0"" encoding=""shift_jis""?><VideoRoot>")
        ' Entries come in threes: path, title, comment. For example, WriteDay(ymd, a, "A", "", b,
        ' "B", "") writes two VideoData elements. A count that is not a multiple of three runs
        ' past the array's end.
        For i As Integer = 0 To entries.Length - 1 Step 3
            ' The thumbnail takes the video's base name, so a.mp4 gets a.png. Two videos with the
            ' same base name in one call would share one image file.
            Dim img As String = Path.GetFileNameWithoutExtension(entries(i)) & ".png"
            ' The values go into the XML unescaped, so titles and comments passed here contain no
            ' & or <. A tab in a comment is stored as it is, which the list test expects to be
            ' shown as a line break.
            x.AppendFormat("<VideoData name=""{0}""><VideoPath>{1}</VideoPath><ImageFileName>{2}</ImageFileName><VideoTitle>{3}</VideoTitle><VideoComment>{4}</VideoComment></VideoData>",
                           Path.GetFileName(entries(i)), entries(i), img, entries(i + 1), entries(i + 2))
            ' A blank 80x60 image. The list test and the search test check exactly that size to
            ' tell that the stored thumbnail was loaded.
            Using bmp As New Bitmap(80, 60)
                bmp.Save(Path.Combine(dir, img), Imaging.ImageFormat.Png)
            End Using
        Next
        ' The text is encoded with SJis so that the bytes match the shift_jis declaration written
        ' at the start of the string.
        File.WriteAllText(Path.Combine(dir, ymd & ".xml"), x.Append("</VideoRoot>").ToString, SJis)
    End Sub

    ''' <summary>A day's entries as "name|path|image|title|comment", read as Shift_JIS.</summary>
    Private Function ReadDay(ymd As String) As String()
        Dim doc As New XmlDocument
        ' The file is decoded by the reader with SJis, so the Japanese text comes back exactly as
        ' the window wrote it.
        Using sr As New StreamReader(Path.Combine(Root, "VideoInfoFolder", ymd, ymd & ".xml"), SJis)
            doc.Load(sr)
        End Using
        ' Each VideoData becomes its name attribute followed by its children's texts in document
        ' order: path, image, title, comment. For example, "a.mp4|C:\…\a.mp4|a.png|A|". An empty
        ' comment leaves the trailing bar.
        Return doc.DocumentElement.SelectNodes("VideoData").Cast(Of XmlElement).Select(
            Function(e) e.GetAttribute("name") & "|" & String.Join("|", e.ChildNodes.Cast(Of XmlNode).Select(Function(c) c.InnerText))).ToArray()
    End Function

    ' ---- Running the windows ----

    ''' <summary>Opens a window from the diary on Day (open clicks its opener); act runs once its Shown has run (LoadSw).</summary>
    Private Shared Sub FromDiary(Of T As Form)(open As Action(Of TRZR_Diary.NX.Form1), act As Action(Of T))
        ' A new diary is shown and set to Day before the opener runs, because the opened window
        ' takes its date from the diary.
        Dim diary As New TRZR_Diary.NX.Form1
        diary.Show()
        diary.DateTimePicker1.Value = Day
        Dim err As Exception = Nothing
        ' act runs inside the message loop of the modal window. An exception there would not reach
        ' the test, so it is stored in err. The Finally clause closes the window so that the modal
        ' call in open returns even when an assertion failed.
        Dim h = OnShown(Of T)(Sub(f)
                                  Try
                                      act(f)
                                  Catch ex As Exception
                                      err = ex
                                  Finally
                                      ' Some acts close the window themselves, for example with
                                      ' Escape or by emptying the repair list. Close is only
                                      ' called on a window still shown.
                                      If f.Visible Then f.Close()
                                  End Try
                              End Sub, Function(f) CBool(Field(f, "LoadSw")))
        ' This call blocks until the modal window closes, so all of act has run by the time it
        ' returns.
        open(diary)
        ' The Idle handler is removed so it cannot act on a window opened by a later call.
        RemoveHandler Application.Idle, h
        diary.Close()
        ' The failure from inside the loop is thrown again here, with its message and with the
        ' original exception as the inner one.
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    Private Shared ReadOnly VideoButton As Action(Of TRZR_Diary.NX.Form1) = Sub(d) d.ToolStrip3.Items("VideoListButton").PerformClick()
    Private Shared Function ToolMenu(name As String) As Action(Of TRZR_Diary.NX.Form1)
        ' DropDownItems returns a ToolStripItem, so the item is cast to reach the menu item's
        ' PerformClick.
        Return Sub(d) CType(d.ToolMenuItem.DropDownItems(name), ToolStripMenuItem).PerformClick()
    End Function

    ''' <summary>The next file dialog answers file, as a person typing its name and pressing Open.</summary>
    Private Shared Sub ChooseFile(file As String)
        ' The handler must be armed before the click that opens the dialog, because the dialog is
        ' modal. The dialog form's private owner field leads to the FileDialog, whose name box and
        ' Open button are then set and clicked.
        OnShown(Of Form)(Sub(dlg)
                             Dim fd As Object = dlg.GetType().GetField("owner", Hidden).GetValue(dlg)
                             CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(fd), ComboBox).Text = file
                             CType(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(fd), Button).PerformClick()
                         End Sub, Function(x) x.GetType().Name = "DialogForm")
    End Sub

    ''' <summary>
    ''' One left click at (0,0). It is reused for the MouseClick handlers, LinkLabel.OnClick and the
    ''' row clicks.
    ''' </summary>
    Private Shared ReadOnly LeftClick As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)

    ''' <summary>Chooses a video with the 選択 button and waits for the thumbnail the window takes of the player.</summary>
    Private Shared Sub ChooseVideo(f As frmVideoList, file As String)
        ' The answer is queued before SelBtn, because SelBtn opens the file dialog modally and
        ' returns only after it closes.
        ChooseFile(file)
        f.SelBtn.PerformClick()
        WaitFor(Function() f.OpeBtn.Enabled)
    End Sub

    Private Shared Function Entries(Of T)(f As frmVideoList, name As String) As T()
        ' Reads the window's private array of per-entry controls by field name. Index i is the
        ' i-th entry's control.
        Return CType(Field(f, name), T())
    End Function

    ' ---- The day's records (frmVideoList) ----

    <Fact>
    Public Sub List_ShowsTheDaysVideosWithThumbnails()
        Dim a As String = Video("a.mp4")
        ' The first comment holds a tab, which the window shows as a line break. The second
        ' entry's video exists, but its thumbnail is deleted below.
        WriteDay("20240503", a, "Sports day", "家族" & vbTab & "relay", Video("b.mp4"), "Beach", "")
        ' Without b.png the second entry cannot load its thumbnail, which drives the tooltip
        ' checked below.
        File.Delete(Path.Combine(Root, "VideoInfoFolder", "20240503", "b.png"))
        FromDiary(Of frmVideoList)(VideoButton,
            Sub(f)
                Assert.Equal("2024/5/03の動画をリンクします。", f.ToolStripStatusLabel1.Text)
                Assert.Equal("登録 2件", f.tsLabel1.Text)
                Dim boxes = Entries(Of GroupBox)(f, "GroupBox1"), pics = Entries(Of PictureBox)(f, "PictureBox1")
                Assert.Equal({"Sports day", "Beach"}, boxes.Select(Function(b) b.Text))
                Assert.Equal("家族" & vbCrLf & "relay", Entries(Of Label)(f, "Label4")(0).Text)
                Assert.Equal(a, CStr(pics(0).Tag))
                Assert.Equal(New Size(80, 60), pics(0).Image.Size)
                ' A thumbnail that cannot be read shows the load-failure image and says why.
                Assert.Equal("動画ファイルが存在しません", f.ToolTip1.GetToolTip(pics(1)))
                ' Escape through the KeyDown handler closes the window. FromDiary then finds it
                ' hidden and does not close it again.
                Raise(f, "frmVideoList_KeyDown", f, New KeyEventArgs(Keys.Escape))
            End Sub)
        ' A missing thumbnail is reported in a tooltip only, without a message box.
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub List_OfADayWithoutVideos_LeavesNoFolder()
        ' Opening the list for a day without records and closing it must leave no day folder
        ' behind.
        FromDiary(Of frmVideoList)(VideoButton, Sub(f) Assert.Equal("登録 0件", f.tsLabel1.Text))
        Assert.Empty(Directory.GetDirectories(Path.Combine(Root, "VideoInfoFolder")))
    End Sub

    <Fact>
    Public Sub Add_SavesTheEntryWithKeywordsAndTheThumbnailThePlayerShows()
        ' The keyword file holds two K elements. The window shows each as a LinkLabel in
        ' FlowLayoutPanel1, which the loop below clicks.
        File.WriteAllText(Root & "PhotoKeywordXmlFile.xml", "<?xml version=""1.0"" encoding=""shift_jis""?><写真キーワードRoot><K>家族</K><K>運動会</K></写真キーワードRoot>", SJis)
        Dim v As String = Video("運動会.mp4")
        FromDiary(Of frmVideoList)(VideoButton,
            Sub(f)
                ChooseVideo(f, v)
                ' The title defaults to the video's base name.
                Assert.Equal("運動会", f.TextBox2.Text)
                ' The title is replaced after that default, so the saved title is this text with
                ' its & < > characters.
                f.TextBox2.Text = "A&B<C>"
                ' A keyword starts the comment, the next follows after a space.
                For Each word In {"家族", "運動会"}
                    Dim lnk = f.FlowLayoutPanel1.Controls.OfType(Of LinkLabel).First(Function(l) l.Text = word)
                    ' LinkLabel has no PerformClick, so its protected OnClick is invoked with a
                    ' left click.
                    lnk.GetType().GetMethod("OnClick", Hidden).Invoke(lnk, {LeftClick})
                Next
                ' SaveBtn only adds the entry to the window's list, raising the count to 1. The
                ' day file is written by tsSave.
                f.SaveBtn.PerformClick()
                Assert.Equal("登録 1件", f.tsLabel1.Text)
                ClickItem(f, "tsSave")
            End Sub)
        ' & < > \ are kept full width in the record.
        Assert.Equal({"運動会.mp4|" & v & "|運動会.png|A＆B＜C＞|家族 運動会"}, ReadDay("20240503"))
        Dim dir As String = Path.Combine(Root, "VideoInfoFolder", "20240503")
        Assert.Contains("encoding=""shift_jis""", File.ReadAllText(Path.Combine(dir, "20240503.xml"), SJis))
        ' The thumbnail is the player's area as the screen shows it: the stand-in's black with the file's name.
        Using thumb As New Bitmap(Path.Combine(dir, "運動会.png"))
            ' 345x242 is the size of the player's area.
            Assert.Equal(New Size(345, 242), thumb.Size)
            Assert.Equal(Color.Black.ToArgb, thumb.GetPixel(2, 2).ToArgb)
            ' Row 121 is the middle of the 242-pixel height. At least one bright pixel there shows
            ' the file name drawn on the black background.
            Assert.Contains(Enumerable.Range(0, 345).Select(Function(i) thumb.GetPixel(i, 121).GetBrightness), Function(b) b > 0.5)
        End Using
    End Sub

    <Fact>
    Public Sub Add_RefusesAVideoOfTheSameName()
        WriteDay("20240503", Video("a.mp4"), "A", "")
        FromDiary(Of frmVideoList)(VideoButton,
            Sub(f)
                ' A different file in another folder, but with the same file name as the one
                ' already recorded.
                ChooseFile(Video(Path.Combine("other", "a.mp4")))
                f.SelBtn.PerformClick()
                ' Label3 stays empty and SaveBtn stays disabled, so the chosen file was not taken.
                Assert.Equal("", f.Label3.Text)
                Assert.False(f.SaveBtn.Enabled)
            End Sub)
        Assert.Equal({"同名のビデオがあるため登録できません"}, Messages)
    End Sub

    <Fact>
    Public Sub EditAndDelete_RewriteTheRecordAndItsThumbnails()
        Dim a As String = Video("a.mp4")
        WriteDay("20240503", a, "A", "", Video("b.mp4"), "B", "")
        FromDiary(Of frmVideoList)(VideoButton,
            Sub(f)
                ' Button1 of an entry loads that entry for editing. As when choosing a video, the
                ' test waits for OpeBtn before going on.
                Raise(f, "Button1_MouseClick", Entries(Of Button)(f, "Button1")(0), LeftClick)
                WaitFor(Function() f.OpeBtn.Enabled)
                Assert.Equal("A", f.TextBox2.Text)
                f.TextBox3.Text = "line1" & vbCrLf & "line2"
                f.SaveBtn.PerformClick()
                ' Button2 deletes the second entry. The timer answers the confirmation Yes and
                ' records its text.
                Raise(f, "Button2_MouseClick", Entries(Of Button)(f, "Button2")(1), LeftClick)
                Assert.Equal("登録 1件", f.tsLabel1.Text)
                ClickItem(f, "tsSave")
            End Sub)
        Assert.Equal({"選択した動画情報を削除してもいいですか？"}, Messages)
        ' A line break is kept as a tab; the thumbnail is taken again under the video's name.
        Assert.Equal({"a.mp4|" & a & "|a.png|A|line1" & vbTab & "line2"}, ReadDay("20240503"))
        ' The file names are sorted so that the assertion does not depend on the order GetFiles
        ' returns. b.png is gone with its entry.
        Assert.Equal({"20240503.xml", "a.png"}, Directory.GetFiles(Path.Combine(Root, "VideoInfoFolder", "20240503")).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub Save_WithNoEntriesLeft_RemovesTheDay()
        WriteDay("20240503", Video("a.mp4"), "A", "")
        FromDiary(Of frmVideoList)(VideoButton,
            Sub(f)
                ' Deleting the only entry and saving is the case that removes the whole day
                ' folder.
                Raise(f, "Button2_MouseClick", Entries(Of Button)(f, "Button2")(0), LeftClick)
                ClickItem(f, "tsSave")
            End Sub)
        Assert.False(Directory.Exists(Path.Combine(Root, "VideoInfoFolder", "20240503")))
    End Sub

    <Fact>
    Public Sub Add_AfterTheOnlyEntryIsDeleted_KeepsEachThumbnailOfOneBaseName()
        WriteDay("20240503", Video("a.mp4"), "A", "")
        ' a.mov and a.mp4 share the base name "a". The deleted entry was a.mp4 too.
        Dim mov As String = Video("a.mov"), mp4 As String = Video("a.mp4")
        FromDiary(Of frmVideoList)(VideoButton,
            Sub(f)
                ' The first slot is used again for the next video.
                Raise(f, "Button2_MouseClick", Entries(Of Button)(f, "Button2")(0), LeftClick)
                ' Each video goes through the same choose-then-save path. a.mov is saved first, so
                ' it gets a.png, and a.mp4 finds that name taken.
                For Each v In {mov, mp4}
                    ChooseVideo(f, v)
                    f.SaveBtn.PerformClick()
                Next
                ' Every entry box is visible and still on this form, so the reused slot was put
                ' back into the window.
                Assert.All(Entries(Of GroupBox)(f, "GroupBox1"), Sub(b) Assert.True(b.Visible AndAlso b.FindForm() Is f))
                ClickItem(f, "tsSave")
            End Sub)
        ' A second video of that base name keeps its extension in its thumbnail's name.
        Assert.Equal({"a.mov|" & mov & "|a.png|a|", "a.mp4|" & mp4 & "|a.mp4.png|a|"}, ReadDay("20240503"))
        Assert.True(File.Exists(Path.Combine(Root, "VideoInfoFolder", "20240503", "a.mp4.png")))
    End Sub

    <Fact>
    Public Sub Play_PausesRestartsAndStops_WithTheEditingLockedWhilePlaying()
        FromDiary(Of frmVideoList)(VideoButton,
            Sub(f)
                ChooseVideo(f, Video("a.mp4"))
                f.OpeBtn.PerformClick()
                ' OpeBtnImage names the state the play button shows: Pause while playing, Restart
                ' while paused, Run when stopped.
                Assert.Equal("Pause", Field(f, "OpeBtnImage"))
                Assert.True(f.StopBtn.Enabled)
                ' While the video plays, saving and editing the title are off. Pausing turns them
                ' back on.
                Assert.False(f.SaveBtn.Enabled Or f.TextBox2.Enabled)
                ' The window stays while the video plays.
                f.Close()
                Assert.True(f.Visible)
                f.OpeBtn.PerformClick()
                Assert.Equal("Restart", Field(f, "OpeBtnImage"))
                Assert.True(f.SaveBtn.Enabled And f.TextBox2.Enabled)
                f.OpeBtn.PerformClick()
                Assert.Equal("Pause", Field(f, "OpeBtnImage"))
                ' The player reports the end of the video: the window stops as its Stop button does.
                f.wmp.Ctlcontrols.stop()
                Assert.Equal("Run", Field(f, "OpeBtnImage"))
                Assert.False(f.StopBtn.Enabled)
                Assert.True(f.SaveBtn.Enabled And f.TextBox2.Enabled)
                ' The test waits for Timer2 to turn off before act returns and FromDiary closes
                ' the window.
                WaitFor(Function() Not f.Timer2.Enabled)
            End Sub)
        Assert.Equal("再生中のためウィンドウを閉じることはできません", Messages(0))
    End Sub

    ' ---- Search (frmVideoSearch) ----

    Private Sub TwoDays()
        ' 0501 has a comment holding "Relay" after a tab. 0503, which is Day, has a hiragana title
        ' and "Family trip".
        WriteDay("20240501", Video("a.mp4"), "Sports day", "家族" & vbTab & "Relay")
        WriteDay("20240503", Video("b.mp4"), "うんどうかい", "Family trip")
    End Sub

    Private Shared Function Search(f As frmVideoSearch, text As String, useOr As Boolean) As String
        ' Both radio buttons are set explicitly: RadioButton2 means OR and RadioButton1 means AND.
        ' TsLabel1 then holds the hit count text, which is returned.
        f.ComboBox1.Text = text
        f.RadioButton2.Checked = useOr
        f.RadioButton1.Checked = Not useOr
        f.SearchBtn.PerformClick()
        Return f.TsLabel1.Text
    End Function

    <Fact>
    Public Sub Search_AndOr_OverTitlesAndComments_KeepsTheHistory()
        TwoDays()
        FromDiary(Of frmVideoSearch)(ToolMenu("VideoSearchMenuItem"),
            Sub(f)
                ' With CheckBox1 checked, the date pickers do not narrow the search. The other
                ' search test unchecks it to narrow by date.
                f.CheckBox1.Checked = True
                ' In OR mode, "relay" hits 0501 and "family" hits 0503, giving 2 hits. The match
                ' ignores case, since "Relay" and "Family" are found.
                Assert.Equal("2件がヒットしました", Search(f, "family relay", True))
                Dim dates = CType(Field(f, "Label3"), Label()), texts = CType(Field(f, "RichTextBox1"), RichTextBox())
                Assert.Equal({"2024/05/01", "2024/05/03"}, dates.Select(Function(l) l.Text))
                Assert.Equal(New Size(80, 60), CType(Field(f, "PictureBox1"), PictureBox())(1).Image.Size)
                ' Title and comment are joined with a line feed, and the comment's tab is dropped
                ' from the text shown.
                Assert.Equal("Sports day" & vbLf & "家族Relay", texts(0).Text)
                texts(1).Select(texts(1).Text.IndexOf("Family"), 6)
                Assert.Equal(Color.Red.ToArgb, texts(1).SelectionColor.ToArgb)
                ' In AND mode, only 0503 holds both "family" and "trip".
                Assert.Equal("1件がヒットしました", Search(f, "family trip", False))
                ' In AND mode, no day holds both words. The label is left empty and one message
                ' box is shown, the only one this test expects.
                Assert.Equal("", Search(f, "family relay", False))
                ' The history keeps the last search last; the list shows the newest first.
                Assert.Equal("family trip" & vbTab & "family relay", GetSetting("TALNOREL_Diary.NP", "VideoSearch", "SearchString"))
                Assert.Equal("family relay", f.ComboBox1.Items(0))
            End Sub)
        Assert.Equal({"指定したテキストはヒットしませんでした"}, Messages)
    End Sub

    <Fact>
    Public Sub Search_NarrowsByDate_AndIgnoresKanaTypeAndWidth()
        TwoDays()
        FromDiary(Of frmVideoSearch)(ToolMenu("VideoSearchMenuItem"),
            Sub(f)
                ' With CheckBox1 off, both pickers set to Day limit the search to 0503 alone.
                f.CheckBox1.Checked = False
                f.DateTimePicker1.Value = Day
                f.DateTimePicker2.Value = Day
                ' Half-width katakana ｳﾝﾄﾞｳｶｲ matches the hiragana title. "sports" would match
                ' 0501, but that day is outside the range, so the count is 1.
                Assert.Equal("1件がヒットしました", Search(f, "ｳﾝﾄﾞｳｶｲ sports", True))
                Assert.Equal("2024/05/03", CType(Field(f, "Label3"), Label())(0).Text)
                ' Two spaces between the words are one gap.
                Assert.Equal("1件がヒットしました", Search(f, "sports  うんどうかい", True))
            End Sub)
    End Sub

    ' ---- Repair (frmVideoRepair) ----

    ''' <summary>The listed video names (in the order the day files are found), or those whose row is marked.</summary>
    Private Shared Function Rows(f As frmVideoRepair, Optional marked As Boolean = False) As String()
        ' Cell 0's back colour DodgerBlue marks a row and cell 2 holds the video name. Callers
        ' sort the result because the listing order follows the day files found.
        Return f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not marked OrElse r.Cells(0).Style.BackColor = Color.DodgerBlue).
            Select(Function(r) CStr(r.Cells(2).Value)).ToArray()
    End Function

    Private Shared Sub ClickRow(f As frmVideoRepair, name As String)
        Dim row As Integer = Array.IndexOf(Rows(f), name)
        ' The click is raised on column 1 of the row whose name matches.
        Raise(f, "DataGridView1_CellMouseClick", f.DataGridView1, New DataGridViewCellMouseEventArgs(1, row, 0, 0, LeftClick))
    End Sub

    <Fact>
    Public Sub RepairAll_SwapsTheFolderChosenInFrmDirectory()
        ' Neither file under "old" is created, so both links are broken. "older" shares the text
        ' "old" at its start but is a different folder.
        Dim oldA As String = Path.Combine(Vids, "old", "a.mp4"), oldB As String = Path.Combine(Vids, "old", "sub", "b.mp4")
        Dim elsewhere As String = Path.Combine(Vids, "older", "c.mp4")
        ' here.mp4 exists, so its link is not broken and is never listed.
        WriteDay("20240501", oldA, "A", "", Video("here.mp4"), "Here", "")
        WriteDay("20240503", oldB, "B", "", elsewhere, "C", "")
        Dim newDir As String = Path.Combine(Vids, "new")
        FromDiary(Of frmVideoRepair)(ToolMenu("VideoRepairMenuItem"),
            Sub(f)
                ' Only the links whose file is missing are listed.
                Assert.Equal({"a.mp4", "b.mp4", "c.mp4"}, Rows(f).OrderBy(Function(s) s))
                ' RadioButton1 is the mode that repairs every link under one folder at once.
                f.RadioButton1.Checked = True
                ' The folder dialog is modal and opens on the row click, so its action is queued
                ' first. It picks the "old" folder from its list and confirms with OK.
                OnShown(Of TRZR_LinkFile.NX.frmDirectory)(Sub(d)
                                                              Dim list = CType(d.Controls.Find("ListBox1", True)(0), ListBox)
                                                              list.SelectedItem = Path.Combine(Vids, "old")
                                                              CType(d.Controls.Find("OkBtn", True)(0), Button).PerformClick()
                                                          End Sub)
                ClickRow(f, "a.mp4")
                ' "old" takes the paths under that folder, not those under "older".
                Assert.Equal({"a.mp4", "b.mp4"}, Rows(f, True).OrderBy(Function(s) s))
                Assert.Equal(Path.Combine(Vids, "old"), f.Label1.Text)
                f.Label2.Text = newDir ' what the folder dialog of 参照 sets
                ClickItem(f, "tsRepair")
                ' Two links are repaired: a.mp4 and b.mp4 under "old".
                Assert.StartsWith("2件のリンク情報を修復しました", f.GuideLabel.Text)
            End Sub)
        Assert.Equal("a.mp4|" & Path.Combine(newDir, "a.mp4") & "|a.png|A|", ReadDay("20240501")(0))
        ' The part of the path below the chosen folder is kept: old\sub\b.mp4 becomes
        ' new\sub\b.mp4. c.mp4 under "older" keeps its path.
        Assert.Equal({"b.mp4|" & Path.Combine(newDir, "sub", "b.mp4") & "|b.png|B|", "c.mp4|" & elsewhere & "|c.png|C|"}, ReadDay("20240503"))
    End Sub

    <Fact>
    Public Sub RepairOne_TakesAFileOfTheSameNameOnly()
        WriteDay("20240503", Path.Combine(Vids, "gone", "a.mp4"), "A", "")
        Dim moved As String = Video(Path.Combine("moved", "a.mp4"))
        FromDiary(Of frmVideoRepair)(ToolMenu("VideoRepairMenuItem"),
            Sub(f)
                ' RadioButton2 repairs a single link through a file chosen with lookBtn.
                f.RadioButton2.Checked = True
                ClickRow(f, "a.mp4")
                ' z.mp4 does not have the broken link's file name, so it is refused and Label2
                ' stays empty.
                ChooseFile(Video(Path.Combine("moved", "z.mp4")))
                f.lookBtn.PerformClick()
                Assert.Equal("", f.Label2.Text)
                ChooseFile(moved)
                f.lookBtn.PerformClick()
                ClickItem(f, "tsRepair")
            End Sub)
        ' The refusal is the second message box text of this test.
        Assert.Equal("動画ファイル名は修復前と同じでなければなりません", Messages(1))
        Assert.Equal({"a.mp4|" & moved & "|a.png|A|"}, ReadDay("20240503"))
    End Sub

    <Fact>
    Public Sub RepairDelete_RemovesTheLinkItsThumbnailAndAnEmptyDay()
        WriteDay("20240501", Path.Combine(Vids, "gone", "a.mp4"), "A", "")
        Dim b As String = Video("b.mp4")
        WriteDay("20240503", Path.Combine(Vids, "gone", "c.mp4"), "C", "", b, "B", "")
        FromDiary(Of frmVideoRepair)(ToolMenu("VideoRepairMenuItem"),
            Sub(f)
                ' In RadioButton3's mode a row click deletes that link, with the confirmation
                ' answered Yes by the timer.
                f.RadioButton3.Checked = True
                ClickRow(f, "c.mp4")
                ' c.mp4's row is gone. b.mp4 was never listed because its file exists.
                Assert.Equal({"a.mp4"}, Rows(f))
                ClickRow(f, "a.mp4")
            End Sub)
        Assert.Equal({"b.mp4|" & b & "|b.png|B|"}, ReadDay("20240503"))
        ' The deleted link's thumbnail goes with it, while b's entry and image stay.
        Assert.False(File.Exists(Path.Combine(Root, "VideoInfoFolder", "20240503", "c.png")))
        ' 0501 held only a.mp4, so deleting it removed the day folder.
        Assert.False(Directory.Exists(Path.Combine(Root, "VideoInfoFolder", "20240501")))
        ' With nothing left to repair the window says so and closes.
        Assert.Equal("修復が必要な動画ファイルは存在しません", Messages.Last)
    End Sub

End Class
