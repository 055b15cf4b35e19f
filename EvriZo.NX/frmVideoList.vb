' Lists, adds, edits and deletes the video entries kept for one day. Each entry appears as a group
' box holding a captured thumbnail, a title and a comment, and the entries are saved to a folder
' for that day. The constructor stores the date and shows the form modally. Shown builds the
' folder path, reads the day's XML into the shared arrays and creates one control slot per entry
' through controlArrayDefineSub. Picking a file or an entry loads it into the player, and Timer2
' grabs a still frame from the screen into PictureBox4; SaveBtn then copies the edit fields into a
' slot through doAddSub or doMainteSub. The control arrays and the name, path, image, title and
' comment arrays stay index-aligned, VideoKensu counts the live entries, and nothing reaches disk
' until doSaveSub runs from tsSave.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO
Imports Microsoft.Win32
Imports System.Xml
Namespace EvriZo.NX

Public Class frmVideoList
    ''' <summary>
    ''' Stays False until Shown has filled every slot, so TextChanged events raised while the form
    ''' is being set up do not enable SaveBtn.
    ''' </summary>
    Private LoadSw As Boolean = False
    ''' <summary>
    ''' Set only by doSaveSub. Closing reads it to skip the unsaved-changes prompt, and the caller
    ''' reads it through upDateFlagLink.
    ''' </summary>
    Private SaveFlag As Boolean = False
    ''' <summary>
    ''' Control arrays with one element per entry. Slot 0 always holds the designer-made controls
    ''' and later slots are built in code. Their indexes match those of the name, path, image, title
    ''' and comment arrays.
    ''' </summary>
    Private GroupBox1() As GroupBox
    Private PictureBox1() As PictureBox
    Private Label4() As Label
    Private Button1() As Button
    Private Button2() As Button

    Private vInfoFolder As String
    ''' <summary>
    ''' Holds -1 while a new entry is being entered, and otherwise the slot being edited.
    ''' SaveBtn_Click uses it to choose between doAddSub and doMainteSub.
    ''' </summary>
    Private SelVideoIdx As Integer
    ''' <summary>
    ''' Bounds of the designer PictureBox1_000, recorded once in New, so every thumbnail is fitted
    ''' and centered within the same area.
    ''' </summary>
    Private PicBox1Width As Integer
    Private PicBox1Height As Integer
    Private PicBox1Left As Integer
    Private PicBox1Top As Integer
    Private VideoFilePath As String = ""
    Private VideoImgFName As String
    Private VideoImage As Image
    Private VideoTitle As String
    Private VideoComment As String

    ''' <summary>
    ''' The play button's state, one of "Run", "Pause" or "Restart". OpeBtn_Click switches on it and
    ''' doStopSub puts it back to "Run".
    ''' </summary>
    Private OpeBtnImage As String
    Private xmlPhotoKeywordDoc As XmlDocument
    Private xmlPhotoKeywordRoot As XmlElement
    Private PhotoKeywordXmlFile As String
    Private pTStrip3Loc As Point
    Private pHeight As Integer
    ''' <summary>
    ''' sizex, sizey and sizez shape the pointer notch on the window region's left edge, and Load
    ''' also uses sizez to place the window.
    ''' </summary>
    Dim sizez As Integer
    Dim sizex As Integer
    Dim sizey As Integer
    ''' <summary>
    ''' Keeps SaveBtn's enabled state while playback disables it; pausing and stopping restore it
    ''' from here.
    ''' </summary>
    Private SaveBtnSave As Boolean
    ''' <summary>
    ''' Keeps tsSave's enabled state while an entry is being edited, so CancelBtn or a rejected
    ''' duplicate can put it back.
    ''' </summary>
    Private tsSaveEnabledSave As Boolean

    ''' <summary>
    ''' Flags for the Win32 AnimateWindow call. Load combines AW_ACTIVATE and AW_HOR_POSITIVE into
    ''' &amp;H20001, which slides the form in from left to right.
    ''' </summary>
    Private Const AW_HOR_POSITIVE = &H1
    Private Const AW_HOR_NEGATIVE = &H2
    Private Const AW_VER_POSITIVE = &H4
    Private Const AW_VER_NEGATIVE = &H8
    Private Const AW_CENTER = &H10
    Private Const AW_HIDE = &H10000
    Private Const AW_ACTIVATE = &H20000
    Private Const AW_SLIDE = &H40000
    Private Const AW_BLEND = &H80000


    ''' <summary>
    ''' JPEG quality (0 to 100) that SaveImageSub passes to the encoder.
    ''' </summary>
    Public picQuality As Integer = 80

    ''' <summary>
    ''' The caller reads this after New returns, because New itself runs the modal dialog. True
    ''' means doSaveSub ran at least once.
    ''' </summary>
    Public ReadOnly Property upDateFlagLink As Boolean
        Get
            Return SaveFlag
        End Get
    End Property

    ''' <summary>
    ''' Hizuke must be set before ShowDialog because Shown builds the folder name from it.
    ''' ShowDialog blocks until the form closes, so constructing the form runs the whole dialog.
    ''' </summary>
    Public Sub New(ByVal DateLink As Date, ByVal TStrip3Loc As System.Drawing.Point, ByVal height As Integer)

        InitializeComponent()
        Hizuke = DateLink
        pTStrip3Loc = TStrip3Loc
        pHeight = height

        '共通レジストリの内容を取得する
        Call CommonRegistryGetSub()

        VideoInfoFolderPath = TRZR_Path & "VideoInfoFolder\"

        Call CommonInitializeSub(Me)

        ' These are read before controlArrayDefineSub or ImageSizeSetSub can resize
        ' PictureBox1_000, so the designer size survives as the fitting area.
        PicBox1Width = PictureBox1_000.Width
        PicBox1Height = PictureBox1_000.Height
        PicBox1Left = PictureBox1_000.Left
        PicBox1Top = PictureBox1_000.Top
        ' Slot 0 stays hidden until Shown or doAddSub has an entry to put in it.
        GroupBox1_0.Visible = False

        Me.ShowDialog()

    End Sub

    Private Sub frmVideoList_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The dark-mode choice comes from the registry and defaults to off. In dark mode the two
        ' designer row buttons are drawn borderless and transparent, so the buttons cloned from
        ' them in controlArrayDefineSub match.
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", False))

        Dim dmforms As New LorraRia.DarkMode
        dmforms.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        If DarkMode Then
            Me.Button1_000.FlatAppearance.BorderSize = 0
            Me.Button2_000.FlatAppearance.BorderSize = 0
            Me.Button1_000.BackColor = Color.Transparent
            Me.Button2_000.BackColor = Color.Transparent
            Me.FlowLayoutPanel1.BackColor = BaseMiddleColor2
            Me.SaveBtn.BackColor = BaseMiddleColor2
            Me.CancelBtn.BackColor = BaseMiddleColor2
            Me.KeywordBtn.BackColor = BaseMiddleColor2
        End If

        VideoKensu = 0

        ' tsSave stays disabled until an entry is added, edited or deleted. Closing uses its state
        ' to tell whether unsaved changes exist.
        tsSave.Enabled = False

        tsLabel1.Text = ""

        sizex = 32
        sizey = 20
        sizez = 250
        ' RegionCreateSub puts the notch tip at x=0, y=sizez (250). Placing the top at
        ' pTStrip3Loc.Y + pHeight - 250 therefore puts the tip level with pTStrip3Loc.Y + pHeight,
        ' 30 pixels to the right of the strip.
        Me.Location = New Point(pTStrip3Loc.X + 30, pTStrip3Loc.Y + pHeight - sizez)

        TextBox3.Font = New System.Drawing.Font(TextBox3.Font.Name, CInt(GetSetting("TALNOREL_Diary.NP", "StartUp", "CmtFontSize", "10")))

        OpeBtn.Image = My.Resources.RunBtn
        OpeBtnImage = "Run"
        ToolTip1.SetToolTip(OpeBtn, "再生を開始する")
        TrackBar1.BackColor = BaseMiddleColor2

        ' The player shows no built-in controls or context menu and does not start when a URL is
        ' assigned. Playback runs only through the play calls in SelBtn_Click, Button1_MouseClick,
        ' OpeBtn_Click and doStopSub.
        wmp.uiMode = "none"
        wmp.settings.autoStart = False
        wmp.enableContextMenu = False

        '起動時の初期化
        Call EntryInitSub1()

        PhotoKeywordXmlFile = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "") & "PhotoKeywordXmlFile.xml"

        Call PhotoKeywordXmlReadSub()

        Call KeywordDisplaySub()

        'Timer設定
        Timer1.Interval = 1000
        Timer2.Interval = 1000

        ' Must run after the form has its size, since the region is built from Me.Width and
        ' Me.Height.
        Call RegionCreateSub()

        '画面を動的に表示
        Call AnimateWindow(Me.Handle, 700, AW_ACTIVATE Or AW_HOR_POSITIVE)

    End Sub

    ''' <summary>
    ''' Returns the edit area to idle: no entry selected, fields cleared, player unloaded, and only
    ''' the entry list and SelBtn usable. It runs at startup and after save, cancel, delete or a
    ''' rejected duplicate.
    ''' </summary>
    Private Sub EntryInitSub1()

        SelVideoIdx = -1
        Label3.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        wmp.URL = ""
        TrackBar1.Value = 0
        PictureBox4.Image = Nothing
        Panel1.Enabled = True
        SelBtn.Enabled = True
        TextBox2.Enabled = False
        TextBox3.Enabled = False
        OpeBtn.Enabled = False
        StopBtn.Enabled = False
        TrackBar1.Enabled = False
        SaveBtn.Enabled = False
        CancelBtn.Enabled = False
        FlowLayoutPanel1.Enabled = False

    End Sub

    Private Sub frmVideoList_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Dim strYYYYMMDD As String

        '日付インスタンスから年月日を取得し保存
        strYYYYMMDD = Hizuke.ToString("yyyyMMdd")
        ToolStripStatusLabel1.Text = Hizuke.ToString("yyyy/M/dd") & "の" & ToolStripStatusLabel1.Text

        'フォルダー名作成
        vInfoFolder = VideoInfoFolderPath & strYYYYMMDD

        'フォルダーの存否によりカレントフォルダーを設定
        If Not (Directory.Exists(vInfoFolder)) Then
            Call Directory.CreateDirectory(vInfoFolder)
        End If

        'ファイル名作成
        videoXmlFile = vInfoFolder & "\" & strYYYYMMDD & ".xml"

        ' VideoXmlReadFunction's result becomes VideoKensu. The loop then reads indexes 0 to
        ' VideoKensu-1 of the title, image-name, path and comment arrays, so those arrays must be
        ' filled by then.
        If VideoXmlInitializeFunction() = True Then

            VideoKensu = VideoXmlReadFunction()

            For kensuI = 0 To VideoKensu - 1

                ' The designer slot is shown only once there is at least one entry.
                If kensuI = 0 Then
                    GroupBox1_0.Visible = True
                End If

                'コントロール配列に定義
                Call controlArrayDefineSub(kensuI)

                GroupBox1(kensuI).Text = videoTitleArray(kensuI)

                '写真INFOファイルからの直接読み込み
                Try
                    ' The file is opened with FileShare.ReadWrite and copied into a new Bitmap
                    ' before the stream closes. The picture box therefore holds no open file, so
                    ' doSaveSub can later delete and rewrite the thumbnails.
                    Using fs As New FileStream(vInfoFolder & "\" & imgFNameArray(kensuI), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                        Using img As System.Drawing.Image = System.Drawing.Image.FromStream(fs)
                            PictureBox1(kensuI).Image = New Bitmap(img)
                        End Using
                        ToolTip1.SetToolTip(PictureBox1(kensuI), "クリックすると再生します")
                    End Using

                Catch ex As Exception

                    ' On any failure, such as a missing or unreadable thumbnail, the loadFail
                    ' image is shown. The entry is still listed and its Tag still holds the video
                    ' path.
                    PictureBox1(kensuI).Image = My.Resources.loadFail
                    ToolTip1.SetToolTip(PictureBox1(kensuI), "動画ファイルが存在しません")

                End Try

                PictureBox1(kensuI).Tag = videoPathArray(kensuI)
                ' Comments are stored with line breaks turned into tab characters (see doAddSub).
                ' Here they become CRLF again, so "a" TAB "b" shows as two lines.
                Label4(kensuI).Text = Replace(videoCommentArray(kensuI), Chr(9), vbCrLf)

                Call ImageSizeSetSub(kensuI)

                Call ImagePositionSetSub(kensuI)

                Call LayoutSetSub(kensuI)

            Next

        End If

        tsLabel1.Text = "登録 " & VideoKensu & "件"

        ' Puts focus on the label so neither text box starts with a caret in it.
        Label3.Select()

        LoadSw = True

    End Sub

    Public Sub frmVideoInput_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

        'グラデーション色で塗る  
        Dim g As New LorraRia.Gradation
        g.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)

    End Sub

    Public Sub StatuStrip2_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip2.Paint

        'グラデーション色で塗る  
        Dim g As New LorraRia.Gradation
        g.ControlGradation(StatusStrip2, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)

    End Sub

    Private Sub frmVideoList_Closing(sender As Object, e As ComponentModel.CancelEventArgs) Handles Me.Closing

        ' StopBtn is enabled while the player is playing or paused in mid-playback, and closing is
        ' refused in either state.
        If StopBtn.Enabled Then
            MsgBox("再生中のためウィンドウを閉じることはできません", MsgBoxStyle.Exclamation, "徒然Diary.NX")
            e.Cancel = True

            Exit Sub

        End If

        ' An enabled tsSave with no save yet means unsaved changes, so the user must confirm
        ' before closing without saving.
        If tsSave.Enabled = True And SaveFlag = False Then
            If MsgBox("更新されている可能性があります。保存せずに終了してもいいですか？", _
                (MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground), "徒然Diary.NX") = MsgBoxResult.No Then
                    e.Cancel = True
                    Exit Sub
            End If
        End If

        '動画の場合、ビデオ情報記録ウィンドウ内に動画情報が無い場合は動画用フォルダを消す
        Try
            ' With no entries left, the day folder and its contents are removed. Errors are
            ' ignored, for example when doSaveSub has already deleted the folder.
            If VideoKensu = 0 Then Directory.Delete(vInfoFolder, True)

        Catch ex As Exception
        End Try

        'タイトルバーの大きさ等をレジストリから削除する
        Dim RegKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\VideoInfo", True)
        If RegKey IsNot Nothing Then
            RegKey.DeleteValue("MeTop", False)
            RegKey.DeleteValue("MeLeft", False)
            RegKey.DeleteValue("MeWidth", False)
            RegKey.DeleteValue("MeHeight", False)
            RegKey.Close()
        End If

        'タイトルバーを消したためヘルプウィンドウが自動で閉じないので手動で閉じる
        For Each fm As Form In Application.OpenForms
            If fm.Name = "frmHelp" Then
                fm.Close()
                Exit Sub
            End If
        Next


    End Sub

    Private Sub frmVideoList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            ' Escape goes through Close, so the playback and unsaved-changes checks in Closing
            ' still apply.
            Me.Close()
            Exit Sub
        End If

    End Sub

    Private Sub TextBox2_3_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged, TextBox3.TextChanged
        If LoadSw = True Then
            ' Checking TextBox2.Enabled ignores text changes made while the fields are locked,
            ' such as during playback.
            If TextBox2.Enabled = True Then
                SaveBtn.Enabled = True
            End If
        End If
    End Sub

    Private Sub RegionCreateSub()

        ' Builds a rounded outline with a triangular pointer on its left edge. With sizex 32,
        ' sizey 20 and sizez 250, the left edge runs down x=32 to y=230, out to the tip (0,250),
        ' back to (32,270), then down to the bottom. Everything else left of x=32 is clipped away.
        ' The corner arcs use a 30-pixel diameter.
        Dim FDia As Integer = 30    '四隅の弧に使う直径(楕円の幅と高さ)
        Dim gp As New System.Drawing.Drawing2D.GraphicsPath
        With gp
            .StartFigure()

            Call .AddArc(New Rectangle(sizex, 0, FDia, FDia), -90, -90)        '左上角
            Call .AddLine(sizex, FDia, sizex, sizez - sizey)                     'left side 上
            Call .AddLine(sizex, sizez - sizey, 0, sizez)
            Call .AddLine(0, sizez, sizex, sizez + sizey)
            Call .AddLine(sizex, sizez + sizey, sizex, Me.Height)          'left side 下

            Call .AddArc(New Rectangle(sizex, Me.Height - FDia, FDia, FDia), 90, 90)        '左下角
            Call .AddLine(sizex, Me.Height, Me.Width - FDia, Me.Height)    '下側

            Call .AddArc(New Rectangle(Me.Width - FDia, Me.Height - FDia, _
                FDia, FDia), -270, -90) '右下角

            Call .AddLine(Me.Width, Me.Height - FDia, Me.Width, 0)              '右側

            Call .AddArc(New Rectangle(Me.Width - FDia, 0, FDia, FDia), 0, -90) '右上角

            Call .AddLine(Me.Width - FDia, 0, sizex, 0)                       '上側

            .CloseFigure()                                             '出発点に向かって線を引く
        End With

        Me.Region = New Region(gp)    'Regionの作成

        gp.Dispose()

    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsClose.MouseEnter, tsSave.MouseEnter _
            , tsHelp.MouseEnter

        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsClose.MouseLeave, tsSave.MouseLeave _
        , tsHelp.MouseLeave

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        Select Case e.ClickedItem.Name

            Case "tsSave"
                ' doSaveSub runs before Close, so the data is saved even if Closing then refuses
                ' because of playback. SaveFlag, now True, makes Closing skip the unsaved-changes
                ' prompt.
                Call doSaveSub()
                Me.Close()

            Case "tsClose"
                Me.Close()

            Case "tsHelp"
                ' The help form is owned by this form, and Closing closes it by name.
                Dim frmHlp As TRZR_Help.NX.frmHelp = New TRZR_Help.NX.frmHelp
                With frmHlp
                    .cmdLinkAddress = "Input.htm#0035"
                    .Show(Me)
                End With

        End Select

    End Sub

    ''' <summary>
    ''' With entries, writes the XML, deletes every .jpg and .png in the day folder, then rewrites
    ''' one thumbnail per entry from its PictureBox image, so thumbnails of deleted entries
    ''' disappear. With no entries, deletes the XML, the images and the folder.
    ''' </summary>
    Private Sub doSaveSub()

        ' Clearing the attributes first lets a read-only XML file be overwritten.
        If File.Exists(videoXmlFile) Then
            File.SetAttributes(videoXmlFile, FileAttributes.Normal)
            File.SetAttributes(videoXmlFile, FileAttributes.Archive)
        End If

        If VideoKensu > 0 Then
            Try
                'XMLファイル書き込み
                Call VideoXmlWriteSub()

                'フォルダ内の全ファイル取得し、全てのイメージファイルを削除
                For Each foundfile As String In System.IO.Directory.GetFiles(vInfoFolder)
                    ' Extensions are compared in lower case. Files of other types in the folder
                    ' are left alone.
                    If IO.Path.GetExtension(foundfile).ToLower = ".jpg" Or IO.Path.GetExtension(foundfile).ToLower = ".png" Then
                        System.IO.File.Delete(foundfile)
                    End If
                Next

                'ビデオイメージファイルを作り直し
                For k = 0 To VideoKensu - 1
                    ' The format follows the stored name's extension. Timer2 always assigns
                    ' ".png", so ".jpg" names come from entries read from the XML. Names with
                    ' other extensions get no thumbnail file.
                    If IO.Path.GetExtension(imgFNameArray(k)).ToLower = ".jpg" Then
                        Call SaveImageSub(PictureBox1(k).Image, (vInfoFolder & "\" & imgFNameArray(k)))
                    ElseIf IO.Path.GetExtension(imgFNameArray(k)).ToLower = ".png" Then
                        PictureBox1(k).Image.Save((vInfoFolder & "\" & imgFNameArray(k)).Replace("\", IO.Path.DirectorySeparatorChar), ImageFormat.Png)
                    End If
                Next

            Catch ex As Exception
                ' Any error while writing the XML or images is reported here. SaveFlag is still
                ' set afterwards.
                MsgBox("動画用XMLファイルの更新の際にエラーが発生しました。" & vbCrLf & ex.ToString, _
                       MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground, "徒然Diary.NX")
            End Try
        Else

            'XMLが一件もない場合
            File.Delete(videoXmlFile)

            'フォルダ内の全ファイル取得し、全てのイメージファイルを削除
            For Each foundfile As String In Directory.GetFiles(vInfoFolder)
                If Path.GetExtension(foundfile).ToLower = ".jpg" Or Path.GetExtension(foundfile).ToLower = ".png" Then
                    File.Delete(foundfile)
                End If
            Next

            Directory.Delete(vInfoFolder, True)

        End If

        SaveFlag = True

    End Sub


    Private Sub SelBtn_Click(sender As Object, e As EventArgs) Handles SelBtn.Click

        ' SelBtn_Click picks a video file, loads it for a silent thumbnail pass and rejects a file
        ' whose name matches another entry's.
        Dim videoName As String

        Dim nameREF As Boolean = False

        Using ofd As New OpenFileDialog() With { _
                .AddExtension = True,
                .CheckFileExists = True,
                .CheckPathExists = True,
                .Filter = "動画ファイル (*.mov;*.wmv;*.mpg;*.mpeg;*.mp4)|*.mov;*.wmv;*.mpg;*.mpeg;*.mp4|すべてのファイル(*.*)|*.*",
                .FilterIndex = 1,
                .InitialDirectory = "",
                .Multiselect = False,
                .ReadOnlyChecked = False
            }

            If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                VideoFilePath = ofd.FileName
                videoName = Path.GetFileName(ofd.FileName)

                Label3.Text = ofd.FileName
                TextBox2.Text = Path.GetFileNameWithoutExtension(ofd.FileName)
                TextBox2.Select()
                TextBox2.SelectionStart = TextBox2.Text.Length
                TextBox3.Text = ""

                ToolTip1.SetToolTip(Label3, ofd.FileName)

                '取り込み中にはＯＫボタンを押されないようにする
                If SelVideoIdx = -1 Then
                    tsSaveEnabledSave = tsSave.Enabled
                    tsSave.Enabled = False
                End If

                Call EntryInitSub2()

                ' SaveBtn is enabled at once, since picking a file is already a change even before
                ' any text is typed.
                SaveBtn.Enabled = True

                'PictureBox1の画像をPictureBox4にコピー
                Timer2.Start()

                wmp.URL = VideoFilePath
                wmp.settings.volume = 0
                wmp.Ctlcontrols.play()

                ' The check compares the file name with its extension against the other entries,
                ' and when editing it skips the entry's own slot. Adding "clip.mp4" while slot 2
                ' holds "clip.mp4" is rejected, but picking clip.mp4 again while editing slot 2 is
                ' accepted.
                Select Case SelVideoIdx

                    Case -1 'AddSub
                        For kensuI = 0 To VideoKensu - 1
                            If videoName = videoNameArray(kensuI) Then
                                nameREF = True
                                Exit For
                            End If
                        Next
                    Case Else
                        For kensuI = 0 To VideoKensu - 1
                            If kensuI <> SelVideoIdx Then
                                If videoName = videoNameArray(kensuI) Then
                                    nameREF = True
                                    Exit For
                                End If
                            End If
                        Next
                End Select

                If nameREF = True Then
                    MsgBox("同名のビデオがあるため登録できません", MsgBoxStyle.Exclamation, "徒然Diary.NX")
                    ' The rejection resets the form and stops the pending capture before it can
                    ' fire.
                    Call EntryInitSub1()
                    Timer2.Stop()
                    tsSave.Enabled = tsSaveEnabledSave
                End If

            End If

        End Using

    End Sub

    ''' <summary>
    ''' Puts the form in edit mode: the entry list is locked, and SelBtn stays usable only when an
    ''' existing slot is being edited, so its video can be replaced. The track bar stays off until
    ''' playback starts.
    ''' </summary>
    Private Sub EntryInitSub2()
        Panel1.Enabled = False
        SelBtn.Enabled = IIf(SelVideoIdx = -1, False, True)
        CancelBtn.Enabled = True
        FlowLayoutPanel1.Enabled = True
        TextBox2.Enabled = True
        TextBox3.Enabled = True
        TrackBar1.Value = 0
        TrackBar1.Enabled = False
    End Sub

    ''' <summary>
    ''' Discards the edit fields only. Slots and arrays are untouched, since only SaveBtn writes to
    ''' them.
    ''' </summary>
    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        Call EntryInitSub1()
        tsSave.Enabled = tsSaveEnabledSave
    End Sub


    Private Sub SaveBtn_Click(sender As Object, e As EventArgs) Handles SaveBtn.Click

        ' The thumbnail capture must finish before an entry is stored.
        If Timer2.Enabled Then Exit Sub


        'エラーチェック
        If Label3.Text = "" Then
            MsgBox("動画ファイルを指定して下さい", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground, "徒然Diary.NX")
            Exit Sub
        End If
        If TextBox2.Text = "" Then
            MsgBox("タイトルを入力して下さい", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground, "徒然Diary.NX")
            Exit Sub
        End If

        '引用符と山括弧の処理
        TextBox2.Text = (TextBox2.Text.Replace("&", "＆").Replace("<", "＜").Replace(">", "＞").Replace("\", "￥"))
        TextBox3.Text = (TextBox3.Text.Replace("&", "＆").Replace("<", "＜").Replace(">", "＞").Replace("\", "￥"))

        '追加
        If SelVideoIdx = -1 Then
            Call doAddSub()
            '修正
        Else
            Call doMainteSub()
        End If

        ' Marks unsaved changes, then returns the form to idle.
        tsSave.Enabled = True

        Call EntryInitSub1()

    End Sub

    ''' <summary>
    ''' VideoKensu is raised first so that VideoKensu - 1 is the new slot. From 3 entries, the new
    ''' entry goes into slot 3 and the arrays grow to indexes 0 to 3.
    ''' </summary>
    Private Sub doAddSub()

        If VideoKensu = 0 Then
            GroupBox1_0.Visible = True
        End If

        VideoKensu = VideoKensu + 1

        Call controlArrayDefineSub(VideoKensu - 1)

        ' The slot shows the same Image object as PictureBox4. Later captures give PictureBox4 a
        ' new bitmap rather than drawing into this one.
        PictureBox1(VideoKensu - 1).Image = PictureBox4.Image
        GroupBox1(VideoKensu - 1).Text = TextBox2.Text

        PictureBox1(VideoKensu - 1).Tag = VideoFilePath
        Label4(VideoKensu - 1).Text = TextBox3.Text

        ' LayoutSetSub places the new group box below the previous slot's Bottom, so earlier slots
        ' must already be laid out.
        Call LayoutSetSub(VideoKensu - 1)

        Call ImageSizeSetSub(VideoKensu - 1)

        Call ImagePositionSetSub(VideoKensu - 1)

        'サイズ変更Redim Preserve
        ReDim Preserve videoNameArray(0 To VideoKensu - 1)
        ReDim Preserve videoPathArray(0 To VideoKensu - 1)
        ReDim Preserve imgFNameArray(0 To VideoKensu - 1)
        ReDim Preserve videoTitleArray(0 To VideoKensu - 1)
        ReDim Preserve videoCommentArray(0 To VideoKensu - 1)

        videoNameArray(VideoKensu - 1) = Path.GetFileName(VideoFilePath)
        videoPathArray(VideoKensu - 1) = VideoFilePath
        ' The thumbnail file name is the one Timer2 put in PictureBox4.Tag for this video.
        imgFNameArray(VideoKensu - 1) = CStr(PictureBox4.Tag)
        videoTitleArray(VideoKensu - 1) = TextBox2.Text
        ' Line breaks are stored as tabs, so "a" CRLF "b" is kept as "a" TAB "b". Shown reverses
        ' this on load.
        videoCommentArray(VideoKensu - 1) = (TextBox3.Text.Replace(vbCrLf, Chr(9)))

        tsLabel1.Text = "登録 " & VideoKensu & "件"

    End Sub


    ''' <summary>
    ''' Overwrites slot SelVideoIdx in place. Group boxes keep their positions because every slot
    ''' has the same size.
    ''' </summary>
    Private Sub doMainteSub()


        PictureBox1(SelVideoIdx).Image = PictureBox4.Image
        GroupBox1(SelVideoIdx).Text = TextBox2.Text
        PictureBox1(SelVideoIdx).Tag = VideoFilePath
        Label4(SelVideoIdx).Text = TextBox3.Text

        Call ImageSizeSetSub(SelVideoIdx)

        Call ImagePositionSetSub(SelVideoIdx)

        videoNameArray(SelVideoIdx) = Path.GetFileName(VideoFilePath)
        videoPathArray(SelVideoIdx) = VideoFilePath
        imgFNameArray(SelVideoIdx) = CStr(PictureBox4.Tag)
        videoTitleArray(SelVideoIdx) = TextBox2.Text
        videoCommentArray(SelVideoIdx) = (TextBox3.Text.Replace(vbCrLf, Chr(9)))

        tsSave.Enabled = True

    End Sub

    ''' <summary>
    ''' Starts editing an existing entry. The slot index is the last three characters of the
    ''' button's name, so "Button1_004" gives 4. Deletion shifts contents down but keeps the buttons
    ''' named by slot, so the name always gives the current slot.
    ''' </summary>
    Private Sub Button1_MouseClick(sender As Object, e As MouseEventArgs)

        SelVideoIdx = CInt(Microsoft.VisualBasic.Right(CType(sender, Button).Name, 3))

        VideoFilePath = CStr(PictureBox1(SelVideoIdx).Tag)

        tsSaveEnabledSave = tsSave.Enabled

        tsSave.Enabled = False

        Label3.Text = CStr(PictureBox1(SelVideoIdx).Tag)
        TextBox2.Text = videoTitleArray(SelVideoIdx)
        TextBox2.Select()
        TextBox2.SelectionStart = TextBox2.Text.Length
        TextBox3.Text = Label4(SelVideoIdx).Text
        PictureBox4.Image = PictureBox1(SelVideoIdx).Image
        PictureBox4.Tag = imgFNameArray(SelVideoIdx)

        Call EntryInitSub2()

        ' SaveBtn stays off until the text changes or a new file is picked. OpeBtn stays off until
        ' Timer2 has captured a frame.
        SaveBtn.Enabled = False

        OpeBtn.Enabled = False
        ' An empty path only pauses the player, so PictureBox4 keeps the stored thumbnail and
        ' name. A missing file shows a message without starting Timer2, so OpeBtn stays disabled.
        If VideoFilePath <> "" Then
            If System.IO.File.Exists(VideoFilePath) Then

                wmp.URL = VideoFilePath
                wmp.settings.volume = 0
                wmp.Ctlcontrols.play()
                Timer2.Start()
            Else
                MsgBox("動画ファイルが存在しません。確認して下さい" & vbCrLf & VideoFilePath, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground, "徒然Diary.NX")
            End If
        Else
            wmp.Ctlcontrols.pause()
        End If

    End Sub

    ''' <summary>
    ''' Deletes an entry after confirmation. With 4 entries, deleting slot 1 moves slots 2 and 3
    ''' down to 1 and 2, disposes slot 3's controls and shrinks every array to indexes 0 to 2.
    ''' </summary>
    Private Sub Button2_MouseClick(sender As Object, e As MouseEventArgs)

        If MsgBox("選択した動画情報を削除してもいいですか？", _
            (MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground), "徒然Diary.NX") = MsgBoxResult.No Then
            Exit Sub
        End If

        SelVideoIdx = CInt(Microsoft.VisualBasic.Right(CType(sender, Button).Name, 3))

        If SelVideoIdx < VideoKensu - 1 Then
            For k = SelVideoIdx + 1 To VideoKensu - 1
                GroupBox1(k - 1).Text = GroupBox1(k).Text
                PictureBox1(k - 1).Image = PictureBox1(k).Image
                PictureBox1(k - 1).Tag = PictureBox1(k).Tag
                ' Size and location are copied before re-centering, so the moved image keeps its
                ' fitted size.
                PictureBox1(k - 1).Size = PictureBox1(k).Size
                PictureBox1(k - 1).Location = PictureBox1(k).Location
                Call ImagePositionSetSub(k - 1)
                Label4(k - 1).Text = Label4(k).Text
                videoNameArray(k - 1) = videoNameArray(k)
                imgFNameArray(k - 1) = imgFNameArray(k)
                videoTitleArray(k - 1) = videoTitleArray(k)
                videoPathArray(k - 1) = videoPathArray(k)
                videoCommentArray(k - 1) = videoCommentArray(k)
            Next
        End If

        VideoKensu = VideoKensu - 1

        If VideoKensu > 0 Then

            GroupBox1(VideoKensu).Dispose()
            Button1(VideoKensu).Dispose()
            Button2(VideoKensu).Dispose()
            PictureBox1(VideoKensu).Dispose()
            Label4(VideoKensu).Dispose()

            ReDim Preserve GroupBox1(0 To VideoKensu - 1)

            ReDim Preserve Button1(0 To VideoKensu - 1)

            ReDim Preserve Button2(0 To VideoKensu - 1)

            ReDim Preserve PictureBox1(0 To VideoKensu - 1)

            ReDim Preserve Label4(0 To VideoKensu - 1)

            ReDim Preserve videoNameArray(0 To VideoKensu - 1)
            ReDim Preserve videoPathArray(0 To VideoKensu - 1)
            ReDim Preserve imgFNameArray(0 To VideoKensu - 1)
            ReDim Preserve videoTitleArray(0 To VideoKensu - 1)
            ReDim Preserve videoCommentArray(0 To VideoKensu - 1)

        Else

            ' When the last entry goes, slot 0 holds the designer-made controls, which are hidden
            ' here and detached from their handlers so they can be reused.
            GroupBox1(0).Visible = False

            RemoveHandler PictureBox1(0).MouseEnter, AddressOf PictureBox1_MouseEnter
            RemoveHandler PictureBox1(0).MouseLeave, AddressOf PictureBox1_MouseLeave
            RemoveHandler PictureBox1(0).MouseUp, AddressOf PictureBox1_MouseUp
            RemoveHandler Button1(0).MouseClick, AddressOf Button1_MouseClick
            RemoveHandler Button2(0).MouseClick, AddressOf Button2_MouseClick

        End If

        tsLabel1.Text = "登録 " & VideoKensu & "件"
        tsSave.Enabled = True

        Call EntryInitSub1()

    End Sub

    ''' <summary>
    ''' Run (from the start) and Restart (after a pause) both start Timer1, lock editing and raise
    ''' the volume to 50; volume 0 is used only for thumbnail playback. Pause stops Timer1, pauses
    ''' the player, restores SaveBtn and reopens editing. StopBtn stays enabled while paused, so
    ''' Closing still refuses.
    ''' </summary>
    Private Sub OpeBtn_Click(sender As Object, e As EventArgs) Handles OpeBtn.Click

        Select Case OpeBtnImage

            Case "Run"

                Timer1.Start()
                '再生開始時はビデオをタイマー1で書き込むので、いきなり保存できないようボタン類は操作不能とする
                OpeBtn.Image = My.Resources.PauseBtn
                OpeBtnImage = "Pause"
                ToolTip1.SetToolTip(OpeBtn, "再生を一時停止する")
                StopBtn.Enabled = True
                TrackBar1.Enabled = True
                ' SaveBtn's state is saved before it is disabled, so pausing or stopping can
                ' restore it.
                SaveBtnSave = SaveBtn.Enabled
                SaveBtn.Enabled = False
                TextBox2.Enabled = False
                TextBox3.Enabled = False
                FlowLayoutPanel1.Enabled = False
                wmp.settings.volume = 50
                wmp.Ctlcontrols.play()

            Case "Pause"

                Timer1.Stop()

                OpeBtnImage = "Restart"
                ToolTip1.SetToolTip(OpeBtn, "再開する")
                StopBtn.Enabled = True
                SaveBtn.Enabled = SaveBtnSave
                wmp.Ctlcontrols.pause()

                OpeBtn.Image = My.Resources.RunBtn

                TextBox2.Enabled = True
                TextBox3.Enabled = True
                FlowLayoutPanel1.Enabled = True
                TextBox2.Select()
                TextBox2.SelectionStart = TextBox2.Text.Length

            Case "Restart"
                Timer1.Start()
                OpeBtn.Image = My.Resources.PauseBtn
                OpeBtnImage = "Pause"
                ToolTip1.SetToolTip(OpeBtn, "再生を一時停止する")
                StopBtn.Enabled = True
                TrackBar1.Enabled = True
                SaveBtnSave = SaveBtn.Enabled
                SaveBtn.Enabled = False
                TextBox2.Enabled = False
                TextBox3.Enabled = False
                FlowLayoutPanel1.Enabled = False
                wmp.settings.volume = 50
                wmp.Ctlcontrols.play()
        End Select

        TextBox2.Select()

    End Sub

    Private Sub StopBtn_Click(sender As Object, e As EventArgs) Handles StopBtn.Click

        doStopSub()

        TextBox2.Select()
        TextBox2.SelectionStart = TextBox2.Text.Length

    End Sub

    ''' <summary>
    ''' State 1 is the player's Stopped state, reached through StopBtn or when playback reaches its
    ''' end. Both paths go through the same reset as StopBtn.
    ''' </summary>
    Public Sub player_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles wmp.PlayStateChange

        Dim newState As Integer = e.newState

        Select Case newState

            Case 1 'stop
                doStopSub()
                TextBox2.Select()
                TextBox2.SelectionStart = TextBox2.Text.Length

        End Select

    End Sub

    Private Sub TrackBar1_ValueChanged(sender As Object, e As EventArgs) Handles TrackBar1.ValueChanged

        Try
            ' Seeks to duration × Value / Maximum, so Value 25 of Maximum 100 on a 120-second clip
            ' seeks to 30 seconds. Errors while no media is loaded are ignored.
            wmp.Ctlcontrols.currentPosition = _
                    wmp.currentMedia.duration * (TrackBar1.Value / TrackBar1.Maximum)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Stops playback and resets the controls, then plays silently again and restarts Timer2. The
    ''' next tick rewinds to 0, pauses, recaptures the thumbnail and re-enables OpeBtn.
    ''' </summary>
    Private Sub doStopSub()

        Timer1.Stop()
        wmp.Ctlcontrols.stop()
        OpeBtn.Image = My.Resources.RunBtn
        OpeBtnImage = "Run"
        ToolTip1.SetToolTip(OpeBtn, "先頭から再生を開始する")
        TrackBar1.Value = 0
        TrackBar1.Enabled = False
        SaveBtn.Enabled = SaveBtnSave
        StopBtn.Enabled = False
        TextBox2.Enabled = True
        TextBox3.Enabled = True
        FlowLayoutPanel1.Enabled = True
        Timer2.Start()
        wmp.settings.volume = 0
        wmp.Ctlcontrols.play()

    End Sub

    ''' <summary>
    ''' Sets Value to position × Maximum / duration, so 30 seconds into a 120-second clip with
    ''' Maximum 100 gives 25. The handler is detached first so this update does not seek through
    ''' TrackBar1_ValueChanged. Finally re-attaches it even when a missing duration makes the
    ''' calculation throw.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            RemoveHandler TrackBar1.ValueChanged, AddressOf Me.TrackBar1_ValueChanged
            TrackBar1.Value = CInt((wmp.Ctlcontrols.currentPosition * TrackBar1.Maximum) _
                                   / wmp.currentMedia.duration)
        Catch ex As Exception
        Finally
            AddHandler TrackBar1.ValueChanged, AddressOf Me.TrackBar1_ValueChanged
        End Try
    End Sub

    ''' <summary>
    ''' Takes one thumbnail. It stops itself first, so each Start yields exactly one capture.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick

        Dim bmp As Bitmap
        Dim g As Graphics
        Dim src_start As Point

        Timer2.Stop()

        '再生していない状態を作る
        wmp.Ctlcontrols.pause()
        ' Rewinding to 0 means the next Run plays from the start. The paused player keeps its
        ' frame on screen for the capture.
        wmp.Ctlcontrols.currentPosition = 0D
        TrackBar1.Value = 0
        TrackBar1.Enabled = False
        OpeBtn.Enabled = True
        StopBtn.Enabled = False

        'スクリーンショットを生成する空のBitmapを作成する
        bmp = New Bitmap(wmp.Width, wmp.Height)
        'Bitmapの作成先となるGraphicsクラスを作成する
        g = Graphics.FromImage(bmp)

        ' CopyFromScreen copies whatever is on screen over the player, so the player must be
        ' visible and uncovered. The source point adds wmp's offset to GroupBox2's, which places
        ' wmp directly inside GroupBox2.
        src_start = Me.PointToScreen(New Point(GroupBox2.Left + wmp.Left, GroupBox2.Top + wmp.Top))

        g.CopyFromScreen(src_start, New Point(0, 0), bmp.Size)

        'Bitmapの表示方法を設定する
        PictureBox4.SizeMode = PictureBoxSizeMode.Zoom
        ' Drawing into a copy lets bmp be disposed below.
        PictureBox4.Image = New Bitmap(bmp)
        ' The thumbnail name is the video's base name plus ".png". doAddSub and doMainteSub take it
        ' from this Tag into imgFNameArray. Where another entry of the day already has that name (a.mov
        ' beside a.mp4), the file name with its extension is used instead, so neither overwrites the other.
        PictureBox4.Tag = Path.GetFileNameWithoutExtension(VideoFilePath) & ".png"
        ' Names are compared without regard to case. The entry being edited is skipped, so it can
        ' keep its own name.
        For k = 0 To VideoKensu - 1
            If k <> SelVideoIdx AndAlso String.Compare(imgFNameArray(k), CStr(PictureBox4.Tag), True) = 0 Then PictureBox4.Tag = Path.GetFileName(VideoFilePath) & ".png"
        Next

        g.Dispose()
        bmp.Dispose()

    End Sub

    ''' <summary>
    ''' Hands the image, its box and the designer width and height to PhotoSizeFit.
    ''' ImagePositionSetSub then centers whatever size results, so it must run after this.
    ''' </summary>
    Private Sub ImageSizeSetSub(ByVal Idx As Integer)


        Dim ph As New LorraRia.PhotoSizeFit
        ph.PhotoSizeFit(PictureBox1(Idx).Image, PictureBox1(Idx), PicBox1Width, PicBox1Height)

    End Sub

    Private Sub ImagePositionSetSub(ByVal Idx As Integer)

        ' Centers the box in the designer area. With a 160×120 area at (10,20) and a box resized
        ' to 160×90, the result is x = 0/2 + 10 = 10 and y = 30/2 + 20 = 35.
        PictureBox1(Idx).Location = New Point(CInt((PicBox1Width - PictureBox1(Idx).Width) / 2 + PicBox1Left) _
                                                     , CInt((PicBox1Height - PictureBox1(Idx).Height) / 2 + PicBox1Top))


    End Sub

    Private Sub LayoutSetSub(ByVal Idx As Integer)

        ' Each slot after 0 is stacked 4 pixels below the previous one. Slot 0 keeps its designer
        ' position.
        If Idx > 0 Then
            GroupBox1(Idx).Location = New Point(GroupBox1(0).Left, (GroupBox1(Idx - 1).Bottom + 4))
        End If

    End Sub


    ''' <summary>
    ''' Saves as JPEG at picQuality, first clearing attributes so an existing file can be
    ''' overwritten. With no JPEG encoder it shows a message and writes nothing.
    ''' </summary>
    Public Sub SaveImageSub(ByVal objImage As System.Drawing.Image, ByVal photoFilePath As String)

        If File.Exists(photoFilePath) Then
            File.SetAttributes(photoFilePath, FileAttributes.Normal)
            File.SetAttributes(photoFilePath, FileAttributes.Archive)
        End If

        Dim ImageCodec As System.Drawing.Imaging.ImageCodecInfo = GetEncoderInfo("image/jpeg")

        '画像を保存する
        If Not (ImageCodec Is Nothing) Then
            Dim encoderParams As New System.Drawing.Imaging.EncoderParameters()
            encoderParams.Param(0) = New System.Drawing.Imaging.EncoderParameter( _
                System.Drawing.Imaging.Encoder.Quality, CType(picQuality, Long))
            ' The path's separators are normalized to the platform separator before saving.
            objImage.Save(photoFilePath.Replace("\", IO.Path.DirectorySeparatorChar), ImageCodec, encoderParams)
        Else
            MsgBox("Jpegのエンコーダが存在しないため保存することができません。" & vbCrLf & photoFilePath,
                   MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxSetForeground, "徒然Diary.NX")
        End If

    End Sub

    ''' <summary>
    ''' Searches the installed encoders in order and returns the first whose MIME type matches, or
    ''' Nothing if none does.
    ''' </summary>
    Public Function GetEncoderInfo(ByVal mimeType As String) As System.Drawing.Imaging.ImageCodecInfo

        Dim j As Integer
        Dim encoders As System.Drawing.Imaging.ImageCodecInfo()
        encoders = System.Drawing.Imaging.ImageCodecInfo.GetImageEncoders()

        For j = 0 To encoders.Length - 1
            If encoders(j).MimeType = mimeType Then
                Return encoders(j)
            End If
        Next j
        Return Nothing


    End Function

    ''' <summary>
    ''' Grows all five arrays to Idx + 1 elements, keeping existing ones. Callers pass the next free
    ''' index, so slots are always added at the end.
    ''' </summary>
    Private Sub controlArrayDefineSub(ByVal Idx As Integer)


        'カウントを１に初期化したらインデックス値に"1"加えた数を再定義する
        ReDim Preserve GroupBox1(0 To Idx)
        ReDim Preserve PictureBox1(0 To Idx)
        ReDim Preserve Label4(0 To Idx)
        ReDim Preserve Button1(0 To Idx)
        ReDim Preserve Button2(0 To Idx)

        ' Handlers are attached every time slot 0 is defined. Button2_MouseClick detaches them
        ' when the count reaches 0, so reusing slot 0 does not attach them twice.
        If Idx = 0 Then    '最初の一度はデザイナー上で作っておいたものを使う

            GroupBox1(0) = GroupBox1_0
            PictureBox1(0) = PictureBox1_000
            PictureBox1(0).Name = "PictureBox1_000"
            PictureBox1(0).SizeMode = PictureBoxSizeMode.StretchImage
            PictureBox1(0).BorderStyle = BorderStyle.None
            ToolTip1.SetToolTip(PictureBox1(0), "クリックすると再生します")
            AddHandler PictureBox1(0).MouseEnter, AddressOf PictureBox1_MouseEnter
            AddHandler PictureBox1(0).MouseLeave, AddressOf PictureBox1_MouseLeave
            AddHandler PictureBox1(0).MouseUp, AddressOf PictureBox1_MouseUp
            Label4(0) = Label4_0
            Label4(0).BorderStyle = BorderStyle.None
            Button1(0) = Button1_000
            Button2(0) = Button2_000

            '修正・削除ボタンを定義する
            AddHandler Button1(0).MouseClick, AddressOf Button1_MouseClick
            AddHandler Button2(0).MouseClick, AddressOf Button2_MouseClick

        Else    '２回目以降はコントロールを制御コードから定義する

            'GroupBox1
            GroupBox1(Idx) = New GroupBox
            GroupBox1(Idx).Size = GroupBox1(0).Size
            GroupBox1(Idx).Anchor = GroupBox1(0).Anchor
            GroupBox1(Idx).BackColor = GroupBox1(0).BackColor
            GroupBox1(Idx).ForeColor = GroupBox1(0).ForeColor
            GroupBox1(Idx).Font = GroupBox1(0).Font
            'Panel1にグループボックスを貼り付ける
            Panel1.Controls.Add(GroupBox1(Idx))

            'PictureBox1
            PictureBox1(Idx) = New PictureBox
            'グループボックスにPicture1（インデックス）を貼り付ける
            GroupBox1(Idx).Controls.Add(PictureBox1(Idx))

            ' The name follows the same three-digit pattern as the slot's buttons, so Idx 5 gives
            ' "PictureBox1_005".
            PictureBox1(Idx).Name = "PictureBox1_" & Idx.ToString("000")
            PictureBox1(Idx).SizeMode = PictureBoxSizeMode.StretchImage
            PictureBox1(Idx).BorderStyle = BorderStyle.None
            PictureBox1(Idx).Cursor = Cursors.Hand
            ToolTip1.SetToolTip(PictureBox1(Idx), "クリックすると再生します")
            AddHandler PictureBox1(Idx).MouseEnter, AddressOf PictureBox1_MouseEnter
            AddHandler PictureBox1(Idx).MouseLeave, AddressOf PictureBox1_MouseLeave
            AddHandler PictureBox1(Idx).MouseUp, AddressOf PictureBox1_MouseUp

            'Label4
            Label4(Idx) = New Label
            'グループボックスにLabel4（インデックス）を貼り付ける
            GroupBox1(Idx).Controls.Add(Label4(Idx))

            Label4(Idx).Size = Label4(0).Size
            Label4(Idx).Location = Label4(0).Location
            Label4(Idx).Anchor = Label4(0).Anchor
            Label4(Idx).Font = Label4(0).Font
            Label4(Idx).BackColor = Label4(0).BackColor
            Label4(Idx).ForeColor = Label4(0).ForeColor
            Label4(Idx).BorderStyle = Label4(0).BorderStyle

            'Button1　修正
            Button1(Idx) = New Button
            GroupBox1(Idx).Controls.Add(Button1(Idx))

            ' Button1_MouseClick and Button2_MouseClick parse this suffix back into the slot
            ' index, so Idx 12 gives "Button1_012".
            Button1(Idx).Name = "Button1_" & Idx.ToString("000")
            Button1(Idx).Location = Button1(0).Location
            Button1(Idx).Size = Button1(0).Size
            Button1(Idx).Image = Button1(0).Image
            Button1(Idx).Cursor = Button1(0).Cursor
            ' In dark mode the cloned buttons get slot 0's flat, borderless look.
            If DarkMode Then
                Button1(Idx).BackColor = Button1(0).BackColor
                Button1(Idx).FlatStyle = FlatStyle.Flat
                Button1(Idx).FlatAppearance.BorderSize = 0
            End If
            ToolTip1.SetToolTip(Button1(Idx), ToolTip1.GetToolTip(Button1(0)))
            AddHandler Button1(Idx).MouseClick, AddressOf Button1_MouseClick

            'Button2　削除
            Button2(Idx) = New Button
            GroupBox1(Idx).Controls.Add(Button2(Idx))

            Button2(Idx).Name = "Button2_" & Idx.ToString("000")
            Button2(Idx).Location = Button2(0).Location
            Button2(Idx).Size = Button2(0).Size
            Button2(Idx).Image = Button2(0).Image
            Button2(Idx).Cursor = Button2(0).Cursor
            If DarkMode Then
                Button2(Idx).BackColor = Button2(0).BackColor
                Button2(Idx).FlatStyle = FlatStyle.Flat
                Button2(Idx).FlatAppearance.BorderSize = 0
            End If
            ToolTip1.SetToolTip(Button2(Idx), ToolTip1.GetToolTip(Button2(0)))
            AddHandler Button2(Idx).MouseClick, AddressOf Button2_MouseClick

        End If

    End Sub

    Private Sub frmVideoList_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        Me.Focus()
    End Sub

    ''' <summary>
    ''' Scrolls Panel1 only when it is the child under the pointer. AutoScrollPosition reads back
    ''' negative and is set positive, hence the negation. One wheel notch (Delta 120) moves 12
    ''' pixels, and a positive Delta scrolls up.
    ''' </summary>
    Private Sub frmVideoList_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel

        Dim clientPos As Point = Me.PointToClient(Control.MousePosition)
        Dim top_control As Control = Me.GetChildAtPoint(clientPos, GetChildAtPointSkip.None)

        ' ScrollableControl に有効なコントロールであった場合
        If top_control Is Panel1 Then
            '現在の表示位置を取得する
            Dim p As Point = Panel1.AutoScrollPosition
            'マウスホイールの移動量だけ加算する
            p.Y = -p.Y
            p.Y = CInt(p.Y - (e.Delta / 10))
            '表示位置を設定する
            Panel1.AutoScrollPosition = p
        End If

    End Sub

    ''' <summary>
    ''' Shows the hovered item's ToolTipText in a balloon on the whole strip, with the strip's own
    ''' item tooltips turned off meanwhile. The ToolTipText property is read late-bound from sender.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles tsHelp.MouseEnter, tsClose.MouseEnter, tsSave.MouseEnter

        ''mouse移動中に何回も代入動作が有ってもいいのか疑問
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    ''' <summary>
    ''' Away from any button, the strip's item tooltips come back and the balloon text is cleared.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove

        'ToolStripのMoseMoveを有効にする
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            'MouseMoveが無効になる対策
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If


    End Sub


    ''' <summary>
    ''' Every popup of ToolTip1 is forced to 500×50 pixels, including the entry thumbnails'
    ''' tooltips.
    ''' </summary>
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup

        e.ToolTipSize = New Size(500, 50)

    End Sub


    ''' <summary>
    ''' Opens the keyword editor, then reloads the XML and rebuilds the links so edits show at once.
    ''' PictureBox5 is hidden while the editor is open.
    ''' </summary>
    Private Sub KeywordBtn_Click(sender As Object, e As EventArgs) Handles KeywordBtn.Click

        PictureBox5.Visible = False

        Dim dlg As New VelbeVan.NX.frmPhotoKeyWordAdd
        With dlg
            ' Positions the editor in screen coordinates over FlowLayoutPanel1: 50 pixels left and
            ' 100 up from it, and 100 pixels wider and taller.
            .ArgLocation = GroupBox2.PointToScreen(New Point(FlowLayoutPanel1.Location.X - 50, FlowLayoutPanel1.Location.Y - 100))
            .ArgSize = New Size(FlowLayoutPanel1.Size.Width + 100, FlowLayoutPanel1.Height + 100)
            .ShowDialog()
        End With

        Call PhotoKeywordXmlReadSub()

        Call KeywordDisplaySub()

        PictureBox5.Visible = True

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' Starts a new document on every call, so a missing file or a parse failure leaves
    ''' DocumentElement as Nothing and KeywordDisplaySub adds no links. The file is read as
    ''' Shift_JIS.
    ''' </summary>
    Private Sub PhotoKeywordXmlReadSub()
        xmlPhotoKeywordDoc = New XmlDocument
        If File.Exists(PhotoKeywordXmlFile) Then
            Try
                Using xmlfile As StreamReader = New System.IO.StreamReader(PhotoKeywordXmlFile, Encoding.GetEncoding("SHIFT_JIS"))
                    xmlPhotoKeywordDoc.Load(xmlfile)
                End Using
            Catch ex As Exception
                MsgBox("写真検索キーワードXMLデータが壊れているようです。" & vbCrLf & vbCrLf & _
                       ex.ToString, MsgBoxStyle.Exclamation, "徒然Diary.NX")
            End Try

        End If

        xmlPhotoKeywordRoot = xmlPhotoKeywordDoc.DocumentElement

    End Sub


    ''' <summary>
    ''' Rebuilds the keyword links from scratch: each child element of the root becomes a LinkLabel
    ''' showing its InnerText. SuspendLayout and ResumeLayout make the panel lay them out once.
    ''' </summary>
    Private Sub KeywordDisplaySub()

        FlowLayoutPanel1.SuspendLayout()
        FlowLayoutPanel1.Controls.Clear()
        FlowLayoutPanel1.AutoScroll = True

        If xmlPhotoKeywordRoot IsNot Nothing Then
            For Each xmlnode As XmlElement In xmlPhotoKeywordRoot.ChildNodes
                Dim newLnk As LinkLabel = New LinkLabel()
                newLnk.AutoSize = True
                newLnk.Cursor = System.Windows.Forms.Cursors.Hand
                newLnk.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
                ' Links use the same comment font size setting as TextBox3.
                newLnk.Font = New System.Drawing.Font("Meiryo UI", CInt(GetSetting("TALNOREL_Diary.NP", "StartUp", "CmtFontSize", "10")))
                newLnk.Text = xmlnode.InnerText
                newLnk.LinkColor = IIf(DarkMode, Color.White, Color.Blue)
                AddHandler newLnk.Click, AddressOf LnkLabel_Click	' イベントハンドラ定義
                FlowLayoutPanel1.Controls.Add(newLnk)
                FlowLayoutPanel1.Controls(FlowLayoutPanel1.Controls.Count - 1).Anchor = AnchorStyles.None
            Next xmlnode
        End If

        FlowLayoutPanel1.ResumeLayout()

    End Sub
    ''' <summary>
    ''' Appends the clicked keyword to the comment. Into an empty box it goes as is; after a line
    ''' break it is appended directly; otherwise a space is added first, so "river" then "bridge"
    ''' gives "river bridge".
    ''' </summary>
    Public Sub LnkLabel_Click(sender As Object, e As System.Windows.Forms.MouseEventArgs)

        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then

            If TextBox3.Text = "" Then
                TextBox3.Text = CType(sender, LinkLabel).Text
            Else
                If TextBox3.Text.EndsWith(vbCrLf) Then
                    TextBox3.AppendText(CType(sender, LinkLabel).Text)
                Else
                    TextBox3.AppendText(" " & CType(sender, LinkLabel).Text)
                End If
            End If
            TextBox3.SelectionStart = TextBox3.Text.Length
            TextBox3.Select()

        End If

    End Sub
End Class
End Namespace
