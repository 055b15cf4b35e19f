Imports LorraRia
Imports TRZR_Diary.NX

' 015's imports into the diary, opened from the diary's window. The tools show themselves modally
' from their constructors, so each test hands its clicks to Steps before opening the tool.
Public Class Part015Tests

    Private Shared root As String

    ' A fresh data folder for the diary, named by the setting the tools read.
    Private Shared Function NewDiary() As Form1
        root = Path.Combine(Path.GetTempPath, Path.GetRandomFileName) & Path.DirectorySeparatorChar
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", root)
        Form1.StartUpSettingSub()
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ' Each step acts on the topmost open window (the tool, or a message box it shows) from a timer on
    ' the UI thread; a window that a running step acts on gets no second step until another opens.
    ' A failed step, or a window left open once the steps are done, is thrown when the tool returns.
    Private Shared failure As Exception
    Private Shared timer As Timer
    Private Shared Sub Steps(ParamArray acts() As Action(Of Form))
        Dim n As Integer = 0, idle As Integer = 0
        Dim busy As New List(Of Form)
        failure = Nothing
        timer = New Timer With {.Interval = 300}
        AddHandler timer.Tick, Sub()
                                   Dim top As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                   If TypeOf top Is Form1 OrElse busy.Contains(top) Then Return
                                   If n = acts.Length Then
                                       idle += 1
                                       If idle > 20 Then failure = If(failure, New Exception("left open: " & top.Name)) : top.Close()
                                       Return
                                   End If
                                   ' Run outside the tick: Mono does not tick a timer again while its tick runs.
                                   n += 1 : busy.Add(top)
                                   Dim act As Action(Of Form) = acts(n - 1)
                                   top.BeginInvoke(Sub()
                                                       Try
                                                           act(top)
                                                       Catch ex As Exception
                                                           failure = ex : n = acts.Length : top.Close()
                                                       Finally
                                                           busy.Remove(top)
                                                       End Try
                                                   End Sub)
                               End Sub
        timer.Start()
    End Sub
    Private Shared Sub Rethrow()
        timer.Dispose()
        If failure IsNot Nothing Then Throw New Exception("step failed", failure)
    End Sub

    Private Shared Function Ctl(f As Form, name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function
    Private Shared ReadOnly Click As Func(Of String, Action(Of Form)) = Function(name) Sub(f) CType(Ctl(f, name), Button).PerformClick()
    Private Shared ReadOnly Answer As Action(Of Form) = Sub(f) f.AcceptButton.PerformClick()

    ' Mono's PerformClick skips the strip's ItemClicked, which a click raises and frmPocket handles.
    Private Shared ReadOnly PocketInput As Action(Of Form) =
        Sub(f)
            Dim strip As ToolStrip = CType(Ctl(f, "ToolStrip1"), ToolStrip)
            GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                Invoke(strip, {New ToolStripItemClickedEventArgs(strip.Items("tsInput"))})
        End Sub

    Private Shared Function DayText(ymd As String) As String
        Using r As New RichTextBox
            Dim dir As String = root & ymd.Substring(0, 6) & "\"
            Call New DiaryReadWrite().diaryLoad(r, dir & ymd & ".rtf", dir & ymd & ".dat")
            Return r.Text
        End Using
    End Function

    Private Shared Sub ClickTool(diary As Form1, name As String)
        CType(Ctl(diary, "ToolStrip3"), ToolStrip).Items(name).PerformClick()
        diary.Close()
        Rethrow()
    End Sub

    ' Writes name/text pairs into a folder under the diary's root.
    Private Shared Function MakeFiles(folder As String, ParamArray nameText() As String) As String
        Directory.CreateDirectory(root & folder)
        For i As Integer = 0 To nameText.Length - 1 Step 2
            File.WriteAllText(root & folder & "\" & nameText(i), nameText(i + 1))
        Next
        Return root & folder
    End Function
    Private Shared Function Rtf(text As String) As String
        Return "{\rtf1\ansi{\fonttbl{\f0 Arial;}}\f0 " & text & "\par}"
    End Function

    <Fact>
    Public Sub Pop3FetchAppendsEachMailToTheDayItWasSent()
        ' The local dovecot-pop3d that .ci/run starts, named by the window's settings.
        SaveSetting("TALNOREL_Diary.NP", "POP3", "HostName", "127.0.0.1")
        SaveSetting("TALNOREL_Diary.NP", "POP3", "PortNo", "995")
        SaveSetting("TALNOREL_Diary.NP", "POP3", "UserName", "diarytest")
        SaveSetting("TALNOREL_Diary.NP", "POP3", "Password", "diarytest")
        SaveSetting("TALNOREL_Diary.NP", "POP3", "mDeleteFlag", "False")
        Dim diary As Form1 = NewDiary()
        Dim button As ToolStripItem = CType(Ctl(diary, "ToolStrip3"), ToolStrip).Items("tsPOP3")
        Dim tip As Point = CType(Ctl(diary, "ToolStrip3"), ToolStrip).PointToScreen(button.Bounds.Location)
        Steps(Sub(f)
                  Assert.Equal(New Point(tip.X + 30, tip.Y + button.Height - 254), f.Location)
                  Click("receiveBtn")(f)
                  Dim rows = CType(Ctl(f, "DataGridView1"), DataGridView).Rows.Cast(Of DataGridViewRow).
                      ToDictionary(Function(r) CStr(r.Cells(1).Value), Function(r) CStr(r.Cells(2).Value) & "|" & CStr(r.Cells(3).Value).Trim)
                  Assert.Equal("Walk in the park|We walked in the park.", rows("2026/12/11"))
                  ' A quoted-printable UTF-8 body keeps its bytes until the charset decodes them.
                  Assert.Equal("Cherry blossoms|桜が咲きました。", rows("2026/12/12"))
                  Assert.Equal("今日の日記|桜が咲きました。" & vbCrLf & "散歩に行きました。", rows("2026/12/13"))
                  CType(Ctl(f, "CheckBox2"), CheckBox).Checked = True
                  Click("nextBtn")(f)
              End Sub, Answer)
        ClickTool(diary, "tsPOP3")
        Assert.StartsWith("Walk in the park" & vbLf & "We walked in the park.", DayText("20261211"))
        Assert.StartsWith("今日の日記" & vbLf & "桜が咲きました。", DayText("20261213"))
        ' The password is stored protected, and the window reads it back.
        Assert.NotEqual("diarytest", GetSetting("TALNOREL_Diary.NP", "POP3", "Password", ""))
        diary = NewDiary()
        Steps(Sub(f)
                  Assert.Equal("diarytest", Ctl(f, "TextBox3").Text)
                  Click("closeBtn")(f)
              End Sub)
        ClickTool(diary, "tsPOP3")
    End Sub

    <Fact>
    Public Sub Pop3WrongPasswordIsReportedAndTheWindowStaysUsable()
        SaveSetting("TALNOREL_Diary.NP", "POP3", "HostName", "127.0.0.1")
        SaveSetting("TALNOREL_Diary.NP", "POP3", "PortNo", "995")
        SaveSetting("TALNOREL_Diary.NP", "POP3", "UserName", "diarytest")
        SaveSetting("TALNOREL_Diary.NP", "POP3", "Password", "wrong")
        Dim diary As Form1 = NewDiary()
        Steps(Click("receiveBtn"), Answer,
              Sub(f)
                  Assert.True(Ctl(f, "receiveBtn").Enabled)
                  Click("closeBtn")(f)
              End Sub)
        ClickTool(diary, "tsPOP3")
    End Sub

    <Fact>
    Public Sub PocketFolderIsAddedBeforeTheDaysSecondPage()
        Dim diary As Form1 = NewDiary()
        Dim pocket As String = MakeFiles("pocket", "pocket.txt", "", "20261201.rtf", Rtf("From the pocket"))
        MakeFiles("202612", "20261201.rtf", Rtf("page one\par =====###%%%1 page two"))
        SaveSetting("TALNOREL_Diary.NP", "Pocket", "inFile", pocket)
        Steps(PocketInput, Answer)
        ClickTool(diary, "tsPocket")
        Dim t As String = DayText("20261201")
        Assert.Matches("^page one\nFrom the pocket\n+=====###%%%1 page two", t)
    End Sub

    <Fact>
    Public Sub PocketFolderWithoutEntriesEndsWithItsSummary()
        Dim diary As Form1 = NewDiary()
        SaveSetting("TALNOREL_Diary.NP", "Pocket", "inFile", MakeFiles("pocket", "pocket.txt", ""))
        ' The summary is answered; a step that threw fails the test when the tool returns.
        Steps(PocketInput, Answer)
        ClickTool(diary, "tsPocket")
    End Sub

    <Fact>
    Public Sub PocketRefusesAFolderWithoutPocketTxt()
        Dim diary As Form1 = NewDiary()
        SaveSetting("TALNOREL_Diary.NP", "Pocket", "inFile", MakeFiles("other", "20261201.rtf", Rtf("x")))
        Steps(PocketInput, Answer, Sub(f) f.Close())
        ClickTool(diary, "tsPocket")
        Assert.False(Directory.Exists(root & "202612"))
    End Sub

    ' Check notice, "go on checking?" or "start?" (yes), the outcome, then close. The folder is chosen
    ' in a folder dialog; the first step sets what that dialog would.
    Private Shared Sub ExternalImport(diary As Form1, folder As String, overwrite As Boolean)
        Steps(Sub(f)
                  f.GetType.GetField("sourceFolder", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, folder)
                  Ctl(f, "TextBox1").Text = folder
                  CType(Ctl(f, "RadioButton2"), RadioButton).Checked = overwrite
                  Click("inputBtn")(f)
              End Sub, Answer, Answer, Answer, Click("closeBtn"))
        CType(diary.MainMenuStrip.Items("FileMenuItem"), ToolStripMenuItem).DropDownItems("ExternalDataMenuItem").PerformClick()
        diary.Close()
        Rethrow()
    End Sub

    <Fact>
    Public Sub ExternalTxtAndRtfFilesAreAddedAtTheTopOfTheirDays()
        Dim diary As Form1 = NewDiary()
        Dim ext As String = MakeFiles("ext", "20261205.txt", "plain line" & vbCrLf, "20261206.rtf", Rtf("rich line"))
        MakeFiles("202612", "20261206.rtf", Rtf("kept"))
        ExternalImport(diary, ext, False)
        Assert.StartsWith("plain line", DayText("20261205"))
        Dim t As String = DayText("20261206")
        Assert.Matches("^rich line\n+kept", t)
    End Sub

    <Fact>
    Public Sub ExternalOverwriteReplacesOnlyPageOne()
        Dim diary As Form1 = NewDiary()
        Dim ext As String = MakeFiles("ext", "20261207.txt", "new page one" & vbCrLf)
        MakeFiles("202612", "20261207.rtf", Rtf("old page one\par =====###%%%1 page two"))
        ExternalImport(diary, ext, True)
        Dim t As String = DayText("20261207")
        Assert.StartsWith("new page one", t)
        Assert.DoesNotContain("old page one", t)
        Assert.Contains("=====###%%%1 page two", t)
    End Sub

    <Fact>
    Public Sub ExternalBadFileNameCancelsTheWholeImport()
        Dim diary As Form1 = NewDiary()
        ExternalImport(diary, MakeFiles("ext", "20261205.txt", "good", "20261305.txt", "month 13"), False)
        Assert.False(Directory.Exists(root & "202612"))
    End Sub

End Class
