Imports TRZR_Diary.NX

Public Class DiaryTests

    <Fact>
    Public Sub FirstStartWritesTheSettingsTheToolsRead()
        If GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "") <> "" Then DeleteSetting("TALNOREL_Diary.NP")
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Assert.Equal("徒然Diary.NX", f.Text)
        Dim root As String = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")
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
        Form1.StartUpSettingSub()
        Assert.Equal("True", GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", ""))
        Assert.Equal(root, GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", ""))
        SaveSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
    End Sub

End Class
