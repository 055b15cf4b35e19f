' Lets the user maintain a two-level classification of categories (科目) and deposit/withdrawal
' reasons (理由), kept in the XML document under xmlRoot and shown as a tree under one root node. On
' load it first collects the IDs used in slip files, then builds the tree from xmlRoot's elements
' and greys reasons whose keys no slip uses. The context menu adds, renames and deletes nodes.
' Drag and drop reorders nodes or moves a reason to another category. Every change enables tsSave,
' which doubles as the unsaved-changes flag. Saving rebuilds xmlRoot from the tree in display
' order and writes the file, and closing with pending changes asks first.
Imports System.IO
Imports System.Xml

Imports LorraRia
Namespace TalveVia.NX

''' <summary>
''' Node tags follow one format: "Root" for the single root, otherwise a two-character prefix 科目 or
''' 理由 followed by the key, e.g. "理由00012"; handlers read the kind with Substring(0, 2) and the key
''' with Substring(2).
''' </summary>
Public Class frmCatMainte

    ''' <summary>
    ''' Set by the add and rename handlers to the key of the node being edited; oyaKey is empty for
    ''' a category and holds the parent category's key for a reason.
    ''' </summary>
    Private newKey As String
    Private oyaKey As String
    ''' <summary>
    ''' Recomputed on every DragOver and read by DragDrop, so a drop acts on whatever the last
    ''' DragOver decided.
    ''' </summary>
    Private dragType As Integer
    ''' <summary>
    ''' The node being dragged, kept so DragDrop and DragLeave can clear its highlight.
    ''' </summary>
    Private nodeSave As TreeNode
    Private hBar As New Label
    ''' <summary>
    ''' Collapsed category waiting to be expanded by Timer1 during a drag; cleared after it opens.
    ''' </summary>
    Private dropTargetNode As TreeNode

    ''' <summary>
    ''' Index of the last filled slot in KoIdArray; -1 means nothing has been added and the array is
    ''' still Nothing.
    ''' </summary>
    Dim ArrayCtr As Integer = - 1
    ''' <summary>
    ''' Distinct keys found in slip files; stays Nothing when none are found, which TreeExtendSub
    ''' treats as every reason being unused.
    ''' </summary>
    Dim KoIdArray() As String = Nothing

    Private Sub frmCatMainte_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load
        ' The form is placed beside the cursor with its bottom kept on screen, e.g. cursor Y 900,
        ' form height 300 and working height 1040 give 1200 > 1040, so the top becomes 740.
        Dim xDark As New DarkMode

        'ダークモードの設定はこのサブルーチンで行なっている
        xDark.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)

        xDark.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip1, BaseMiddleColor2)

        'CursorPositionのx座標に70足す(ContextMenuStripが隠れないように)
        Dim X As Integer = System.Windows.Forms.Cursor.Position.X + 70
        'CursorPositionのy座標にFormの高さ足して、それがスクリーン範囲の底辺を超えれば
        If System.Windows.Forms.Cursor.Position.Y + Me.Height _
            > System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height Then
            'X座標は上で加工したもの、Y座標は画面の高さからformの高さを引いたものを使う(Formがスクリーン内に収まるよう)
            Me.Location = New System.Drawing.Point(X, _
                System.Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height - Me.Height)
        Else
            'y座標足した時スクリーン範囲からあふれなければそのままCursorPositionを採用
            Me.Location = New System.Drawing.Point(X, System.Windows.Forms.Cursor.Position.Y)
        End If

        '【ツリーの移動（描画）の操作で使う：ドラッグ中に挿入点を表すバー】
        hBar.BackColor = Color.LightSlateGray
        ' Width is fixed at load, 70 pixels narrower than the tree.
        hBar.Width = TreeView1.Width - 70
        hBar.Height = 2
        ' Parenting the bar to the tree makes its Location relative to the tree's client area, the
        ' same coordinates as the node Bounds used in DragOver.
        hBar.Parent = TreeView1
        hBar.Visible = False

        '使用中の入出金理由IDリストの生成
        Call KoIdArraySetSub()

        TreeView1.AllowDrop = True   'D&D設定
        ' Sorting stays off so nodes keep the XML order and the order set by drag and drop, which
        ' the save writes back.
        TreeView1.Sorted = False

        'ツリービュー初期化＆表示
        Call TreeViewInitDispSub()

        TreeView1.Nodes.Item(0).Expand()  'root

        ' Every edit sets this True; FormClosing and XmlSaveSub test it as the "changes pending"
        ' flag.
        tsSave.Enabled = False
        Me.BackColor = BaseMiddleColor2

        'ドラッグ中のノードがインターバル後に展開されるようにTimer設定
        Timer1.Stop()
        ' In milliseconds: a collapsed category under the cursor opens 1.5 s after DragOver
        ' schedules it.
        Timer1.Interval = 1500
        dropTargetNode = Nothing

    End Sub

    Private Sub frmCatMainte_FormClosing(sender As Object, e As FormClosingEventArgs) _
    Handles Me.FormClosing
        ' Asks only when edits are pending; answering No cancels the close.
        If (tsSave.Enabled = True) Then
            If MsgBox("変更を無視してダイアログを閉じてもいいですか？", _
            MsgBoxStyle.YesNo + MsgBoxStyle.Information, "徒然マネー") = _
            MsgBoxResult.No Then e.Cancel = True
        End If
    End Sub

    Private Sub frmCatMainte_KeyDown(sender As Object, e As KeyEventArgs) _
        Handles Me.KeyDown
        ' Esc goes through Close, so pending changes still get the FormClosing question.
        If e.KeyCode = Keys.Escape Then Me.Close()     'Esc key
    End Sub

    Private Sub ToolStrip1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles tsHelp.MouseEnter, tsSave.MouseEnter, tsExit.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles tsHelp.MouseLeave, tsSave.MouseLeave, tsExit.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) _
    Handles ToolStrip1.ItemClicked
        ' Only exit and save act here; tsHelp works through its tooltip.
        Select Case e.ClickedItem.Name
            Case "tsExit"
                Me.Close()
            Case "tsSave"
                Call XmlSaveSub()
                ' Cleared before Close so FormClosing does not ask about changes that were just
                ' saved.
                tsSave.Enabled = False
                frm1.DataGridView2.ClearSelection()
                Me.Close()
        End Select
    End Sub

    Private Sub TreeView1_MouseUp(ByVal sender As Object,
        ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles TreeView1.MouseUp
        ' Any click selects the node under the pointer; clicking empty space leaves no selection,
        ' so no menu appears.
        TreeView1.SelectedNode = TreeView1.GetNodeAt(e.X, e.Y)
        If Not IsNothing(TreeView1.SelectedNode) Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                'メニューの表示
                If TreeView1.SelectedNode.Tag.ToString = "Root" Then
                    csKamokuAdd.Enabled = True
                    csRiyuAdd.Enabled = False
                    csHenko.Enabled = False
                    csDelete.Enabled = False
                ElseIf TreeView1.SelectedNode.Tag.ToString.Substring(0, 2) = "科目" Then
                    csKamokuAdd.Enabled = False
                    csRiyuAdd.Enabled = True
                    csHenko.Enabled = True
                    csDelete.Enabled = True
                Else
                    csKamokuAdd.Enabled = False
                    csRiyuAdd.Enabled = False
                    csHenko.Enabled = True
                    csDelete.Enabled = True
                End If

                Me.ContextMenuStrip1.Show(Me.TreeView1, New System.Drawing.Point(e.X, e.Y))
            End If
        End If
    End Sub

    Private Sub csKamokuAdd_Click(ByVal sender As Object,
        ByVal e As System.EventArgs) Handles csKamokuAdd.Click
        '親key
        oyaKey = ""
        'new key
        newKey = MaxKeyGetFunction()

        Dim wrkNode As New TreeNode

        wrkNode.ImageIndex = 0
        wrkNode.SelectedImageIndex = 1
        wrkNode.Text = "新しい科目"
        ' e.g. "科目00043"; MaxKeyGetFunction gives a key above every key in the tree and every
        ' numeric slip ID.
        wrkNode.Tag = "科目" & newKey

        TreeView1.SelectedNode.Nodes.Add(wrkNode)
        TreeView1.SelectedNode.Expand()
        ' BeginEdit only starts when LabelEdit is True; AfterLabelEdit turns it off again after an
        ' accepted edit.
        TreeView1.LabelEdit = True
        wrkNode.BeginEdit()    'name edit start

        tsSave.Enabled = True

    End Sub

    Private Sub csRiyuAdd_Click(ByVal sender As Object,
        ByVal e As System.EventArgs) Handles csRiyuAdd.Click

        ' Strips the two-character prefix, e.g. "科目00003" gives "00003".
        oyaKey = TreeView1.SelectedNode.Tag.ToString.Substring(2)    '親key
        newKey = MaxKeyGetFunction()    'new key
        Dim wrkNode As New TreeNode

        wrkNode.ImageIndex = 2
        wrkNode.SelectedImageIndex = 2
        wrkNode.Text = "新しい入出金理由"
        wrkNode.Tag = "理由" & newKey
        ' A new reason starts grey because its fresh key cannot be among the slip IDs.
        wrkNode.ForeColor = Color.Gray
        TreeView1.SelectedNode.Nodes.Add(wrkNode)
        TreeView1.SelectedNode.Expand()

        TreeView1.LabelEdit = True
        wrkNode.BeginEdit()    'name edit start
        tsSave.Enabled = True

    End Sub


    Private Sub csHenko_Click(ByVal sender As Object,
        ByVal e As System.EventArgs) Handles csHenko.Click
        Dim wrkNode As TreeNode = TreeView1.SelectedNode

        ' Renaming is refused for the root and for a node already being edited.
        If Not wrkNode Is Nothing And Not wrkNode.Parent Is Nothing _
        AndAlso wrkNode.IsEditing = False Then 'editing中でなくRootでない
            newKey = TreeView1.SelectedNode.Tag.ToString.Substring(2)    'key
            oyaKey = TreeView1.SelectedNode.Parent.Tag.ToString.Substring(2)    '親key
            TreeView1.LabelEdit = True

            wrkNode.BeginEdit()    'name edit start
            tsSave.Enabled = True

        End If

    End Sub

    Private Sub treeView1_AfterLabelEdit(ByVal sender As Object,
        ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) _
        Handles TreeView1.AfterLabelEdit

        ' e.Label is Nothing when the edit ends without a change, and VB treats Nothing as equal
        ' to "", so both cases cancel and the node keeps its old text, e.g. "新しい科目" for a fresh
        ' node.
        If e.Label = "" Then    'label empty
            e.CancelEdit = True
            Exit Sub
        End If

        If e.Node.Text = e.Label Then    'label same
            e.CancelEdit = True
            Exit Sub
        End If

        'name check
        If NameCheckSub(e.Label) = True Then    'Error
            e.CancelEdit = True
            Exit Sub
        End If

        '正常終了時変更保存
        e.Node.EndEdit(False)
        ' Turning LabelEdit off keeps plain clicks from starting an edit; the menu handlers turn
        ' it on again.
        TreeView1.LabelEdit = False

    End Sub

    Private Sub csDelete_Click(ByVal sender As Object,
        ByVal e As System.EventArgs) Handles csDelete.Click

        If MsgBox("「" & TreeView1.SelectedNode.Text & "」を削除してもいいですか？" _
            & "取り消しはできません。" & ControlChars.NewLine &
            "科目の場合は属する入出金理由も削除されます。",
            MsgBoxStyle.YesNo + MsgBoxStyle.Question, "徒然マネー") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Remove takes the whole subtree, so a category's reasons go with it; only the tree
        ' changes until the save.
        TreeView1.SelectedNode.Remove()
        TreeView1.Focus()
        tsSave.Enabled = True

    End Sub

    '【D&Dでの科目や入出金理由の並び順を変える】

    '科目と理由を移動させる
    Private Sub TreeView1_ItemDrag(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.ItemDragEventArgs) _
            Handles TreeView1.ItemDrag

        ' The root cannot be dragged.
        If CType(e.Item, TreeNode).Tag.ToString <> "Root" Then

            nodeSave = CType(e.Item, TreeNode)
            ' DoDragDrop returns only when the drag ends, so the line that hides hBar runs after
            ' the drop or cancel.
            e.Item.BackColor = Color.LightBlue
            'ノードのdrag開始
            TreeView1.DoDragDrop(e.Item, DragDropEffects.Move)

        End If

        '操作時に間違って一瞬線がでるとかっこ悪い
        hBar.Visible = False

    End Sub

    '科目と理由を移動させる場合の挿入点
    Private Sub TreeView1_DragOver(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.DragEventArgs) _
            Handles TreeView1.DragOver

        dragType = 0               'ドラッグタイプ：0=なし　1=子に追加　2=同一階層(理由)　3=同一階層(科目)
        If Type.GetType("Mono.Runtime") Is Nothing Then TreeView1.SelectedNode = Nothing   ' under Mono this makes TreeView's own MouseMove fail during the drag

        'オブジェクトの種類を調べる
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode") Then
            'オブジェクトを取得
            Dim dragNode As System.Windows.Forms.TreeNode =
            CType(e.Data.GetData("System.Windows.Forms.TreeNode"),
            System.Windows.Forms.TreeNode)

            'ドロップされた場所にあるノードを取得
            Dim pt As System.Drawing.Point = sender.PointToClient(New System.Drawing.Point(e.X, e.Y))
            Dim targetNode As System.Windows.Forms.TreeNode = sender.GetNodeAt(pt.X, pt.Y)

            ' Dropping on itself or on empty space is refused.
            If dragNode Is targetNode OrElse targetNode Is Nothing Then
            e.Effect = DragDropEffects.None
            ElseIf dragNode.Tag.ToString.Substring(0, 2) = "理由" Then
                ' A reason may go onto a category other than its own parent (type 1) or after
                ' another reason, including one in a different category (type 2); the root's tag
                ' gives "Ro" and falls to Case Else.
                Select Case targetNode.Tag.ToString.Substring(0, 2)

                Case "科目"
                    '現在の親以外の科目の場合は子として追加
                    If Not dragNode.Parent Is targetNode Then
                        hBar.Visible = False
                        e.Effect = DragDropEffects.Move
                        dragType = 1

                        '指定したノードを展開していない、 
                        '指定したノードが子を１以上もっている時
                        'インターバル後にドロップノードを開く予約をする
                        If Not targetNode.IsExpanded AndAlso
                            0 < targetNode.GetNodeCount(False) Then
                            ' Expansion is scheduled only for a collapsed category that has
                            ' children; Timer1_Tick opens it.
                            dropTargetNode = targetNode
                            Timer1.Start()
                        End If
                    Else
                        e.Effect = DragDropEffects.None
                    End If
                ' Dropping onto the previous sibling is refused because inserting after it would
                ' leave the order unchanged.
                Case "理由"
                    'ドロップ先が直前のノードでない場合
                    If targetNode IsNot dragNode.PrevNode Then
                    ' The bar sits 20 pixels left of the target's text, on its bottom edge,
                    ' marking "insert after".
                    hBar.Location = New Point(targetNode.Bounds.X - 20, targetNode.Bounds.Bottom)
                    hBar.Visible = True
                    e.Effect = DragDropEffects.Move
                    dragType = 2
                Else
                        e.Effect = DragDropEffects.None
                    End If
                Case Else
                    e.Effect = DragDropEffects.None
                End Select

            ElseIf dragNode.Tag.ToString.Substring(0, 2) = "科目" Then
            ' Categories only reorder among the root's children; their bar starts at the tree's
            ' left edge.
            Select Case targetNode.Tag.ToString.Substring(0, 2)
                Case "科目"
                    'ドロップ先が直前の科目でない場合ドロップ先の後に挿入
                    If targetNode IsNot dragNode.PrevNode Then
                    hBar.Location = New Point(0, targetNode.Bounds.Bottom)
                    hBar.Visible = True
                    e.Effect = DragDropEffects.Move
                    dragType = 3
                Else
                    e.Effect = DragDropEffects.None
                End If
                Case "理由"
                e.Effect = DragDropEffects.None
                Case Else
                e.Effect = DragDropEffects.None
            End Select
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub TreeView1_DragDrop(ByVal sender As Object, _
                ByVal e As System.Windows.Forms.DragEventArgs) _
                Handles TreeView1.DragDrop

        '移動するノードオブジェクト
        Dim dragNode As System.Windows.Forms.TreeNode =
            CType(e.Data.GetData("System.Windows.Forms.TreeNode"),
            System.Windows.Forms.TreeNode)

        'ドロップされた場所にあるノードを取得
        Dim pt As System.Drawing.Point = sender.PointToClient(New System.Drawing.Point(e.X, e.Y))
        Dim targetNode As System.Windows.Forms.TreeNode = sender.GetNodeAt(pt.X, pt.Y)

        ' Trusts dragType from the last DragOver; with 0 nothing moves.
        Select Case dragType
            Case 1
                dragNode.BackColor = Color.White
                ' Type 1 adds a copy and then removes the original, so the node in the tree
                ' afterwards is a new object; its colour was reset first, so the copy is not
                ' highlighted.
                targetNode.Nodes.Add(dragNode.Clone)
                targetNode.Expand()
                dragNode.Remove()
            Case 2
                ' Remove runs before Insert, so Index is read after removal. With A, B, C,
                ' dragging A onto C leaves B(0), C(1), and inserting at 2 gives B, C, A.
                dragNode.Remove()
                targetNode.Parent.Nodes.Insert(targetNode.Index + 1, dragNode)
            Case 3
                dragNode.Remove()
                targetNode.Parent.Nodes.Insert(targetNode.Index + 1, dragNode)
        End Select

        'ドラッグ元ノードの背景色を白に戻し、挿入点表示バーを隠す
        nodeSave.BackColor = Color.White
        hBar.Visible = False

        tsSave.Enabled = True    'データ保存ボタン有効

    End Sub

    Private Sub TreeView1_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles TreeView1.DragLeave

        'ドラッグ元ノードの背景色を白に戻す
        If nodeSave IsNot Nothing Then nodeSave.BackColor = Color.White
        'drag中の挿入点表示バーを隠す
        hBar.Visible = False

    End Sub

    'timerクラスを使って1.5秒後（**.interval = 1500）にdropTargetNodeにある科目を展開する
    'ノードにカーソルを移動してから1.5秒後にそのノードを開く処理をしてここはお終い

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Stopped first so each scheduling causes only one expansion.
        Timer1.Stop()

        dropTargetNode.Expand()

        dropTargetNode = Nothing
    End Sub

    ''' <summary>
    ''' Builds the root "分類", then a node for each element with an empty 親key, each with its reasons
    ''' below it.
    ''' </summary>
    Private Sub TreeViewInitDispSub()

        TreeView1.ImageList = ImageList1
        TreeView1.HotTracking = True
        TreeView1.Nodes.Clear()

        ' rootの設定

        Dim wrkNode As New TreeNode

        wrkNode.ImageIndex = 0
        wrkNode.SelectedImageIndex = 1
        wrkNode.Text = "分類"
        wrkNode.Tag = "Root"
        TreeView1.Nodes.Add(wrkNode)

        '分類項目をセット
        Try

            Dim TXMLNode As XmlElement

            ' The loop variable is typed XmlElement, so a non-element child fails the cast; this,
            ' like a missing attribute (GetAttributeNode returns Nothing), lands in the Catch.
            For Each TXMLNode In xmlRoot.ChildNodes

                ' An empty 親key marks a category; element order in the file gives display order
                ' within each level.
                If TXMLNode.GetAttributeNode("親key").Value = "" Then

                    Dim XwrkNode As New TreeNode

                    XwrkNode.ImageIndex = 0
                    XwrkNode.SelectedImageIndex = 1
                    XwrkNode.Text = TXMLNode.InnerText
                    XwrkNode.Tag = "科目" & TXMLNode.GetAttributeNode("key").Value
                    wrkNode.Nodes.Add(XwrkNode)

                    Call TreeExtendSub(TXMLNode.GetAttributeNode("key").Value, XwrkNode)
                    XwrkNode = Nothing

                End If

            Next

        Catch ex As Exception
            MsgBox("分類の読み込みで異常が発生しました", MsgBoxStyle.OkOnly, "徒然マネー")
            ' With the tree disabled no edit can enable tsSave, so XmlSaveSub never runs on a
            ' partly loaded tree.
            TreeView1.Enabled = False
        End Try

        wrkNode = Nothing

    End Sub

    ''' <summary>
    ''' Scans every element for each category and attaches those whose 親key equals key as grey or
    ''' normal reason nodes.
    ''' </summary>
    Private Sub TreeExtendSub(ByVal key As String, ByVal nd As TreeNode)

        Dim TXMLNode As XmlElement

        For Each TXMLNode In xmlRoot.ChildNodes

            If TXMLNode.GetAttributeNode("親key").Value = key Then

                Dim XwrkNode As New TreeNode

                XwrkNode.ImageIndex = 2
                XwrkNode.SelectedImageIndex = 2
                XwrkNode.Text = TXMLNode.InnerText
                XwrkNode.Tag = "理由" & TXMLNode.GetAttributeNode("key").Value
                ' Grey means unused: no slip IDs at all, or this key is not among them. Matching
                ' is exact, so "00007" and "7" differ.
                If KoIdArray Is Nothing Then
                    XwrkNode.ForeColor = Color.Gray
                Else
                    If Array.IndexOf(KoIdArray, TXMLNode.GetAttributeNode("key").Value.ToString) = -1 Then
                        XwrkNode.ForeColor = Color.Gray
                    End If
                End If
                nd.Nodes.Add(XwrkNode)
                XwrkNode = Nothing

            End If

        Next

    End Sub

    Private Sub XmlSaveSub()

        ' Nothing is written when there are no pending changes.
        If tsSave.Enabled = False Then Exit Sub

        ' Clears the root element so the rebuild starts empty; this happens before the Try, so a
        ' failed write still leaves the in-memory document rebuilt.
        xmlRoot.RemoveAll()

        Call XmlSaveEngineSub(TreeView1.Nodes)

        Try
            ' Setting Normal first clears read-only, hidden and similar attributes before the file
            ' is overwritten. XmlException, IOException and UnauthorizedAccessException are caught here.
            IO.File.SetAttributes(MoneyCatXmlFile,
                IO.FileAttributes.Normal)
            IO.File.SetAttributes(MoneyCatXmlFile,
                IO.FileAttributes.Archive)
            xmlDoc.Save(MoneyCatXmlFile)

        Catch ex As Exception When TypeOf ex Is XmlException OrElse TypeOf ex Is IOException _
            OrElse TypeOf ex Is UnauthorizedAccessException
            MsgBox("分類用Xmlファイルの更新の際エラーが発生しました。" _
            & ControlChars.NewLine & ex.ToString,
            MsgBoxStyle.Critical, "徒然マネー")
        End Try

    End Sub

    ''' <summary>
    ''' Walks depth first, writing each category before its reasons in tree order, e.g. &lt;分類
    ''' key="00005" 親key="00002"&gt;name&lt;/分類&gt;.
    ''' </summary>
    Private Sub XmlSaveEngineSub(ByRef tn As TreeNodeCollection)

        Dim Xtn As TreeNode
        For Each Xtn In tn

            ' The root itself is not written, but its children are still visited below.
            If Xtn.Tag <> "Root" Then

                Dim Xnode As XmlElement = xmlDoc.CreateElement("分類")
                Dim Xatr As XmlAttribute = xmlDoc.CreateAttribute("key")
                Xatr.Value = Xtn.Tag.ToString.Substring(2)
                Dim Xatrb As XmlAttribute = xmlDoc.CreateAttribute("親key")

                ' Children of the root are recognised by the root's tag Root and get an empty 親key.
                ' Reasons get their category's key.
                If Xtn.Parent.Tag.ToString = "Root" Then
                    Xatrb.Value = ""
                Else
                    Xatrb.Value = Xtn.Parent.Tag.ToString.Substring(2)
                End If

                Dim Xtext As XmlNode = xmlDoc.CreateTextNode(Xtn.Text)
                Xnode.AppendChild(Xtext)
                Xnode.Attributes.Append(Xatr)
                Xnode.Attributes.Append(Xatrb)
                xmlRoot.AppendChild(Xnode)

            End If

            If Xtn.GetNodeCount(False) > 0 Then
                Call XmlSaveEngineSub(Xtn.Nodes)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Slip IDs that are not integers are skipped by TryParse instead of failing.
    ''' </summary>
    Private Function MaxKeyGetFunction()

        Dim MaxKey As Integer = 0

        Call TreeViewReadSub(TreeView1.Nodes, MaxKey)

        If KoIdArray IsNot Nothing Then
            For Each Id As String In KoIdArray
                Dim IdNum As Integer
                If Integer.TryParse(Id, IdNum) AndAlso MaxKey < IdNum Then MaxKey = IdNum
            Next
        End If

        MaxKey = MaxKey + 1

        ' This returns one more than the highest key in the tree or among the slip IDs, zero-padded
        ' to five digits. With 00042 as the highest it returns "00043", and a tree with only the
        ' root and no slips gives "00001".
        ' Deleting the highest entry makes its key available again only when no slip uses it.
        Return MaxKey.ToString("00000")

    End Function

    ''' <summary>
    ''' MaxKey is ByRef so the highest key found is carried through every level of the recursion;
    ''' CInt expects each tag's key part to be numeric.
    ''' </summary>
    Private Sub TreeViewReadSub(ByRef tn As TreeNodeCollection, ByRef MaxKey As Integer)

        Dim Xtn As TreeNode
        For Each Xtn In tn
            If Xtn.Tag <> "Root" Then
                If MaxKey < CInt(Xtn.Tag.ToString.Substring(2)) Then
                    MaxKey = CInt(Xtn.Tag.ToString.Substring(2))
                End If
            End If
            If Xtn.GetNodeCount(False) > 0 Then
                Call TreeViewReadSub(Xtn.Nodes, MaxKey)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns True when the name is rejected, False when it is accepted.
    ''' </summary>
    Private Function NameCheckSub(ByVal fName As String) As Boolean

        If fName.IndexOfAny(New Char() {CType("&", Char), CType("<", Char),
            CType(">", Char)}) <> -1 Then   '&<>でEntity表記になるので禁止
            MsgBox("名前に不適切な文字が含まれています（&<>）",
                MsgBoxStyle.Critical +
                MsgBoxStyle.MsgBoxSetForeground, "徒然マネー")
            Return True
        End If

        ' IsNumeric rejects names such as "123" or "1.5".
        If IsNumeric(fName) Then   '数字だけの名前をつけることはできない
            MsgBox("数字だけでは名前を構成できません",
                MsgBoxStyle.Critical +
                MsgBoxStyle.MsgBoxSetForeground, "徒然マネー")
            Return True
        End If

        Return False

    End Function

    Private Sub ToolStrip1_MouseEnter_ToolTip(ByVal sender As Object,
                ByVal e As System.EventArgs) _
                Handles tsHelp.MouseEnter, tsSave.MouseEnter, tsExit.MouseEnter
        ' Runs on the same events as the cursor handler; item tooltips are switched off so
        ' ToolTip1 shows on the whole strip instead.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.AutoPopDelay = 5000     '約5秒後に消す
        ToolTip1.IsBalloon = True        'バルーン表示

        ' Late-bound: reads the hovered item's Name, then shows the help text for tsHelp or the
        ' item's own ToolTipText for the other buttons.
        If sender.name = "tsHelp" Then
            Dim mess As String =
                    "①先に科目（大分類）を登録し、その子供として入出金理由（小分類）を登録します" & ControlChars.NewLine
            mess = mess &
                    "②分類を加除修正する操作はコンテキストメニューから選択して下さい" & ControlChars.NewLine
            mess = mess &
                    "③科目や入出金理由の並び順はドラグ＆ドロップで設定することができます" & ControlChars.NewLine
            mess = mess &
                    "④入出金理由が属する科目もドラグ＆ドロップで変更することができます" & ControlChars.NewLine
            mess = mess &
                    "⑤未使用の入出金理由はグレー表示されています"
            ToolTip1.SetToolTip(ToolStrip1, mess)
        Else
            ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
        End If

    End Sub

    Private Sub ToolStrip1_MouseMove(ByVal sender As Object,
            ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles ToolStrip1.MouseMove
        ' Over empty strip area, item tooltips come back and ToolTip1's text is cleared.
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If

    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) _
        Handles ToolTip1.Popup
        ' Every popup gets this fixed size, wide enough for the help lines.
        e.ToolTipSize = New Size(500, 50)
    End Sub

    ''' <summary>
    ''' Fills KoIdArray with the distinct first-field values found in the slip files; Load calls it
    ''' before building the tree so TreeExtendSub can grey unused reasons.
    ''' </summary>
    Private Sub KoIdArraySetSub()

        Dim Drec2() As String
        Dim Drec3() As String
        Dim fName As String = ""

        '伝票ファイルを読み込む
        'wallet1〜wallet9フォルダが対象
        For I As Integer = 1 To 9
            '存在の検査を行う
            Dim XmlPath As String = MoneyFolderPath &
                "\wallet" & I.ToString
            ' Missing wallet folders are skipped.
            If Directory.Exists(XmlPath) Then
                Dim Dn As String() = Directory.GetFiles(
                    XmlPath, "*", SearchOption.AllDirectories)
                Dim Xj As Integer
                For Xj = 0 To Dn.Length - 1
                    ' cryptSub gets each file path; afterwards fName is checked, and an empty
                    ' value means nothing is read from that file.
                    Call cryptSub(Dn(Xj), fName)

                    If fName <> "" Then
                        ' Records are split on LF, then fields on tab.
                        Drec2 = fName.Split(ControlChars.Lf)
                        Dim K As Integer = Drec2.GetUpperBound(0)
                        For J As Integer = 0 To K
                            Drec3 = Drec2(J).Split(ControlChars.Tab)
                            ' Only lines with exactly five fields count; the first field is the
                            ' key, e.g. a line "00007<Tab>…" adds "00007".
                            If Drec3.GetUpperBound(0) = 4 Then
                                ' OrElse skips IndexOf while the array is still Nothing, so the
                                ' first ID is added without searching.
                                If ArrayCtr = -1 OrElse
                                        Array.IndexOf(KoIdArray, Drec3(0)) = -1 Then
                                    ArrayCtr += 1
                                    ' The array grows by one slot for each new ID; duplicates are
                                    ' skipped by the check above.
                                    ReDim Preserve KoIdArray(ArrayCtr)
                                    KoIdArray(ArrayCtr) = Drec3(0)
                                End If
                            End If
                        Next
                    End If

                Next
            End If
        Next

    End Sub

End Class
End Namespace
