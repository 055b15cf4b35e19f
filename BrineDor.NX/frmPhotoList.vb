' Shows the photos of one date as a scrollable grid, each in a group box holding a picture box and
' a comment label, and lets the user reorder, edit, delete, enlarge, print and copy them. The
' caller fills the count, image, file name, comment and per-image flag arrays through the Link
' properties before showing the form, and reads them back with the two update flags after it
' closes. Load turns the designer's first group box, picture box and label into element 0 of three
' control arrays and clones the rest. Shown and the track bar size and flow the boxes into rows.
' Every edit keeps the four data arrays and three control arrays aligned by index, and a picture
' box's index is recovered from the three-digit suffix of its name.
Imports System.Xml
Imports LorraRia
Imports System.IO
Namespace BrineDor.NX

Public Class frmPhotoList


    'フォーム内各コントロールの設定変更
    Private LoadSw As Boolean = False   '初期ロード済み判定フラグ
    ''' <summary>
    ''' Only the save button sets this True; Closing asks for confirmation and clears the update
    ''' flags only while it is False.
    ''' </summary>
    Private ExitSw As Boolean           '保存フラグ Ture:保存、False:未保存
    Private CurDate As Date             '対象年月日
    ''' <summary>
    ''' Must not exceed the length of the arrays the caller supplies, because Load sizes the control
    ''' arrays from it; deleting a photo lowers it by one.
    ''' </summary>
    Private ImageKensu As Integer       '写真枚数
    Private ImageArray() As Image       '写真の配列
    Private FileNameArray() As String   '写真ファイル名の配列
    Private CommentArray() As String    'コメントの配列
    Private ImageUpdateFlag As Boolean      '写真更新フラグ
    Private CommentUpdateFlag As Boolean    'コメント更新フラグ
    ''' <summary>
    ''' One entry per photo; it travels with its photo on reorder and delete and becomes True when
    ''' PhotoEditSub changes that image.
    ''' </summary>
    Private ImageUpdateFlagArray() As Boolean   '写真更新フラグ配列　更新の場合を真
    Private TrackBarValue As Integer    '拡大縮小率
    Private GroupBox1() As GroupBox     'グループボックスの配列
    Private PictureBox1() As PictureBox  '写真（ピクチャーボックス）の配列
    Private Label1() As Label           'コメントラベルの配列
    ''' <summary>
    ''' Width factor for every group box, recomputed from the track bar in SizeChangeSub; Ritu2 is
    ''' the matching height factor.
    ''' </summary>
    Private Ritu1 As Single = 1.0       '写真長辺の拡大率
    Private Ritu2 As Single = 1.0       '写真短辺の拡大率
    Private GrpIniWidth As Integer      'グループボックス幅初期値
    Private GrpIniHeight As Integer     'グループボックス高さ初期値
    Private PicBoxIniWidth As Integer   '写真（ピクチャーボックス）幅初期値
    Private PicBoxIniHeight As Integer  '写真（ピクチャーボックス）高さ初期値
    ''' <summary>
    ''' A system drag-size rectangle centred on the mouse-down point; a drag starts only once the
    ''' pointer leaves it.
    ''' </summary>
    Private dragBox As Rectangle        'ドラッグ&ドロップ用変数
    ''' <summary>
    ''' While True, the mouse enter and leave handlers return at once, so the image fading and
    ''' restoring does not run during the first layout or a drop.
    ''' </summary>
    Private DispReadyFlag As Boolean = False    '画面展開中のマウスカーソルイベント通過判定
    ''' <summary>
    ''' Set to "SORT" when a drag starts from one of this form's picture boxes; DragDrop reorders
    ''' only in that case.
    ''' </summary>
    Private OperationFlag As String     '移動記録
    Private MotoIndex As Integer        'ドラッグムーブ移動元写真配列インデックス
    ''' <summary>
    ''' Index of the picture box last right-clicked; every context menu action and PhotoEditSub act
    ''' on this entry.
    ''' </summary>
    Private SelImageIndex As Integer    '右クリックで選択された写真配列インデックス

    'モジュール記念写真編集フォームを呼び出すコンストラクタ
    Private xmlPhotoKeywordDoc As XmlDocument
    Public Sub New(ByRef xmlDoc As XmlDocument)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' The XML document is only stored here; nothing else in this form reads the field.
        xmlPhotoKeywordDoc = xmlDoc
        Call CommonRegistryGetSub() 'モジュール初期値取得
        Call CommonInitializeSub(Me)        '初期化サブ

    End Sub

    ' プロパティ
    Public WriteOnly Property CurDateLink() As Date
        Set(value As Date)
            ' Shown in the status strip as yyyy/MM/dd and passed to the enlarge, print and copy
            ' forms, so it should be set before Show.
            CurDate = value
        End Set
    End Property
    '写真枚数
    Public Property ImageKensuLink() As Integer
        Get
            ' Read after closing, this gives the count left after any deletions.
            Return ImageKensu
        End Get
        Set(value As Integer)
            ImageKensu = value
        End Set
    End Property
    '写真配列
    Public Property ImageArrayLink() As Image()
        Get
            ' Returns whatever array the field holds at that moment; PhotoDeleteSub replaces it
            ' through ReDim Preserve, so callers should read it back rather than keep the array
            ' they passed in.
            Return ImageArray
        End Get
        Set(value As Image())
            ImageArray = value
        End Set
    End Property
    'ファイル名配列
    Public Property FileNameArrayLink() As String()
        Get
            Return FileNameArray
        End Get
        Set(value As String())
            FileNameArray = value
        End Set
    End Property
    'コメント配列
    Public Property CommentArrayLink() As String()
        Get
            Return CommentArray
        End Get
        Set(value As String())
            CommentArray = value
        End Set
    End Property

    ''' <summary>
    ''' Must hold at least ImageKensu entries, because reordering, deleting and editing index into
    ''' it.
    ''' </summary>
    Public Property ImageUpdateFlagArrayLink() As Boolean()
        Get
            Return ImageUpdateFlagArray
        End Get
        Set(value As Boolean())
            ImageUpdateFlagArray = value
        End Set
    End Property

    '写真更新フラグ読み取り
    Public ReadOnly Property GetImageUpdateFlagLink() As Boolean
        Get
            ' True after any reorder, delete or image edit; cleared when the user closes without
            ' saving.
            Return ImageUpdateFlag
        End Get
    End Property
    'コメント更新フラグ読み取り
    Public ReadOnly Property GetCommentUpdateFlagLink() As Boolean
        Get
            ' True after a comment is changed through the comment form; cleared when the user
            ' closes without saving.
            Return CommentUpdateFlag
        End Get
    End Property


    'フォームロード時の初期値セット
    Private Sub frmPhotoList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'ダークモード設定の反映
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))
        ' Stored as a string, so CBool turns the default "False" into False when no setting
        ' exists.
        Dim DarkModeClass As New LorraRia.DarkMode

        DarkModeClass.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        DarkModeClass.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip1, BaseMiddleColor2)
        DarkModeClass = Nothing

        ' Restores the window bounds and the track bar; because LoadSw is still False, the track
        ' bar change does not try to lay out the controls, which are not created until below.
        Call frmPhotoList_RegistrySub("Get")

        ' The unscaled designer sizes are kept so SizeChangeSub always scales from these and not
        ' from an already scaled size.
        GrpIniWidth = GroupBox1_0.Width         'グループボックス幅初期値
        GrpIniHeight = GroupBox1_0.Height       'グループボックス高さ初期値
        PicBoxIniWidth = PictureBox1_000.Width  '写真（ピクチャーボックス）幅初期値
        PicBoxIniHeight = PictureBox1_000.Height    '写真（ピクチャーボックス）高さ初期値

        '配列再定義
        ReDim GroupBox1(0 To ImageKensu - 1)
        ReDim PictureBox1(0 To ImageKensu - 1)
        ReDim Label1(0 To ImageKensu - 1)
        Call ControlArrayCreateSub()     '各コントロールの配列化とコントロール生成

        TsLabel11.Text = ""
        TsLabel13.Text = ""
        TsLabel12.Text = ""
        ImageUpdateFlag = False 'フラグ初期化
        TsSave.Enabled = False  '保存ボタン無効
        TsLabel2.Text = CurDate.ToString("yyyy/MM/dd")

        '写真、写真名、コメントの表示
        For i = 0 To ImageKensu - 1
            ' Cleared first so an entry whose assignment fails does not keep text from before.
            Label1(i).Text = ""
            Try
                'ピクチャーボックスへ写真を配置
                GroupBox1(i).Text = Path.GetFileName(FileNameArray(i)) '拡張子を含むファイル名を表示
                PictureBox1(i).Image = ImageArray(i)
                ' Comments are stored with tabs in place of line breaks; this turns them back for
                ' display, and the comment editor below does the reverse.
                Label1(i).Text = Replace(CommentArray(i), vbTab, vbCrLf)
                PictureBox1(i).Cursor = Cursors.Hand
                PictureBox1(i).Visible = True
            Catch ex As Exception
                PictureBox1(i).Image = My.Resources.loadFail
                PictureBox1(i).Cursor = Cursors.Default
                PictureBox1(i).Visible = True
                TsLabel11.Text = "存在しないか壊れている写真があります"
            End Try
        Next
        TsLabel12.Text = "写真枚数:" & ImageKensu & "枚"

    End Sub
    'ウィンドウリサイズ時の表示変更
    Private Sub frmPhotoList_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Skipped until Shown has run, since the group boxes do not exist or are not laid out
        ' before that.
        If LoadSw Then Call SizeChangeSub()
    End Sub

    'StatusStrip1の表示変更
    Public Sub StatusStrip1_Paint(sender As Object, e As PaintEventArgs) Handles StatusStrip1.Paint
        Dim GradationClass As New Gradation
        GradationClass.ControlGradation(StatusStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub
    '画面表示後の処理
    Private Sub frmPhotoList_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        ' The boxes appear while this flag is True, so pointer enter and leave events raised
        ' meanwhile do not swap images.
        DispReadyFlag = True
        Call SizeChangeSub()   '表示処理サブ
        DispReadyFlag = False
        LoadSw = True
        Me.Focus()'  キーダウンのイベントドリブンを機能させる

    End Sub
    '閉じる前の最後の処理
    Private Sub frmPhotoList_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing


        ' Window settings are written first, so they are saved even when the close is cancelled
        ' below.
        Call frmPhotoList_RegistrySub("Save")        'レジストリ記録

        ' An enabled save button means something changed. Yes clears both flags so the caller sees
        ' no changes; No cancels the close. After Save, ExitSw is True and the flags pass to the
        ' caller unchanged.
        If ExitSw = False Then
            If TsSave.Enabled Then
                If MsgBox("更新されている可能性があります。保存せずに終了してもいいですか？",
                          MsgBoxStyle.YesNo, "徒然Diary.NX") = MsgBoxResult.Yes Then
                    ImageUpdateFlag = False
                    CommentUpdateFlag = False
                Else
                    e.Cancel = True
                End If

            Else
                ImageUpdateFlag = False
                CommentUpdateFlag = False
            End If
        End If

        ' Exit For stops the enumeration right after closing a form, since that changes the
        ' OpenForms collection being looped over.
        For Each f As Form In Application.OpenForms
            If f.Name = "frmHelp" Then
                f.Close()
                Exit For
            End If
        Next

    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles TsSave.MouseEnter, TsExit.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles TsSave.MouseLeave, TsExit.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub
    'ｘ印クリック
    Private Sub TsExit_Click(sender As Object, e As EventArgs) Handles TsExit.Click
        ' Escape also closes without touching ExitSw, so both paths go through the same
        ' unsaved-changes prompt.
        ExitSw = False
        Me.Close()
    End Sub
    '記録するクリック
    Private Sub TsSave_Click(sender As Object, e As EventArgs) Handles TsSave.Click
        ' With ExitSw True, Closing skips the prompt and keeps the update flags for the caller.
        ExitSw = True
        Me.Close()
    End Sub
    'ヘルプボタンクリック
    Private Sub TsHelp_Click(sender As Object, e As EventArgs) Handles TsHelp.Click
        Dim FormHelp = New TRZR_Help.NX.frmHelp
        FormHelp.cmdLinkAddress = "Photo.htm#0038"  'リンク先の指定
        FormHelp.Show(Me)  'フォームの表示

    End Sub

    'キーボードイベントで下スクロール
    Private Sub frmPhotoList_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode

            Case Keys.Escape
                Me.Close()
            Case Keys.Up
                ' AutoScrollPosition reads back as negative offsets but is set with positive ones,
                ' hence the negation: scrolled 100 down, the getter gives -100 and Up sets 70.
                Panel1.AutoScrollPosition = New Point(0, -Panel1.AutoScrollPosition.Y - 30)
                ' Suppressing the key keeps it from also reaching the focused control.
                e.SuppressKeyPress = True
            Case Keys.Down
                Panel1.AutoScrollPosition = New Point(0, -Panel1.AutoScrollPosition.Y + 30)
                e.SuppressKeyPress = True
        End Select

    End Sub

    '写真の上にマウスカーソルが移動したら半透明にする
    Private Sub PictureBox1_MouseEnter(sender As Object, e As EventArgs)

        If DispReadyFlag = True Then Exit Sub

        If CType(sender, PictureBox).Image IsNot Nothing Then
            ' Keeps the original image so MouseLeave, a left click or a drop can put it back while
            ' the box shows a copy with 0.5 opacity.
            tempImage = CType(sender, PictureBox).Image
            Dim OpacityClass As New SetImageOpacity
            CType(sender, PictureBox).Image = OpacityClass.SetImageOpacity(CType(sender, PictureBox).Image, 0.5)
            OpacityClass.Dispose()
            TsLabel13.Text = ""
        Else
            tempImage = Nothing
            TsLabel13.Text = ""
        End If

    End Sub

    'カーソルが写真枠外へ出たら不透明にする
    Private Sub PictureBox1_MouseLeave(sender As Object, e As EventArgs)

        If DispReadyFlag = True Then Exit Sub

        If tempImage IsNot Nothing Then
            Dim oldImage As Image = CType(sender, PictureBox).Image
            CType(sender, PictureBox).Image = tempImage
            ' Only the faded copy is disposed: never the original it replaces, and never any image
            ' that is still an entry in ImageArray.
            If oldImage IsNot Nothing AndAlso oldImage IsNot tempImage AndAlso Array.IndexOf(ImageArray, oldImage) < 0 Then oldImage.Dispose()
            tempImage = Nothing
            TsLabel13.Text = ""

        End If
    End Sub
    'マウスをクリックした時の動作。左クリックの時は写真の拡大表示
    Private Sub PictureBox1_MouseUp_Left(sender As Object, e As MouseEventArgs)
        ' Picture boxes are named "PictureBox1_" plus a three-digit index, so the last three
        ' characters convert to the index, e.g. PictureBox1_007 gives 7; this maps back correctly
        ' for indices 0 to 999.
        Dim index As Integer = Strings.Right(sender.name, 3)

        ' 左クリックの場合写真を拡大表示
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' Puts the unfaded original back before the viewer receives the picture boxes.
            If tempImage IsNot Nothing Then PictureBox1(index).Image = tempImage
            If PictureBox1(index).Image IsNot Nothing Then
                '写真表示
                Dim PhotoEnlargeClass As New BelraRa.NX.PhotoEnlarge
                ' Every box's Tag is rebuilt as "file name/comment" from the current arrays,
                ' because reordering may have moved entries since the last time.
                For ix = 0 To PictureBox1.GetUpperBound(0)
                    PictureBox1(ix).Tag = FileNameArray(ix) & "/" & CommentArray(ix)
                Next
                Call PhotoEnlargeClass.PhotoEnlarge(PictureBox1, index, CurDate)
            End If

        End If

    End Sub

    'ドラッグアンドドロップ処理　マウスカーソルを下ろし場所を記録　MouseDown
    Public Sub PictureBox1_MouseDown_DragDrop(sender As Object, e As MouseEventArgs)
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            Dim dragSize As Size = SystemInformation.DragSize
            ' With a 4 by 4 drag size, a press at (50, 60) gives the rectangle (48, 58, 4, 4); the
            ' previous drag state is reset on each press.
            dragBox = New Rectangle(New Point(e.X - (dragSize.Width / 2), e.Y - (dragSize.Height / 2)), dragSize)
            OperationFlag = ""
            MotoIndex = 0
        End If
    End Sub
    'ドラッグアンドドロップ処理　マウスが移動しているかチェック　MouseMove
    Public Sub PictureBox1_MouseMove_DragDrop(sender As Object, e As MouseEventArgs)
        Dim index As Integer = Strings.Right(sender.name, 3)
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' The data is put in the FileDrop format so DragEnter, which tests for that format,
            ' accepts it; DoDragDrop returns only after the drop or cancel.
            If dragBox <> Rectangle.Empty AndAlso Not dragBox.Contains(e.X, e.Y) Then
                OperationFlag = "SORT"
                MotoIndex = index
                Dim data As New DataObject(DataFormats.FileDrop, "SORT")
                PictureBox1(index).DoDragDrop(data, DragDropEffects.All)
            Else
                OperationFlag = ""
                MotoIndex = 0
            End If
        End If
    End Sub
    'ドラッグアンドドロップ処理　マウスムーブ中　DragEnter
    Public Sub PictureBox1_DragEnter(sender As Object, e As DragEventArgs)
        Dim index As Integer = Strings.Right(sender.name, 3)
        If dragBox <> Rectangle.Empty Then
            ' A drop inserts the source just before the target, so dropping on the source itself
            ' or on the box right after it would leave the order unchanged and is refused.
            If index <> MotoIndex And index - 1 <> MotoIndex Then
                ' Outside drags in the FileDrop format are also accepted here, but DragDrop acts
                ' only when OperationFlag is "SORT".
                If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                    e.Effect = DragDropEffects.Copy
                Else
                    e.Effect = DragDropEffects.None
                End If
            Else
                e.Effect = DragDropEffects.None
            End If
        End If

    End Sub
    'ドラッグアンドドロップ処理　ドロップ時の動作　DragDrop
    Public Sub PictureBox1_DragDrop(sender As Object, e As DragEventArgs)

        DispReadyFlag = True    '写真中心へのカーソル上げおろしイベント停止
        If OperationFlag = "SORT" Then
            '写真の入れ替え
            Dim tmpInteger As Integer
            Dim tmpImage As Image
            Dim tmpString As String
            Dim tmpComment As String
            Dim tmpBoolean As Boolean
            Dim tmpGBText As String
            Dim tmpPbImage As Image
            Dim tmpPbSize As Size
            Dim tmpPbLocation As Point
            Dim tmpLabel1Text As String
            Dim tmpLabel1Location As Point
            ' Dropping on index moves the source to the slot just before it: source 1 dropped on 4
            ' shifts entries 2 and 3 left and puts the source at 3; source 4 dropped on 1 shifts
            ' entries 1 to 3 right and puts the source at 1.
            Dim index As Integer = Strings.Right(sender.name, 3)
            If index <> MotoIndex And index - 1 <> MotoIndex Then
                '移送元の保管
                tmpImage = ImageArray(MotoIndex)
                tmpString = FileNameArray(MotoIndex)
                tmpComment = CommentArray(MotoIndex)
                tmpBoolean = ImageUpdateFlagArray(MotoIndex)
                tmpGBText = GroupBox1(MotoIndex).Text
                tmpPbImage = PictureBox1(MotoIndex).Image
                tmpPbSize = PictureBox1(MotoIndex).Size
                tmpPbLocation = PictureBox1(MotoIndex).Location
                tmpLabel1Text = Label1(MotoIndex).Text
                tmpLabel1Location = Label1(MotoIndex).Location
                ' Data arrays and control contents shift together so the index of every array
                ' keeps pointing at the same photo.
                If MotoIndex < index Then
                    For ix = MotoIndex + 1 To index - 1
                        ImageArray(ix - 1) = ImageArray(ix)
                        FileNameArray(ix - 1) = FileNameArray(ix)
                        CommentArray(ix - 1) = CommentArray(ix)
                        ImageUpdateFlagArray(ix - 1) = ImageUpdateFlagArray(ix)

                        GroupBox1(ix - 1).Text = GroupBox1(ix).Text
                        PictureBox1(ix - 1).Image = PictureBox1(ix).Image
                        Label1(ix - 1).Text = Label1(ix).Text
                        Label1(ix - 1).Location = Label1(ix).Location
                    Next
                    tmpInteger = index - 1
                Else
                    For ix = MotoIndex - 1 To index Step -1
                        ImageArray(ix + 1) = ImageArray(ix)
                        FileNameArray(ix + 1) = FileNameArray(ix)
                        CommentArray(ix + 1) = CommentArray(ix)
                        ImageUpdateFlagArray(ix + 1) = ImageUpdateFlagArray(ix)

                        GroupBox1(ix + 1).Text = GroupBox1(ix).Text
                        PictureBox1(ix + 1).Image = PictureBox1(ix).Image
                        Label1(ix + 1).Text = Label1(ix).Text
                        Label1(ix + 1).Location = Label1(ix).Location
                    Next
                    tmpInteger = index
                End If
                ImageArray(tmpInteger) = tmpImage
                FileNameArray(tmpInteger) = tmpString
                CommentArray(tmpInteger) = tmpComment
                ImageUpdateFlagArray(tmpInteger) = tmpBoolean

                GroupBox1(tmpInteger).Text = tmpGBText
                PictureBox1(tmpInteger).Image = tmpPbImage
                Label1(tmpInteger).Text = tmpLabel1Text
                Label1(tmpInteger).Location = tmpLabel1Location
                ' In the forward move the stored picture-box image is replaced by tempImage, the
                ' unfaded original saved when the pointer entered the source box.
                If tmpInteger = index - 1 Then
                    If tempImage IsNot Nothing Then PictureBox1(tmpInteger).Image = tempImage
                End If
                ImageUpdateFlag = True
                TsSave.Enabled = True
            End If
            tempImage = Nothing
            TsLabel13.Text = ""
        End If
        DispReadyFlag = False
    End Sub

    '写真上での右クリック時に編集項目メニューを表示する
    Public Sub PictureBox1_MouseUp_Right(sender As Object, e As MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Right Then
            SelImageIndex = Strings.Right(sender.name, 3)
            '写真サイズが小さい場合、「サイズ変更」メニュークリック時に警告メッセージを出しているが、gifは排除できない
            Dim Ext As String = Path.GetExtension(FileNameArray(SelImageIndex)).ToLower
            ' Resizing is offered only for .jpg, .jpeg and .png; ToLower makes the test
            ' case-insensitive, so "A.JPG" enables it and ".gif" does not.
            csPhotoSize.Enabled = IIf(Ext <> ".jpg" And Ext <> ".jpeg" And Ext <> ".png", False, True)
            ' Both MouseUp handlers run for every release, and each one acts only on its own
            ' button.
            ContextMenuStrip1.Show(CType(sender, Control), New Point(e.X, e.Y))
        End If

    End Sub
    '写真上での右クリックによる編集項目クリック
    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "csComment"    'コメント入力
                ' No ShowDialog is called here, so updateLink and CommentLink hold whatever state
                ' the frmComment constructor leaves.
                Using FormComment = New frmComment(ImageArray(SelImageIndex), FileNameArray(SelImageIndex), CommentArray(SelImageIndex))
                    If FormComment.updateLink Then
                        Label1(SelImageIndex).Text = FormComment.CommentLink
                        ' The label keeps the line breaks while the array gets the tab-joined
                        ' form, the reverse of the conversion in Load.
                        CommentArray(SelImageIndex) = Replace(FormComment.CommentLink, vbCrLf, vbTab)
                        CommentUpdateFlag = True
                        TsSave.Enabled = True
                    End If
                End Using
            Case "csPhotoSize"  'サイズ変換
                Call PhotoEditSub(1)
            Case "csPhotoTrim"  'トリミング
                Call PhotoEditSub(2)
            Case "csPhotoContrast"  'コントラスト、明るさ、色合い
                Call PhotoEditSub(3)
            Case "csPhotoString"    '文字入れ
                Call PhotoEditSub(4)
            Case "csPhotoDelete"    '写真削除
                Call PhotoDeleteSub(SelImageIndex)
            Case "csPhotoLarge" '拡大表示
                Application.DoEvents()
                If PictureBox1(SelImageIndex).Image IsNot Nothing Then
                    '写真表示
                    Dim PhotoEnlargeClass As New BelraRa.NX.PhotoEnlarge
                    For ix = 0 To PictureBox1.GetUpperBound(0)
                        PictureBox1(ix).Tag = FileNameArray(ix) & "/" & CommentArray(ix)
                    Next
                    Call PhotoEnlargeClass.PhotoEnlarge(PictureBox1, SelImageIndex, CurDate)
                End If
            Case "csPhotoPrint" '印刷
                Application.DoEvents()
                If PictureBox1(SelImageIndex).Image IsNot Nothing Then
                    Dim PrintForm = New TALNOREL_PhotoPrint.NX.frmSinglePrint
                    PrintForm.cmdImgTypePro = 0                     '写真タイプ
                    ' The array entry is printed rather than the picture box image, so a faded
                    ' hover copy is never sent to the printer.
                    PrintForm.cmdImageDataPro = ImageArray(SelImageIndex)          '「写真」の時の写真
                    PrintForm.cmdCommentDataPro = CommentArray(SelImageIndex)      'コメント
                    PrintForm.cmdDatePro = CurDate
                    PrintForm.ShowDialog()
                    PrintForm.Dispose()
                End If
            Case "csPhotoCopy"
                Using FormCopy = New frmPhotoCopy
                    FormCopy.CurDateLink = CurDate
                    FormCopy.OrgFNameLink = Path.GetFileName(FileNameArray(SelImageIndex))
                    FormCopy.imageLink = ImageArray(SelImageIndex)
                    FormCopy.ShowDialog()
                End Using
            Case "csClipCopy"
                '写真のクリップボードへのコピー
                Clipboard.SetImage(New Bitmap(ImageArray(SelImageIndex)))
                Dim x = PictureBox1(SelImageIndex).Left + (PictureBox1(SelImageIndex).Width \ 2)
                Dim y = PictureBox1(SelImageIndex).Top + (PictureBox1(SelImageIndex).Height \ 2)
                ToolTip1.Show("この写真をクリップボードにコピーしました", GroupBox1(SelImageIndex), x, y, 2000)
        End Select


    End Sub
    '写真編集モジュール呼び出し
    Public Sub PhotoEditSub(para As Integer)
        ' Declared without a type, so the editor form is late-bound; each of the four forms is
        ' read through the same updateLink, imageLink and Dispose members.
        Dim formPhotoEdit = Nothing
        Select Case para
            Case 1
                formPhotoEdit = New frmSizeChange(0, 0, ImageArray(SelImageIndex), False) '写真サイズ変換
            Case 2
                formPhotoEdit = New frmTrimming(0, 0, ImageArray(SelImageIndex), False)'トリミング
            Case 3
                formPhotoEdit = New frmBrightDark(ImageArray(SelImageIndex)) 'コントラスト、明るさ、色味
            Case 4
                formPhotoEdit = New frmDrawString(ImageArray(SelImageIndex), CommentArray(SelImageIndex)) '文字入れ
        End Select

        ' An accepted edit replaces both the displayed image and the array entry and marks that
        ' entry in the per-image flag array.
        If formPhotoEdit.updateLink = True Then
            PictureBox1(SelImageIndex).Image = formPhotoEdit.imageLink
            ImageArray(SelImageIndex) = formPhotoEdit.imageLink
            ImageUpdateFlagArray(SelImageIndex) = True
            ImageUpdateFlag = True
            TsSave.Enabled = True
        End If
        formPhotoEdit.Dispose()
        formPhotoEdit = Nothing

    End Sub

    '写真の削除
    Public Sub PhotoDeleteSub(Index As Integer)

        ' Entries after the deleted one move down one slot: with 5 photos, deleting 1 moves 2 to 4
        ' into 1 to 3, disposes the controls at 4 and trims every array to 0 to 3.
        For i = Index + 1 To ImageKensu - 1
            ImageArray(i - 1) = ImageArray(i)
            FileNameArray(i - 1) = FileNameArray(i)
            CommentArray(i - 1) = CommentArray(i)
            ImageUpdateFlagArray(i - 1) = ImageUpdateFlagArray(i)

            GroupBox1(i - 1).Text = GroupBox1(i).Text
            PictureBox1(i - 1).Image = PictureBox1(i).Image
            Label1(i - 1).Text = Label1(i).Text
        Next
        ImageKensu -= 1
        TsLabel12.Text = "写真枚数:" & ImageKensu & "枚"
        GroupBox1(ImageKensu).Dispose()
        PictureBox1(ImageKensu).Dispose()
        Label1(ImageKensu).Dispose()
        ' When the last photo is deleted, the arrays keep their single slot, and a count of 0
        ' makes SizeChangeSub return at once.
        If ImageKensu > 0 Then
            ReDim Preserve ImageArray(0 To ImageKensu - 1)
            ReDim Preserve FileNameArray(0 To ImageKensu - 1)
            ReDim Preserve CommentArray(0 To ImageKensu - 1)
            ReDim Preserve ImageUpdateFlagArray(0 To ImageKensu - 1)
            ReDim Preserve GroupBox1(0 To ImageKensu - 1)
            ReDim Preserve PictureBox1(0 To ImageKensu - 1)
            ReDim Preserve Label1(0 To ImageKensu - 1)

        End If
        ImageUpdateFlag = True
        TsSave.Enabled = True

    End Sub

    'フォームの保存と復元　レジストリ操作
    Private Sub frmPhotoList_RegistrySub(ByRef Syori As String)

        Select Case Syori
            Case "Get"     'レジストリ読み込み
                ' The stored window state defaults to the current one; bounds are applied only for
                ' a normal window, so a maximized form keeps its designer bounds to restore to.
                Dim FormState As Integer = CInt(GetSetting("TALNOREL_Diary.NP", "PhotoList", "wState", CStr(CInt(Me.WindowState))))
                If FormState = FormWindowState.Normal Then
                    Me.Left = GetSetting("TALNOREL_Diary.NP", "PhotoList", "LeftPos", CStr(Me.Left))
                    Me.Top = GetSetting("TALNOREL_Diary.NP", "PhotoList", "TopPos", CStr(Me.Top))
                    Me.Width = GetSetting("TALNOREL_Diary.NP", "PhotoList", "Width", CStr(Me.Width))
                    Me.Height = GetSetting("TALNOREL_Diary.NP", "PhotoList", "Height", CStr(Me.Height))
                End If
                Me.WindowState = FormState
                ' The string setting converts implicitly to an Integer; with no saved value the
                ' track bar starts at 0.
                TrackBar1.Value = GetSetting("TALNOREL_Diary.NP", "PhotoList", "TrackBar", CStr(0))

            Case "Save"     'レジストリ書き込み
                SaveSetting("TALNOREL_Diary.NP", "PhotoList", "wState", CStr(CInt(Me.WindowState)))
                SaveSetting("TALNOREL_Diary.NP", "PhotoList", "LeftPos", CStr(Me.Left))
                SaveSetting("TALNOREL_Diary.NP", "PhotoList", "TopPos", CStr(Me.Top))
                SaveSetting("TALNOREL_Diary.NP", "PhotoList", "Width", CStr(Me.Width))
                SaveSetting("TALNOREL_Diary.NP", "PhotoList", "Height", CStr(Me.Height))
                SaveSetting("TALNOREL_Diary.NP", "PhotoList", "TrackBar", CStr(TrackBar1.Value))
        End Select


    End Sub
    '表示サイズ変更
    Private Sub SizeChangeSub()

        If ImageKensu = 0 Then Exit Sub
        ' Width grows twice as fast as height: at track bar value 5, Ritu1 is 2 and Ritu2 is 1.5,
        ' so a 200-pixel-wide designer group box becomes 400.
        Ritu1 = TrackBar1.Value / 5 + 1
        Ritu2 = TrackBar1.Value / 10 + 1
        GroupBox1(0).Width = GrpIniWidth * Ritu1      'グループボックス幅初期値
        GroupBox1(0).Height = GrpIniHeight * Ritu2     'グループボックス高さ初期値
        ' Every box is hidden while it is resized, and GroupBoxLayoutSub shows each one again once
        ' it has been placed.
        GroupBox1(0).Visible = False

        For i = 1 To ImageKensu - 1
            GroupBox1(i).Size = GroupBox1(0).Size
            GroupBox1(i).Visible = False
        Next

        For i = 0 To ImageKensu - 1
            ' Each label fills the group box below its picture box, with a 4-pixel margin on every
            ' side.
            Label1(i).Top = PictureBox1(i).Bottom + 4
            Label1(i).Height = GroupBox1(i).Height - Label1(i).Top - 4
            Label1(i).Left = 4
            Label1(i).Width = GroupBox1(i).Width - 8
        Next

        Call GroupBoxLayoutSub()

    End Sub

    'GroupBox配置場所設定
    Private Sub GroupBoxLayoutSub()
        GroupBox1(0).Location = New Point(0, 0)     '表示位置を決定
        GroupBox1(0).Visible = True
        For i = 1 To ImageKensu - 1
            ' Boxes flow left to right with 8-pixel gaps and start a new row when the next one
            ' would reach the panel's client width. With width 900 and 400-pixel boxes, box 1
            ' starts at 408 (ending at 808), and box 2 would end at 1216, so it wraps to x 0.
            If GroupBox1(i - 1).Right + 8 + GroupBox1(i).Width < Panel1.ClientSize.Width Then
                GroupBox1(i).Location = New Point(GroupBox1(i - 1).Right + 8, GroupBox1(i - 1).Top)  '表示位置を決定
            Else
                ' A wrapped box sits 8 pixels below the previous box; since all boxes share one
                ' size, the rows line up.
                GroupBox1(i).Location = New Point(0, GroupBox1(i - 1).Bottom + 8)  '表示位置を決定
            End If
            GroupBox1(i).Visible = True
        Next

    End Sub
    '各コントロールの配列化とコントロール生成
    Private Sub ControlArrayCreateSub()
        '初期位置にあるGroupBoxを配列に格納
        GroupBox1(0) = GroupBox1_0
        ' Element 0 is always the designer's controls, and the other elements copy its look, size
        ' and anchor.
        GroupBox1(0).Visible = False
        'GroupBoxの残りの写真数分生成
        For i = 1 To ImageKensu - 1
            GroupBox1(i) = New GroupBox
            GroupBox1(i).BackColor = GroupBox1(0).BackColor
            GroupBox1(i).ForeColor = GroupBox1(0).ForeColor
            GroupBox1(i).Font = GroupBox1(0).Font
            GroupBox1(i).Size = GroupBox1(0).Size
            Panel1.Controls.Add(GroupBox1(i))
        Next
        '初期位置にあるPictureBoxを配列に格納
        PictureBox1(0) = PictureBox1_000
        'PictureBoxの残りの写真数分生成
        For i = 1 To ImageKensu - 1
            PictureBox1(i) = New PictureBox
            PictureBox1(i).Location = PictureBox1(0).Location
            PictureBox1(i).Size = PictureBox1(0).Size
            PictureBox1(i).SizeMode = PictureBox1(0).SizeMode
            PictureBox1(i).Anchor = PictureBox1(0).Anchor
            GroupBox1(i).Controls.Add(PictureBox1(i))
        Next
        'PictureBoxの写真枚数分イベント設定
        For i = 0 To ImageKensu - 1
            ' The three-digit suffix is what every handler converts back to the array index, so
            ' this naming must stay in step with Strings.Right(..., 3).
            PictureBox1(i).Name = "PictureBox1_" & i.ToString("000")
            PictureBox1(i).BorderStyle = BorderStyle.None
            AddHandler PictureBox1(i).MouseEnter, AddressOf PictureBox1_MouseEnter  'マウスカーソルがボックスに入ったらイベントドリブン
            AddHandler PictureBox1(i).MouseLeave, AddressOf PictureBox1_MouseLeave  'マウスカーソルがボックスから出たらイベントドリブン
            AddHandler PictureBox1(i).MouseUp, AddressOf PictureBox1_MouseUp_Left
            ' Both MouseUp handlers are attached to the same box; each checks the button it
            ' handles.
            AddHandler PictureBox1(i).MouseUp, AddressOf PictureBox1_MouseUp_Right   '右クリック
            '以下ドラッグ&ドロップ用写真の位置変更　PictureBox1_MouseDown_DragDrop
            PictureBox1(i).AllowDrop = True
            AddHandler PictureBox1(i).MouseDown, AddressOf PictureBox1_MouseDown_DragDrop   'マウスクリック
            AddHandler PictureBox1(i).MouseMove, AddressOf PictureBox1_MouseMove_DragDrop   'マウス移動
            AddHandler PictureBox1(i).DragEnter, AddressOf PictureBox1_DragEnter    'ドラッグエンター
            AddHandler PictureBox1(i).DragDrop, AddressOf PictureBox1_DragDrop  'ドロップ
        Next
        '初期位置にあるLabelを配列に格納
        Label1(0) = Label1_000
        For i = 1 To ImageKensu - 1
            Label1(i) = New Label
            Label1(i).Anchor = Label1(0).Anchor
            Label1(i).Font = Label1(0).Font
            GroupBox1(i).Controls.Add(Label1(i))
        Next
        For i = 0 To ImageKensu - 1
            Label1(i).AutoSize = False     '自動サイズ調整オフ
            Label1(i).BackColor = Color.Transparent
            Label1(i).ForeColor = Color.White
            Label1(i).BorderStyle = BorderStyle.None
            Label1(i).TextAlign = ContentAlignment.TopCenter
            ' Every comment label, element 0 included, gets the designer's font family at the size
            ' stored in the settings, 10 when none is saved.
            Label1(i).Font = New Font(Label1(i).Font.Name, CInt(GetSetting("TALNOREL_Diary.NP", "StartUp", "CmtFontSize", "10")))
            Label1(i).Visible = True
        Next

    End Sub


    '写真の拡大率変更　TrackBar1_ValueChanged
    Private Sub TrackBar1_ValueChanged(sender As Object, e As EventArgs) Handles TrackBar1.ValueChanged
        ' Ignored until Shown, so restoring the saved value during Load does not lay out controls
        ' that do not exist yet.
        If LoadSw Then Call SizeChangeSub()
    End Sub


    'ツールストリップのツールチップ表示　MouseEnter
    Private Sub ToolStrip1_MouseEnter_ToolTip(sender As Object, e As EventArgs) Handles TsHelp.MouseEnter, TsSave.MouseEnter, TsExit.MouseEnter
        ' While the pointer is on a button, the strip's own item tooltips are turned off and the
        ' button's ToolTipText shows as a balloon over the whole strip.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub
    'ツールストリップのツールチップ表示　MouseMove
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Away from any button, the built-in item tooltips come back and the balloon text is
        ' cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub
    'ツールチップが画面外にはみ出す場合の修正（Popup ツールチップの大きさを定義する）
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every tooltip popup from ToolTip1, including the clipboard note, is forced to 500 by 50
        ' pixels.
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
