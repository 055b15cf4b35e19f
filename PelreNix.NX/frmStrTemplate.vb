' Keeps a set of rich-text templates as .rtf files in one folder, lets the user edit them, and
' inserts or copies them into the owner form with date and time tokens replaced by the current
' time. The tree has one root node, rn, whose children are named after the files. curTemplateName
' names the file shown in RichTextBox1, and strTemplateSaveSub writes that file back before
' another template is loaded: on node clicks, drops and closing. Load converts old numbered files,
' restores window settings and builds the tree from the order file plus any other .rtf files;
' Shown then opens the start-up template. Copy and Insert build their output in the hidden
' RichtextBox2, so the editor's text stays as typed, and closing writes the tree order back for
' the next load.
Imports System.IO
Namespace PelreNix.NX

Public Class frmStrTemplate
    ''' <summary>
    ''' Stays False until Shown has finished, so the grid redraws and check-box handling ignore the
    ''' events raised while the form is being set up.
    ''' </summary>
    Private loadSw As Boolean = False
    ''' <summary>
    ''' Owner form: its tsStrTemplate check shows whether this window is open, and its ActiveCtl is
    ''' the target of Insert.
    ''' </summary>
    Private OyaForm As TRZR_Diary.NX.Form1
    ''' <summary>
    ''' File paths are built by appending a name and .rtf directly to this string, so it is expected
    ''' to end with a path separator.
    ''' </summary>
    Private strTemplateFolder As String
    Private strOrderFile As String
    ''' <summary>
    ''' Tree root, added in TreeviewInitSub; every template node is a direct child, and the root's
    ''' blank Name is how drag handling tells it apart.
    ''' </summary>
    Private rn As New TreeNode
    ''' <summary>
    ''' Name of the template opened when the window is shown; read from and saved to settings, and
    ''' drawn with image indexes 2 and 3 instead of 0 and 1.
    ''' </summary>
    Private firstTab As String
    ''' <summary>
    ''' File name, without .rtf, of the template in RichTextBox1; an empty string means none is
    ''' open, and strTemplateSaveSub then writes nothing.
    ''' </summary>
    Private curTemplateName As String
    ''' <summary>
    ''' Hidden scratch editor: Copy and Insert build their output here, and a new template with no
    ''' file yet saves its empty content through it.
    ''' </summary>
    Private RichtextBox2 As New RichTextBox
    ''' <summary>
    ''' True while the label being edited belongs to a node just added, so AfterLabelEdit creates a
    ''' file even when the default name is kept.
    ''' </summary>
    Private AddChangeSw As Boolean
    ''' <summary>
    ''' Image offered by the second photo-paste item; refreshed each time the editor's context menu
    ''' opens.
    ''' </summary>
    Private PhotoImage As Image

    Public Sub New(ByRef Oya As Form, ByVal strFolder As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        CommonInitializeSub(Me)
        OyaForm = Oya
        strTemplateFolder = strFolder
    End Sub

    Private Sub frmStrTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        DarkMode = CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False"))

        Dim DarkModeSub As New LorraRia.DarkMode
        DarkModeSub.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        DarkModeSub.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip2, BaseMiddleColor2)
        If DarkMode Then GridColor = Color.Silver

        ' Old numbered template files are renamed before the tree is built, so TreeviewInitSub
        ' already sees their new names.
        Call TemplateConversionSub()
        ' Restores position, size, splitter and grid check; checking CheckBox1 here draws nothing
        ' yet because loadSw is still False.
        Call registrySub("Get")

        '共通
        RichTextBox1.ShowSelectionMargin = False

        'フォントの設定
        RichTextBox1.EnableAutoDragDrop = True
        RichTextBox1.ContextMenuStrip = ContextMenuStrip1
        RichTextBox1.Font = New Font(fontName1, fontSize1)

        Me.BackColor = BaseLightColor
        TreeView1.BackColor = IIf(DarkMode, BaseMiddleColor, BaseLightColor)
        SplitContainer1.BackColor = BaseLightColor
        SplitContainer1.Panel1.BackColor = RichTextBox1.BackColor
        tsLabel1.Text = ""
        ' Marks the owner's menu item while this window is open; Closing clears it again.
        OyaForm.tsStrTemplate.Checked = True

        If Directory.Exists(strTemplateFolder) = False Then Directory.CreateDirectory(strTemplateFolder)
        ' strOrderFile must be set before TreeviewInitSub, which reads it to order the nodes.
        strOrderFile = strTemplateFolder & "strOrderFile.txt"

        Call TreeviewInitSub()
        Call toolTipTextSub()
    End Sub

    ''' <summary>
    ''' firstTab is looked up by node key, and a missing key gives Nothing, which strTemplateReadSub
    ''' treats as no selection.
    ''' </summary>
    Private Sub frmStrTemplate_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Call RichTextBox1.Clear()
        If firstTab <> "" Then
            curTemplateName = firstTab
            TreeView1.SelectedNode = rn.Nodes(firstTab)
            Call strTemplateReadSub()
            tsCopy.Enabled = True
            tsInsert.Enabled = True
            Call CaretMoveSub()
        Else
            curTemplateName = ""
            TreeView1.SelectedNode = Nothing
            RichTextBox1.ReadOnly = True
            tsCopy.Enabled = False
            tsInsert.Enabled = False
        End If
        ' From here on, CheckBox1 and TextChanged trigger grid redraws.
        loadSw = True
    End Sub

    Private Sub SplitContainer1_Panel1_Paint(sender As Object, e As PaintEventArgs) Handles SplitContainer1.Panel1.Paint
        Call Application.DoEvents()
        ' The grid is redrawn on every paint while CheckBox1 is checked; the TextChanged,
        ' SelectionChanged, VScroll and MouseWheel handlers invalidate this panel so the lines
        ' follow the text.
        If CheckBox1.CheckState = CheckState.Checked Then Call GridDrawEngineSub(RichTextBox1, fontName1, fontSize1, 2, 2)
    End Sub

    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint
        Dim GradationSub As New LorraRia.Gradation
        Call GradationSub.ControlGradation(Panel2, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub

    Private Sub Panel3_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel3.Paint
        Dim GradationSub As New LorraRia.Gradation
        Call GradationSub.ControlGradation(Panel3, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 2)
    End Sub

    Private Sub CheckBox1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged
        If loadSw = False Then Exit Sub
        ' Unchecked: a white panel the size of the editor is put in front and disposed at once, so
        ' the area under it is repainted, and Paint then skips the grid because the box is
        ' unchecked. Checked: invalidating makes Paint draw the grid.
        If CheckBox1.CheckState = False Then
            Dim Panel As New Panel With {
                .Parent = SplitContainer1.Panel1,
                .BackColor = Color.White,
                .Location = RichTextBox1.Location,
                .Size = RichTextBox1.Size
            }

            Panel.BringToFront()
            Panel.Dispose()
        Else
            SplitContainer1.Panel1.Invalidate()
        End If
    End Sub

    Private Sub frmStrTemplate_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Order matters: the open template is saved first, then the node order, which reads rn,
        ' and only then is rn released.
        Call strTemplateSaveSub()
        Call strOrderSaveSub()
        rn = Nothing
        Call registrySub("Save")
        OyaForm.tsStrTemplate.Checked = False
        Dim frm As Form
        ' Also closes a help window opened from this form; only the first form named frmHelp is
        ' closed.
        For Each frm In Application.OpenForms
            If frm.Name = "frmHelp" Then
                frm.Close()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one child-node name per line in tree order, in Shift_JIS, the same encoding
    ''' TreeviewInitSub reads with; the file is overwritten each time.
    ''' </summary>
    Private Sub strOrderSaveSub()
        Dim strm As New StreamWriter(strOrderFile, False, System.Text.Encoding.GetEncoding("shift_jis"))
        For Each subNode As TreeNode In rn.Nodes()
            strm.WriteLine(subNode.Text)
        Next
        strm.Close()
    End Sub

    Private Sub frmStrTemplate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    ''' <summary>
    ''' Cursor position at the left-button press, in the coordinates of whichever control raised it.
    ''' </summary>
    Dim mousePoint As Point
    ''' <summary>
    ''' Shared by the form, both panels and the tree, so the window can be dragged by any of them.
    ''' </summary>
    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, Panel2.MouseDown, Panel3.MouseDown, TreeView1.MouseDown
        If ((e.Button And MouseButtons.Left) = MouseButtons.Left) Then
            mousePoint = New Point(e.X, e.Y)
            Me.Cursor = Cursors.Hand
        End If
    End Sub

    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, Panel2.MouseMove, Panel3.MouseMove, TreeView1.MouseMove
        If ((e.Button And MouseButtons.Left) = MouseButtons.Left) Then
            ' Moves the window by how far the mouse has travelled since the press; e.g. pressed at
            ' X 10 and now at X 25, so Left grows by 15. Press and move come from the same
            ' control, so their offsets match.
            Me.SetDesktopLocation(Me.Left + e.X - mousePoint.X, Me.Top + e.Y - mousePoint.Y)
        End If
    End Sub

    Private Sub Form1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp, Panel2.MouseUp, Panel3.MouseUp, TreeView1.MouseUp
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub TreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        ' Saves edits to the open template first, because a left click can load another template
        ' into the editor.
        Call strTemplateSaveSub()

        If (e.Button And MouseButtons.Right) = MouseButtons.Right Then
            TreeView1.SelectedNode = e.Node
            ' The root offers only Add; template nodes offer rename, delete and set-as-start-up,
            ' but not Add.
            csTbAdd.Enabled = IIf(e.Node Is rn, True, False)
            csTbHenko.Enabled = IIf(e.Node Is rn, False, True)
            csTbDelete.Enabled = IIf(e.Node Is rn, False, True)
            csTbOpen.Enabled = IIf(e.Node Is rn, False, True)
            ContextMenuStrip2.Show(TreeView1, New Point(e.X, e.Y))
            Exit Sub
        Else
            If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
                ' Clicking the root closes the editor: nothing selected, no current name,
                ' read-only and empty.
                If e.Node Is rn Then
                    TreeView1.SelectedNode = Nothing
                    curTemplateName = ""
                    RichTextBox1.ReadOnly = True
                    RichTextBox1.Clear()
                    tsCopy.Enabled = False
                    tsInsert.Enabled = False
                    Exit Sub
                Else
                    TreeView1.SelectedNode = e.Node
                    curTemplateName = e.Node.Text

                    Call strTemplateReadSub()
                    tsCopy.Enabled = True
                    tsInsert.Enabled = True
                    Call CaretMoveSub()
                End If
            End If
        End If
    End Sub

    Private Sub csTbAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles csTbAdd.Click
        ' Picks the first free default name, then opens the new node's label for editing; no file
        ' exists until AfterLabelEdit creates it.
        Dim fName As String = SheetNameCreateFunction(rn)
        Dim fPass As String = strTemplateFolder & fName & ".rtf"

        curTemplateName = fName
        tsInsert.Enabled = True
        tsCopy.Enabled = True

        RichTextBox1.Clear()
        ' Makes the editor writable with default font, indents and spacing; Modified is reset, so
        ' nothing is saved under the default name before the rename.
        Call RichtextBoxInitSub()

        Dim subNode As New TreeNode
        subNode.ImageIndex = 0
        subNode.SelectedImageIndex = 1
        subNode.Text = fName
        subNode.Name = fName

        rn.Nodes.Add(subNode)
        rn.Expand()

        ' Tells AfterLabelEdit this is a new node, so it creates a file even if the default name
        ' is kept.
        AddChangeSw = True
        TreeView1.LabelEdit = True
        subNode.BeginEdit()
    End Sub

    ''' <summary>
    ''' Returns the default prefix followed by the smallest positive number not used by a child of
    ''' sn. Example: children ending in _1 and _3: i=1 is taken, i=2 is free, so _2 is returned.
    ''' Only names longer than the ten-character prefix with a numeric tail count.
    ''' </summary>
    Private Function SheetNameCreateFunction(ByVal sn As TreeNode) As String
        Dim Loopsw As Boolean
        Dim i As Integer = 0
        Do 'Loop Start
            i = i + 1
            Loopsw = False
            ' Reset on each pass, so the loop runs again whenever number i is already taken.
            SheetNameCreateFunction = ""
            Dim subsn As TreeNode
            For Each subsn In sn.Nodes
                Dim nodestr As String = subsn.Text
                If nodestr.Length > 10 Then
                    If nodestr.Substring(0, 10) = "新しいテンプレート_" AndAlso IsNumeric(nodestr.Substring(10)) AndAlso i = CInt(nodestr.Substring(10)) Then
                        Loopsw = True
                        Exit For
                    End If
                End If
            Next
            If Loopsw = False Then SheetNameCreateFunction = "新しいテンプレート_" & i
        Loop Until SheetNameCreateFunction <> ""
    End Function

    Private Sub csTbHenko_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles csTbHenko.Click
        ' Starts a rename unless the node is already being edited; AddChangeSw False means an
        ' unchanged name needs no file work.
        With TreeView1.SelectedNode
            If Not .IsEditing Then
                AddChangeSw = False
                TreeView1.LabelEdit = True
                .BeginEdit()
            End If
        End With
    End Sub

    Private Sub TreeView1_BeforeLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView1.BeforeLabelEdit
        ' The selection is cleared during an edit; AfterLabelEdit restores it to the node named by
        ' curTemplateName.
        TreeView1.SelectedNode = Nothing
    End Sub

    Private Sub TreeView1_AfterLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView1.AfterLabelEdit
        Dim nodestr As String = e.Node.Text
        ' e.Label is Nothing when the text was not changed, so the current text is used;
        ' surrounding spaces are trimmed.
        Dim labelstr As String = Trim(CStr(IIf(e.Label Is Nothing, nodestr, e.Label)))
        ' An empty name, or one with characters not allowed in file names, is refused and the edit
        ' box reopened, so the edit cannot end with a bad name.
        If labelstr.Length = 0 Then
            e.CancelEdit = True
            e.Node.BeginEdit()
            Exit Sub
        End If
        If labelstr.IndexOfAny(System.IO.Path.GetInvalidFileNameChars) <> -1 Then
            e.CancelEdit = True
            e.Node.BeginEdit()
            Exit Sub
        End If
        Dim oldSheetFile As String = strTemplateFolder & nodestr & ".rtf"
        Dim newSheetFile As String = strTemplateFolder & labelstr & ".rtf"
        ' Renaming to the same name, ignoring case, needs no file work; this path is skipped for a
        ' new node so that its file is still created.
        If Not AddChangeSw AndAlso nodestr.ToLower = labelstr.ToLower Then
            e.Node.EndEdit(False)
            TreeView1.LabelEdit = False
            TreeView1.SelectedNode = e.Node
            Exit Sub
        Else
            ' A name already used by another file is refused. Example: renaming A to B while B.rtf
            ' exists reopens the edit.
            If IO.File.Exists(newSheetFile) Then
                e.CancelEdit = True
                e.Node.BeginEdit()
                Exit Sub
            Else
                e.Node.EndEdit(False)
                TreeView1.LabelEdit = False
                ' Name is the key rn.Nodes() looks up, so it must change before the selection is
                ' restored by key below.
                e.Node.Name = labelstr
                ' Only the template shown in the editor takes the new name; another one renamed
                ' leaves the editor and its saves on the one shown.
                If nodestr = curTemplateName Then curTemplateName = labelstr
                TreeView1.SelectedNode = rn.Nodes(curTemplateName)

                ' A rename moves the existing file, clearing its attributes first so a read-only
                ' flag does not block the move; a new node has no file, so an empty RTF is written
                ' from the scratch box instead.
                If IO.File.Exists(oldSheetFile) Then
                    IO.File.SetAttributes(oldSheetFile, IO.FileAttributes.Normal)
                    IO.File.Move(oldSheetFile, newSheetFile)
                Else
                    RichtextBox2.Clear()
                    RichtextBox2.SaveFile(newSheetFile, RichTextBoxStreamType.RichText)
                End If

                ' Keeps the start-up setting pointing at the renamed template.
                If nodestr = firstTab Then firstTab = labelstr : SaveSetting("TALNOREL_Diary.NP", "StrTemplate", "firstTab", firstTab)
                Call CaretMoveSub()
            End If
        End If
    End Sub

    Private Sub csTbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles csTbDelete.Click
        ' Deletes the selected template's file and node after a Yes answer; the editor is then
        ' cleared and made read-only whichever template was open.
        If MsgBox(TreeView1.SelectedNode.Name & "を削除してもいいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "徒然Diary.NX") = MsgBoxResult.Yes Then
            Dim sheetFile As String = strTemplateFolder & TreeView1.SelectedNode.Name & ".rtf"
            If IO.File.Exists(sheetFile) Then
                IO.File.SetAttributes(sheetFile, IO.FileAttributes.Normal)
                IO.File.Delete(sheetFile)
            End If

            TreeView1.SelectedNode.Remove()
            TreeView1.SelectedNode = Nothing

            curTemplateName = ""
            RichTextBox1.ReadOnly = True
            RichTextBox1.Clear()
            tsCopy.Enabled = False
            tsInsert.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Moves the start-up mark: the old node, if it still exists, returns to images 0 and 1, the
    ''' selected one gets 2 and 3, and the choice is saved at once.
    ''' </summary>
    Private Sub csTbOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles csTbOpen.Click
        If rn.Nodes(firstTab) IsNot Nothing Then
            rn.Nodes(firstTab).ImageIndex = 0
            rn.Nodes(firstTab).SelectedImageIndex = 1
        End If
        firstTab = TreeView1.SelectedNode.Name
        rn.Nodes(firstTab).ImageIndex = 2
        rn.Nodes(firstTab).SelectedImageIndex = 3

        SaveSetting("TALNOREL_Diary.NP", "StrTemplate", "firstTab", firstTab)
    End Sub

    ''' <summary>
    ''' Control that started the current drag; DragOver and DragDrop act only on events from it, and
    ''' it is Nothing outside a drag.
    ''' </summary>
    Dim SourceControl As Object
    ''' <summary>
    ''' Node being dragged; DragDrop inserts a copy of it and then removes it.
    ''' </summary>
    Dim orgNode As System.Windows.Forms.TreeNode
    Private Sub TreeView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles TreeView1.ItemDrag
        ' The root cannot be dragged.
        If e.Item Is rn Then
            Exit Sub
        End If

        'ドラッグされるものを記録	,ドラッグされるノードを色反転
        SourceControl = sender
        orgNode = e.Item
        e.Item.BackColor = Color.LightPink
        'ドラッグするものセレクト解除
        TreeView1.SelectedNode = Nothing
        'ドラッグ開始
        TreeView1.DoDragDrop(e.Item, DragDropEffects.Move)
        ' DoDragDrop returns only when the drop or cancel is over, so these lines restore the
        ' colour and end the drag state afterwards.
        orgNode.BackColor = TreeView1.BackColor
        SourceControl = Nothing
    End Sub

    ''' <summary>
    ''' Node last painted red as the drop target, so its colour can be reset when the pointer moves
    ''' on.
    ''' </summary>
    Dim sNdOld As TreeNode = Nothing
    Private Sub TreeView1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragOver
        If SourceControl Is sender Then
            If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
                Dim tsTreeView As TreeView = CType(sender, TreeView)
                Dim tsp As Point = tsTreeView.PointToClient(New Point(e.X, e.Y))
                Dim sNd As TreeNode = tsTreeView.GetNodeAt(tsp.X, tsp.Y)
                If sNdOld IsNot Nothing Then
                    If sNd IsNot sNdOld Then
                        sNdOld.ForeColor = Color.Black
                        sNdOld = Nothing
                    End If
                End If
                ' No drop on empty space, on the root (the only node with a blank Name), or on the
                ' node just above the dragged one, because inserting after it would leave the
                ' order unchanged.
                If sNd Is Nothing OrElse sNd.Name = "" OrElse sNd.Index = orgNode.Index - 1 Then
                    e.Effect = DragDropEffects.None
                    Exit Sub
                Else
                    sNd.ForeColor = Color.Red
                    sNdOld = sNd
                    e.Effect = DragDropEffects.Move
                    Exit Sub
                End If
            Else
                e.Effect = DragDropEffects.None
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Drops a copy after the target, then removes the original. Example: A, B, C with C dropped on
    ''' A gives A, C, B, C, then A, C, B. The target is never the root, so its Parent is rn.
    ''' </summary>
    Private Sub TreeView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragDrop
        If SourceControl Is sender Then
            Dim tsTreeView As TreeView = CType(sender, TreeView)
            Dim tsp As Point = tsTreeView.PointToClient(New Point(e.X, e.Y))
            Dim sNd As TreeNode = CType(tsTreeView.GetNodeAt(tsp), TreeNode)
            sNd.ForeColor = Color.Black

            Dim InsertNode As New TreeNode(orgNode.Text, orgNode.ImageIndex, orgNode.SelectedImageIndex)
            InsertNode.Name = orgNode.Text
            sNd.Parent.Nodes.Insert(sNd.Index + 1, InsertNode)
            TreeView1.SelectedNode = InsertNode
            ' Saves the template that was open before the drop, while curTemplateName still names it.
            Call strTemplateSaveSub()
            ' The moved node becomes the open template and is reloaded from its file.
            curTemplateName = InsertNode.Text
            Call strTemplateReadSub()
            orgNode.Remove()
        End If
    End Sub

    ''' <summary>
    ''' This and the tooltip handler further down both run for the same buttons; this one sets the
    ''' cursor and moves focus to the form.
    ''' </summary>
    Private Sub ToolStrip1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsHelp.MouseEnter, tsExit.MouseEnter, _
tsInsert.MouseEnter, tsCopy.MouseEnter
        Cursor = Cursors.Hand
        Me.Select()
    End Sub

    Private Sub ToolStrip1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsHelp.MouseLeave, tsExit.MouseLeave, _
tsInsert.MouseLeave, tsCopy.MouseLeave
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Dispatches by item name; any other item does nothing.
    ''' </summary>
    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsInsert"
                Call InsertSub()
            Case "tsCopy"
                Call CopySub()
            Case "tsHelp"
                Dim myFrmHelp As New TRZR_Help.NX.frmHelp With {.cmdLinkAddress = "Input.htm#0070"}
                myFrmHelp.Show(Me)
        End Select
    End Sub

    ''' <summary>
    ''' Builds the converted text in RichtextBox2, passes it through the second dark-mode helper,
    ''' puts all of it on the clipboard, then activates the owner form.
    ''' </summary>
    Private Sub CopySub()
        Call kigoHenkanSub()
        Dim DarkModeSub As New LorraRia.DarkMode
        DarkModeSub.DarkMode_RichTextBox_Sub_2(DarkMode, RichtextBox2)
        RichtextBox2.SelectAll()
        RichtextBox2.Copy()
        tsLabel1.Text = "クリップボードにコピーしました"
        OyaForm.Activate()
    End Sub

    Private Sub InsertSub()
        tsLabel1.Text = ""
        ' Insert needs an active control on the owner form; without one the user is asked to place
        ' the cursor in one of the three targets.
        If OyaForm.ActiveCtl IsNot Nothing Then
            Call kigoHenkanSub()
            ' Nothing is inserted when the converted text is empty.
            If RichtextBox2.Text <> "" Then
                Call RTBLineSpaceSetSub(RichtextBox2)

                ' The target is chosen by lower-cased control name: the topics control gets plain
                ' text with line feeds and tabs removed, the two rich targets get the RTF, and any
                ' other name gets nothing and no status message.
                Dim ccName As String = OyaForm.ActiveCtl.Name.ToLower
                Select Case ccName
                    Case "topics1"
                        OyaForm.ActiveCtl.SelectionLength = 0
                        OyaForm.ActiveCtl.SelectedText = Replace(Replace(RichtextBox2.Text, vbLf, ""), vbTab, "")
                        OyaForm.ActiveCtl.Focus()
                        tsLabel1.Text = "トピックスに挿入しました"
                    Case "body1"
                        OyaForm.ActiveCtl.SelectionLength = 0
                        OyaForm.ActiveCtl.SelectedRtf = RichtextBox2.Rtf
                        OyaForm.ActiveCtl.Focus()
                        tsLabel1.Text = "本文に挿入しました"
                    Case "tzboardrtb"
                        OyaForm.ActiveCtl.SelectionLength = 0
                        OyaForm.ActiveCtl.SelectedRtf = RichtextBox2.Rtf
                        OyaForm.ActiveCtl.Focus()
                        tsLabel1.Text = "徒然ボードに挿入しました"
                End Select
            End If
        Else
            MsgBox("トピックス、本文、あるいは徒然ボードのいずれかにカーソルを置いて下さい", MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, "徒然Diary.NX")
        End If
        OyaForm.Activate()
    End Sub

    ''' <summary>
    ''' Copies either the whole template or only its selection into RichtextBox2 and replaces the
    ''' four date and time tokens there, leaving RichTextBox1 as typed.
    ''' </summary>
    Private Sub kigoHenkanSub()
        If RichTextBox1.SelectionLength = 0 Then
            RichtextBox2.Rtf = RichTextBox1.Rtf
        Else
            RichtextBox2.Rtf = RichTextBox1.SelectedRtf
        End If

        ' #YY/M/D# gives a four-digit year, #Y/M/D# a two-digit one, #H:N# a 24-hour time such as
        ' 21:05, and #AMPM# the culture's AM/PM designator followed by that time.
        HenkanEngineSub("#YY/M/D#", "yyyy/M/d")
        HenkanEngineSub("#Y/M/D#", "yy/M/d")
        HenkanEngineSub("#H:N#", "HH:mm")
        HenkanEngineSub("#AMPM#", "ttHH:mm")

        ' The editor's indents at its current selection are applied to the whole output, then the
        ' selection is collapsed.
        RichtextBox2.SelectAll()
        RichtextBox2.SelectionIndent = RichTextBox1.SelectionIndent
        RichtextBox2.SelectionRightIndent = RichTextBox1.SelectionRightIndent
        RichtextBox2.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Replaces every match of str1, ignoring case, with Now formatted by str2. InStr is 1-based,
    ''' so a match at i is selected from i-1, and the next search starts at i+1. Example: in a#H:N#b
    ''' the token is found at 2, characters 1 to 5 are replaced, and the search resumes at 3; InStr
    ''' returning 0 ends the loop.
    ''' </summary>
    Private Sub HenkanEngineSub(ByVal str1 As String, ByVal str2 As String)
        Dim i As Integer = 0
        Do
            i = i + 1
            i = InStr(i, RichtextBox2.Text, str1, vbTextCompare)
            If i > 0 Then
                RichtextBox2.Select(i - 1, str1.Length)
                RichtextBox2.SelectedText = Now.ToString(str2)
            End If
        Loop Until i = 0
    End Sub

    ''' <summary>
    ''' Runs each time the menu opens, so every enabled state reflects the current selection,
    ''' clipboard and undo history.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        Dim DarkModeSub As New LorraRia.DarkMode
        DarkModeSub.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip1, BaseMiddleColor2)

        ''''''''''''''''''''''''''''
        '' コピー ''
        csCopy.Enabled = True

        csCut.Enabled = IIf(RichTextBox1.SelectionLength = 0, False, True)

        ' Paste is offered for text, RTF or a bitmap on the clipboard.
        Dim iData As IDataObject = Clipboard.GetDataObject()
        csPaste.Enabled = False
        If iData.GetDataPresent(DataFormats.Text) Then csPaste.Enabled = True
        If iData.GetDataPresent(DataFormats.Rtf) Then csPaste.Enabled = True
        If iData.GetDataPresent(DataFormats.Bitmap) Then csPaste.Enabled = True

        csPhotoPaste2.Enabled = False
        ' The photo item is offered for an image on the clipboard, or for exactly one copied file
        ' with a jpg, jpeg, bmp, gif or png extension that loads as an image.
        If Clipboard.ContainsImage Then
            PhotoImage = Clipboard.GetImage
            csPhotoPaste2.Enabled = True
        ElseIf Clipboard.ContainsFileDropList Then
            Dim ctPhotoFiles As System.Collections.Specialized.StringCollection = Clipboard.GetFileDropList
            If ctPhotoFiles.Count = 1 Then
                Dim ext As String = LCase(System.IO.Path.GetExtension(ctPhotoFiles(0)))
                If Array.IndexOf(New String() {".jpg", ".jpeg", ".bmp", ".gif", ".png"}, ext) <> -1 Then
                    Try
                        ' The file is read fully into memory first, so the image does not keep the
                        ' file open; a load failure leaves the item disabled.
                        Dim myFS As New System.IO.MemoryStream(System.IO.File.ReadAllBytes(ctPhotoFiles(0)))
                        PhotoImage = Image.FromStream(myFS, False, False)
                        csPhotoPaste2.Enabled = True
                    Catch ex As Exception
                        PhotoImage = Nothing
                        csPhotoPaste2.Enabled = False
                    End Try
                End If
            Else
                PhotoImage = Nothing
                csPhotoPaste2.Enabled = False
            End If
        End If

        ''''''''''''''''''''''
        '' フォントの設定 ''
        ''''''''''''''''''''''
        csFontSetting.Enabled = IIf(RichTextBox1.SelectionLength = 0, False, True)
        csFont.Enabled = csFont.Enabled
        csOneTouchFont1.Enabled = csFont.Enabled
        csOneTouchFont2.Enabled = csFont.Enabled
        csOneTouchFont3.Enabled = csFont.Enabled
        csOneTouchFontUndo.Enabled = csFont.Enabled

        ''''''''''''''''
        '' 段落の設定 ''
        csParaSet.Visible = True

        '''''''''''''''
        '' 行の間隔 ''
        '''''''''''''''
        csLineSpaceSet.Visible = True

        ''''''''''''''''''
        '' 箇条書き設定 ''
        ''''''''''''''''''
        csBullet.Visible = True
        ' Bullet reset appears only when getBulletNumbering returns a value other than 0.
        csBulletReset.Visible = IIf(getBulletNumbering(RichTextBox1) = 0, False, True)

        ''''''''''''''''''''''''
        '' 編集 ''
        ''''''''''''''''''''''''
        ' すべて選択
        csSelect.Enabled = True

        ' Undo
        csUndo.Enabled = RichTextBox1.CanUndo

        ' Redo
        csRedo.Enabled = RichTextBox1.CanRedo

        ' 削除
        csDelete.Enabled = IIf(RichTextBox1.SelectionLength = 0, False, True)
    End Sub

    ''' <summary>
    ''' With no selection the whole text is copied and the caret put back. Either way the clipboard
    ''' is then pasted into a temporary box, passed through the second dark-mode helper and copied
    ''' again, so the clipboard ends up holding the converted version.
    ''' </summary>
    Public Sub csCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles csCopy.Click
        If RichTextBox1.SelectionLength = 0 Then
            RichTextBox1.SelectAll()
            RichTextBox1.Copy()
            RichTextBox1.SelectionLength = 0
        Else
            RichTextBox1.Copy()
        End If

        Dim rtBox As New RichTextBox
        rtBox.Paste()

        Dim DarkModeSub As New LorraRia.DarkMode
        DarkModeSub.DarkMode_RichTextBox_Sub_2(DarkMode, rtBox)

        rtBox.SelectAll()
        rtBox.Copy()
        rtBox.Dispose()
    End Sub

    ''' <summary>
    ''' Same round trip as Copy, after cutting the selection.
    ''' </summary>
    Public Sub csCut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles csCut.Click
        RichTextBox1.Cut()
        RichTextBox1.SelectionLength = 0
        Dim rtBox As New RichTextBox
        rtBox.Paste()

        Dim DarkModeSub As New LorraRia.DarkMode
        DarkModeSub.DarkMode_RichTextBox_Sub_2(DarkMode, rtBox)

        rtBox.SelectAll()
        rtBox.Copy()
        rtBox.Dispose()
    End Sub

    ''' <summary>
    ''' Pastes in two steps: the clipboard goes into a temporary box, through the first dark-mode
    ''' helper and back to the clipboard, and only then into the editor. With the ClipBoardClear
    ''' setting on, the clipboard is emptied afterwards.
    ''' </summary>
    Public Sub csPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles csPaste.Click
        Dim rtBox As New RichTextBox
        rtBox.Paste()

        Dim DarkModeSub As New LorraRia.DarkMode
        DarkModeSub.DarkMode_RichTextBox_Sub_1(DarkMode, rtBox)

        rtBox.SelectAll()
        rtBox.Copy()
        RichTextBox1.Paste()
        RichTextBox1.SelectionLength = 0
        rtBox.Dispose()
        If CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "ClipBoardClear", "False")) Then Call Clipboard.Clear()
    End Sub

    Public Sub csFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles csFont.Click
        ' Opens with the selection's font when there is one, since SelectionFont is Nothing for a
        ' mixed selection; font and colour change only on OK, and sizes are limited to 8 to 18.
        Using diag As New FontDialog()
            '初期設定
            diag.FontMustExist = True '存在フォントのみ選択可能とする
            diag.ShowColor = True 'フォント色の選択をサポートするか否か
            diag.MinSize = 8
            diag.MaxSize = 18
            diag.AllowVerticalFonts = False '縦書きの表示は不要
            diag.ShowEffects = True 'フォント効果（取り消し線やフォント色）を許可する
            diag.FixedPitchOnly = False
            diag.AllowVectorFonts = True
            diag.Color = RichTextBox1.SelectionColor 'フォント色をテキストボックスの色にする
            'もしフォントが存在する場合はその属性にする
            If RichTextBox1.SelectionFont IsNot Nothing Then diag.Font = RichTextBox1.SelectionFont
            'ダイアログを最前面に表示し、OKボタンが押されたときは、
            'フォントとフォント色を変更・適用する
            If diag.ShowDialog() = Windows.Forms.DialogResult.OK Then
                RichTextBox1.SelectionFont = diag.Font
                RichTextBox1.SelectionColor = diag.Color
                RichTextBox1.Focus()
            End If
        End Using
    End Sub

    Private Sub csOneTouchFont1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles csOneTouchFont1.Click
        Call OneTouchFontSub(0)
    End Sub

    Private Sub csOneTouchFont2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles csOneTouchFont2.Click
        Call OneTouchFontSub(1)
    End Sub

    Private Sub csOneTouchFont3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles csOneTouchFont3.Click
        Call OneTouchFontSub(2)
    End Sub

    ''' <summary>
    ''' Resets the selection to the default font, regular style, and the text colour of the current
    ''' mode.
    ''' </summary>
    Private Sub csOneTouchFontUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles csOneTouchFontUndo.Click
        RichTextBox1.SelectionFont = New Font(fontName1, fontSize1, FontStyle.Regular)
        RichTextBox1.SelectionColor = IIf(DarkMode, Color.White, SystemColors.WindowText)
    End Sub

    ''' <summary>
    ''' The chosen file is read into memory and the image built from that copy, so the file is not
    ''' held open; the image is handed to a separate paste window, and any failure shows a message
    ''' instead.
    ''' </summary>
    Private Sub cmPhotoPaste1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles csPhotoPaste1.Click
        Dim oFile As New OpenFileDialog With {
            .FileName = "",
            .Filter = "画像ファイル(*.jpg;*.jpeg;*.png;*.gif;*.bmp)|*.jpg;*.jpeg;*.png;*.gif;*.bmp|すべてのファイル(*.*)|*.*",
            .FilterIndex = 1,
            .Title = "写真ファイルを選択してください",
            .RestoreDirectory = True,
            .CheckFileExists = True,
            .CheckPathExists = True,
            .Multiselect = False
        }

        If oFile.ShowDialog <> Windows.Forms.DialogResult.OK Then
            oFile.Dispose()
            Exit Sub
        End If

        Try
            Using myFS As New System.IO.FileStream(oFile.FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                Dim myBmp As Image = Image.FromStream(New System.IO.MemoryStream(New System.IO.BinaryReader(myFS).ReadBytes(CInt(myFS.Length))), True, True)
                Dim pForm = New VelbeVan.NX.frmPhotoRtbPaste(Me, "StrTemplate", myBmp)
                pForm.Show(Me)
            End Using
        Catch ex As Exception
            MsgBox("写真の取り込みに失敗しました", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "徒然Diary.NX")
        End Try

        oFile.Dispose()
    End Sub
    Private Sub cmPhotoPaste2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles csPhotoPaste2.Click
        Dim pForm = New VelbeVan.NX.frmPhotoRtbPaste(Me, "StrTemplate", PhotoImage)
        pForm.Show(Me)
    End Sub

    ''' <summary>
    ''' Reads the current paragraph's space-after value through a window message; the reset item and
    ''' its separator appear only when it is not 0, showing the value divided by 10. Example: 200 is
    ''' shown as 20.
    ''' </summary>
    Private Sub csParaSet_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles csParaSet.DropDownOpening
        Dim SMA As New LorraRia.SendMessageAPI
        SMA.ParaFormat.cbSize = Len(SMA.ParaFormat)
        SMA.ParaFormat.dwMask = &H80
        Call SMA.SendMessageAPI(RichTextBox1.Handle.ToInt32, &H43D, 0)

        If SMA.ParaFormat.dySpaceAfter = 0 Then
            CSParaSet1.Visible = False
            csParaSetSepa1.Visible = False
            Exit Sub
        Else
            CSParaSet1.Visible = True
            csParaSetSepa1.Visible = True
            CSParaSet1.Text = "解除（現在の設定値：" & SMA.ParaFormat.dySpaceAfter / 10 & "）"
        End If
    End Sub

    ''' <summary>
    ''' Item 1 resets space-after to 0; items 2 to 4 set 100, 200 and 300.
    ''' </summary>
    Private Sub cmParaset1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CSParaSet1.Click, csParaSet2.Click, csParaSet3.Click, csParaSet4.Click
        Dim rs As Integer = 0

        Select Case sender.name
            Case "csParaSet1"
                rs = 0
            Case "csParaSet2"
                rs = 100
            Case "csParaSet3"
                rs = 200
            Case "csParaSet4"
                rs = 300
        End Select

        Call RTBSpaceAfterSetSub(RichTextBox1, rs)
    End Sub

    ''' <summary>
    ''' Same as the space-after menu but for line spacing: values up to 20 hide the reset item, and
    ''' a larger value is shown less 20, e.g. 25 is shown as 5.
    ''' </summary>
    Private Sub csLineSpaceSet_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles csLineSpaceSet.DropDownOpening
        Dim SMA As New LorraRia.SendMessageAPI
        SMA.ParaFormat.cbSize = Len(SMA.ParaFormat)
        SMA.ParaFormat.dwMask = &H100
        Call SMA.SendMessageAPI(RichTextBox1.Handle.ToInt32, &H43D, 0)

        If SMA.ParaFormat.dyLineSpacing <= 20 Then
            csLineSpaceSet1.Visible = False
            csLineSpaceSepa1.Visible = False
            Exit Sub
        Else
            csLineSpaceSet1.Visible = True
            csLineSpaceSepa1.Visible = True
            csLineSpaceSet1.Text = "解除（現在の設定値：" & SMA.ParaFormat.dyLineSpacing - 20 & "）"
        End If
    End Sub

    ''' <summary>
    ''' Item 1 resets to 0; items 2 to 4 pass 3, 5 and 7 to the line-spacing helper.
    ''' </summary>
    Private Sub cmLineSpaceSet1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles csLineSpaceSet1.Click, csLineSpaceSet2.Click, csLineSpaceSet3.Click, csLineSpaceSet4.Click
        Dim rs As Integer = 0

        Select Case sender.name
            Case "csLineSpaceSet1"
                rs = 0
            Case "csLineSpaceSet2"
                rs = 3
            Case "csLineSpaceSet3"
                rs = 5
            Case "csLineSpaceSet4"
                rs = 7
        End Select

        Call RTBLineSpaceSetSub(RichTextBox1, rs)
    End Sub

    ''' <summary>
    ''' Maps the seven bullet items to types 1 to 7; an unknown item passes 0.
    ''' </summary>
    Private Sub csBullet_DropDownItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles csBullet.DropDownItemClicked
        Dim bulletTyp As Integer = 0
        Select Case e.ClickedItem.Name.ToLower
            Case "csbullet1000"
                bulletTyp = 1
            Case "csbullet2000"
                bulletTyp = 2
            Case "csbullet2100"
                bulletTyp = 3
            Case "csbullet2200"
                bulletTyp = 4
            Case "csbullet3000"
                bulletTyp = 5
            Case "csbullet3100"
                bulletTyp = 6
            Case "csbullet3200"
                bulletTyp = 7
        End Select
        Call setBulletNumberingSub(RichTextBox1, bulletTyp, 1)
    End Sub

    Public Sub csSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles csSelect.Click
        RichTextBox1.SelectAll()
    End Sub

    Public Sub csUndo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles csUndo.Click
        RichTextBox1.Undo()
        RichTextBox1.SelectionLength = 0
    End Sub

    Public Sub csRedo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles csRedo.Click
        RichTextBox1.Redo()
        RichTextBox1.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Assigning empty RTF deletes the selection.
    ''' </summary>
    Public Sub csDeletet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles csDelete.Click
        RichTextBox1.SelectedRtf = ""
        RichTextBox1.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' A right click with no selection first moves the caret to the click, so menu actions apply
    ''' there. More than 40 pixels below the end of the text, or below it and to the right of the
    ''' last character, the caret goes to the end; elsewhere to the character under the pointer.
    ''' </summary>
    Private Sub RichTextBox1_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseUp
        If (e.Button And Windows.Forms.MouseButtons.Right) = Windows.Forms.MouseButtons.Right Then
            If CType(sender, RichTextBox).SelectionLength = 0 Then
                CType(sender, RichTextBox).Focus()
                Dim catl As Integer = CType(sender, RichTextBox).TextLength
                Dim pnt As Point = CType(sender, RichTextBox).GetPositionFromCharIndex(catl)
                If e.Y > pnt.Y + 40 Then
                    CType(sender, RichTextBox).SelectionStart = CType(sender, RichTextBox).TextLength
                ElseIf e.Y > pnt.Y AndAlso e.X >= pnt.X Then
                    CType(sender, RichTextBox).SelectionStart = CType(sender, RichTextBox).TextLength
                Else
                    CType(sender, RichTextBox).SelectionStart = CType(sender, RichTextBox).GetCharIndexFromPosition(e.Location)
                End If
            End If

            ContextMenuStrip1.Show(CType(sender, Control), New Point(e.X, e.Y))
        End If
    End Sub
    ''' <summary>
    ''' Guarded by loadSw, so the text loaded during start-up does not redraw the grid before Shown
    ''' has finished.
    ''' </summary>
    Private Sub RichTextBox1_TextChanged_Grid(sender As Object, e As System.EventArgs) Handles RichTextBox1.TextChanged
        If loadSw Then SplitContainer1.Panel1.Invalidate()
    End Sub

    Private Sub RichTextBox1_SelectionChanged(sender As Object, e As System.EventArgs) Handles RichTextBox1.SelectionChanged
        SplitContainer1.Panel1.Invalidate()
    End Sub

    Private Sub RichTextBox1_VScroll(sender As Object, e As System.EventArgs) Handles RichTextBox1.VScroll
        SplitContainer1.Panel1.Invalidate()
    End Sub

    Private Sub RichTextBox1_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RichTextBox1.MouseWheel
        SplitContainer1.Panel1.Invalidate()
    End Sub

    ''' <summary>
    ''' Get restores place, size, splitter, grid check and the two global spacing values; Save
    ''' writes back all but the spacing values. The default place centres the form on the primary
    ''' screen: a 1080-pixel screen and a 600-pixel form give Top 240. Either way the obsolete
    ''' RTB1Width value is deleted, and the error when it is absent is ignored.
    ''' </summary>
    Public Sub registrySub(ByRef GetSave As String)
        Select Case GetSave
            Case "Get"
                Me.Top = CInt(GetSetting("TALNOREL_Diary.NP", "StrTemplate", "Top", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - Me.Height) / 2)))
                Me.Left = CInt(GetSetting("TALNOREL_Diary.NP", "StrTemplate", "Left", CStr((System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - Me.Width) / 2)))
                Me.Height = CInt(GetSetting("TALNOREL_Diary.NP", "StrTemplate", "Height", CStr(Me.Height)))
                Me.Width = CInt(GetSetting("TALNOREL_Diary.NP", "StrTemplate", "Width", CStr(Me.Width)))
                SplitContainer1.SplitterDistance = CInt(GetSetting("TALNOREL_Diary.NP", "StrTemplate", "SplDistance", CStr(SplitContainer1.SplitterDistance)))
                CheckBox1.Checked = CBool(GetSetting("TALNOREL_Diary.NP", "StrTemplate", "Grid", "True"))
                spaceAfterPx = CShort(GetSetting("TALNOREL_Diary.NP", "StartUp", "spaceAfterPx", "0"))
                lineSpacing = CShort(GetSetting("TALNOREL_Diary.NP", "StartUp", "lineSpacing", "0"))
            Case "Save"
                SaveSetting("TALNOREL_Diary.NP", "StrTemplate", "Top", CStr(Me.Top))
                SaveSetting("TALNOREL_Diary.NP", "StrTemplate", "Left", CStr(Me.Left))
                SaveSetting("TALNOREL_Diary.NP", "StrTemplate", "Height", CStr(Me.Height))
                SaveSetting("TALNOREL_Diary.NP", "StrTemplate", "Width", CStr(Me.Width))
                SaveSetting("TALNOREL_Diary.NP", "StrTemplate", "SplDistance", CStr(SplitContainer1.SplitterDistance))
                SaveSetting("TALNOREL_Diary.NP", "StrTemplate", "Grid", CStr(CheckBox1.Checked))
        End Select
        Try
            DeleteSetting("TALNOREL_Diary.NP", "StrTemplate", "RTB1Width")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the tree in two passes: names from the order file whose .rtf still exists, in file
    ''' order, then every other .rtf in the folder in the order GetFiles returns them. Example:
    ''' order file B, A, X with A.rtf, B.rtf and C.rtf present gives B, A, C.
    ''' </summary>
    Private Sub TreeviewInitSub()
        firstTab = GetSetting("TALNOREL_Diary.NP", "StrTemplate", "firstTab", "")

        Dim tbName() As String = Nothing
        Dim cnt As Integer = -1
        If IO.File.Exists(strOrderFile) Then
            Dim strm As New System.IO.StreamReader(strOrderFile, System.Text.Encoding.GetEncoding("shift_jis"))
            Do While strm.Peek() > -1
                Dim str As String = strm.ReadLine()
                If IO.File.Exists(strTemplateFolder & str & ".rtf") Then
                    cnt = cnt + 1
                    ReDim Preserve tbName(cnt)
                    tbName(cnt) = str
                End If
            Loop
            strm.Close()
        End If

        Dim files As String() = IO.Directory.GetFiles(strTemplateFolder)

        For Each file As String In files
            If IO.Path.GetExtension(file).ToLower = ".rtf" Then
                Dim str As String = IO.Path.GetFileNameWithoutExtension(file)
                Dim idx As Integer

                If tbName IsNot Nothing Then
                    idx = Array.IndexOf(Of String)(tbName, str)
                Else
                    idx = -1
                End If

                If idx = -1 Then
                    cnt = cnt + 1
                    ReDim Preserve tbName(cnt)
                    tbName(cnt) = str
                End If
            End If
        Next

        TreeView1.ImageList = ImageList1
        TreeView1.Nodes.Clear()
        rn.Text = "テンプレート"
        ' The root's blank Name is what DragOver checks to refuse drops on it.
        rn.Name = ""
        rn.ImageIndex = 5
        rn.SelectedImageIndex = 5
        TreeView1.Nodes.Add(rn)
        If tbName IsNot Nothing Then
            For i As Integer = 0 To tbName.GetUpperBound(0)
                Dim rc1 As New TreeNode
                ' The start-up template is drawn with images 2 and 3, the others with 0 and 1.
                rc1.ImageIndex = IIf(tbName(i) = firstTab, 2, 0)
                rc1.SelectedImageIndex = IIf(tbName(i) = firstTab, 3, 1)
                rc1.Text = tbName(i)
                rc1.Name = tbName(i)
                rn.Nodes.Add(rc1) : rc1 = Nothing
            Next
            TreeView1.ExpandAll()
        End If
    End Sub

    ''' <summary>
    ''' Prepares the editor for a new, empty template: writable, unmodified, no undo history, no
    ''' indents and the default font, then applies the three spacing helpers with their default
    ''' arguments.
    ''' </summary>
    Private Sub RichtextBoxInitSub()
        RichTextBox1.ReadOnly = False
        RichTextBox1.Modified = False
        RichTextBox1.ClearUndo()
        RichTextBox1.SelectionIndent = 0
        RichTextBox1.SelectionRightIndent = 0

        RichTextBox1.Font = New Font(fontName1, fontSize1)

        RTBHankakuSetSub(RichTextBox1)
        RTBSpaceAfterSetSub(RichTextBox1)
        RTBLineSpaceSetSub(RichTextBox1)
    End Sub

    ''' <summary>
    ''' With no selection or the root selected, the editor is emptied and made read-only; otherwise
    ''' the file named by curTemplateName is loaded, or the editor cleared if the file is gone, and
    ''' all indents are reset.
    ''' </summary>
    Private Sub strTemplateReadSub()
        If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode Is rn Then
            RichTextBox1.Clear()
            RichTextBox1.ReadOnly = True
            tsInsert.Enabled = False
            tsCopy.Enabled = False
        Else
            Dim sheetFile As String = strTemplateFolder & curTemplateName & ".rtf"
            RichTextBox1.ReadOnly = False
            If IO.File.Exists(sheetFile) Then
                RichTextBox1.LoadFile(sheetFile, RichTextBoxStreamType.RichText)
            Else
                RichTextBox1.Clear()
            End If
            RichTextBox1.SelectAll()
            RichTextBox1.SelectionIndent = 0
            RichTextBox1.SelectionRightIndent = 0
            RichTextBox1.Select(0, 0)
            ' A text ending in a line feed has that line feed deleted and a new one appended, so
            ' the text stays the same but its final character is re-created.
            If RichTextBox1.Text.EndsWith(vbLf) Then
                RichTextBox1.Select(RichTextBox1.TextLength - 1, 1) : RichTextBox1.SelectedText = ""
                RichTextBox1.AppendText(vbLf)
            End If

            Dim DarkModeSub As New LorraRia.DarkMode
            DarkModeSub.DarkMode_RichTextBox_Sub_1(DarkMode, RichTextBox1)
            ' Set after all the adjustments above, so loading alone never counts as an edit:
            ' strTemplateSaveSub writes only when Modified is True, and the load cannot be undone.
            RichTextBox1.Modified = False
            RichTextBox1.ClearUndo()
            tsInsert.Enabled = True
            tsCopy.Enabled = True
        End If
        tsLabel1.Text = ""
    End Sub

    ''' <summary>
    ''' Writes the editor back to the file of curTemplateName only when it was edited and a name is
    ''' set. Setting Normal and then Archive leaves only Archive, clearing a read-only flag that
    ''' would block SaveFile; the editor passes through the second dark-mode helper before saving.
    ''' </summary>
    Private Sub strTemplateSaveSub()
        If RichTextBox1.Modified = True AndAlso curTemplateName <> "" Then
            Dim sheetFile As String = strTemplateFolder & curTemplateName & ".rtf"
            If IO.File.Exists(sheetFile) Then
                IO.File.SetAttributes(sheetFile, IO.FileAttributes.Normal)
                IO.File.SetAttributes(sheetFile, IO.FileAttributes.Archive)
            End If

            Dim DarkModeSub As New LorraRia.DarkMode
            DarkModeSub.DarkMode_RichTextBox_Sub_2(DarkMode, RichTextBox1)
            RichTextBox1.SaveFile(sheetFile, RichTextBoxStreamType.RichText)
        End If
    End Sub

    ''' <summary>
    ''' Gives the editor focus only when a template is open.
    ''' </summary>
    Private Sub CaretMoveSub()
        If RichTextBox1.ReadOnly = False Then RichTextBox1.Select()
    End Sub

    Private Sub toolTipTextSub()
        ToolTip1.SetToolTip(TreeView1, "ノードを右クリックするとコンテキストメニューが開き" & vbCrLf & "テンプレート名の設定などの操作が可能です")
        ToolTip1.SetToolTip(RichTextBox1, "右クリックするとコンテキストメニューが開き" & vbCrLf & "フォント変更などの操作が可能です")
        ToolTip1.SetToolTip(CheckBox1, "チェックすると横罫線を表示する")
    End Sub

    ''' <summary>
    ''' Applies one of three stored quick fonts, each a setting of seven slash-separated fields:
    ''' name, size, bold, italic, underline and strike-out flags (1 means on), and a Win32 colour.
    ''' The default of six slashes splits into seven empty fields, and an empty name makes all seven
    ''' fall back to the editor font, regular, black. Example: name/12/1/0/0/0/255 gives 12-point
    ''' bold in red, Win32 colour 255 being pure red.
    ''' </summary>
    Private Sub OneTouchFontSub(ByVal Idx As Integer)
        Dim StrAry(0) As String

        Select Case Idx
            Case 0
                StrAry = GetSetting("TALNOREL_Diary.NP", "OneTouchFont", "Font1", "//////").Split("/")
            Case 1
                StrAry = GetSetting("TALNOREL_Diary.NP", "OneTouchFont", "Font2", "//////").Split("/")
            Case 2
                StrAry = GetSetting("TALNOREL_Diary.NP", "OneTouchFont", "Font3", "//////").Split("/")
        End Select

        If StrAry(0) = "" Then
            StrAry(0) = fontName1
            StrAry(1) = fontSize1
            StrAry(2) = "0"
            StrAry(3) = "0"
            StrAry(4) = "0"
            StrAry(5) = "0"
            StrAry(6) = ColorTranslator.ToWin32(Color.Black).ToString
        End If

        ' Size is rounded to a whole number; each style flag is added in turn to a new Font built
        ' from the previous one.
        Dim TmpFont As New Font(StrAry(0), CInt(StrAry(1)))
        If CDbl(StrAry(2)) = 1 Then TmpFont = New Font(TmpFont, TmpFont.Style Or FontStyle.Bold)
        If CDbl(StrAry(3)) = 1 Then TmpFont = New Font(TmpFont, TmpFont.Style Or FontStyle.Italic)
        If CDbl(StrAry(4)) = 1 Then TmpFont = New Font(TmpFont, TmpFont.Style Or FontStyle.Underline)
        If CDbl(StrAry(5)) = 1 Then TmpFont = New Font(TmpFont, TmpFont.Style Or FontStyle.Strikeout)
        RichTextBox1.SelectionFont = TmpFont
        RichTextBox1.SelectionColor = ColorTranslator.FromWin32(CInt(StrAry(6)))
    End Sub

    ''' <summary>
    ''' One-off conversion of an older layout where templates were files named 1.rtf, 2.rtf and so
    ''' on, with their names in the slash-separated TabName setting. Each numbered file is renamed
    ''' to its name, and the setting is then deleted so this runs once. Example: TabName Greet//A:B
    ''' gives Greet, 2 and A_B, so 1.rtf becomes Greet.rtf, 3.rtf becomes A_B.rtf, and 2.rtf keeps
    ''' its name because the target already exists.
    ''' </summary>
    Private Sub TemplateConversionSub()
        Dim TabNAme As String = GetSetting("TALNOREL_Diary.NP", "StrTemplate", "TabName", "")
        If TabNAme <> "" Then
            Dim strTabName() As String = Split(TabNAme, "/")
            Dim invalidChars() As Char = Path.GetInvalidFileNameChars
            For i As Integer = 0 To strTabName.GetUpperBound(0)
                If strTabName(i) = "" Then strTabName(i) = CStr(i + 1)
                For j As Integer = 1 To strTabName(i).Length
                    ' A blank name becomes its number, and each character not allowed in file
                    ' names is replaced in place by an underscore through the Mid statement.
                    If Mid(strTabName(i), j, 1).IndexOfAny(invalidChars) <> -1 Then Mid(strTabName(i), j, 1) = "_"
                Next
            Next
            Dim files As String() = IO.Directory.GetFiles(strTemplateFolder)
            For Each file As String In files
                If IO.Path.GetExtension(file).ToLower = ".rtf" Then
                    Dim nameStr As String = IO.Path.GetFileNameWithoutExtension(file)
                    If IsNumeric(nameStr) Then
                        Dim nameInt As Integer = CInt(nameStr)
                        ' Only numbers from 1 to the count of names are mapped; other numbered
                        ' files are left alone.
                        If nameInt >= 1 And nameInt <= strTabName.GetUpperBound(0) + 1 Then
                            Dim oldSheetFile As String = strTemplateFolder & strTabName(nameInt - 1) & ".rtf"
                            ' A file is never overwritten: if the target exists, the numbered file
                            ' stays as it is.
                            If Not IO.File.Exists(oldSheetFile) Then
                                IO.File.SetAttributes(file, IO.FileAttributes.Normal)
                                IO.File.Move(file, oldSheetFile)
                            End If
                        End If
                    End If
                End If
            Next
            DeleteSetting("TALNOREL_Diary.NP", "StrTemplate", "TabName")
        End If
    End Sub

    ''' <summary>
    ''' Replaces the strip's own item tooltips with a balloon on the whole strip that shows the
    ''' hovered button's text for 5 seconds; MouseMove below switches back when the pointer is over
    ''' anything that is not a button.
    ''' </summary>
    Private Sub ToolStrip8Button_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsHelp.MouseEnter, tsExit.MouseEnter, _
tsInsert.MouseEnter, tsCopy.MouseEnter
        ToolStrip1.ShowItemToolTips = False
        'ツールチップを表示する状態を設定
        ToolTip2.AutoPopDelay = 5000
        'バルーンスタイル
        ToolTip2.IsBalloon = True
        'ツールヒントの表示
        ToolTip2.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip1.MouseMove
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip2.SetToolTip(ToolStrip1, "")
        End If
    End Sub
    ''' <summary>
    ''' Fixes the balloon at 500 by 50 pixels.
    ''' </summary>
    Private Sub ToolTip1_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip2.Popup
        'ツールチップの描画サイズを変更する
        e.ToolTipSize = New System.Drawing.Size(500, 50)
    End Sub
End Class
End Namespace
