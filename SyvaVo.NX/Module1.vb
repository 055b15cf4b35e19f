' Holds the program's shared state in module-level fields and fills it at startup. Settings come
' from the per-user Visual Basic settings store under one application key, and colours and folder
' paths are then derived from them. CommonInitializeSub must run before other code reads these
' fields: it creates the eight RtfBuffer boxes, calls registrySub, and only then derives colours
' and paths from the loaded values. DiaryDataCheck tests whether a day's files exist and also
' leaves their paths in rtfFile and datFile. DrawGradationSub paints a vertical two-colour fill
' sized to a control's client area.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices.Marshal
Imports LorraRia
Namespace SyvaVo.NX

Module Module1
    Public cmdToday As String
    Public cmdTab As Short
    Public cmdString As String
    ''' <summary>
    ''' Paths are built by appending names straight onto this value, so the stored setting must
    ''' already end with a separator.
    ''' </summary>
    Public TALNOREL_Path As String
    Public rtfFile As String
    Public datFile As String
    Public ImageFolder As String
    Public ThumbsFolder As String
    Public ImportDataFolder As String
    Public splWeatherImageFolder As String
    Public weatherFile As String
    Public fmPrint As frmPrint
    Public currDate As Date
    Public picPopupIndex As Integer
    Public fontName1 As String
    Public fontSize1 As String
    Public PicMaxKensu As Integer
    Public picFileName() As String
    Public picImage() As Image
    Public ImageCheck() As Boolean
    Public ImageSave() As Image
    Public ImageDate() As Date
    Public ImageName() As String
    Public ImageComment() As String
    Public ImageKensu As Integer
    Public RtfTopics As New RichTextBox
    ''' <summary>
    ''' Declared with upper bound 7, so there are eight slots, indices 0 to 7; each stays Nothing
    ''' until CommonInitializeSub creates it.
    ''' </summary>
    Public RtfBuffer(7) As RichTextBox
    Public tab2PageSu As Integer
    Public TabSu As Integer
    Public tabName(6) As String
    Public curTabName(6) As String
    Public MainBgColor As Color
    Public BaseColor As Color
    Public BaseMiddleColor As Color
    Public BaseMiddleColor2 As Color
    Public BaseLightColor As Color
    Public DarkMode As Boolean
    ''' <summary>
    ''' Sized for eight entries here, but registrySub replaces the whole array with the result of
    ''' Split, so its length follows the stored setting.
    ''' </summary>
    Public pageOrder(7) As String

    ''' <summary>
    ''' Each setting falls back to the given default when it is absent; stored values are used
    ''' without any range checks.
    ''' </summary>
    Public Sub registrySub()
        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")
        fontName1 = GetSetting("TALNOREL_Diary.NP", "StartUp", "fontName1", "ＭＳ Ｐゴシック")
        fontSize1 = GetSetting("TALNOREL_Diary.NP", "StartUp", "fontSize1", "10")
        tabName(0) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName0", "2")
        tabName(1) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName1", "3")
        tabName(2) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName2", "4")
        tabName(3) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName3", "5")
        tabName(4) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName4", "6")
        tabName(5) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName5", "7")
        tabName(6) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName6", "8")

        ' CInt throws if the stored text is not numeric, which stops the rest of initialization.
        tab2PageSu = CInt(GetSetting("TALNOREL_Diary.NP", "StartUp", "tab2PageSu", "5"))
        ' The default splits into eight strings at indices 0 to 7; a stored list with a different
        ' count changes the array length.
        pageOrder = GetSetting("TALNOREL_Diary.NP", "StartUp", "pageOrder", "1,2,3,4,5,6,7,8").Split(","c)
        ' The stored text is a Visual Basic hex literal that CInt parses. FromWin32 reads it in
        ' BGR order, and because the default has equal bytes it gives the same grey either way.
        MainBgColor = ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888")))

    End Sub

    Public Sub CommonInitializeSub(ByRef frm As Form)

        Dim CBC As BaseColorComp

        RtfBuffer(0) = New RichTextBox
        RtfBuffer(1) = New RichTextBox
        RtfBuffer(2) = New RichTextBox
        RtfBuffer(3) = New RichTextBox
        RtfBuffer(4) = New RichTextBox
        RtfBuffer(5) = New RichTextBox
        RtfBuffer(6) = New RichTextBox
        RtfBuffer(7) = New RichTextBox

        Call registrySub()

        ' Read here rather than in registrySub, so calling registrySub alone leaves this at its
        ' previous value.
        PicMaxKensu = CInt(GetSetting("TALNOREL_Diary.NP", "Photo", "PicMaxKensu", "99"))

        ' Depends on MainBgColor, which registrySub has just loaded.
        CBC = New BaseColorComp(MainBgColor, "render") 'PenRender時
        BaseColor = CBC.BaseColorPro
        BaseMiddleColor = CBC.BaseMiddleColorPro
        BaseMiddleColor2 = CBC.BaseMiddleColor2Pro
        BaseLightColor = CBC.BaseLightColorPro

        weatherFile = TALNOREL_Path & "Weather.dat"

        ' Unlike the diary paths, import folders sit under the executable's folder, not under
        ' TALNOREL_Path.
        ImportDataFolder = Application.StartupPath & "\ImportDataFolder"
        splWeatherImageFolder = ImportDataFolder & "\splWeatherImageFolder"

        ImageFolder = TALNOREL_Path & "IMAGE\"
        ThumbsFolder = TALNOREL_Path & "IMAGE\Thumbs\"

    End Sub

    ''' <summary>
    ''' Separators are removed first. For eight remaining digits, the first six name the month
    ''' subfolder and all eight name the files. Both paths are stored even when the method returns
    ''' False, and Left returns the whole string when it is shorter than six characters.
    ''' </summary>
    Public Function DiaryDataCheck(ByRef para As String) As Boolean

        Dim diaryDate As String
        Dim YYMM As String
        diaryDate = para.Replace("/", "").Replace("-", "")
        YYMM = TALNOREL_Path & VB.Left(diaryDate, 6) & "\"
        rtfFile = YYMM & diaryDate & ".rtf"
        datFile = YYMM & diaryDate & ".dat"

        ' Or evaluates both checks, and either file existing counts as data for that day.
        If IO.File.Exists(rtfFile) = True Or IO.File.Exists(datFile) = True Then
            DiaryDataCheck = True
        Else
            DiaryDataCheck = False
        End If
    End Function

    ''' <summary>
    ''' Option Strict Off lets pnl be any object with a ClientSize, resolved at run time. The brush
    ''' is disposed here, while gr stays owned by the caller.
    ''' </summary>
    Public Sub DrawGradationSub(ByRef pnl As Object, ByVal gr As Graphics, ByVal BaseColor As Color,
                                ByVal BaseLightColor As Color)
        Dim x As Integer = pnl.ClientSize.Width
        Dim y As Integer = pnl.ClientSize.Height
        Dim lgbr As New System.Drawing.Drawing2D.LinearGradientBrush(
            New Rectangle(0, 0, x, y), BaseColor, BaseLightColor, System.Drawing.Drawing2D.LinearGradientMode.Vertical)

        gr.FillRectangle(lgbr, New Rectangle(0, 0, x, y))
        lgbr.Dispose()
    End Sub
End Module
End Namespace
