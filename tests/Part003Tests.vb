' 003: the photo import browser (frmPhotoAdd) with its size and comment window (frmSizeChange), opened
' from the diary's Tool menu on a day; the chosen photos go into that day's IMAGE folders and INI.
' The windows show themselves modally, so each test acts on them from the message loop; a timer
' answers the message boxes Yes and keeps their texts.
Imports System.Drawing.Imaging
Imports System.Reflection
Imports System.Text
Imports DrabeMex.NX

Public Class Part003Tests
    Implements IDisposable

    ' Under the home folder: Mono's folder dialog finds a path given to its tree only there.
    Private ReadOnly Work As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "p003_" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' With the trailing separator, Root works as the diary's PATH setting.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Work, "root") & Path.DirectorySeparatorChar
    Private ReadOnly Src As String = Path.Combine(Work, "src")
    ''' <summary>
    ''' Day's photo folder, IMAGE\yyyymmdd for 2024-06-09.
    ''' </summary>
    Private ReadOnly DayDir As String = Path.Combine(Root, "IMAGE", "20240609")
    Private Shared ReadOnly Day As New Date(2024, 6, 9)
    ''' <summary>
    ''' Message box texts collect here in the order they were answered.
    ''' </summary>
    Private ReadOnly Messages As New List(Of String)
    Private ReadOnly Boxes As New Timer With {.Interval = 50}
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Public Sub New()
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        SaveSetting("TALNOREL_Diary.NP", "Photo", "picFolder", Src)
        ' picSize 1 makes the import cap the long side at 1024 without opening the size window.
        SaveSetting("TALNOREL_Diary.NP", "Photo", "picSize", "1")
        ' A limit of 99 lets two picks leave 97 (残り97枚).
        SaveSetting("TALNOREL_Diary.NP", "Photo", "PicMaxKensu", "99")
        ' Slider position 0 gives 80-pixel-high thumbnails: 2000×1500 scales to 107×80.
        SaveSetting("TALNOREL_Diary.NP", "PhotoAdd", "TrackBar", "0")
        Directory.CreateDirectory(Path.Combine(Src, "sub"))
        ' a.jpg is 2000×1500, above every size cap; b.png is a portrait smaller than 1024.
        MakePhoto(Path.Combine(Src, "a.jpg"), 2000, 1500, Color.Red, ImageFormat.Jpeg)
        MakePhoto(Path.Combine(Src, "b.png"), 600, 800, Color.Blue, ImageFormat.Png)
        ' c.gif lies in a subfolder, so a listing of Src alone shows two photos.
        MakePhoto(Path.Combine(Src, "sub", "c.gif"), 640, 480, Color.Lime, ImageFormat.Gif)
        AnswerYes(Boxes, Messages)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops and frees the message box timer before the folder tree is deleted.
        Boxes.Dispose()
        Directory.Delete(Work, True)
    End Sub

    Private Shared Sub MakePhoto(file As String, w As Integer, h As Integer, c As Color, fmt As ImageFormat)
        Using bmp As New Bitmap(w, h), g = Graphics.FromImage(bmp)
            ' The whole bitmap is filled with one colour, so any pixel identifies which photo was
            ' saved.
            g.Clear(c)
            bmp.Save(file, fmt)
        End Using
    End Sub

    ' ---- Helpers ----

    ''' <summary>Opens the browser from the diary's Tool menu on Day; act runs once it has listed the source folder.</summary>
    Private Shared Sub ImportFromDiary(act As Action(Of frmPhotoAdd))
        Dim diary As New TRZR_Diary.NX.Form1
        diary.Show()
        ' The browser's target day is taken from the diary's date picker.
        CType(diary.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = Day
        Dim err As Exception = Nothing
        Dim h = OnShown(Of frmPhotoAdd)(
            Sub(f)
                Try
                    ' act waits until the browser's LoadSw reads True, after it has listed the
                    ' source folder.
                    WaitFor(Function() CBool(Field(f, "LoadSw")))
                    act(f)
                Catch ex As Exception
                    err = ex
                Finally
                    ' Closing ends the browser's modal wait so the menu click below can return.
                    If f.Visible Then f.Close()
                End Try
            End Sub)
        ' The click returns only when the browser has closed. The handler is then detached from
        ' Application.Idle so it cannot act on a later window.
        CType(diary.MainMenuStrip.Items("ToolMenuItem"), ToolStripMenuItem).DropDownItems("PhotoAddMenuItem").PerformClick()
        RemoveHandler Application.Idle, h
        diary.Close()
        ' The failure is wrapped, with the original as inner exception, to surface it outside the
        ' message loop.
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>A left click on the folder's node in the tree: its photos are listed.</summary>
    Private Shared Sub OpenFolder(f As frmPhotoAdd, folder As String)
        ' Tree nodes are keyed by full folder path, which
        ' SourceFolder_ChosenInTheFolderDialog_AndHelp also asserts on the root node's Name.
        Dim node = f.TreeView1.Nodes.Find(folder, True)(0)
        Raise(f, "TreeView1_NodeMouseClick", f.TreeView1, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0))
    End Sub

    ''' <summary>The index of a listed photo by its file name.</summary>
    Private Shared Function Idx(f As frmPhotoAdd, name As String) As Integer
        ' dtFullpathArray holds full paths of the listed photos; FindIndex gives -1 for a name not
        ' listed.
        Return Array.FindIndex(CType(Field(f, "dtFullpathArray"), String()), Function(p) Path.GetFileName(p) = name)
    End Function

    ''' <summary>A click on a listed photo's select (PicSelBtn) or edit (PicHenBtn) button.</summary>
    Private Shared Sub Press(f As frmPhotoAdd, buttons As String, name As String)
        ' The button array field and its handler share the name stem, so one string picks both.
        Raise(f, buttons & "_Click", CType(Field(f, buttons), Button())(Idx(f, name)), EventArgs.Empty)
    End Sub

    Private Function Ini() As String
        ' The INI is read as code page 932 (Shift_JIS), and its lines are joined with "|" so one
        ' string compares the whole file.
        Return String.Join("|", File.ReadAllLines(Path.Combine(DayDir, "20240609.txt"), Encoding.GetEncoding(932)))
    End Function

    Private Shared Function SizeOf(file As String) As Size
        ' Image.FromFile keeps the file locked until disposed, and Dispose must later delete the
        ' tree.
        Using img = Image.FromFile(file)
            Return img.Size
        End Using
    End Function

    ' ---- Jobs ----

    <Fact>
    Public Sub ChosenPhotos_GoIntoTheDay_WithThumbnailsAndOrder()
        ImportFromDiary(Sub(f)
                            OpenFolder(f, Src)
                            Press(f, "PicSelBtn", "b.png")
                            Press(f, "PicSelBtn", "a.jpg")
                            ' Two picks out of a limit of 99 leave 97.
                            Assert.Equal("2枚取り込みました。残り97枚選択できます", f.ssLabel4.Text)
                            ClickItem(f, "tsSave")
                        End Sub)
        ' picSize 1 caps the long side at 1024 without asking; smaller photos keep their size.
        Assert.Equal(New Size(1024, 768), SizeOf(Path.Combine(DayDir, "a.jpg")))
        Assert.Equal(New Size(600, 800), SizeOf(Path.Combine(DayDir, "b.png")))
        ' Thumbnails cap the long side at 160: 2000×1500 gives 160×120, and 600×800 gives 120×160.
        Assert.Equal(New Size(160, 120), SizeOf(Path.Combine(Root, "IMAGE", "Thumbs", "20240609", "a.jpg")))
        Assert.Equal(New Size(120, 160), SizeOf(Path.Combine(Root, "IMAGE", "Thumbs", "20240609", "b.png")))
        ' a.jpg is listed first although b.png was picked first.
        Assert.Equal("[並び順]|00=a.jpg|01=b.png", Ini())
    End Sub

    <Fact>
    Public Sub SizeWindow_SetsTheSizeAndTheComment()
        SaveSetting("TALNOREL_Diary.NP", "Photo", "picSize", "6")
        ImportFromDiary(Sub(f)
                            OpenFolder(f, Src)
                            ' The handler is set before Press opens the size window, so it acts on
                            ' that window.
                            OnShown(Of frmSizeChange)(Sub(sc)
                                                          ' picSize 6 opens the window on 1536; each choice shows its result.
                                                          Assert.True(sc.SizeBtn2.Checked)
                                                          ' 2000×1500 with a long side of 1536 gives
                                                          ' 1500×1536/2000 = 1152.
                                                          Assert.Equal("最大1536pixel（1536×1152Pixel）", sc.SizeBtn2.Text)
                                                          Assert.Same(sc.PhotoImageLink, sc.PictureBox1.Image)
                                                          sc.SizeBtn1.Checked = True
                                                          sc.TextBox1.Text = "海辺の朝" & vbCrLf & "a/b|c"
                                                          ClickItem(sc, "tsSave")
                                                      End Sub)
                            Press(f, "PicSelBtn", "a.jpg")
                            ' The list label shows the chosen 1024: 1500×1024/2000 = 768.
                            Assert.Equal("1024×768Pixel", CType(Field(f, "Lbl2"), Label())(Idx(f, "a.jpg")).Text)
                            ClickItem(f, "tsSave")
                        End Sub)
        Assert.Equal(New Size(1024, 768), SizeOf(Path.Combine(DayDir, "a.jpg")))
        ' The comment is kept as the viewer reads captions: TAB for a line break, "/" and "|" full width.
        Dim comment As String = ""
        ' PicCommentGetSub fills comment through its ByRef argument from the day's INI.
        Call New LorraRia.PictureReadAndDisp2().PicCommentGetSub("a.jpg", comment, Path.Combine(DayDir, "20240609.txt"))
        Assert.Equal("海辺の朝" & vbTab & "a／b｜c", comment)
    End Sub

    <Fact>
    Public Sub PhotoClicked_ShownLargeOnly()
        SaveSetting("TALNOREL_Diary.NP", "Photo", "picSize", "0")
        ImportFromDiary(Sub(f)
                            OpenFolder(f, Src)
                            ' With picSize 0, the pick goes straight in without a size window.
                            Press(f, "PicSelBtn", "b.png")
                            Dim shown As Boolean = False
                            OnShown(Of frmSizeChange)(Sub(sc)
                                                          Assert.False(sc.tsSave.Visible)
                                                          Assert.False(sc.SizeBtn1.Enabled)
                                                          Assert.True(sc.TextBox1.ReadOnly)
                                                          ' The window shows the original size of b.png,
                                                          ' 600×800.
                                                          Assert.Equal("原サイズ：600×800Pixel", sc.ssLabel1.Text)
                                                          shown = True
                                                          Raise(sc, "frmSizeChange_KeyDown", sc, New KeyEventArgs(Keys.Escape))
                                                      End Sub)
                            Dim pic = CType(Field(f, "PicBox"), PictureBox())(Idx(f, "b.png"))
                            Raise(f, "PicBox_MouseUp", pic, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                            Assert.True(shown)
                            ' Viewing the photo leaves the single pick untouched.
                            Assert.Equal(1, CType(Field(f, "SList"), SortedList).Count)
                            ' Closing without saving asks, and posts nothing.
                            ClickItem(f, "tsExit")
                        End Sub)
        Assert.Equal({"取り込んだ写真があります。掲載せずに終了しても良いですか？"}, Messages)
        ' Nothing was saved, so the day's photo folder was never created.
        Assert.False(Directory.Exists(DayDir))
    End Sub

    <Fact>
    Public Sub SourceFolder_ChosenInTheFolderDialog_AndHelp()
        Dim subFolder = Path.Combine(Src, "sub")
        ImportFromDiary(Sub(f)
                            ' Mono's folder dialog: the folder is picked in its tree, then OK.
                            OnShown(Of Form)(Sub(d)
                                                 Dim tree = d.Controls.OfType(Of TreeView)().First()
                                                 ' SelectedPath on the dialog's tree is set by
                                                 ' reflection, as it may not be public.
                                                 tree.GetType().GetProperty("SelectedPath", Hidden Or BindingFlags.Public).SetValue(tree, subFolder)
                                                 d.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                             End Sub, Function(d) d.GetType().Namespace = "System.Windows.Forms")
                            Raise(f, "selectBtn_Click", f.selectBtn, EventArgs.Empty)
                            Assert.Equal(subFolder, f.TreeView1.Nodes(0).Name)
                            ClickItem(f, "tsHelp")
                            ' Help opens on the browser's own section.
                            Assert.Equal("Photo.htm#0010", Application.OpenForms.OfType(Of TRZR_Help.NX.frmHelp)().Single().cmdLinkAddress)
                            ClickItem(f, "tsExit")
                        End Sub)
        Assert.Equal(subFolder, GetSetting("TALNOREL_Diary.NP", "Photo", "picFolder"))
        ' The help window opened from the browser closes with it.
        Assert.False(Application.OpenForms.OfType(Of TRZR_Help.NX.frmHelp)().Any())
    End Sub

    <Fact>
    Public Sub FolderThumbnails_ScaledByTheSlider_AndKept()
        ImportFromDiary(Sub(f)
                            OpenFolder(f, Src)
                            ' Only the two photos directly in Src count; c.gif in sub does not.
                            Assert.Equal("2枚", f.ssLabel1.Text)
                            Assert.Equal("src", f.TreeView1.Nodes(0).Text)
                            Dim pic = CType(Field(f, "PicBox"), PictureBox())(Idx(f, "a.jpg"))
                            Assert.Equal(New Size(107, 80), pic.Size)
                            f.TrackBar1.Value = 5
                            ' Position 5 doubles the thumbnail height to 160: 2000×1500 gives
                            ' 213×160.
                            Assert.Equal(New Size(213, 160), pic.Size)
                            ClickItem(f, "tsExit")
                        End Sub)
        Assert.Equal("5", GetSetting("TALNOREL_Diary.NP", "PhotoAdd", "TrackBar"))
    End Sub

    ' ---- Rules ----

    <Fact>
    Public Sub SizeWindowClosedWithoutDecision_ChangesNothing()
        ' picSize 4 makes every pick open the size window.
        SaveSetting("TALNOREL_Diary.NP", "Photo", "picSize", "4")
        ImportFromDiary(Sub(f)
                            OpenFolder(f, Src)
                            OnShown(Of frmSizeChange)(Sub(sc) ClickItem(sc, "tsExit"))
                            Press(f, "PicSelBtn", "a.jpg")
                            ' Leaving the size window by tsExit cancels the pick.
                            Assert.Equal(0, CType(Field(f, "SList"), SortedList).Count)
                            ' Chosen at 1024, then the edit is closed: the photo keeps 1024.
                            OnShown(Of frmSizeChange)(Sub(sc)
                                                          sc.SizeBtn1.Checked = True
                                                          ClickItem(sc, "tsSave")
                                                      End Sub)
                            ' The second pick, saved at 1024 through the handler above.
                            Press(f, "PicSelBtn", "a.jpg")
                            OnShown(Of frmSizeChange)(Sub(sc)
                                                          Assert.True(sc.SizeBtn1.Checked)
                                                          sc.SizeBtn3.Checked = True
                                                          sc.Close()
                                                      End Sub)
                            ' The edit button reopens the window with 1024 still checked; closing
                            ' it without saving keeps that size.
                            Press(f, "PicHenBtn", "a.jpg")
                            ClickItem(f, "tsSave")
                        End Sub)
        Assert.Equal(New Size(1024, 768), SizeOf(Path.Combine(DayDir, "a.jpg")))
    End Sub

    <Fact>
    Public Sub SelectionsFromEachFolderVisited_AreAllImported()
        SaveSetting("TALNOREL_Diary.NP", "Photo", "picSize", "0")
        ImportFromDiary(Sub(f)
                            OpenFolder(f, Src)
                            Press(f, "PicSelBtn", "b.png")
                            OpenFolder(f, Path.Combine(Src, "sub"))
                            Press(f, "PicSelBtn", "c.gif")
                            ' Each folder node shows how many of its photos were picked.
                            Assert.Equal({"src（1）", "sub（1）"}, {f.TreeView1.Nodes(0).Text, f.TreeView1.Nodes(0).Nodes(0).Text})
                            ClickItem(f, "tsSave")
                        End Sub)
        ' Each is its own photo, not the one at its index in the folder shown last.
        For Each name In {"b.png", "sub/c.gif"}
            ' b.png is blue and c.gif lime, so a photo saved from the wrong file fails the pixel
            ' check.
            Using made = New Bitmap(Path.Combine(Src, name)), saved = New Bitmap(Path.Combine(DayDir, Path.GetFileName(name)))
                Assert.Equal(made.Size, saved.Size)
                Assert.Equal(made.GetPixel(10, 10), saved.GetPixel(10, 10))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub DayLimit_CountsTheDaysPhotos_WhichKeepTheirPlace()
        SaveSetting("TALNOREL_Diary.NP", "Photo", "PicMaxKensu", "2")
        Directory.CreateDirectory(DayDir)
        MakePhoto(Path.Combine(DayDir, "a.jpg"), 40, 30, Color.Black, ImageFormat.Jpeg)
        ImportFromDiary(Sub(f)
                            ' A limit of 2 with one photo already in the day leaves room for one.
                            Assert.Equal("最大1枚選択できます", f.ssLabel4.Text)
                            OpenFolder(f, Src)
                            Press(f, "PicSelBtn", "a.jpg")
                            Press(f, "PicSelBtn", "b.png")
                            ' The second pick is refused with a message and this label.
                            Assert.Equal("これ以上取り込みできません", f.ssLabel4.Text)
                            ClickItem(f, "tsSave")
                        End Sub)
        Assert.Equal({"取り込み可能枚数に達しています。取り込みはできません。"}, Messages)
        ' The new photo takes a free name after the day's own photo, listed before it had an order.
        Assert.Equal(New Size(1024, 768), SizeOf(Path.Combine(DayDir, "a_1.jpg")))
        Assert.Equal("[並び順]|00=a.jpg|01=a_1.jpg", Ini())
        ' A full day opens no browser.
        Messages.Clear()
        ' The day now holds two photos, so a message replaces the browser; act would fail if it
        ' ran.
        ImportFromDiary(Sub(f) Assert.True(False, "opened on a full day"))
        Assert.Equal({"2024/06/09の掲載件数は上限に達しています。これ以上写真を掲載することはできません"}, Messages)
    End Sub

End Class
