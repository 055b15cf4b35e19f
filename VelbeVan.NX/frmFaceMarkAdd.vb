' Keeps a list of emoticons in an XML file, inserts one into the parent form's active input
' control on click, and lets the user add, edit, delete, disable and reorder entries. On Shown the
' file becomes one Panel per entry inside FlowLayoutPanel1, and from then on the panels are the
' data. Tag holds mark, reading and Win32 colour separated by tabs, BackColor holds the enabled
' flag, and child order is list order. Context menu commands, the frmFaceMarkInput dialog and drag
' and drop edit the panels and enable tsSave. Saving rebuilds the XML from the panels, and Closing
' asks before discarding while tsSave is enabled.
Imports System.IO
Imports System.Xml
Imports System.Text
Namespace VelbeVan.NX

''' <summary>
''' Panel BackColor doubles as state. Transparent means enabled and LightGray disabled; Pink appears
''' only while the mouse is over an enabled entry, and LightGreen only while the context menu
''' targets it. Code that restores a colour maps everything except LightGray back to Transparent,
''' and saving writes 表示 as True only for Transparent.
''' </summary>
Public Class frmFaceMarkAdd
    Inherits System.Windows.Forms.Form

    '/*========================================================================*/
    '/*   徒然Diary.NX                  顔文字登録パネル                         */
    '/*========================================================================*/
    Dim LoadSw As Boolean = False
    ''' <summary>
    ''' Parent form; this window reads and writes its ActiveCtl and its tsFaceMarkAdd check state,
    ''' and hands activation back to it.
    ''' </summary>
    Dim OyaForm As TRZR_Diary.NX.Form1
    Dim FaceXmlFile As String
    ''' <summary>
    ''' Rectangle centred on the last left mouse-down point; a left-button move that leaves it
    ''' starts a reorder drag. It stays Rectangle.Empty until the first mouse-down, which blocks
    ''' drags before then.
    ''' </summary>
    Dim dragBox As Rectangle
    ''' <summary>
    ''' Holds "SORT" while a reorder drag started here is in progress, or "" otherwise. Before the
    ''' first mouse-down it is Nothing, which VB string comparison treats as equal to "", so Select
    ''' Case on it takes the "" branch.
    ''' </summary>
    Dim OperationFlag As String           ' D&D操作中
    ''' <summary>
    ''' Child index of MotoPnl when the reorder drag began, or -1 outside a drag; the drag enter and
    ''' drop handlers compare target indexes with it.
    ''' </summary>
    Dim MotoIndex As Integer              ' 移動元インデックス
    ''' <summary>
    ''' Panel being dragged during a reorder; the drop handlers move this control itself to its new
    ''' index.
    ''' </summary>
    Dim MotoPnl As Panel
    Dim Dropping As Boolean               ' ドロップ中フラグ
    ''' <summary>
    ''' FaceLabel the context menu was opened on, or Nothing when it was opened on empty space; menu
    ''' commands act on its Parent panel.
    ''' </summary>
    Dim SelFaceMark As Label              ' 選択中の顔文字
    ''' <summary>
    ''' Child index of the selected panel, kept so an edited entry can be put back at the same place
    ''' after its old panel is removed.
    ''' </summary>
    Dim SelIdx As Integer                 ' 選択中のインデックス
    ''' <summary>
    ''' BackColor of the selected panel before it was highlighted LightGreen. It may be Pink,
    ''' because the mouse is still hovering when the menu opens; only whether it equals LightGray is
    ''' ever tested.
    ''' </summary>
    Dim BkColorSave As Color              ' コントロール背景色の保存用
    ''' <summary>
    ''' Set by FaceDataSaveSub: False before writing and True only after xDoc.Save returns, so the
    ''' toolbar handler closes the window only after a successful write.
    ''' </summary>
    Dim SaveDone As Boolean

    '/*========================================================================*/
    '/* Function  New                                                          */
    '/* 処理内容：コンストラクタ                                               */
    '/*========================================================================*/
    Public Sub New(ByRef Oya As Form, ByVal xmlFile As String)

        ' この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加してください。
        CommonInitializeSub(Me)

        ' The file name is only stored here; nothing is read until the form is shown, and a path
        ' that does not exist yet yields an empty list.
        OyaForm = Oya
        FaceXmlFile = xmlFile

    End Sub

    '/*========================================================================*/
    '/* Function  frmFaceMarkAdd_Load                                          */
    '/* 処理内容：初期表示処理                                                 */
    '/*========================================================================*/
    Private Sub frmFaceMarkAdd_Load(sender As System.Object,
                                    e As System.EventArgs) _
                                Handles MyBase.Load

        ' ダークモードかどうかの判定
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        Dim DM As New LorraRia.DarkMode
        DM.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        '
        '   ウィンドウ位置、入力項目の位置を復元する
        '
        FaceMarkAdd_RegistrySub("Get")

        '
        tsLabel1.Text = ""
        '
        Dropping = False

        ' スクロールバー表示
        FlowLayoutPanel1.AutoScroll = True
        ' Both the FlowLayoutPanel and each label accept drops: a drop on a label inserts before
        ' that entry, a drop on empty space appends at the end. tsSave starts disabled below so
        ' the Closing prompt only appears after an edit.
        FlowLayoutPanel1.AllowDrop = True

        ' 徒然Diary.NXのチェックボックスをチェック状態にする
        OyaForm.tsFaceMarkAdd.Checked = True

        '
        ' Saveボタン 使用不可
        tsSave.Enabled = False

    End Sub

    '/*========================================================================*/
    '/* Function  frmFaceMarkAdd_Shown                                         */
    '/* 処理内容：ウィンドウ出現時のデータ表示処理                             */
    '/*========================================================================*/
    Private Sub frmFaceMarkAdd_Shown(sender As System.Object,
                                     e As System.EventArgs) _
                                 Handles MyBase.Shown

        '
        '   データの表示
        FaceDataReadAndDisplaySub()

        '
        Activate()

        LoadSw = True

    End Sub

    '/*========================================================================*/
    '/* Function  frmFaceMarkAdd_paint                                         */
    '/* 処理内容：グラデーション描画                                           */
    '/*========================================================================*/
    Public Sub frmFaceMarkAdd_Paint(sender As System.Object,
                              e As System.Windows.Forms.PaintEventArgs) _
                           Handles MyBase.Paint

        Dim GG As New LorraRia.Gradation
        GG.ControlGradation(Me, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)

    End Sub

    '/*========================================================================*/
    '/* Function  frmFaceMarkAdd_closing                                       */
    '/* 処理内容：閉じる前の処理                                               */
    '/*========================================================================*/
    Private Sub frmFaceMarkAdd_Closing(sender As System.Object,
                                       e As System.ComponentModel.CancelEventArgs) _
                                   Handles MyBase.Closing

        ' tsSave doubles as the dirty flag: every edit enables it and only a successful save
        ' disables it again, so while it is enabled closing may discard changes.
        If tsSave.Enabled = True Then
            If MsgBox("更新されている可能性があります。保存せずに閉じてもいいですか？", vbQuestion + vbYesNo, "徒然Diary.NX") = MsgBoxResult.No Then
                ' Cancelling leaves everything as it was: window geometry is not saved and the
                ' parent's tsFaceMarkAdd stays checked.
                e.Cancel = True
                Exit Sub
            End If
        End If

        '
        '   ウィンドウ位置、入力項目の位置を保存する
        '
        FaceMarkAdd_RegistrySub("Save")
        '
        OyaForm.tsFaceMarkAdd.Checked = False

        ' Closes the first form named frmHelp, such as one opened from tsHelp. The loop is left
        ' right after Close, so enumeration of Application.OpenForms does not continue after that
        ' form has left the collection.
        For Each frm As Form In Application.OpenForms
            If frm.Name = "frmHelp" Then
                frm.Close()
                Exit Sub
            End If
        Next

    End Sub

    '/*========================================================================*/
    '/* Function  ShowWithoutActivation                                       */
    '/* 処理内容：ウィンドウをアクティブにしない（操作系だから）              */
    '/*========================================================================*/
    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            ' The window appears without taking focus from the parent, so the caret in the
            ' parent's input control stays where the user left it for the next insertion.
            Return True
        End Get
    End Property

    '/*========================================================================*/
    '/* Function   frmFaceMarkAdd_MouseEnter                                   */
    '/* 処理内容：ウィンドウにマウスが入ったときアクティブにしない設定なら       */
    '/*                        手動でアクティブにする                           */
    '/*========================================================================*/
    Private Sub frmFaceMarkAdd_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter
        ' Because the window does not activate itself, it is activated on hover so toolbar
        ' buttons, Escape and the context menu respond.
        Activate()
    End Sub

    '/*========================================================================*/
    '/* Function   frmFaceMarkAdd_MouseLeave                                  */
    '/* 処理内容：操作系ウィンドウからマウスが離れたとき                       */
    '/*========================================================================*/
    Private Sub frmFaceMarkAdd_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
        ' Handing activation back on leave returns keyboard input to the parent's editor as soon
        ' as the pointer moves away.
        OyaForm.Activate()
    End Sub

    '/*========================================================================*/
    '/* Function  ToolStrip1_MouseEnter                                        */
    '/* 処理内容：マウスがボタンに入ったとき                                   */
    '/*========================================================================*/
    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) _
                                            Handles tsExit.MouseEnter,
                                                    tsSave.MouseEnter,
                                                    tsHelp.MouseEnter
        ' ToolStrip1Button_MouseEnter handles the same three events, so both handlers run on
        ' entering a button.
        Me.Cursor = Cursors.Hand
    End Sub

    '/*========================================================================*/
    '/* Function  ToolStrip1_MouseLeave                                        */
    '/* 処理内容：マウスがボタンから出たとき                                   */
    '/*========================================================================*/
    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) _
                                            Handles tsExit.MouseLeave,
                                                    tsSave.MouseLeave,
                                                    tsHelp.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    '/*========================================================================*/
    '/* Function  ToolStrip1_ItemClicked                                       */
    '/* 処理内容：ツールストリップのボタンのクリック                           */
    '/*========================================================================*/
    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) _
                   Handles ToolStrip1.ItemClicked

        ' Dispatches on the item's Name, so a button renamed in the designer no longer reaches its
        ' case here.
        Select Case e.ClickedItem.Name
            Case "tsExit"

                Me.Close()

            Case "tsSave"

                ' FaceDataSaveSub reports its outcome only through SaveDone; on failure it has
                ' already shown the error, and the window stays open with tsSave enabled.
                FaceDataSaveSub()
                If SaveDone Then
                    ' Disabled before Close so the Closing handler sees no pending changes and
                    ' does not ask again.
                    tsSave.Enabled = False

                    Me.Close()
                End If

            Case "tsHelp"

                ' Opened with Show(Me), so the help window is owned by this form; Closing also
                ' looks for it by name to close it.
                Dim frm2 As New TRZR_Help.NX.frmHelp
                frm2.cmdLinkAddress = "Input.htm#0090"
                frm2.Show(Me)

        End Select

    End Sub

    '/*========================================================================*/
    '/* Function  KeyDown                                                      */
    '/* 処理内容：キーが押されたとき                                           */
    '/*========================================================================*/
    Private Sub frmFaceMarkAdd_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) _
                                        Handles MyBase.KeyDown

        ' Escape goes through Close and therefore through the same unsaved-changes prompt as
        ' tsExit.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    '/*=======================================================================*/
    '/* Function  FlowLayoutPanel1_MouseUp                                    */
    '/* 処理内容：顔文字パネルの右ボタンクリック                          */
    '/*=======================================================================*/
    Private Sub FlowLayoutPanel1_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles FlowLayoutPanel1.MouseUp

        ' A bitwise test on the button flags; the menu is shown at the click point relative to the
        ' FlowLayoutPanel, which then becomes its SourceControl.
        If (e.Button And System.Windows.Forms.MouseButtons.Right) = MouseButtons.Right Then
            ContextMenuStrip1.Show(sender, New Point(e.X, e.Y))
        End If

    End Sub

    '/*=======================================================================*/
    '/* Function  FaceMark_MouseUp                                            */
    '/* 処理内容：顔文字パネルの右ボタンクリック                          */
    '/*=======================================================================*/
    Private Sub FaceMark_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs)

        ' Attached to each FaceLabel in FacePnlArrayCreate; showing the menu from the label makes
        ' that label the SourceControl that ContextMenuStrip1_Opening reads.
        If (e.Button And System.Windows.Forms.MouseButtons.Right) = MouseButtons.Right Then
            ContextMenuStrip1.Show(sender, New Point(e.X, e.Y))
        End If

    End Sub

    '/*=======================================================================*/
    '/* Function  ContextMenuStrip1_Opening                                   */
    '/* 処理内容：コンテキストメニュー表示中                                  */
    '/*=======================================================================*/
    Private Sub ContextMenuStrip1_Opening(snder As Object, e As System.ComponentModel.CancelEventArgs) _
                                    Handles ContextMenuStrip1.Opening


        Dim DM As New LorraRia.DarkMode
        DM.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip1, BaseMiddleColor2)

        ' Show is called with either FlowLayoutPanel1 or a FaceLabel, so any source other than the
        ' panel is treated as an emoticon label below.
        If ContextMenuStrip1.SourceControl Is FlowLayoutPanel1 Then

            '
            ' 顔文字上での右クリックでない
            '
            SelFaceMark = Nothing
            ' Nothing for a Color structure is its default, Color.Empty, which is not LightGray,
            ' so colour-restoring code would choose Transparent.
            BkColorSave = Nothing
            SelIdx = -1
            '
            FaceMarkAdd.Enabled = True
            FaceMarkMainte.Enabled = False
            FaceMarkDelete.Enabled = False
            ' Paste is offered only on empty space and only when the clipboard currently holds
            ' text.
            FaceMarkPaste.Enabled = IIf(Clipboard.ContainsText, True, False)
            FaceMarkDisp.Enabled = False

            Exit Sub

        End If

        '
        '   選択した顔文字ラベルを保存する
        '
        SelFaceMark = ContextMenuStrip1.SourceControl
        ' The previous colour is captured before the LightGreen highlight so the menu's Closing
        ' handler and the commands can put the enabled or disabled look back.
        BkColorSave = SelFaceMark.Parent.BackColor
        SelFaceMark.Parent.BackColor = Color.LightGreen
        '
        '   選択した顔文字パネルのインデックスを保存する
        '
        SelIdx = FlowLayoutPanel1.Controls.GetChildIndex(SelFaceMark.Parent)
        '
        FaceMarkAdd.Enabled = False
        ' Commands on an existing entry are enabled; Add and Paste, which create entries, are
        ' disabled here and offered from empty space instead.
        FaceMarkMainte.Enabled = True
        FaceMarkDelete.Enabled = True
        FaceMarkPaste.Enabled = False
        FaceMarkDisp.Enabled = True
        '
    End Sub

    '/*=======================================================================*/
    '/* Function  ContextMenuStrip1_ItemClicked                               */
    '/* 処理内容：コンテキストメニューのクリック                              */
    '/*=======================================================================*/
    Private Sub ContextMenuStrip1_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
                                        Handles ContextMenuStrip1.ItemClicked

        ' Closing the menu first fires ContextMenuStrip1_Closing, which restores the selected
        ' panel's normal colour; the commands below then set any new colour on top of that.
        ContextMenuStrip1.Close()

        Select Case e.ClickedItem.Name
            ' Add opens the dialog with empty fields and black. A saved result goes last because
            ' Pos is the count before the new panel exists; with 7 entries Pos is 7, which is the
            ' new panel's own index.
            Case "FaceMarkAdd"
                '
                '   新しい顔文字、説明を追加する
                '
                Dim frm1 As New frmFaceMarkInput
                '
                frm1.pFaceMark = ""
                frm1.pFaceYomi = ""
                frm1.pFaceColor = Color.Black
                ' ShowDialog blocks until the dialog closes; rSaveFlag tells whether the user
                ' confirmed, and the r-properties carry the entered values.
                frm1.ShowDialog()
                '
                If frm1.rSaveFlag = True Then
                    '
                    FlowPanelAppendSub(frm1.rFaceMark, frm1.rFaceYomi, frm1.rFaceColor, FlowLayoutPanel1.Controls.Count, "True")
                    '
                    frm1.Dispose()
                    '
                    tsLabel1.Text = "登録数:" & FlowLayoutPanel1.Controls.Count & "件"
                    tsLabel1.ForeColor = IIf(DarkMode = True, Color.White, Color.Black)
                End If
                '
                frm1.Dispose()

            ' Edit prefills the dialog from the selected label: its text, its Tag and its
            ' displayed ForeColor.
            Case "FaceMarkMainte"
                '
                '   既にある顔文字の内容を変更する
                '
                Dim frm1 As New frmFaceMarkInput
                ' Labelの内容を読込む
                frm1.pFaceMark = SelFaceMark.Text
                ' A FaceLabel's Tag holds the reading alone, while the panel's Tag holds all three
                ' tab-separated fields.
                frm1.pFaceYomi = SelFaceMark.Tag
                frm1.pFaceColor = SelFaceMark.ForeColor
                frm1.ShowDialog()
                ' Removing first and then appending at SelIdx keeps the order: editing index 2 of
                ' 5 leaves four panels, the new one is added at index 4 and SetChildIndex moves it
                ' into the freed slot 2.
                If frm1.rSaveFlag = True Then
                    '
                    FlowLayoutPanel1.Controls.Remove(SelFaceMark.Parent)
                    ' The edited entry replaces the old panel at its recorded index and keeps its
                    ' enabled or disabled state. The dialog returns the colour shown; when that is
                    ' still the label's, the stored colour (the Tag's third field) is kept.
                    FlowPanelAppendSub(frm1.rFaceMark, frm1.rFaceYomi, IIf(frm1.rFaceColor.ToArgb = SelFaceMark.ForeColor.ToArgb, ColorTranslator.FromWin32(SelFaceMark.Parent.Tag.ToString.Split(vbTab)(2)), frm1.rFaceColor), SelIdx, IIf(BkColorSave = Color.LightGray, "False", "True"))
                    frm1.Dispose()
                End If
                '
                SelFaceMark.Parent.BackColor = IIf(BkColorSave = Color.LightGray, Color.LightGray, Color.Transparent)
                frm1.Dispose()

            ' Delete asks for confirmation; on No the panel's enabled or disabled look is put
            ' back.
            Case "FaceMarkDelete"
                '
                '   指定した顔文字を削除する
                '
                If MsgBox("削除すると元に戻すことはできません。いいですか？", vbYesNo + vbQuestion, "徒然Diary.NX") = vbYes Then
                    ' Removing the panel is the whole deletion; the file changes only when the
                    ' list is saved.
                    FlowLayoutPanel1.Controls.Remove(SelFaceMark.Parent)
                    tsSave.Enabled = True
                    tsLabel1.Text = "登録数:" & FlowLayoutPanel1.Controls.Count & "件"
                    tsLabel1.ForeColor = IIf(DarkMode = True, Color.White, Color.Black)
                Else
                    SelFaceMark.Parent.BackColor = IIf(BkColorSave = Color.LightGray, Color.LightGray, Color.Transparent)
                End If
                '
            Case "FaceMarkPaste"
                '
                '   クリップボードのテキストを貼り付ける
                '
                Dim frm1 As New frmFaceMarkInput
                ' Labelの内容を読込む
                frm1.pFaceMark = Clipboard.GetText
                frm1.pFaceYomi = ""
                ' Paste preselects the colour that reads as the default for the current theme;
                ' FacePnlArrayCreate shows stored white as black in light mode and stored black as
                ' white in dark mode.
                frm1.pFaceColor = IIf(DarkMode = True, Color.White, Color.Black)
                frm1.ShowDialog()
                '
                If frm1.rSaveFlag = True Then
                    '
                    FlowPanelAppendSub(frm1.rFaceMark, frm1.rFaceYomi, frm1.rFaceColor, FlowLayoutPanel1.Controls.Count, "True")
                    '
                    frm1.Dispose()
                    '
                    tsLabel1.Text = "登録数:" & FlowLayoutPanel1.Controls.Count & "件"
                    tsLabel1.ForeColor = IIf(DarkMode = True, Color.White, Color.Black)
                    '
                    If GetSetting("TALNOREL_Diary.NP", "StartUp", "ClipBoardClear", "False") Then
                        ' GetSetting returns a string, and VB converts "True" or "False" to
                        ' Boolean for the If; the clipboard is cleared only after a confirmed
                        ' paste.
                        Clipboard.Clear()
                    End If
                End If
                '
                frm1.Dispose()

            ' Toggles from the colour before the highlight: LightGray becomes Transparent,
            ' anything else becomes LightGray. FaceDataSaveSub turns that colour into the 表示
            ' value.
            Case "FaceMarkDisp"
                '
                '  顔文字の有効・無効を切り替える（表示しないとき背景色をライトグレー）
                '
                SelFaceMark.Parent.BackColor = IIf(BkColorSave = Color.LightGray, Color.Transparent, Color.LightGray)
                '
                tsSave.Enabled = True
        End Select

    End Sub


    ''' <summary>
    ''' Creates a panel and moves it to Pos. Pos may equal the count before the panel was added,
    ''' which leaves the new panel last; any smaller index inserts it before the entry at that
    ''' index.
    ''' </summary>
    Private Sub FlowPanelAppendSub(Mark As String, Yomi As String, Colorw As Color, Pos As Integer, TrueFalse As String)

        ' Both mark and reading are required; when either is empty nothing is added and tsSave is
        ' left as it was.
        If Mark = "" Or Yomi = "" Then
            Exit Sub
        End If

        ' Layout is suspended around creation and reordering so the panel is laid out once in its
        ' final position.
        FlowLayoutPanel1.SuspendLayout()

        Dim FacePnl As Panel
        FacePnl = FacePnlArrayCreate(Mark, Yomi, Colorw, TrueFalse)
        '
        FlowLayoutPanel1.Controls.SetChildIndex(FacePnl, Pos)

        '
        '   Saveボタン 使用可
        tsSave.Enabled = True
        FlowLayoutPanel1.ResumeLayout()

    End Sub

    '/*========================================================================*/
    '/* Function  ContextMenuStrip1_Closing                                    */
    '/* 処理内容：コンテキストメニュー終了                                     */
    '/*========================================================================*/
    Private Sub ContextMenuStrip1_Closing(sender As Object, e As System.Windows.Forms.ToolStripDropDownClosingEventArgs) _
                                Handles ContextMenuStrip1.Closing

        ' Runs on every menu close, including the explicit Close in ItemClicked; with SelFaceMark
        ' set it undoes the LightGreen highlight.
        If SelFaceMark IsNot Nothing Then
            SelFaceMark.Parent.BackColor = IIf(BkColorSave = Color.LightGray, Color.LightGray, Color.Transparent)
        End If

    End Sub

    '/*=========================================================================*/
    '/* Function FaceDataReadAndDisplaySub                                       */
    '/* 処理内容：顔文字XMLファイル読み込み                                                 */
    '/*=========================================================================*/
    Private Sub FaceDataReadAndDisplaySub()

        ' Rebuilds the whole list from the XML file and updates the counter in tsLabel1.
        Dim strDisp As String = ""
        Dim FaceColor As Color
        Dim xDoc As New XmlDocument
        Dim rDoc As XmlElement

        ' Clears existing panels so a reload does not duplicate entries.
        FlowLayoutPanel1.Controls.Clear()

        If File.Exists(FaceXmlFile) Then
            Try
                '
                'ドキュメント読込み
                Using streamReader As New StreamReader(FaceXmlFile, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
                    ' Reads the file as Shift_JIS, the encoding FaceDataSaveSub declares when
                    ' writing.
                    xDoc.Load(streamReader)
                End Using
            Catch ex As Exception
                ' A file that exists but cannot be parsed ends the window: the exception text is
                ' shown and the form closes from inside its Shown handler.
                MsgBox("顔文字XMLデータが壊れているようです。処理を継続できないのでウィンドウを閉じます。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "徒然Diary.NX")
                Me.Close()
                Exit Sub
            End Try
        Else
            ' A missing file behaves like an empty list; the first save then creates the file.
            xDoc.LoadXml("<?xml version='1.0' encoding='shift_jis'?><顔文字Root></顔文字Root>")
        End If
        '
        ' ルートエレメントを取得
        rDoc = xDoc.DocumentElement

        '
        '   パネル追加
        '
        FlowLayoutPanel1.SuspendLayout()
        ' 子ノードのすべてのfacedataノードを選択 
        For Each x As XmlElement In rDoc.ChildNodes
            '
            '   表示フラグ
            '
            If x.Item("表示") IsNot Nothing Then
                ' Each child of the root is expected to be an element with 顔文字 and 読み children,
                ' which are read without a presence check. 表示 is passed on as text, and
                ' FacePnlArrayCreate recognises only the exact strings True and False.
                strDisp = x.Item("表示").InnerText
            Else
                ' Entries without 表示 default to enabled.
                strDisp = "True"
            End If
            '
            '   色
            '
            If x.Item("Color") IsNot Nothing Then
                ' The Color text is a Win32 colour integer in 0x00BBGGRR order, converted
                ' implicitly from the string; for example "255" gives red and "16711680" gives
                ' blue.
                FaceColor = ColorTranslator.FromWin32(x.Item("Color").InnerText)
            Else
                ' Entries without Color default to black.
                FaceColor = Color.Black
            End If
            '
            FacePnlArrayCreate(x.Item("顔文字").InnerText, x.Item("読み").InnerText, FaceColor, strDisp)
        Next
        FlowLayoutPanel1.ResumeLayout()

        ' The counter text is rebuilt from the panel count here and after adds, deletes and drops.
        tsLabel1.Text = "登録数:" & FlowLayoutPanel1.Controls.Count & "件"
        tsLabel1.ForeColor = IIf(DarkMode = True, Color.White, Color.Black)

    End Sub

    '/*========================================================================*/
    '/* Function  フレックスパネルにパネルを追加する                           */
    '/*========================================================================*/
    Private Function FacePnlArrayCreate(pFaceMark As String, pFaceYomi As String, pFaceColor As Color, FaceDisp As String) As Panel
        '
        Dim FacePnl As New Panel
        ' Each entry is a Panel with two labels: the reading in small type on top and the emoticon
        ' below it. The panel is added at the end of FlowLayoutPanel1 and returned so callers can
        ' move it.
        Dim FaceLabel As New Label
        Dim YomiLabel As New Label
        '
        ' ラベルに読みを登録
        YomiLabel.Parent = FacePnl
        ' With AutoSize each label sizes itself to its text once Text is set, and the positions
        ' and panel size below rely on those sizes.
        YomiLabel.AutoSize = True
        YomiLabel.BackColor = Color.Transparent
        YomiLabel.Font = New Font("メイリオ", 6)
        YomiLabel.Text = pFaceYomi
        YomiLabel.AllowDrop = True
        YomiLabel.Tag = ""
        YomiLabel.Location = New Point(0, 0)
        YomiLabel.ForeColor = IIf(DarkMode = True, Color.White, Color.Black)


        ' ラベルに顔文字を登録
        FaceLabel.Parent = FacePnl
        FaceLabel.AutoSize = True
        FaceLabel.BackColor = Color.Transparent
        ' In dark mode the emoticon is drawn bold, at 9 points against the reading's 6.
        FaceLabel.Font = New Font("メイリオ", 9, If(DarkMode = True, FontStyle.Bold, FontStyle.Regular))
        FaceLabel.Text = pFaceMark
        FaceLabel.AllowDrop = True
        FaceLabel.Tag = pFaceYomi
        ' Placed one pixel below the reading label's bottom edge.
        FaceLabel.Location = New Point(0, YomiLabel.Bottom + 1)
        '
        '   色の設定、黒の場合ライトモードなら黒、ダークモードなら白
        '
        If DarkMode = True Then
            ' Only the displayed colour is swapped: stored black is drawn white in dark mode, and
            ' stored white is drawn black in light mode. The panel Tag keeps pFaceColor unchanged.
            FaceLabel.ForeColor = IIf(pFaceColor.ToArgb = Color.Black.ToArgb, Color.White, pFaceColor)
        Else
            FaceLabel.ForeColor = IIf(pFaceColor.ToArgb = Color.White.ToArgb, Color.Black, pFaceColor)
        End If
        '
        FacePnl.Margin = New Padding(0, 0, 15, 5)
        ' The panel is as wide as the emoticon label and tall enough to reach its bottom edge.
        FacePnl.Size = New Size(FaceLabel.Size.Width, FaceLabel.Bottom)
        ' The Tag format is mark, TAB, reading, TAB, Win32 colour; a red entry ends in 255.
        ' FaceDataSaveSub and FaceMark_Click split it back on the tab.
        FacePnl.Tag = pFaceMark & vbTab & pFaceYomi & vbTab & ColorTranslator.ToWin32(pFaceColor)
        '
        Select Case FaceDisp
            ' Any value other than True or False leaves the panel's default colour and cursor.
            Case "True"
                FacePnl.BackColor = Color.Transparent
                FacePnl.Cursor = Cursors.Hand
            Case "False"
                FacePnl.BackColor = Color.LightGray
                FacePnl.Cursor = Cursors.Default
        End Select
        '
        '   マウスダウンはペアだけでできるらしい。つまり２か所セットしないとだめ。
        AddHandler FaceLabel.Click, New EventHandler(AddressOf FaceMark_Click)
        ' Both labels insert the mark when clicked; only the emoticon label gets hover, drag and
        ' context-menu handlers.
        AddHandler YomiLabel.Click, New EventHandler(AddressOf FaceMark_Click)
        AddHandler FaceLabel.MouseEnter, New System.EventHandler(AddressOf FaceMark_MouseEnter)
        AddHandler FaceLabel.MouseLeave, New System.EventHandler(AddressOf FaceMark_MouseLeave)
        ' MouseDown records the drag start box, and MouseMove starts the reorder drag once the
        ' pointer leaves it.
        AddHandler FaceLabel.MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf FaceMark_MouseDown_DragDrop)
        AddHandler FaceLabel.MouseMove, New System.Windows.Forms.MouseEventHandler(AddressOf FaceMark_MouseMove_DragDrop)
        AddHandler FaceLabel.DragEnter, AddressOf FaceMark_DragEnter
        AddHandler FaceLabel.DragDrop, AddressOf FaceMark_DragDrop
        AddHandler FaceLabel.DragLeave, AddressOf FaceMark_DragLeave
        AddHandler FaceLabel.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf FaceMark_MouseUp)
        '
        '   コントロールをフレックスパネルに追加する
        FlowLayoutPanel1.Controls.Add(FacePnl)
        '
        FlowLayoutPanel1.Controls(FlowLayoutPanel1.Controls.Count - 1).Anchor = AnchorStyles.None
        '
        Return FacePnl

    End Function

    '/*========================================================================*/
    '/* Function  FaceMark_MouseEnter                                          */
    '/* 処理内容：顔文字ラベルにマウスが入ったとき                             */
    '/*========================================================================*/
    Private Sub FaceMark_MouseEnter(sender As Object, e As EventArgs)
        ' The hover highlight applies only to a Transparent panel, so the LightGray disabled and
        ' LightGreen selected looks are not overwritten.
        If TryCast(sender, Label).Parent.BackColor = Color.Transparent Then
            TryCast(sender, Label).Parent.BackColor = Color.Pink
        End If
    End Sub

    '/*========================================================================*/
    '/* Function  FaceMark_MouseLeave                                          */
    '/* 処理内容：顔文字ラベルからマウスが離れたとき                           */
    '/*========================================================================*/
    Private Sub FaceMark_MouseLeave(sender As Object, e As EventArgs)
        ' Only Pink is cleared, so a panel whose colour changed while hovered keeps the new
        ' colour.
        If TryCast(sender, Label).Parent.BackColor = Color.Pink Then
            TryCast(sender, Label).Parent.BackColor = Color.Transparent
        End If
    End Sub

    '/*========================================================================*/
    '/* Function  FaceMark_Click                                               */
    '/* 処理内容：顔文字ラベルをマウスクリック	                              */
    '/*========================================================================*/
    Public Sub FaceMark_Click(sender As Object, e As MouseEventArgs)

        ' Left clicks only; a disabled LightGray entry does nothing except hand activation back to
        ' the parent.
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = MouseButtons.Left Then
            '
            '   顔文字を追加できない
            '
            If TryCast(sender, Label).Parent.BackColor <> Color.LightGray Then
                '
                '   現在のフォーカスのコントロールに顔文字を追加する
                '
                If OyaForm.ActiveCtl IsNot Nothing Then

                    ' Ichi keeps the caret position from before the insert so the inserted text
                    ' can be selected again for colouring.
                    Dim Ichi As Integer = OyaForm.ActiveCtl.SelectionStart
                    Dim Tab() As String
                    ' The mark and colour come from the panel Tag rather than the label, so the
                    ' stored colour is used even when the display colour was swapped for the
                    ' theme.
                    Tab = TryCast(sender, Label).Parent.Tag.ToString.Split(vbTab)
                    ' Assigning SelectedText replaces any current selection in the parent's input
                    ' with the mark.
                    OyaForm.ActiveCtl.SelectedText = Tab(0)
                    '
                    '   属性は黒色以外ならば変更する
                    '
                    If ColorTranslator.FromWin32(Tab(2)) <> Color.Black Then
                        ' Selects exactly the inserted text: with the caret at 12 and a
                        ' 5-character mark, SelectionStart is 12 and SelectionLength 5, covering
                        ' positions 12 to 16.
                        OyaForm.ActiveCtl.SelectionStart = Ichi
                        OyaForm.ActiveCtl.SelectionLength = Tab(0).Length
                        OyaForm.ActiveCtl.SelectionColor = ColorTranslator.FromWin32(Tab(2))
                        ' Collapsing the selection keeps the next keystroke from overwriting the
                        ' inserted emoticon, and the next mark goes after it.
                        OyaForm.ActiveCtl.SelectionStart = Ichi + Tab(0).Length
                    End If

                    ' Focus goes back to the parent's input so typing can continue, and the
                    ' enclosing If then activates the parent window.
                    OyaForm.ActiveCtl.Focus()
                Else
                    'アクティベートされた最後の入力コントロールがなくなっている
                    MsgBox("トピックス、本文、徒然ボードのいずれかをマウスカーソルで選択して下さい", MsgBoxStyle.Information, "徒然Diary.NX")
                End If
            End If
            '
            OyaForm.Activate()
        End If

    End Sub

    '/*========================================================================*/
    '/* Function  D&D処理                                                    */
    '/* 処理内容：顔文字ラベル上でマウスダウン                                 */
    '/*========================================================================*/
    Public Sub FaceMark_MouseDown_DragDrop(sender As Object, e As MouseEventArgs)

        ' Only the left button prepares a drag; right-clicks leave the flag and the box untouched.
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = MouseButtons.Left Then
            '
            '   ドラッグ元を記録
            '
            Dim DragSize As Size
            ' In VB the / operator divides as Double and the result is converted back to Integer
            ' for Point; with a 4 by 4 drag size and a press at (10, 10) the box covers (8, 8) to
            ' (12, 12).
            DragSize = System.Windows.Forms.SystemInformation.DragSize

            ' Remember the point where the mouse down occurred. 
            ' The DragSize indicates the size that the mouse can move 
            ' before a drag event should be started.                
            '
            dragBox = New Rectangle(New Point(e.X - (DragSize.Width / 2), e.Y - (DragSize.Height / 2)), DragSize)
            '
            '   D&D操作中ではない　（しかし初回には評価右クリックを実行してしまう）
            '
            OperationFlag = ""
            ' Each mouse-down resets the drag state, so a click that never leaves dragBox remains
            ' a plain click.
            MotoIndex = -1
        End If

    End Sub
    '
    '   ドラッグ中
    '
    Public Sub FaceMark_MouseMove_DragDrop(sender As Object, e As MouseEventArgs)

        '
        ' If the mouse moves outside the rectangle, start the drag. 
        '   右ボタンだとコンテキストメニュー表示中になってしまう
        If (e.Button And System.Windows.Forms.MouseButtons.Left) = MouseButtons.Left _
          AndAlso dragBox <> Rectangle.Empty AndAlso
          Not dragBox.Contains(e.X, e.Y) Then
            '
            '   ここからドラッグが始まった
            '
            OperationFlag = "SORT"
            '
            ' Proceed with the drag and drop, passing in the list item.
            '
            '
            '   ドラッグ元のパネル、インデックスを記録する
            '
            MotoPnl = TryCast(sender, Label).Parent
            ' MotoIndex is taken before DoDragDrop, and the drag enter and drop handlers use it to
            ' refuse moves that change nothing.
            MotoIndex = FlowLayoutPanel1.Controls.GetChildIndex(TryCast(sender, Label).Parent)

            '
            ' Dropping = False の間に処理したために、ドラッグを実行しなくても
            ' ドロップされてしまうことがあった
            '
            Dropping = True
            ' The dragged data is the emoticon as plain text, with every effect allowed, so the
            ' same drag can also be dropped into another control that accepts text.
            Dim newsort As New DataObject(DataFormats.Text, TryCast(sender, Label).Text)
            '
            ' Drop実施
            MotoPnl.DoDragDrop(newsort, DragDropEffects.All)
            '
            OperationFlag = ""
            ' DoDragDrop returns only after the drop or cancel, so by this point the drop handlers
            ' have run and the state can be reset.
            MotoIndex = -1
            Dropping = False
        End If
    End Sub

    '/*========================================================================*/
    '/* Function  顔文字ラベルにドラッグインすると                             */
    '/* 処理内容：                                                             */
    '/*========================================================================*/
    Public Sub FaceMark_DragEnter(sender As Object, e As DragEventArgs)
        '
        '   移動先インデックス
        '
        Dim SakiIndex As Integer = FlowLayoutPanel1.Controls.GetChildIndex(TryCast(sender, Label).Parent)
        '
        '   ドラッグ操作中
        '
        Select Case OperationFlag
            ' Reorder case: only text data is accepted, and dropping on a label means moving
            ' before that entry.
            Case "SORT"
                '
                '   顔文字の並び換え
                '
                If e.Data.GetDataPresent(DataFormats.Text) Then
                    '
                    '   移動元、移動元の次の位置の場合コピーできない
                    '
                    If SakiIndex = MotoIndex OrElse SakiIndex - 1 = MotoIndex Then
                        '
                        '   ここには移動できません
                        '
                        e.Effect = DragDropEffects.None
                        ' Refused when the target is the dragged entry itself or the entry right
                        ' after it; for a drag from index 2, targets 2 and 3 would both leave it
                        ' at 2.
                        tsLabel1.Text = "ここには移動できません"
                        tsLabel1.ForeColor = IIf(DarkMode = True, Color.Pink, Color.Red)
                    Else
                        '
                        '   この顔文字の前に移動します
                        '
                        e.Effect = DragDropEffects.Move
                        tsLabel1.Text = "この顔文字の前に移動します"
                        tsLabel1.ForeColor = IIf(DarkMode = True, Color.Aqua, Color.Blue)
                    End If
                Else
                    e.Effect = DragDropEffects.None
                    tsLabel1.Text = "ドロップできないデータを含んでいます"
                    tsLabel1.ForeColor = IIf(DarkMode = True, Color.Pink, Color.Red)
                End If
            ' Drag from elsewhere: text may be dropped here as a new entry placed before this one.
            Case ""
                '
                '   顔文字の追加
                '
                Dropping = True
                e.Effect = IIf(e.Data.GetDataPresent(DataFormats.Text), DragDropEffects.Copy, DragDropEffects.None)
                '
                If e.Effect = DragDropEffects.Copy Then
                    '
                    '   この顔文字の前にドロップします
                    '
                    tsLabel1.Text = "この顔文字の前にドロップします"
                    tsLabel1.ForeColor = IIf(DarkMode = True, Color.Aqua, Color.Blue)
                End If
        End Select

    End Sub

    '/*========================================================================*/
    '/* Function  フレックスパネルにドラッグインすると                         */
    '/* 処理内容：                                                             */
    '/*========================================================================*/
    Private Sub FlowLayoutPanel1_DragEnter(sender As Object, e As DragEventArgs) _
                                        Handles FlowLayoutPanel1.DragEnter

        ' ドラッグ操作中
        Select Case OperationFlag
            ' Reordering onto empty space means moving to the end, which is refused only when the
            ' dragged entry is already last.
            Case "SORT"
                '
                '   顔文字の並び換え
                '
                If e.Data.GetDataPresent(DataFormats.Text) Then
                    '
                    ' 最後尾の場合コピーできない
                    If MotoIndex <> FlowLayoutPanel1.Controls.Count - 1 Then
                        '
                        ' この場所に移動できます
                        '
                        e.Effect = DragDropEffects.Move
                        tsLabel1.Text = "最後尾に移動します"
                        tsLabel1.ForeColor = IIf(DarkMode = True, Color.Aqua, Color.Blue)
                    Else
                        '
                        '   ここには移動できません
                        '
                        e.Effect = DragDropEffects.None
                        tsLabel1.Text = "ここには移動できません"
                        tsLabel1.ForeColor = IIf(DarkMode = True, Color.Pink, Color.Red)
                    End If
                Else
                    e.Effect = DragDropEffects.None
                    tsLabel1.Text = "ドロップできないデータを含んでいます"
                    tsLabel1.ForeColor = IIf(DarkMode = True, Color.Pink, Color.Red)
                End If
            ' Drag from elsewhere onto empty space: a text drop appends a new entry at the end.
            Case ""
                '
                '   顔文字の追加
                '
                Dropping = True
                e.Effect = IIf(e.Data.GetDataPresent(DataFormats.Text), DragDropEffects.Copy, DragDropEffects.None)
                '
                If e.Effect = DragDropEffects.Copy Then
                    '
                    '   最後尾にドロップします
                    '
                    tsLabel1.Text = "最後尾に移動します"
                    tsLabel1.ForeColor = IIf(DarkMode = True, Color.Aqua, Color.Blue)
                End If
        End Select

    End Sub


    '/*========================================================================*/
    '/* Function  顔文字ラベルにドロップしたとき                               */
    '/* 処理内容：                                                             */
    '/*========================================================================*/
    Public Sub FaceMark_DragDrop(sender As Object, e As DragEventArgs)

        ' ドラッグ操作中
        Select Case OperationFlag
            ' SakiIndex is the target's index while the dragged panel is still in its old place.
            Case "SORT"
                '
                '   顔文字の並び換え
                '
                FlowLayoutPanel1.SuspendLayout()
                '
                '   移動先インデックス
                '
                Dim SakiIndex As Integer = FlowLayoutPanel1.Controls.GetChildIndex(TryCast(sender, Label).Parent)
                '
                '   移動元が移動先より前にある場合インデックスを-1する
                '
                If MotoIndex < SakiIndex Then
                    ' Moving an earlier panel shifts every later panel down by one, so the index
                    ' is reduced: with 5 entries, a drag from 1 onto 4 sets index 3, leaving the
                    ' dragged panel directly before the target, now at 4.
                    FlowLayoutPanel1.Controls.SetChildIndex(MotoPnl, SakiIndex - 1)
                Else
                    ' A panel dragged backwards takes the target's index and pushes the target on:
                    ' a drag from 4 onto 1 leaves it at 1 and the target at 2.
                    FlowLayoutPanel1.Controls.SetChildIndex(MotoPnl, SakiIndex)
                End If
                '
                '   Saveボタン 使用可
                tsSave.Enabled = True
                FlowLayoutPanel1.ResumeLayout()
                '
            Case ""
                '
                '   顔文字の追加
                '
                doDropSub(sender, e, FlowLayoutPanel1.Controls.GetChildIndex(TryCast(sender, Label).Parent))
                Dropping = False
                MyBase.Select()
        End Select

        tsLabel1.Text = "登録数:" & FlowLayoutPanel1.Controls.Count & "件"
        tsLabel1.ForeColor = IIf(DarkMode = True, Color.White, Color.Black)

    End Sub

    '/*========================================================================*/
    '/* Function  フレックスパネルにドロップしたとき                           */
    '/* 処理内容：                                                             */
    '/*========================================================================*/
    Private Sub FlowLayoutPanel1_DragDrop(sender As Object, e As DragEventArgs) Handles FlowLayoutPanel1.DragDrop


        ' ドラッグ操作中
        Select Case OperationFlag
            Case "SORT"
                '
                '   顔文字の並び換え（最後尾に移動する）
                '
                FlowLayoutPanel1.SuspendLayout()
                ' Count is one past the last index; the control collection treats an index that
                ' large as the last position, so the dragged panel moves to the end.
                FlowLayoutPanel1.Controls.SetChildIndex(MotoPnl, FlowLayoutPanel1.Controls.Count)

                '
                '   Saveボタン 使用可
                tsSave.Enabled = True
                FlowLayoutPanel1.ResumeLayout()
                '

            Case ""
                '
                '   顔文字の追加
                '
                doDropSub(sender, e, FlowLayoutPanel1.Controls.Count)
                ' The count is read before doDropSub adds anything, so the new entry goes last.
                Dropping = False
                MyBase.Select()

        End Select

        tsLabel1.Text = "登録数:" & FlowLayoutPanel1.Controls.Count & "件"
        tsLabel1.ForeColor = IIf(DarkMode = True, Color.White, Color.Black)


    End Sub

    ''' <summary>
    ''' Asks the input dialog to confirm text dropped from elsewhere, then inserts the result at
    ''' SakiIndex; a cancelled dialog adds nothing.
    ''' </summary>
    Private Sub doDropSub(sender As Object, e As DragEventArgs, SakiIndex As Integer)
        '
        '   ドロップされたテキストを顔文字に加える
        '
        Dim frm1 As New frmFaceMarkInput
        '
        frm1.pFaceMark = e.Data.GetData(DataFormats.Text)
        ' Only the mark is prefilled; the reading and colour are left to the dialog's own
        ' defaults.
        frm1.ShowDialog()
        If frm1.rSaveFlag = True Then
            FlowPanelAppendSub(frm1.rFaceMark, frm1.rFaceYomi, frm1.rFaceColor, SakiIndex, "True")
        End If
        frm1.Dispose()

    End Sub

    '/*========================================================================*/
    '/* Function  顔文字ラベルD&D離脱時                                        */
    '/* 処理内容：                                                             */
    '/*========================================================================*/
    Private Sub FaceMark_DragLeave(sender As Object, e As EventArgs)
        '
        tsLabel1.Text = "登録数:" & FlowLayoutPanel1.Controls.Count & "件"
        ' Leaving a label or the empty area puts the count back in place of the drag hint.
        tsLabel1.ForeColor = IIf(DarkMode = True, Color.White, Color.Black)
    End Sub
    '/*========================================================================*/
    '/* Function  フレックスパネルのD&D離脱時                                  */
    '/* 処理内容：                                                             */
    '/*========================================================================*/
    Private Sub FlowLayoutPanel1_DragLeave(sender As Object, e As EventArgs) Handles FlowLayoutPanel1.DragLeave

        tsLabel1.Text = "登録数:" & FlowLayoutPanel1.Controls.Count & "件"
        tsLabel1.ForeColor = IIf(DarkMode = True, Color.White, Color.Black)

    End Sub

    '/*=======================================================================*/
    '/* Function  FaceDataSaveSub                                       */
    '/* 処理内容：顔文字XMLファイル書込み処理                                   */
    '/*=======================================================================*/
    Private Sub FaceDataSaveSub()

        ' Writes the list as displayed: one faceData element per panel in child order, so
        ' reordering on screen changes the order in the file.
        Dim xDoc As New XmlDocument
        Dim Root As XmlElement
        Dim FaceData As XmlElement
        Dim FaceMark As XmlElement
        Dim FaceYomi As XmlElement
        Dim FaceDisp As XmlElement
        Dim Colors As XmlElement

        '
        xDoc.LoadXml("<?xml version='1.0' encoding='shift_jis'?><顔文字Root></顔文字Root>")
        '
        ' ルートエレメントを取得
        Root = xDoc.DocumentElement
        '
        For i As Integer = 0 To FlowLayoutPanel1.Controls.Count - 1

            ' 要素を作成 
            FaceData = xDoc.CreateElement("faceData")
            FaceMark = xDoc.CreateElement("顔文字")
            FaceYomi = xDoc.CreateElement("読み")
            FaceDisp = xDoc.CreateElement("表示")
            Colors = xDoc.CreateElement("Color")
            '
            Dim Tab() As String = FlowLayoutPanel1.Controls(i).Tag.split(vbTab)
            '
            If Tab.GetUpperBound(0) = 2 Then
                ' 属性値を作成 
                Dim txtFaceMark As XmlText = xDoc.CreateTextNode(Tab(0))
                ' Only panels whose Tag splits into exactly three fields reach here; a mark or
                ' reading containing a tab yields more fields, and that entry is left out of the
                ' file.
                Dim txtFaceYomi As XmlText = xDoc.CreateTextNode(Tab(1))
                ' The enabled flag is derived from colour: Transparent writes True, and any other
                ' BackColor writes False.
                Dim txtFaceDisp As XmlText = xDoc.CreateTextNode(If(FlowLayoutPanel1.Controls(i).BackColor = Color.Transparent, "True", "False"))
                ' The colour is written back as the stored Win32 integer, not the colour being
                ' displayed, so theme swapping does not change the file.
                Dim txtFaceColor As XmlText = xDoc.CreateTextNode(Tab(2))

                ' 属性値を設定
                FaceMark.AppendChild(txtFaceMark)
                FaceYomi.AppendChild(txtFaceYomi)
                FaceDisp.AppendChild(txtFaceDisp)
                Colors.AppendChild(txtFaceColor)
                '
                ' 要素を設定 
                FaceData.AppendChild(FaceMark)
                FaceData.AppendChild(FaceYomi)
                FaceData.AppendChild(FaceDisp)
                FaceData.AppendChild(Colors)

                Root.AppendChild(FaceData)
                '
            End If
        Next
        '
        '   ファイルが読み取り専用だとエラーになるそうなので書き込み可能として保存する
        SaveDone = False
        ' The file is replaced as a whole by the document built above.
        Try
            If File.Exists(FaceXmlFile) Then
                ' Clears read-only before the file is rewritten.
                File.SetAttributes(FaceXmlFile, IO.FileAttributes.Normal)
                File.SetAttributes(FaceXmlFile, IO.FileAttributes.Archive)
            End If
            ' XmlDocument.Save with a file name writes in the encoding named in the declaration,
            ' Shift_JIS here, matching how FaceDataReadAndDisplaySub reads it.
            xDoc.Save(FaceXmlFile)
            SaveDone = True
        Catch ex As Exception
            MsgBox("顔文字XMLファイルの更新の際エラーが発生しました。" & vbCrLf & ex.ToString, vbOKOnly + vbCritical, "徒然Diary.NX")
        End Try
        '
    End Sub

    '/*========================================================================*/
    '/* Function  FaceMarkAdd_RegistrySub                                        */
    '/* 処理内容：ウィンドウの位置、入力位置を復元する                        */
    '/*========================================================================*/
    Private Sub FaceMarkAdd_RegistrySub(ByRef Syori As String)

        ' Get runs from Load and Save from Closing; both use this form's own FaceMarkAdd section.
        Select Case Syori
            Case "Get"
                '
                ' データベース パス設定を取得する
                Left = GetSetting("TALNOREL_Diary.NP", "FaceMarkAdd", "LeftPos", Left)
                ' Each GetSetting passes the current value as its default, so the designer
                ' geometry is kept until a value has been saved; the stored string is converted
                ' back to Integer.
                Top = GetSetting("TALNOREL_Diary.NP", "FaceMarkAdd", "TopPos", Top)
                Height = GetSetting("TALNOREL_Diary.NP", "FaceMarkAdd", "meHeight", Height)
                Width = GetSetting("TALNOREL_Diary.NP", "FaceMarkAdd", "meWidth", Width)

            Case "Save"

                ' Written only on a close that was not cancelled.
                SaveSetting("TALNOREL_Diary.NP", "FaceMarkAdd", "LeftPos", Left)
                SaveSetting("TALNOREL_Diary.NP", "FaceMarkAdd", "TopPos", Top)
                SaveSetting("TALNOREL_Diary.NP", "FaceMarkAdd", "meHeight", Height)
                SaveSetting("TALNOREL_Diary.NP", "FaceMarkAdd", "meWidth", Width)

        End Select
        '
        ' バージョン１の過去設定が残っている場合、レジストリから削除
        Dim regkey As Microsoft.Win32.RegistryKey
        ' GetSetting and SaveSetting keep their values under HKEY_CURRENT_USER\Software\VB and VBA
        ' Program Settings, so this opens the same section writable to remove two values that this
        ' form does not read.
        regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP\FaceMarkAdd", True)
        If Not (regkey Is Nothing) Then
            ' Passing False makes a missing value be ignored instead of raising an error.
            regkey.DeleteValue("HelpVisible", False)
            regkey.DeleteValue("GroupBoxBottom", False)
            regkey.Close()
        End If

    End Sub

    '/*========================================================================*/
    '/* Function  ToolStrip1Button_MouseEnter                                  */
    '/* 処理内容：マウスがボタンに入ったとき	                              */
    '/*========================================================================*/
    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As EventArgs) _
                                     Handles tsExit.MouseEnter,
                                                tsSave.MouseEnter,
                                                tsHelp.MouseEnter
        '
        '   ボタン毎のツールチップを表示する
        '
        ToolStrip1.ShowItemToolTips = False
        ' Item tooltips are turned off while a balloon ToolTip1 over the whole strip shows the
        ' hovered button's ToolTipText, read late-bound from sender, for up to 5000 ms.
        ToolTip1.IsBalloon = True
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)

    End Sub

    '/*========================================================================*/
    '/* Function  ToolStrip1_MouseMove                                         */
    '/* 処理内容：ツールストリップ全体の的についているツールチップ             */
    '/*========================================================================*/
    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        '
        '   ボタン以外の場所にマウスがあるときはツールチップを消す
        '
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ' Off the buttons the balloon text is cleared and the strip's normal item tooltips
            ' come back.
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    '/*========================================================================*/
    '/* Function  ToolTip1_Popup                                               */
    '/* 処理内容：ツールチップのサイズの設定                                   */
    '/*========================================================================*/
    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup
        ' Every balloon is given a size of 500 by 50 pixels, whatever its text.
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
