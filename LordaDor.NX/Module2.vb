' Fills the per-date diary view of a Windows Forms window. The title row gets the date coloured by
' weekday, a weather image, temperatures and a message. The topic and body rich-text boxes are
' filled from the stored diary, and the photo strip, the three link rows and a video indicator are
' set for that date. Shared module state ties these steps together: ControlArrayDefineSub creates
' the RichTextBox objects in RtfBuffer that the diary split later fills, and sizes the photo box
' array that PhotoHensyuSub walks. A video context menu is built on demand from a per-date XML
' file, loaded into a shared DOM and copied into parallel arrays, and a last helper clips a form
' to rounded corners.
Imports System.Drawing
Imports System.Windows.Forms
Imports LorraRia
Imports TRZR_LinkFile.NX
Imports System.Drawing.Drawing2D
Imports System.Xml
Namespace LordaDor.NX


Module Module2
    ''' <summary>
    ''' Outcome of the last body copy: 0 when it matched on the first try or there was no diary, 1
    ''' when it matched only after retries, 2 when the lengths still differed after ten tries. It
    ''' selects the message shown at the end of TopicsAndHonbunEditSub.
    ''' </summary>
    Private HonbunAbortFlag As Integer
    ''' <summary>
    ''' Number of copy attempts made for the current body page; the label reports it when it is
    ''' above one.
    ''' </summary>
    Private HonbunAbortCtr As Integer

    ''' <summary>
    '''  予約後に必要な各種動的定義を行うルーチン
    ''' </summary>
    '''<param name = "Lbl0"></param>
    '''<param name = "Lbl1"></param>
    '''<param name = "Lbl2"></param>
    '''<remarks></remarks>
    Public Sub ControlArrayDefineSub(ByRef Lbl0 As LinkLabel, _
                                     ByRef Lbl1 As LinkLabel, _
                                     ByRef Lbl2 As LinkLabel, _
                                     ByRef Icon0 As PictureBox, _
                                     ByRef Icon1 As PictureBox, _
                                     ByRef Icon2 As PictureBox, _
                                     ByRef LinkLabel1() As LinkLabel, _
                                     ByRef LinkIcon1() As PictureBox, _
                                     ByRef PhotoPanel As Panel, _
                                     ByRef PicBox() As PictureBox, _
                                     ByRef TTip As ToolTip)
        Dim ii As Integer
        '　日記本文のコントロールバッファ生成
        For ii = 0 To UBound(RtfBuffer, 1)
            ' Every slot of RtfBuffer gets a new RichTextBox; DiarySplit later writes pages into
            ' these and the body display picks one by pageOrder(page) - 1.
            RtfBuffer(ii) = New RichTextBox
        Next ii
        '
        LinkLabel1(0) = Lbl0
        ' The designer labels and icons go into fixed slots 0 to 2 so the link code can loop over
        ' them by index.
        LinkLabel1(1) = Lbl1
        LinkLabel1(2) = Lbl2
        '
        LinkIcon1(0) = Icon0
        LinkIcon1(1) = Icon1
        LinkIcon1(2) = Icon2
        '
        '　貼付け写真表示領域
        ReDim PicBox(PicMaxKensu - 1)
        ' ReDim without Preserve makes a new array, so PicMaxKensu new boxes are created and added
        ' to the panel on each call.
        For ii = 0 To PicMaxKensu - 1
            PicBox(ii) = New PictureBox
            With PicBox(ii)
                ' The index is padded to three digits, e.g. index 7 gives PictureBox2_007.
                .Name = "PictureBox2_" & ii.ToString("000")
                .BorderStyle = BorderStyle.None
                .Size = New Size(PicBox2InitWidth, PicBox2InitHeight)
                ' StretchImage makes the picture fill whatever size PhotoSizeFit2 later gives the
                ' box.
                .SizeMode = PictureBoxSizeMode.StretchImage
                PhotoPanel.Controls.Add(PicBox(ii))
                ' Registered with empty text; PhotoHensyuSub sets the caption per photo.
                TTip.SetToolTip(PicBox(ii), "")
            End With
        Next ii
    End Sub

    ''' <summary>
    ''' 日記本文上部のタイトル行を編集するルーチン
    ''' </summary>
    ''' <param name="CmDate">タイトルの日付</param>
    ''' <remarks></remarks>
    Public Sub TitleEditSub(ByVal CmDate As Date, _
                            ByRef Lbl1 As Label, _
                            ByRef Lbl2 As Label, _
                            ByRef Lbl6 As Label, _
                            ByRef Lbl10 As Label, _
                            ByRef PicBox As PictureBox)
        Dim weatherInfo As Weather
        Dim kion As KionInfo
        Dim week As String

        Lbl1.Text = CmDate.ToString("yyyy/MM/dd")
        ' ddd yields the abbreviated day name of the current culture, wrapped in full-width
        ' parentheses and placed just right of the date label.
        Lbl2.Text = "（" & CmDate.ToString("ddd") & "）"
        Lbl2.Left = Lbl1.Right
        week = CmDate.ToString("ddd")
        ' The cases match the Japanese one-character names for Sunday and Saturday: Sunday is red
        ' (hot pink in dark mode) and Saturday blue (aqua). Any other day, or a culture that
        ' returns other names, falls to black or white.
        Select Case week
            Case "日"
                Lbl1.ForeColor = IIf(DarkMode, Color.HotPink, Color.Red)
            Case "土"
                Lbl1.ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
            Case Else
                Lbl1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
        End Select
        ' The day-name label always takes the same colour as the date.
        Lbl2.ForeColor = Lbl1.ForeColor

        '　天気画像を読み込み、指定されたＰｉｃｔｕｒｅＢｏｘコントロールに表示するルーチン
        weatherInfo = New Weather(weatherFile, _
                                  splWeatherImageFolder)
        ' The weather lookup key is the same yyyy/MM/dd text as the date label; the box is made
        ' visible even when the image it gets back is empty.
        Call weatherInfo.weatherDataRead(CmDate.ToString("yyyy/MM/dd"))
        PicBox.Image = weatherInfo.WeatherMarkPro
        PicBox.Visible = True      '20170331INS

        kion = New KionInfo(KionFile)
        Call kion.KionDataRead(CmDate.ToString("yyyy/MM/dd"))

        '　最低気温、最高気温の表示
        If Not kion.KionLStrLink = "" AndAlso _
            Not kion.KionHStrLink = "" Then
            ' The four branches cover each mix of empty and filled low/high strings. Low 3 and
            ' high 12 give 最低:3℃、最高:12℃, one empty value drops that part, and both empty clear the
            ' label.
            Lbl6.Text = "最低:" & kion.KionLStrLink & "℃、" & _
                        "最高:" & kion.KionHStrLink & "℃"

        ElseIf Not kion.KionLStrLink = "" AndAlso _
            kion.KionHStrLink = "" Then
            Lbl6.Text = "最低:" & kion.KionLStrLink & "℃"

        ElseIf kion.KionLStrLink = "" AndAlso _
            Not kion.KionHStrLink = "" Then
            Lbl6.Text = "最高:" & kion.KionHStrLink & "℃"

        Else
            Lbl6.Text = ""

        End If
        '　一言メッセージの表示
        Lbl10.Text = kion.CommentLink
    End Sub


    ''' <summary>
    ''' 日記本文下部の、写真、リンクの各データを読込表示し、クリック動作、ホバリング動作をアサインするルーチン
    ''' </summary>
    ''' <param name="CmDate">対象の日付</param>
    ''' <remarks></remarks>
    Public Function BottomEditFunction(ByVal CmDate As Date, _
                                  ByRef VideoBox As PictureBox, _
                                  ByRef PhotoPanel As Panel, _
                                  ByRef LinkLabel1() As LinkLabel, _
                                  ByRef LinkIcon1() As PictureBox, _
                                  ByRef PicBox() As PictureBox, _
                                  ByRef TTip As ToolTip, _
                                  ByRef mee As Form) As Boolean
        ' Returned to the caller; it reflects only the link file, not the photos or the video
        ' folder.
        Dim LinkFileExistFlag As Boolean
        Dim VideoPath As String

        '　貼付け写真
        PhotoHensyuSub(PicBox, CmDate, TTip)

        '　リンクファイル有無のチェック
        LinkFileExistFlag = CBool(IIf(System.IO.File.Exists(FileLinkFolder & CmDate.ToString("yyyyMMdd") & ".txt"), True, False))

        ' ■リンクファイル読込データ描画（最大３行表示）
        If LinkFileExistFlag Then
            ' The link file is the per-date yyyyMMdd.txt in FileLinkFolder.
            LinkDataHensyuSub(CmDate, TTip, LinkLabel1, LinkIcon1)
        Else
            ' Without a link file all three rows are blanked, so labels, icons and tooltips set
            ' for an earlier date do not stay on screen.
            For jj = 0 To 2
                LinkLabel1(jj).Text = ""
                LinkIcon1(jj).Image = Nothing
                TTip.SetToolTip(LinkLabel1(jj), "")
            Next jj
        End If

        '　動画ファイルの有無のチェック
        VideoPath = VideoInfoFolderPath & CmDate.ToString("yyyyMMdd")
        ' The video marker only checks that the per-date folder exists; its contents are read
        ' later, by ContextMenuStrip2CreateAndDispSub.
        If System.IO.Directory.Exists(VideoPath) Then
            VideoBox.Visible = True
        Else
            VideoBox.Visible = False
        End If

        Return LinkFileExistFlag
    End Function


    ''' <summary>
    ''' 日記本文の表題と本文を各々のコントロールへリッチテキスト形式で表示するフォーマット編集ルーチン
    ''' </summary>
    ''' <param name="CmDate">対象の日付</param>
    ''' <param name="CmdPage">対象のページ番号</param>
    ''' <param name="Pnl"></param>
    ''' <param name="GrpBox"></param>
    ''' <param name="Topics"></param>
    ''' <param name="Body"></param>
    ''' <param name="ZoomHi"></param>
    ''' <remarks></remarks>
    Public Sub TopicsAndHonbunEditSub(ByVal CmDate As Date, _
                                      ByVal CmdPage As Integer, _
                                      ByVal Pnl As Panel, _
                                      ByRef GrpBox As GroupBox, _
                                      ByRef Topics As RichTextBox, _
                                      ByRef Body As RichTextBox, _
                                      ByVal ZoomHi As Single, _
                                      ByRef Lbl As Object)
        Dim SetHinshu As Integer
        Dim dark As DarkMode
        Dim TpMaxHi As Integer
        ' Scratch box that receives the whole stored diary before it is split; the Finally block
        ' disposes it.
        Dim TempRich As New RichTextBox

        ' Zoom is reset before new content is loaded; the chosen zoom is applied again once the
        ' text is in place.
        Topics.ZoomFactor = 1
        Body.ZoomFactor = 1

        Try
            Topics.Text = ""

            ' When DiaryDataCheck fails, the Else branch clears the body and the tab names
            ' instead.
            If DiaryDataCheck(CmDate.ToString("yyyy/MM/dd")) Then
                '　ＤＢ上に日記データがあり、ファイルが存在する場合

                '　日記データを読み込みロードを実施
                Call (New DiaryReadWrite).diaryLoad(TempRich, rtfFile, datFile)

                '　日記データの分割を実施（Rbuffer（） ）
                Call (New DiaryReadWrite).DiarySplit(TempRich, _
                                                     RtfTopics, _
                                                     RtfBuffer, _
                                                     fontName1, _
                                                     fontSize1, _
                                                     curTabName, _
                                                     SetHinshu)
                ' The tab count is the larger of Tab2PageSu and the SetHinshu count returned by
                ' DiarySplit, e.g. 3 and 5 give 5.
                curTabSu = IIf(Tab2PageSu > SetHinshu, Tab2PageSu, SetHinshu)
                '　タイトルの表示
                dark = New DarkMode
                ' Dark mode is applied to the title source before its RTF is copied, so the
                ' colours travel with the copy.
                dark.DarkMode_RichTextBox_Sub_1(DarkMode, RtfTopics)
                '２）　読み込んだタイトル行をＰｉｃｔｕｒｅ２へコピー
                With RtfTopics
                    ' Select all, indent by 10, then collapse the selection, so the indent is
                    ' written into the RTF handed to Topics.
                    .SelectAll()
                    .SelectionIndent = 10
                    .SelectionLength = 0
                    Topics.Rtf = .Rtf
                    '　20210404INS
                    If .Text = "" Then
                        ' An empty title carries no font in its RTF, so the box is set to the
                        ' diary font directly.
                        Topics.Font = New Font(fontName1, fontSize1)
                    End If
                    '　以上20210404INS
                End With
                ' ZoomHi is in tenths: 12 becomes 1.2, rounded to one decimal as text and
                ' converted back to Single.
                Topics.ZoomFactor = (CSng(ZoomHi * 0.1).ToString("0.0"))

                '　コントロールの大きさを調整
                '２０２１０５１７　文字の大きさに応じて表題コントロール内の文字が収まった時、収まりの判定に失敗し、次行の７割程度が見えるという現象が起きていたので対策。
                TpMaxHi = CInt(TopicsHeightGet(Topics, fontName1, fontSize1, ZoomHi) * 0.8)

                ' TpMaxHi is 0.8 of the height TopicsHeightGet measures, e.g. 30 px becomes 24.
                ' The box sits 10 px in from each side of the group box, which is then made 16 px
                ' taller than the box.
                Topics.Location = New Point(10, 12)
                Topics.Size = New System.Drawing.Size(GrpBox.Width - 20, TpMaxHi)
                GrpBox.Height = Topics.Height + 16

                '　本文
                If Not RtfBuffer(pageOrder(CmdPage) - 1).Text.EndsWith(ControlChars.Lf) Then _
                    RtfBuffer(pageOrder(CmdPage) - 1).AppendText(Environment.NewLine)

                ' Counters are reset for each page shown.
                HonbunAbortFlag = 0
                HonbunAbortCtr = 0
                ' Each pass resets the indents to 0, reapplies dark mode, indents by 10 and copies
                ' the RTF. It repeats until Body holds as many characters as the source page, at
                ' most ten times.
                Do
                    RtfBuffer(pageOrder(CmdPage) - 1).SelectAll()
                    RtfBuffer(pageOrder(CmdPage) - 1).SelectionIndent = 0
                    RtfBuffer(pageOrder(CmdPage) - 1).SelectionRightIndent = 0

                    dark.DarkMode_RichTextBox_Sub_1(DarkMode, RtfBuffer(pageOrder(CmdPage) - 1))

                    '２）　指定されたＲＩＣＨＴＥＸＴＢｏｘコントロール（分割ページ）をＰｉｃｔｕｒｅ３へコピー
                    With RtfBuffer(pageOrder(CmdPage) - 1)
                        .SelectAll()
                        .SelectionIndent = 10
                        .SelectionLength = 0
                        Body.Rtf = .Rtf
                    End With
                    HonbunAbortCtr += 1
                Loop While HonbunAbortCtr < 10 AndAlso Body.TextLength <> RtfBuffer(pageOrder(CmdPage) - 1).TextLength
                ' If the lengths match on the third pass, the counter is 3, the flag 1 and the
                ' label says 3回の読み直しが発生しました。; a match on the first pass gives 0, and a mismatch
                ' gives 2.
                If Not Body.TextLength = RtfBuffer(pageOrder(CmdPage) - 1).TextLength Then
                    HonbunAbortFlag = 2 '読み込み失敗
                Else
                    If HonbunAbortCtr > 1 Then
                        HonbunAbortFlag = 1
                    Else
                        HonbunAbortFlag = 0
                    End If
                End If

            Else
                ' No diary for the date: no message, an empty body, no tab names and a single tab.
                HonbunAbortFlag = 0
                Body.Clear()
                Array.Clear(curTabName, 0, curTabName.Length)
                curTabSu = 1

            End If

            ' Flag 2 replaces the body with an error text; flag 0 leaves the label as it was.
            Select Case HonbunAbortFlag
                Case 1
                    Lbl.Text = HonbunAbortCtr.ToString & "回の読み直しが発生しました。"
                Case 2
                    Body.Text = "読み込み時に異常が発生しました。" & vbCrLf & vbCrLf & "このウィンドウを閉じて操作をやり直して下さい。"
            End Select

            ' The body zoom follows the same tenths rule as the title.
            Body.ZoomFactor = (CSng(ZoomHi * 0.1).ToString("0.0"))

            '２０１８０２０１改行や句読点を含む約物のサイズが異常に小さくなる現象を抑止する処理
            dySpacingAndLineSpacingResetSub(Body)
        Finally
            ' TempRich is disposed even when loading or splitting throws; with no Catch, the
            ' exception still reaches the caller.
            If TempRich IsNot Nothing Then
                TempRich.Dispose()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' 日記の表題直下に改行を入れてその行の高さを得る
    ''' </summary>
    ''' <remarks></remarks>
    Public Function TopicsHeightGet(ByRef RTBox As RichTextBox, ByVal fontName As String, ByVal fontSize As Single, ByVal ZoomHi As Single) As Integer
        Dim TopicsKaigyou As RichTextBox
        Dim RCont1 As Integer
        Dim TopicsPoint1 As Point
        Dim RCont2 As Integer
        Dim TopicsPoint2 As Point

        ' A scratch box is used so the visible title box is not changed by the measurement.
        TopicsKaigyou = New RichTextBox()
        TopicsKaigyou.CreateControl()     ' Windows makes the handle when a position is asked for; Mono answers 0 without one.

        ' With text, the title RTF is copied, ended with a line feed and followed by あ, so at
        ' least two lines exist. An empty title uses three one-character sample lines instead.
        If RTBox.TextLength > 0 Then
            TopicsKaigyou.Rtf = RTBox.Rtf
            If Not TopicsKaigyou.Text.EndsWith(vbLf) Then TopicsKaigyou.AppendText(vbLf)
            TopicsKaigyou.AppendText("あ")
        Else
            TopicsKaigyou.Text = "あ" & vbLf & "い" & vbLf & "う"
        End If

        ' Every character gets the diary font and the display zoom, so the measured spacing
        ' matches what is shown.
        TopicsKaigyou.SelectAll()
        TopicsKaigyou.SelectionFont = New Font(fontName, fontSize)
        TopicsKaigyou.ZoomFactor = (CSng(ZoomHi * 0.1).ToString("0.0"))
        RCont1 = TopicsKaigyou.GetFirstCharIndexFromLine(0)
        TopicsPoint1 = TopicsKaigyou.GetPositionFromCharIndex(RCont1)
        RCont2 = TopicsKaigyou.GetFirstCharIndexFromLine(1)
        TopicsPoint2 = TopicsKaigyou.GetPositionFromCharIndex(RCont2)
        TopicsKaigyou.Dispose()
        TopicsKaigyou = Nothing
        Return TopicsPoint2.Y - TopicsPoint1.Y
    End Function

    ''' <summary>
    ''' 写真貼付ルーチン
    ''' </summary>
    ''' <param name="Hizuke">対象の日付</param>
    ''' <remarks></remarks>
    Public Sub PhotoHensyuSub(ByRef PicBox() As PictureBox, ByVal Hizuke As Date, ByRef tTip As ToolTip)
        Dim ThumbsPath As String     '　サムネイルのパス名
        Dim ImagePath As String     '　オリジナル画像のパス名
        Dim ii As Integer

        '　各ピクチャーコントロールを非表示にし、ツールチップもクリアしておく。
        For ii = 0 To PicBox.GetUpperBound(0)
            PicBox(ii).Visible = False
            tTip.SetToolTip(PicBox(ii), "")
        Next ii
        picKensu = 0 '　未設定時は０枚とする。

        ImagePath = ImageFolder & Hizuke.ToString("yyyyMMdd") & "\"
        ThumbsPath = ThumbsFolder & Hizuke.ToString("yyyyMMdd") & "\"
        ' picKensu and picPath are filled by PicPathAndNameGetSub only when the image folder for
        ' the date exists; otherwise no photo is shown.
        If System.IO.Directory.Exists(ImagePath) Then
            Call (New PictureReadAndDisp2).PicPathAndNameGetSub(ImagePath, _
                                                            Hizuke.ToString("yyyyMMdd"), _
                                                            picKensu, _
                                                            picPath)
            '　表示エリアの写真枚数分繰り返し
            For ii = 0 To picKensu - 1

                Dim picComm As String = ""
                Dim picImage As Image = Nothing
                Dim img2FileName As String
                img2FileName = System.IO.Path.GetFileName(picPath(ii))


                Dim ThumbsFilePath As String = ThumbsPath & System.IO.Path.GetFileName(picPath(ii))
                ' A file of the same name in the thumbnail folder is preferred; otherwise the
                ' original image is decoded.
                If System.IO.File.Exists(ThumbsFilePath) Then
                    picImage = ThumbsImageGetSub(ThumbsFilePath)
                Else
                    picImage = ThumbsImageGetSub(picPath(ii))
                End If

                '　貼付け画像の画像ファイル名をもとにコメントを拾ってくる。
                Call (New PictureReadAndDisp2).PicCommentGetSub(img2FileName, picComm, ImagePath & Hizuke.ToString("yyyyMMdd") & ".txt")

                ' 読み込んだ写真を表示サイズに縮小する
                ' 画像ファイル名/0x08/キャプションコメント
                Dim resizePicture As New PhotoSizeFit()
                ' The image is scaled to fit the box, with PicBox2InitHeight as the height limit.
                Call resizePicture.PhotoSizeFit2(picImage, PicBox(ii), PicBox2InitHeight)

                ' Each box is placed right of the previous one, so they must be handled in index
                ' order.
                ThumbsPositioningSub(ii, PicBox)
                PicBox(ii).Image = picImage
                ' The Tag joins the file name and caption with character 8, e.g. a.jpg, Chr(8),
                ' then the caption text.
                PicBox(ii).Tag = img2FileName & Chr(&H8) & picComm
                PicBox(ii).Cursor = Cursors.Hand

                'ツールチップの操作
                Dim picCommBuf As String = ""
                If picComm <> "" Then
                    ' Tab characters in a caption become line breaks in the tooltip.
                    picCommBuf = picComm.Replace(Chr(&H9), vbCrLf)
                End If
                tTip.SetToolTip(PicBox(ii), picCommBuf)
                'ツールチップの操作ここまで
                PicBox(ii).Visible = True
            Next ii
        End If
    End Sub


    ''' <summary>
    ''' 写真貼付用小画像へのイメージの割付処理
    ''' </summary>
    ''' <param name="Pathw">サムネイルファイルのパス名</param>
    ''' <returns>サムネイルイメージ</returns>
    ''' <remarks></remarks>
    Private Function ThumbsImageGetSub(ByVal Pathw As String) As Image
        Dim FS As System.IO.MemoryStream
        Dim Img As Image = Nothing

        Try
            ' The whole file is read into memory first, so the file itself is closed at once. The
            ' stream is left open because an image decoded by GDI+ keeps reading from it.
            FS = New System.IO.MemoryStream(System.IO.File.ReadAllBytes(Pathw))
            Img = Image.FromStream(FS, True, True)
        Catch ex As Exception
            ' Any read or decode failure yields the loadFail resource, so the caller always gets
            ' an image.
            Img = My.Resources.loadFail
        End Try
        Return Img
    End Function

    ''' <summary>
    ''' 写真貼付処理
    ''' </summary>
    ''' <param name="ii">処理対象のピクチャーボックス配列のインデックス</param>
    ''' <remarks></remarks>
    Private Sub ThumbsPositioningSub(ByVal ii As Integer, ByRef PicBox() As PictureBox)
        ' Boxes run left to right with a 1 px gap and are centred vertically in the strip: strip
        ' height 100 and box height 60 give Top 20.
        If ii = 0 Then
            PicBox(0).Left = 0
        Else
            PicBox(ii).Left = PicBox(ii - 1).Right + 1
        End If
        PicBox(ii).Top = CInt((PicBox2InitHeight - PicBox(ii).Height) / 2)
    End Sub


#Region "videoスタートページ関連"      '*********************************************************************

    ''' <summary>
    ''' videoスタートページ内部のクリック操作があった際にその内容へ応じ処理を行う為のＤｏｍオブジェクト生成プロシージャ
    ''' </summary>
    ''' <returns>処理結果（True:正常終了、False:異常終了）</returns>
    ''' <remarks></remarks>
    Private Function VideoDomCreatefunction() As Boolean
        Dim reader As System.IO.StreamReader
        ' With no resolver, external DTDs and entities named in the file are not fetched.
        xmlVideoDoc = New XmlDocument
        xmlVideoDoc.XmlResolver = Nothing
        Try
            ' The video XML is read as Shift_JIS.
            reader = New System.IO.StreamReader(videoXmlFile, _
                                                System.Text.Encoding.GetEncoding("SHIFT_JIS"))
            Using reader
                xmlVideoDoc.Load(reader)
            End Using
        Catch ex As Exception
            ' On failure the error is shown and False is returned, so the caller builds no menu.
            MsgBox("動画用XMLデータが壊れているようです。" & vbCrLf & vbCrLf & _
                   ex.ToString, _
                   MsgBoxStyle.Critical Or _
                   MsgBoxStyle.MsgBoxSetForeground, _
                   "徒然Diary.NX")
            Return False
        End Try
        xmlVideoRoot = xmlVideoDoc.DocumentElement
        Return True
    End Function
    ''' <summary>
    ''' videoスタートページ内部のクリック操作があった際にその内容へ応じ処理を行う為のＤｏｍオブジェクトから値を取り出すプロシージャ
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function videoXmlReadFunction() As Integer
        ' Starting at -1 makes the return value the element count; with no VideoData elements it
        ' returns 0 and the arrays stay unchanged.
        Dim xmlC As Integer = -1
        For Each nodeRecord As XmlElement In xmlVideoRoot.SelectNodes("VideoData")
            If nodeRecord IsNot Nothing Then
                xmlC += 1
                ' All five parallel arrays grow together, so one index always names the same entry
                ' in each.
                ReDim Preserve videoBaseNameArray(xmlC), _
                               videoPathArray(xmlC), _
                               imgFNameArray(xmlC), _
                               videoTitleArray(xmlC), _
                               videoCommentArray(xmlC)
                videoBaseNameArray(xmlC) = nodeRecord.GetAttribute("name").ToString
                ' Children are matched by element name; unknown names are ignored, and a missing
                ' one leaves that slot Nothing.
                For Each nodeItem As XmlElement In nodeRecord.ChildNodes
                    Select Case nodeItem.Name
                        Case "VideoPath"
                            videoPathArray(xmlC) = nodeItem.InnerText
                        Case "ImageFileName"
                            imgFNameArray(xmlC) = nodeItem.InnerText
                        Case "VideoTitle"
                            videoTitleArray(xmlC) = nodeItem.InnerText
                        Case "VideoComment"
                            videoCommentArray(xmlC) = nodeItem.InnerText
                    End Select
                Next
            End If
        Next
        Return xmlC + 1
    End Function

    Public Sub ContextMenuStrip2CreateAndDispSub(ByRef cmStrip As ContextMenuStrip, ByVal Hizuke As Date)
        Dim orgBmp As Bitmap
        Dim itemBitmap As Image
        Dim newItemMenu As ToolStripMenuItem = Nothing
        Dim drk As DarkMode
        Dim ff As Integer
        Dim VideoPath As String
        Dim VideoFld As String


        ' Folder and XML file are both named by the date as yyyyMMdd, the XML file sitting inside
        ' the folder.
        VideoFld = Hizuke.ToString("yyyyMMdd")
        VideoPath = VideoInfoFolderPath & VideoFld
        videoXmlFile = VideoPath & "\" & VideoFld & ".xml"           '　video用各種パス＆ファイル名設定
        '　xml用ファイル読込用オープン（videoスタートページ）

        If VideoDomCreatefunction() Then

            VideoKensu = videoXmlReadFunction()

            ' The strip is cleared and shown only when at least one entry was read; otherwise it
            ' is left as it was.
            If 0 < VideoKensu Then
                cmStrip.Items.Clear()
                For ff = 0 To VideoKensu - 1

                    Try
                        ' GDI+ opens the file itself, past MONO_IOMAP, so it gets the real separators.
                        orgBmp = New Bitmap((VideoPath & "\" & imgFNameArray(ff)).Replace("\", IO.Path.DirectorySeparatorChar))
                        ' The thumbnail is 60 px wide and keeps the aspect ratio, e.g. 1200x800
                        ' gives 60x40. Any failure leaves the item without an image.
                        itemBitmap = New Bitmap(orgBmp, 60, CInt(60 * (orgBmp.Height / orgBmp.Width)))
                    Catch ex As Exception
                        itemBitmap = Nothing
                    End Try

                    newItemMenu = New ToolStripMenuItem
                    newItemMenu.ImageScaling = ToolStripItemImageScaling.None
                    newItemMenu.Text = videoTitleArray(ff)
                    newItemMenu.Image = itemBitmap
                    ' The Tag carries the entry's VideoPath text.
                    newItemMenu.Tag = videoPathArray(ff)
                    cmStrip.Items.Add(newItemMenu)
                Next
                drk = New DarkMode
                drk.DarkMode_ContextMenuStrip_Sub(DarkMode, cmStrip, BaseMiddleColor2)
                ' The menu opens 30 px right of the cursor and is raised by its own height, so its
                ' bottom edge sits level with the cursor.
                cmStrip.Show(New Point(Cursor.Position.X + 30, Cursor.Position.Y - cmStrip.Height))
            End If

        End If
    End Sub
#End Region '     動画情報関連===========================================

#Region "リンクファイル情報表示関連"    '*********************************************************************
    ''' <summary>
    ''' リンクエリア領域の各コントロールに文字列、アイコン、ツールチップの設定を行うルーチン
    ''' </summary>
    ''' <param name="Hizuke">対象の日付</param>
    ''' <remarks></remarks>
    Private Sub LinkDataHensyuSub(ByVal Hizuke As Date, ByRef tTip As ToolTip, ByRef linklabel1() As LinkLabel, ByRef linkicon1() As PictureBox)

        '　文字列の読込処理
        Call (New clsFileLinkReadAndDisp).FileLinkReadAndDisp(Hizuke.ToString("yyyyMMdd"), linklabel1, linkicon1, tTip, FileLinkFolder)

        'アイコン画像の設定
        Call (New clsFileLinkIconSet).FileLinkIconSetSub(linklabel1, linkicon1)

    End Sub

#End Region 'リンクファイル表示関連============================================


    ''' <summary>
    '''     フォームの表示領域の角を丸くする
    ''' </summary>
    ''' <param name="Frm"></param>
    ''' <remarks></remarks>
    Public Sub CornerRoundSub(ByRef Frm As Windows.Forms.Form)
        ' AddArc takes a 20 px bounding square, so each corner curve has a 10 px radius.
        Dim RCorner As Integer = 20 '　角の丸まり具合を設定する半径
        With Frm
            Dim gPath As New GraphicsPath()
            gPath.StartFigure()
            ' The outline runs around the form with a corner arc at each corner; GraphicsPath
            ' joins each line to the next arc into one closed figure.
            gPath.AddArc(New Rectangle(0, 0, RCorner, RCorner), 180, 90)
            gPath.AddLine(.Width - RCorner, 0, RCorner, 0)
            gPath.AddArc(New Rectangle(.Width - RCorner, 0, RCorner, RCorner), 270, 90)
            gPath.AddLine(.Width, .Height - RCorner, .Width, RCorner)
            gPath.AddArc(New Rectangle(.Width - RCorner, .Height - RCorner, RCorner, RCorner), 0, 90)
            gPath.AddLine(RCorner, .Height, .Width - RCorner, .Height)
            gPath.AddArc(New Rectangle(0, .Height - RCorner, RCorner, RCorner), 90, 90)
            gPath.AddLine(0, .Height - RCorner, 0, RCorner)
            gPath.CloseFigure()
            ' The region clips both drawing and mouse hits to the outline; it is built from the
            ' form size at the time of the call.
            Frm.Region = New Region(gPath)
            gPath.Dispose()
        End With
    End Sub


End Module
End Namespace
