' Tests of the LorraRia library (part 004), on files each test makes in its own temp folder.
Imports System.Drawing.Imaging
Imports System.Text
Imports LorraRia

Public Class LorraRiaTests
    Implements IDisposable

    ''' <summary>
    ''' Each test class instance gets a folder of its own, named by a new GUID and ending with the
    ''' separator, so file names can be appended to it directly.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "lorraria_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar

    Public Sub New()
        Directory.CreateDirectory(Dir)
        ' Stores the folder under the same setting Form1's first start writes, so a read of the
        ' data path finds this test's folder.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Dir)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' xUnit makes a new instance for each test and disposes it afterwards, so each test's
        ' files are deleted recursively when it ends.
        Directory.Delete(Dir, True)
    End Sub

    Private Shared Function Rtb(text As String) As RichTextBox
        Return New RichTextBox With {.Text = text}
    End Function

    ''' <summary>
    ''' A blank image of a chosen size; the tests later tell images apart by their width.
    ''' </summary>
    Private Sub SaveImage(file As String, w As Integer, h As Integer, fmt As ImageFormat)
        Using bmp As New Bitmap(w, h)
            bmp.Save(file, fmt)
        End Using
    End Sub

    ' ---- Diary files ----

    <Fact>
    Public Sub DiaryRtf_SavesAndLoadsBack_PlainTextFallback()
        Dim rw As New DiaryReadWrite
        ' With 0 as the second argument only the .rtf is written; the text mixes braces, a
        ' backslash and Japanese characters, which RTF has to escape.
        rw.diarySave(Rtb("Sunny, a walk 散歩{x}\y"), 0, Dir & "d.rtf", Dir & "d.dat")
        Dim back As New RichTextBox
        rw.diaryLoad(back, Dir & "d.rtf", Dir & "d.dat")
        ' The loaded text can end with a line break, so line feeds are trimmed.
        Assert.Equal("Sunny, a walk 散歩{x}\y", back.Text.TrimEnd(ControlChars.Lf))
        Assert.False(File.Exists(Dir & "d.dat"))

        ' A .rtf that holds plain text is still shown, as text.
        File.WriteAllText(Dir & "p.rtf", "just text")
        ' A file without RTF markup still loads, as plain text.
        rw.diaryLoad(back, Dir & "p.rtf", Dir & "p.dat")
        Assert.Equal("just text", back.Text.TrimEnd(ControlChars.Lf))
    End Sub

    <Fact>
    Public Sub DiaryDat_IsRtfXorFF_AndLoadsBack()
        Dim rw As New DiaryReadWrite
        Dim box = Rtb("secret line one")
        ' With 1 as the second argument only the .dat is written.
        rw.diarySave(box, 1, Dir & "d.rtf", Dir & "d.dat")
        box.SaveFile(Dir & "ref.rtf")
        ' The expected .dat is the box's own RTF with every byte inverted by XOR with 0xFF: an
        ' opening brace, 0x7B, becomes 0x84.
        Dim expected = File.ReadAllBytes(Dir & "ref.rtf").Select(Function(b) CByte(b Xor &HFF)).ToArray()
        Assert.Equal(expected, File.ReadAllBytes(Dir & "d.dat"))
        Assert.False(File.Exists(Dir & "d.rtf"))

        Dim back As New RichTextBox
        rw.diaryLoad(back, Dir & "d.rtf", Dir & "d.dat")
        Assert.Equal("secret line one", back.Text.TrimEnd(ControlChars.Lf))
        ' Loading decodes through a work file, which must be gone afterwards.
        Assert.False(File.Exists(Dir & "cryptWorkfile.rtf"))
    End Sub

    <Fact>
    Public Sub DiaryDat_ShorterResaveLoadsWithoutOldText()
        Dim rw As New DiaryReadWrite
        rw.diarySave(Rtb("a long entry about the garden and the river"), 1, Dir & "d.rtf", Dir & "d.dat")
        ' A shorter second save must replace the whole file: old bytes left past the new end would
        ' show up as text when loaded.
        rw.diarySave(Rtb("short"), 1, Dir & "d.rtf", Dir & "d.dat")
        Dim back As New RichTextBox
        rw.diaryLoad(back, Dir & "d.rtf", Dir & "d.dat")
        Assert.Equal("short", back.Text.TrimEnd(ControlChars.Lf))
    End Sub

    <Fact>
    Public Sub DiarySplit_TopicsPagesCountAndTabNames()
        ' A marker line "=====###%%%" and a number opens a section: 2 leads to pages(2), 8 to the
        ' page count, 9 to the comma-separated tab names.
        Dim src = Rtb("topics:Rose day" & vbLf & "first page" & vbLf & "=====###%%%2" & vbLf & "third page" & vbLf &
                      "=====###%%%8" & vbLf & "3" & vbLf & "=====###%%%9" & vbLf & "Home,Garden,Trip")
        Dim topics As New RichTextBox, names(7) As String, count As Integer
        Dim pages = Enumerable.Range(0, 8).Select(Function(i) New RichTextBox).ToArray()
        Call New DiaryReadWrite().DiarySplit(src, topics, pages, "Sans", 10, names, count)

        Assert.Equal("Rose day", topics.Text.Trim(ControlChars.Lf))
        ' A page with no section of its own, such as pages(1), stays empty.
        Assert.Equal({"first page", "", "third page", "", "", "", "", ""}, pages.Select(Function(p) p.Text.TrimEnd(Chr(0), ControlChars.Lf)))
        Assert.Equal(3, count)
        ' Only as many names as the list holds are filled; the rest stay Nothing.
        Assert.Equal({"Home", "Garden", "Trip", Nothing, Nothing, Nothing, Nothing, Nothing}, names)
    End Sub

    ' ---- Day files ----

    <Fact>
    Public Sub Weather_WriteThenRead_GapsAndUnwrittenDaysAreZero()
        Dim w As New Weather(Dir & "Weather.dat")
        w.weatherDataWrite("20010131", 5)
        ' Writing the last day of a month gives a file of 30 records of 2 bytes.
        Assert.Equal(30 * 2, New FileInfo(Dir & "Weather.dat").Length)
        w.weatherDataRead("2001/01/31")
        Assert.Equal(5, w.WeatherMarkIdxPro)
        w.weatherDataRead("2001/01/15")
        ' A day not written, before the written one, reads as mark 0, as does a day past the end
        ' of the file.
        Assert.Equal(0, w.WeatherMarkIdxPro)
        w.weatherDataRead("2001/02/01")
        Assert.Equal(0, w.WeatherMarkIdxPro)
    End Sub

    <Fact>
    Public Sub Kion_WriteThenRead_GapDayIsBlank()
        Dim k As New KionInfo(Dir & "Kion.dat")
        k.KionDataWrite(#1/4/2001#, "-2.5", "8", "sunny")
        ' Writing the fourth day gives a file of 3 records of 100 bytes.
        Assert.Equal(3 * 100, New FileInfo(Dir & "Kion.dat").Length)
        k.KionDataRead(#1/4/2001#)
        Assert.Equal({"-2.5", "8", "sunny"}, {k.KionLStrLink, k.KionHStrLink, k.CommentLink})
        k.KionDataRead(#1/2/2001#)
        ' A gap day reads as three empty strings.
        Assert.Equal({"", "", ""}, {k.KionLStrLink, k.KionHStrLink, k.CommentLink})
    End Sub

    ' ---- Calendar ----

    Private Shared Function Holidays(ParamArray days As String()) As String()
        ' Each date string gives its holiday name, or an empty string on a plain day.
        Return days.Select(Function(d) New KokuminSyukujitsu(d).SyukujitsuPro).ToArray()
    End Function

    <Fact>
    Public Sub Holidays_FixedMovingAndPlainDays()
        Assert.Equal({"元日", "成人の日", "春分の日", "敬老の日", "スポーツの日", ""},
                     Holidays("2024/01/01", "2024/01/08", "2024/03/20", "2024/09/16", "2024/10/14", "2024/01/09"))
    End Sub

    <Fact>
    Public Sub Holidays_SubstituteAndSandwichedDays()
        ' 2024/09/22 秋分 and 2024/08/11 山の日 fall on Sundays; 2015/09/22 lies between 敬老の日 and 秋分の日.
        Assert.Equal({"振替休日", "国民の休日"}, Holidays("2024/09/23", "2015/09/22"))
        ' 天皇誕生日 moved from 23 December (to 2018) to 23 February (from 2020), both Sundays here.
        Assert.Equal({"振替休日", "振替休日", "振替休日", ""}, Holidays("2020/02/24", "2031/02/24", "2018/12/24", "2029/12/24"))
        ' The day after a Sunday 山の日 (2024) and after the fixed dates the Monday holidays had before 2000/2003;
        ' 6 May after a Sunday 4 May only from 2007; no 山の日 before 2016, no 海の日 before 1996.
        Assert.Equal({"振替休日", "振替休日", "振替休日", "振替休日", "振替休日", "", "振替休日", "", ""},
                     Holidays("2024/08/12", "1995/01/16", "1997/07/21", "2002/09/16", "1999/10/11", "2003/05/06", "2009/05/06", "2015/08/11", "1995/07/20"))
    End Sub

    <Fact>
    Public Sub Rokuyo_FromLunarDate_LeapMonthAndOutOfRange()
        ' Each date gives its label from the lunar calendar; a date outside the range the class
        ' covers gives an empty string.
        Dim r = {"2024/01/01", "2024/02/10", "2023/03/22", "2023/04/20", "1950/01/01"}.
            Select(Function(d) New RokuyoClass(d).RokuyoStringPro).ToArray()
        Assert.Equal({"赤口", "先勝", "友引", "先負", ""}, r)
    End Sub

    ' ---- Photos ----

    <Fact>
    Public Sub DayPhotos_IniOrderAndCaptions()
        Dim day = Path.Combine(Dir, "20240501")
        Directory.CreateDirectory(day)
        SaveImage(Path.Combine(day, "a.png"), 2, 3, ImageFormat.Png)
        SaveImage(Path.Combine(day, "b.png"), 3, 2, ImageFormat.Png)
        SaveImage(Path.Combine(day, "c.jpg"), 4, 4, ImageFormat.Jpeg)
        ' The day's text file, in code page 932, lists the display order in one section and the
        ' captions in another.
        File.WriteAllText(Path.Combine(day, "20240501.txt"),
                          "[並び順]" & vbCrLf & "1=b.png" & vbCrLf & "2=a.png" & vbCrLf &
                          "[記念写真コメント]" & vbCrLf & "a.png=コメント" & vbCrLf, Encoding.GetEncoding(932))
        Dim n As Integer, names(9) As String, imgs(9) As Image, thumbs(9) As Image, comments(9) As String
        Call New PictureReadAndDisp2().PictureReadAndDisp2(n, names, imgs, thumbs, comments, "20240501", Dir, Dir & "thumbs" & Path.DirectorySeparatorChar)

        ' Only the two files in the order section count, in that order; c.jpg is left out.
        Assert.Equal(2, n)
        Assert.Equal({"b.png", "a.png"}, names.Take(2))
        Assert.Equal({3, 2}, imgs.Take(2).Select(Function(i) i.Width))
        ' With no thumbnail folder, the thumbnail is the very same Image object as the photo.
        Assert.Same(imgs(0), thumbs(0))
        ' A photo without a caption may get Nothing, so it is compared as an empty string.
        Assert.Equal({"", "コメント"}, comments.Take(2).Select(Function(c) If(c, "")))
    End Sub

    <Fact>
    Public Sub DayPhotos_NoIni_AllImagesThumbsAndLoadFailure()
        Dim day = Path.Combine(Dir, "20240502")
        Dim thumbDay = Path.Combine(Dir, "thumbs", "20240502")
        Directory.CreateDirectory(day)
        Directory.CreateDirectory(thumbDay)
        SaveImage(Path.Combine(day, "a.png"), 20, 30, ImageFormat.Png)
        SaveImage(Path.Combine(thumbDay, "a.png"), 2, 3, ImageFormat.Png)
        File.WriteAllText(Path.Combine(day, "bad.jpg"), "not an image")
        File.WriteAllText(Path.Combine(day, "notes.doc"), "skip me")
        Dim n As Integer, names(9) As String, imgs(9) As Image, thumbs(9) As Image, comments(9) As String
        ' Without the text file, every image file counts (notes.doc does not) in no set order,
        ' hence the sorting before comparing.
        Call New PictureReadAndDisp2().PictureReadAndDisp2(n, names, imgs, thumbs, comments, "20240502", Dir, Dir & "thumbs" & Path.DirectorySeparatorChar)

        Assert.Equal(2, n)
        Assert.Equal({"a.png", "bad.jpg"}, names.Take(2).OrderBy(Function(s) s))
        Dim a = Array.IndexOf(names, "a.png")
        Assert.Equal(20, imgs(a).Width)
        ' The thumbnail comes from the day's folder under the thumbnail folder, not from the
        ' photo.
        Assert.Equal(2, thumbs(a).Width)
        ' bad.jpg, which cannot be decoded, still gets an image instead of failing the load.
        Assert.NotNull(imgs(1 - a))
    End Sub

    <Fact>
    Public Sub Exif_ReadsTagsAndCopiesThem()
        SaveImage(Dir & "p.jpg", 8, 6, ImageFormat.Jpeg)
        ' libgdiplus keeps tags only on images decoded from a file, not on new Bitmaps.
        Using src = Image.FromStream(New MemoryStream(File.ReadAllBytes(Dir & "p.jpg"))),
              dst = Image.FromStream(New MemoryStream(File.ReadAllBytes(Dir & "p.jpg")))
            src.SetPropertyItem(Tag(&H10F, 2, Encoding.ASCII.GetBytes("Maker" & vbNullChar)))
            src.SetPropertyItem(Tag(&H112, 3, {6, 0}))
            ' EXIF exposure time is a rational, numerator then denominator as little-endian 32-bit
            ' values: 1 and 250 read back as "1/250秒".
            src.SetPropertyItem(Tag(&H829A, 5, {1, 0, 0, 0, 250, 0, 0, 0}))
            Dim info As New ExifInfo
            info.GetExifInfo(src, Dir & "p.jpg")
            Assert.Equal({"Maker", "1/250秒"}, {info.CameraMaker, info.Exposure})
            Assert.Equal(6, info.Orientation)
            Assert.Equal(New FileInfo(Dir & "p.jpg").Length, info.FileSize)

            ' Copies the tags read from src onto dst; reading dst back with an empty path then has
            ' to give the same values.
            info.SetAllExifInfo(src, dst)
            Dim copy As New ExifInfo
            copy.GetExifInfo(dst, "")
            Assert.Equal({"Maker", "1/250秒"}, {copy.CameraMaker, copy.Exposure})
            Assert.Equal(6, copy.Orientation)

            ' An exposure time of 0/1, as some cameras write it, reads as 0 s instead of throwing.
            src.SetPropertyItem(Tag(&H829A, 5, {0, 0, 0, 0, 1, 0, 0, 0}))
            info.GetExifInfo(src, "")
            Assert.Equal("0秒", info.Exposure)
        End Using
    End Sub

    Private Shared Function Tag(id As Integer, type As Short, value As Byte()) As PropertyItem
        ' PropertyItem has no public constructor, so an uninitialized one is made and its fields
        ' are set.
        Dim p = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(PropertyItem)), PropertyItem)
        p.Id = id : p.Type = type : p.Len = value.Length : p.Value = value
        Return p
    End Function

    ' ---- Layout and theme ----

    <Fact>
    Public Sub PhotoSizeFit_KeepsAspectInsideTheBox()
        Dim fit As New PhotoSizeFit, box As New PictureBox
        Dim sizes As New List(Of Size)
        For Each s In {New Size(40, 30), New Size(800, 200), New Size(200, 800)}
            ' Fitted into 400×300 with the aspect kept and no enlarging: 40×30 stays, 800×200
            ' scales by 1/2 to 400×100, 200×800 by 3/8 to 75×300.
            fit.PhotoSizeFit(New Bitmap(s.Width, s.Height), box, 400, 300)
            sizes.Add(box.Size)
        Next
        ' PhotoSizeFit2 takes a single limit of 300: 1200×900 scales by 1/3 to 400×300, so the
        ' limit here bounds the height.
        fit.PhotoSizeFit2(New Bitmap(1200, 900), box, 300)
        sizes.Add(box.Size)
        Assert.Equal({New Size(40, 30), New Size(400, 100), New Size(75, 300), New Size(400, 300)}, sizes)
    End Sub

    <Fact>
    Public Sub ThemeShades_DarkFixedGreys_LightTowardWhite()
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "True")
        ' In dark mode the four shades are fixed greys, whatever the base colour.
        Dim c = New BaseColorComp(Color.FromArgb(55, 155, 255), "")
        Assert.Equal({Color.FromArgb(0, 0, 0), Color.FromArgb(30, 30, 30), Color.FromArgb(90, 90, 90), Color.FromArgb(150, 150, 150)},
                     {c.BaseColorPro, c.BaseMiddleColorPro, c.BaseMiddleColor2Pro, c.BaseLightColorPro})

        SaveSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        ' In light mode each channel moves toward 255 by 30%, 60% and 85% of its distance: red 55
        ' gives 115, 175 and 225, green 155 gives 185, 215 and 240.
        c = New BaseColorComp(Color.FromArgb(55, 155, 255), "render")
        Assert.Equal({Color.FromArgb(55, 155, 255), Color.FromArgb(115, 185, 255), Color.FromArgb(175, 215, 255), Color.FromArgb(225, 240, 255)},
                     {c.BaseColorPro, c.BaseMiddleColorPro, c.BaseMiddleColor2Pro, c.BaseLightColorPro})
        ' With "render" passed, the tool strips' renderer starts its menu gradient with the middle
        ' shade.
        Assert.Equal(c.BaseMiddleColorPro, CType(ToolStripManager.Renderer, ToolStripProfessionalRenderer).ColorTable.MenuStripGradientBegin)
    End Sub

End Class
