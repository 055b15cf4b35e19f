' Provides a window for managing a folder of small icon images and inserting them into the parent
' form's active text control. When the window is shown, the images listed in the XML file are
' loaded into PictureBoxes in FlowLayoutPanel1, and their order in the panel's Controls collection
' is the icon order. Each box's Tag holds "path<TAB>comment", and its BackgroundImage works as a
' hidden marker. Users can reorder icons by internal drag ("SORT"), add image files by dropping or
' pasting them, and comment, hide, copy or delete icons from the context menu. An enabled tsSave
' serves as the unsaved-changes flag. DataSaveSub then syncs the folder's files with the panel and
' rewrites the XML in panel order.
Imports System.IO, System.Xml
Namespace PelreNix.NX
Public Class frmIconImageAdd
    Inherits System.Windows.Forms.Form
    '本画面の表示状態記憶フラグ
    Private LoadSw As Boolean = False
    '親フォーム
    Dim OyaForm As New TRZR_Diary.NX.Form1
    Private IconImageFolder As String
    Private IconImageXmlFile As String
    ''' <summary>
    ''' Rectangle of SystemInformation.DragSize centred on the last left mouse-down point; a drag
    ''' starts only when the pointer leaves it.
    ''' </summary>
    Private dragBox As Rectangle
    ''' <summary>
    ''' "SORT" only while an internal reorder drag is in progress, "" otherwise; the drag handlers
    ''' use it to tell an internal reorder from files dragged in from outside.
    ''' </summary>
    Private OperationFlag As String
    ''' <summary>
    ''' Panel index of the box being dragged during a sort, -1 when no sort is active.
    ''' </summary>
    Private MotoIndex As Integer
    ''' <summary>
    ''' The PictureBox being moved by the current sort drag; SetChildIndex moves this same control
    ''' object.
    ''' </summary>
    Private MotoPicBox As PictureBox
    ''' <summary>
    ''' True while any drag is over the window, so the hover effect in PicBoxArray_MouseEnter is
    ''' suppressed during drags.
    ''' </summary>
    Private Dropping As Boolean
    ''' <summary>
    ''' Panel index of the box last right-clicked; the context menu commands act on this index.
    ''' </summary>
    Private SelImageIdx As Integer
    ''' <summary>
    ''' Screen position of the last right-click on a box.
    ''' </summary>
    Private pnt As Point
    ''' <summary>
    ''' Panel-relative position of the last right-click on the empty panel, used to place the paste
    ''' error tooltips.
    ''' </summary>
    Private Pointw As Point

    'フォームの初期処理
    Public Sub New(ByRef Oya As Form, ByVal imgFolder As String, ByVal xmlFile As String)
        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        CommonInitializeSub(Me)

        ' The passed form is stored as the parent form type, whose tsIconImageAdd menu item and
        ' ActiveCtl control later handlers use.
        OyaForm = Oya
        ' File paths are built by plain concatenation with this folder, so it must end with a path
        ' separator.
        IconImageFolder = imgFolder
        IconImageXmlFile = xmlFile
    End Sub

    ''' <summary>
    ''' Applies the dark-mode colours, restores the saved window geometry and resets the drag and
    ''' save state; the images themselves are loaded later, in Shown.
    ''' </summary>
    Private Sub frmIconImage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The setting is stored as a string and converted to a Boolean on assignment; when it is
        ' missing the window starts in light mode.
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        Dim db As New LorraRia.DarkMode
        db.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        db.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip1, BaseMiddleColor2)

        'レジストリから前回の画面の大きさを読み込み設定する
        Call IconImage_RegistrySub("Get")

        Me.BackColor = BaseMiddleColor2

        ' The panel must accept drops itself so files can be dropped after the last icon.
        FlowLayoutPanel1.AllowDrop = True
        tsLabel1.Text = ""
        ' Starts disabled, so closing without changes does not ask for confirmation.
        tsSave.Enabled = False
        Dropping = False

        ' Checks the parent's menu item while this window is open; FormClosing clears it again.
        OyaForm.tsIconImageAdd.Checked = True
    End Sub

    ''' <summary>
    ''' Loads the images only after the window is visible, so the window appears before the possibly
    ''' slow file reads.
    ''' </summary>
    Private Sub frmIconImage_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        'イメージを全て読み込む
        Dim newEntity As New clsIconImage()
        ' Fills the entity's parallel arrays of image, file name, comment and display flag, which
        ' are passed on unchanged to IconImageDrawSub.
        newEntity.IconImageRead(IconImageFolder, IconImageXmlFile)

        '読み込んだイメージを描く
        Call IconImageDrawSub(newEntity.rIconImageImg, newEntity.rIconImageName, newEntity.rIconImageComment, newEntity.rIconImageDisplay)

        Me.Activate()

        ' Marks the window as fully initialised once the icons are drawn.
        LoadSw = True
    End Sub

    '画面スクロール
    Private Sub FlowLayoutPanel1_Scroll(sender As Object, e As ScrollEventArgs) Handles FlowLayoutPanel1.Scroll
        ' Repaints the form while the panel scrolls.
        Me.Invalidate()
    End Sub

    '画面クローズの時の処理
    Private Sub frmIconImage_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' tsSave is enabled by every change to the list, so an enabled button means unsaved edits.
        If tsSave.Enabled = True Then
            If MsgBox("更新されている可能性があります。保存せずに終了してもいいですか？", vbYesNo, "徒然Diary.NX") = vbNo Then
                e.Cancel = True 'クローズ処理を中止する
                Exit Sub
            End If
        End If

        'レジストリに画面の大きさを格納する
        Call IconImage_RegistrySub("Save")

        ' Unchecks the parent's menu item; this runs only when the close goes ahead, not when it
        ' is cancelled above.
        OyaForm.tsIconImageAdd.Checked = False

        Dim oForm As Form
        ' Closes the first open help window found by form name, so help opened from here does not
        ' outlive this window.
        For Each oForm In Application.OpenForms
            '「ヘルプウィンドウ」が存在するか？
            If oForm.Name = "frmHelp" Then
                oForm.Close()
                Exit For
            End If
        Next
    End Sub

    'アクティブにならないようにする
    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            'ウィンドウがアクティブにならないようにする
            Return True
        End Get
    End Property

    'マウスカーソルの形を変更する
    Private Sub ToolStrip1_MouseEnter(ByVal sender As System.Object,
                                      ByVal e As System.EventArgs) Handles tsExit.MouseEnter,
                                                                           tsSave.MouseEnter,
                                                                           tsHelp.MouseEnter
        Me.Cursor = Cursors.Hand
        ' Takes focus on hover so that a toolbar click is handled on its first press.
        Me.Focus()
    End Sub

    'マウスカーソルの形を元に戻す
    Private Sub ToolStrip1_MouseLeave(ByVal sender As System.Object,
                                      ByVal e As System.EventArgs) Handles tsExit.MouseLeave,
                                                                           tsSave.MouseLeave,
                                                                           tsHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    'Toolsmenu
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' The items are dispatched by their control name.
        Dim ClickedKomoku = e.ClickedItem.Name
        Select Case ClickedKomoku
            Case "tsExit"
                Close()
            Case "tsSave"
                ' Disabling tsSave after saving keeps FormClosing from asking about unsaved
                ' changes during the Close that follows.
                Call DataSaveSub()
                tsSave.Enabled = False
                Close()
            Case "tsHelp"
                ' Opens the help window at a fixed anchor, owned by this form so FormClosing can
                ' find and close it.
                Dim frmPop As Form = New TRZR_Help.NX.frmHelp() With {
                    .cmdLinkAddress = "Input.htm#0095"
                }
                frmPop.Show(Me)
        End Select
    End Sub

    'KeyDownの時の処理
    Private Sub frmIconImageAdd_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        '「Ｅｓｃ」を検出
        If e.KeyCode = Keys.Escape Then
            'このダイアログを閉じる
            Close()
        End If
    End Sub

    'ピクチャーボックスにマウスが入った
    Private Sub PicBoxArray_MouseEnter(sender As Object, e As EventArgs)
        ' Skips the highlight while a drag is over the window, and for boxes without an image.
        If Dropping = False Then
            If CType(sender, PictureBox).Image Is Nothing Then
                Exit Sub
            End If
            ' The change is undone in PicBoxArray_MouseLeave, which restores Image from
            ' InitialImage; every creation path sets both to the same original image.
            Call PicAlphaDispSub(CType(sender, PictureBox), 0.3F, Color.White)
        End If
    End Sub

    'ピクチャーボックスからのマウスが離れた
    Private Sub PicBoxArray_MouseLeave(sender As Object, e As EventArgs)
        '新しい美術**********************************************************************
        CType(sender, PictureBox).Image = CType(sender, PictureBox).InitialImage
        '新しい美術**********************************************************************
    End Sub

    'ピクチャーボックスをクリックした
    Public Sub PicBoxArray_Click(sender As Object, e As MouseEventArgs)
        ' A left click inserts the clicked icon at the parent's active text control; other buttons
        ' are ignored here.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' The parent's active control must be set, or there is nowhere to insert; the user is
            ' told where to place the cursor instead.
            If OyaForm.ActiveCtl Is Nothing Then
                MsgBox("マウスカーソルをトピックス、本文、徒然ボードのいずれかに置いて下さい",
                       vbInformation, "徒然Diary.NX")
            Else
                '親アクティブテキスボックス挿入のクラスを呼ぶ
                Dim newEntity As New LorraRia.PasteImageIntoRtb
                ' Passes the box's current Image and then returns focus to the parent control so
                ' typing can continue.
                newEntity.PasteImageIntoRtb(OyaForm.ActiveCtl, CType(sender, PictureBox).Image)
                OyaForm.ActiveCtl.Focus()
            End If
        End If
    End Sub

    '画像のドラッグ＆ドップ（同一画面内並べ替え）処理
    'マウスダウン
    Public Sub PicBoxArray_MouseDown_DragDrop(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Only the left button can start a reorder drag.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            '　ドラッグが可能な範囲
            Dim drgSize As Size = SystemInformation.DragSize
            ' With a DragSize of 4x4 and a press at (20,30), the box is (18,28) to (22,32); moving
            ' past it starts the drag in MouseMove.
            dragBox = New Rectangle(New Point(CInt(e.X - drgSize.Width / 2),
                                        CInt(e.Y - drgSize.Height / 2)), drgSize)

            ' Clears any leftover sort state from an earlier drag.
            OperationFlag = ""
            MotoIndex = -1

            Exit Sub
        End If
    End Sub

    'マウスムーブ
    Public Sub PicBoxArray_MouseMove_DragDrop(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' The button must still be held down; a plain move does not start a drag.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            ' ドラッグされたデータがドラッグが可能な範囲から出たか？
            If Not dragBox = Rectangle.Empty AndAlso Not dragBox.Contains(e.X, e.Y) Then
                'ドラッグ開始
                OperationFlag = "SORT"
                ' Records the source box and its index before the drag, since DragEnter and
                ' DragDrop compare against them.
                MotoPicBox = CType(sender, PictureBox)
                MotoIndex = FlowLayoutPanel1.Controls.GetChildIndex(CType(sender, PictureBox))
                Dropping = True

                ' The image is offered as a Bitmap, which the SORT branches check for; no FileDrop
                ' format is offered, so doDragEnter would reject it.
                Dim dataObj As New System.Windows.Forms.DataObject(DataFormats.Bitmap, CType(sender, PictureBox).Image)
                'ドラッグ＆ドロップを開始する
                MotoPicBox.DoDragDrop(dataObj, DragDropEffects.All)

                ' DoDragDrop returns only after the drop or cancel, so this reset runs after the
                ' DragDrop handlers have used the sort state.
                OperationFlag = ""
                MotoIndex = -1
                Dropping = False
            End If
        End If
    End Sub

    'ドラッグイベント
    Public Sub PicBoxArray_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        ' Panel index of the box being hovered; a drop inserts the dragged icon in front of it.
        Dim MotoSagiIndex As Integer = FlowLayoutPanel1.Controls.GetChildIndex(CType(sender, PictureBox))

        ' The internal sort flag decides whether this is a reorder or an external file drop.
        Select Case OperationFlag
            Case "SORT" 'フォーム内の画像を並べ替える
                If e.Data.GetDataPresent(DataFormats.Bitmap) Then
                    ' Dropping on the source itself or on the box right after it would leave the
                    ' order unchanged: with the source at 2, inserting before box 3 puts it back
                    ' at 2.
                    If (MotoSagiIndex = MotoIndex) OrElse (MotoSagiIndex - 1 = MotoIndex) Then
                        e.Effect = DragDropEffects.None
                        tsLabel1.Text = "ここには移動できません"
                        tsLabel1.ForeColor = Color.Red
                    Else
                        e.Effect = DragDropEffects.Move
                        tsLabel1.Text = "このアイコン画像の前に移動します"
                        tsLabel1.ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
                    End If
                Else
                    e.Effect = DragDropEffects.None
                    tsLabel1.Text = "ドロップできないデータを含んでいます"
                    tsLabel1.ForeColor = Color.Red
                End If
            ' An empty flag means the drag did not start in this window, so it is treated as files
            ' being added.
            Case ""
                ' Set here because an external drag never passes through MouseMove, where internal
                ' drags set it.
                Dropping = True
                ' Copy is allowed only when every dragged file passes doDragEnter; otherwise that
                ' function has already written the reason to the label.
                e.Effect = IIf(doDragEnter(e), DragDropEffects.Copy, DragDropEffects.None)
                If e.Effect = DragDropEffects.Copy Then
                    tsLabel1.Text = "このアイコン画像の前にドロップします"
                    tsLabel1.ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
                End If
        End Select
    End Sub

    'ドラッグイベント
    Private Sub FlowLayoutPanel1_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles FlowLayoutPanel1.DragEnter
        ' Entering the bare panel area means dropping after the last icon.
        Select Case OperationFlag
            Case "SORT" 'フォーム内の画像を並べ替える
                If e.Data.GetDataPresent(DataFormats.Bitmap) Then
                    ' Moving to the end is refused only when the source is already last; for
                    ' example, with 5 icons a source at index 4 is refused.
                    If MotoIndex <> FlowLayoutPanel1.Controls.Count - 1 Then
                        e.Effect = DragDropEffects.Move
                        tsLabel1.Text = "最後尾に移動します"
                        tsLabel1.ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
                    Else
                        e.Effect = DragDropEffects.None
                        tsLabel1.Text = "ここには移動できません"
                        tsLabel1.ForeColor = Color.Red
                    End If
                Else
                    e.Effect = DragDropEffects.None
                    tsLabel1.Text = "ドロップできないデータを含んでいます"
                    tsLabel1.ForeColor = Color.Red
                End If
            Case ""
                Dropping = True
                e.Effect = IIf(doDragEnter(e), DragDropEffects.Copy, DragDropEffects.None)
                If e.Effect = DragDropEffects.Copy Then
                    tsLabel1.Text = "最後尾に移動します"
                    tsLabel1.ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
                End If
        End Select
    End Sub

    'ドラッグ＆ドロップ（ピクチャーボックス上）
    Public Sub PicBoxArray_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        ' The drop target is the box under the pointer; the icon goes in front of it.
        Select Case OperationFlag
            Case "SORT" 'フォーム内の画像を並べ替える
                ' Layout is suspended so that the reorder redraws once.
                FlowLayoutPanel1.SuspendLayout()

                Dim SakiIndex As Integer = FlowLayoutPanel1.Controls.GetChildIndex(CType(sender, PictureBox))

                ' Removing the source shifts later boxes down by one. Moving index 1 before box 4
                ' therefore needs index 3, while moving index 5 before box 2 uses 2 as it is.
                If MotoIndex < SakiIndex Then
                    FlowLayoutPanel1.Controls.SetChildIndex(MotoPicBox, SakiIndex - 1)
                Else
                    FlowLayoutPanel1.Controls.SetChildIndex(MotoPicBox, SakiIndex)
                End If
                tsSave.Enabled = True
                FlowLayoutPanel1.ResumeLayout()
            ' Files from outside are inserted in front of the target box.
            Case "" '他のフォームから画像をドラッグ＆ドロップ←このフォームに画像追加
                Call doDropSub(sender, e, FlowLayoutPanel1.Controls.GetChildIndex(CType(sender, PictureBox)))
                Dropping = False
                Me.Select()
        End Select
        ' The label returns to showing the icon count after any drop.
        tsLabel1.Text = "登録数:" & FlowLayoutPanel1.Controls.Count & "件"
        tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
    End Sub

    'ドラッグ＆ドロップ（フォーム上）
    Private Sub FlowLayoutPanel1_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles FlowLayoutPanel1.DragDrop
        ' A drop on the panel background always means appending at the end.
        Select Case OperationFlag
            Case "SORT" 'フォーム内の画像を並べ替える
                FlowLayoutPanel1.SuspendLayout()

                ' An index at or past the end moves the box to the last position.
                FlowLayoutPanel1.Controls.SetChildIndex(MotoPicBox, FlowLayoutPanel1.Controls.Count)
                tsSave.Enabled = True
                FlowLayoutPanel1.ResumeLayout()
            Case "" '他のフォームから画像をドラッグ＆ドロップ←このフォームに画像追加
                ' The count taken before adding is the index just after the last existing icon, so
                ' the new icons go at the end.
                Call doDropSub(sender, e, FlowLayoutPanel1.Controls.Count)
                Dropping = False
                Me.Select()
        End Select
        tsLabel1.Text = "登録数:" & FlowLayoutPanel1.Controls.Count & "件"
        tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
    End Sub

    '他のフォームから画像をドラッグ＆ドロップ←このフォームに画像追加
    Private Sub PicBoxArray_DragLeave(sender As Object, e As EventArgs)
        ' During an internal sort, Dropping stays true until DoDragDrop returns in MouseMove; only
        ' an external drag is cleared here.
        If OperationFlag = "" Then Dropping = False
        tsLabel1.Text = "登録数:" & FlowLayoutPanel1.Controls.Count & "件"
        tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
    End Sub

    '他のフォームから画像をドラッグ＆ドロップ←このフォームに画像追加
    Private Sub FlowLayoutPanel1_DragLeave(sender As Object, e As EventArgs) Handles FlowLayoutPanel1.DragLeave
        If OperationFlag = "" Then Dropping = False
        tsLabel1.Text = "登録数:" & FlowLayoutPanel1.Controls.Count & "件"
        tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
    End Sub

    'ファイルをドラッグエンター
    Private Function doDragEnter(ByVal e As DragEventArgs) As Boolean
        ' Checks every dragged file in turn and stops at the first failure, setting the label to
        ' the reason and returning False. A file passes when it has an allowed image extension,
        ' exists, has no file-name clash with a listed icon, decodes as an image and is at most
        ' 128x128 pixels.
        Dim FileListOk As Boolean = True
        Dim stFilePath As String
        ' Non-file data, such as text or a bitmap from another program, is rejected outright.
        If e.Data.GetDataPresent(DataFormats.FileDrop) = False Then
            tsLabel1.Text = "画像ではないデータを含んでいます"
            tsLabel1.ForeColor = Color.Red
            Return False
        End If
        For Each stFilePath In CType(e.Data.GetData(DataFormats.FileDrop), String())
            Dim Extline As String = Path.GetExtension(stFilePath).ToLower
            '画像ファイルか判定
            Dim AllowedExtensions As String() = {".jpg", ".jpeg", ".bmp", ".gif", ".png", ".ico"}
            ' The extension is lowercased first, so ".PNG" matches ".png"; a file without an
            ' extension gives "" and fails.
            Dim ChkEnd As Integer = Array.IndexOf(AllowedExtensions, Extline)
            If ChkEnd = -1 Then
                FileListOk = False
                tsLabel1.Text = "画像ではないデータを含んでいます"
                tsLabel1.ForeColor = Color.Red
                GoTo Koko
            Else
                '存在するファイルかチェック
                If File.Exists(stFilePath) = False Then
                    ' Extension and existence are checked before the file is opened.
                    FileListOk = False
                    tsLabel1.Text = "実体がないデータを含んでいます"
                    tsLabel1.ForeColor = Color.Red
                    GoTo Koko
                Else
                    'まったく同じ名前のファイル名があればエラー
                    For i = 0 To FlowLayoutPanel1.Controls.Count - 1
                        ' Boxes with an empty Tag are skipped in the name comparison.
                        If FlowLayoutPanel1.Controls(i).Tag.ToString <> "" Then
                            ' Only file names are compared, case-insensitively, because all icons
                            ' end up in one folder; for example, "C:\a\Star.png" clashes with a
                            ' listed "D:\b\star.PNG".
                            If Path.GetFileName(doGetFilePath(FlowLayoutPanel1.Controls(i).Tag.ToString)).ToLower = Path.GetFileName(stFilePath).ToLower Then
                                FileListOk = False
                                tsLabel1.Text = "既に存在する名前のファイルを含んでいます"
                                tsLabel1.ForeColor = Color.Red
                                Exit For
                            End If
                        End If
                    Next
                    If FileListOk = False Then
                        GoTo Koko
                    End If
                End If

                '画像かを厳密にチェック
                Try
                    Using FS As New System.IO.FileStream(stFilePath, IO.FileMode.Open, IO.FileAccess.Read)
                        ' The stream is decoded with image-data validation on, so a file with an
                        ' image extension but invalid contents throws and lands in the Catch
                        ' below.
                        Using Image As Image = System.Drawing.Image.FromStream(FS, True, True)
                            'イメージのサイズをチェック(128Pixelを超えるならNG）
                            If Image.Size.Width > 128 Or
                               Image.Size.Height > 128 Then
                                ' Either side above 128 fails, so 128x128 passes but 129x16 does
                                ' not.
                                FileListOk = False
                                tsLabel1.Text = "画像のｻｲｽﾞが大きすぎます(128Pixel以上)"
                                tsLabel1.ForeColor = Color.Red
                                GoTo Koko
                            End If
                        End Using
                    End Using
                Catch ex As Exception
                    ' Any failure to open or decode the file counts as "not an image".
                    FileListOk = False
                    tsLabel1.Text = "画像ではないデータを含んでいます"
                    tsLabel1.ForeColor = Color.Red
                    GoTo Koko
                End Try
            End If
        Next
' Common exit for the first failing file; when the loop finishes with no failure, FileListOk is
' still True.
Koko:
        Return FileListOk
    End Function

    'ドラッグ＆ドロップ関数
    Private Sub doDropSub(ByVal sender As Object, ByVal e As DragEventArgs, ByVal SakiIndex As Integer)
        ' Adds one PictureBox per dropped file at SakiIndex, rechecking existence and extension.
        ' It relies on doDragEnter having refused the drop for oversized or clashing files.
        FlowLayoutPanel1.SuspendLayout()

        'ドロップされたすべてのファイルファイルを取得する
        Dim stFilePath As String
        ' Each new box is set to the same SakiIndex, so every later file goes in front of the one
        ' added just before it.
        For Each stFilePath In CType(e.Data.GetData(DataFormats.FileDrop), String())
            If File.Exists(stFilePath) = True Then
                Dim Extline As String = Path.GetExtension(stFilePath).ToLower
                '画像ファイルか判定
                Dim AllowedExtensions As String() = {".jpg", ".jpeg", ".bmp", ".gif", ".png", ".ico"}
                Dim ChkEnd As Integer = Array.IndexOf(AllowedExtensions, Extline)
                ' A file is added only when its extension is in the same list that doDragEnter
                ' uses.
                If ChkEnd <> -1 Then
                    '確実に画像化判定
                    Dim Image As Image = Nothing
                    Try
                        Using FS As New System.IO.FileStream(stFilePath, IO.FileMode.Open, IO.FileAccess.Read)
                            ' The file is copied into memory so the image does not depend on the
                            ' FileStream, which the Using block closes right away.
                            Dim MS As New MemoryStream()
                            FS.CopyTo(MS)
                            MS.Position = 0
                            Image = System.Drawing.Image.FromStream(MS, True, True)
                        End Using

                        '新しい美術**********************************************************************
                        '新しいメモリ確保を動的に行う（ピクチャーボックス）
                        Dim PictureBoxToAdd As PictureBox = PicBoxArrayCreateSub()

                        ' InitialImage keeps the original so that MouseLeave can restore it after
                        ' the hover effect.
                        PictureBoxToAdd.Image = Image
                        PictureBoxToAdd.InitialImage = Image

                        ' The new icon keeps its source path with an empty comment; DataSaveSub
                        ' copies it into the folder if it lies outside.
                        PictureBoxToAdd.Tag = stFilePath & vbTab & ""
                        ToolTip1.SetToolTip(PictureBoxToAdd, Path.GetFileName(stFilePath))

                        ' PicBoxArrayCreateSub appended the box at the end, so this moves it to
                        ' the drop position.
                        FlowLayoutPanel1.Controls.SetChildIndex(PictureBoxToAdd, SakiIndex)

                        ' A file that fails to load is skipped silently, and the loop continues
                        ' with the next one.
                        tsSave.Enabled = True
                        '新しい美術**********************************************************************
                    Catch ex As Exception
                    End Try
                End If
            End If
        Next
        FlowLayoutPanel1.ResumeLayout()
    End Sub

    'タグからファイルパスを取り出す
    Function doGetFilePath(ByVal PathAndComment As String) As Object
        ' Tag format is "path<TAB>comment"; part 0 is the path, and a Tag without a tab is
        ' returned whole.
        Dim SoroIkou() As String = PathAndComment.Split(vbTab)
        Return SoroIkou(0)
    End Function
    'タグからコメントを取り出す
    Function doGetComment(ByVal PathAndComment As String) As Object
        ' Part 1 is the comment, so the Tag must contain the tab separator.
        Dim SoroIkou() As String = PathAndComment.Split(vbTab)
        Return SoroIkou(1)
    End Function

    ''' <summary>
    ''' Right-clicking the empty panel offers only Paste, and only when the clipboard's first file
    ''' has an image extension.
    ''' </summary>
    Public Sub FlowLayoutPanel1_MouseUp_Right(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlowLayoutPanel1.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' Stored so paste errors can show their tooltip where the menu was opened.
            Pointw = FlowLayoutPanel1.PointToClient(Cursor.Position)

            csComment.Enabled = False
            csDisplay.Enabled = False
            csCopy.Enabled = False
            ' Only the first entry of the clipboard file list is checked; csPaste uses the same
            ' entry.
            If Clipboard.ContainsFileDropList() Then
                Dim stFilePath As String = Clipboard.GetFileDropList()(0)
                Dim Extline As String = Path.GetExtension(stFilePath).ToLower
                '画像ファイルか判定
                Dim AllowedExtensions As String() = {".jpg", ".jpeg", ".bmp", ".gif", ".png", ".ico"}
                Dim ChkEnd As Integer = Array.IndexOf(AllowedExtensions, Extline)
                If ChkEnd <> -1 Then
                    '画像化判定
                    csPaste.Enabled = True
                Else
                    csPaste.Enabled = False
                End If
            Else
                csPaste.Enabled = False
            End If
            csDelete.Enabled = False
            ContextMenuStrip1.Show(CType(sender, FlowLayoutPanel), New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Right-clicking an icon enables the per-icon commands and records which icon they act on.
    ''' </summary>
    Public Sub PicBoxArray_MouseUp_Right(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            csComment.Enabled = True
            csDisplay.Enabled = True
            csCopy.Enabled = True
            csPaste.Enabled = False
            csDelete.Enabled = True
            ' The index is read now, because the menu commands run later and act on SelImageIdx.
            SelImageIdx = FlowLayoutPanel1.Controls.GetChildIndex(CType(sender, PictureBox))
            pnt = CType(sender, PictureBox).PointToScreen(New Point(e.X, e.Y))
            ContextMenuStrip1.Show(CType(sender, PictureBox), New Point(e.X, e.Y))
        End If
    End Sub

    '右クリックメニューのクリック　列の挿入　行の追加　削除
    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        ' Dispatches by item name; every per-icon command uses the index saved in
        ' PicBoxArray_MouseUp_Right.
        Dim ClickedKomoku = e.ClickedItem.Name
        Select Case ClickedKomoku
            Case "csComment" 'アイコン画像のコメント入力
                ' Edits the icon's comment through an input box.
                Call IconCommentSub(SelImageIdx)

            Case "csDisplay" 'メニュー表示・非表示の切り替え
                ' The marker background means the icon is hidden from the menu; DataSaveSub writes
                ' "False" to 表示 when it is present.
                If FlowLayoutPanel1.Controls.Item(SelImageIdx).BackgroundImage Is Nothing Then
                    FlowLayoutPanel1.Controls.Item(SelImageIdx).BackgroundImage = My.Resources.x_4
                Else
                    FlowLayoutPanel1.Controls.Item(SelImageIdx).BackgroundImage = Nothing
                End If
                tsSave.Enabled = True

            Case "csCopy" 'アイコン画像のコピー
                ' Copies the displayed image to the clipboard, and the tooltip confirms it for 2
                ' seconds.
                Clipboard.SetImage(CType(FlowLayoutPanel1.Controls.Item(SelImageIdx), PictureBox).Image)
                ToolTip1.Show("アイコン画像をクリップボードにコピーしました",
                              CType(FlowLayoutPanel1.Controls.Item(SelImageIdx), PictureBox),
                              2000)
                tsLabel1.Text = ""

            Case "csPaste" 'アイコン画像の貼り付け
                ' Takes the same first clipboard entry checked when the menu opened; only the
                ' extension was checked there, so the contents are validated here.
                Dim stFilePath As String = Clipboard.GetFileDropList()(0)
                Dim Image As Image = Nothing
                Try
                    Using FS As New System.IO.FileStream(stFilePath, IO.FileMode.Open, IO.FileAccess.Read)
                        Dim MS As New MemoryStream()
                        FS.CopyTo(MS)
                        MS.Position = 0
                        ' The image is decoded from a memory copy, as in doDropSub, so the closed
                        ' file stream is not needed afterwards.
                        Image = System.Drawing.Image.FromStream(MS, True, True)
                    End Using
                Catch ex As Exception
                    ToolTip1.Show("画像ではないデータを含んでいます", FlowLayoutPanel1, Pointw, 2000)
                    tsLabel1.Text = ""
                    Exit Select
                End Try

                'イメージのサイズをチェック(128Pixelを超えるならNG）
                If Image.Size.Width > 128 OrElse
                   Image.Size.Height > 128 Then
                    ' The same 128-pixel limit as in doDragEnter; an oversized image is not added.
                    ToolTip1.Show("画像のサイズが大きすぎます(128Pixel以下ならば可)", FlowLayoutPanel1, Pointw, 2000)
                    tsLabel1.Text = ""
                    Exit Select
                End If

                '新しいメモリ確保を動的に行う（ピクチャーボックス）
                Dim PictureBoxToAdd As PictureBox = PicBoxArrayCreateSub()

                PictureBoxToAdd.Image = Image
                PictureBoxToAdd.InitialImage = Image

                PictureBoxToAdd.Tag = stFilePath & vbTab & ""
                ToolTip1.SetToolTip(PictureBoxToAdd, Path.GetFileName(stFilePath))

                ' A pasted icon is always appended at the end, whatever position the click was at.
                FlowLayoutPanel1.Controls.SetChildIndex(PictureBoxToAdd, FlowLayoutPanel1.Controls.Count)

                tsSave.Enabled = True

            Case "csDelete" 'アイコン画像の削除
                ' Removes the box at the saved index; its file is removed from the folder only on
                ' the next save.
                Call IconDeleteSub(SelImageIdx)
                tsLabel1.Text = "登録数:" & FlowLayoutPanel1.Controls.Count & "件"
                tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
        End Select

        ' Brings the window back to the front after the menu closes.
        Me.Activate()
    End Sub

    ''' <summary>
    ''' Shows an input box prefilled with the current comment, placed at this window's right edge
    ''' and top.
    ''' </summary>
    Public Sub IconCommentSub(ByVal Idx As Integer)
        Dim Kaisyaku As String =
            InputBox("このダイアログからアイコン画像のコメントを入力します。",
                     "コメントの入力",
                     doGetComment(CType(FlowLayoutPanel1.Controls(Idx), PictureBox).Tag.ToString),
                     Me.Right, Me.Top)
        ' InputBox returns "" both for Cancel and for an empty answer, so a comment can be changed
        ' here but not cleared.
        If Kaisyaku <> "" Then
            ' Rebuilds the Tag as "path<TAB>new comment", keeping the path part unchanged.
            CType(FlowLayoutPanel1.Controls(Idx), PictureBox).Tag = doGetFilePath(CType(FlowLayoutPanel1.Controls(Idx), PictureBox).Tag.ToString) & vbTab & Kaisyaku

            ToolTip1.SetToolTip(CType(FlowLayoutPanel1.Controls(Idx), PictureBox),
                                Path.GetFileName(doGetFilePath(CType(FlowLayoutPanel1.Controls(Idx), PictureBox).Tag.ToString)) & vbCrLf & Kaisyaku)
            tsSave.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Removing a control shifts the later boxes down by one, so any index saved earlier no longer
    ''' refers to the same icon.
    ''' </summary>
    Public Sub IconDeleteSub(ByVal Idx As Integer)
        FlowLayoutPanel1.SuspendLayout()
        FlowLayoutPanel1.Controls.RemoveAt(Idx)
        tsSave.Enabled = True
        FlowLayoutPanel1.ResumeLayout(True)
    End Sub

    'アクティブになったときの処理
    Private Sub frmIconImage_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Gives the form itself focus on activation, so the key and wheel handlers of the form
        ' receive input.
        Me.Focus()
    End Sub

    'マウスホイールでスクロールする
    Private Sub frmIconImage_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        ' The wheel scrolls the panel only when the pointer is over it.
        Dim hitPt As Point = Me.PointToClient(Control.MousePosition)

        If Me.GetChildAtPoint(hitPt,
            GetChildAtPointSkip.None) Is FlowLayoutPanel1 Then
            ' AutoScrollPosition reads as negative offsets but is set with positive ones, hence
            ' the negation.
            Dim p As Point = FlowLayoutPanel1.AutoScrollPosition
            p.Y = -p.Y
            ' One wheel notch (Delta 120) moves 12 pixels: from offset 300, scrolling up gives
            ' 288, and scrolling down (Delta -120) gives 312.
            p.Y = CInt(p.Y - (e.Delta / 10))
            FlowLayoutPanel1.AutoScrollPosition = p
        End If
    End Sub

    'レジストリから前回の画面の大きさを読み込み設定する
    Private Sub IconImage_RegistrySub(ByRef Syori As String)
        ' "Get" restores and "Save" stores the window position and size; any other value skips
        ' both and only runs the cleanup below.
        Select Case Syori
            Case "Get"
                ' GetSetting returns a string that is converted to Integer; the current value is
                ' the default when no setting exists yet.
                Me.Left = GetSetting("TALNOREL_Diary.NP", "IconImage", "LeftPos", Me.Left)
                Me.Top = GetSetting("TALNOREL_Diary.NP", "IconImage", "TopPos", Me.Top)
                Me.Height = GetSetting("TALNOREL_Diary.NP", "IconImage", "meHeight", Me.Height)
                Me.Width = GetSetting("TALNOREL_Diary.NP", "IconImage", "meWidth", Me.Width)
            Case "Save"
                '位置を保存
                SaveSetting("TALNOREL_Diary.NP", "IconImage", "LeftPos", Me.Left)
                SaveSetting("TALNOREL_Diary.NP", "IconImage", "TopPos", Me.Top)
                SaveSetting("TALNOREL_Diary.NP", "IconImage", "meHeight", Me.Height)
                SaveSetting("TALNOREL_Diary.NP", "IconImage", "meWidth", Me.Width)
        End Select

        ' This is the registry key where GetSetting and SaveSetting keep this section's values.
        Dim RegKey As Microsoft.Win32.RegistryKey =
            Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\IconImage", True)
        If RegKey IsNot Nothing Then
            ' The two values are deleted every time; with throwOnMissingValue set to False, a
            ' missing value is not an error.
            RegKey.DeleteValue("HelpVisible", False)
            RegKey.DeleteValue("GroupBoxBottom", False)
            RegKey.Close()
        End If
    End Sub

    ''' <summary>
    ''' Creates a PictureBox wired to all the icon handlers and appends it to the end of the panel;
    ''' callers set its image and Tag and may move it.
    ''' </summary>
    Private Function PicBoxArrayCreateSub() As PictureBox
        '新しいメモリ確保を動的に行う（ピクチャーボックス）
        Dim PictureBoxToAdd As New PictureBox
        With PictureBoxToAdd
            ' AutoSize makes each box take its image's size, so icons of up to 128 pixels keep
            ' their natural size.
            .SizeMode = PictureBoxSizeMode.AutoSize
            .BorderStyle = BorderStyle.None
            .Cursor = Cursors.Hand
            .Visible = True
            ' AllowDrop lets each box be a drop target for both reordering and adding files.
            .AllowDrop = True

            'イベントDelegate
            AddHandler .MouseEnter, AddressOf PicBoxArray_MouseEnter '新しい美術 
            AddHandler .MouseLeave, AddressOf PicBoxArray_MouseLeave '新しい美術 
            AddHandler .MouseUp, AddressOf PicBoxArray_MouseUp_Right
            AddHandler .MouseDown, AddressOf PicBoxArray_MouseDown_DragDrop      '新しい美術
            AddHandler .MouseMove, AddressOf PicBoxArray_MouseMove_DragDrop      '新しい美術
            AddHandler .DragEnter, AddressOf PicBoxArray_DragEnter               '新しい美術
            AddHandler .DragDrop, AddressOf PicBoxArray_DragDrop                 '新しい美術
            AddHandler .DragLeave, AddressOf PicBoxArray_DragLeave               '新しい美術
            AddHandler .Click, AddressOf PicBoxArray_Click                       '新しい美術
        End With
        '新しい美術**********************************************************************
        'コントロールを貼り付け
        FlowLayoutPanel1.Controls.Add(PictureBoxToAdd)
        ' The box just added is the last control, so this sets its anchor.
        FlowLayoutPanel1.Controls(FlowLayoutPanel1.Controls.Count - 1).Anchor = AnchorStyles.None
        Return PictureBoxToAdd
    End Function

    'イメージを全部描画する（配列変数）
    Public Sub IconImageDrawSub(ByVal IconImageImg() As Image,
                                ByVal IconImageName() As String,
                                ByVal IconImageComment() As String,
                                ByVal IconImageDisplay() As Boolean)
        '新しい美術**********************************************************************
        FlowLayoutPanel1.Controls.Clear()

        ' The panel is cleared first, so a Nothing array leaves it empty and the count label
        ' unchanged.
        If IconImageImg Is Nothing Then
            '何もしない
        Else
            Me.Cursor = Cursors.WaitCursor
            FlowLayoutPanel1.SuspendLayout()

            ' The four arrays are parallel and are read up to the upper bound of the image array.
            For i = 0 To IconImageImg.GetUpperBound(0)
                '新しいメモリ確保を動的に行う（ピクチャーボックス）
                Dim PictureBoxToAdd As PictureBox = PicBoxArrayCreateSub()

                PictureBoxToAdd.Image = IconImageImg(i)
                PictureBoxToAdd.InitialImage = IconImageImg(i)
                ' A display flag of False gets the marker background, the same marker that
                ' csDisplay toggles.
                PictureBoxToAdd.BackgroundImage = IIf(IconImageDisplay(i), Nothing, My.Resources.x_4)
                ' The folder and file name are joined directly, giving the full path that
                ' DataSaveSub compares against the folder's files.
                PictureBoxToAdd.Tag = IconImageFolder & IconImageName(i) & vbTab & IconImageComment(i)
                ToolTip1.SetToolTip(PictureBoxToAdd, IconImageName(i) & vbCrLf & IconImageComment(i))
            Next
            FlowLayoutPanel1.ResumeLayout()
            Me.Cursor = Cursors.Default

            ' The upper bound plus one is the number of icons, for example 0..9 gives 10.
            tsLabel1.Text = "登録数:" & IconImageImg.GetUpperBound(0) + 1 & "件"
            tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
        End If
    End Sub
    ''' <summary>
    ''' Writes the panel state to disk in three steps: delete unlisted files, copy in external
    ''' files, then rewrite the XML in panel order.
    ''' </summary>
    Private Sub DataSaveSub()
        ' Does nothing unless there are unsaved changes.
        If tsSave.Enabled = True Then
            'フォルダ内で保存が必要なファイルの操作
            Dim MyFileNames() As String = Directory.GetFiles(IconImageFolder)
            For Each MyFileName As String In MyFileNames
                ' XML files in the folder are never deleted by this sync.
                If Path.GetExtension(MyFileName).ToLower = ".xml" Then
                    Continue For
                End If
                Dim Flag As Boolean
                Flag = False
                For i = 0 To FlowLayoutPanel1.Controls.Count - 1
                    ' The full paths are compared case-insensitively; a folder file matches only a
                    ' box whose Tag path points to that exact file.
                    If MyFileName.ToLower = doGetFilePath(CType(FlowLayoutPanel1.Controls(i), PictureBox).Tag.ToString).ToLower Then
                        'このフォルダ内に存在する
                        Flag = True
                        Exit For
                    End If
                Next
                If Flag = False Then
                    'このフォルダ内から削除する
                    Try
                        ' Unreferenced files are deleted first, which frees their names for the
                        ' copy step below; that step skips targets that already exist.
                        System.IO.File.Delete(MyFileName)
                    Catch ex As Exception
                    End Try
                End If
            Next
            ' Copies icons added from outside into the folder.
            For i = 0 To FlowLayoutPanel1.Controls.Count - 1
                Dim stFilePath As String = doGetFilePath(CType(FlowLayoutPanel1.Controls(i), PictureBox).Tag.ToString)
                ' With a folder of "C:\x\icons\", both sides give "C:\x\icons" for
                ' "C:\x\icons\a.png", so it is not copied; "D:\p\b.png" gives "D:\p" and is copied
                ' to "C:\x\icons\b.png".
                If Path.GetDirectoryName(stFilePath) <> Path.GetDirectoryName(IconImageFolder) Then
                    'フォルダにコピーする
                    If File.Exists(IconImageFolder & Path.GetFileName(stFilePath)) = False Then
                        ' An existing file with the same name is kept and not overwritten.
                        File.Copy(stFilePath, IconImageFolder & Path.GetFileName(stFilePath))
                    End If
                End If
            Next

            Dim Doc As New XmlDocument()
            ' Starts a fresh document with an empty root, so the XML holds exactly the current
            ' panel entries.
            Doc.LoadXml("<?xml version='1.0' encoding='shift_jis'?><IconImageRoot></IconImageRoot>")
            Dim added_element As XmlElement = Doc.DocumentElement

            For i = 0 To FlowLayoutPanel1.Controls.Count - 1
                Dim element1 As XmlElement = Doc.CreateElement("FileName")
                Dim element2 As XmlElement = Doc.CreateElement("意味")
                Dim element3 As XmlElement = Doc.CreateElement("表示")
                ' Only the file name is stored; the folder is prefixed again when the icons are
                ' read.
                Dim You1 As XmlText = Doc.CreateTextNode(Path.GetFileName(doGetFilePath(CType(FlowLayoutPanel1.Controls(i), PictureBox).Tag.ToString)))
                ' Comments are stripped of tabs and line breaks, so the "path<TAB>comment" Tag
                ' rebuilt on reload splits into exactly two parts.
                Dim You2 As XmlText = Doc.CreateTextNode(CrLfTabDeleteSub(doGetComment(CType(FlowLayoutPanel1.Controls(i), PictureBox).Tag.ToString)))
                ' No marker background means the icon is shown, so "True" is written.
                Dim You3 As XmlText = Doc.CreateTextNode(IIf(FlowLayoutPanel1.Controls.Item(i).BackgroundImage Is Nothing, "True", "False"))
                element1.AppendChild(You1)
                element2.AppendChild(You2)
                element3.AppendChild(You3)

                Dim ett As XmlElement = Doc.CreateElement("IconImageData")
                ett.AppendChild(element1)
                ett.AppendChild(element2)
                ett.AppendChild(element3)
                added_element.AppendChild(ett)
            Next

            Try
                If File.Exists(IconImageXmlFile) Then
                    ' Resets the file's attributes, clearing flags such as read-only that would
                    ' make the save fail.
                    File.SetAttributes(IconImageXmlFile, FileAttributes.Normal)
                    File.SetAttributes(IconImageXmlFile, FileAttributes.Archive)
                End If
                ' A failed save is reported with the exception text; tsSave is still disabled by
                ' the caller and the window closes.
                Doc.Save(IconImageXmlFile)
            Catch ex As Exception
                MsgBox("アイコン画像XMLファイルの更新の際エラーが発生しました。" & vbCrLf &
                        ex.ToString, vbCritical, "徒然Diary.NX")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Makes a comment single-line and tab-free, and replaces the XML-special characters with
    ''' full-width forms.
    ''' </summary>
    Private Function CrLfTabDeleteSub(ByVal txt As String) As String
        txt = Replace(txt, vbCrLf, "")
        txt = Replace(txt, vbCr, "")
        txt = Replace(txt, vbLf, "")
        txt = Replace(txt, vbTab, "")
        ' For example, "a<b & c" becomes "a＜b ＆ c", which needs no entity escaping.
        txt = Replace(txt, "&", "＆")  '容量を小さくするため
        txt = Replace(txt, "<", "＜")
        txt = Replace(txt, ">", "＞")
        CrLfTabDeleteSub = txt
    End Function

    '全てのボタンで共通
    Private Sub ToolStrip8Button_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsHelp.MouseEnter, tsExit.MouseEnter, tsSave.MouseEnter
        '　ツールチップのあるコントロールから、
        'ToolStripのツールチップを表示するようにする
        ToolStrip1.ShowItemToolTips = False
        ' Shows the hovered button's ToolTipText as a balloon on the whole strip, replacing the
        ' strip's own item tooltips.
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.IsBalloon = True
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    '何もないときはＴｏｏｌＴｉｐを表示
    Private Sub ToolStrip1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
        ' ToolStripのツールヒントを削除
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ' Away from any button, the strip's own item tooltips come back and the balloon text
            ' is cleared.
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    'ToolTipのコントロールの大きさを自動的に可変にする
    Private Sub ToolTip1_Popup(sender As Object, e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
        ' Every tooltip from ToolTip1 is given a fixed 500x50 size.
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
