' Holds the application-wide state and helpers for the schedule views: date, anniversary and
' colour tables, settings loaded from the registry, and XML documents for holidays, corrections
' and anniversaries. RegistryGetSub must run first, because it fills the class colours, font and
' time-view settings that the other routines read, and it derives the border colours from the
' class colours. KinenFileReadSub fills kinen from the date table through
' KinenFileReadEngineFunction. That function merges the computed holiday name with the correction
' and anniversary XML. The remaining routines format grid cells, times and colours, and send a
' WM_COPYDATA notice to another window.
Imports LorraRia
Imports LorraRia.Module1
Imports System.Runtime.InteropServices    ' SendMessage, FindWindow
Imports System.Text
Imports System.Drawing.Drawing2D
Namespace GarroNor.NX
Module Module1

#Region "外部API定義"
    Public Const WM_COPYDATA As Integer = 74
    ''' <summary>
    ''' Laid out like the Win32 COPYDATASTRUCT that WM_COPYDATA carries: a numeric tag, a byte count
    ''' and a pointer to the bytes.
    ''' </summary>
    Public Structure COPYDATASTRUCT
        Public dwData As IntPtr ' If you need to pass a numeric value
        Public cbData As Integer ' The length of the lpData in bytes
        Public lpData As IntPtr ' Pointer to the data to be passed
    End Structure
#End Region
#Region "列挙子定義"
    ''' <summary>
    ''' Each member adds MsgBox button, icon and foreground flags into one style value.
    ''' </summary>
    Public Enum mBoxStyle
        Critical = vbOKOnly + vbCritical + vbMsgBoxSetForeground
        Information = vbOKOnly + vbInformation + vbMsgBoxSetForeground
        Exclamation = vbOKOnly + vbExclamation + vbMsgBoxSetForeground
        Retrycancel = vbRetryCancel + vbCritical + vbMsgBoxSetForeground
    End Enum
#End Region
#Region "構造体の定義"

#End Region

    Public DarkMode As Boolean
    Public yyyymmdd(2, 41) As Date 'ｙｙｙｙｍｍｄｄデータ（左上から右下へ）
    Public scheduleData(2, 41) As String
    Public Yobi(6) As String
    Public TALNOREL_Path As String
    Public kinen(2, 41) As String
    Public MySchedulePath As String
    Public kinenbiXmlFile As String '記念日Xmlファイル
    Public hoseiXmlFile As String '補正Xmlファイル
    Public holidayXmlFile As String '休日Xmlファイル
    Public fmTimeView As frmTimeView
    Public fmHolidayMain As frmHolidayMain
    Public xmlKiDoc As Xml.XmlDocument
    Public xmlKiNode As Xml.XmlElement
    Public xmlHoseiDoc As Xml.XmlDocument
    Public xmlHoDoc As Xml.XmlDocument
    Public xmlHoRoot As Xml.XmlElement
    Public xmlHoNode As Xml.XmlElement
    Public MainBgColor As Color
    Public BaseColor As Color
    Public BaseMiddleColor As Color
    Public BaseMiddleColor2 As Color
    Public BaseLightColor As Color
    Public CalendarMon As Boolean
    Public classIdColor(5) As Color
    Public classIdColor2(5) As Color
    Public deleteFlag As Boolean
    Public deleteTukiSu As Integer
    Public timeViewLineHeight As Integer
    Public timeviewIniTime As Integer
    Public timeviewCols As Integer
    Public ToolTipFlag1 As Boolean
    Public ToolTipFlag2 As Boolean
    Public Togetu As String
    Public tFirstDate As Date
    Public sTitleTbl() As String
    Public sTimeTbl() As String
    Public sTimeTbl2() As String
    Public sColorTbl() As Integer
    Public sKanryoFlagTbl() As Integer
    Public ZengetuColor As Color = Color.LightGray
    Public YobiColor0 As Color
    Public YobiColor5 As Color
    Public YobiColor6 As Color
    Public fontName As String
    Public fontSize As Integer
    Public csDGView As DataGridView
    Public csDGViewIdx As Integer
    Public csRowIdx As Integer
    Public csColIdx As Integer
    Public csDateIdx As Integer
    Public csBackColorSave As Color
    Public csPosIdx As Integer
    Public MiteiRowIdx As Integer
    Public csOpenFlag As Boolean
    ''' <summary>
    ''' Each value falls back to the given default when the key is missing; a stored value that
    ''' CBool, CInt or FromHtml cannot parse throws.
    ''' </summary>
    Sub RegistryGetSub()

        CalendarMon = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "CalendarMon", CStr(False))) 'MySchedule）のカレンダー表示区切りが月曜日
        ToolTipFlag1 = CBool(GetSetting("TALNOREL_Diary.NP", "MySchedule", "ToolTipFlag1", CStr(True))) '記念日名を表示する
        ToolTipFlag2 = CBool(GetSetting("TALNOREL_Diary.NP", "MySchedule", "ToolTipFlag2", CStr(True))) 'スケジュールを表示する
        deleteFlag = CBool(GetSetting("TALNOREL_Diary.NP", "MySchedule", "deleteFlag", CStr(True)))
        deleteTukiSu = CInt(GetSetting("TALNOREL_Diary.NP", "MySchedule", "deleteTukiSu", CStr(3)))
        timeViewLineHeight = CInt(GetSetting("TALNOREL_Diary.NP", "MySchedule", "TimeViewLineHeight", CStr(15)))
        timeviewCols = CInt(GetSetting("TALNOREL_Diary.NP", "MySchedule", "timeviewCols", CStr(7)))
        timeviewIniTime = CInt(GetSetting("TALNOREL_Diary.NP", "MySchedule", "timeviewIniTime", CStr(6)))
        classIdColor(0) = ColorTranslator.FromHtml(GetSetting("TALNOREL_Diary.NP", "MySchedule", "ClassColor0", "#FFCCCC")) '赤R=255 G=128 B=128
        classIdColor(1) = ColorTranslator.FromHtml(GetSetting("TALNOREL_Diary.NP", "MySchedule", "ClassColor1", "#CCFFCC")) '緑R=128 G=255 B=128
        classIdColor(2) = ColorTranslator.FromHtml(GetSetting("TALNOREL_Diary.NP", "MySchedule", "ClassColor2", "#CCCCFF")) '青R=128 G=128 B=255
        classIdColor(3) = ColorTranslator.FromHtml(GetSetting("TALNOREL_Diary.NP", "MySchedule", "ClassColor3", "#FFFF99")) '黄 R=255 G=255 B=128
        classIdColor(4) = ColorTranslator.FromHtml(GetSetting("TALNOREL_Diary.NP", "MySchedule", "ClassColor4", "#FFCC99")) '橙 R=255 G=204 B=128
        classIdColor(5) = ColorTranslator.FromHtml(GetSetting("TALNOREL_Diary.NP", "MySchedule", "ClassColor5", "#99FF99")) '青緑R=128 G=255 B=204
        ' Must follow the six class colour reads, because the border colours are derived from
        ' them.
        ClassBorderColorCompSub()
        fontName = GetSetting("TALNOREL_Diary.NP", "MySchedule", "fontName", "Meiryo UI")
        fontSize = CInt(GetSetting("TALNOREL_Diary.NP", "MySchedule", "fontSize", CStr(9)))
    End Sub
    ''' <summary>
    ''' 記念日情報を読み込む
    ''' </summary>
    Sub KinenFileReadSub(ByRef Tuki As Integer, ByRef Kensu As Integer)

        ' Kensu is an inclusive upper index, not a count: passing 41 fills 42 entries.
        For idx As Integer = 0 To Kensu
            kinen(Tuki, idx) = CStr(KinenFileReadEngineFunction(yyyymmdd(Tuki, idx)))
        Next
        Exit Sub
    End Sub
    ''' <summary>
    ''' Declared with no return type, so it returns Object; xmlHoseiDoc and xmlKiDoc must be loaded
    ''' first, and the global xmlKiNode is overwritten as a side effect.
    ''' </summary>
    Function KinenFileReadEngineFunction(yyyymmdd As Date)
        Dim strData3 As String
        Dim kinenNameZk As Xml.XmlElement
        Dim strData4 As String
        Dim xmlDomainListIdx As Integer
        Dim xmlDomainList As String()

        Dim kokujit As New KokuminSyukujitsu(yyyymmdd)
        strData3 = kokujit.SyukujitsuPro
        ' A correction entry keyed by yyyyMMdd replaces the computed holiday name outright.
        kinenNameZk = CType(xmlHoseiDoc.SelectSingleNode("//祝日[@date='" + yyyymmdd.ToString("yyyyMMdd") + "']"), Xml.XmlElement)
        If Not (kinenNameZk Is Nothing) Then
            strData3 = kinenNameZk.InnerText.Trim()
        End If
        strData4 = yyyymmdd.ToString("MM/dd")
        ' Anniversaries are keyed by MM/dd only, so they match that day in every year.
        xmlKiNode = CType(xmlKiDoc.SelectSingleNode("//記念日[@date='" + strData4 + "']"), Xml.XmlElement)
        If Not (xmlKiNode Is Nothing) Then
            ' Only the text before the first tab is used, split on commas; with no holiday,
            ' "A,B\tx" yields "A､B", each name joined with "､".
            xmlDomainList = CType(xmlKiNode.FirstChild.Value, String).Split(vbTab)(0).Split(",")

            For xmlDomainListIdx = 0 To xmlDomainList.GetUpperBound(0)
                ' 記念日名をつなげる
                strData3 = CStr(IIf(strData3 = "", xmlDomainList(xmlDomainListIdx), strData3 + "､" + xmlDomainList(xmlDomainListIdx)))
            Next xmlDomainListIdx
        End If
        Return strData3
    End Function

    Sub DataGridViewCommonSub(ByRef DataGridView As DataGridView)

        With DataGridView
            .EnableHeadersVisualStyles = False 'Win10とWin7でヘッダー背景色の見栄えが違う解決用
            .BorderStyle = BorderStyle.None
            .AllowUserToResizeColumns = False '列サイズ
            .AllowUserToResizeRows = False '行サイズ
            .Margin = New System.Windows.Forms.Padding(0, 0, 0, 1)
            .SelectionMode = DataGridViewSelectionMode.CellSelect '選択単位
        End With
        DataGridView.MultiSelect = False
        DataGridView.ScrollBars = ScrollBars.None
        DataGridView.RowsDefaultCellStyle.Font = New Font("Arial", 8)
        DataGridView.ShowCellToolTips = False
        DataGridView.AllowDrop = True

        ' Only columns that already exist are made unsortable, so call this after the columns are
        ' added.
        For idx As Integer = 0 To DataGridView.ColumnCount - 1
            DataGridView.Columns(idx).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        DataGridView.BackgroundColor = If(DarkMode, BaseMiddleColor2, Color.White)
        DataGridView.AllowUserToAddRows = False '末尾行に新規行が追加されない
        DataGridView.ReadOnly = True
    End Sub
    ''' <summary>
    ''' 休日なら１を返す
    ''' </summary>
    Public Function YasumiFunc(Hizuke As Date) As Integer
        ' The key uses yyyy/M/d with no zero padding, so stored dates must be written the same way
        ' to match.
        xmlHoNode = CType(xmlHoDoc.SelectSingleNode("//休日[@date='" + Hizuke.ToString("yyyy/M/d") + "']"), Xml.XmlElement)
        Dim rtnCode As Integer = CInt(IIf(xmlHoNode Is Nothing, 0, 1))
        Return rtnCode
    End Function
    Sub AppendTextSub(ByRef source As String, sep As String, addString As String)

        ' An empty addString leaves source unchanged; an empty source still gets the separator,
        ' giving ",x" for separator "," and "x".
        If addString <> "" Then
            source = source + sep + addString
        End If
    End Sub
    Sub KanryoStrikeoutSetSub(ByRef DGView As DataGridView, ColIdx As Integer, RowIdx As Integer, kanryoFlag As Integer)
        Dim oldFont As Font

        oldFont = DGView(ColIdx, RowIdx).Style.Font
        ' A cell with no font of its own gets the row default font, plain or struck out.
        If oldFont Is Nothing Then
            If kanryoFlag = 0 Then
                DGView(ColIdx, RowIdx).Style.Font = New Font(DGView.RowsDefaultCellStyle.Font, FontStyle.Regular)
            Else
                DGView(ColIdx, RowIdx).Style.Font = New Font(DGView.RowsDefaultCellStyle.Font, FontStyle.Strikeout)
            End If
            Exit Sub
        End If
        If kanryoFlag = 0 Then
            ' Family and size come from the row default while other style bits of the old font are
            ' kept, so bold plus strikeout with flag 0 becomes bold.
            DGView(ColIdx, RowIdx).Style.Font = New Font(DGView.RowsDefaultCellStyle.Font, oldFont.Style And Not FontStyle.Strikeout)
        Else
            DGView(ColIdx, RowIdx).Style.Font = New Font(DGView.RowsDefaultCellStyle.Font, oldFont.Style Or FontStyle.Strikeout)
        End If
    End Sub
    ''' <summary>
    ''' 取り消し線の有無から完了フラグの値を返す
    ''' </summary>
    ''' <param name="dgvCell"></param>
    ''' <returns></returns>
    Public Function kanryoFlagSetFunction(dgvCell As DataGridViewCell) As Integer
        Dim rtnValue As Integer
        ' The inverse of KanryoStrikeoutSetSub; a cell without its own font counts as 0 even if an
        ' inherited font is struck out.
        If Not dgvCell.Style.Font Is Nothing Then
            If dgvCell.Style.Font.Strikeout Then
                rtnValue = 1
            Else
                rtnValue = 0
            End If
        Else
            rtnValue = 0
        End If
        Return rtnValue
    End Function

    ''' <summary>
    ''' クラス番号に対応する色の配列数値を返す
    ''' </summary>
    ''' <param name="colorData"></param>
    ''' <returns></returns>

    Public Function classIDColorSet(colorData As Integer) As Color
        Dim rtnColor As Color
        ' 0 means no class and gives the grid background; 1 to 6 map to classIdColor(0) to (5),
        ' and other values fall outside the array.
        If colorData = 0 Then
            rtnColor = If(DarkMode, BaseMiddleColor2, Color.White)
        Else
            rtnColor = classIdColor(colorData - 1)
        End If
        Return rtnColor
    End Function

    ''' <summary>
    ''' 読み取り専用属性をリセット
    ''' </summary>
    ''' <param name="DirPath"></param>
    Public Sub DirReadonlyAttrResetSub(ByRef DirPath As String)
        ' Depth-first: the files at each level are cleared before recursing into each
        ' subdirectory.
        Dim strFiles() As String = System.IO.Directory.GetFiles(DirPath)
        Dim strFile As String
        Dim sDir As String

        For Each strFile In strFiles
            System.IO.File.SetAttributes(strFile, IO.FileAttributes.Normal)
        Next
        For Each sDir In System.IO.Directory.GetDirectories(DirPath)
            System.IO.File.SetAttributes(sDir, IO.FileAttributes.Normal)
            DirReadonlyAttrResetSub(sDir)
        Next
    End Sub
    Sub ClassBorderColorCompSub()
        Dim colorIdx As Integer
        Dim r As Integer
        Dim g As Integer
        Dim b As Integer

        For colorIdx = 0 To 5
            r = classIdColor(colorIdx).R
            g = classIdColor(colorIdx).G
            b = classIdColor(colorIdx).B
            ' All three channels above 96 are darkened by 96, e.g. #FFCCCC (255,204,204) gives
            ' (159,108,108); otherwise the border is flat gray 144.
            If r > 96 And g > 96 And b > 96 Then
                r = r - 96
                g = g - 96
                b = b - 96
            Else
                r = 144
                g = 144
                b = 144
            End If
            classIdColor2(colorIdx) = Color.FromArgb(255, r, g, b)
        Next
    End Sub
    ''' <summary>
    ''' Returns Object; each row is a quarter hour, so row 37 gives hour 9, minute 15 and "am 9:15".
    ''' </summary>
    Public Function TimeHensyuFunction(RowPos As Integer)
        Dim strTime As String
        Dim hh As Integer
        Dim mm As Integer
        strTime = ""
        hh = CInt(Int(RowPos / 4))
        mm = (RowPos Mod 4) * 15
        If hh >= 12 Then
            strTime = "pm"
            hh = hh - 12
        Else
            strTime = "am"
        End If
        ' Only rows 96 to 99 reach hh 12 after the pm shift; row 96 is shown as "pm11:55" instead
        ' of "pm12:00".
        If strTime = "pm" And hh = 12 And mm = 0 Then
            hh = 11
            mm = 55
        End If
        ' Right pads the hour to two characters, so row 50 gives "pm 0:30".
        Return strTime + Right(" " + hh.ToString, 2) + ":" + mm.ToString("00")
    End Function
    Public Function ColorNameSetFunction(colorData As Color) As String
        Dim rtnString As String
        ' Known colours return their name, others #RRGGBB without alpha, each prefixed with two
        ' spaces.
        If colorData.IsKnownColor Then
            rtnString = "  " + colorData.ToKnownColor().ToString
        Else
            rtnString = "  #" +
                colorData.R.ToString("X2") +
                colorData.G.ToString("X2") +
                colorData.B.ToString("X2")
        End If
        Return rtnString
    End Function
    ''' <summary>
    ''' Returns a bitmap filled with tColor; no JPEG encoding happens here, and the caller owns the
    ''' bitmap and disposes it.
    ''' </summary>
    Public Function JpegCreateFunction(width As Integer, height As Integer, tColor As Color) As System.Drawing.Bitmap

        Dim bmp As New Bitmap(width, height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        Dim sb1 As New SolidBrush(tColor)

        g.FillRectangle(sb1, New Rectangle(0, 0, width, height))
        sb1.Dispose()
        g.Dispose()
        Return bmp
    End Function
    Sub SendMessageSub()
        Try

            'ウィンドウＩＤの取得
            Dim ipc As IntPtr = FindWindow(Nothing, "徒然Diary.NX")
            ' Nothing is sent when no window with that exact title exists.
            If ipc <> IntPtr.Zero Then

                Dim s As String = "MySchedule"
                ' The text is sent as ASCII with no terminating zero; cbData carries its length.
                Dim byteData As Byte() = System.Text.Encoding.ASCII.GetBytes(s)
                Dim ptr As IntPtr = Marshal.AllocHGlobal(byteData.Length)
                Marshal.Copy(byteData, 0, ptr, byteData.Length)
                Dim copyData As COPYDATASTRUCT
                copyData.dwData = IntPtr.Zero
                copyData.cbData = byteData.Length
                copyData.lpData = ptr
                SendMessage(ipc, WM_COPYDATA, IntPtr.Zero, copyData)
                ' SendMessage returns only after the receiver has handled the message, so the
                ' buffer can be freed right after; an exception skips this line, and any error is
                ' discarded.
                Marshal.FreeHGlobal(ptr)
            End If
        Catch ex As Exception

        End Try
    End Sub
End Module
End Namespace
