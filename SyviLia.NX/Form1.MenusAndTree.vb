' Routes the form's menu, toolbar and keyboard commands to shared action routines, and manages the
' memo tree and the folders and .dat files behind it. Menu items and their toolbar twins call the
' same routines (doPreviewSub, doUndoRedoSub, doGridControlSub and others), so a change to an
' action applies to both. Tree nodes are told apart by their Tag, "Fold" for folders and "File"
' for memos, and disk paths are rebuilt from a node's position through GetFullPath, so a node's
' text must match its folder or file name on disk. Renames and drag moves change the disk and the
' tree together and keep currentMemoPath and memoOpenKey pointing at the moved items. A drag
' carries its state from ItemDrag through DragOver and DragDrop to DragLeave in nodeSave and
' SourceControl.
Imports System.IO
Imports LorraRia
Imports TRZR_Help.NX
Imports VelbeVan.NX
Imports System.ComponentModel
Namespace SyviLia.NX

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '//メニュー関連

    Private Sub mnFile_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnFile.DropDownItemClicked

        ' Items are matched by Name, not by their shown text, so a renamed designer item falls
        ' into Case Else and does nothing.
        Select Case e.ClickedItem.Name
            Case "mnEnd"
                mnFile.HideDropDown()
                Me.Close()
            Case "mnFdClose"
                TreeView1.CollapseAll()
                ' CollapseAll hides every level; expanding TopNode afterwards leaves the first
                ' root node's direct children visible.
                TreeView1.TopNode.Expand()
            Case "mnFdOpen"
                TreeView1.ExpandAll()
            Case "mnPreview"
                ' The toolbar button is shown checked only while doPreviewSub runs, so it mirrors
                ' the menu action. The toolbar path at tsPreview does not toggle it.
                tsPreview.Checked = True
                doPreviewSub()
                tsPreview.Checked = False
            Case "mnPageSet"
                tsPageSet.Checked = True
                doPageSetSub()
                tsPageSet.Checked = False
            Case Else
                Exit Sub
        End Select

    End Sub

    ''' <summary>
    ''' Uses the same "Undo" and "Redo" keys that doUndoRedoSub receives from the toolbar; "Clear"
    ''' is passed elsewhere in this file.
    ''' </summary>
    Private Sub mnHensyu_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnHensyu.DropDownItemClicked

        Select Case e.ClickedItem.Name
            Case "mnUndo"
                doUndoRedoSub("Undo")
            Case "mnRedo"
                doUndoRedoSub("Redo")
            Case "mnGrid"
                doGridControlSub()
            Case Else
                Exit Sub
        End Select

    End Sub

    Private Sub mnHojo_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mnHojo.DropDownItemClicked

        ' Same routines as tsSearch, tsEditor and tsShortCut on the toolbar.
        Select Case e.ClickedItem.Name
            Case "mnSearch"
                doSearchSub()
            Case "mnEditor"
                doEditorSub()
            Case "mnShortCut"
                doCreateShortcutSub()
            Case Else
                Exit Sub
        End Select

    End Sub

    Public Sub mnSettei_Click(sender As Object, e As EventArgs) Handles mnSettei.Click

        ' ShowDialog blocks, so tsSettei stays checked until Form2 is closed.
        ' ToolStrip1_ItemClicked repeats these three steps for the toolbar button.
        tsSettei.Checked = True
        Form2.ShowDialog()
        tsSettei.Checked = False

    End Sub


    '//ツールバー関連

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles tsExit.MouseEnter,
                                                                                 tsClose.MouseEnter,
                                                                                 tsOpen.MouseEnter,
                                                                                 tsPreview.MouseEnter,
                                                                                 tsPageSet.MouseEnter,
                                                                                 tsUndo.MouseEnter,
                                                                                 tsRedo.MouseEnter,
                                                                                 tsGrid.MouseEnter,
                                                                                 tsEditor.MouseEnter,
                                                                                 tsShortCut.MouseEnter,
                                                                                 tsSettei.MouseEnter,
                                                                                 tsSearch.MouseEnter,
                                                                                 tsHelp.MouseEnter

        ' One handler serves every toolbar button, and the hand cursor is set on the whole form.
        ' The MouseLeave handler restores Default.
        Me.Cursor = Cursors.Hand

    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles tsExit.MouseLeave,
                                                                                 tsClose.MouseLeave,
                                                                                 tsOpen.MouseLeave,
                                                                                 tsPreview.MouseLeave,
                                                                                 tsPageSet.MouseLeave,
                                                                                 tsUndo.MouseLeave,
                                                                                 tsRedo.MouseLeave,
                                                                                 tsGrid.MouseLeave,
                                                                                 tsEditor.MouseLeave,
                                                                                 tsShortCut.MouseLeave,
                                                                                 tsSettei.MouseLeave,
                                                                                 tsSearch.MouseLeave,
                                                                                 tsHelp.MouseLeave

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

        ' Keyed by the ts item names; each case calls the same routine as its menu twin.
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsClose"
                TreeView1.CollapseAll()
                TreeView1.TopNode.Expand()
            Case "tsOpen"
                TreeView1.ExpandAll()
            Case "tsPreview"
                doPreviewSub()
            Case "tsPageSet"
                doPageSetSub()
            Case "tsUndo"
                doUndoRedoSub("Undo")
            Case "tsRedo"
                doUndoRedoSub("Redo")
            Case "tsGrid"
                doGridControlSub()
            Case "tsSearch"
                doSearchSub()
            Case "tsEditor"
                doEditorSub()
            Case "tsShortCut"
                doCreateShortcutSub()
            Case "tsSettei"
                tsSettei.Checked = True
                Form2.ShowDialog()
                tsSettei.Checked = False
            Case "tsHelp"
                ' A new help window is opened modeless for each click, owned by this form and
                ' pointed at the page anchor through cmdLinkAddress.
                Dim fm As New frmHelp With {.cmdLinkAddress = "Futai.htm#3010"}
                fm.Show(Me)
            Case Else
                Exit Sub
        End Select

    End Sub

    '//フォーム上の制御的な関連
    Private Sub Form1_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Only Escape is acted on; it closes the form just as tsExit and mnEnd do.
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()

        End Select

    End Sub

    '//ツールバー、メニューバー関連
    '//　レイアウトのグリッド線制御ルーチン
    Private Sub doGridControlSub()

        ' Flips GridFlag between 0 and 1. Any value other than 1 becomes 1, so 1 becomes 0, and 0
        ' or 2 become 1.
        GridFlag = IIf(GridFlag = 1, 0, 1)
        ' Flag 0 shows Grid1_16, and any other value shows Grid2_16.
        tsGrid.Image = IIf(GridFlag = 0, My.Resources.Grid1_16, My.Resources.Grid2_16)
        ' The menu item takes the same image object as the toolbar button, so both show the same
        ' state.
        mnGrid.Image = tsGrid.Image
        ' Repaints Panel2 at once so what it draws follows the new GridFlag.
        Panel2.Refresh()

    End Sub

    '//　デスクトップ上にショートカットを作成制御ルーチン
    Private Sub doCreateShortcutSub()

        ' The button stays checked while the question box is open and is unchecked whichever
        ' answer is given.
        tsShortCut.Checked = True
        Select Case MsgBox("徒然メモのショートカットをデスクトップ上に作成してもいいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "徒然メモ")
            Case MsgBoxResult.Yes
                '/OKならショートカット作成ルーチンへ
                createShortCutSub()

            ' Answering No creates nothing.
            Case MsgBoxResult.No

        End Select
        tsShortCut.Checked = False

    End Sub

    '//　ショートカット作成
    Private Sub createShortCutSub()

        ' The WScript.Shell COM object is late-bound, so objShell and objShortCut are plain
        ' Objects and members such as targetpath and save are resolved only at run time.
        Dim objShell = CreateObject("WScript.Shell")
        '//デスクトップパス取得
        Dim Desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        ' The .lnk name is fixed, so running this again writes to the same file on the desktop.
        Dim objShortCut = objShell.CreateShortcut(Desktop + "\徒然メモ.NXへのショートカット.lnk")

        ' The shortcut points to SyviLia.NX.exe in the startup folder, so renaming the executable
        ' breaks the shortcut.
        objShortCut.targetpath = Application.StartupPath + "\SyviLia.NX.exe"
        ' The shortcut shows the program's own icon, because iconlocation points at the same
        ' executable as targetpath.
        objShortCut.description = "徒然メモ.NXへのショートカット"
        objShortCut.iconlocation = Application.StartupPath + "\SyviLia.NX.exe"
        ' When launched from this shortcut, the program starts with the desktop as its current
        ' directory, not Application.StartupPath.
        objShortCut.workingdirectory = Desktop
        objShortCut.save

    End Sub

    '//ツール、メニューバー関連
    '//　エディターで開く制御ルーチン
    Private Sub doEditorSub()

        ' memoEditor 0 exports plain text as .txt; any other value exports RTF. GetTempFileName
        ' creates an empty .tmp file, and ChangeExtension only builds a second name from it. Both
        ' TempFile and DataFile therefore exist and are deleted when the editor exits.
        Select Case memoEditor
            Case 0
                TempFile = Path.GetTempFileName()
                DataFile = Path.ChangeExtension(TempFile, ".txt")
                ' PlainText saving drops all formatting from the memo.
                RichTextBox1.SaveFile(DataFile, RichTextBoxStreamType.PlainText)
            Case Else
                TempFile = Path.GetTempFileName()
                DataFile = Path.ChangeExtension(TempFile, ".rtf")
                ' A throwaway copy receives the RTF, so whatever DarkMode_RichTextBox_Sub_2
                ' changes for the DarkMode setting applies only to the exported file and not to
                ' RichTextBox1.
                Dim tmpRichText As New RichTextBox()

                tmpRichText.Rtf = RichTextBox1.Rtf
                Dim DarkMode_Cls As New DarkMode
                DarkMode_Cls.DarkMode_RichTextBox_Sub_2(DarkMode, tmpRichText)

                tmpRichText.SaveFile(DataFile, RichTextBoxStreamType.RichText)
                tmpRichText.Dispose()
        End Select

        pr_TextRtf = Process.Start(DataFile)
        ' Nothing when a running instance of that program takes the file; the copy then stays.
        If pr_TextRtf Is Nothing Then Exit Sub
        ' Exited is raised only with EnableRaisingEvents on. SynchronizingObject marshals the
        ' event onto this form's UI thread, so the handlers run there.
        pr_TextRtf.EnableRaisingEvents = True
        pr_TextRtf.SynchronizingObject = Me
        ' Locals are captured so this lambda deletes the files of this launch even after a later
        ' launch has replaced TempFile and DataFile.
        Dim startedTemp As String = TempFile
        Dim startedData As String = DataFile
        AddHandler pr_TextRtf.Exited, Sub(s As Object, ev As EventArgs)
                                          DirectCast(s, Process).Close()
                                          System.IO.File.Delete(startedTemp)
                                          System.IO.File.Delete(startedData)
                                      End Sub

    End Sub

    ''' <summary>
    ''' Bound through Handles to whichever process pr_TextRtf holds when it exits. It deletes the
    ''' files named by the current TempFile and DataFile fields.
    ''' </summary>
    Private Sub pr_TextRtf_Exited(sender As Object, e As EventArgs) Handles pr_TextRtf.Exited

        pr_TextRtf.Close()

        System.IO.File.Delete(TempFile)
        System.IO.File.Delete(DataFile)

    End Sub

    '//　テキスト検索制御ルーチン
    Private Sub doSearchSub()

        Dim fm As New frmSearch
        ' Modal; the form is disposed explicitly because ShowDialog leaves a closed dialog
        ' undisposed.
        fm.ShowDialog()

        fm.Dispose()

    End Sub


    '//メモフォルダー関連
    '//　ノードをクリックしたときに表示を制御する
    '//　メモを表示する

    Private Sub TreeView1_NodeMouseClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick

        ' Clicks do nothing while LoadSw is False. Before another node is shown, encryptSub runs
        ' on the current editor and the undo history is cleared, so undo cannot cross from one
        ' memo into the next.
        If LoadSw = True Then
            encryptSub(RichTextBox1)
            Call doUndoRedoSub("Clear")

            TreeView1.SelectedNode = e.Node
            ' Folder nodes disable editing and show the folder path. Memo nodes are read into the
            ' editor by memoReadSub and show their file path.
            If e.Node.Tag = "Fold" Then
                EnableChangeSub(False)
                ssLabel1.Text = GetFullPath("folder", e.Node)
            Else
                EnableChangeSub(True)
                memoReadSub(e.Node)
                ssLabel1.Text = GetFullPath("file", e.Node)
            End If

            If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
                ' memoPosition 0 puts the caret at Rtf.Length, which is at least the text length
                ' because of the markup; RichTextBox then clamps it to the end of the text. Any
                ' other value puts it at the start.
                RichTextBox1.SelectionStart = IIf(memoPosition = 0, RichTextBox1.Rtf.Length, 0)
                RichTextBox1.Focus()
            ElseIf (e.Button And MouseButtons.Right) = MouseButtons.Right Then
                ' On a right-click the dark-mode colours are applied before the context menu opens
                ' at the click point.
                Dim DarkMode_Cls As New DarkMode
                DarkMode_Cls.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip1, BaseMiddleColor2)
                ContextMenuStrip1.Show(TreeView1, New Point(e.X, e.Y))
            End If
        End If

    End Sub

    '//　展開、折りたたみアイコンの表示変更
    Private Sub TreeView1_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles TreeView1.BeforeExpand

        ' Both ImageIndex and SelectedImageIndex change, so the open/closed icon also shows
        ' correctly on a selected folder.
        e.Node.ImageIndex = FolderIcon_Open
        e.Node.SelectedImageIndex = FolderIcon_Open

    End Sub

    Private Sub TreeView1_BeforeCollapse(sender As Object, e As TreeViewCancelEventArgs) Handles TreeView1.BeforeCollapse

        e.Node.ImageIndex = FolderIcon_Close
        e.Node.SelectedImageIndex = FolderIcon_Close

    End Sub

    '/コンテキストメニュー操作

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening

        ' The selection is reset to the node under the mouse, so the commands act on the node that
        ' was right-clicked. Over empty space no item state changes, and the previous states
        ' remain.
        TreeView1.SelectedNode = TreeView1.GetNodeAt(TreeView1.PointToClient(Cursor.Position))
        If Not (TreeView1.SelectedNode Is Nothing) Then

            '/クリックノードがフォルダとファイルで別の状態をセットする

            If TreeView1.SelectedNode.Tag = "Fold" Then
                cmFolderAdd.Enabled = True
                cmMemoAdd.Enabled = True
                ' The root folder is protected by its text, so it cannot be renamed or deleted,
                ' and neither can any other folder with that same text.
                cmHenko.Enabled = IIf(TreeView1.SelectedNode.Text = "徒然メモ", False, True)
                cmDelete.Enabled = cmHenko.Enabled
                cmFirstOpen.Enabled = False
            Else
                cmFolderAdd.Enabled = False
                cmMemoAdd.Enabled = False
                cmHenko.Enabled = True
                cmDelete.Enabled = True
                ' Offered only when this memo is not already the startup memo held in memoOpenKey.
                cmFirstOpen.Enabled = IIf(GetFullPath("file", TreeView1.SelectedNode) = memoOpenKey, False, True)
            End If

            ' Reset is offered only while a startup memo is set; cmReset_Click clears the key.
            cmReset.Enabled = IIf(memoOpenKey = "", False, True)

        End If

    End Sub

    '/　フォルダー追加
    Private Sub cmFolderAdd_Click(sender As Object, e As EventArgs) Handles cmFolderAdd.Click

        ' The directory is created on disk first, and the node is then added and put into label
        ' edit. The name the user types is applied later by treeView1_AfterLabelEdit, which
        ' renames the directory.
        Dim newFolderName As String = CatNameCreateSub(GetFullPath("folder", TreeView1.SelectedNode))
        Directory.CreateDirectory(GetFullPath("folder", TreeView1.SelectedNode) + "\" + newFolderName)

        Dim newFolder As New TreeNode

        newFolder.ImageIndex = FolderIcon_Close
        newFolder.SelectedImageIndex = FolderIcon_Close
        newFolder.Text = newFolderName
        newFolder.Tag = "Fold"

        TreeView1.SelectedNode.Nodes.Add(newFolder)
        TreeView1.SelectedNode.Expand()
        TreeView1.LabelEdit = True
        ' BeginEdit only works while LabelEdit is True, hence the line above.
        newFolder.BeginEdit()

    End Sub

    '/　メモ追加
    Private Sub cmMemoAdd_Click(sender As Object, e As EventArgs) Handles cmMemoAdd.Click

        ' No file is written here. Only currentMemoPath and updateMemoSw are set, with the path
        ' built as folder + name + ".dat", before the node enters label edit.
        Dim newMemoName As String = SheetNameCreateSub(TreeView1.SelectedNode)
        Dim newMemoPath As String = GetFullPath("folder", TreeView1.SelectedNode) + "\" + newMemoName + ".dat"

        updateMemoSw = True
        currentMemoPath = newMemoPath
        EnableChangeSub(True)

        RichTextBox1.Clear()
        ' The editor is reset to memoFontName2, memoFontSize2 and lineSpacing before encryptSub
        ' and the undo clear, so the new memo starts with the default look and an empty history.
        RichTextBox1.Font = New Font(memoFontName2, memoFontSize2)
        RichTextBox1.Visible = True
        RTBLineSpaceSetSub(RichTextBox1, lineSpacing)
        encryptSub(RichTextBox1)
        Call doUndoRedoSub("Clear")
        Label1.Text = newMemoName

        Dim newMemo As New TreeNode

        newMemo.ImageIndex = MemoIcon_Normal
        newMemo.SelectedImageIndex = MemoIcon_Normal
        newMemo.Text = newMemoName
        newMemo.Tag = "File"

        TreeView1.SelectedNode.Nodes.Add(newMemo)
        TreeView1.SelectedNode.Expand()
        TreeView1.LabelEdit = True
        newMemo.BeginEdit()

    End Sub

    '/　フォルダ・メモ名前変更
    Private Sub cmHenko_Click(sender As Object, e As EventArgs) Handles cmHenko.Click

        Dim myNode As TreeNode = TreeView1.SelectedNode

        ' The root node, which has no parent, is never renamed, and a node already being edited is
        ' left alone.
        If Not (myNode Is Nothing) AndAlso Not (myNode.Parent Is Nothing) Then
            If myNode.IsEditing = False Then
                TreeView1.LabelEdit = True
                myNode.BeginEdit()

            End If
        End If

    End Sub

    Private Sub treeView1_AfterLabelEdit(sender As Object, e As NodeLabelEditEventArgs) Handles TreeView1.AfterLabelEdit

        '/変更後のテキストの値によって作業を変える

        If e.Label Is Nothing OrElse e.Label.Length = 0 Then

            ' e.Label is Nothing when the edit was cancelled, and an empty name is refused too;
            ' the node keeps its old text.
            e.CancelEdit = True
        Else
            ' crt is 1 for a folder and 2 for a memo, and tells memoNameCheckSub which kind of
            ' name it is checking.
            Dim crt As Short

            Dim Opath As String
            Dim Npath As String

            Dim WNAME As String = e.Node.Text
            Dim NewName = e.Label

            If e.Node.Tag = "Fold" Then
                crt = 1
                Opath = GetFullPath("folder", e.Node.Parent) + "\" + e.Node.Text
                Npath = GetFullPath("folder", e.Node.Parent) + "\" + NewName
            Else
                crt = 2
                ' Memo paths add ".dat" to the node text. For example, parent folder C:\m\a and
                ' the new name x give C:\m\a\x.dat.
                Opath = GetFullPath("folder", e.Node.Parent) + "\" + e.Node.Text + ".dat"
                Npath = GetFullPath("folder", e.Node.Parent) + "\" + NewName + ".dat"
            End If

            '// 変更後テキストのフォルダ・ファイルがすでに存在していたらキャンセル
            If memoNameCheckSub(crt, NewName, Npath) = True Then
                ' On a clash the edit is cancelled and started again on the same node, so the user
                ' can type another name at once.
                e.CancelEdit = True
                TreeView1.LabelEdit = True
                e.Node.BeginEdit()
                Exit Sub
            End If

            ' An unchanged name ends the edit without touching the disk.
            If NewName = WNAME Then
                e.CancelEdit = True
                Exit Sub
            End If

            '//変更完了
            e.Node.EndEdit(False)
            ' Label editing is switched off again; only cmHenko or a new folder or memo turns it
            ' back on.
            TreeView1.LabelEdit = False
            ' Opath was built from the old text before this, so the disk rename below still finds
            ' the original item.
            e.Node.Text = NewName

            encryptSub(RichTextBox1)
            Call doUndoRedoSub("Clear")

            If e.Node.Tag = "Fold" Then

                ' The VB Rename function moves directories as well as files.
                Rename(Opath, Npath)

            Else
                ' After the file move, currentMemoPath follows the new name and Label1 shows it.
                System.IO.File.Move(Opath, Npath)

                currentMemoPath = Npath
                RichTextBox1.Focus()
                Label1.Text = NewName

            End If
        End If

        ' Reselects the edited node whether the edit was applied, cancelled or refused.
        TreeView1.SelectedNode = e.Node

    End Sub

    '/　フォルダ・メモ削除
    Private Sub cmDelete_Click(sender As Object, e As EventArgs) Handles cmDelete.Click

        Dim delMemo As TreeNode = TreeView1.SelectedNode
        ' For folders the question gains a second line, because the recursive delete below also
        ' removes their contents.
        Dim msgbox1 As String = IIf(delMemo.Tag = "Fold", vbCrLf + "サブフォルダ・ファイルも削除されます", "")

        Select Case MsgBox("「" + delMemo.Text + "」を削除してもいいですか？" + msgbox1, vbYesNo + vbQuestion, "徒然メモ")
            Case MsgBoxResult.Yes
                If delMemo.Tag = "Fold" Then

                    System.IO.Directory.Delete(GetFullPath("folder", delMemo), True)

                Else

                    System.IO.File.Delete(GetFullPath("file", delMemo))

                End If

                ' The node is removed only after the disk delete returns; if the delete throws,
                ' the tree is left as it was.
                TreeView1.SelectedNode.Remove()
                TreeView1.Focus()
                Label1.Visible = False

        End Select

    End Sub

    '/　いまのメモを自動起動メモに設定する
    Private Sub cmFirstOpen_Click(sender As Object, e As EventArgs) Handles cmFirstOpen.Click

        ' allNodeRecursiveSub runs over the whole tree from the root before the selected memo is
        ' given the MemoIcon_Open icon and its path is stored as memoOpenKey. cmReset_Click makes
        ' the same call before it clears the key.
        allNodeRecursiveSub(TreeView1.Nodes(0))
        TreeView1.SelectedNode.ImageIndex = MemoIcon_Open
        TreeView1.SelectedNode.SelectedImageIndex = MemoIcon_Open
        memoOpenKey = GetFullPath("file", TreeView1.SelectedNode)

    End Sub

    '/　初期起動メモ設定をクリアする
    Public Sub cmReset_Click(sender As Object, e As EventArgs) Handles cmReset.Click

        allNodeRecursiveSub(TreeView1.Nodes(0))
        memoOpenKey = ""

    End Sub


    '/ ドラッグ操作
    '/ ドラッグの開始
    Private Sub TreeView1_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles TreeView1.ItemDrag

        '//ドロップされる時にメモの存在パス、ノードテキストなどの情報が必要なため保存しておく
        nodeSave = e.Item
        ' The light-blue highlight marks the dragged node and is reset by DragDrop, DragLeave or a
        ' refused drop.
        e.Item.BackColor = Color.LightBlue
        ' SourceControl lets the drag handlers ignore drags that started elsewhere. DoDragDrop
        ' blocks until the drag ends, so it is cleared right after.
        SourceControl = sender

        ' Copy is the only effect offered and the only one DragOver sets. The handlers still
        ' perform a move on disk.
        ' Mono's TreeView would take the mouse moves of the drag for a selection change of the node
        ' pressed and fail once DragOver has cleared the selection (the field exists only there).
        Dim monoSelectMove = GetType(TreeView).GetField("select_mmove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If monoSelectMove IsNot Nothing Then monoSelectMove.SetValue(TreeView1, False)
        TreeView1.DoDragDrop(e.Item, DragDropEffects.Copy)

        SourceControl = Nothing

    End Sub

    '/カーソル上で発生するドラッグイベント中のドロップエリア確認

    Private Sub TreeView1_DragOver(sender As Object, e As DragEventArgs) Handles TreeView1.DragOver

        ' Effect starts as None, and every branch that does not set Copy refuses the drop.
        If SourceControl Is sender Then

            '//DragDropコントロール設定
            e.Effect = DragDropEffects.None
            TreeView1.SelectedNode = Nothing

            If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
                Dim clientPoint As Point = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))
                Dim dropNode As TreeNode = CType(sender, TreeView).GetNodeAt(clientPoint.X, clientPoint.Y)
                Dim dragNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

                ' The target must be a folder other than the dragged node's current parent, so
                ' dropping into the same folder is refused.
                If dropNode IsNot Nothing AndAlso dropNode.Tag = "Fold" AndAlso Not dropNode Is dragNode.Parent Then

                    '//メモの場合（サブメモ含む)はドロップ可のアイコンだけ
                    If dragNode.Tag = "File" Then
                        ' A memo may be dropped on any other folder.
                        e.Effect = DragDropEffects.Copy
                        Exit Sub
                    End If

                    ' A folder dropped on itself keeps Effect None.
                    If Not dragNode Is dropNode Then
                        Dim drgPath As String = GetFullPath("folder", dragNode)
                        Dim drpPath As String = GetFullPath("folder", dropNode)

                        '//ドラッグしたフォルダがドロップしたフォルダの母体でない => ドロップ可
                        If drgPath <> Strings.Left(drpPath, Len(drgPath)) Then
                            ' The drop path does not begin with the drag path, so the target is
                            ' outside the dragged folder. For example, C:\m\a against C:\m\b\c
                            ' compares C:\m\a with C:\m\b.
                            e.Effect = DragDropEffects.Copy
                            Exit Sub
                        End If

                        '//ドロップしたフォルダがドラッグしたフォルダの親につくフォルダの１階下のレベル
                        '//  フォルダー a => + フォルダー ab => + フォルダー abc => + フォルダー abcd **
                        '         drgPath= フォルダー ab
                        '         drpPath= フォルダー abc
                        '       Mid(drpPath, (Len(drgPath) + 1, 1) = "\"
                        '//        In = フォルダー ab -> フォルダー abc -> \
                        If Mid(drpPath, Len(drgPath) + 1, 1) <> "\" Then
                            ' A "\" right after the matching prefix means the target lies inside
                            ' the dragged folder; Effect stays None, so a folder is never moved
                            ' into its own subtree.
                            dropNode.Expand()
                            e.Effect = DragDropEffects.Copy
                        End If

                    End If
                End If
            End If
        End If

    End Sub

    '/　ドラッグアンドドロップ時のノードコピーとドロップノード配下がオープンされていない場合の制御
    Private Sub TreeView1_DragDrop(sender As Object, e As DragEventArgs) Handles TreeView1.DragDrop

        ' Both paths are taken before the node is removed, because GetFullPath works from the
        ' node's place in the tree.
        If SourceControl Is sender Then

            Dim clientPoint As Point = CType(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            Dim dropNode As TreeNode = CType(sender, TreeView).GetNodeAt(clientPoint)
            Dim dragNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

            Dim orgPath As String

            If dragNode.Tag = "Fold" Then
                orgPath = GetFullPath("folder", dragNode)
            Else
                orgPath = GetFullPath("file", dragNode)
            End If

            Dim dragName As String = dragNode.Text
            Dim dropFolder As String = GetFullPath("folder", dropNode)

            '/移動先が同じノードフォルダの場合はエラー
            '//　フォルダなら同じフォルダ名があるならエラー
            If dragNode.Tag = "Fold" Then
                '/フォルダの場合は、同名があったらエラー
                For Each node As TreeNode In dropNode.Nodes
                    ' Names are checked only against the same kind of node, so a folder and a memo
                    ' may share a name, the memo's file carrying .dat.
                    If node.Tag = "Fold" Then
                        If node.Text = dragNode.Text Then
                            MsgBox("同名のフォルダが存在するためここにはドロップできません", vbCritical, "徒然メモ")
                            dragNode.BackColor = Color.White

                            Exit Sub
                        End If
                    End If
                Next

            Else
                '/メモの場合は同名があったらエラー
                For Each node As TreeNode In dropNode.Nodes
                    If Strings.Left(node.Tag, 4) = "File" Then
                        If node.Text = dragNode.Text Then
                            MsgBox("同名のメモが存在するためここにはドロップできません", vbCritical, "徒然メモ")
                            dragNode.BackColor = Color.White
                            Exit Sub

                        End If
                    End If
                Next

            End If

            '//　フォルダーなら移動元もしくは移動先に初期オープンファイルがあったらリセット
            If dragNode.Tag = "Fold" Then
                ' If the startup memo lies under the dragged folder, the user must accept a reset.
                ' Answering No leaves the tree and the disk untouched.
                If GetFullPath("folder", dragNode) = Strings.Left(memoOpenKey, Len(GetFullPath("folder", dragNode))) Then
                    If MsgBox("最初に開くシートがリセットされます。いいですか？", vbYesNo, "徒然メモ") = vbNo Then
                        dragNode.BackColor = TreeView1.BackColor

                        Exit Sub
                    Else
                        ' PerformClick runs cmReset_Click, which clears memoOpenKey.
                        cmReset.PerformClick()
                    End If
                End If
            Else
                If GetFullPath("file", dragNode) = memoOpenKey Then
                    If MsgBox("最初に開くシートがリセットされます。いいですか？", vbYesNo, "徒然メモ") = vbNo Then
                        dragNode.BackColor = TreeView1.BackColor

                        Exit Sub
                    Else
                        cmReset.PerformClick()
                    End If
                End If
            End If

            '//ドロップにはいったときバイブレートのカーソルに変更 => ファイルの移動がすべて完了したら戻す
            TreeView1.Cursor = Cursors.WaitCursor

            '//　ノードコピー
            TreeView1.BeginUpdate()
            ' BeginUpdate holds repainting until EndUpdate. The clone carries the whole subtree
            ' into the target, and the original node is removed afterwards.
            dropNode.Nodes.Add(dragNode.Clone())
            dropNode.Expand()

            '//背景色のリセット
            For Each tmpNode As TreeNode In dropNode.Nodes
                ' All children of the target, the moved node included, get the base colour back,
                ' which also clears the drag highlight.
                tmpNode.BackColor = BaseMiddleColor2
            Next

            ' dragnodeを削除
            dragNode.Remove()

            '//　ファイル移動
            If dragNode.Tag = "Fold" Then
                '//フォルダ移動
                System.IO.Directory.Move(orgPath, dropFolder + "\" + System.IO.Path.GetFileName(orgPath))
                ' If the open memo lies inside the moved folder, its path is re-rooted. For
                ' example, orgPath C:\m\a, drop folder C:\m\b and current C:\m\a\x.dat give
                ' C:\m\b\a\x.dat. The trailing "\" keeps a sibling such as C:\m\ab from matching.
                If currentMemoPath.StartsWith(orgPath + "\") Then currentMemoPath = dropFolder + "\" + System.IO.Path.GetFileName(orgPath) + currentMemoPath.Substring(orgPath.Length)
            Else
                '//ファイル移動
                encryptSub(RichTextBox1)
                Call doUndoRedoSub("Clear")
                ' As on a node click, encryptSub and the undo clear run before the file is moved,
                ' and currentMemoPath follows it when the moved memo is the open one.
                System.IO.File.Move(orgPath, dropFolder + "\" + dragName & ".dat")
                If currentMemoPath = orgPath Then currentMemoPath = dropFolder + "\" + dragName & ".dat"
                RichTextBox1.Focus()
            End If

            TreeView1.EndUpdate()
            TreeView1.Cursor = Cursors.Default

        End If

    End Sub

    Private Sub TreeView1_DragLeave(sender As Object, e As EventArgs) Handles TreeView1.DragLeave

        '/ソースが同じコントロールであることをチェック　⇒　切り替わったらドラックの前処理
        If SourceControl Is sender Then
            ' Clearing SourceControl makes the SourceControl checks in DragOver and DragDrop fail,
            ' so a drag that leaves the tree cannot be dropped on it after re-entering.
            nodeSave.BackColor = Color.White
            SourceControl = Nothing
        End If

    End Sub

End Class
End Namespace
