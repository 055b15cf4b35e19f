' Tests of the photo viewer (part 009), opened from the diary's window on a day the test makes:
' IMAGE\20240502 with c.gif, a.jpg (EXIF) and b.png, thumbnails, and the INI with order and captions.
Imports System.Drawing.Imaging
Imports System.Text

Public Class Part009Tests
    Implements IDisposable

    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "p009_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    Private Shared ReadOnly Day As New Date(2024, 5, 2)

    ' An EXIF segment (little-endian): Model Cam9, 2026:12:14 09:30:15, 1/250 s, f/5.6, ISO 200, -2/3 EV.
    Private Const ExifApp1 As String = "/+EBEkV4aWYAAElJKgAIAAAABgAQAQIABQAAAFYAAAAaAQUAAQAAAFwAAAAbAQUAAQAAAGQAAAAoAQMAAQAAAAIAAAATAgMAAQAAAAEAAABphwQAAQAAAGwAAAAAAAAAQ2FtOQAASAAAAAEAAABIAAAAAQAAAAkAmoIFAAEAAADeAAAAnYIFAAEAAADmAAAAJ4gDAAEAAADIAAAAAJAHAAQAAAAwMjMyA5ACABQAAADuAAAAAZEHAAQAAAABAgMABJIKAAEAAAACAQAAAKAHAAQAAAAwMTAwAaADAAEAAAD//wAAAAAAAAEAAAD6AAAAHAAAAAUAAAAyMDI2OjEyOjE0IDA5OjMwOjE1AP7///8DAAAA"

    Public Sub New()
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        SaveSetting("TALNOREL_Diary.NP", "PhotoViewer", "CmtSlide", "True")
        SaveSetting("TALNOREL_Diary.NP", "PhotoViewer", "dispCycle", "3")
        Dim dayDir = Path.Combine(Root, "IMAGE", "20240502"), thumbs = Path.Combine(Root, "IMAGE", "Thumbs", "20240502")
        Directory.CreateDirectory(dayDir)
        Directory.CreateDirectory(thumbs)
        Dim rnd As New Random(9)
        For Each p In {("c.gif", 640, 480, ImageFormat.Gif), ("a.jpg", 400, 300, ImageFormat.Jpeg), ("b.png", 800, 1000, ImageFormat.Png)}
            Using bmp As New Bitmap(p.Item2, p.Item3), ms As New MemoryStream
                ' Noise in the JPEG: libgdiplus reads no EXIF from a small JPEG stream.
                If p.Item1 = "a.jpg" Then
                    For i = 0 To p.Item2 * p.Item3 - 1 : bmp.SetPixel(i Mod p.Item2, i \ p.Item2, Color.FromArgb(rnd.Next())) : Next
                End If
                bmp.Save(ms, p.Item4)
                Dim bytes = ms.ToArray()
                ' The EXIF segment goes right after the JPEG's start marker.
                If p.Item1 = "a.jpg" Then bytes = bytes.Take(2).Concat(Convert.FromBase64String(ExifApp1)).Concat(bytes.Skip(2)).ToArray()
                File.WriteAllBytes(Path.Combine(dayDir, p.Item1), bytes)
                Call New Bitmap(bmp, 64, 48).Save(Path.Combine(thumbs, p.Item1), p.Item4)
            End Using
        Next
        File.WriteAllText(Path.Combine(dayDir, "20240502.txt"),
            "[並び順]" & vbCrLf & "1=c.gif" & vbCrLf & "2=a.jpg" & vbCrLf & "3=b.png" & vbCrLf &
            "[記念写真コメント]" & vbCrLf & "a.jpg=Sunrise" & vbTab & "second line" & vbCrLf & "c.gif=緑の野原" & vbCrLf, Encoding.GetEncoding(932))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Root, True)
    End Sub

    ' ---- Helpers: the viewer shows itself modally, so each test acts on it from the modal loop ----

    ''' <summary>Opens the viewer from the diary's View menu on Day and runs act on it, then closes it.</summary>
    Private Shared Sub OpenFromDiary(act As Action(Of Form))
        Dim diary As New TRZR_Diary.NX.Form1
        diary.Show()
        CType(diary.Controls.Find("DateTimePicker1", True)(0), DateTimePicker).Value = Day
        Dim view = CType(diary.MainMenuStrip.Items("ViewMenuItem"), ToolStripMenuItem)
        Dim err As Exception = Nothing
        OnShown(Of BelraRa.NX.Form1)(
            Sub(f)
                Try
                    WaitFor(Function() Item(f, "ssLabel5").Text <> "")
                    act(f)
                Catch ex As Exception
                    err = ex
                Finally
                    f.Close()
                End Try
            End Sub)
        view.DropDownItems("PhotoViewerMenuItem").PerformClick()
        diary.Close()
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
    End Sub

    ''' <summary>A tool strip or status strip item of the viewer by name.</summary>
    Private Shared Function Item(f As Form, name As String) As ToolStripItem
        Return f.Controls.OfType(Of ToolStrip).Select(Function(s) s.Items(name)).First(Function(i) i IsNot Nothing)
    End Function

    ''' <summary>Clicks a tool strip button: its strip's ItemClicked, which Mono's PerformClick does not raise.</summary>
    Private Shared Sub ClickItem(f As Form, name As String)
        Raise(f, "ToolStrip1_ItemClicked", Item(f, name).Owner, New ToolStripItemClickedEventArgs(Item(f, name)))
    End Sub

    Private Shared Function Shown(f As Form) As String
        Return Item(f, "ssLabel4").Text & " " & Item(f, "ssLabel5").Text
    End Function

    ' ---- Jobs ----

    <Fact>
    Public Sub DaysPhotos_InTheirOrder_WithCaptions()
        OpenFromDiary(
            Sub(f)
                Assert.Equal("ファイル名:c.gif 枚数:1/3", Shown(f))
                Assert.Equal("2024/05/02", Item(f, "SsLabel0").Text)
                ' The caption scrolls over the photo once the fade is done.
                Dim caption = f.Controls.Find("Label2", True)(0)
                WaitFor(Function() caption.Text = "緑の野原")
                ' The thumbnails' tips show a TAB in a caption as a line break.
                Dim tip As ToolTip = CObj(f).ToolTip1
                Assert.Equal("Sunrise" & vbCrLf & "second line", tip.GetToolTip(f.Controls.Find("PictureBox1_001", True)(0)))
            End Sub)
    End Sub

    <Fact>
    Public Sub NextAndBack_WrapAround()
        OpenFromDiary(
            Sub(f)
                ' The forward arrow shows near the photo panel's right edge (the window has been resized).
                Dim panel = f.Controls.Find("Panel1", True)(0), arrow = f.Controls.Find("PictureBox5", True)(0)
                Raise(f, "Panel1_MouseMove", panel, New MouseEventArgs(MouseButtons.None, 0, panel.Width - 20, arrow.Top + 5, 0))
                Assert.True(arrow.Visible)
                Raise(f, "PictureBox5_MouseClick", arrow, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                Assert.Equal("ファイル名:a.jpg 枚数:2/3", Shown(f))
                Raise(f, "Form1_KeyDown", f, New KeyEventArgs(Keys.Left))
                Raise(f, "Form1_KeyDown", f, New KeyEventArgs(Keys.Left))
                Assert.Equal("ファイル名:b.png 枚数:3/3", Shown(f))
                Assert.Equal("最終画像です", Item(f, "tsLabel8").Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub SlideShow_StepsEveryDispCycleSeconds()
        OpenFromDiary(
            Sub(f)
                ClickItem(f, "tsSlide")
                Assert.False(Item(f, "tsPrint").Enabled)
                WaitFor(Function() Item(f, "ssLabel5").Text = "枚数:2/3", 5)
                ClickItem(f, "tsSlide")
                Assert.True(Item(f, "tsPrint").Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub WheelZoomsBy5Percent()
        OpenFromDiary(
            Sub(f)
                Dim photo = f.Controls.Find("PictureBox6", True)(0)
                Dim w = photo.Width
                Raise(f, "PictureBox6_MouseWheel", photo, New MouseEventArgs(MouseButtons.None, 0, 10, 10, 120))
                Assert.Equal(CInt(w * 1.05), photo.Width)
                Assert.Equal("ズーム比 " & (photo.Width * 100 \ 640) & "%", Item(f, "ssLabel3").Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExifLine_OfTheShownPhoto()
        OpenFromDiary(
            Sub(f)
                Raise(f, "Form1_KeyDown", f, New KeyEventArgs(Keys.Right))
                Assert.Equal({"撮影日時：2026/12/14 09:30", "ｶﾒﾗ：Cam9", "露出：1/250秒", "F値：f/5.6", "ISO感度：ISO-200", "露出補正：-0.7"},
                             Enumerable.Range(1, 6).Select(Function(i) Item(f, "tsLabel" & i).Text))
            End Sub)
    End Sub

    <Fact>
    Public Sub Settings_SavedFromFrmTool_AndUsed()
        OpenFromDiary(
            Sub(f)
                OnShown(Of BelraRa.NX.frmTool)(
                    Sub(t)
                        ' Changes count once the window is shown and has put the focus on Combo1.
                        WaitFor(Function() t.ActiveControl Is t.Controls.Find("Combo1", True)(0))
                        Assert.Equal("3", t.Controls.Find("Combo1", True)(0).Text)
                        CType(t.Controls.Find("CheckBox1", True)(0), CheckBox).Checked = False
                        t.Controls.Find("Combo1", True)(0).Text = "10"
                        ClickItem(t, "tsSave")
                    End Sub)
                ClickItem(f, "tsTool")
            End Sub)
        Assert.Equal({"10", "False"}, {GetSetting("TALNOREL_Diary.NP", "PhotoViewer", "dispCycle"), GetSetting("TALNOREL_Diary.NP", "PhotoViewer", "CmtSlide")})
        ' With CmtSlide off the caption stands still under the photo.
        OpenFromDiary(Sub(f) WaitFor(Function() f.Controls.Find("Label1", True)(0).Text = "緑の野原"))
    End Sub

    <Fact>
    Public Sub PrintOne_HandsTheShownPhotoToThePrintWindow()
        OpenFromDiary(
            Sub(f)
                Raise(f, "Form1_KeyDown", f, New KeyEventArgs(Keys.Right))
                OnShown(Of TALNOREL_PhotoPrint.NX.frmSinglePrint)(
                    Sub(p)
                        Assert.Equal(New Size(400, 300), p.cmdImageDataPro.Size)
                        Assert.Equal({"Sunrise" & vbTab & "second line", "2024/05/02"}, {p.cmdCommentDataPro, p.cmdDatePro.ToString("yyyy/MM/dd")})
                        CType(p.Controls.Find("btnPrint", True)(0), Button).PerformClick()
                    End Sub)
                ClickItem(f, "tsPrint")
                Assert.False(Application.OpenForms.OfType(Of TALNOREL_PhotoPrint.NX.frmSinglePrint).Any())
            End Sub)
    End Sub

    ' ---- Rules ----

    <Fact>
    Public Sub DayWithoutPhotos_TellsSoAndCloses()
        Dim told As String = Nothing
        ' The message box is Mono's own form.
        OnShown(Of Form)(Sub(m)
                             told = m.Text
                             m.Close()
                         End Sub, Function(m) m.GetType().Namespace = "System.Windows.Forms")
        Call New BelraRa.NX.PhotoEnlarge().PhotoEnlarge(Day.AddDays(1), 0)
        Assert.Equal("徒然Diary.NX", told)
        Assert.False(Application.OpenForms.OfType(Of BelraRa.NX.Form1).Any())
    End Sub

    <Fact>
    Public Sub WindowPlacement_KeptForTheNextOpen()
        Dim size As Size
        OpenFromDiary(Sub(f)
                          f.Size = New Size(700, 500)
                          size = f.Size
                      End Sub)
        Assert.Equal(size.Width & "," & size.Height, GetSetting("TALNOREL_Diary.NP", "PhotoViewer", "windowSize"))
        OpenFromDiary(Sub(f) Assert.Equal(size, f.Size))
    End Sub

End Class
