' Builds an editable list of photo keywords, shown as one label per keyword in a flow panel, from
' an XML file whose path is kept in the registry, and writes the whole list back on save. Labels
' are added through an input dialog opened from a context menu, a clipboard paste or a text drop,
' and they can be reordered by dragging one label onto another or onto the empty panel. The
' form-level fields OperationFlag, MotoIndex and MotoLabel carry drag state from mouse-down
' through drag-enter to drop. The enabled state of the save button doubles as the unsaved-changes
' flag that the closing handler checks.
Option Explicit On

Imports Microsoft.Win32
Imports System.Xml
Imports LorraRia
Namespace VelbeVan.NX

Public Class frmPhotoKeyWordAdd


    ''' <summary>
    ''' Becomes True only once the Shown handler has finished the initial read of the keyword file.
    ''' </summary>
    Private LoadSw As Boolean = False

    ''' <summary>
    ''' Filled from the registry when the list is read; the same path is overwritten by the save
    ''' routine.
    ''' </summary>
    Private PhotoKeywordXmlFile As String
    Private xmlPhotoKeywordDoc As XmlDocument
    Private xmlPhotoKeywordRoot As XmlElement

    ''' <summary>
    ''' Stays Rectangle.Empty until the first left-button press on a keyword label, so mouse moves
    ''' before any press never start a drag.
    ''' </summary>
    Dim dragBox As Rectangle                     '移動開始検知領域
    ''' <summary>
    ''' Holds "SORT" only while one of this form's own labels is being dragged. An unset string
    ''' compares equal to "" in VB, so text dragged in from elsewhere always takes the "" branch of
    ''' the drag handlers.
    ''' </summary>
    Private OperationFlag As String              'D&D元がDIARYか顔文字かを判別する
    ''' <summary>
    ''' Index of the dragged label in the panel; -1 when no internal drag is in progress.
    ''' </summary>
    Private MotoIndex As Integer                 'ソースのIndex

    Private MotoLabel As System.Windows.Forms.Label   'D&Dされた写真/顔文字
    Private Dropping As Boolean
    ''' <summary>
    ''' Set each time the context menu opens: Nothing and -1 when it opens on the empty panel,
    ''' otherwise the label under the click and its index.
    ''' </summary>
    Private SelKeyWord As Label
    Private SelIdx As Integer
    ''' <summary>
    ''' Result of the last save attempt, checked by the toolbar handler before it closes the form.
    ''' </summary>
    Private SaveDone As Boolean

    '2011/04/26
    Private pLocation As System.Drawing.Point
    ''' <summary>
    ''' Set through ArgLocation and ArgSize before the form loads; an empty location means the
    ''' caller gave no position.
    ''' </summary>
    Private pSize     As System.Drawing.Point

    '
    '関数名　: New
    '機能　: フォーム初期表示
    '返り値  : 
    '
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    ''' <summary>
    ''' A caller sets this before showing the form; it is read only in the Load handler.
    ''' </summary>
    Public WriteOnly Property ArgLocation() As System.Drawing.Point
        Set(ByVal value As System.Drawing.Point)
            pLocation = value
        End Set
    End Property

    Public WriteOnly Property ArgSize() As System.Drawing.Point
        Set(ByVal value As System.Drawing.Point)
            pSize = value
        End Set
    End Property

    ''' <summary>
    ''' Applies dark or light colours, places the form, and sets up the panel for drops; the keyword
    ''' data itself is read later, in Shown.
    ''' </summary>
    Private Sub frmPhotoKeyWordAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call CommonInitializeSub(Me)
        '初期処理

        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))

        ' The dark-mode helper recolours the form and the context menu from the shared base
        ' colours; the panel and toolbar colours are then set by hand.
        Dim DarkModeClass As New DarkMode
        DarkModeClass.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        DarkModeClass.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip1, BaseMiddleColor2)

        If DarkMode Then
            Panel1.BackColor = BaseMiddleColor2
            ToolStrip1.BackColor = BaseMiddleColor2
            FlowLayoutPanel1.BorderStyle = BorderStyle.FixedSingle
        Else
            Panel1.BackColor = BaseLightColor
            ToolStrip1.BackColor = BaseLightColor
            FlowLayoutPanel1.BorderStyle = BorderStyle.None
        End If

        'ウィンドウ位置サイズ取得
        Call WindowSizeSaveGetSub("Get")

        ' With no location supplied, the form opens 20 pixels right of and below the mouse
        ' pointer; a pointer at (300, 200) puts the top-left corner at (320, 220).
        If pLocation.IsEmpty Then
            Me.Location = New Point(System.Windows.Forms.Cursor.Position.X + 20, System.Windows.Forms.Cursor.Position.Y + 20)
        Else
            Me.Location = pLocation
            Me.Size = pSize
        End If

        tsLabel1.Text = ""
        Dropping = False

        FlowLayoutPanel1.AutoScroll = True
        FlowLayoutPanel1.AllowDrop = True

        ' A disabled save button means there are no unsaved edits; every change to the list
        ' re-enables it.
        tsSave.Enabled = False

    End Sub

    ''' <summary>
    ''' The keyword file is read here, after Load, and a failed read closes the form from inside
    ''' this call.
    ''' </summary>
    Private Sub frmPhotoKeyWordAdd_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        '初期処理
        Call PhotoKeyWordDataReadAndDisplaySub()
        LoadSw = True
    End Sub

    ''' <summary>
    ''' An enabled save button means unsaved edits, so the user is asked first, and answering No
    ''' cancels the close before the window settings are handled.
    ''' </summary>
    Private Sub frmPhotoKeyWordAdd_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        '終了処理

        If tsSave.Enabled Then
            Dim flg As MsgBoxResult
            flg = MsgBox("更新されている可能性があります。保存せずに閉じてもいいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "徒然Diary.NX")
            If flg = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        'ウィンドウ位置サイズSAVE
        Call WindowSizeSaveGetSub("Save")

        'ミニヘルプを閉じる
        Dim objForm As Form
        ' Closes the first open help window it finds and stops looking.
        For Each objForm In Application.OpenForms
            If objForm.Name = "frmHelp" Then
                objForm.Close()
                Exit Sub
            End If
        Next

    End Sub

    Private Sub ToolStrip1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSave.MouseEnter, tsHelp.MouseEnter, tsExit.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsSave.MouseLeave, tsHelp.MouseLeave, tsExit.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Toolbar items are told apart by their Name, so renaming a button in the designer would stop
    ''' its case from running.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        'クリック処理

        Select Case e.ClickedItem.Name
            Case "tsExit"                                            'クローズ
                Me.Close()
            Case "tsSave"                                            '上書き保存
                PhotoKeyWordDataSaveSub()
                ' The save button is disabled before Close so that the closing handler does not
                ' ask about unsaved edits that were just written.
                If SaveDone Then
                    tsSave.Enabled = False
                    Me.Close()
                End If
            Case "tsHelp"                                            '操作説明書
                ' Help opens modeless, owned by this form, at a fixed anchor of the help page.
                Dim NoteForm As New TRZR_Help.NX.frmHelp
                NoteForm.cmdLinkAddress = "Photo.htm#0070"
                NoteForm.Show(Me)
        End Select

    End Sub

    Private Sub frmPhotoKeyWordAdd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub FlowLayoutPanel1_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FlowLayoutPanel1.MouseUp
        ' A right click on empty panel space opens the same menu as a right click on a label; the
        ' Opening handler tells the two apart by SourceControl.
        If (e.Button And Windows.Forms.MouseButtons.Right) = Windows.Forms.MouseButtons.Right Then
            ContextMenuStrip1.Show(CType(sender, Control), New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub KeyWordLbl_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If (e.Button And Windows.Forms.MouseButtons.Right) = Windows.Forms.MouseButtons.Right Then
            ContextMenuStrip1.Show(CType(sender, Control), New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Chooses the menu mode from the control that was clicked: on the panel only Add and Paste can
    ''' be used, and Paste only when the clipboard holds text. On a label only Edit and Delete can
    ''' be used, and that label is marked light blue and remembered with its index for the click
    ''' handler.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal snder As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Dim DarkModeClass As New DarkMode
        DarkModeClass.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip1, BaseMiddleColor2)

        If ContextMenuStrip1.SourceControl Is FlowLayoutPanel1 Then
            SelKeyWord = Nothing
            SelIdx = -1
            KeyWordAdd.Enabled = True
            KeyWordMainte.Enabled = False
            KeyWordDelete.Enabled = False
            '2012/07/24
            KeyWordPaste.Enabled = IIf(Clipboard.ContainsText(), True, False)
        Else
            SelKeyWord = CType(ContextMenuStrip1.SourceControl, Label)
            SelKeyWord.BackColor = Color.LightBlue
            SelIdx = FlowLayoutPanel1.Controls.GetChildIndex(SelKeyWord)
            KeyWordAdd.Enabled = False
            KeyWordMainte.Enabled = True
            KeyWordDelete.Enabled = True
            KeyWordPaste.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Each keyword-changing branch goes through the input dialog and acts only when that dialog
    ''' reports rSaveFlag; Delete asks for confirmation instead.
    ''' </summary>
    Private Sub ContextMenuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip1.ItemClicked
        ContextMenuStrip1.Close()

        Select Case e.ClickedItem.Name
            Case "KeyWordAdd"      '写真キーワードの追加
                Dim InputForm As New frmPhotoKeyWordInput
                InputForm.pKeyWord = ""
                InputForm.ShowDialog()
                If InputForm.rSaveFlag Then
                    ' Controls.Count is read before the new label exists, so with 4 labels Pos is
                    ' 4, which is the new label's own index at the end, and it stays last.
                    FlowPanelAppendSub(InputForm.rKeyWord, FlowLayoutPanel1.Controls.Count)
                    tsLabel1.Text = "登録数:" & CStr(FlowLayoutPanel1.Controls.Count) & "件"
                    tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
                End If
                InputForm.Dispose()

            Case "KeyWordMainte"      '写真キーワードの修正
                Dim InputForm As New frmPhotoKeyWordInput
                InputForm.pKeyWord = SelKeyWord.Text
                InputForm.ShowDialog()
                If InputForm.rSaveFlag Then
                    ' Editing removes the old label and inserts a new one at the remembered index;
                    ' with 5 labels and index 2 selected, removal leaves 4, the new label is added
                    ' at index 4, and it is then moved back to index 2.
                    FlowLayoutPanel1.Controls.Remove(SelKeyWord)
                    FlowPanelAppendSub(InputForm.rKeyWord, SelIdx)
                End If
                SelKeyWord.BackColor = Color.Transparent
                InputForm.Dispose()

            Case "KeyWordDelete"      '写真キーワードの削除
                ' Only a confirmed delete removes the label and marks the list as changed; on No
                ' the selection colour is simply cleared.
                If MsgBox("削除すると元に戻すことはできません。いいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "徒然Diary.NX") = MsgBoxResult.Yes Then
                    FlowLayoutPanel1.Controls.Remove(SelKeyWord)
                    tsSave.Enabled = True
                    tsLabel1.Text = "登録数:" & CStr(FlowLayoutPanel1.Controls.Count) & "件"
                    tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
                Else
                    SelKeyWord.BackColor = Color.Transparent
                End If

            Case "KeyWordPaste"      '写真キーワードの貼り付け
                Dim InputForm As New frmPhotoKeyWordInput
                InputForm.pKeyWord = Clipboard.GetText()
                InputForm.ShowDialog()
                If InputForm.rSaveFlag Then
                    FlowPanelAppendSub(InputForm.rKeyWord, FlowLayoutPanel1.Controls.Count)
                    tsLabel1.Text = "登録数:" & CStr(FlowLayoutPanel1.Controls.Count) & "件"
                    tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
                    ' Clears the clipboard after a successful paste only when the ClipBoardClear
                    ' setting is True.
                    If CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "ClipBoardClear", "False")) Then
                        Clipboard.Clear()
                    End If
                End If
                InputForm.Dispose()
        End Select

    End Sub

    ''' <summary>
    ''' An empty keyword from the dialog adds nothing. Otherwise the label is appended by
    ''' KeyWordArrayCreate and then moved to Pos, and the list is marked as changed.
    ''' </summary>
    Private Sub FlowPanelAppendSub(ByVal KeyWord As String, ByVal Pos As Integer)

        If KeyWord = "" Then
            Exit Sub
        End If

        FlowLayoutPanel1.SuspendLayout()

        '新しいラベルを追加
        Dim NewLabel As Label = KeyWordArrayCreate(KeyWord)
        ' Layout is suspended so the panel arranges itself once, after both the add and the move.
        FlowLayoutPanel1.Controls.SetChildIndex(NewLabel, Pos)

        tsSave.Enabled = True
        'パネルレイアウトの再開
        FlowLayoutPanel1.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Clears the light-blue mark left by the Opening handler, so a label never stays highlighted
    ''' after the menu goes away.
    ''' </summary>
    Private Sub ContextMenuStrip1_Closing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) Handles ContextMenuStrip1.Closing
        If SelKeyWord IsNot Nothing Then
            SelKeyWord.BackColor = System.Drawing.Color.Transparent
        End If

    End Sub


    '
    '関数名　: PhotoKeyWordDataReadAndDisplaySub
    '機能　: 写真キーワードxmlファイルから登録データを読み込み、ラベルに表示する
    '返り値  : 
    '
    Private Sub PhotoKeyWordDataReadAndDisplaySub()

        Dim ErrorMsg As String

        ' The file path comes from the registry; with no file at that path the panel is left empty
        ' and nothing is loaded.
        PhotoKeywordXmlFile = GetSetting("TALNOREL_Diary.NP", "PhotoKeyword", "xmlFilePath", "")

        FlowLayoutPanel1.Controls.Clear()

        Dim xmlPhotoKeywordDoc As New XmlDocument
        ' The file is read as Shift_JIS, the same encoding that the save routine declares when it
        ' writes the file.
        If System.IO.File.Exists(PhotoKeywordXmlFile) Then
            Try
                Using sr As New System.IO.StreamReader(PhotoKeywordXmlFile, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
                    xmlPhotoKeywordDoc.Load(sr)
                End Using
            Catch ex As Exception
                ErrorMsg = ex.ToString
                MsgBox("写真キーワードXMLデータが壊れているようです。処理を継続できませんのでウィンドウを閉じます。" & vbCrLf & vbCrLf _
                               & ErrorMsg, MsgBoxStyle.Exclamation, "徒然Diary.NX")
                Me.Close()
                Exit Sub
            End Try

            xmlPhotoKeywordRoot = xmlPhotoKeywordDoc.DocumentElement
            FlowLayoutPanel1.SuspendLayout()

            ' Each child element of the root becomes one label, in document order, so the panel
            ' order on screen matches the file order.
            For Each node As XmlElement In xmlPhotoKeywordRoot.ChildNodes
                KeyWordArrayCreate(node.InnerText)
            Next
            'パネルレイアウトの再開
            FlowLayoutPanel1.ResumeLayout()

            tsLabel1.Text = "登録数:" & CStr(FlowLayoutPanel1.Controls.Count) & "件"
            tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
        End If

    End Sub

    ''' <summary>
    ''' Creates a keyword label with hover, drag-and-drop and context-menu handlers attached, adds
    ''' it to the end of the panel, and returns it so the caller can move it to a chosen index.
    ''' </summary>
    Private Function KeyWordArrayCreate(ByVal pKeyWord As String) As Label

        'ラベルコントロールの動的追加コード
        'ラベルコントロールを生成する
        Dim NewLabel As New Label()
        NewLabel.AutoSize = True
        NewLabel.BackColor = Color.Transparent
        NewLabel.Font = New Font("Meiryo UI", 9)
        NewLabel.Text = pKeyWord
        NewLabel.AllowDrop = True                           'ドロップ可
        NewLabel.Margin = New Padding(1, 1, 1, 1)
        NewLabel.ForeColor = IIf(DarkMode, Color.White, Color.Black)

        'D&D用のイベントハンドラを追加
        AddHandler NewLabel.MouseEnter, New System.EventHandler(AddressOf KeyWordLbl_MouseEnter)
        AddHandler NewLabel.MouseLeave, New System.EventHandler(AddressOf KeyWordLbl_MouseLeave)
        AddHandler NewLabel.MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf KeyWordLbl_MouseDown_DragDrop)
        AddHandler NewLabel.MouseMove, New System.Windows.Forms.MouseEventHandler(AddressOf KeyWordLbl_MouseMove_DragDrop)
        AddHandler NewLabel.DragEnter, New System.Windows.Forms.DragEventHandler(AddressOf KeyWordLbl_DragEnter)
        AddHandler NewLabel.DragDrop, New System.Windows.Forms.DragEventHandler(AddressOf KeyWordLbl_DragDrop)
        AddHandler NewLabel.DragLeave, New System.EventHandler(AddressOf KeyWordLbl_DragLeave)
        AddHandler NewLabel.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf KeyWordLbl_MouseUp)                'ContextMenu

        'FlowLayoutPanel1にコントロールを追加する
        FlowLayoutPanel1.Controls.Add(NewLabel)

        ' The label just added is the last control, so this sets its Anchor to None.
        FlowLayoutPanel1.Controls(FlowLayoutPanel1.Controls.Count - 1).Anchor = AnchorStyles.None
        Return NewLabel

    End Function


    ''' <summary>
    ''' The silver hover colour replaces only a transparent background, so a label marked light blue
    ''' by the context menu keeps that mark.
    ''' </summary>
    Private Sub KeyWordLbl_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CType(sender, Label).BackColor = Color.Transparent Then
            CType(sender, Label).BackColor = Color.Silver
        End If
    End Sub

    Private Sub KeyWordLbl_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If CType(sender, Label).BackColor = Color.Silver Then
            CType(sender, Label).BackColor = Color.Transparent
        End If
    End Sub

    ''' <summary>
    ''' A left-button press only records where a drag may start and clears the drag state; no drag
    ''' begins until the mouse leaves the recorded box.
    ''' </summary>
    Public Sub KeyWordLbl_MouseDown_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        '* ******************************************************************************************
        '* 関数名　: KeyWordLbl_MouseDown_DragDrop
        '* 機能　: ドラッグスタートチェック
        '* 返り値  : 
        '* ******************************************************************************************

        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then

            Dim dragSize As Size = SystemInformation.DragSize
            ' The box has the system drag size and is centred on the press point; with a 4x4 size
            ' and a press at (10, 8) it spans x 8 to 11 and y 6 to 9, in label coordinates.
            dragBox = New Rectangle(New Point(CInt(e.X - (dragSize.Width / 2)), _
                    CInt(e.Y - (dragSize.Height / 2))), dragSize)
            OperationFlag = ""
            MotoIndex = -1
        End If
    End Sub


    Public Sub KeyWordLbl_MouseMove_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        '* ******************************************************************************************
        '* 関数名　: KeyWordLbl_MouseMove_DragDrop
        '* 機能　: ドラッグ動作（移動）
        '* 返り値  : 
        '* ******************************************************************************************
        Dim DragIt As Boolean
        Dim data As DataObject

        DragIt = False
        If (e.Button And Windows.Forms.MouseButtons.Left) = Windows.Forms.MouseButtons.Left Then

            ' Stops a drag when the left button is still held but no press on a label was ever
            ' recorded.
            If dragBox = Rectangle.Empty Then
                Exit Sub
            End If

            ' Once the pointer leaves the box, the label's text, its index and the label itself
            ' are captured as the source of a SORT drag.
            If Not (dragBox.Contains(e.X, e.Y)) Then

                DragIt = True
                OperationFlag = "SORT"
                MotoLabel = CType(sender, Label)
                MotoIndex = FlowLayoutPanel1.Controls.GetChildIndex(CType(sender, Label))
                Dropping = True
            End If

            If DragIt Then

                '移動開始
                data = New DataObject(DataFormats.Text, CType(sender, Label).Text)
                ' DoDragDrop returns only after the drop or cancel has been handled, so the reset
                ' below runs after the drop handlers and leaves later outside drags in the ""
                ' branch.
                MotoLabel.DoDragDrop(data, DragDropEffects.All)
                OperationFlag = ""
                MotoIndex = -1
                Dropping = False
            End If
        End If
    End Sub


    Public Sub KeyWordLbl_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        '* ******************************************************************************************
        '* 関数名　: KeyWordLbl_DragEnter
        '* 機能　: ドラッグ動作（該当項目にカーソルが入ったイベント）
        '* 返り値  : 
        '* ******************************************************************************************
        Dim SakiIndex As Integer

        ' The target index is measured before any move. For SORT it is compared with MotoIndex to
        ' reject drops that would leave the order unchanged.
        SakiIndex = FlowLayoutPanel1.Controls.GetChildIndex(CType(sender, Label))

        '顔文字・写真・PC文字
        Select Case OperationFlag
            Case "SORT"

                Dropping = True
                If e.Data.GetDataPresent(DataFormats.Text) Then
                    ' Dropping on the source label, or on the label right after it, would put the
                    ' source back in its own slot; with MotoIndex 1, a target of 1 or 2 is
                    ' refused.
                    If SakiIndex = MotoIndex OrElse SakiIndex - 1 = MotoIndex Then
                        e.Effect = DragDropEffects.None
                        tsLabel1.Text = "ここには移動できません"
                        tsLabel1.ForeColor = IIf(DarkMode, Color.Pink, Color.Red)
                    Else
                        e.Effect = DragDropEffects.Move
                        tsLabel1.Text = "この顔文字の前に移動します"
                        tsLabel1.ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
                    End If

                Else
                    e.Effect = DragDropEffects.None
                    tsLabel1.Text = "ドロップできないデータを含んでいます"
                    tsLabel1.ForeColor = IIf(DarkMode, Color.Pink, Color.Red)
                End If

            Case ""
                Dropping = True
                ' Outside drags are accepted as Copy only when they carry text; the dropped text
                ' then goes through the input dialog.
                e.Effect = CType(IIf(e.Data.GetDataPresent(DataFormats.Text), DragDropEffects.Copy, DragDropEffects.None), DragDropEffects)
                If e.Effect = DragDropEffects.Copy Then
                    tsLabel1.Text = "この顔文字の前にドロップします"
                    tsLabel1.ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
                End If
        End Select

    End Sub

    Private Sub FlowLayoutPanel1_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        '* ******************************************************************************************
        '* 関数名　: FlowLayoutPanel1_DragEnter
        '* 機能　: ドラッグ動作（パネル内にカーソルが入ったイベント）
        '* 返り値  : 
        '* ******************************************************************************************

        '顔文字・写真・PC文字
        Select Case OperationFlag
            Case "SORT"

                Dropping = True

                ' Dropping a label on empty panel space moves it to the end, so this is refused
                ' only when the dragged label is already last.
                If e.Data.GetDataPresent(DataFormats.Text) Then

                    '一番下の顔文字でない場合
                    If Not MotoIndex = FlowLayoutPanel1.Controls.Count - 1 Then
                        e.Effect = DragDropEffects.Move
                        tsLabel1.Text = "最後尾に移動します"
                        tsLabel1.ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
                    Else
                        e.Effect = DragDropEffects.None
                        tsLabel1.Text = "ここには移動できません"
                        tsLabel1.ForeColor = IIf(DarkMode, Color.Pink, Color.Red)
                    End If
                Else
                    e.Effect = DragDropEffects.None
                    tsLabel1.Text = "ドロップできないデータを含んでいます"
                    tsLabel1.ForeColor = IIf(DarkMode, Color.Pink, Color.Red)
                End If

            Case ""
                Dropping = True
                e.Effect = CType(IIf(e.Data.GetDataPresent(DataFormats.Text), DragDropEffects.Copy, DragDropEffects.None), DragDropEffects)
                If e.Effect = DragDropEffects.Copy Then
                    tsLabel1.Text = "最後尾に移動します"
                    tsLabel1.ForeColor = IIf(DarkMode, Color.Aqua, Color.Blue)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' A SORT drop places the dragged label in front of the target label; a "" drop sends the
    ''' dropped text through the input dialog and inserts the result at the target's index.
    ''' </summary>
    Public Sub KeyWordLbl_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        '* ******************************************************************************************
        '* 関数名　: KeyWordLbl_DragDrop
        '* 機能　: ドラッグ動作（該当項目にカーソルを合わせ、ドロップ）
        '* 返り値  : 
        '* ******************************************************************************************
        Dim SakiIndex As Integer

        Select Case OperationFlag
            Case "SORT"

                FlowLayoutPanel1.SuspendLayout()

                'オブジェクトの移動先を取得
                SakiIndex = FlowLayoutPanel1.Controls.GetChildIndex(CType(sender, Label))

                'オブジェクトを移動させる
                If MotoIndex < SakiIndex Then
                    ' When moving forward, taking the source out shifts the target down by one.
                    ' Dragging index 0 onto index 3 of A B C D sets A to 2 and gives B C A D, so A
                    ' lands before D; dragging D onto B sets D to 1 and gives A D B C.
                    FlowLayoutPanel1.Controls.SetChildIndex(MotoLabel, SakiIndex - 1)
                Else
                    FlowLayoutPanel1.Controls.SetChildIndex(MotoLabel, SakiIndex)
                End If

                tsSave.Enabled = True
                FlowLayoutPanel1.ResumeLayout()
            Case ""
                ' Text from outside is inserted at the target's current index, which puts the new
                ' keyword in front of the label it was dropped on.
                doDropSub(sender, e, FlowLayoutPanel1.Controls.GetChildIndex(CType(sender, Label)))
                Dropping = False

                'D&D後フォーカス設定
                Me.Select()

        End Select

        tsLabel1.Text = "登録数:" & CStr(FlowLayoutPanel1.Controls.Count) & "件"
        tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)

    End Sub

    ''' <summary>
    ''' A drop on empty panel space sends an internal drag to the end, or appends new text from an
    ''' outside drag after the last label.
    ''' </summary>
    Private Sub FlowLayoutPanel1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        '* ******************************************************************************************
        '* 関数名　: FlowLayoutPanel1_DragDrop
        '* 機能　: ドラッグ動作（パネル内にドロップ）
        '* 返り値  : 
        '* ******************************************************************************************

        Select Case OperationFlag
            Case "SORT"

                FlowLayoutPanel1.SuspendLayout()
                ' Count is one past the last index here, since the dragged label is still in the
                ' collection.
                FlowLayoutPanel1.Controls.SetChildIndex(MotoLabel, FlowLayoutPanel1.Controls.Count)
                tsSave.Enabled = True
                FlowLayoutPanel1.ResumeLayout()
            ' Count is read before the dialog adds a label, so the new keyword ends up last.
            Case ""
                '新規顔文字追加・更新
                doDropSub(sender, e, FlowLayoutPanel1.Controls.Count)
                Dropping = False

                'D&D後フォーカス設定
                Me.Select()

        End Select
        tsLabel1.Text = "登録数:" & CStr(FlowLayoutPanel1.Controls.Count) & "件"
        tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)

    End Sub

    ''' <summary>
    ''' The dialog opens prefilled with the dropped text, and the keyword is inserted at SakiIndex
    ''' only if the user confirms.
    ''' </summary>
    Private Sub doDropSub(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs, ByVal SakiIndex As Integer)
        '* ******************************************************************************************
        '* 関数名　: doDropSub
        '* 機能　: ドラッグ動作（該当項目にカーソルを合わせ、ドロップ）
        '* 返り値  : 
        '* ******************************************************************************************

        Dim InputForm As New frmPhotoKeyWordInput
        ' Both drag-enter handlers accept an outside drop only when it carries text, so the data
        ' read here is text.
        InputForm.pKeyWord = CType(e.Data.GetData(DataFormats.Text), String)
        InputForm.ShowDialog()
        If InputForm.rSaveFlag Then
            FlowPanelAppendSub(InputForm.rKeyWord, SakiIndex)
        End If
        InputForm.Dispose()

    End Sub

    Private Sub KeyWordLbl_DragLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tsLabel1.Text = "登録数:" & CStr(FlowLayoutPanel1.Controls.Count) & "件"
        tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
    End Sub

    Private Sub FlowLayoutPanel1_DragLeave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tsLabel1.Text = "登録数:" & CStr(FlowLayoutPanel1.Controls.Count) & "件"
        tsLabel1.ForeColor = IIf(DarkMode, Color.White, Color.Black)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole file from the panel instead of editing the loaded document: one Data
    ''' element per label, in the current on-screen order.
    ''' </summary>
    Private Sub PhotoKeyWordDataSaveSub()

        Dim xmlPhotoKeywordDoc As New XmlDocument
        xmlPhotoKeywordDoc.LoadXml("<?xml version='1.0' encoding='shift_jis'?>" _
                            & "<写真キーワードRoot>" _
                            & "</写真キーワードRoot>")
        Dim xmlPhotoKeywordRoot As XmlElement = xmlPhotoKeywordDoc.DocumentElement

        ' Loops over every control in the panel, so each child control's Text becomes one keyword
        ' entry.
        For LoopCount As Integer = 0 To FlowLayoutPanel1.Controls.Count - 1
            Dim xmlData As XmlElement = xmlPhotoKeywordDoc.CreateElement("Data")
            Dim xmlText As XmlText = xmlPhotoKeywordDoc.CreateTextNode(FlowLayoutPanel1.Controls(LoopCount).Text)
            xmlData.AppendChild(xmlText)
            xmlPhotoKeywordRoot.AppendChild(xmlData)
        Next LoopCount

        SaveDone = False
        Try
            ' An existing file has its attributes reset to Normal and then Archive before it is
            ' overwritten.
            If System.IO.File.Exists(PhotoKeywordXmlFile) Then
                System.IO.File.SetAttributes(PhotoKeywordXmlFile, System.IO.FileAttributes.Normal)
                System.IO.File.SetAttributes(PhotoKeywordXmlFile, System.IO.FileAttributes.Archive)
            End If
            ' Any failure, in the attribute reset or the save, leaves SaveDone False, so the form
            ' stays open after the error message.
            xmlPhotoKeywordDoc.Save(PhotoKeywordXmlFile)
            SaveDone = True
        Catch ex As Exception
            MsgBox("写真キーワードXMLファイルの更新の際エラーが発生しました。" & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然Diary.NX")
        End Try
    End Sub

    '
    '関数名　: WindowSizeSaveGetSub
    '機能　: ウィンドウサイズ・位置情報の保存と復元
    '返り値  : 
    '
    Public Sub WindowSizeSaveGetSub(ByRef GetSave As String)

        'レジストリ情報　削除
        Dim RegData As RegistryKey
        ' Whatever GetSave holds, this routine only deletes the stored window position, size and
        ' help-window values under the PhotoKeyword key; it reads nothing back.
        RegData = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\PhotoKeyword", True)
        If Not RegData Is Nothing Then
            'ウィンドウサイズ情報
            RegData.DeleteValue("LeftPos", False)
            RegData.DeleteValue("TopPos", False)
            RegData.DeleteValue("Height", False)
            RegData.DeleteValue("Width", False)

            RegData.Close()
        End If

        ' The key is opened a second time for the help values; a missing key is skipped without
        ' error.
        RegData = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\PhotoKeyword", True)
        If Not RegData Is Nothing Then
            'ミニヘルプ表示状況
            RegData.DeleteValue("HelpVisible", False)
            RegData.DeleteValue("GroupBoxBottom", False)

            RegData.Close()
        End If

    End Sub

    ''' <summary>
    ''' The button's tooltip is shown as a balloon on the strip itself, so the strip's own item
    ''' tooltips are turned off while it shows.
    ''' </summary>
    Private Sub ToolStrip1Button_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSave.MouseEnter, tsHelp.MouseEnter, tsExit.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.IsBalloon = True
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    ''' <summary>
    ''' Any mouse move over the strip off its buttons clears the balloon text and gives item
    ''' tooltips back to the strip.
    ''' </summary>
    Private Sub ToolStrip1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
        ' Moving onto a part of the strip that is not a button gives tooltips back to the strip's
        ' items.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolTip1.SetToolTip(ToolStrip1, "")
            ToolStrip1.ShowItemToolTips = True
        End If
    End Sub

    Private Sub ToolTip1_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip1.Popup
        ' The balloon is sized by measuring its text in a 30-point font, so the box is much larger
        ' than text measured at the default tooltip size.
        Using fnt As New Font("メイリオ", 30)
            e.ToolTipSize = TextRenderer.MeasureText(ToolTip1.GetToolTip(e.AssociatedControl), fnt)
        End Using

    End Sub
End Class
End Namespace
