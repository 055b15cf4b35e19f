Imports LorraRia
Namespace TRZR_Diary.NX

Public Class Form1
    Public TALNOREL_Path As String
    Public MainBgColor As Color
    Public DarkMode As Boolean
    ''' <summary>The last focused of Topics1 and Body1: where the input aids write.</summary>
    Public ActiveCtl As RichTextBox

    ''' <summary>The day the window shows; the tools open on it.</summary>
    Public ReadOnly Property CurDate As Date
        Get
            Return DateTimePicker1.Value.Date
        End Get
    End Property

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        StartUpSettingSub()
        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        MainBgColor = ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888")))
        Dim d As New BaseColorComp(MainBgColor, "render")
        Me.BackColor = d.BaseLightColorPro
        Dim dm As New LorraRia.DarkMode
        dm.ControlDarkMode(DarkMode, Me, d.BaseMiddleColorPro, d.BaseMiddleColor2Pro, d.BaseLightColorPro)
        DayDispSub()
    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged
        If TALNOREL_Path IsNot Nothing Then DayDispSub()
    End Sub

    Private Sub DiaryBox_Enter(sender As Object, e As EventArgs) Handles Topics1.Enter, Body1.Enter
        ActiveCtl = CType(sender, RichTextBox)
    End Sub

    ''' <summary>The side strip widens to its widest caption: the day's controls keep 12 px right of it.</summary>
    Private Sub ToolStrip3_SizeChanged(sender As Object, e As EventArgs) Handles ToolStrip3.SizeChanged
        Dim shift As Integer = ToolStrip3.Right + 12 - DateTimePicker1.Left
        For Each c As Control In {DateTimePicker1, WeatherPicture, KionLabel, Topics1, Body1}
            c.Left += shift
            If (c.Anchor And AnchorStyles.Right) <> 0 Then c.Width -= shift
        Next
    End Sub

    ''' <summary>Shows the day's topics and first page, and its weather mark and temperatures.</summary>
    Private Sub DayDispSub()
        Dim dayFile As String = TALNOREL_Path & CurDate.ToString("yyyyMM") & "\" & CurDate.ToString("yyyyMMdd")
        Dim topics As New RichTextBox
        Dim buffer(7) As RichTextBox
        For i As Integer = 0 To 7
            buffer(i) = New RichTextBox
        Next
        If IO.File.Exists(dayFile & ".rtf") OrElse IO.File.Exists(dayFile & ".dat") Then
            Dim work As New RichTextBox
            Dim rw As New DiaryReadWrite
            rw.diaryLoad(work, dayFile & ".rtf", dayFile & ".dat")
            rw.DiarySplit(work, topics, buffer, GetSetting("TALNOREL_Diary.NP", "StartUp", "fontName1", "ＭＳ Ｐゴシック"),
                          CInt(GetSetting("TALNOREL_Diary.NP", "StartUp", "fontSize1", "10")), Nothing, 0)
        End If
        Topics1.Rtf = topics.Rtf
        Body1.Rtf = buffer(0).Rtf
        WeatherMarkAndKionEditSub_Form1()
    End Sub

    ''' <summary>Refreshes the day's weather mark and temperatures (the weather balloon calls it after a save).</summary>
    Public Sub WeatherMarkAndKionEditSub_Form1()
        Dim w As New Weather(TALNOREL_Path & "Weather.dat", Application.StartupPath & "\ImportDataFolder\splWeatherImageFolder")
        w.weatherDataRead(CurDate.ToString("yyyy/MM/dd"))
        WeatherPicture.Image = w.WeatherMarkPro
        Dim k As New KionInfo(TALNOREL_Path & "Kion.dat")
        k.KionDataRead(CurDate)
        KionLabel.Text = If(Trim(k.KionLStrLink) & Trim(k.KionHStrLink) = "", "", Trim(k.KionLStrLink) & " / " & Trim(k.KionHStrLink) & " ℃")
    End Sub

    ''' <summary>While a modeless tool works on the day's text, the day and the other tools stay put.</summary>
    Public Sub ModeLessCtrSub(ByVal flag As Boolean)
        MenuStrip1.Enabled = flag
        ToolStrip3.Enabled = flag
        DateTimePicker1.Enabled = flag
    End Sub

    ''' <summary>
    ''' First start: writes the settings the tools read and nothing else writes, with the defaults
    ''' their readers use, and creates the data folder PATH names (ending in the separator).
    ''' </summary>
    Public Shared Sub StartUpSettingSub()
        If GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "") = "" Then
            Dim root As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "TRZR_Diary.NX") & IO.Path.DirectorySeparatorChar
            SaveSetting("TALNOREL_Diary.NP", "StartUp", "PATH", root)
        End If
        IO.Directory.CreateDirectory(GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", ""))
        Dim defaults(,) As String = {{"StartUp", "DarkMode", "False"}, {"design", "MainBgColor", "&H888888"},
            {"StartUp", "fontName1", "ＭＳ Ｐゴシック"}, {"StartUp", "fontSize1", "10"},
            {"StartUp", "tabName0", "2"}, {"StartUp", "tabName1", "3"}, {"StartUp", "tabName2", "4"}, {"StartUp", "tabName3", "5"},
            {"StartUp", "tabName4", "6"}, {"StartUp", "tabName5", "7"}, {"StartUp", "tabName6", "8"},
            {"StartUp", "tab2PageSu", "5"}, {"StartUp", "pageOrder", "1,2,3,4,5,6,7,8"},
            {"StartUp", "ClipBoardClear", "False"}, {"StartUp", "cryptSw", "0"}}
        For i As Integer = 0 To defaults.GetUpperBound(0)
            If GetSetting("TALNOREL_Diary.NP", defaults(i, 0), defaults(i, 1), "") = "" Then
                SaveSetting("TALNOREL_Diary.NP", defaults(i, 0), defaults(i, 1), defaults(i, 2))
            End If
        Next
        ' The photo keyword list (017 edits it; 007 and 014 read it) starts empty in the data folder.
        If GetSetting("TALNOREL_Diary.NP", "PhotoKeyword", "xmlFilePath", "") = "" Then
            Dim keywordFile As String = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "") & "PhotoKeywordXmlFile.xml"
            If Not IO.File.Exists(keywordFile) Then
                Dim doc As New Xml.XmlDocument
                doc.LoadXml("<?xml version='1.0' encoding='shift_jis'?><写真キーワードRoot></写真キーワードRoot>")
                doc.Save(keywordFile)
            End If
            SaveSetting("TALNOREL_Diary.NP", "PhotoKeyword", "xmlFilePath", keywordFile)
        End If
    End Sub

    Private Sub ExitMenuItem_Click(sender As Object, e As EventArgs) Handles ExitMenuItem.Click
        Me.Close()
    End Sub
End Class
End Namespace
