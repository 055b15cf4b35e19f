Imports LorraRia
Namespace TRZR_Diary.NX

Public Class Form1
    Public TALNOREL_Path As String
    Public MainBgColor As Color
    Public DarkMode As Boolean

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
    End Sub

    Private Sub ExitMenuItem_Click(sender As Object, e As EventArgs) Handles ExitMenuItem.Click
        Me.Close()
    End Sub
End Class
End Namespace
