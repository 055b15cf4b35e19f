' 014: the photo tools. The diary opens the day's photo list (its editors: size, trimming, adjustment,
' text, comment, copy, print) and saves what it hands back into the day's IMAGE folders and INI; the
' photo frame (its photos, the photo shown, its text layer) from ToolStrip3 and the Tool menu.
' The windows show themselves modally, so each test acts on them from the message loop; a timer
' answers the message boxes Yes.
Imports System.Drawing.Imaging
Imports System.Reflection
Imports System.Text
Imports BrineDor.NX

Public Class Part014Tests
    Implements IDisposable

    ''' <summary>
    ''' A separate temp root for each test instance. DayDir and FrameDir sit under it.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "p014_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    Private ReadOnly DayDir As String = Path.Combine(Root, "IMAGE", "20240609")
    Private ReadOnly FrameDir As String = Path.Combine(Root, "PhotoFrameFolder")
    Private Shared ReadOnly Day As New Date(2024, 6, 9)
    ''' <summary>
    ''' Every 50 ms, this timer sets Yes on any visible form whose type is named MessageBoxForm.
    ''' Setting DialogResult ends a modal form's loop.
    ''' </summary>
    Private ReadOnly Boxes As New Timer With {.Interval = 50}
    ''' <summary>
    ''' The Idle handlers registered by OnShown. Dispose removes any whose window never opened, so
    ''' they cannot fire during a later test.
    ''' </summary>
    Private ReadOnly Pending As New List(Of EventHandler)
    ''' <summary>
    ''' Includes Public as well, so Member and Raise find a field or method whatever its access.
    ''' </summary>
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public

    Public Sub New()
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        SaveSetting("TALNOREL_Diary.NP", "Photo", "PicMaxKensu", "99")
        ' Each photo gets a smaller copy with the same name in the day's Thumbs folder. The edit
        ' tests check both copies.
        Directory.CreateDirectory(Path.Combine(Root, "IMAGE", "Thumbs", "20240609"))
        Directory.CreateDirectory(DayDir)
        For Each p In {("a.jpg", Color.Red), ("b.png", Color.Blue), ("c.jpg", Color.Lime)}
            MakePhoto(Path.Combine(DayDir, p.Item1), 40, 30, p.Item2)
            MakePhoto(Path.Combine(Root, "IMAGE", "Thumbs", "20240609", p.Item1), 20, 15, p.Item2)
        Next
        ' Code page 932 text with an order section and a comment section. The comment on a.jpg
        ' holds a tab, which the print and copy tests expect to be carried unchanged.
        File.WriteAllLines(Path.Combine(DayDir, "20240609.txt"), {"[並び順]", "00=a.jpg", "01=b.png", "02=c.jpg", "[記念写真コメント]", "a.jpg=海" & vbTab & "空"}, Encoding.GetEncoding(932))
        AddHandler Boxes.Tick, Sub()
                                   ' ToList takes a snapshot, because answering a box closes it
                                   ' and changes OpenForms.
                                   For Each m In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible).ToList()
                                       m.DialogResult = DialogResult.Yes
                                   Next
                               End Sub
        Boxes.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Removing a handler that has already unhooked itself has no effect, so every entry can be
        ' removed.
        For Each h In Pending
            RemoveHandler Application.Idle, h
        Next
        Boxes.Dispose()
        Directory.Delete(Root, True)
    End Sub

    Private Shared Sub MakePhoto(file As String, w As Integer, h As Integer, c As Color)
        Using bmp As New Bitmap(w, h), g = Graphics.FromImage(bmp)
            g.Clear(c)
            ' b.png is saved lossless, so its centre pixel can be compared exactly after
            ' brightening.
            bmp.Save(file, If(file.EndsWith(".png"), ImageFormat.Png, ImageFormat.Jpeg))
        End Using
    End Sub

    ' ---- Helpers ----

    ''' <summary>Runs act on the first visible T once the message loop is idle, then closes it if act left it open.</summary>
    Private Sub OnShown(Of T As Form)(act As Action(Of T))
        Dim h As EventHandler = Nothing
        h = Sub()
                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                ' Unlike the weather and health helpers, this one has no ready check and does not
                ' capture exceptions.
                If f Is Nothing Then Return
                RemoveHandler Application.Idle, h
                Try
                    act(f)
                Finally
                    ' Closes the window only if act left it open, for example when no save was
                    ' clicked.
                    If f.Visible Then f.Close()
                End Try
            End Sub
        AddHandler Application.Idle, h
        Pending.Add(h)
    End Sub

    Private Shared Function Member(f As Object, name As String) As Object
        Return f.GetType().GetField(name, Hidden).GetValue(f)
    End Function

    Private Shared Sub Raise(f As Object, handler As String, ParamArray args() As Object)
        f.GetType().GetMethod(handler, Hidden).Invoke(f, args)
    End Sub

    ''' <summary>
    ''' Creates a new diary for each call and sets it to the day. The caller must close it.
    ''' </summary>
    Private Shared Function Diary() As TRZR_Diary.NX.Form1
        Dim d As New TRZR_Diary.NX.Form1
        d.Show()
        CType(d.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = Day
        Return d
    End Function

    Private Shared Sub ClickMenu(d As Form, name As String)
        CType(d.MainMenuStrip.Items("ToolMenuItem"), ToolStripMenuItem).DropDownItems(name).PerformClick()
    End Sub

    Private Function Ini(dir As String) As String
        ' Reads dir\<folder name>.txt and joins its lines with "|", so a whole file can be
        ' compared as one string.
        Return String.Join("|", File.ReadAllLines(Path.Combine(dir, Path.GetFileName(dir) & ".txt"), Encoding.GetEncoding(932)))
    End Function

    Private Shared Function Pixel(file As String) As Color
        ' Using releases the file lock before Dispose deletes Root.
        Using img As New Bitmap(file)
            Return img.GetPixel(img.Width \ 2, img.Height \ 2)
        End Using
    End Function

    Private Shared Function Solid(w As Integer, h As Integer, c As Color) As Bitmap
        Dim bmp As New Bitmap(w, h)
        Using g = Graphics.FromImage(bmp)
            g.Clear(c)
        End Using
        Return bmp
    End Function

    ' ---- The photo list from the diary ----

    <Fact>
    Public Sub PhotoList_FromDiary_SavesDeletedPhotoAndBrightenedPhotoIntoTheDay()
        Dim d = Diary()
        OnShown(Of frmPhotoList)(
            Sub(f)
                ' Removes the third photo, c.jpg, which is checked below in the day folder, its
                ' thumbnail and the order section.
                f.PhotoDeleteSub(2)
                ' Selects b.png. Argument 3 then opens the brightness window that the inner
                ' OnShown waits for.
                f.GetType().GetField("SelImageIndex", Hidden).SetValue(f, 1)
                OnShown(Of frmBrightDark)(
                    Sub(b)
                        ClickItem(b, "TsBriteDark")
                        ' A step of 40 on pure blue gives (40, 40, 255), because blue is held at
                        ' 255.
                        b.TrackBar3.Value = 40
                        b.OkBtn3.PerformClick()
                        ClickItem(b, "TsSave")
                    End Sub)
                f.PhotoEditSub(3)
                f.TsSave.PerformClick()
            End Sub)
        ' Blocks until the list closes. Only then does the diary write what the list handed back,
        ' so the asserts come after it.
        ClickMenu(d, "PhotoListMenuItem")
        d.Close()

        Assert.False(File.Exists(Path.Combine(DayDir, "c.jpg")))
        Assert.False(File.Exists(Path.Combine(Root, "IMAGE", "Thumbs", "20240609", "c.jpg")))
        Assert.Equal(Color.FromArgb(40, 40, 255).ToArgb(), Pixel(Path.Combine(DayDir, "b.png")).ToArgb())
        Assert.Equal(Color.FromArgb(40, 40, 255).ToArgb(), Pixel(Path.Combine(Root, "IMAGE", "Thumbs", "20240609", "b.png")).ToArgb())
        Assert.Equal("[並び順]|00=a.jpg|01=b.png|[記念写真コメント]|a.jpg=海" & vbTab & "空", Ini(DayDir))
    End Sub

    <Fact>
    Public Sub PhotoList_DayWithoutPhotos_OpensNoList()
        ' Points the root at a folder that does not exist, so the day has no photos.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Path.Combine(Root, "empty") & Path.DirectorySeparatorChar)
        Dim opened As Boolean = False
        OnShown(Of frmPhotoList)(Sub(f) opened = True)
        Dim d = Diary()
        ClickMenu(d, "PhotoListMenuItem")
        ' Lets the idle loop run once. If a list had opened, opened would be set; the unused
        ' handler is removed in Dispose.
        Application.DoEvents()
        d.Close()
        Assert.False(opened)
    End Sub

    <Fact>
    Public Sub PhotoList_PrintHandsThePhotoCommentAndDayToThePrintWindow()
        Dim got As String = ""
        Dim d = Diary()
        OnShown(Of frmPhotoList)(
            Sub(f)
                ' Selects a.jpg, the photo with a comment. The print window receives its width of
                ' 40, the comment with its tab, and the day.
                f.GetType().GetField("SelImageIndex", Hidden).SetValue(f, 0)
                OnShown(Of TALNOREL_PhotoPrint.NX.frmSinglePrint)(Sub(p) got = p.cmdImageDataPro.Width & "|" & p.cmdCommentDataPro & "|" & p.cmdDatePro.ToString("yyyyMMdd"))
                Dim cms = f.ContextMenuStrip1
                Raise(f, "ContextMenuStrip1_ItemClicked", cms, New ToolStripItemClickedEventArgs(cms.Items("csPhotoPrint")))
            End Sub)
        ClickMenu(d, "PhotoListMenuItem")
        d.Close()
        Assert.Equal("40|海" & vbTab & "空|20240609", got)
    End Sub

    ' ---- The list's editors ----

    <Fact>
    Public Sub SizeChange_SmallerTwiceAndRotated()
        ' The constructor below shows the window itself and returns only after it closes, so the
        ' handler must be registered first.
        OnShown(Of frmSizeChange)(
            Sub(f)
                ClickItem(f, "tsSmall")
                ClickItem(f, "tsSmall")
                ClickItem(f, "tsRight90")
                ClickItem(f, "tsSave")
            End Sub)
        Dim frm As New frmSizeChange(0, 0, Solid(100, 50, Color.Red), False)
        Assert.True(frm.updateLink)
        ' Two smaller steps take 100x50 to 80x40, and the right turn swaps the sides to 40x80.
        Assert.Equal(New Size(40, 80), frm.imageLink.Size)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Trimming_CutsTheFramedPart()
        OnShown(Of frmTrimming)(
            Sub(f)
                ' Zooms is the display zoom in percent. The frame corners are display coordinates,
                ' so 100x50 source pixels are scaled by z/100. Rounding by CInt is why the size is
                ' checked within one pixel.
                Dim z = CSng(Member(f, "Zooms"))
                For Each v In {("x1", 0), ("y1", 0), ("x2", CInt(100 * z / 100)), ("y2", CInt(50 * z / 100))}
                    f.GetType().GetField(v.Item1, Hidden).SetValue(f, v.Item2)
                Next
                ClickItem(f, "tsTrimming")
                ClickItem(f, "tsSave")
            End Sub)
        Dim frm As New frmTrimming(0, 0, Solid(200, 100, Color.Blue), False)
        Assert.True(frm.updateLink)
        Assert.InRange(frm.imageLink.Width, 99, 101)
        Assert.InRange(frm.imageLink.Height, 49, 51)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DrawString_BurnsTheTextIntoThePhoto()
        OnShown(Of frmDrawString)(
            Sub(f)
                f.TextBox1.Text = "ABC"
                ' The double click at (2, 2) places the text box, and OkBtn draws the text into
                ' the image.
                Raise(f, "PictureBox4_MouseDoubleClick", f.PictureBox4, New MouseEventArgs(MouseButtons.Left, 2, 2, 2, 0))
                f.OkBtn.PerformClick()
                ClickItem(f, "tsSave")
            End Sub)
        Dim frm As New frmDrawString(Solid(200, 100, Color.White), "")
        Assert.True(frm.updateLink)
        Dim img = CType(frm.imageLink, Bitmap)
        ' Looks for at least one pixel that is not white in the top-left 100x50 area, where the
        ' text was placed.
        Assert.Contains(Enumerable.Range(0, 100).SelectMany(Function(x) Enumerable.Range(0, 50).Select(Function(y) img.GetPixel(x, y).ToArgb())), Function(c) c <> Color.White.ToArgb())
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DrawString_PendingTextCancelledAfterZoom_IsNotSaved()
        OnShown(Of frmDrawString)(
            Sub(f)
                f.TextBox1.Text = "A"
                Raise(f, "PictureBox4_MouseDoubleClick", f.PictureBox4, New MouseEventArgs(MouseButtons.Left, 2, 2, 2, 0))
                f.OkBtn.PerformClick()
                f.TextBox1.Text = "XYZ"
                ' The second text is placed at (100, 50), the wheel zooms the view, and Cancel
                ' drops that text.
                Raise(f, "PictureBox4_MouseDoubleClick", f.PictureBox4, New MouseEventArgs(MouseButtons.Left, 2, 100, 50, 0))
                Raise(f, "PictureBox4_MouseWheel", f.PictureBox4, New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120))
                f.CancelBtn.PerformClick()
                ClickItem(f, "tsSave")
            End Sub)
        Dim frm As New frmDrawString(Solid(200, 100, Color.White), "")
        Dim img = CType(frm.imageLink, Bitmap)
        ' Only the confirmed "A" at the top left is drawn; the cancelled "XYZ" at (100, 50) is not.
        Assert.DoesNotContain(Enumerable.Range(90, 110).SelectMany(Function(x) Enumerable.Range(45, 55).Select(Function(y) img.GetPixel(x, y).ToArgb())), Function(c) c <> Color.White.ToArgb())
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub BrightDark_AdjustedAfterUndo_BuildsOnTheShownStep()
        OnShown(Of frmBrightDark)(
            Sub(b)
                For i = 1 To 2
                    ClickItem(b, "TsBriteDark") : b.TrackBar3.Value = 20 : b.OkBtn3.PerformClick()
                Next
                ' Undo steps back to 120. The next step of 10 applies to that shown image, not to
                ' the undone 140.
                ClickItem(b, "tsUndo")
                ClickItem(b, "TsBriteDark") : b.TrackBar3.Value = 10 : b.OkBtn3.PerformClick()
                ClickItem(b, "TsSave")
            End Sub)
        ' 100 + 20 + 20, the second step undone, then + 10.
        Dim frm As New frmBrightDark(Solid(20, 20, Color.FromArgb(100, 100, 100)))
        Assert.Equal(Color.FromArgb(130, 130, 130).ToArgb(), CType(frm.imageLink, Bitmap).GetPixel(0, 0).ToArgb())
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Comment_KeywordAddedAndSymbolsMadeFullWidth()
        File.WriteAllText(Path.Combine(Root, "kw.xml"), "<?xml version=""1.0"" encoding=""shift_jis""?><写真キーワードRoot><K>夕焼け</K></写真キーワードRoot>", Encoding.GetEncoding(932))
        SaveSetting("TALNOREL_Diary.NP", "PhotoKeyword", "xmlFilePath", Path.Combine(Root, "kw.xml"))
        OnShown(Of frmComment)(
            Sub(f)
                f.TextBox1.Text = "a/b#"
                ' Clicks the first keyword link, which adds the keyword after the text, separated
                ' by a space.
                Raise(f, "LnkLabel_Click", f.FlowLayoutPanel1.Controls(0), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                ' Shift+Enter closes the window with the update. "/" and "#" in the text become
                ' full-width.
                Raise(f, "frmComment_KeyDown", f, New KeyEventArgs(Keys.Enter Or Keys.Shift))
            End Sub)
        Dim frm As New frmComment(Solid(40, 30, Color.Red), "a.jpg", "")
        Assert.True(frm.updateLink)
        Assert.Equal("a／b♯ 夕焼け", frm.CommentLink)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub Comment_WithoutKeywordList_ClosesWithoutUpdate()
        ' The keyword list points at a file that does not exist. No handler is registered, yet the
        ' constructor returns, and it returns with no update.
        SaveSetting("TALNOREL_Diary.NP", "PhotoKeyword", "xmlFilePath", Path.Combine(Root, "none.xml"))
        Dim frm As New frmComment(Solid(40, 30, Color.Red), "a.jpg", "old")
        Assert.False(frm.updateLink)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub PhotoCopy_ToAnotherDay_TwiceRenamesTheSecond()
        Dim dest = Path.Combine(Root, "IMAGE", "20240610")
        For i = 1 To 2
            ' Choosing the next day in the calendar copies the photo there. The second copy finds
            ' a.jpg already present and is saved as a_1.jpg.
            OnShown(Of frmPhotoCopy)(Sub(f) Raise(f, "MonthCalendar1_DateSelected", f, New DateRangeEventArgs(Day.AddDays(1), Day.AddDays(1))))
            Using frm As New frmPhotoCopy With {.CurDateLink = Day, .OrgFNameLink = "a.jpg", .imageLink = Solid(40, 30, Color.Red)}
                frm.ShowDialog()
            End Using
        Next
        Assert.True(File.Exists(Path.Combine(dest, "a_1.jpg")))
        Assert.True(File.Exists(Path.Combine(Root, "IMAGE", "Thumbs", "20240610", "a.jpg")))
        ' The target day's text gets the comment for both names and an order entry for each copy.
        Assert.Equal("[記念写真コメント]|a.jpg=海" & vbTab & "空|a_1.jpg=海" & vbTab & "空|[並び順]|00=a.jpg|01=a_1.jpg", Ini(dest))
    End Sub

    ' ---- The photo frame from the diary ----

    Private Sub FrameSlots(ParamArray slots() As Integer)
        ' Frame photos are stored as <slot>.png in ImageData.
        Directory.CreateDirectory(Path.Combine(FrameDir, "ImageData"))
        For Each s In slots
            MakePhoto(Path.Combine(FrameDir, "ImageData", s & ".png"), 80, 60, Color.Yellow)
        Next
    End Sub

    <Fact>
    Public Sub PhotoFrame_DeleteTheShownPhoto_TheFrameShowsTheNext()
        FrameSlots(0, 1)
        Dim d = Diary()
        OnShown(Of frmPhotoFrame)(
            Sub(f)
                ' Ticks slot 0's box in the frame's checkbox array before the delete.
                CType(Member(f, "CheckBox1"), CheckBox())(0).Checked = True
                f.DeleteBtn.PerformClick()
                ClickItem(f, "TsSave")
            End Sub)
        CType(d.Controls.Find("ToolStrip3", True)(0), ToolStrip).Items("tsPhotoFrame").PerformClick()
        d.Close()
        Assert.False(File.Exists(Path.Combine(FrameDir, "ImageData", "0.png")))
        Assert.True(File.Exists(Path.Combine(FrameDir, "ImageData", "1.png")))
        ' With slot 0 gone, the diary's frame index moves to slot 1.
        Assert.Equal(1, d.PhotoFrameIdx)
    End Sub

    <Fact>
    Public Sub PhotoFrame_PickedPhotoGetsItsTextLayer()
        FrameSlots(0, 1)
        Dim d = Diary()
        ' Clicking the second picture box picks slot 1, which the diary records as its frame
        ' index.
        OnShown(Of frmPhotoFrame2)(Sub(f) Raise(f, "PicBox_MouseClick", CType(Member(f, "PicBox"), PictureBox())(1), New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
        ClickMenu(d, "PhotoFrameSelMenuItem")
        Assert.Equal(1, d.PhotoFrameIdx)

        OnShown(Of frmPfDrawString)(
            Sub(f)
                f.TextBox1.Text = "AB"
                Raise(f, "PictureBox1_MouseDoubleClick", f.PictureBox1, New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
                f.OkBtn.PerformClick()
                ClickItem(f, "TsSave")
            End Sub)
        ClickMenu(d, "PhotoFrameStrMenuItem")
        d.Close()
        Dim layer = Path.Combine(FrameDir, "StringData", "1.png")
        Using img As New Bitmap(layer)
            Assert.Equal(New Size(80, 60), img.Size)
            ' The layer has the photo's 80x60 size, and its bottom-right corner, far from the text
            ' at (5, 5), is fully transparent.
            Assert.Equal(0, img.GetPixel(79, 59).A)
        End Using
        ' Only the picked slot gets a layer.
        Assert.False(File.Exists(Path.Combine(FrameDir, "StringData", "0.png")))
    End Sub

    ' ---- The adjustments' pixel rules ----

    <Fact>
    Public Sub Adjustments_ExactPixels()
        ' Each source is a solid colour, so pixel (0, 0) stands for the whole result.
        Dim px = Function(img As Image) CType(img, Bitmap).GetPixel(0, 0)
        Dim src = Solid(2, 1, Color.FromArgb(100, 150, 200))
        Assert.Equal(Color.FromArgb(120, 170, 220), px(frmBrightDark.AdjustBrightness(src, 20)))
        ' -100 takes 100 to 0, 150 to 50 and 200 to 100, with no wrap below 0.
        Assert.Equal(Color.FromArgb(0, 50, 100), px(frmBrightDark.AdjustBrightness(src, -100)))
        ' These values match scaling each channel's distance from 128 by 1.5: 100 becomes 86, 150
        ' becomes 161, 200 becomes 236.
        Assert.Equal(Color.FromArgb(86, 161, 236), px(frmBrightDark.AdjustContrast(src, 50)))
        Assert.Equal(Color.FromArgb(100, 150, 200), px(frmBrightDark.AdjustContrast(src, 0)))
        ' Channel factors 2, 1 and 1.5 give 200, 150 and 300, and 300 is held at 255.
        Assert.Equal(Color.FromArgb(200, 150, 255), px(frmBrightDark.CreateColorCorrectedImage(src, 2.0F, 1.0F, 1.5F)))
        ' Luminance 0.299*100 + 0.587*150 + 0.114*200 = 140.75: full grey, and halfway mixed.
        Assert.Equal(Color.FromArgb(141, 141, 141), px(frmBrightDark.CreateGrayscaleImage(src, 0.5F)))
        ' Halfway mixing gives (100 + 140.75) / 2 = 120.4, shown as 120; green gives 145 and blue
        ' 170.
        Assert.Equal(Color.FromArgb(120, 145, 170), px(frmBrightDark.CreateGrayscaleImage(src, 0.75F)))
        Assert.Equal(Color.FromArgb(100, 150, 200), px(frmBrightDark.CreateGrayscaleImage(src, 1.0F)))
        ' Sepia of (10, 20, 30): R 0.393*10 + 0.769*20 + 0.189*30 = 24.98, G 22.25, B 17.33.
        Assert.Equal(Color.FromArgb(25, 22, 17), px(frmBrightDark.CreateSepiatoneImage(Solid(1, 1, Color.FromArgb(10, 20, 30)), 0.5F)))
        ' Saturation 2: each channel twice as far from the luminance 140.75.
        Assert.Equal(Color.FromArgb(59, 159, 255), px(frmBrightDark.ChangeSaturation(src, 2.0F)))
        ' Factor 1 leaves the pixel unchanged. Factor 2, above, gives 140.75 + 2 × (100 − 140.75)
        ' = 59.25 for red and 259.25 for blue, which is held at 255.
        Assert.Equal(Color.FromArgb(100, 150, 200), px(frmBrightDark.ChangeSaturation(src, 1.0F)))
    End Sub

End Class
