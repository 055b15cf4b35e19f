' Holds the diary program's shared state: settings read from the registry with GetSetting, folder
' and file paths built from the stored data root, display colors and per-tab buffers.
' CommonRegistrySub must run before PathSetSub, because the paths are joined onto TALNOREL_Path.
' DiaryDataCheck sets the shared rtfFile and datFile as a side effect. The other helpers build a
' weather tooltip, clip and outline rounded photo panels, and fill a photo popup with the image
' and its Exif details. GridDrawEngineSub draws ruled lines across a RichTextBox, using
' GetLineHeightFunction to space lines below the text.
Imports LorraRia
Imports System.IO
Imports System.Text
Namespace LordaDor.NX
Module Module1

    '■ペインに表示
    Public RtfTopics As New RichTextBox

    ''' <summary>
    ''' Seven entries, indices 0 to 6. CommonRegistrySub fills them, with defaults "2" through "8".
    ''' </summary>
    Public tabName(6) As String
    Public curTabName(6) As String

    '■フォルダ関連
    Public TALNOREL_Path As String
    Public ImageFolder, ThumbsFolder, FileLinkFolder As String
    ''' <summary>
    ''' rtfFile and datFile are overwritten on each DiaryDataCheck call, so they hold the paths for
    ''' the last date checked.
    ''' </summary>
    Public rtfFile, datFile, weatherFile, KionFile As String

    Public ImportDataFolder As String
    Public splWeatherImageFolder As String
    Public splWeatherTextFile As String
    ''' <summary>
    ''' Thirty slots, indices 0 to 29. splWeatherTextGetSub fills them, and WeatherToolTipSub reads
    ''' the slot at the weather mark index minus one.
    ''' </summary>
    Public splWeatherText(29) As String

    '■フォント
    Public fontName1 As String
    Public fontSize1 As String

    '■色
    Public MainBgColor As Color
    Public BaseColor As Color
    Public BaseMiddleColor As Color
    Public BaseMiddleColor2 As Color
    Public BaseLightColor As Color

    '■写真１枚のPictureBoxに格納
    Public PicBox2InitWidth As Integer
    Public PicBox2InitHeight As Integer
    Public PicMaxKensu As Integer
    Public tempImage As Image
    Public picKensu As Integer
    Public picPath() As String

    Public picPopFrColor As Color
    ''' <summary>
    ''' CommonRegistrySub replaces this whole array with the result of Split, so its length follows
    ''' the stored comma list, not the eight slots declared here.
    ''' </summary>
    Public pageOrder(7) As String

    Public FmPopup As FrmPopup
    ''' <summary>
    ''' Assigning Nothing to a Date gives Date.MinValue.
    ''' </summary>
    Public FavDate As Date = Nothing
    Public PopZoomHi As Single
    Public FmFavorite As frmFavorite
    Public FavZoomHi As Single
    Public RtfBuffer(7) As RichTextBox

    Public curTabSu As Integer
    Public curTabIdx As Integer

    Public Tab2PageSu As Integer

    Public VideoKensu As Integer
    Public VideoInfoFolderPath As String
    Public videoXmlFile As String
    Public xmlVideoDoc As System.Xml.XmlDocument
    Public xmlVideoRoot, xmlVideoNode As System.Xml.XmlElement
    Public videoBaseNameArray() As String
    Public videoPathArray() As String
    Public imgFNameArray() As String
    Public videoTitleArray() As String
    Public videoCommentArray() As String
    Public DarkMode As Boolean
    ''' <summary>
    ''' Every GetSetting call reads under the same application name and returns its given default
    ''' when the key is absent.
    ''' </summary>
    Public Sub CommonRegistrySub()
        '■PATH取得
        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")

        'フォント
        fontName1 = GetSetting("TALNOREL_Diary.NP", "StartUp", "fontName1", "ＭＳ Ｐゴシック")
        fontSize1 = GetSetting("TALNOREL_Diary.NP", "StartUp", "fontSize1", "10")

        tabName(0) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName0", "2")
        tabName(1) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName1", "3")
        tabName(2) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName2", "4")
        tabName(3) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName3", "5")
        tabName(4) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName4", "6")
        tabName(5) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName5", "7")
        tabName(6) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName6", "8")

        ' GetSetting returns a string, and the assignment converts it to Integer, so a non-numeric
        ' stored value throws. The default 1 comes back as "1".
        Tab2PageSu = GetSetting("TALNOREL_Diary.NP", "StartUp", "tab2PageSu", 1)

        ' With the default, this gives eight entries, "1" to "8".
        pageOrder = GetSetting("TALNOREL_Diary.NP", "StartUp", "pageOrder", "1,2,3,4,5,6,7,8").Split(",")

        '■表示色
        picPopFrColor = ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "picture", "picPopFrColor", 16777215)))
        MainBgColor = ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888")))

        ' TALNOREL_Path is joined without a separator, so it must end with a backslash.
        VideoInfoFolderPath = TALNOREL_Path & "VideoInfoFolder\"
    End Sub
    ''' <summary>
    ''' This must run after CommonRegistrySub, because it reads TALNOREL_Path.
    ''' </summary>
    Public Sub PathSetSub()
        ImageFolder = TALNOREL_Path & "IMAGE\"
        ThumbsFolder = TALNOREL_Path & "IMAGE\Thumbs\"
        FileLinkFolder = TALNOREL_Path & "FileLinkFolder\"
        weatherFile = TALNOREL_Path & "Weather.dat"
        KionFile = TALNOREL_Path & "Kion.dat"

        '■スプラッシュ天気用関連
        ImportDataFolder = Application.StartupPath & "\ImportDataFolder"
        splWeatherImageFolder = ImportDataFolder & "\splWeatherImageFolder"
        splWeatherTextFile = splWeatherImageFolder & "\splWeatherTextFile.txt"
    End Sub
    Public Function DiaryDataCheck(ByRef para As String) As Boolean
        ' The separators are removed, and the first six characters name the month folder. For
        ' example, yyyy/MM/dd becomes TALNOREL_Path\yyyyMM\yyyyMMdd.rtf.
        Dim tempHizuke As String = para.Replace("/", "").Replace("-", "")
        Dim folderName As String = TALNOREL_Path & Left(tempHizuke, 6) & "\"
        rtfFile = folderName & tempHizuke & ".rtf"
        datFile = folderName & tempHizuke & ".dat"
        ' Either file is enough to count as existing data. Or does not short-circuit, so both
        ' existence checks run.
        If IO.File.Exists(rtfFile) Or IO.File.Exists(datFile) Then
            DiaryDataCheck = True
        Else
            DiaryDataCheck = False
        End If
    End Function
    ''' <summary>
    ''' Each style shows only an OK button with one icon, is modal to the application and is brought
    ''' to the foreground.
    ''' </summary>
    Public Enum mBoxStyle
        Exclamation = vbOKOnly Or vbExclamation Or vbApplicationModal Or vbMsgBoxSetForeground '感嘆符付き　2011/09/26 
        Information = vbOKOnly Or vbInformation Or vbApplicationModal Or vbMsgBoxSetForeground 'インフォメーション　2011/09/26 
        Critical = vbOKOnly Or vbCritical Or vbApplicationModal Or vbMsgBoxSetForeground '警告　2011/09/26 
    End Enum
    ''' <summary>
    ''' Selects all text, sets space-after to zero and clears the selection, then selects all again
    ''' to set normal line spacing. The two passes are separate because each EM_SETPARAFORMAT
    ''' applies only the attribute named in dwMask.
    ''' </summary>
    Public Sub dySpacingAndLineSpacingResetSub(ByRef RTBox As RichTextBox)
        Dim SndMsg As New SendMessageAPI

        '▼段落後間隔クリア（~/Paging/JaldaZa.NX/JaldaZaform1.vb_通常モード用フォントボタン押下時と同様）
        'User32.dll, SendMessageAPI, EM_SETSEL（全選択）
        SndMsg.SendMessageAPI(RTBox.Handle.ToInt32, &HB1, 0, -1)    ' EM_SETSEL 

        '▼段落後間隔クリア
        'User32.dll, SendMessageAPI, EM_SETPARAFORMAT    (ヘッダファイル--コントロールメッセージ(PARAFORMAT) EM_SETPARAFORMAT   ,p61 ~ 62)
        SndMsg.ParaFormat.cbSize = Len(SndMsg.ParaFormat)                      ' 設定する値のサイズ設定
        SndMsg.ParaFormat.dwMask = &H80                                        ' マスク値設定(段落後間隔)
        SndMsg.ParaFormat.dySpaceAfter = 0                                     ' 段落後間隔設定
        SndMsg.SendMessageAPI(RTBox.Handle.ToInt32, &H447, 0)       ' EM_SETPARAFORMAT

        SndMsg.SendMessageAPI(RTBox.Handle.ToInt32, &HB1, -1, -1)   ' EM_SETSEL

        '▼行間通常化（~/Paging/JaldaZa.NX/JaldaZaform1.vb_通常モード用フォントボタン押下時と同様）
        'User32.dll, SendMessageAPI, EM_SETSEL（全選択）
        SndMsg.SendMessageAPI(RTBox.Handle.ToInt32, &HB1, 0, -1)    ' EM_SETSEL 

        '▼行間通常化
        'User32.dll, SendMessageAPI, EM_SETPARAFORMAT    (ヘッダファイル--コントロールメッセージ(PARAFORMAT) EM_SETPARAFORMAT   ,p61 ~ 62)
        SndMsg.ParaFormat.cbSize = Len(SndMsg.ParaFormat)                      ' 設定する値のサイズ設定
        SndMsg.ParaFormat.dwMask = &H100                                       ' マスク値設定(行間)
        ' Rule 5 makes dyLineSpacing count in twentieths of a line, so 20 gives single spacing.
        SndMsg.ParaFormat.bLineSpacingRule = 5                                 ' 行間設定(小数)
        SndMsg.ParaFormat.dyLineSpacing = 20                                   ' 行間設定
        SndMsg.SendMessageAPI(RTBox.Handle.ToInt32, &H447, 0)       ' EM_SETPARAFORMAT

        SndMsg.SendMessageAPI(RTBox.Handle.ToInt32, &HB1, -1, -1)   ' EM_SETSEL
    End Sub
    Public Sub splWeatherTextGetSub()
        ' Clearing first means that slots missing from the file read as Nothing instead of keeping
        ' earlier text.
        Array.Clear(splWeatherText, 0, splWeatherText.Length)
        If IO.File.Exists(splWeatherTextFile) Then
            ' The file is read as Shift_JIS. Each line is an index, a tab and text. For example,
            ' "3<TAB>Cloudy" stores "Cloudy" in slot 3.
            Dim tempArray() As String = System.IO.File.ReadAllLines(splWeatherTextFile, System.Text.Encoding.GetEncoding("shift_jis"))
            For ii As Integer = 0 To tempArray.GetUpperBound(0)
                Dim wArray() As String = tempArray(ii).Split(vbTab)
                ' Indices above 29 are skipped. A line without a tab, or with a non-numeric or
                ' negative index, throws instead.
                If CInt(wArray(0)) <= splWeatherText.GetUpperBound(0) Then
                    splWeatherText(CInt(wArray(0))) = wArray(1).Trim
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Each IIf adds a line break only when text already exists, so the message has no leading
    ''' blank line and holds up to four lines.
    ''' </summary>
    Public Sub WeatherToolTipSub(Hizuke As Date, Obj As Object, pnt As Point, ByRef Tooltip As ToolTip)
        Dim Weather As New Weather(weatherFile, splWeatherImageFolder)
        Weather.weatherDataRead(Hizuke)
        Dim tempTenkouIdx As Integer = Weather.WeatherMarkIdxPro
        Dim Kion As New KionInfo(KionFile)
        Kion.KionDataRead(Hizuke)
        Dim tempKionL As String = Kion.KionLStrLink
        Dim tempKionH As String = Kion.KionHStrLink
        Dim tempComment As String = Kion.CommentLink
        Dim tempMsg As String = ""
        ' The weather mark index counts from 1, so 1 reads splWeatherText(0). Zero or less means
        ' no weather is recorded.
        If tempTenkouIdx > 0 Then
            tempMsg = IIf(tempMsg = "", "", tempMsg & vbCrLf) & "○空模様：" & splWeatherText(tempTenkouIdx - 1)
        End If
        If tempKionL <> "" Then
            tempMsg = IIf(tempMsg = "", "", tempMsg & vbCrLf) & "○最低気温：" & tempKionL & "℃"
        End If
        If tempKionH <> "" Then
            tempMsg = IIf(tempMsg = "", "", tempMsg & vbCrLf) & "○最高気温：" & tempKionH & "℃"
        End If
        If tempComment <> "" Then
            tempMsg = IIf(tempMsg = "", "", tempMsg & vbCrLf) & "○コメント：" & tempComment
        End If
        If tempMsg <> "" Then
            Tooltip.IsBalloon = True
            Tooltip.ToolTipIcon = ToolTipIcon.Info
            Tooltip.ToolTipTitle = Hizuke.ToString("yyyy/M/d")
            ' The trailing line of 60 spaces sets a minimum balloon width. The balloon stays up
            ' for 10000 ms.
            Tooltip.Show(tempMsg & vbCrLf & Space(60), Obj, pnt, 10000)
        End If
    End Sub

    '■PictureのPhotoPanel内で操作
    Public Sub PhotoPanelInitSub(ByRef Pnl As Panel, ByRef Hankei As Integer)
        ' Clips the panel to a rounded outline of four corner arcs, joined by straight edges when
        ' the figure is closed. For a 200x100 panel with Hankei 20, the arcs sit in (0,0,20,20),
        ' (180,0,20,20), (176,76,24,24) and (0,80,24,20).
        Dim gp As New System.Drawing.Drawing2D.GraphicsPath()
        gp.StartFigure()
        gp.AddArc(New Rectangle(0, 0, Hankei, Hankei), 180, 90)
        gp.AddArc(New Rectangle(Pnl.Width - Hankei, 0, Hankei, Hankei), -90, 90)
        gp.AddArc(New Rectangle(Pnl.Width - Hankei - 4, Pnl.Height - Hankei - 4, Hankei + 4, Hankei + 4), 0, 90)
        gp.AddArc(New Rectangle(0, Pnl.Height - Hankei, Hankei + 4, Hankei), 90, 90)
        gp.CloseFigure()
        Dim rg As New Region(gp)
        ' The panel keeps this Region for its clipping, so rg is not disposed here.
        Pnl.Region = rg
        ' Not disposed: Mono paints with the Region object the control was given.
        gp.Dispose()
    End Sub
    ''' <summary>
    ''' Draws only the four corner arcs in BaseMiddleColor, close to the clip arcs from
    ''' PhotoPanelInitSub. The top-left arc is drawn 4 px smaller than its clip arc.
    ''' </summary>
    Public Sub PhotoPanelPaintSub(ByRef Pnl As Panel, ByRef Hankei As Integer, ByRef e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim myPen As New Drawing.Pen(BaseMiddleColor, 1)
        g.DrawArc(myPen, New Rectangle(0, 0, Hankei - 4, Hankei - 4), 180, 90)
        g.DrawArc(myPen, New Rectangle(Pnl.Width - Hankei, 0, Hankei, Hankei), -90, 90)
        g.DrawArc(myPen, New Rectangle(Pnl.Width - Hankei - 2, Pnl.Height - Hankei - 2, Hankei, Hankei), 0, 90)
        g.DrawArc(myPen, New Rectangle(0, Pnl.Height - Hankei, Hankei + 4, Hankei), 90, 90)
        myPen.Dispose()
        ' e.Graphics is not disposed here: Mono paints on with it after the handler.
    End Sub
    Public Sub PopupHoverSub(ByRef sender As PictureBox, Datew As Date, ByRef Pnl As Panel, ByRef PicBox As PictureBox, ByRef Lbl1 As Label, ByRef Lbl2 As Label, ByRef Lbl3 As Label)
        ' Tag holds the file name and the caption, separated by Chr(8).
        Dim tempArr() As String = Split(sender.Tag, Chr(8))
        ' Forcing exactly two elements lets tempArr(1) be read even when the Tag has no separator.
        ' Any extra parts are dropped.
        ReDim Preserve tempArr(1)
        Lbl1.Text = tempArr(0)
        Lbl1.ForeColor = picPopFrColor
        Dim tempImage As Image = Nothing
        Try
            Dim cSubFolder As String = Datew.ToString("yyyyMMdd")
            ' Photos are stored under ImageFolder, in a subfolder named for the date as yyyyMMdd.
            Dim tempPath As String = ImageFolder & cSubFolder & "\" & tempArr(0)
            ' Reading the bytes into memory first means the image does not hold the file open.
            Dim stpic As New MemoryStream(File.ReadAllBytes(tempPath))
            tempImage = Image.FromStream(stpic, True, True)
        Catch ex As Exception
            ' Any read or decode failure falls back to the loadFail resource, so the Exif and
            ' sizing steps below always have an image.
            tempImage = My.Resources.loadFail
        End Try

        Dim Exif As New ExifInfo
        Exif.GetExifInfo(tempImage, "")
        Dim DateTimeOriginal As String = Exif.DateTimeOriginal
        Dim CameraType As String = Exif.CameraType
        Dim Exposure As String = Exif.Exposure
        Dim FNumber As String = Exif.FNumber
        Dim ISOSpeedRate As String = Exif.ISOSpeedRate
        Dim ExposureBias As String = Exif.ExposureBias

        Dim PhotoSizeFit As New PhotoSizeFit

        Dim MsgFlg As Boolean
        ' If any Exif field is present, the fit height also subtracts Lbl3's height. Otherwise an
        ' 8 px margin takes its place.
        If DateTimeOriginal <> "" Or CameraType <> "" Or Exposure <> "" Or FNumber <> "" Or ISOSpeedRate <> "" Or ExposureBias <> "" Then
            PhotoSizeFit.PhotoSizeFit(tempImage, PicBox, Pnl.Width - 20, Pnl.Height - Lbl1.Height - Lbl2.Height - Lbl3.Height - 4)
            PicBox.Location = New System.Drawing.Point(CInt((Pnl.Width - PicBox.Width) / 2), CInt((Pnl.Height - Lbl3.Height - PicBox.Height) / 2))
            MsgFlg = True
            Lbl3.Visible = True
            Lbl3.ForeColor = picPopFrColor
            If DateTimeOriginal <> "" Then
                ' Drops the last three characters (the ":ss" seconds). Mid then overwrites 1-based
                ' positions 5 and 8, so "YYYY:MM:DD hh:mm:ss" becomes "YYYY/MM/DD hh:mm".
                Dim tempDT As String = DateTimeOriginal.Substring(0, DateTimeOriginal.Length - 3)
                Mid(tempDT, 5, 1) = "/"
                Mid(tempDT, 8, 1) = "/"
                Lbl3.Text = "撮影日時：" & tempDT
            End If
            If CameraType <> "" Then
                Lbl3.Text = Lbl3.Text & "　カメラ：" & CameraType
            End If
            If Exposure <> "" Then
                Lbl3.Text = Lbl3.Text & vbCrLf & "露出：" & Exposure
            End If
            If FNumber <> "" Then
                Lbl3.Text = Lbl3.Text & "　F値：" & FNumber
            End If
            If ISOSpeedRate <> "" Then
                Lbl3.Text = Lbl3.Text & "　ISO感度：" & ISOSpeedRate
            End If
            If ExposureBias <> "" Then
                ' An exposure bias of "0" is shown as "無し" (none).
                Lbl3.Text = Lbl3.Text & "　露出補正：" & IIf(ExposureBias = "0", "無し", ExposureBias)
            End If
        Else
            PhotoSizeFit.PhotoSizeFit(tempImage, PicBox, Pnl.Width - 20, Pnl.Height - Lbl1.Height - Lbl2.Height - 8 - 4)
            PicBox.Location = New System.Drawing.Point(CInt((Pnl.Width - PicBox.Width) / 2), CInt((Pnl.Height - 8 - PicBox.Height) / 2))
            MsgFlg = False
            Lbl3.Visible = False
        End If
        PicBox.Image = tempImage

        ' When the Exif label is shown, the caption sits directly above it. Otherwise the caption
        ' sits 4 px above the panel's bottom.
        If MsgFlg Then
            Lbl2.Top = Lbl3.Top - Lbl2.Height
        Else
            Lbl2.Top = Pnl.Height - Lbl2.Height - 4
        End If
        ' Tabs in the caption become single spaces.
        Lbl2.Text = Replace(tempArr(1), vbTab, Space(1))
        Lbl2.ForeColor = picPopFrColor
    End Sub
    ''' <summary>
    ''' Draws silver lines at the top of each text line. After the last line, the first extra step
    ''' uses that line's own height, and later steps use tempLineHi until dy passes the client
    ''' height.
    ''' </summary>
    Public Sub GridDrawEngineSub(ByRef RTBox As RichTextBox, fontName As String, fontSize As Single, dashStyle As Integer, margin As Integer, ZoomHi As Integer)
        Dim tempLineHi As Integer = GetLineHeightFunction(fontName, fontSize, ZoomHi)    '1行分の高さを取得
        Dim g As Graphics = RTBox.CreateGraphics()
        Dim p As New Pen(Color.Silver, 1)
        ' The Integer converts implicitly to the DashStyle enum.
        p.DashStyle = dashStyle
        Dim ii1 As Integer = 0
        Dim dy As Integer = 0
        Dim idx As Integer = -1
        Do While dy < RTBox.ClientSize.Height
            idx += 1
            Dim iIdx As Integer = RTBox.GetFirstCharIndexFromLine(idx)
            ' A negative result means idx is past the last line. ii1 then moves from a one-time
            ' last-line measurement (state 0) to fixed steps (state 1).
            If iIdx >= 0 Then
                dy = RTBox.GetPositionFromCharIndex(iIdx).Y - 2
            Else
                Select Case ii1
                    Case 0
                        ii1 = 1
                        ' If the box has no lines, state 0 adds nothing, and the next pass adds
                        ' tempLineHi.
                        If RTBox.Lines.Length > 0 Then
                            Using tempRtf As New RichTextBox
                                tempRtf.Size = RTBox.Size
                                tempRtf.Rtf = RTBox.Rtf
                                ' Finds the index where the line holding the end of the text
                                ' begins, which is the start of the last line.
                                Dim tempN As Integer = tempRtf.GetFirstCharIndexFromLine(tempRtf.GetLineFromCharIndex(tempRtf.TextLength))
                                ' A non-empty last line is measured in its own formatting. An
                                ' empty one, after a trailing newline, uses tempLineHi.
                                If tempN < tempRtf.TextLength Then
                                    tempRtf.Select(tempN, tempRtf.TextLength - tempN)
                                    Using tempRtf2 As New RichTextBox
                                        tempRtf2.CreateControl()     ' Windows makes the handle when a position is asked for; Mono answers 0 without one.
                                        tempRtf2.Size = tempRtf.Size
                                        tempRtf2.Rtf = tempRtf.SelectedRtf
                                        tempRtf2.AppendText(vbCrLf)
                                        Dim i As Integer = tempRtf2.GetFirstCharIndexFromLine(1)
                                        dy += tempRtf2.GetPositionFromCharIndex(i).Y - 2
                                    End Using
                                Else
                                    dy += tempLineHi
                                End If
                            End Using
                        End If
                    Case 1
                        dy += tempLineHi
                End Select
            End If
            ' Lines at or above the top edge, such as a first line scrolled partly out of view,
            ' are not drawn.
            If dy > 0 Then
                g.DrawLine(p, margin, dy, RTBox.ClientSize.Width - margin, dy)
            End If
        Loop
        g.Dispose()
        p.Dispose()
    End Sub
    Public Function GetLineHeightFunction(fontName As String, fontSize As Single, ZoomHi As Integer) As Integer
        Using tempRtf As New RichTextBox
            tempRtf.CreateControl()     ' Windows makes the handle when a position is asked for; Mono answers 0 without one.
            tempRtf.BorderStyle = BorderStyle.None
            tempRtf.Font = New Font(fontName, fontSize)
            tempRtf.Text = "1" & vbLf & "2" & vbLf & "3"
            ' ZoomHi counts in tenths: 10 gives "1.0" and 15 gives "1.5". The string converts
            ' implicitly to the Single that ZoomFactor takes.
            tempRtf.ZoomFactor = (ZoomHi * 0.1).ToString("0.0")
            Dim i As Integer = tempRtf.GetFirstCharIndexFromLine(1)
            Dim firstpos As Point = tempRtf.GetPositionFromCharIndex(i)
            Return firstpos.Y
        End Using
    End Function
End Module
End Namespace
