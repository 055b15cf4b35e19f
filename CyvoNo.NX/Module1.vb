' Reads saved settings, derives colours and file paths from them, and loads weather icon and
' wind-text tables into the shared arrays of Md気象状況. It also formats encoded temperatures and
' rounds form corners. RegistryGetSub must run before CommonSub, because CommonSub uses
' MainBgColor and TALNOREL_Path. CommonSub must run before DataImportsub, because DataImportsub
' reads from cWeatherImageFolder and windTextFile. Each loaded table keeps a blank entry at index
' 0, and its counter ends one past the last filled slot.
Imports System.IO
Namespace CyvoNo.NX

Module Module1

    Public cmdForm As String
    Public cmdToday As String
    Public TALNOREL_Path As String

    Public ImportDataFolder As String
    Public cWeatherFile As String
    Public cWeatherImageFolder As String


    '気象状況
    Public windTextFile As String

    Public YearMonthSwitch As Short
    Public Popup1 As Short

    Public sPosition As Short
    Public ColSu As Int32
    Public DayWeekSw As Short

    '気象データー
    Public lConnectSw As Short
    Public umuCheck() As String
    Public OndoHani As Int32
    Public MaxValue As Short

    Public DataType As Int32
    Public ChartType As Int32
    Public AtaiDraw As Int32

    Public TateBar As Int32

    Public MainBgColor As Drawing.Color
    Public BaseColor As Drawing.Color
    Public BaseMiddleColor As Drawing.Color
    Public BaseMiddleColor2 As Drawing.Color
    Public BaseLightColor As Drawing.Color

    Public fmList As frmList
    Public fmGraph As frmGraph
    Public fmExport As frmExport

    Public DarkMode As Boolean

    ''' <summary>
    ''' Every value comes from the "TALNOREL_Diary.NP" settings and falls back to the given default
    ''' when absent. A stored value that is not numeric makes the CShort, CInt or implicit
    ''' conversions throw.
    ''' </summary>
    Public Sub RegistryGetSub()
        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")
        ' The default string "&H888888" is implicitly converted to an Integer before FromWin32
        ' turns it into a Color.
        MainBgColor = ColorTranslator.FromWin32(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888"))

        Popup1 = GetSetting("TALNOREL_Diary.NP", "cWeather1", "Popup1", CStr(1))
        YearMonthSwitch = GetSetting("TALNOREL_Diary.NP", "cWeather1", "NenTukiSw", CStr(0))
        sPosition = GetSetting("TALNOREL_Diary.NP", "cWeather1", "sPosition", CStr(1))

        'cWeather.dat
        DataType = CInt(GetSetting("TALNOREL_Diary.NP", "cWeather2", "DataType", CStr(0)))
        ColSu = CShort(GetSetting("TALNOREL_Diary.NP", "cWeather2", "ColSu", CStr(30)))
        ' Enforces a minimum of 30, so a stored 20 becomes 30.
        If ColSu < 30 Then ColSu = 30
        DayWeekSw = CShort(GetSetting("TALNOREL_Diary.NP", "cWeather2", "DayWeekSw", CStr(0)))
        ' A stored 2 is folded into 1, so only 0 and 1 remain in use.
        If DayWeekSw = 2 Then DayWeekSw = 1

        ChartType = CInt(GetSetting("TALNOREL_Diary.NP", "cWeather2", "ChartType", CStr(0)))

        lConnectSw = CShort(GetSetting("TALNOREL_Diary.NP", "cWeather2", "lConnectSw", CStr(0)))

        umuCheck = Split(GetSetting("TALNOREL_Diary.NP", "cWeather2", "umuCheck", CStr("1/1/1/1/1/1")), "/")
        ' An eight-field value (upper bound 7) drops its first two fields and keeps the last six.
        ' For example, "a/b/c/d/e/f/g/h" becomes c, d, e, f, g, h. Other lengths are kept as read.
        If umuCheck.GetUpperBound(0) = 7 Then
            umuCheck(0) = umuCheck(2)
            umuCheck(1) = umuCheck(3)
            umuCheck(2) = umuCheck(4)
            umuCheck(3) = umuCheck(5)
            umuCheck(4) = umuCheck(6)
            umuCheck(5) = umuCheck(7)
            ReDim Preserve umuCheck(5)
        End If

        OndoHani = CShort(GetSetting("TALNOREL_Diary.NP", "cWeather2", "ONdoHani", CStr(60)))
        ' Values of 2 or less fall back to 60.
        If OndoHani <= 2 Then OndoHani = 60
        AtaiDraw = CInt(GetSetting("TALNOREL_Diary.NP", "cWeather2", "AtaiDraw", CStr(1)))

        MaxValue = CShort(GetSetting("TALNOREL_Diary.NP", "cWeather2", "MaxValue", CStr(40)))
        TateBar = CShort(GetSetting("TALNOREL_Diary.NP", "cWeather2", "TateBar", CStr(0)))

    End Sub

    ''' <summary>
    ''' Seisu carries a +100 offset and Syosu carries a +10 offset, and both being 0 means no
    ''' reading, which yields "". For example, 125 and 3 give 25 and 3, and so "25.3". 125 and 7
    ''' give 25 and -3, and so "24.7". 95 and 10 give -5 and 0, and so "-5". Values of 0 or below
    ''' are used without removing the offset.
    ''' </summary>
    Function KionHensyuSub(ByVal Seisu As Integer, ByVal Syosu As Integer) As String

        If Seisu = 0 And Syosu = 0 Then
            KionHensyuSub = ""
        Else
            If Seisu > 0 Then Seisu = Seisu - 100
            If Syosu > 0 Then Syosu = Syosu - 10

            If Syosu = 0 Then
                KionHensyuSub = CStr(Seisu)
            Else
                ' A fixed en-US format keeps "." as the decimal mark on any system locale, and "N"
                ' with one digit rounds to one decimal place.
                Dim nmb As System.Globalization.NumberFormatInfo = New System.Globalization.CultureInfo("en-US", False).NumberFormat
                nmb.NumberDecimalDigits = 1
                Dim kion As Single = CSng(Seisu + Syosu * 0.1)
                KionHensyuSub = kion.ToString("N", nmb)
            End If
        End If

    End Function

    ''' <summary>
    ''' Derives the four base colours from MainBgColor and builds the data paths. cWeatherFile is
    ''' appended to TALNOREL_Path directly, so that path must already end with a separator.
    ''' </summary>
    Sub CommonSub(ByRef frm As Form)

        Dim bcc = New LorraRia.BaseColorComp(MainBgColor, "render")

        BaseColor = bcc.BaseColorPro
        BaseMiddleColor = bcc.BaseMiddleColorPro
        BaseMiddleColor2 = bcc.BaseMiddleColor2Pro
        BaseLightColor = bcc.BaseLightColorPro

        ImportDataFolder = Application.StartupPath & "\ImportDataFolder"
        cWeatherFile = TALNOREL_Path & "cWeather.dat"
        cWeatherImageFolder = ImportDataFolder & "\cWeatherImageFolder"
        windTextFile = ImportDataFolder & "\windTextFile.txt"
        ' Setting Normal and then Archive clears attributes such as read-only or hidden before the
        ' file is used.
        If IO.File.Exists(cWeatherFile) = True Then
            IO.File.SetAttributes(cWeatherFile, FileAttributes.Normal)
            IO.File.SetAttributes(cWeatherFile, FileAttributes.Archive)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the weather and wind tables from scratch, so calling it again discards the earlier
    ''' contents.
    ''' </summary>
    Sub DataImportsub()

        'tenkiTbl
        ReDim Md気象状況.tenkiImgTbl(0)
        ReDim Md気象状況.tenkiSeqTbl(0)
        ReDim Md気象状況.tenkiKeyTbl(0)
        ReDim Md気象状況.tenkiTxtTbl(0)
        ReDim Md気象状況.tenkiImgData(0)
        Md気象状況.tenkiImgTbl(0) = ""
        Md気象状況.tenkiSeqTbl(0) = 0
        Md気象状況.tenkiKeyTbl(0) = ""
        Md気象状況.tenkiTxtTbl(0) = ""
        Md気象状況.tenkiImgData(0) = Nothing
        Md気象状況.tenkiCtr = 1

        If System.IO.Directory.Exists(cWeatherImageFolder) = True Then
            Dim myFiles() As String
            myFiles = IO.Directory.GetFiles(cWeatherImageFolder)
            Array.Sort(myFiles, StringComparer.Ordinal) ' Mono lists a folder unsorted; the keys A, B, ... are read in name order
            For Each fNam In myFiles
                ReDim Preserve Md気象状況.tenkiImgTbl(Md気象状況.tenkiCtr)
                ReDim Preserve Md気象状況.tenkiSeqTbl(Md気象状況.tenkiCtr)
                ReDim Preserve Md気象状況.tenkiKeyTbl(Md気象状況.tenkiCtr)
                ReDim Preserve Md気象状況.tenkiTxtTbl(Md気象状況.tenkiCtr)
                ReDim Preserve Md気象状況.tenkiImgData(Md気象状況.tenkiCtr)
                Md気象状況.tenkiImgTbl(Md気象状況.tenkiCtr) = fNam
                ' Each file name without its extension is split by position: the first two
                ' characters give the sequence, index 3 gives the key, and index 5 onward gives
                ' the text. For example, "01_A_Sunny" gives "01", "A" and "Sunny". A name shorter
                ' than five characters makes Substring throw.
                Md気象状況.tenkiSeqTbl(Md気象状況.tenkiCtr) = Left(IO.Path.GetFileNameWithoutExtension(fNam), 2)
                Md気象状況.tenkiKeyTbl(Md気象状況.tenkiCtr) = IO.Path.GetFileNameWithoutExtension(fNam).Substring(3, 1)
                Md気象状況.tenkiTxtTbl(Md気象状況.tenkiCtr) = IO.Path.GetFileNameWithoutExtension(fNam).Substring(5)

                ' Each file must load as an Icon, or the loop throws. Its bitmap is scaled into a
                ' copy 8 pixels wider, and the intermediate bitmap and the icon are disposed.
                Dim ico As Icon = New Icon(fNam)
                Dim bmp As Bitmap = ico.ToBitmap()
                Dim bmpSrc As Bitmap = bmp
                bmp = New Bitmap(bmpSrc, New Size(bmpSrc.Width + 8, bmpSrc.Height))
                bmpSrc.Dispose()
                Md気象状況.tenkiImgData(Md気象状況.tenkiCtr) = bmp
                bmp = Nothing
                ico.Dispose()

                Md気象状況.tenkiCtr += 1
            Next
        End If

        'windTbl
        ReDim Md気象状況.windIdTbl(0)
        ReDim Md気象状況.windTextTbl(0)
        Md気象状況.windIdTbl(0) = 0
        Md気象状況.windTextTbl(0) = ""
        ' Each line is read as "id,text" in Shift_JIS. A non-numeric id fails CShort, and a line
        ' without a comma fails at sArray(1). The Finally block closes the reader in either case.
        Md気象状況.windCtr = 1
        Dim Line1 As String, sArray() As String
        If System.IO.File.Exists(windTextFile) = True Then
            Dim cFile1 As System.IO.StreamReader = New System.IO.StreamReader(windTextFile, System.Text.Encoding.GetEncoding("shift_jis"))
            Try
            Do While cFile1.Peek <> -1
                Line1 = cFile1.ReadLine()
                sArray = Split(Line1, ",")
                ReDim Preserve Md気象状況.windIdTbl(Md気象状況.windCtr)
                ReDim Preserve Md気象状況.windTextTbl(Md気象状況.windCtr)
                Md気象状況.windIdTbl(Md気象状況.windCtr) = CShort(sArray(0))
                Md気象状況.windTextTbl(Md気象状況.windCtr) = sArray(1)
                Md気象状況.windCtr += 1
            Loop
            Finally
            cFile1.Close()
            End Try
        End If

    End Sub

    'ウィンドウの角を丸くする
    Sub CornerRoundSub(ByRef Frm As Form)
        ' Clips the form to a rounded rectangle whose corner arcs fit a 20-pixel square. It uses
        ' the form's current Width and Height, so it has to be run again after a resize.
        Dim maru As Integer = 20
        Dim myGraphics As New System.Drawing.Drawing2D.GraphicsPath()
        myGraphics.StartFigure()
        myGraphics.AddArc(New Rectangle(0, 0, maru, maru), 180, 90)
        myGraphics.AddLine(Frm.Width - maru, 0, maru, 0)
        myGraphics.AddArc(New Rectangle(Frm.Width - maru, 0, maru, maru), 270, 90)
        myGraphics.AddLine(Frm.Width, Frm.Height - maru, Frm.Width, maru)
        myGraphics.AddArc(New Rectangle(Frm.Width - maru, Frm.Height - maru, maru, maru), 0, 90)
        myGraphics.AddLine(maru, Frm.Height, Frm.Width - maru, Frm.Height)
        myGraphics.AddArc(New Rectangle(0, Frm.Height - maru, maru, maru), 90, 90)
        myGraphics.AddLine(0, Frm.Height - maru, 0, maru)
        myGraphics.CloseFigure()
        Frm.Region = New Region(myGraphics)
        myGraphics.Dispose()
    End Sub

End Module
End Namespace
