' Shared global state and helpers for a diary application: user settings read from the registry,
' folder and file paths derived from the data folder, shared RichTextBox buffers, parallel arrays
' of video records loaded from an XML file, and routines that show per-date indicators, weather
' tooltips, gradients and rounded form corners. CommonInitializeSub must run first, because it
' creates the buffers, calls registrySub and derives every path from TRZR_Path, which the other
' routines read. videoXmlInitializeFunction must succeed before videoXmlReadFunction, which walks
' the xmlVideoRoot it sets. splWeatherTextGetSub fills splWeatherText, which WeatherToolTipSub
' reads. DiaryDataCheck also sets rtfFile and datFile as a side effect.
Option Explicit On

Imports System.Windows.Forms.Form
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports LorraRia
Imports System.Text
Imports System.Xml
Namespace JaldaZa.NX

Module Module1
    '定数定義
    Public Enum mBoxStyle
        ''' <summary>
        ''' Each member combines MsgBox style flags and is passed as the Style argument of MsgBox.
        ''' vbMsgBoxSetForeground brings the box to the front. Critical omits vbOKOnly, but that
        ''' flag is zero, so it shows the same single button.
        ''' </summary>
        Critical = vbCritical Or vbMsgBoxSetForeground
        Information = vbOKOnly Or vbInformation Or vbMsgBoxSetForeground
        Exclamation = vbOKOnly Or vbExclamation Or vbMsgBoxSetForeground
        YesNo = vbYesNo Or vbQuestion Or vbMsgBoxSetForeground
    End Enum

    Public cmdToday As String           '今日or指定
    Public cmdTab As Short              '何のタブ呼出:[0]=リッチテキスト　[1]=スケジュール　[2]=写真　[3]=動画リンク　[4]=ファイルリンク　[5]=手帳リンク　[6]=ノートリンク
    Public cmdString As String          '親画面には戻らない
    ''' <summary>
    ''' Every derived path appends a name straight onto this value, so it needs its trailing
    ''' backslash. Without it, the folder name and the file name would run together.
    ''' </summary>
    Public TRZR_Path As String          '受取パス　※末尾\付き
    ''' <summary>
    ''' rtfFile and datFile are overwritten by each DiaryDataCheck call, so they describe the last
    ''' date checked.
    ''' </summary>
    Public rtfFile As String            'リッチテキスト出力先
    Public datFile As String            '出力先
    Public ImageFolder As String
    Public ThumbsFolder As String
    Public FileLinkFolder As String
    Public ImportDataFolder As String
    Public splWeatherImageFolder As String
    Public splWeatherTextFile As String
    Public linkBoardImageFolder As String
    Public weatherFile As String
    Public KionFile As String
    Public fmSearch As frmSearch
    Public fmMultiView As frmMultiview
    Public fmNoteView As frmNoteView
    Public fmExport As frmExport
    Public currDate As Date 'memoを開く時の初期値用
    Public picPopupIndex As Integer

    Public RtfTopics As New RichTextBox
    ''' <summary>
    ''' Eight slots, indexes 0 to 7. They stay Nothing until CommonInitializeSub creates them.
    ''' </summary>
    Public RtfBuffer(7) As RichTextBox
    Public RtfOriginal() As RichTextBox                     'ReadOnly Rtfの格納用（印刷比較用）
    Public RtfCurrent() As RichTextBox                      '　　　〃　　　　（保存比較用）
    ''' <summary>
    ''' Seven entries, filled by registrySub with the default strings "2" to "8" when nothing is
    ''' stored.
    ''' </summary>
    Public tabName(6) As String
    Public curTabName(6) As String
    ''' <summary>
    ''' registrySub replaces this array with the result of splitting the stored comma list, so its
    ''' length is the number of entries stored and not always eight. The default "1,2,3,4,5,6,7,8"
    ''' gives eight; a stored "3,1,2" gives three.
    ''' </summary>
    Public pageOrder(7) As String     '2/3にあった元々のタブ順序（変更結果は反映されない）

    Public fontName1 As String                              '登録フォント名
    Public fontSize1 As String                              '登録フォント名サイズ
    Public popupDate As String                              '送られて来る日付
    Public rokuyoFlag As Int16                              '六曜表示フラグ
    Public PicMaxKensu As Integer
    Public picFileName() As String
    Public picImage() As Image
    'ノートビュー用
    Public noteViewYobi As Int16                            '曜日表示フラグ
    Public noteViewCrLf As Int16                            'CrLfコードを表示　0=ステータスバー表示なし
    Public noteViewThumb As Integer
    'マルチビュー用
    Public multiViewCrLf As Integer                         'CrLfコードを表示
    Public multiViewRows As Integer                         'マルチビュー列数
    Public multiViewThumb As Integer
    'サイズ変更用
    Public tab2PageSu As Integer        'リッチテキストページ数・・なにこれ
    Public TabSu As Integer             'Tab数

    '色用
    Public MainBgColor As System.Drawing.Color      'メイン背景色
    ''' <summary>
    ''' These four shades are derived from MainBgColor in CommonInitializeSub. MainBgColor itself is
    ''' read by registrySub as a hexadecimal string that CInt converts; ColorTranslator.FromWin32
    ''' treats that value as a COLORREF, with red in the low byte and blue in the third byte.
    ''' </summary>
    Public BaseColor As System.Drawing.Color
    Public BaseMiddleColor As System.Drawing.Color
    Public BaseMiddleColor2 As System.Drawing.Color
    Public BaseLightColor As System.Drawing.Color

    '動画用
    Public VideoInfoFolderPath As String                    '動画用フォルダパス
    Public VideoKensu As Integer                            '動画用リンク件数
    Public videoXmlFile As String
    Public xmlVideoDoc As XmlDocument
    Public xmlVideoRoot, xmlVideoNode As XmlElement
    ''' <summary>
    ''' The five arrays run in parallel: index n in each belongs to the n-th VideoData element.
    ''' videoXmlReadFunction resizes all five together.
    ''' </summary>
    Public videoBaseNameArray() As String                   '動画用フォルダ名
    Public videoPathArray() As String                       '動画用リンク用
    Public imgFNameArray() As String
    Public videoTitleArray() As String
    Public videoCommentArray() As String
    '暗幕
    Public DarkMode As Boolean

    '天気スプラッシュ用
    Public splWeatherText(29) As String                     '最大29日


    ''' <summary>レジストリ読込サブルーチン（起動準備・オプション・リッチテキスト読込み）</summary>
    ''' <remarks></remarks>
    Sub registrySub()
        '/////////////////////////////////////////////////////
        TRZR_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "") 'リッチテキストのワークフォルダ
        ' GetSetting reads per-user values stored under the application name "TALNOREL_Diary.NP". The
        ' last argument is used when the value is absent.
        fontName1 = GetSetting("TALNOREL_Diary.NP", "StartUp", "fontName1", "ＭＳ Ｐゴシック")    'テンプレート
        fontSize1 = GetSetting("TALNOREL_Diary.NP", "StartUp", "fontSize1", "10")    '   〃
        ' Option Strict is off, so string and numeric registry values are converted implicitly to
        ' the target type. A stored value that is not numeric throws an InvalidCastException here.
        rokuyoFlag = GetSetting("TALNOREL_Diary.NP", "StartUp", "rokuyoFlag", "1")
        '///////////////////////////////////////////////////文字入力画面////////////////////////////////////////////////
        noteViewYobi = GetSetting("TALNOREL_Diary.NP", "NoteView", "noteViewYobi", 0)
        noteViewCrLf = GetSetting("TALNOREL_Diary.NP", "NoteView", "noteViewCrLf", 0)
        ' Registry key names are case-insensitive, so "noteView" reaches the same section as
        ' "NoteView" on the lines above.
        noteViewThumb = GetSetting("TALNOREL_Diary.NP", "noteView", "noteViewThumb", 0)
        '///////////////////////////////////////////////////MultiView///////////////////////////////////////////////////
        multiViewCrLf = GetSetting("TALNOREL_Diary.NP", "MultiView", "MultiViewCrlf", 0)
        multiViewRows = GetSetting("TALNOREL_Diary.NP", "MultiView", "MultiViewRows", 0)
        multiViewThumb = GetSetting("TALNOREL_Diary.NP", "MultiView", "MultiViewThumb", 0)

        'リックテキストを廃し、タブ数を増やせる様に　------->
        tabName(0) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName0", "2")
        tabName(1) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName1", "3")
        tabName(2) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName2", "4")
        tabName(3) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName3", "5")
        tabName(4) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName4", "6")
        tabName(5) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName5", "7")
        tabName(6) = GetSetting("TALNOREL_Diary.NP", "StartUp", "tabName6", "8")

        'リッチテキストページ数
        tab2PageSu = GetSetting("TALNOREL_Diary.NP", "StartUp", "tab2PageSu", 5)

        'タブオーダー
        pageOrder = GetSetting("TALNOREL_Diary.NP", "StartUp", "pageOrder", "1,2,3,4,5,6,7,8").Split(","c)

        '基本色
        MainBgColor = ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888")))
    End Sub

    ''' <summary>共通初期化用関数（DIARY.NX・BASE2.NX用）</summary>
    ''' <remarks></remarks>
    Sub CommonInitializeSub(ByRef frm As System.Windows.Forms.Form)
        ' Every call replaces all eight buffers with new empty controls, discarding any earlier
        ' contents.
        RtfBuffer(0) = New RichTextBox
        RtfBuffer(1) = New RichTextBox
        RtfBuffer(2) = New RichTextBox
        RtfBuffer(3) = New RichTextBox
        RtfBuffer(4) = New RichTextBox
        RtfBuffer(5) = New RichTextBox
        RtfBuffer(6) = New RichTextBox
        RtfBuffer(7) = New RichTextBox

        'レジストリ読込
        Call registrySub()
        ' Read after registrySub and used by ThumbsDisplaySub as the number of picture boxes to
        ' reset.
        PicMaxKensu = GetSetting("TALNOREL_Diary.NP", "Photo", "PicMaxKensu", 99)
        ' BaseColorComp needs the MainBgColor that registrySub has just loaded, so this must
        ' follow the registry read.
        Dim objColor As New BaseColorComp(MainBgColor, "render")
        BaseColor = objColor.BaseColorPro
        BaseMiddleColor = objColor.BaseMiddleColorPro
        BaseMiddleColor2 = objColor.BaseMiddleColor2Pro
        BaseLightColor = objColor.BaseLightColorPro
        ' If the registry holds no path, TRZR_Path is empty and these paths become relative to the
        ' current directory.
        FileLinkFolder = TRZR_Path & "FileLinkFolder\"
        weatherFile = TRZR_Path & "Weather.dat"
        KionFile = TRZR_Path & "Kion.dat"
        ' This folder sits under the executable's directory, not the data folder. It has no
        ' trailing separator, so the paths built from it add "\" themselves.
        ImportDataFolder = Application.StartupPath & "\ImportDataFolder"
        splWeatherImageFolder = ImportDataFolder & "\splWeatherImageFolder"
        splWeatherTextFile = splWeatherImageFolder & "\splWeatherTextFile.txt"
        linkBoardImageFolder = ImportDataFolder & "\linkBoardImageFolder"
        ImageFolder = TRZR_Path & "IMAGE\"
        ThumbsFolder = TRZR_Path & "IMAGE\Thumbs\"
        VideoInfoFolderPath = TRZR_Path & "VideoInfoFolder\"

    End Sub

    ''' <summary>データファイルが存在するか否かをチェック</summary>
    ''' <param name="para">チェック日付</param>
    ''' <remarks></remarks>
    Public Function DiaryDataCheck(ByRef para As String) As Boolean
        '----------------------------------------------------------------------
        '戻り値は[True=ファイル有り][False=ファイル無し]となる
        '----------------------------------------------------------------------

        Dim wkTarget As String = para.Replace("/", "").Replace("-", "")
        ' Both "/" and "-" are stripped, so a "yyyy/MM/dd" date becomes "yyyyMMdd". The data sits
        ' in the month folder named by its first six characters, "yyyyMM".
        Dim wkPath As String = TRZR_Path & Microsoft.VisualBasic.Left(wkTarget, 6) & "\"

        '//////////////////////////////////リッチテキスト確認/////////////////////////////////////
        rtfFile = wkPath & wkTarget & ".rtf"
        datFile = wkPath & wkTarget & ".dat"

        ' Either file is enough to count as existing data. Or is not short-circuiting, so both
        ' checks always run.
        If System.IO.File.Exists(rtfFile) = True Or System.IO.File.Exists(datFile) = True Then
            DiaryDataCheck = True
        Else
            DiaryDataCheck = False
        End If
    End Function

    ''' <summary>サムネイル表示用サブルーチン</summary>
    ''' <param name="Datew">対象日付</param>
    ''' <param name="PicBase">基本パネル</param>
    ''' <param name="Index">画像表示開始位置</param>
    ''' <param name="PicBox">基本画像コントロール名</param>
    ''' <param name="Thumbs">サムネイル表示フラグ（0=マスク画像）</param>
    ''' <remarks></remarks>
    Sub ThumbsDisplaySub(Datew As String,
                         ByRef PicBase As System.Windows.Forms.Panel,
                         Index As Integer,
                         ByRef PicBox() As PictureBox,
                         ByRef ToolTip As ToolTip,
                         Thumbs As Integer)
        Dim wkPath As String
        Dim wkStrName() As String = Nothing
        Dim i, k, idx As Integer
        Dim s2 As String
        ' All PicMaxKensu boxes from Index onward are hidden and cleared, so PicBox must hold at
        ' least Index + PicMaxKensu elements.
        For i = 0 To (PicMaxKensu) - 1         '並びをクリア
            idx = Index + i
            PicBox(idx).Cursor = Cursors.Default
            PicBox(idx).Visible = False
            ToolTip.SetToolTip(PicBox(idx), "")
        Next
        ' Pictures for a date are kept in a subfolder of ImageFolder named by the date without
        ' separators.
        wkPath = ImageFolder & Datew.Replace("/", "").Replace("-", "") & "\"
        If Directory.Exists(wkPath) Then
            ' wkStrName receives the full paths of the pictures. They are opened directly and
            ' reduced to file names below.
            Dim PathAndFNmList As New PictureReadAndDisp2
            PathAndFNmList.PicPathAndNameGetSub(wkPath, Datew, Nothing, wkStrName)

            ' The panel is only made visible here. When the folder is missing, nothing in this
            ' routine hides it.
            PicBase.Visible = True
            ' Picture k goes to box Index + k, so the boxes fill in the order the names were
            ' returned.
            For k = 0 To wkStrName.GetUpperBound(0)
                idx = Index + k
                Try
                    ' A flag of 0 shows the mask image without opening the file at all.
                    If Thumbs = 0 Then
                        PicBox(idx).Image = My.Resources.photoMask
                    Else
                        ' The Using blocks dispose of the stream and the source image. The 16x16
                        ' thumbnail is a new image that stays on the box.
                        Using fs As FileStream = File.OpenRead(wkStrName(k))
                            Using img As Image = Image.FromStream(fs, True, False)
                                ' サムネイルを生成する
                                PicBox(idx).Image = img.GetThumbnailImage(16, 16, Nothing,
                                           System.IntPtr.Zero)
                            End Using
                        End Using
                    End If
                Catch ex As Exception
                    ' Any failure while reading a picture shows the failure image. The box is
                    ' still made visible and clickable.
                    PicBox(idx).Image = My.Resources.loadFail2
                End Try
                PicBox(idx).Visible = True
                PicBox(idx).Cursor = Cursors.Hand
                ' Tag starts as the bare file name and may get a comment appended below.
                PicBox(idx).Tag = Path.GetFileName(wkStrName(k))     '表示された順番番号をTagにファイル名を設定
                ToolTip.SetToolTip(PicBox(idx), wkStrName(k))

                ' A buffer of 2048 null characters for the Win32 profile call. The call returns
                ' the number of characters copied, so zero means no comment was found for this
                ' file.
                s2 = New String(vbNullChar, 2048)
                If GetPrivateProfileString("記念写真コメント",
                               Path.GetFileName(wkStrName(k)),
                               "",
                               s2,
                               Len(s2),
                               wkPath & Replace(Datew, "/", "", , , CompareMethod.Binary) & ".txt") <> 0 Then
                    ' The text is cut at the first null character. For a file "a.jpg" with comment
                    ' "x", Tag becomes "a.jpg/x". The comments are read from the section 記念写真コメント
                    ' of a .txt file named after the date, inside the date folder.
                    PicBox(idx).Tag = PicBox(idx).Tag & "/" & Microsoft.VisualBasic.Left(s2, InStr(s2, vbNullChar) - 1)
                End If
            Next

            Return
        End If
    End Sub

    ''' <summary>ファイルリンクの存在するか否かの判断</summary>
    ''' <param name="Datew">対象日付</param>
    ''' <param name="Index">画像表示開始位置</param>
    ''' <param name="PicBox">基本画像コントロール名</param>
    ''' <remarks></remarks>
    Sub FileLinkDisplaySub(Datew As String,
                           Index As Integer,
                           ByRef PicBox() As PictureBox)
        ' A file link exists for a date when FileLinkFolder holds a text file named yyyyMMdd.txt.
        ' Only the single box at Index is changed.
        If System.IO.File.Exists(FileLinkFolder & Datew.Replace("/", "").Replace("-", "") & ".txt") Then
            PicBox(Index).Image = My.Resources.RecTangle1
            PicBox(Index).Cursor = Cursors.Hand
            PicBox(Index).Visible = True
        Else
            PicBox(Index).Visible = False
        End If
    End Sub

    ''' <summary>動画リンクの存在するか否かの判断</summary>
    ''' <param name="Datew">対象日付</param>
    ''' <param name="Index">画像表示開始位置</param>
    ''' <param name="PicBox">基本画像コントロール名</param>
    ''' <remarks></remarks>
    Sub VideoLinkDisplaySub(Datew As String,
                            Index As Integer,
                            ByRef PicBox() As PictureBox)
        ' Visibility simply mirrors whether the date's folder exists. No image is assigned here,
        ' so the box must already carry one.
        Dim wkVideoInfoFolder As String = VideoInfoFolderPath & Datew.Replace("/", "").Replace("-", "")
        PicBox(Index).Visible = Directory.Exists(wkVideoInfoFolder)
    End Sub

    ''' <summary>読み取り属性一括解除サブルーチン</summary>
    ''' <param name="dir">基本フォルダ[TRZR_Path]</param>
    ''' <remarks></remarks>
    Sub ReadOnlyAttrResetSub(ByVal dir As String)
        '  dir で指定されているフォルダに含まれるフォルダ
        Dim s As String
        ' The folder itself is reset first, then each subfolder recursively, then its files.
        ' FileAttributes.Normal clears all other attributes as well, such as hidden or archive,
        ' not only read-only. Any I/O exception propagates to the caller.
        Dim r As String
        '  dir で指定されているフォルダの読み取り専用属性を解除
        IO.File.SetAttributes(dir, IO.FileAttributes.Normal)
        '  dir にあるすべてのフォルダ (ディレクトリ) を処理
        For Each s In IO.Directory.GetDirectories(dir)
            '  サブディレクトリを再帰処理するメソッドを呼び出す
            Call ReadOnlyAttrResetSub(s)
        Next s
        '  dir にあるすべてのファイルを処理
        For Each r In IO.Directory.GetFiles(dir)
            '  指定したファイルの読み取り専用属性を解除
            IO.File.SetAttributes(r, IO.FileAttributes.Normal)
        Next r
    End Sub

    ''' <summary>動画用XML初期化処理関数</summary>
    ''' <remarks></remarks>
    Function videoXmlInitializeFunction() As Boolean
        '====================================================================================================================
        ' XML存在チェック
        '====================================================================================================================
        xmlVideoDoc = New XmlDocument                               ' xmlデータファイルとのリンク作成（doc:Document）
        ' videoXmlFile is not assigned anywhere in this module, so the caller must set it before
        ' this runs.
        If Not File.Exists(videoXmlFile) Then                       ' xmlデータファイルの存在チェック
            '================================================================================================================
            ' xmlデータファイルが無いとき、ファイルを作成する
            '================================================================================================================
            Try
                ' The declaration names shift_jis, so Save writes the file in that encoding, which
                ' matches the reader below.
                Const xmlTemplate As String = "<?xml version='1.0' encoding='shift_jis'?><VideoRoot></VideoRoot>"
                xmlVideoDoc.LoadXml(xmlTemplate)                    ' テンプレートをメモリ上のデータにより作成する
                xmlVideoDoc.Save(videoXmlFile)                      ' ファイルへ書き込む
            Catch ex As XmlException
                ' Only XmlException is caught here. I/O errors while saving propagate to the
                ' caller.
                MsgBox("動画用XMlの初期化の際にエラーが発生しました。" & vbNewLine & ex.ToString, mBoxStyle.Critical, "徒然Diary.NX")
                Return False
            End Try
        End If
        '================================================================================================================
        ' 動画用XMLファイルを読み込む
        '================================================================================================================
        Try
            ' The file is decoded as Shift-JIS through the reader, whatever the XML declaration
            ' says.
            Using videoXmlStream As New StreamReader(videoXmlFile, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
                xmlVideoDoc.Load(videoXmlStream)
                videoXmlStream.Close()
            End Using
        Catch ex As Exception
            ' On any load failure, False is returned and xmlVideoRoot keeps whatever value it had
            ' before.
            MsgBox("動画用XMLデータが壊れているようです。" & vbNewLine & vbNewLine & ex.ToString, mBoxStyle.Exclamation, "徒然Diary.NX")
            Return False
        End Try
        ' The root is set only after a successful load. videoXmlReadFunction dereferences it.
        xmlVideoRoot = xmlVideoDoc.DocumentElement
        Return True
    End Function

    ''' <summary>動画用XMLファイル読込関数</summary>
    ''' <returns>Integer   :読込件数</returns>
    ''' <remarks></remarks>
    Function videoXmlReadFunction() As Integer
        ' Starting at -1 gives the first record index 0, and the count returned is wkKensu + 1.
        ' Three VideoData elements fill indexes 0 to 2 and return 3. With none, the arrays are
        ' left as they were and 0 is returned.
        Dim wkKensu As Integer = -1
        Try
            ' SelectNodes("VideoData") matches only direct children of the root element.
            For Each xmlVideoNode As XmlElement In xmlVideoRoot.SelectNodes("VideoData")
                If xmlVideoNode IsNot Nothing Then
                    wkKensu += 1
                    ReDim Preserve videoBaseNameArray(wkKensu)
                    ReDim Preserve videoPathArray(wkKensu)
                    ReDim Preserve imgFNameArray(wkKensu)
                    ReDim Preserve videoTitleArray(wkKensu)
                    ReDim Preserve videoCommentArray(wkKensu)
                    ' GetAttribute returns an empty string when "name" is missing. A child node
                    ' that is not an element, such as an XML comment, fails the cast in the inner
                    ' loop and ends in the Catch below.
                    videoBaseNameArray(wkKensu) = xmlVideoNode.GetAttribute("name").ToString
                    '================================================================================================================
                    ' VideoData（親）のすべての子ノードを検索する
                    '================================================================================================================
                    For Each xmlChileNode As XmlElement In xmlVideoNode.ChildNodes
                        '================================================================================================================
                        ' 各子ノードの内容を取得する
                        '================================================================================================================
                        Select Case xmlChileNode.Name
                            ' Any child that is missing leaves its array slot as Nothing for this
                            ' record.
                            Case "VideoPath"                         ' 動画ファイルのファイルパス
                                videoPathArray(wkKensu) = xmlChileNode.InnerText
                            Case "ImageFileName"                     ' イメージファイル名
                                imgFNameArray(wkKensu) = xmlChileNode.InnerText
                            Case "VideoTitle"                        ' タイトル名
                                videoTitleArray(wkKensu) = xmlChileNode.InnerText
                            Case "VideoComment"                      ' ビデオコメント
                                videoCommentArray(wkKensu) = xmlChileNode.InnerText
                        End Select
                    Next
                End If
            Next
        Catch ex As Exception
            MsgBox("動画用XMlファイルの読み込み時にエラーが発生しました" & vbNewLine & ex.ToString, mBoxStyle.Critical, "徒然Diary.NX")
            ' The error path returns 0 even though some arrays may already have been resized and
            ' partly filled.
            Return 0
        End Try

        Return wkKensu + 1
    End Function

    ''' <summary>行間設定サブルーチン[行間を１行に固定]</summary>
    ''' <param name="RTBox">対象リッチテキストバッファー</param>
    ''' <remarks></remarks>
    Sub LineSpacingSetSub(ByRef RTBox As RichTextBox)
        'リッチテキストコントロール（１行 = 15イメージポイントとする）
        Dim mClss As New SendMessageAPI
        '空の行を１行にしてから行間の指定をしないと反映されない

        mClss.SendMessageAPI(RTBox.Handle.ToInt32, SendMessageAPI.EM_SETSEL, 0, -1)   '全選択（EM_SETSEL）
        ' cbSize must hold the structure's size for the control to accept the PARAFORMAT message.
        ' It is set again before each send.
        mClss.ParaFormat.cbSize = Len(mClss.ParaFormat)
        mClss.ParaFormat.dwMask = SendMessageAPI.PFM_SPACEAFTER
        mClss.ParaFormat.dySpaceAfter = 0
        mClss.SendMessageAPI(RTBox.Handle.ToInt32, SendMessageAPI.EM_SETPARAFORMAT, 0)

        ' The selection is collapsed before the line-spacing fields are prepared. Space-after was
        ' already zeroed across the whole text above.
        mClss.SendMessageAPI(RTBox.Handle.ToInt32, SendMessageAPI.EM_SETSEL, -1, -1)  '①行間設定
        mClss.ParaFormat.cbSize = Len(mClss.ParaFormat)
        mClss.ParaFormat.dwMask = SendMessageAPI.PFM_LINESPACING
        ' The rule and amount only take effect when the whole text is selected again and
        ' EM_SETPARAFORMAT is sent, two lines below.
        mClss.ParaFormat.bLineSpacingRule = 5
        mClss.ParaFormat.dyLineSpacing = 20
        mClss.SendMessageAPI(RTBox.Handle.ToInt32, SendMessageAPI.EM_SETSEL, 0, -1)
        mClss.SendMessageAPI(RTBox.Handle.ToInt32, SendMessageAPI.EM_SETPARAFORMAT, 0)

        ' Finally the selection is collapsed again, so the text no longer appears fully selected.
        mClss.SendMessageAPI(RTBox.Handle.ToInt32, SendMessageAPI.EM_SETSEL, -1, -1)
    End Sub

    ''' <summary>天気スプラッシュテキスト配列作成</summary>
    ''' <remarks></remarks>
    Sub splWeatherTextGetSub()
        ' All 30 entries are cleared first, so text from an earlier read never survives a missing
        ' or shorter file.
        Array.Clear(splWeatherText, 0, splWeatherText.Length)

        If Not File.Exists(splWeatherTextFile) Then Return
        Dim splWeatherTextData() As String = File.ReadAllLines(splWeatherTextFile, System.Text.Encoding.GetEncoding("shift_jis"))
        For cnt As Integer = 0 To splWeatherTextData.GetUpperBound(0)
            ' Each line is expected as "index<TAB>text". For example, "3<TAB>text" stores the
            ' trimmed text in splWeatherText(3).
            Dim wkDetails() As String = splWeatherTextData(cnt).Split(Microsoft.VisualBasic.ControlChars.Tab)
            ' Indexes above 29 are skipped. A negative or non-numeric index, or a line with no
            ' tab, throws, and nothing here catches it.
            If CInt(wkDetails(0)) <= splWeatherText.GetUpperBound(0) Then splWeatherText(CInt(wkDetails(0))) = wkDetails(1).Trim
        Next
    End Sub

    ''' <summary>天気アイコンツールチップ表示用共通サブルーチン</summary>
    ''' <param name="Hizuke">日付</param>
    ''' <param name="Obj">オブジェクト名</param>
    ''' <param name="pnt">座標</param>
    ''' <remarks></remarks>
    Sub WeatherToolTipSub(Hizuke As Date,
                          ByRef Obj As Object,
                          pnt As Point,
                          ByRef Tooltip As ToolTip)
        Dim idx As Integer
        Dim toolStr1, toolStr2, toolStr3, str As String

        ' WeatherMarkIdxPro of 0 means there is no weather mark, so only positive values add a sky
        ' line.
        Dim w As New Weather(weatherFile, splWeatherImageFolder)
        w.weatherDataRead(Hizuke)
        idx = w.WeatherMarkIdxPro                   '天候Idx

        Dim k As New KionInfo(KionFile)
        k.KionDataRead(Hizuke)
        toolStr1 = k.KionLStrLink           '最低気温
        toolStr2 = k.KionHStrLink           '最高気温
        toolStr3 = k.CommentLink            'コメント

        str = ""
        ' The mark index is one-based against the array: mark 1 reads splWeatherText(0). The IIf
        ' puts a line break only between parts, never before the first.
        If idx > 0 Then str = IIf(str = "", "", str & vbNewLine) & "○空模様：" & splWeatherText(idx - 1)
        If toolStr1 <> "" Then str = IIf(str = "", "", str & vbNewLine) & "○最低気温：" & toolStr1 & "℃"
        If toolStr2 <> "" Then str = IIf(str = "", "", str & vbNewLine) & "○最高気温：" & toolStr2 & "℃"
        If toolStr3 <> "" Then str = IIf(str = "", "", str & vbNewLine) & "○コメント：" & toolStr3

        ' The balloon is shown only if at least one part exists, and it closes after 5000 ms.
        If str <> "" Then
            Tooltip.IsBalloon = True
            Tooltip.ToolTipIcon = ToolTipIcon.Info
            Tooltip.ToolTipTitle = Hizuke.ToString("yyyy/M/d")
            Tooltip.Show(str, Obj, pnt, 5000)
        End If
    End Sub

    ''' <summary>グラデーションかけるサブルーチン</summary>
    ''' <param name="pnl">四角描く領域のサイズ</param>
    ''' <param name="gr">描画対象（pnl.CreateGraphicsで指定する所だけどここは省略）</param>
    ''' <param name="BaseColor">グラデーション開始色</param>
    ''' <param name="BaseLightColor">終了色</param>
    ''' <remarks></remarks>
    Sub DrawGradationSub(ByRef pnl As Object, gr As Graphics, BaseColor As System.Drawing.Color, BaseLightColor As System.Drawing.Color)

        '四角の幅、高さ
        Dim w As Integer = pnl.ClientSize.Width
        ' pnl is late-bound, so any control with a ClientSize works. A zero width or height makes
        ' the brush constructor throw.
        Dim h As Integer = pnl.ClientSize.Height

        '四角をグラデーション表示
        Dim gb As New System.Drawing.Drawing2D.LinearGradientBrush(
                            New Rectangle(0, 0, w, h),
                            BaseColor,
                            BaseLightColor,
                            System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        ' Vertical mode runs from BaseColor at the top to BaseLightColor at the bottom.
        gr.FillRectangle(gb, New Rectangle(0, 0, w, h))

        gb.Dispose()
    End Sub

    ''' <summary>指定Formの左上・右上・左下・右下の四隅を丸くする</summary>
    ''' <param name="Frm">Form名</param>
    ''' <remarks></remarks>
    Sub CornerRoundSub(ByRef Frm As System.Windows.Forms.Form)
        ' r is the side of each arc's bounding square, so the visible corner radius is half of it,
        ' 10 pixels.
        Dim r = 20 '半径
        'パスを作成
        Dim gp As New System.Drawing.Drawing2D.GraphicsPath()
        gp.StartFigure()
        '四隅の丸みをつける
        gp.AddArc(New Rectangle(0, 0, r, r), 180, 90)
        ' The straight edges join the four corner arcs. The path is closed after the last arc,
        ' going clockwise from the top-left.
        gp.AddLine(Frm.Width - r, 0, r, 0)
        gp.AddArc(New Rectangle(Frm.Width - r, 0, r, r), 270, 90)
        gp.AddLine(Frm.Width, Frm.Height - r, Frm.Width, r)
        gp.AddArc(New Rectangle(Frm.Width - r, Frm.Height - r, r, r), 0, 90)
        gp.AddLine(r, Frm.Height, Frm.Width - r, Frm.Height)
        gp.AddArc(New Rectangle(0, Frm.Height - r, r, r), 90, 90)
        gp.AddLine(0, Frm.Height - r, 0, r)
        gp.CloseFigure()
        'Formを丸くする
        Frm.Region = New System.Drawing.Region(gp)
        ' The region is computed from the form's current Width and Height, so it must be applied
        ' again after the form is resized.
        gp.Dispose()
    End Sub


End Module
End Namespace
