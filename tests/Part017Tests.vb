Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Text
Imports System.Xml
Imports TRZR_Diary.NX
Imports VelbeVan.NX

' 017's input aids, opened from the diary's window (the photo keyword list as 007 and 014 open it).
' Modal windows are acted on from a timer inside their modal loop.
Public Class Part017Tests

    ''' <summary>
    ''' Encoding of the face-mark and keyword XML files: the tests write them with it, matching
    ''' their shift_jis declaration, and read the keyword file back through it.
    ''' </summary>
    Private Shared ReadOnly SJis As Encoding = Encoding.GetEncoding("shift_jis")
    ''' <summary>
    ''' Set by Diary to a fresh temp path that ends in the directory separator, so file names are
    ''' simply appended with &amp;. Each test that calls Diary gets its own root.
    ''' </summary>
    Private root As String
    ''' <summary>
    ''' First exception thrown inside a WhenShown callback. Those callbacks run on timer ticks
    ''' inside a modal loop, where a throw would not reach the test method, so it is kept here and
    ''' rethrown by Rethrow once the blocking call has returned. Later failures are dropped.
    ''' </summary>
    Private failure As Exception

    ' The diary's window on a fresh data root (its first start writes the settings the tools read).
    Private Function Diary() As Form1
        ' The folder is only named here, not created; the trailing separator matters because every
        ' use concatenates onto it.
        root = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & Path.DirectorySeparatorChar
        ' Saved before the form is constructed, so the new diary starts on this root and not on an
        ' earlier test's.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", root)
        Dim f As New Form1
        f.Show()
        ' One pass of the message loop lets the shown window finish its start-up before the test
        ' touches its controls.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Non-public instance members: Mono's private Form fields (shown_raised, msgbox_text) and the
    ''' protected On... methods that Raise invokes.
    ''' </summary>
    Private Shared ReadOnly Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ' Runs act once a window of type T (and name, if given) has raised Shown, which Mono does after a
    ' message pump; a failure closes the window and is thrown by Rethrow.
    Private Sub WhenShown(Of T As Form)(act As Action(Of T), Optional typeName As String = Nothing)
        ' A timer keeps ticking while ShowDialog or MessageBox.Show pumps messages, which is how
        ' act reaches a window whose opening call is still blocked. WhenShown must therefore be
        ' called before the call that opens the window.
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                ' LastOrDefault takes the most recently opened match, so a nested
                                ' window of the same type wins. typeName compares the runtime type
                                ' name, which lets Mono's internal MessageBoxForm and DialogForm
                                ' be found through T = Form.
                                Dim f As T = Application.OpenForms.OfType(Of T)().LastOrDefault(Function(o) typeName Is Nothing OrElse o.GetType.Name = typeName)
                                ' Not open yet, or not shown yet: return and try again on the next
                                ' tick, so act never sees a window whose Shown handlers have not
                                ' run.
                                If f Is Nothing OrElse Not CBool(GetType(Form).GetField("shown_raised", Hidden).GetValue(f)) Then Return
                                ' Stopped before act, because act may open further modal windows
                                ' whose loops would otherwise tick this timer again and run act
                                ' twice.
                                tm.Stop()
                                Try
                                    act(f)
                                Catch ex As Exception
                                    ' Closing the window ends its modal loop, so the opening call
                                    ' returns and the test reaches Rethrow instead of hanging.
                                    If failure Is Nothing Then failure = ex
                                    f.Close()
                                End Try
                            End Sub
        tm.Start()
    End Sub

    Private Sub Rethrow()
        ' Capture keeps the original stack trace; with no failure recorded this does nothing.
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ' Closes the next message box once it shows and hands its text to seen.
    Private Sub WhenMessage(seen As Action(Of String))
        WhenShown(Of Form)(Sub(m)
                               ' The box's text is read from Mono's private field, then the box is
                               ' closed so the MessageBox.Show call in the code under test
                               ' returns.
                               seen(CStr(m.GetType().GetField("msgbox_text", Hidden).GetValue(m)))
                               m.Close()
                           End Sub, "MessageBoxForm")
    End Sub

    Private Shared Sub Raise(target As Object, method As String, e As EventArgs)
        ' GetMethod returns Nothing for a name it cannot find, so a misspelt method fails here
        ' with a NullReferenceException. e is passed as the method's only argument.
        target.GetType().GetMethod(method, Hidden).Invoke(target, {e})
    End Sub

    ' Clicks a strip or menu item the way a click reaches the strip's ItemClicked handlers.
    Private Shared Sub ClickItem(strip As ToolStrip, name As String)
        ' Items(name) looks the item up by its Name, not its text.
        Raise(strip, "OnItemClicked", New ToolStripItemClickedEventArgs(strip.Items(name)))
    End Sub

    Private Shared Function ToolItem(d As Form1, name As String) As ToolStripItem
        ' Items under the diary's tool menu, looked up by Name; a wrong name gives Nothing.
        Return d.ToolMenuItem.DropDownItems(name)
    End Function

    ' ---- One test a job ----

    <Fact>
    Public Sub FaceMarkPanelInsertsMarksIntoTheBodyInTheirColours()
        ' Diary comes first because it sets root, which the face-mark file below is written under.
        Dim d As Form1 = Diary()
        ' Three entries: (^_^) with colour 0, (T_T) with 16711680, and (-_-) whose 表示 is False.
        File.WriteAllText(root & "faceXmlFile.xml", "<?xml version=""1.0"" encoding=""shift_jis""?><顔文字Root>" &
            "<faceData><顔文字>(^_^)</顔文字><読み>にこにこ</読み><表示>True</表示><Color>0</Color></faceData>" &
            "<faceData><顔文字>(T_T)</顔文字><読み>なみだ</読み><表示>True</表示><Color>16711680</Color></faceData>" &
            "<faceData><顔文字>(-_-)</顔文字><読み>むむ</読み><表示>False</表示><Color>0</Color></faceData></顔文字Root>", SJis)
        d.Body1.Focus()
        d.Body1.Text = "晴れ"
        ' The caret goes after the two characters of 晴れ, so the first mark lands at the end of the
        ' text.
        d.Body1.SelectionStart = 2
        ' The button is checkable; the click opens the panel as a modeless window, and DoEvents
        ' lets it show.
        d.tsFaceMarkAdd.PerformClick()
        Application.DoEvents()
        ' Single also proves the click opened exactly one panel.
        Dim panel As frmFaceMarkAdd = Application.OpenForms.OfType(Of frmFaceMarkAdd)().Single()
        Assert.True(d.tsFaceMarkAdd.Checked)
        ' Each tile in FlowLayoutPanel1 holds the mark itself as its second child, and the click
        ' is raised on that child with a left-button MouseEventArgs.
        Dim click = Sub(i As Integer) Raise(panel.FlowLayoutPanel1.Controls(i).Controls(1), "OnClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        ' Clicking tile 1 then tile 0 gives (T_T) then (^_^): each insert leaves the caret after
        ' the inserted mark, so the next mark follows it.
        click(1)
        click(0)
        ' A disabled mark is not inserted.
        click(2)
        Assert.Equal("晴れ(T_T)(^_^)", d.Body1.Text)
        ' Characters 2 to 6 are (T_T). Its stored 16711680 (&HFF0000) is expected back as
        ' Color.Blue, so the low byte of the stored value is read as red.
        d.Body1.Select(2, 5)
        Assert.Equal(Color.Blue, d.Body1.SelectionColor)
        ' The button closes the open panel again.
        d.tsFaceMarkAdd.PerformClick()
        Assert.False(d.tsFaceMarkAdd.Checked)
        ' Once the second click has closed it, the panel is no longer among the open forms.
        Assert.Empty(Application.OpenForms.OfType(Of frmFaceMarkAdd)())
        d.Close()
    End Sub

    <Fact>
    Public Sub OneTouchFontsKeepThreePresets()
        ' The diary is opened first, so the presets below go into its settings before the tool
        ' window reads them.
        Dim d As Form1 = Diary()
        ' A preset is seven slash-separated fields: font name, size, then flags and a colour. The
        ' asserts show the third field turning to 1 for bold and the last one, 255, coming out
        ' red.
        SaveSetting("TALNOREL_Diary.NP", "OneTouchFont", "Font1", "ＭＳ Ｐゴシック/10/0/0/0/0/0")
        SaveSetting("TALNOREL_Diary.NP", "OneTouchFont", "Font2", "ＭＳ Ｐゴシック/12/0/1/0/0/255")
        ' Filled inside the callback, where the third row's chosen name and the StartUp fontSize1
        ' are known.
        Dim font3 As String = Nothing
        ' Registered before the menu click, which blocks while the modal tool window is open.
        WhenShown(Of frmOneTouchFont)(Sub(f)
                                          ' A stored preset fills its row; only a row off the default offers the reset link.
                                          Assert.Equal(Color.Orange, f.Controls.Find("IBtn_1", True)(0).BackColor)
                                          Assert.Equal(Color.Red.ToArgb, f.Controls.Find("ColorBtn_1", True)(0).BackColor.ToArgb)
                                          Assert.True(f.Controls.Find("LinkLabel1_1", True)(0).Visible)
                                          Assert.False(f.LinkLabel1_0.Visible)
                                          ' A size typed that is no number keeps the preview's size, also when saved.
                                          f.Controls.Find("ComboBox2_2", True)(0).Text = "x"
                                          Dim name3 As ComboBox = CType(f.Controls.Find("ComboBox1_2", True)(0), ComboBox)
                                          ' Index 0 takes the first font in the list; the expected
                                          ' preset is that name, the StartUp fontSize1 as its
                                          ' size, and every flag zero.
                                          name3.SelectedIndex = 0
                                          font3 = name3.Text & "/" & GetSetting("TALNOREL_Diary.NP", "StartUp", "fontSize1") & "/0/0/0/0/0"
                                          ' Bold on row 0 turns its preview bold and, once saved,
                                          ' sets Font1's third field to 1.
                                          f.BBtn_0.PerformClick()
                                          Assert.Equal(FontStyle.Bold, f.Label1_0.Font.Style)
                                          ' Saving is expected to close the window, which lets the
                                          ' menu click below return.
                                          ClickItem(f.ToolStrip1, "tsSave")
                                      End Sub)
        ToolItem(d, "OneTouchFontMenuItem").PerformClick()
        ' The diary is closed before Rethrow, so a failed callback leaves no window behind.
        d.Close()
        Rethrow()
        Assert.Equal("ＭＳ Ｐゴシック/10/1/0/0/0/0", GetSetting("TALNOREL_Diary.NP", "OneTouchFont", "Font1"))
        ' Row 1 was not touched, so Font2 is stored exactly as it was saved.
        Assert.Equal("ＭＳ Ｐゴシック/12/0/1/0/0/255", GetSetting("TALNOREL_Diary.NP", "OneTouchFont", "Font2"))
        Assert.Equal(font3, GetSetting("TALNOREL_Diary.NP", "OneTouchFont", "Font3"))
    End Sub

    <Fact>
    Public Sub HolidayCorrectionsAreWrittenForTheSchedule()
        Dim d As Form1 = Diary()
        ' The file is checked for y & "0410", a yyyyMMdd date in this year.
        Dim y As Integer = Today.Year
        WhenShown(Of frmIwaiHosei)(Sub(h)
                                       ' Index 0 of the year list is expected to be the current
                                       ' year, since the saved date below uses Today.Year; in that
                                       ' year's grid 1 January shows LightGreen as a holiday.
                                       h.ComboBox1.SelectedIndex = 0
                                       Assert.Equal(Color.LightGreen, Cell(h, 1, 1).Style.BackColor)
                                       ' A plain day becomes a named holiday, a holiday stops being one.
                                       InputDay(h, 4, 10, Sub(i) i.TextBox1.Text = "県民の日")
                                       InputDay(h, 1, 1, Nothing)
                                       Assert.Equal(Color.Pink, Cell(h, 4, 10).Style.BackColor)
                                       Assert.Equal(Color.Pink, Cell(h, 1, 1).Style.BackColor)
                                       ' The corrections file is expected to be written by the
                                       ' time the window has closed and the menu click returns.
                                       h.Close()
                                   End Sub)
        ToolItem(d, "IwaiHoseiMenuItem").PerformClick()
        d.Close()
        Rethrow()
        Dim doc As New XmlDocument
        doc.Load(root & "hoseiXmlFile.xml")
        ' Entries are 祝日 elements keyed by a date attribute in yyyyMMdd form, with the holiday's
        ' name as their text.
        Assert.Equal("県民の日", doc.SelectSingleNode("//祝日[@date='" & y & "0410']").InnerText)
        ' The schedule names the corrected days as the corrections say.
        Using s As New GarroNor.NX.frmTimeView
            ' The schedule window is shown first, and the lookups below are made while it is open.
            s.Show()
            Assert.Equal("県民の日", GarroNor.NX.Module1.KinenFileReadEngineFunction(New Date(y, 4, 10)))
            ' A day that stopped being a holiday comes back as an empty name.
            Assert.Equal("", GarroNor.NX.Module1.KinenFileReadEngineFunction(New Date(y, 1, 1)))
        End Using
    End Sub

    <Fact>
    Public Sub PhotoKeywordListIsKeptInTheFileTheToolsRead()
        ' GetAllSettings gives Nothing for a missing section, so the section is deleted only when
        ' present; the diary's first start then writes it anew.
        If GetAllSettings("TALNOREL_Diary.NP", "PhotoKeyword") IsNot Nothing Then DeleteSetting("TALNOREL_Diary.NP", "PhotoKeyword")
        ' Only the start-up is needed here, so the diary is closed again at once.
        Diary().Close()
        ' The diary's first start names the list 007 reads (root\PhotoKeywordXmlFile.xml) and starts it empty.
        Dim keywordFile As String = GetSetting("TALNOREL_Diary.NP", "PhotoKeyword", "xmlFilePath")
        ' root is the folder Diary has just set.
        Assert.Equal(root & "PhotoKeywordXmlFile.xml", keywordFile)
        ' The keyword window below is opened directly with ShowDialog, so this runs inside its
        ' modal loop.
        WhenShown(Of frmPhotoKeyWordAdd)(Sub(k)
                                             Assert.Equal(New Point(100, 120), k.Location)
                                             ' The second word carries &, < and > to show how such
                                             ' characters are stored.
                                             For Each word As String In {"運動会", "花火 & <夏>"}
                                                 ' For Each gives a fresh word on each pass, so each
                                                 ' nested callback types its own word. It is
                                                 ' registered before the menu click, which opens the
                                                 ' input window modally.
                                                 WhenShown(Of frmPhotoKeyWordInput)(Sub(i)
                                                                                        i.TextBox1.Text = word
                                                                                        i.SaveBtn.PerformClick()
                                                                                    End Sub)
                                                 ClickItem(k.ContextMenuStrip1, "KeyWordAdd")
                                             Next
                                             ' Saving is expected to close the keyword window and
                                             ' so end ShowDialog.
                                             ClickItem(k.ToolStrip1, "tsSave")
                                         End Sub)
        ' As 014's comment window opens it.
        Using k As New frmPhotoKeyWordAdd With {.ArgLocation = New Point(100, 120), .ArgSize = New Point(300, 200)}
            k.ShowDialog()
        End Using
        Rethrow()
        Dim doc As New XmlDocument
        ' Decoded through a Shift_JIS reader, the encoding the face-mark file is also written in.
        Using r As New StreamReader(keywordFile, SJis)
            doc.Load(r)
        End Using
        ' &, < and > come back as the full-width ＆, ＜ and ＞, and the words stay in the order they
        ' were added.
        Assert.Equal({"運動会", "花火 ＆ ＜夏＞"}, doc.SelectNodes("/写真キーワードRoot/Data").Cast(Of XmlNode).Select(Function(n) n.InnerText))
    End Sub

    <Fact>
    Public Sub PhotoPastePicksAFileTurnsItAndHandsTheDiaryBack()
        Dim d As Form1 = Diary()
        ' 400 x 300 pixels, so the height is the short side.
        Using b As New Bitmap(400, 300)
            b.Save(root & "photo.png", Imaging.ImageFormat.Png)
        End Using
        d.Body1.Focus()
        ' Mono's file dialog: the name typed into its box, then Open.
        WhenShown(Of Form)(Sub(f)
                               ' Mono's file dialog holds several combo boxes; the file-name box
                               ' is taken as the first editable one whose type is exactly
                               ' ComboBox, which skips any subclass.
                               AllControls(f).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType Is GetType(ComboBox)).Text = root & "photo.png"
                               f.AcceptButton.PerformClick()
                           End Sub, "DialogForm")
        ' Opens the modal file dialog; after it, the paste window is shown modelessly, which the
        ' DoEvents below lets through.
        d.tsPhotoPaste.PerformClick()
        Rethrow()
        Application.DoEvents()
        Dim p As frmPhotoRtbPaste = Application.OpenForms.OfType(Of frmPhotoRtbPaste)().Single()
        ' While the paste window is open, the paste button and ToolStrip3 are disabled.
        Assert.False(d.tsPhotoPaste.Enabled)
        Assert.False(d.ToolStrip3.Enabled)
        ' The short side is 60, 120 and 180 pixels; a turn, then back to the photo as it came.
        Assert.Equal({New Size(80, 60), New Size(240, 180)}, {p.PictureBox1.Size, p.PictureBox3.Size})
        ' A 90-degree turn swaps the sides to 60 x 80.
        ClickItem(p.ToolStrip1, "TsTo90")
        Assert.Equal(New Size(60, 80), p.PictureBox1.Size)
        ' A brightness step kept afterwards redraws the photo without turning it again.
        WhenShown(Of BrineDor.NX.frmBrightDark)(Sub(b) ClickItem(b.ToolStrip1, "TsSave"))
        ClickItem(p.ToolStrip1, "TsBrightDark")
        Rethrow()
        Assert.Equal(New Size(60, 80), p.PictureBox1.Size)
        ' TsOriginal drops the turn, back to 80 x 60.
        ClickItem(p.ToolStrip1, "TsOriginal")
        Assert.Equal(New Size(80, 60), p.PictureBox1.Size)
        ' Pasting closes and disposes the window and gives the diary its buttons back.
        p.SmallButton.PerformClick()
        Assert.True(p.IsDisposed)
        Assert.True(d.tsPhotoPaste.Enabled)
        Assert.True(d.ToolStrip3.Enabled)
        d.Close()
    End Sub

    ' ---- Rules the jobs rest on ----

    <Fact>
    Public Sub PhotoPasteRefusesTheTopicsAndEscapeCancels()
        Dim d As Form1 = Diary()
        ' With Topics focused, the paste is refused.
        d.Topics1.Focus()
        ' Constructed directly with the diary, "Main" and a 300 x 400 bitmap, so no file dialog is
        ' involved.
        Dim p As New frmPhotoRtbPaste(d, "Main", New Bitmap(300, 400))
        p.Show(d)
        Application.DoEvents()
        Dim shown As String = Nothing
        ' Registered before the click, because the refusal's message box is modal inside it.
        WhenMessage(Sub(text) shown = text)
        p.SmallButton.PerformClick()
        Rethrow()
        Assert.Equal("トピックスには貼り付けできません", shown)
        ' After the refusal the window is still open.
        Assert.False(p.IsDisposed)
        ' Escape is raised through the protected OnKeyDown, so the window's own KeyDown handling
        ' runs.
        Raise(p, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.True(p.IsDisposed)
        Assert.True(d.tsPhotoPaste.Enabled)
        d.Close()
    End Sub

    <Fact>
    Public Sub FaceMarksAddedOnThePanelAreSavedInItsOrder()
        Dim d As Form1 = Diary()
        ' No face-mark file has been written under this root.
        d.tsFaceMarkAdd.PerformClick()
        Application.DoEvents()
        Dim panel As frmFaceMarkAdd = Application.OpenForms.OfType(Of frmFaceMarkAdd)().Single()
        ' A missing file is an empty panel; an entry needs a mark and a reading.
        For Each mark As String() In {New String() {"(^o^)", "わーい"}, New String() {"(;_;)", ""}, New String() {"m(_ _)m", "おねがい"}}
            WhenShown(Of frmFaceMarkInput)(Sub(i)
                                               i.TextBox1.Text = mark(0)
                                               i.TextBox2.Text = mark(1)
                                               ' ColorBtn2 gives the colour stored as 255 for both
                                               ' saved marks.
                                               i.ColorBtn2.PerformClick()
                                               ' The message box opens inside SaveBtn's click, so
                                               ' its handler is registered first; an Assert failing
                                               ' in it is caught by WhenShown and kept in failure.
                                               If mark(1) = "" Then WhenMessage(Sub(text) Assert.Equal("顔文字と読みが正しく入力されていません", text))
                                               i.SaveBtn.PerformClick()
                                               ' A saved entry closes its window; a refused one
                                               ' stays open and is closed here, so the context-menu
                                               ' click returns.
                                               If Not i.IsDisposed Then i.Close()
                                           End Sub)
            ' Each pass opens the input window modally from the panel's context menu.
            ClickItem(panel.ContextMenuStrip1, "FaceMarkAdd")
        Next
        ' Saving writes the file and closes the panel.
        ClickItem(panel.ToolStrip1, "tsSave")
        Rethrow()
        Assert.True(panel.IsDisposed)
        Dim doc As New XmlDocument
        doc.Load(root & "faceXmlFile.xml")
        ' Each faceData's children joined with "|" in document order: mark, reading, 表示, colour.
        ' The refused entry is absent.
        Assert.Equal({"(^o^)|わーい|True|255", "m(_ _)m|おねがい|True|255"},
                     doc.SelectNodes("//faceData").Cast(Of XmlNode).Select(Function(n) String.Join("|", n.ChildNodes.Cast(Of XmlNode).Select(Function(c) c.InnerText))))
        d.Close()
    End Sub

    <Fact>
    Public Sub FaceMarksEditedOrAddedInDarkModeKeepTheirStoredColour()
        ' Set before the diary opens; Finally restores False even when an Assert fails, so later
        ' tests open in light mode.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "True")
        Try
            Dim d As Form1 = Diary()
            ' A single mark stored black, colour 0.
            File.WriteAllText(root & "faceXmlFile.xml", "<?xml version=""1.0"" encoding=""shift_jis""?><顔文字Root>" &
                "<faceData><顔文字>(^_^)</顔文字><読み>にこにこ</読み><表示>True</表示><Color>0</Color></faceData></顔文字Root>", SJis)
            d.tsFaceMarkAdd.PerformClick()
            Application.DoEvents()
            Dim panel As frmFaceMarkAdd = Application.OpenForms.OfType(Of frmFaceMarkAdd)().Single()
            ' Black is shown white in dark mode; only the reading is edited.
            WhenShown(Of frmFaceMarkInput)(Sub(i)
                                               i.TextBox2.Text = "にっこり"
                                               i.SaveBtn.PerformClick()
                                           End Sub)
            ' Mono's Show(control, point) leaves SourceControl unset, which Windows sets to the control.
            Dim mark As Control = panel.FlowLayoutPanel1.Controls(0).Controls(1)
            ' SetSourceControl is a non-public ContextMenuStrip method; calling it lets the menu's
            ' handlers find which mark the menu was opened on.
            GetType(ContextMenuStrip).GetMethod("SetSourceControl", Hidden).Invoke(panel.ContextMenuStrip1, {mark})
            panel.ContextMenuStrip1.Show(mark, Point.Empty)
            ' The edit window opens modally here, and the callback above saves it.
            ClickItem(panel.ContextMenuStrip1, "FaceMarkMainte")
            ' A mark added in dark mode with the colour the dialog offers is stored black too.
            WhenShown(Of frmFaceMarkInput)(Sub(i)
                                               i.TextBox1.Text = "(^o^)"
                                               i.TextBox2.Text = "わーい"
                                               i.SaveBtn.PerformClick()
                                           End Sub)
            ' Shown again so the add item is also clicked from an open menu.
            panel.ContextMenuStrip1.Show(mark, Point.Empty)
            ClickItem(panel.ContextMenuStrip1, "FaceMarkAdd")
            ClickItem(panel.ToolStrip1, "tsSave")
            Rethrow()
            Dim doc As New XmlDocument
            doc.Load(root & "faceXmlFile.xml")
            ' Both marks are stored with colour 0: the edited one unchanged and the added one with
            ' the colour the dialog offered.
            Assert.Equal({"(^_^)|にっこり|True|0", "(^o^)|わーい|True|0"}, doc.SelectNodes("//faceData").Cast(Of XmlNode).Select(Function(n) String.Join("|", n.ChildNodes.Cast(Of XmlNode).Select(Function(c) c.InnerText))))
            d.Close()
        Finally
            SaveSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        End Try
    End Sub

    Private Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        ' Pre-order over the whole tree: each control, then all of its descendants, before its
        ' next sibling.
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(AllControls(k)))
    End Function

    Private Shared Function Grid(h As frmIwaiHosei, mm As Integer) As DataGridView
        ' The month's grid is named DataGridView1_ plus the zero-based month in two digits, e.g.
        ' April (4) gives DataGridView1_03. Only the form's direct children are searched.
        Return CType(h.Controls.Find("DataGridView1_" & (mm - 1).ToString("00"), False)(0), DataGridView)
    End Function

    Private Shared Function Cell(h As frmIwaiHosei, mm As Integer, dd As Integer) As DataGridViewCell
        ' Days fill seven columns row by row: day 10 gives column (10 - 1) Mod 7 = 2 and row (10 -
        ' 1) \ 7 = 1, and day 1 gives column 0, row 0. The indexer takes the column first.
        Return Grid(h, mm)((dd - 1) Mod 7, (dd - 1) \ 7)
    End Function

    ' Clicks the day, types into the input window that opens and presses Enter.
    Private Sub InputDay(h As frmIwaiHosei, mm As Integer, dd As Integer, type As Action(Of frmIwaiInput))
        ' Registered before the cell click, since that click opens the input window modally.
        WhenShown(Of frmIwaiInput)(Sub(i)
                                       If type IsNot Nothing Then type(i)
                                       Raise(i, "OnKeyDown", New KeyEventArgs(Keys.Return))
                                   End Sub)
        Dim c As DataGridViewCell = Cell(h, mm, dd)
        ' The current cell is set as well as the click being raised, so both point at the same
        ' day.
        Grid(h, mm).CurrentCell = c
        Raise(Grid(h, mm), "OnCellClick", New DataGridViewCellEventArgs(c.ColumnIndex, c.RowIndex))
    End Sub

End Class
