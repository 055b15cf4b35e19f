' Tests of part 002 (diary printing), opened from the diary's File menu as a user does, on diary
' days, weather marks and photos each test makes in its own temp folder.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Text

Public Class Part002Tests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temp folder named by a fresh GUID, and xUnit makes a new
    ''' instance per test. The trailing separator lets paths be built by plain concatenation, as in
    ''' Root &amp; "202612".
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "p002_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    ''' <summary>
    ''' Reaches private, public, instance and shared members alike. Member, ClickTool and the
    ''' printer test use it to read the print window's fields and call its protected methods.
    ''' </summary>
    Private Shared ReadOnly Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        Directory.CreateDirectory(Root & "202612")
        ' Points the diary's start-up PATH setting at Root, so the diary reads days, weather and
        ' photos from this test's folder.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        ' VB's DeleteSetting raises an error for a section that does not exist, hence the check
        ' first. Clearing the print section keeps choices saved by an earlier test from reaching
        ' this one.
        If GetAllSettings("TALNOREL_Diary.NP", "print") IsNot Nothing Then DeleteSetting("TALNOREL_Diary.NP", "print")
        ' Starts every test in portrait, which PageSetupKeepsTheOrientationChosen asserts before
        ' switching to landscape.
        SaveSetting("TALNOREL_Diary.NP", "print", "LandScape", "False")
        ' Day 12 holds a topics line, body text and marker-separated parts. The tests expect its
        ' first page to carry the topics and "Birds seen." to print under a 【Birds】 heading.
        DayFile("20261212.rtf", "topics:Walk to the lake\par Morning walk.\par =====###%%%1\par Birds seen.\par =====###%%%9\par Birds,b,c,d,e,f,g\par =====###%%%8\par 2")
        Dim rtf As Byte() = Encoding.ASCII.GetBytes("{\rtf1\ansi topics:Rainy afternoon\par Read a book.\par\par Wrote letters.\par}")
        ' Day 13 is stored as .dat with every byte XORed with &HFF, so "{" (&H7B) is written as
        ' &H84. The preview test expects its text to come out like an .rtf day.
        File.WriteAllBytes(Root & "202612\20261213.dat", rtf.Select(Function(b) CByte(b Xor &HFF)).ToArray())
        ' An empty day, for which the preview test expects no dated heading.
        DayFile("20261214.rtf", "")
        ' Day 15 lies past every range the tests preview, which end on day 14 at the latest.
        DayFile("20261215.rtf", "topics:Outside the range\par")
        ' Writes a weather record for day 12 into Weather.dat under Root.
        Call New LorraRia.Weather(Root & "Weather.dat").weatherDataWrite("20261212", 1)
        Directory.CreateDirectory(Root & "IMAGE\20261212")
        For Each name As String In {"lake.jpg", "duck.jpg"}
            Using bmp As New Bitmap(60, 40)
                ' Plain 60×40 images are enough; the photo test only checks names, order,
                ' selection and comments.
                bmp.Save(Root & "IMAGE\20261212\" & name, ImageFormat.Jpeg)
            End Using
        Next
        ' The day's photo INI in Shift_JIS gives the order lake.jpg then duck.jpg and a comment
        ' for duck.jpg only. The photo test expects ImageName and ImageComment to follow that
        ' order.
        File.WriteAllText(Root & "IMAGE\20261212\20261212.txt", "[並び順]" & vbCrLf & "1=lake.jpg" & vbCrLf & "2=duck.jpg" & vbCrLf &
                          "[記念写真コメント]" & vbCrLf & "duck.jpg=A duck" & vbCrLf, Encoding.GetEncoding("shift_jis"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Removes the whole temp tree recursively once xUnit is done with the test instance.
        Directory.Delete(Root, True)
    End Sub

    Private Sub DayFile(name As String, body As String)
        ' Wraps the body in a minimal RTF group; an empty body still gives a valid document with
        ' no text.
        File.WriteAllText(Root & "202612\" & name, "{\rtf1\ansi " & body & "}")
    End Sub

    ' ---- Helpers: reach the windows the way the diary opens them ----

    Private Shared Function Member(obj As Object, name As String) As Object
        ' A Type argument means a shared member, read with a Nothing target. Module1 relies on
        ' this.
        Dim t As Type = If(TypeOf obj Is Type, CType(obj, Type), obj.GetType)
        Dim target As Object = If(TypeOf obj Is Type, Nothing, obj)
        ' Plain fields are tried first. VB compiles WithEvents controls such as PrintDocument1 to
        ' properties, so the property lookup below covers them.
        Dim f As FieldInfo = t.GetField(name, Flags)
        If f IsNot Nothing Then Return f.GetValue(target)
        Return t.GetProperty(name, Flags).GetValue(target)
    End Function

    Private Shared Function Module1() As Type
        ' Module1 lives in another namespace of the diary's assembly and is found by its full
        ' name. Member then reads its shared arrays.
        Return GetType(TRZR_Diary.NX.Form1).Assembly.GetType("SyvaVo.NX.Module1")
    End Function

    ''' <summary>Runs act on the window (name, title or type) once it is shown and ready, then closes it.</summary>
    Private Shared Sub WhenShown(name As String, ready As Func(Of Form, Boolean), act As Action(Of Form), errors As List(Of Exception))
        ' A Windows Forms timer ticks on the UI thread, so it keeps running while the diary waits
        ' in a modal window's message loop.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' The newest open form matching by Name, title or type name wins.
                               ' That is how "frmPrint", "Page Setup" and "PrintPreviewDialog" are
                               ' all found.
                               Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(
                                   Function(o) o.Name = name OrElse o.Text = name OrElse o.GetType.Name = name)
                               ' Until the form is visible and ready, the tick returns and the
                               ' next tick tries again.
                               If f Is Nothing OrElse Not f.Visible OrElse Not ready(f) Then Return
                               ' The timer stops before act runs, so windows act opens itself
                               ' cannot trigger it a second time.
                               t.Stop()
                               Try
                                   act(f)
                               Catch ex As Exception
                                   errors.Add(ex)
                               Finally
                                   ' Closing the window ends its modal wait and hands control back
                                   ' to the code that opened it.
                                   If Not f.IsDisposed Then f.Close()
                               End Try
                           End Sub
        t.Start()
    End Sub

    ''' <summary>
    ''' Opens the print window from the diary's File menu and runs act on it. A message box that
    ''' would wait for a click is closed and fails the test.
    ''' </summary>
    Private Shared Sub FromDiary(act As Action(Of Form))
        Dim errors As New List(Of Exception)
        ' The print window counts as ready once its LoadSw field reads True.
        WhenShown("frmPrint", Function(f) CBool(Member(f, "LoadSw")), act, errors)
        Using guard As New Timer With {.Interval = 200}
            AddHandler guard.Tick, Sub()
                                       ' Message boxes are found by type name. Closing them
                                       ' records a failure and keeps the test from waiting forever
                                       ' on a click.
                                       For Each box As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) o.GetType.Name = "MessageBoxForm").ToList()
                                           errors.Add(New Exception("message box: " & box.Text))
                                           box.Close()
                                       Next
                                   End Sub
            guard.Start()
            Using main As New TRZR_Diary.NX.Form1
                main.Show()
                ' The first menu of the main strip is File; the print item inside it is found by
                ' its text prefix.
                Dim file As ToolStripMenuItem = CType(main.MainMenuStrip.Items(0), ToolStripMenuItem)
                ' The tests rely on this click returning only after the print window has been
                ' handled and closed.
                file.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text.StartsWith("日記の印刷")).PerformClick()
            End Using
        End Using
        ' ExceptionDispatchInfo rethrows the first failure with its original stack trace.
        If errors.Count > 0 Then ExceptionDispatchInfo.Capture(errors(0)).Throw()
    End Sub

    ''' <summary>Clicks a button of the print window's tool strip.</summary>
    Private Shared Sub ClickTool(f As Form, name As String)
        Dim strip As ToolStrip = Ctl(Of ToolStrip)(f, "ToolStrip1")
        ' Calling the protected OnItemClicked raises the strip's ItemClicked event with the named
        ' item, as a click on that button would.
        GetType(ToolStrip).GetMethod("OnItemClicked", Flags).Invoke(strip, {New ToolStripItemClickedEventArgs(strip.Items(name))})
    End Sub

    Private Shared Function Ctl(Of T As Control)(f As Form, name As String) As T
        ' Searches nested containers too. A missing name throws because element 0 of an empty
        ' result does not exist.
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Sets the range 2026/12/12 to lastDay and previews it; returns the text printed.</summary>
    Private Shared Function Preview(f As Form, lastDay As Integer, Optional pages As List(Of PrintPageEventArgs) = Nothing) As String
        Ctl(Of DateTimePicker)(f, "DateTimePicker1").Value = #12/12/2026#
        Ctl(Of DateTimePicker)(f, "DateTimePicker2").Value = New Date(2026, 12, lastDay)
        Dim doc As PrintDocument = CType(Member(f, "PrintDocument1"), PrintDocument)
        ' With pages set, each drawn page's arguments are collected; with Nothing, the ?. makes
        ' the handler do nothing.
        Dim count As PrintPageEventHandler = Sub(s, e) pages?.Add(e)
        AddHandler doc.PrintPage, count
        Dim errors As New List(Of Exception)
        ' The preview window closes once it has drawn its pages.
        WhenShown("PrintPreviewDialog", Function(p) pages Is Nothing OrElse pages.Count > 0, Sub(p) Exit Sub, errors)
        ClickTool(f, "tsPreview")
        ' The handler is removed so a later Preview on the same window does not count pages twice.
        RemoveHandler doc.PrintPage, count
        If errors.Count > 0 Then ExceptionDispatchInfo.Capture(errors(0)).Throw()
        ' The text that went to the printer is read back from the window's RichTextBox1 once the
        ' preview has closed.
        Return CType(Member(f, "RichTextBox1"), RichTextBox).Text
    End Function

    ' ---- Jobs ----

    <Fact>
    Public Sub PreviewPrintsTheDaysOfTheRangeWithHeadingsBorderAndPageNumbers()
        Dim pages As New List(Of PrintPageEventArgs)
        Dim text As String = ""
        FromDiary(Sub(f)
                      Ctl(Of CheckBox)(f, "Check1").Checked = True
                      Ctl(Of TextBox)(f, "Text2").Text = "5"
                      Ctl(Of RadioButton)(f, "RadioButton2").Checked = True
                      ' Previews days 12 to 14. Day 15 stays outside the range.
                      text = Preview(f, 14, pages)
                      Dim cls2 As System.Users.RichTextBoxCls2 = CType(Member(f, "RichTextBoxCls2"), System.Users.RichTextBoxCls2)
                      ' The assertion ties the three controls set above to the printing class:
                      ' page numbers on (Check1), a start of 5 (Text2) and border type 1
                      ' (RadioButton2).
                      Assert.Equal({5, 1, True}, New Object() {cls2.PageNumber, cls2.BorberType, cls2.PageYesNo})
                  End Sub)
        ' One dated heading per day with text (.rtf and XOR .dat); the empty day gets none, the day
        ' after the range is left out. Page headings come before each page.
        Assert.Contains(" 2026/12/12 (", text)
        Assert.Contains(" 2026/12/13 (", text)
        Assert.DoesNotContain("2026/12/14", text)
        Assert.DoesNotContain("Outside the range", text)
        Assert.Contains("Walk to the lake", text)
        ' RichTextBox.Text separates lines with vbLf. The part heading sits on its own line
        ' between the first page's text and the part's text.
        Assert.Contains("Morning walk." & vbLf & "【Birds】" & vbLf & "Birds seen.", text)
        ' The paragraph breaks inside day 13 are dropped, so its two sentences join.
        Assert.Contains("Read a book.Wrote letters.", text)
        ' Three days, one of them empty, fit on a single page.
        Assert.Equal(1, pages.Count)
    End Sub

    <Fact>
    Public Sub ThePreviewsPrintButtonPrintsTheRangeToThePdfQueue()
        Assert.True(PrintsAPdf(Sub() FromDiary(Sub(f)
                                                   Ctl(Of DateTimePicker)(f, "DateTimePicker1").Value = #12/12/2026#
                                                   Ctl(Of DateTimePicker)(f, "DateTimePicker2").Value = #12/12/2026#
                                                   Ctl(Of CheckBox)(f, "Check1").Checked = True
                                                   Ctl(Of TextBox)(f, "Text2").Text = "5"
                                                   Dim errors As New List(Of Exception)
                                                   ' The preview is ready once pageCtr reaches 5, the
                                                   ' start page set in Text2. The button tagged 0 on
                                                   ' its toolbar is then pressed through the protected
                                                   ' OnButtonClick.
                                                   WhenShown("PrintPreviewDialog", Function(p) CShort(Member(f, "pageCtr")) = 5, Sub(p)
                                                                                                          Dim bar As ToolBar = p.Controls.OfType(Of ToolBar).First
                                                                                                          Dim button As ToolBarButton = bar.Buttons.Cast(Of ToolBarButton).First(Function(b) Equals(b.Tag, 0))
                                                                                                          GetType(ToolBar).GetMethod("OnButtonClick", Flags).Invoke(bar, {New ToolBarButtonClickEventArgs(button)})
                                                                                                      End Sub, errors)
                                                   ClickTool(f, "tsPreview")
                                                   If errors.Count > 0 Then ExceptionDispatchInfo.Capture(errors(0)).Throw()
                                                   ' The printed page is numbered from 5 again, not on from the preview's page.
                                                   Assert.Equal(5S, Member(f, "pageCtr"))
                                               End Sub)))
    End Sub

    <Fact>
    Public Sub PageSetupKeepsTheOrientationChosen()
        FromDiary(Sub(f)
                      ' tsLabel3 shows the orientation: portrait (縦方向), as the constructor stored.
                      Assert.Equal("縦方向", CType(Member(f, "tsLabel3"), ToolStripLabel).Text)
                      Dim errors As New List(Of Exception)
                      WhenShown("Page Setup", Function(d) True,
                                Sub(d)
                                    ' radio_landscape and button_ok are looked up by name in the
                                    ' "Page Setup" window.
                                    Ctl(Of RadioButton)(d, "radio_landscape").Checked = True
                                    Ctl(Of Button)(d, "button_ok").PerformClick()
                                End Sub, errors)
                      ClickTool(f, "tsPageSet")
                      If errors.Count > 0 Then ExceptionDispatchInfo.Capture(errors(0)).Throw()
                      Assert.Equal("横方向", CType(Member(f, "tsLabel3"), ToolStripLabel).Text)
                  End Sub)
        ' The landscape choice is expected in the print settings after the window has closed.
        Assert.Equal("True", GetSetting("TALNOREL_Diary.NP", "print", "LandScape", ""))
    End Sub

    <Fact>
    Public Sub PhotosPickedInThePhotoWindowAreTheOnesToPrint()
        FromDiary(Sub(f)
                      Ctl(Of DateTimePicker)(f, "DateTimePicker1").Value = #12/12/2026#
                      Ctl(Of DateTimePicker)(f, "DateTimePicker2").Value = #12/13/2026#
                      Dim errors As New List(Of Exception)
                      ' Panel1 becomes enabled once the photo window is ready for checks.
                      WhenShown("frmPrintPhotoSelect", Function(p) Ctl(Of Panel)(p, "Panel1").Enabled,
                                Sub(p)
                                    ' SelBox_0001 is the second photo in INI order (duck.jpg),
                                    ' which matches ImageCheck {False, True} below.
                                    Ctl(Of CheckBox)(p, "SelBox_0001").Checked = True
                                    Ctl(Of Button)(p, "OkBtn").PerformClick()
                                End Sub, errors)
                      Ctl(Of Button)(f, "photoSelBtn").PerformClick()
                      If errors.Count > 0 Then ExceptionDispatchInfo.Capture(errors(0)).Throw()
                      ' LblKensu counts the photos picked: one (1件).
                      Assert.Equal("1件", Ctl(Of Label)(f, "LblKensu").Text)
                  End Sub)
        ' Module1's shared arrays keep the picks after the print window has closed, in the INI
        ' order lake.jpg, duck.jpg.
        Assert.Equal({False, True}, CType(Member(Module1, "ImageCheck"), Boolean()))
        Assert.Equal({"lake.jpg", "duck.jpg"}, CType(Member(Module1, "ImageName"), String()))
        Assert.Equal("A duck", CType(Member(Module1, "ImageComment"), String())(1))
    End Sub

    <Fact>
    Public Sub SettingsAreKeptForTheNextOpening()
        FromDiary(Sub(f)
                      Ctl(Of RadioButton)(f, "RadioButton8").Checked = True
                      Ctl(Of RadioButton)(f, "RadioButton5").Checked = True
                      Ctl(Of CheckBox)(f, "Check9").Checked = True
                      Ctl(Of TextBox)(f, "Text12").Text = "12"
                      ' A preview is run before closing; the second opening expects every choice
                      ' back.
                      Preview(f, 12)
                  End Sub)
        FromDiary(Sub(f)
                      Assert.True(Ctl(Of RadioButton)(f, "RadioButton8").Checked)
                      Assert.True(Ctl(Of RadioButton)(f, "RadioButton5").Checked)
                      Assert.True(Ctl(Of CheckBox)(f, "Check9").Checked)
                      Assert.Equal("12", Ctl(Of TextBox)(f, "Text12").Text)
                  End Sub)
    End Sub

    ' ---- Rules the jobs rest on ----

    <Fact>
    Public Sub PageChoice_FirstPageHasTheTopics_ATabPageHasOnlyItsOwnText()
        FromDiary(Sub(f)
                      ' Index 1 prints only the first page (topics and its text); index 2 prints
                      ' only the Birds part.
                      Ctl(Of ComboBox)(f, "Combo2").SelectedIndex = 1
                      Dim first As String = Preview(f, 12)
                      Assert.Contains("Walk to the lake", first)
                      Assert.DoesNotContain("Birds seen.", first)
                      Ctl(Of ComboBox)(f, "Combo2").SelectedIndex = 2
                      Dim second As String = Preview(f, 12)
                      Assert.DoesNotContain("Walk to the lake", second)
                      Assert.Contains("Birds seen.", second)
                  End Sub)
    End Sub

    <Fact>
    Public Sub LineBreaks_InnerOnesGoUnlessKept()
        ' CrLfDeleteSub is a shared method in Module3, so it is invoked with a Nothing target.
        Dim crlf As MethodInfo = GetType(TRZR_Diary.NX.Form1).Assembly.GetType("SyvaVo.NX.Module3").GetMethod("CrLfDeleteSub", Flags)
        Dim rtb As New RichTextBox With {.Text = "a" & vbLf & "b"}
        ' A second argument of 1 keeps the break: "a" vbLf "b" stays as it is.
        crlf.Invoke(Nothing, {rtb, 1})
        Assert.Equal("a" & vbLf & "b", rtb.Text)
        ' A second argument of 0 removes the inner break, so the text becomes "ab".
        crlf.Invoke(Nothing, {rtb, 0})
        Assert.Equal("ab", rtb.Text)
    End Sub

    <Fact>
    Public Sub ThePrinterPickedIsTheOnePrintedTo()
        FromDiary(Sub(f)
                      ' The ● mark is stripped from the entry's text before it is compared with a
                      ' printer name.
                      Dim picked As String = Ctl(Of ComboBox)(f, "Combo1").Text.Replace("●", "")
                      ' defaultPrinter holds the default printer; the one picked in Combo1 wins over it.
                      f.GetType().GetField("defaultPrinter", Flags).SetValue(f, "AnotherPrinter")
                      f.GetType().GetMethod("PrinterSettingsSub", Flags).Invoke(f, Nothing)
                      Assert.Equal(picked, CType(Member(f, "PrintDocument1"), PrintDocument).PrinterSettings.PrinterName)
                  End Sub)
    End Sub

End Class
