' Holds program-wide settings, paths and shared form references as module fields. GetRegistrySub
' loads the settings from the VB registry area, falling back to defaults. FolderAndFilePathSetSub
' then builds the data paths from TALNOREL_Path, so it must run after GetRegistrySub. HealthFolder
' and healthCryptKey are used by the health-record module's read and write routines.
' CornerRoundSub clips a form to a rounded rectangle.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Namespace TelveVex.NX

Module Module1

    Public TALNOREL_Path As String

    Public cWeatherImportDataFolder As String
    Public cWeatherFile As String
    Public cWeatherImageFolder As String
    Public windTextFile As String

    ''' <summary>
    ''' Three configurable extra items, filled from the registry keys healthName1–3.
    ''' </summary>
    Public healthDataName(2) As String
    Public healthDataComment(2) As String
    Public healthDataSeisu(2) As Boolean
    Public HealthFolder As String
    Public healthDrug() As String
    Public healthCondition() As String
    Public healthCryptKey As String
    Public InitBloodTime1 As String
    Public InitBloodTime2 As String
    Public InitBloodTime3 As String
    Public InitBloodMax As Integer
    Public InitBloodMin As Integer
    Public InitPulse As Integer
    Public InitWeight As Single
    Public InitTaisibo As Single
    Public InitTaion As Single
    Public healthImportFilePath As String
    Public healthItemName() As String
    Public AutoUpdate As Boolean
    ''' <summary>
    ''' 22 entries (0–21), filled from the slash-separated CursorOrder setting.
    ''' </summary>
    Public CursorOrder(21) As Integer
    Public InputWinOpen As Boolean = False

    Public kionLLimit As Integer
    Public kionULimit As Integer
    Public pLocation2 As System.Drawing.Point
    Public Order As Integer
    Public KionTextBox As TextBox
    Public fmWeatherInput As frmWeatherInput
    Public fmHealthInput As frmHealthInput

    Public MainBgColor As System.Drawing.Color
    Public BaseColor As System.Drawing.Color
    Public BaseMiddleColor As System.Drawing.Color
    Public BaseMiddleColor2 As System.Drawing.Color
    Public BaseLightColor As System.Drawing.Color
    Public DarkMode As Boolean

    ''' <summary>
    ''' Loads all settings from the VB registry area under "TALNOREL_Diary.NP". Must run before
    ''' FolderAndFilePathSetSub, which uses TALNOREL_Path.
    ''' </summary>
    Public Sub GetRegistrySub()
        Dim SubWkData() As String

        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")

        ' The colour is stored as text. CInt accepts the "&H" hex form of the default, and
        ' FromWin32 reads the value as a Win32 COLORREF (blue in the high byte).
        MainBgColor = System.Drawing.ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888")))

        ' The default of nine slashes splits into 10 empty strings. ReDim Preserve(9) makes the
        ' array exactly 10 entries whatever was stored.
        healthDrug = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthDrug", "/////////"), "/")
        ReDim Preserve healthDrug(9)
        healthCondition = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthCondition", "/////////"), "/")
        ReDim Preserve healthCondition(9)

        ' Each item is stored as "name/comment/flag". A value with only two parts gets "False"
        ' padded in. With Option Strict Off, the flag text is converted to Boolean on assignment.
        SubWkData = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthName1", "//False"), "/")
        healthDataName(0) = SubWkData(0)
        healthDataComment(0) = SubWkData(1)
        If SubWkData.GetLength(0) < 3 Then
            ReDim Preserve SubWkData(2)
            SubWkData(2) = "False"
        End If
        healthDataSeisu(0) = SubWkData(2)
        SubWkData = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthName2", "//False"), "/")
        healthDataName(1) = SubWkData(0)
        healthDataComment(1) = SubWkData(1)
        If SubWkData.GetLength(0) < 3 Then
            ReDim Preserve SubWkData(2)
            SubWkData(2) = "False"
        End If
        healthDataSeisu(1) = SubWkData(2)
        SubWkData = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthName3", "//False"), "/")
        healthDataName(2) = SubWkData(0)
        healthDataComment(2) = SubWkData(1)
        If SubWkData.GetLength(0) < 3 Then
            ReDim Preserve SubWkData(2)
            SubWkData(2) = "False"
        End If
        healthDataSeisu(2) = SubWkData(2)

        healthImportFilePath = GetSetting("TALNOREL_Diary.NP", "health", "healthImportFilePath", "")
        InitBloodTime1 = GetSetting("TALNOREL_Diary.NP", "health", "InitBloodTime1", "06:00")
        InitBloodTime2 = GetSetting("TALNOREL_Diary.NP", "health", "InitBloodTime2", "12:00")
        InitBloodTime3 = GetSetting("TALNOREL_Diary.NP", "health", "InitBloodTime3", "18:00")
        ' Numeric settings are stored as text and converted here. CInt rounds a fractional stored
        ' value.
        InitBloodMax = CInt(GetSetting("TALNOREL_Diary.NP", "health", "InitBloodMax", "130"))
        InitBloodMin = CInt(GetSetting("TALNOREL_Diary.NP", "health", "InitBloodMin", "80"))
        InitPulse = CInt(GetSetting("TALNOREL_Diary.NP", "health", "InitPulse", "60"))
        InitWeight = CSng(GetSetting("TALNOREL_Diary.NP", "health", "InitWeight", "60"))
        InitTaisibo = CSng(GetSetting("TALNOREL_Diary.NP", "health", "InitTaisibo", "20"))
        InitTaion = CSng(GetSetting("TALNOREL_Diary.NP", "health", "InitTaion", "36"))

        Dim SubWkData1() As String

        ' Stored text shorter than 22 numbers is padded to 22 slots, and any padded or non-numeric
        ' slot becomes 1. For example, "3/1" gives 3, 1, 1, 1, …
        SubWkData1 = Split(GetSetting("TALNOREL_Diary.NP", "health", "CursorOrder", "1/2/3/4/5/6/7/8/9/10/11/12/13/14/15/16/17/18/19/20/21/22"), "/")
        ReDim Preserve SubWkData1(21)
        For i As Integer = 0 To SubWkData1.GetUpperBound(0)
            If IsNumeric(SubWkData1(i)) Then
                CursorOrder(i) = CInt(SubWkData1(i))
            Else
                CursorOrder(i) = 1
            End If
        Next
        AutoUpdate = CBool(GetSetting("TALNOREL_Diary.NP", "health", "AutoUpdate", "True"))
        ' Tab-separated names, padded or cut to 13 entries. Padded slots are Nothing.
        healthItemName = Split(GetSetting("TALNOREL_Diary.NP", "health", "healthItemName", ""), vbTab)
        ReDim Preserve healthItemName(12)

        ' Stored as "lower/upper". Val returns 0 for non-numeric text instead of throwing.
        SubWkData = Split(GetSetting("TALNOREL_Diary.NP", "cWeather1", "cWeatherKionLimit", "-20/40"), "/")
        kionLLimit = CInt(Val(SubWkData(0)))
        kionULimit = CInt(Val(SubWkData(1)))

    End Sub

    Public Sub FolderAndFilePathSetSub()
        ' TALNOREL_Path is joined without a separator, so it must already end with a backslash.
        HealthFolder = TALNOREL_Path & "HealthFolder"

        cWeatherFile = TALNOREL_Path & "cWeather.dat"

        ' The weather import paths hang off the executable's folder, not TALNOREL_Path.
        cWeatherImportDataFolder = Application.StartupPath & "\ImportDataFolder"
        cWeatherImageFolder = cWeatherImportDataFolder & "\cWeatherImageFolder"
        windTextFile = cWeatherImportDataFolder & "\windTextFile.txt"

    End Sub

    ''' <summary>
    ''' Builds one closed path from four quarter-circle arcs of diameter 20 at the corners, joined
    ''' by the edges, and sets it as the form's Region so anything outside is clipped. The path uses
    ''' the current Width and Height, so call it again after a resize.
    ''' </summary>
    Public Sub CornerRoundSub(ByRef Frm As Form)
        Dim gp As GraphicsPath
        Dim cdiam As Integer

        cdiam = 20

        gp = New GraphicsPath

        ' The arcs run clockwise from the top-left corner: 180°, 270°, 0° and 90° start angles,
        ' each sweeping 90°.
        gp.StartFigure() '開始点を作成
        '左上隅の円弧を追加する
        gp.AddArc(New Rectangle(0, 0, cdiam, cdiam), 180, 90)

        '上側の線分を追加する
        gp.AddLine(Frm.Width - cdiam, 0, cdiam, 0)

        '右上隅の円弧を追加する
        gp.AddArc(New Rectangle(Frm.Width - cdiam, 0, cdiam, cdiam), 270, 90)

        '右側の線分を追加する
        gp.AddLine(Frm.Width, Frm.Height - cdiam, Frm.Width, cdiam)

        '右下隅の円弧を追加する
        gp.AddArc(New Rectangle(Frm.Width - cdiam, Frm.Height - cdiam, cdiam, cdiam), 0, 90)

        '下側の線分を追加する
        gp.AddLine(cdiam, Frm.Height, Frm.Width - cdiam, Frm.Height)

        '左下隅の円弧を追加する
        gp.AddArc(New Rectangle(0, Frm.Height - cdiam, cdiam, cdiam), 90, 90)

        '左側の線分を追加する
        gp.AddLine(0, Frm.Height - cdiam, 0, cdiam)
        '図形を閉じる
        gp.CloseFigure()

        Frm.Region = New Region(gp)
        gp.Dispose()
    End Sub

End Module
End Namespace
