' Tests of part 018: the all-photos viewer (date tree, the day's photos as tiles, their scale, the
' day's diary, slide show, enlarge, settings) and the caption search (terms, range, cap, history,
' settings), opened from the diary's View menu on days of photos the test makes. Both windows show
' themselves modally from their constructors, so a timer acts on the open window and another answers
' its message boxes.
Imports System.Drawing.Imaging
Imports System.Reflection
Imports System.Text
Imports QuaroRo.NX

''' <summary>
''' xUnit creates a new instance for each test, so the constructor builds a fresh root of photos and
''' diaries before every test and Dispose deletes it afterwards.
''' </summary>
Public Class Part018Tests
    Implements IDisposable

    ''' <summary>
    ''' A unique folder per instance, ending in the separator so names can be appended.
    ''' </summary>
    Private ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "p018_" & Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
    ''' <summary>
    ''' Public is included, so Member finds a designer field or property whatever its access.
    ''' </summary>
    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        ' Saved before any diary is created, so every diary in the test starts on this root.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", Root)
        ' Viewer and search settings are reset because the windows save them on closing and the
        ' settings outlive each test: a 1-second slide step per day (dispTime 0), scale 0, tree
        ' not flat and ascending, CheckBox1 checked, a cap of 100 and an empty search history.
        For Each s In {("NormalView", "dispCycle", "1"), ("NormalView", "dispTime", "0"), ("NormalView", "TrackBar", "0"),
                       ("NormalView", "nTreeFlatSw", "0"), ("NormalView", "nOrderSw", "0"), ("NormalView", "fontName1", "DejaVu Sans"),
                       ("NormalView", "fontSize1", "10"), ("SearchView", "TaisyoHani", "1"), ("SearchView", "PicDispMaxKensu", "100"),
                       ("SearchView", "SString", "")}
            SaveSetting("TALNOREL_Diary.NP", s.Item1, s.Item2, s.Item3)
        Next
        ' Four days of photos. 20240105 lists e, c, d, so the tile order must come from the INI
        ' rather than from the names, and d's caption contains a tab.
        Photos("20231230", "a.jpg=Snow on the hill", "b.png=年末の大掃除")
        Photos("20240105", "e.jpg=お正月の凧", "c.gif=New year shrine", "d.bmp=Kite flying" & vbTab & "with father")
        Photos("20240502", "f.jpg=Roses in the garden")
        Photos("20240503", "g.png=Garden roses again", "h.jpg=Lake walk")
        ' Diaries on two of the days. After the topics line, a =====###%%%n line starts page n,
        ' which is shown under the n-th name in the list after =====###%%%9; on 20240503, %%%2
        ' puts Third page text. under Garden.
        Diary("20231230", "topics:Year end\par Cleaned the house.\par =====###%%%1\par Snow fell at night.\par =====###%%%9\par Notes,b,c,d,e,f,g\par ")
        Diary("20240503", "topics:Lake\par Walked around the lake.\par =====###%%%2\par Third page text.\par =====###%%%9\par Home,Garden,Trip,d,e,f,g\par ")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Deletes the whole tree: photos, diaries and whatever the windows wrote.
        Directory.Delete(Root, True)
    End Sub

    ''' <summary>IMAGE\day with the photos in the given order, and the day's INI (order, then captions).</summary>
    Private Sub Photos(day As String, ParamArray captions() As String)
        Dim dir = Path.Combine(Root, "IMAGE", day)
        Directory.CreateDirectory(dir)
        ' The file name is the part before the first =, e.g. "e.jpg=お正月の凧" gives e.jpg.
        Dim names = captions.Select(Function(c) c.Split("="c)(0)).ToArray()
        For Each n In names
            ' The format is picked by extension, e.g. .gif is index 2, GIF. Any other extension,
            ' including one in upper case, makes IndexOf return -1 and the array lookup throw.
            Dim fmt = {ImageFormat.Jpeg, ImageFormat.Png, ImageFormat.Gif, ImageFormat.Bmp}({".jpg", ".png", ".gif", ".bmp"}.ToList().IndexOf(Path.GetExtension(n)))
            Using bmp As New Bitmap(64, 48)
                bmp.Save(Path.Combine(dir, n), fmt)
            End Using
        Next
        ' The day's INI: [並び順] with 1=, 2=, ... in the order given, then [記念写真コメント] with each
        ' name=caption line as passed, in code page 932.
        File.WriteAllLines(Path.Combine(dir, day & ".txt"),
            {"[並び順]"}.Concat(names.Select(Function(n, i) (i + 1) & "=" & n)).Concat({"[記念写真コメント]"}).Concat(captions), Encoding.GetEncoding(932))
    End Sub

    Private Sub Diary(day As String, body As String)
        ' Diaries go in a yyyyMM folder named by the day's first six characters, one yyyyMMdd.rtf
        ' per day; the body's \par words end its lines.
        Directory.CreateDirectory(Path.Combine(Root, day.Substring(0, 6)))
        File.WriteAllText(Path.Combine(Root, day.Substring(0, 6), day & ".rtf"), "{\rtf1\ansi " & body & "}")
    End Sub

    ' ---- Helpers ----

    Private Shared Function Member(obj As Object, name As String) As Object
        ' Field first, then property; for a name that is neither, GetProperty returns Nothing and
        ' this throws.
        Dim f As FieldInfo = obj.GetType().GetField(name, Flags)
        If f IsNot Nothing Then Return f.GetValue(obj)
        Return obj.GetType().GetProperty(name, Flags).GetValue(obj)
    End Function

    ''' <summary>Calls one of the window's own handlers or subs.</summary>
    Private Shared Sub Raise(obj As Object, name As String, ParamArray args() As Object)
        ' args are the handler's own arguments, usually sender and e. An overloaded name makes
        ' GetMethod throw, and an unknown one makes it return Nothing.
        obj.GetType().GetMethod(name, Flags).Invoke(obj, args)
    End Sub

    ''' <summary>A click on a tool strip button; Mono's PerformClick doesn't raise the strip's ItemClicked.</summary>
    Private Shared Sub Click(f As Form, item As String)
        ' The item is fetched from the form by its field name; Owner is the strip or drop-down
        ' holding it, so that owner's ItemClicked handlers run.
        Dim it = CType(Member(f, item), ToolStripItem)
        GetType(ToolStrip).GetMethod("OnItemClicked", Flags).Invoke(it.Owner, {New ToolStripItemClickedEventArgs(it)})
    End Sub

    Private Shared Function Text(f As Form, item As String) As String
        ' Text is bound late, so this serves a ToolStripItem, a Control or any other member with a
        ' Text.
        Return CType(Member(f, item), Object).Text
    End Function

    ''' <summary>Once a window of type T has been shown, act runs on it once; then it is closed.</summary>
    Private Shared Sub WhenShown(Of T As Form)(act As Action(Of T), errors As List(Of Exception))
        ' Errors go into the caller's list rather than being thrown from the tick.
        Dim acting As New Timer With {.Interval = 50}
        AddHandler acting.Tick, Sub()
                                    ' Only a window whose Shown has been raised (Mono's private
                                    ' flag) is taken, the first such one in OpenForms order.
                                    Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) CBool(GetType(Form).GetField("shown_raised", Flags).GetValue(x)))
                                    If f Is Nothing Then Exit Sub
                                    ' Stopped first, so modal loops that act opens do not run it
                                    ' again.
                                    acting.Stop()
                                    Try
                                        act(f)
                                    Catch ex As Exception
                                        errors.Add(ex)
                                    Finally
                                        ' Closed whether act passed or threw, which ends the
                                        ' window's modal loop and lets the opening call return.
                                        If Not f.IsDisposed Then f.Close()
                                    End Try
                                End Sub
        acting.Start()
    End Sub

    ''' <summary>
    ''' Clicks the diary's View menu item and runs act on the window T it opens. Message boxes get the
    ''' answer; their texts are returned.
    ''' </summary>
    Private Shared Function RunFromDiary(Of T As Form)(act As Action(Of T), Optional answer As DialogResult = DialogResult.Yes) As List(Of String)
        Dim messages As New List(Of String), errors As New List(Of Exception)
        ' A new diary for each run, on the root the constructor saved.
        Dim diary As New TRZR_Diary.NX.Form1
        diary.Show()
        Application.DoEvents()
        ' Answers every message box as it appears: its text is recorded and DialogResult set to
        ' answer, which closes the box and hands answer to the code that showed it.
        Dim boxes As New Timer With {.Interval = 50}
        AddHandler boxes.Tick, Sub()
                                   ' ToList snapshots the visible boxes first, so the loop does
                                   ' not walk OpenForms while answering changes it.
                                   For Each f As Form In Application.OpenForms.OfType(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible).ToList()
                                       messages.Add(CStr(f.GetType().GetField("msgbox_text", Flags).GetValue(f)))
                                       f.DialogResult = answer
                                   Next
                               End Sub
        boxes.Start()
        ' Any T other than frmNormalView opens the search window.
        Dim item = If(GetType(T) Is GetType(frmNormalView), "NormalViewMenuItem", "SearchViewMenuItem")
        ' Both windows take events from their controls once their own Shown has set LoadSw.
        WhenShown(Of T)(Sub(f)
                            WaitFor(Function() CBool(Member(f, "LoadSw")))
                            act(f)
                        End Sub, errors)
        ' Returns once WhenShown has closed the window after act.
        CType(diary.MainMenuStrip.Items("ViewMenuItem"), ToolStripMenuItem).DropDownItems(item).PerformClick()
        boxes.Stop()
        diary.Close()
        ' Only the first error is thrown, as the inner exception of a new one carrying its
        ' message; the boxes timer and the diary are already finished with by then.
        If errors.Any() Then Throw New Exception(errors(0).Message, errors(0))
        Return messages
    End Function

    Private Shared Function OnViewer(act As Action(Of frmNormalView), Optional answer As DialogResult = DialogResult.Yes) As List(Of String)
        ' T is inferred as frmNormalView from act's type.
        Return RunFromDiary(act, answer)
    End Function

    Private Shared Function Tree(f As Form) As TreeView
        Return CType(Member(f, "TreeView1"), TreeView)
    End Function

    Private Shared Sub SelectDay(f As Form, day As String)
        ' Day nodes are keyed "D" + yyyyMMdd at any depth, as Find searches all levels; a day
        ' missing from the tree makes (0) throw.
        Tree(f).SelectedNode = Tree(f).Nodes.Find("D" & day, True)(0)
    End Sub

    ''' <summary>Texts of the shown tiles (GroupBox captions, comment labels) of the viewer or of the search.</summary>
    Private Shared Function Shown(f As Form, arrayName As String) As String()
        ' GroupBox1 and the named array are parallel, index by index.
        Dim boxes = CType(Member(f, "GroupBox1"), GroupBox())
        Dim items = CType(Member(f, arrayName), Control())
        ' A tile counts when it exists, is not disposed and is visible, so tiles left over from a
        ' bigger day are skipped; passing "GroupBox1" as the array yields the boxes' own captions.
        Return Enumerable.Range(0, boxes.Length).Where(Function(i) boxes(i) IsNot Nothing AndAlso Not boxes(i).IsDisposed AndAlso boxes(i).Visible).
            Select(Function(i) items(i).Text).ToArray()
    End Function

    ''' <summary>Runs a caption search for terms in the open search window (range as the window has it).</summary>
    Private Shared Sub Search(f As Form, terms As String, Optional all As Boolean = False)
        ' ComboBox2 holds the terms; RadioButton2 checked asks for every term, unchecked for any
        ' one of them.
        CType(Member(f, "ComboBox2"), ComboBox).Text = terms
        CType(Member(f, "RadioButton2"), RadioButton).Checked = all
        CType(Member(f, "SearchBtn"), Button).PerformClick()
    End Sub

    ' ---- All-photos viewer ----

    <Fact>
    Public Sub Tree_YearMonthDay_ArrowKeysCrossTheYear()
        OnViewer(Sub(f)
                     Dim top = Tree(f).Nodes(0)
                     ' Root, then years, then months, then days, as the assertions walk down.
                     Assert.Equal("記念写真", top.Text)
                     Assert.Equal({"2023年", "2024年"}, top.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                     Assert.Equal({"01月", "05月"}, top.Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                     Assert.Equal({"05/02", "05/03"}, top.Nodes(1).Nodes(1).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                     ' 2023/12/30 is the last day of 2023, so Right moves across the year to the
                     ' next day with photos, 2024/01/05.
                     SelectDay(f, "20231230")
                     Raise(f, "frmNormalView_KeyDown", f, New KeyEventArgs(Keys.Right))
                     Assert.Equal("D20240105", Tree(f).SelectedNode.Name)
                     ' ssLabel1 begins with the selected day.
                     Assert.StartsWith("2024/01/05", Text(f, "ssLabel1"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Tree_FlatAndDescending_AreKept()
        ' The first run switches to flat and descending; closing saves both, and the second run,
        ' with a new diary and viewer, reads them back.
        OnViewer(Sub(f)
                     Raise(f, "tsTreeFlat_DropDownItemClicked", Member(f, "tsTreeFlat"), New ToolStripItemClickedEventArgs(Member(f, "tsFlat")))
                     Raise(f, "tsOrder_DropDownItemClicked", Member(f, "tsOrder"), New ToolStripItemClickedEventArgs(Member(f, "tsDecsendingOrder")))
                 End Sub)
        OnViewer(Sub(f)
                     ' Flat, the days sit straight under the root, newest first.
                     Assert.Equal({"2024/05/03", "2024/05/02", "2024/01/05", "2023/12/30"}, Tree(f).Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                     ' Flat, the first step down from the root is the first day.
                     Raise(f, "frmNormalView_KeyDown", f, New KeyEventArgs(Keys.Right))
                     Assert.Equal("D20240503", Tree(f).SelectedNode.Name)
                 End Sub)
    End Sub

    <Fact>
    Public Sub DayTiles_InTheirOrder_WithCaptions()
        OnViewer(Sub(f)
                     ' 20240105's tiles follow the INI order e, c, d.
                     SelectDay(f, "20240105")
                     Assert.Equal({"e.jpg", "c.gif", "d.bmp"}, Shown(f, "GroupBox1"))
                     Assert.Equal({"お正月の凧", "New year shrine", "Kite flying" & vbTab & "with father"}, Shown(f, "LblComment"))
                     Dim pics = CType(Member(f, "PictureBox1"), PictureBox())
                     ' The caption label keeps the tab, while the tooltip shows it as a line
                     ' break.
                     Assert.Equal("Kite flying" & vbCrLf & "with father", CType(Member(f, "ToolTip1"), ToolTip).GetToolTip(pics(2)))
                     ' ssLabel2 gives the day's photo count, 3.
                     Assert.Equal("3件", Text(f, "ssLabel2"))
                     ' A day with fewer photos hides the tiles left over.
                     SelectDay(f, "20240502")
                     Assert.Equal({"f.jpg"}, Shown(f, "GroupBox1"))
                 End Sub)
    End Sub

    <Fact>
    Public Sub Scale_TrackBarSizesTheTiles_AndIsKept()
        Dim w As Integer
        OnViewer(Sub(f)
                     SelectDay(f, "20240503")
                     ' Tile 1 of 20240503's two, whose width is read at the reset scale 0.
                     Dim box = CType(Member(f, "GroupBox1"), GroupBox())(1)
                     w = box.Width
                     ' Setting Value runs the track bar's change handling at once, so the width
                     ' can be checked straight after.
                     CType(Member(f, "TrackBar1"), TrackBar).Value = 5
                     ' v/5 + 1: value 5 doubles the tiles, and the photos are fitted again.
                     Assert.Equal(w * 2, box.Width)
                     Assert.Equal({"g.png", "h.jpg"}, Shown(f, "GroupBox1"))
                 End Sub)
        ' Saved when the viewer closes.
        Assert.Equal("5", GetSetting("TALNOREL_Diary.NP", "NormalView", "TrackBar"))
    End Sub

    <Fact>
    Public Sub DaysDiary_TopicsAndPagesUnderTheirNames()
        OnViewer(Sub(f)
                     ' The topics line shows without its "topics:" prefix, and page 2 appears
                     ' under the second name, Garden.
                     SelectDay(f, "20240503")
                     Dim rtb = CType(Member(f, "RichTextBox1"), RichTextBox)
                     ' Mono keeps the inserted line ends as they are written, so the lines are compared.
                     Assert.Equal({"Lake", "Walked around the lake.", "【Garden】", "Third page text."},
                                  rtb.Text.Split({vbCr(0), vbLf(0), ChrW(0)}, StringSplitOptions.RemoveEmptyEntries))
                     Assert.True(rtb.Visible)
                     ' A day without a diary shows an empty page.
                     SelectDay(f, "20240502")
                     ' 20240502 has no diary file.
                     Assert.Equal("", rtb.Text)
                 End Sub)
    End Sub

    <Fact>
    Public Sub SlideShow_StepsEveryDispCycle_AndStopsAtTheEnd()
        Dim messages = OnViewer(Sub(f)
                                    ' 20240502 then 20240503, the last day: one step down and the
                                    ' show stops.
                                    SelectDay(f, "20240502")
                                    Click(f, "tsAutoDown")
                                    Assert.True(CType(Member(f, "tsAutoStop"), ToolStripItem).Enabled)
                                    ' dispCycle of 1 second with dispTime 0 (per day) gives 1000
                                    ' ms.
                                    Assert.Equal(1000, CType(Member(f, "Timer1"), Timer).Interval)
                                    ' Waits for both: the last day reached and tsAutoStop disabled
                                    ' again.
                                    WaitFor(Function() Tree(f).SelectedNode.Name = "D20240503" AndAlso Not CType(Member(f, "tsAutoStop"), ToolStripItem).Enabled)
                                End Sub)
        ' RunFromDiary answered the stop message Yes, and it is the only box shown.
        Assert.Equal({"スライドショーが停止しました"}, messages)
    End Sub

    <Fact>
    Public Sub SlideShow_PerPhoto_StepsOverDaysWithoutPhotos()
        ' Two empty photo folders: days with no photos and no INI.
        For Each day In {"20240101", "20240104"}
            Directory.CreateDirectory(Path.Combine(Root, "IMAGE", day))
        Next
        ' dispTime 1 steps per photo.
        SaveSetting("TALNOREL_Diary.NP", "NormalView", "dispTime", "1")
        ' Starting on a day without photos, and stepping onto one, each stays dispCycle seconds.
        Dim messages = OnViewer(Sub(f)
                                    ' Up goes to earlier days: 20240104, 20240101, then 20231230,
                                    ' the first day, where the show stops.
                                    SelectDay(f, "20240104")
                                    Click(f, "tsAutoUp")
                                    WaitFor(Function() Tree(f).SelectedNode.Name = "D20231230" AndAlso Not CType(Member(f, "tsAutoStop"), ToolStripItem).Enabled, 10)
                                End Sub)
        Assert.Equal({"スライドショーが停止しました"}, messages)
    End Sub

    <Fact>
    Public Sub PhotoClick_OpensTheEnlargedView()
        Dim errors As New List(Of Exception), seen As String = ""
        OnViewer(Sub(f)
                     SelectDay(f, "20240105")
                     ' The enlarged view opens modally from the tile click, so it is registered
                     ' first; its errors go to the local list, which is checked after the run.
                     WhenShown(Of BelraRa.NX.Form1)(Sub(v)
                                                        ' The view fills ssLabel5 after showing, so the
                                                        ' labels are read only once it is set.
                                                        WaitFor(Function() CStr(Member(v, "ssLabel5").Text) <> "")
                                                        seen = Member(v, "ssLabel4").Text & " " & Member(v, "ssLabel5").Text
                                                    End Sub, errors)
                     ' Tile 1 of 20240105 is c.gif, the second of three.
                     Dim pic = CType(Member(f, "PictureBox1"), PictureBox())(1)
                     Raise(f, "PictureBox1_MouseUp_Left", pic, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                 End Sub)
        Assert.Empty(errors)
        ' The file name and its place in the day, 2 of 3.
        Assert.Equal("ファイル名:c.gif 枚数:2/3", seen)
    End Sub

    <Fact>
    Public Sub PhotoHoveredThenClicked_StillEnlarges()
        Dim errors As New List(Of Exception), seen As String = ""
        OnViewer(Sub(f)
                     SelectDay(f, "20240105")
                     WhenShown(Of BelraRa.NX.Form1)(Sub(v)
                                                        WaitFor(Function() CStr(Member(v, "ssLabel5").Text) <> "")
                                                        ' photoImage(1) is the image the view holds for the
                                                        ' clicked photo.
                                                        seen = Member(v, "ssLabel4").Text & " " & CType(Member(v, "photoImage"), Image())(1).Size.ToString()
                                                    End Sub, errors)
                     ' The pointer dims the photo on its way in and brings it back on its way out.
                     Dim pic = CType(Member(f, "PictureBox1"), PictureBox())(1)
                     ' Enter, leave, enter: the last event leaves the photo dimmed when it is
                     ' clicked.
                     For Each ev In {"PictureBox1_MouseEnter", "PictureBox1_MouseLeave", "PictureBox1_MouseEnter"}
                         Raise(f, ev, pic, EventArgs.Empty)
                     Next
                     Raise(f, "PictureBox1_MouseUp_Left", pic, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                 End Sub)
        Assert.Empty(errors)
        ' The viewer shows the photo itself (64 x 48), not the placeholder of an image it cannot read.
        Assert.Equal("ファイル名:c.gif {Width=64, Height=48}", seen)
    End Sub

    <Fact>
    Public Sub Settings_FrmTool1_SavesIntervalAndFont_AndTheViewerUsesThem()
        Dim errors As New List(Of Exception)
        OnViewer(Sub(f)
                     SelectDay(f, "20231230")
                     ' frmTool1 opens modally from tsTool, so this is registered first; it waits
                     ' for loadSw as the viewer waits for LoadSw.
                     WhenShown(Of frmTool1)(Sub(t)
                                                WaitFor(Function() CBool(Member(t, "loadSw")))
                                                ' dispTime 0 from the constructor checks Radio1_0.
                                                Assert.True(CType(Member(t, "Radio1_0"), RadioButton).Checked)
                                                ' 5 seconds, per photo, and a font set through the
                                                ' window's own sub.
                                                CType(Member(t, "Combo1"), ComboBox).Text = "5"
                                                CType(Member(t, "Radio1_1"), RadioButton).Checked = True
                                                Raise(t, "FontLabelSetSub", "DejaVu Serif", 14)
                                                Click(t, "tsSave")
                                            End Sub, errors)
                     Click(f, "tsTool")
                     Dim rtb = CType(Member(f, "RichTextBox1"), RichTextBox)
                     rtb.SelectionStart = 0
                     ' By the time the tsTool click has returned, the new font is applied to the
                     ' diary box.
                     Assert.Equal("DejaVu Serif", rtb.SelectionFont.Name)
                     Assert.Equal(14, CInt(rtb.SelectionFont.Size))
                     ' Per photo: 5 s times the day's 2 photos.
                     Click(f, "tsAutoDown")
                     Assert.Equal(10000, CType(Member(f, "Timer1"), Timer).Interval)
                     Click(f, "tsAutoStop")
                 End Sub)
        Assert.Empty(errors)
        ' All four values are saved under NormalView.
        Assert.Equal({"5", "1", "DejaVu Serif", "14"}, {"dispCycle", "dispTime", "fontName1", "fontSize1"}.Select(Function(k) GetSetting("TALNOREL_Diary.NP", "NormalView", k)))
    End Sub

    ' ---- Caption search ----

    <Fact>
    Public Sub Search_FindsCaptions_InDateOrder()
        RunFromDiary(Of frmSearchView)(Sub(f)
                                             ' Case is ignored: both the Roses and the roses
                                             ' captions match.
                                             Search(f, "roses")
                                             Assert.Equal({"f.jpg", "g.png"}, Shown(f, "LblFileName"))
                                             Assert.Equal({"Roses in the garden", "Garden roses again"}, Shown(f, "LblComment"))
                                             ' LblDate's text begins with the date; what follows
                                             ' is cut off.
                                             Assert.Equal({"2024/05/02", "2024/05/03"}, Shown(f, "LblDate").Select(Function(s) s.Substring(0, 10)))
                                             ' tsLabel2 reports the hit count.
                                             Assert.Equal("2件の写真がヒットしました", Text(f, "tsLabel2"))
                                         End Sub)
    End Sub

    <Fact>
    Public Sub Search_OrAnd_IgnoringKanaWidthAndCase()
        RunFromDiary(Of frmSearchView)(Sub(f)
                                             ' Any term matches, and a full-width space also
                                             ' separates terms: roses gives f and g, lake gives h.
                                             Search(f, "ROSES　lake")
                                             Assert.Equal({"f.jpg", "g.png", "h.jpg"}, Shown(f, "LblFileName"))
                                             ' All terms: no caption contains garden, roses and
                                             ' lake together.
                                             Search(f, "garden  roses lake", all:=True)
                                             Assert.Empty(Shown(f, "LblFileName"))
                                             ' Case is ignored when every term must match too.
                                             Search(f, "garden ROSES", all:=True)
                                             Assert.Equal({"f.jpg", "g.png"}, Shown(f, "LblFileName"))
                                             ' Katakana オ matches hiragana お in e's caption and
                                             ' full-width ｓｎｏｗ matches Snow in a's; results come
                                             ' in date order, a (2023) before e.
                                             Search(f, "オ正月 ｓｎｏｗ")
                                             Assert.Equal({"a.jpg", "e.jpg"}, Shown(f, "LblFileName"))
                                         End Sub)
    End Sub

    <Fact>
    Public Sub Search_WithinTheRange()
        RunFromDiary(Of frmSearchView)(Sub(f)
                                             ' Unchecked, CheckBox1 limits the search to a range
                                             ' starting at the year and month below.
                                             CType(Member(f, "CheckBox1"), CheckBox).CheckState = CheckState.Unchecked
                                             CType(Member(f, "NumericUpDown1"), NumericUpDown).Value = 2024
                                             CType(Member(f, "NumericUpDown2"), NumericUpDown).Value = 1
                                             ' One month from 2024/01 covers only 20240105, where
                                             ' c (New year shrine) and d (Kite flying) contain i
                                             ' and e's caption does not.
                                             CType(Member(f, "ComboBox1"), ComboBox).SelectedItem = "1か月間"
                                             Search(f, "i")
                                             Assert.Equal({"c.gif", "d.bmp"}, Shown(f, "LblFileName"))
                                             ' From 2024/01 with no end: f and g also contain i, h
                                             ' (Lake walk) does not, and a falls before the start.
                                             CType(Member(f, "ComboBox1"), ComboBox).SelectedItem = "すべて"
                                             Search(f, "i")
                                             Assert.Equal({"c.gif", "d.bmp", "f.jpg", "g.png"}, Shown(f, "LblFileName"))
                                         End Sub)
        ' The range settings are saved on closing, TaisyoHani as 0 for the unchecked box.
        Assert.Equal({"0", "2024", "1", "すべて"}, {"TaisyoHani", "firstYear", "firstMonth", "HojiKikan"}.Select(Function(k) GetSetting("TALNOREL_Diary.NP", "SearchView", k)))
    End Sub

    <Fact>
    Public Sub Search_StopsAtTheCap_WhenAsked()
        ' The cap of 1 holds for both runs, since the constructor's reset comes only with the next
        ' test.
        SaveSetting("TALNOREL_Diary.NP", "SearchView", "PicDispMaxKensu", "1")
        ' The first run answers the cap message Yes, so the extra photo is cut off.
        Dim messages = RunFromDiary(Of frmSearchView)(Sub(f)
                                                            Search(f, "roses")
                                                            Assert.Equal({"f.jpg"}, Shown(f, "LblFileName"))
                                                            Assert.Equal("上限件数（1件）を越える写真を切り捨てました", Text(f, "tsLabel2"))
                                                        End Sub)
        Assert.StartsWith("検索結果が上限件数（1件）に達しました。", messages.Single())
        ' The second run answers No and keeps both photos; the cap message is still shown, once.
        messages = RunFromDiary(Of frmSearchView)(Sub(f)
                                                        Search(f, "roses")
                                                        Assert.Equal({"f.jpg", "g.png"}, Shown(f, "LblFileName"))
                                                    End Sub, DialogResult.No)
        Assert.Single(messages)
    End Sub

    <Fact>
    Public Sub Search_History_NewestFirst()
        RunFromDiary(Of frmSearchView)(Sub(f)
                                             ' lake twice: the repeat moves to the top instead of
                                             ' adding a second entry.
                                             For Each s In {"lake", "roses", "lake"}
                                                 Search(f, s)
                                             Next
                                             Assert.Equal({"lake", "roses"}, CType(Member(f, "ComboBox2"), ComboBox).Items.Cast(Of String))
                                         End Sub)
        ' The history is saved tab-separated, newest first.
        Assert.Equal("lake" & vbTab & "roses", GetSetting("TALNOREL_Diary.NP", "SearchView", "SString"))
    End Sub

    <Fact>
    Public Sub Search_PhotoClickEnlarges_DateWithoutDiarySaysSo()
        Dim errors As New List(Of Exception), seen As String = ""
        Dim messages = RunFromDiary(Of frmSearchView)(Sub(f)
                                                            ' roses finds f (2024/05/02) and g (2024/05/03);
                                                            ' tile 1 is g.
                                                            Search(f, "roses")
                                                            WhenShown(Of BelraRa.NX.Form1)(Sub(v)
                                                                                               WaitFor(Function() CStr(Member(v, "ssLabel5").Text) <> "")
                                                                                               ' SsLabel0 shows the photo's date.
                                                                                               seen = Member(v, "SsLabel0").Text & " " & Member(v, "ssLabel4").Text
                                                                                           End Sub, errors)
                                                            Dim pic = CType(Member(f, "PictureBox1"), PictureBox())(1)
                                                            Raise(f, "PictureBox1_MouseUp_Left", pic, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                                                            ' Date label 0 is 2024/05/02, which has no diary, so
                                                            ' a message box says so; it is the run's only
                                                            ' message.
                                                            Raise(f, "lblDate_LinkClicked", CType(Member(f, "LblDate"), LinkLabel())(0), EventArgs.Empty)
                                                        End Sub)
        Assert.Empty(errors)
        Assert.Equal("2024/05/03 ファイル名:g.png", seen)
        Assert.Equal({"この日の日記はありません"}, messages)
    End Sub

    <Fact>
    Public Sub Search_DateClickOpensTheDaysPopup_WhoseNextStepsTheFoundDays()
        RunFromDiary(Of frmSearchView)(Sub(f)
                                             ' snow finds a (2023/12/30) and lake finds h
                                             ' (2024/05/03), the only two days found.
                                             Search(f, "snow lake")
                                             Raise(f, "lblDate_LinkClicked", CType(Member(f, "LblDate"), LinkLabel())(0), EventArgs.Empty)
                                             ' The popup is modeless, so it is in OpenForms as
                                             ' soon as the click has run.
                                             Dim p = Application.OpenForms.OfType(Of LordaDor.NX.FrmPopup).Single()
                                             WaitFor(Function() CType(Member(p, "ToolStrip1"), ToolStrip).Visible)
                                             ' The popup shows the day's first page.
                                             Assert.Equal({"2023/12/30", "Cleaned the house."}, {p.PopupDate.ToString("yyyy/MM/dd"), Text(p, "RichTextBox1").Trim()})
                                             ' While the popup is open, the search button is
                                             ' disabled.
                                             Assert.False(CType(Member(f, "SearchBtn"), Button).Enabled)
                                             ' Next steps to the next found day, passing over the
                                             ' days between that the search did not find.
                                             Click(p, "tsNext")
                                             Assert.Equal({"2024/05/03", "Walked around the lake."}, {p.PopupDate.ToString("yyyy/MM/dd"), Text(p, "RichTextBox1").Trim()})
                                             p.Close()
                                             ' Closing the popup gives the search button back.
                                             Assert.True(CType(Member(f, "SearchBtn"), Button).Enabled)
                                         End Sub)
    End Sub

    <Fact>
    Public Sub Search_Again_DateClickStillOpensThePopup()
        RunFromDiary(Of frmSearchView)(Sub(f)
                                             ' Two searches on the same window, each setting up
                                             ' the date labels again.
                                             Search(f, "snow")
                                             Search(f, "snow")
                                             ' Raised by the label, through every handler its searches added.
                                             Dim lbl = CType(Member(f, "LblDate"), LinkLabel())(0)
                                             Raise(lbl, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
                                             ' Single: however many handlers ran, exactly one
                                             ' popup is open.
                                             Dim p = Application.OpenForms.OfType(Of LordaDor.NX.FrmPopup).Single()
                                             Assert.Equal("2023/12/30", p.PopupDate.ToString("yyyy/MM/dd"))
                                             p.Close()
                                         End Sub)
    End Sub

    <Fact>
    Public Sub Settings_FrmTool2_SetsTheCap()
        Dim errors As New List(Of Exception), shownValue As Decimal
        RunFromDiary(Of frmSearchView)(Sub(f)
                                             ' The first tool window sets 30 and saves; the
                                             ' second, opened afresh, shows the saved value.
                                             WhenShown(Of frmTool2)(Sub(t)
                                                                        CType(Member(t, "NumericUpDown1"), NumericUpDown).Value = 30
                                                                        Click(t, "tsSave")
                                                                    End Sub, errors)
                                             Click(f, "tsTool")
                                             ' Registered only after the first tsTool click has
                                             ' returned, so each opening gets its own callback.
                                             WhenShown(Of frmTool2)(Sub(t) shownValue = CType(Member(t, "NumericUpDown1"), NumericUpDown).Value, errors)
                                             Click(f, "tsTool")
                                         End Sub)
        Assert.Empty(errors)
        ' Stored as text under SearchView.
        Assert.Equal("30", GetSetting("TALNOREL_Diary.NP", "SearchView", "PicDispMaxKensu"))
        Assert.Equal(30D, shownValue)
    End Sub
End Class
