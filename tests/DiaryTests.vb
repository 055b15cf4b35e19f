Imports TRZR_Diary.NX

Public Class DiaryTests

    <Fact>
    Public Sub FirstStartWritesTheSettingsTheToolsRead()
        ' Deletes the whole settings section when a data path is already stored, so that Form1
        ' meets a true first start and has to write every default itself.
        If GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "") <> "" Then DeleteSetting("TALNOREL_Diary.NP")
        Dim f As New Form1
        f.Show()
        ' Lets the queued messages run, so the form's Load work is done before the settings are
        ' read back.
        Application.DoEvents()
        Assert.Equal("徒然Diary.NX", f.Text)
        Dim root As String = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")
        ' The stored data folder ends with this machine's separator, because file names are
        ' appended to it directly, as the next test does with its month folder.
        Assert.True(root.EndsWith(Path.DirectorySeparatorChar.ToString))
        Assert.True(Directory.Exists(root))
        Assert.Equal("False", GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", ""))
        Assert.Equal("&H888888", GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", ""))
        Assert.Equal("5", GetSetting("TALNOREL_Diary.NP", "StartUp", "tab2PageSu", ""))
        Assert.Equal("8", GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName6", ""))
        Assert.Equal("False", GetSetting("TALNOREL_Diary.NP", "StartUp", "ClipBoardClear", ""))
        f.Close()
        ' A second start keeps what the user set.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "True")
        ' StartUpSettingSub runs again without a form; the asserts check that it leaves a value
        ' the user already set alone and keeps the same folder.
        Form1.StartUpSettingSub()
        Assert.Equal("True", GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", ""))
        Assert.Equal(root, GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", ""))
        ' Puts dark mode back, so later tests start in the light theme.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
    End Sub

    <Fact>
    Public Sub TheWindowShowsTheDaysTopicsFirstPageWeatherAndTemperatures()
        Form1.StartUpSettingSub()
        Dim root As String = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")
        Directory.CreateDirectory(root & "202612")
        ' The first line, after "topics:", is meant for the topics box; the lines after it form
        ' the first page's body.
        Dim day As New RichTextBox With {.Text = "topics:バラの日" & vbLf & "庭の手入れ" & vbLf & "十二月五日の日記"}
        day.SaveFile(root & "202612/20261205.rtf")
        Call New LorraRia.Weather(root & "Weather.dat").weatherDataWrite("20261205", 3)
        Call New LorraRia.KionInfo(root & "Kion.dat").KionDataWrite(#12/5/2026#, "2.5", "11.0", "")
        Using f As New Form1
            f.Show()
            ' Setting the picker's date is what loads that day's diary, weather mark and
            ' temperatures into the form.
            f.DateTimePicker1.Value = #12/5/2026#
            Assert.Equal("バラの日", f.Topics1.Text)
            ' The loaded body can end with NULs and line feeds, so these are trimmed before
            ' comparing.
            Assert.Equal("庭の手入れ" & vbLf & "十二月五日の日記", f.Body1.Text.TrimEnd(Chr(0), ControlChars.Lf))
            Assert.NotNull(f.WeatherPicture.Image)
            Assert.Equal("2.5 / 11.0 ℃", f.KionLabel.Text)
            ' Each of these controls must start to the right of the side tool strip.
            Assert.All(New Control() {f.DateTimePicker1, f.Topics1, f.Body1}, Sub(c) Assert.True(c.Left > f.ToolStrip3.Right, c.Name & " under the side strip"))
            f.Body1.Focus()
            f.Topics1.Focus()
            ' After focus moves from Body1 to Topics1, ActiveCtl must hold Topics1.
            Assert.Same(f.Topics1, f.ActiveCtl)
        End Using
    End Sub

    <Fact>
    Public Sub DarkModeKeepsTheDateReadable()
        Form1.StartUpSettingSub()
        ' Dark mode is stored before the form is made, so the form already finds it when it
        ' starts.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "True")
        Using f As New Form1
            f.Show()
            Assert.Equal(Color.White, f.Topics1.ForeColor)
            ' Mono draws the picker's date in its ForeColor on the system's window colour.
            Assert.NotEqual(SystemColors.Window.ToArgb, f.DateTimePicker1.ForeColor.ToArgb)
        End Using
        ' Back to the light theme for the tests that follow.
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
    End Sub

End Class
