' Context menu, tree and page-button handlers for a form that keeps its sheets as directories on
' disk. Each tree node tagged "Fold" stands for a category directory, and each node tagged "File"
' stands for a sheet directory named "sheet_" plus the node text. Renames, deletes, adds and
' drag-and-drop moves change the TreeView and the matching directories together. currentSheetPath
' names the sheet being edited, and phraseOpenKey names the sheet chosen to open first. Each step
' that changes a path or the page first calls DataSaveSub so the open sheet is written before its
' location or view changes. Every text-area menu action works on objRichText, which is set when
' the context menu opens.
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.IO
Imports LorraRia
Imports VelbeVan.NX
Namespace WelroZo.NX

Partial Public Class Form1
    Inherits Form

    'ツリービュー右クリック
    Private Sub mnSheetAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmSheetAdd.Click
        'ｼｰﾄ追加（ダミーシート）
        Dim MyShtName = SheetNameCreateSub(GetFolderFullPath(Me.TreeView1.SelectedNode))  '決定した仮のシート名
        ' For example, folder "C:\d\Work" and name "abc" give "C:\d\Work\sheet_abc"; this becomes
        ' the sheet that later saves write to.
        currentSheetPath = GetFolderFullPath(Me.TreeView1.SelectedNode) & "\" & "sheet_" & MyShtName
        ' A new sheet starts on its first page pair.
        currentPage = 0

        ssLabel1.Text = currentSheetPath

        Directory.CreateDirectory(currentSheetPath)

        ' Only the first AreaCtr input areas are reset, each getting a fresh font built from
        ' fontName1 and fontSize1.
        For i As Integer = 0 To AreaCtr - 1
            RichTextBox1(i).Clear()
            RichTextBox1(i).Visible = True

            RichTextBox1(i).Font = New Font(fontName1, fontSize1)
            RichTextBox1(i).ForeColor = Color.Black
        Next i
        '１行目にと移動
        RichTextBox1(0).Focus()

        '"マーク"を隠す
        For i As Integer = 0 To AreaCtr - 1
            mLabel1(i).Visible = False
        Next i

        EnableChangeSub(True)

        ' These labels are set back to 1 and 2 in step with currentPage = 0.
        Label10.Text = "1"
        Label11.Text = "2"


        Dim nodeAdd As New TreeNode
        nodeAdd.ImageIndex = SheetIcon_Normal     'シート
        nodeAdd.SelectedImageIndex = SheetIcon_Normal    'シート
        nodeAdd.Text = MyShtName
        ' The "File" tag is what the rename, delete and drag handlers test to treat this node as a
        ' sheet rather than a category.
        nodeAdd.Tag = "File"
        Me.TreeView1.SelectedNode.Nodes.Add(nodeAdd)

        Me.TreeView1.SelectedNode.Expand()

        'ｼｰﾄ名変更
        TreeView1.LabelEdit = True
        ' Starting the label edit right away lets the user replace the provisional name; when the
        ' edit ends, treeView1_AfterLabelEdit renames the directory created above.
        nodeAdd.BeginEdit()
    End Sub

    Private Sub mnNamehenko_Click(sender As System.Object, e As System.EventArgs) Handles cmNameHenko.Click
        Dim node = Me.TreeView1.SelectedNode
        If node Is Nothing Then Exit Sub

        ' The root node has no parent and so can never be renamed; only nodes below it enter edit
        ' mode.
        If Not node.Parent Is Nothing Then              '子ノード以降なら…

            If Not node.IsEditing Then
                TreeView1.LabelEdit = True
                node.BeginEdit()
            End If

        End If
    End Sub

    Private Sub treeView1_AfterLabelEdit(sender As System.Object, e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView1.AfterLabelEdit
        ' A Nothing label (edit cancelled) or an empty label is refused, so a node's text never
        ' becomes empty.
        If e.Label Is Nothing OrElse e.Label.Length = 0 Then
            e.CancelEdit = True
            Exit Sub
        End If

        Dim kinds As Short
        Dim strCurrent As String        'ﾌｫﾙﾀﾞー/ｼｰﾄのFullPath(現在)
        Dim strChenge As String         'ﾌｫﾙﾀﾞー/ｼｰﾄのFullPath(変更後)

        Dim nam1 = e.Node.Text          'ﾃﾞｨﾚｸﾄﾘー名/ｼｰﾄ名(変更前)
        Dim nam2 = e.Label              '〃(変更後)

        ' Both paths are built from the parent folder, so a rename stays in the same directory;
        ' sheets get the "sheet_" prefix on disk and categories do not.
        If e.Node.Tag = "Fold" Then     'ﾌｫﾙﾀﾞー名
            kinds = 1
            strCurrent = GetFolderFullPath(e.Node.Parent) & "\" & e.Node.Text
            strChenge = GetFolderFullPath(e.Node.Parent) & "\" & nam2
        Else                            'ｼｰﾄ名
            kinds = 2
            strCurrent = GetFolderFullPath(e.Node.Parent) & "\" & "sheet_" & e.Node.Text
            strChenge = GetFolderFullPath(e.Node.Parent) & "\" & "sheet_" & nam2
        End If

        ' ndNameCheckSub returns True when the new name is not acceptable, and the edit is then
        ' rolled back.
        If ndNameCheckSub(kinds, nam2, strChenge) Then  '名称異常なれば…
            e.CancelEdit = True
            Exit Sub
        End If

        If nam2 = nam1 Then '変更なしなら…
            e.CancelEdit = True

            Exit Sub
        End If


        ' The edit is committed and label editing switched off before any disk work, so the rename
        ' below happens only once per accepted edit.
        e.Node.EndEdit(False)
        TreeView1.LabelEdit = False

        ' The open sheet is saved while currentSheetPath still points at the old directory, before
        ' the rename moves it.
        Call DataSaveSub()

        'ディレクトリー（又はファイル）名を変更

        If kinds = 1 Then       'フォルダー
            Rename(strCurrent, strChenge)
            ' The trailing "\" stops a folder such as "C:\d\F2" from matching "C:\d\F". For
            ' example, with strCurrent "C:\d\F", strChenge "C:\d\G" and currentSheetPath
            ' "C:\d\F\sheet_x", the result is "C:\d\G\sheet_x".
            If Strings.Left(currentSheetPath, Len(strCurrent) + 1) = strCurrent & "\" Then
                currentSheetPath = strChenge & Mid(currentSheetPath, Len(strCurrent) + 1)
                ssLabel1.Text = currentSheetPath
            End If
        Else                    'シート
            ' After a sheet rename, currentSheetPath is set to the renamed sheet's new directory
            ' and its marks are read again through MarkReadSub.
            System.IO.Directory.Move(strCurrent, strChenge)    'シートを移動（シート名を変える）
            ssLabel1.Text = strChenge
            currentSheetPath = strChenge
            RichTextBox1(0).Focus()
            Call MarkReadSub()
        End If
    End Sub

    Private Sub mnTDelete_Click(sender As System.Object, e As System.EventArgs) Handles cmTDelete.Click
        Dim nd = TreeView1.SelectedNode
        ' Deleting a category also removes everything under it, so the confirmation text adds a
        ' warning only for "Fold" nodes.
        Dim strMsg As String = CStr(IIf(nd.Tag = "Fold", vbCrLf & "サブカテゴリ・シートも削除されます", ""))
        Dim ret = MsgBox("「" & nd.Text & "」を削除してもいいですか？" & strMsg,
            MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "徒然マイフレーズ")
        If ret <> MsgBoxResult.Yes Then Exit Sub

        If nd.Tag = "Fold" Then         'フォルダー
            ' Deleting a category clears currentSheetPath only when the open sheet lay inside it;
            ' the trailing "\" keeps sibling folders with a shared name prefix from matching.
            System.IO.Directory.Delete(GetFolderFullPath(nd), True)
            If Strings.Left(currentSheetPath, Len(GetFolderFullPath(nd)) + 1) = GetFolderFullPath(nd) & "\" Then
                currentSheetPath = ""
            End If

        Else                            '管理ﾌｧｲﾙ
            ' For a sheet node, the directory deleted is the one in currentSheetPath rather than a
            ' path built from the node.
            System.IO.Directory.Delete(currentSheetPath, True)
            currentSheetPath = ""
        End If

        TreeView1.SelectedNode.Remove()
        TreeView1.Focus()

        ssLabel1.Text = ""
    End Sub

    Private Sub cmSu02_cmSu20_Click(sender As System.Object, e As System.EventArgs) Handles _
                OptionItem02.Click, OptionItem04.Click, OptionItem06.Click, OptionItem08.Click, OptionItem10.Click,
    OptionItem12.Click, OptionItem14.Click, OptionItem16.Click, OptionItem18.Click, OptionItem20.Click


        DataSaveSub()    'ｼｰﾄのデータを保存

        ' The area count comes from the menu item's caption with "個" removed; for example "10個"
        ' gives 10. DataSaveSub runs first so the old count is used for that save.
        AreaCtr = CInt(sender.text.ToString.Replace("個", ""))
        ' The count is stored in the open sheet's SheetInfo.txt as "入力域数/" plus the number, in
        ' Shift_JIS, before the areas are redrawn and read again.
        Call System.IO.File.WriteAllText(currentSheetPath & "\" & "SheetInfo.txt", _
                                              "入力域数/" & AreaCtr, System.Text.Encoding.GetEncoding("shift_jis"))


        ItemMaxDispSub() 'シートの項目数最大表示
        DataReadSub()    'ｼｰﾄのデータを読込

        ControlPosSetSub()

    End Sub

    Private Sub mnFirstOpen_Click(sender As System.Object, e As System.EventArgs) Handles cmFirstOpen.Click
        ' allNodeRecursiveSub is run from the root node before the selected node's icon changes,
        ' and the path recorded is currentSheetPath rather than one computed from the node.
        allNodeRecursiveSub(Me.TreeView1.Nodes(0))
        Me.TreeView1.SelectedNode.ImageIndex = SheetIcon_FirstOpen     '最初に開くシート
        Me.TreeView1.SelectedNode.SelectedImageIndex = SheetIcon_FirstOpen    '最初に開くシート
        phraseOpenKey = currentSheetPath
    End Sub

    Public Sub mnReset_Click(sender As System.Object, e As System.EventArgs) Handles cmReset.Click
        allNodeRecursiveSub(Me.TreeView1.Nodes(0))
        phraseOpenKey = ""
    End Sub

    'ドラッグ&ドロップ
    Private Sub TreeView1_ItemDrag(sender As Object, e As System.Windows.Forms.ItemDragEventArgs) Handles TreeView1.ItemDrag

        ' The dragged node is kept in nodeSave so DragLeave can undo its pink highlight.
        nodeSave = CType(e.Item, TreeNode)
        e.Item.BackColor = Color.LightPink   'ドラッグするアイテムをハイライトにする

        ' DoDragDrop does not return until the drag ends, so SourceControl holds this TreeView
        ' only while its own drag is in progress; the DragOver and DragDrop handlers ignore any
        ' drag that did not start here.
        SourceControl = sender
        Call TreeView1.DoDragDrop(e.Item, DragDropEffects.Copy) 'DragDrop開始
        SourceControl = Nothing
    End Sub

    'カーソルがコントロールの上にある間繰り返される
    Private Sub TreeView1_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragOver
        If SourceControl Is sender Then
            'DropEffectを初期化する
            e.Effect = DragDropEffects.None

            'ドロップされている TreeNode の選択を解除する
            TreeView1.SelectedNode = Nothing

            'ドロップされたデータが TreeNode か調べる
            If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then

                ' マウス ポインターのスクリーン座標を TreeView のクライアント座標に変換する
                Dim pos As Point = DirectCast(sender, TreeView).PointToClient(New Point(e.X, e.Y))

                ' TreeView からノードを取得する (クライアント座標を渡す)
                Dim drp = DirectCast(sender, TreeView).GetNodeAt(pos.X, pos.Y)
                Dim drg = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

                ' A drop is allowed only onto a category other than the dragged node's current
                ' parent. A sheet may go to any such category; a category may not go onto itself
                ' or into one of its own descendants.
                If drp IsNot Nothing AndAlso drp.Tag = "Fold" Then    'ドロップ先がフォルダなら（ファイルならドロップ不可）
                    If Not drp Is drg.Parent Then   '現在の親フォルダにはドロップ不可
                        If drg.Tag = "File" Then     'ドラッグ先がファイルなら
                            e.Effect = DragDropEffects.Copy     'ドラッグ＆ドロップ許可
                        Else                        'ドラッグ先がフォルダなら
                            If Not drg Is drp Then  '別フォルダなら
                                Dim currSheetDir = GetFolderFullPath(drg)       'フルパスを取得
                                Dim chanSheetDir = GetFolderFullPath(drp)
                                ' For example, dragging "C:\d\A" over "C:\d\AB" passes the prefix
                                ' test, and since the next character "B" is not "\" the drop is
                                ' allowed. Over "C:\d\A\B" the next character is "\", so the
                                ' target is a descendant and the drop is refused.
                                If currSheetDir <> Microsoft.VisualBasic.Left(chanSheetDir, Len(currSheetDir)) Then      '親と子の関係を排除
                                    e.Effect = DragDropEffects.Copy 'ドラッグ＆ドロップ許可
                                Else
                                    If chanSheetDir.Substring(Len(currSheetDir), 1) <> "\" Then    '無効ノード回避
                                        drp.Expand()    'フォルダー（子ノード）展開

                                        e.Effect = DragDropEffects.Copy 'ドラッグ＆ドロップ許可
                                    End If
                                End If

                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TreeView1_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles TreeView1.DragDrop
        If SourceControl Is sender Then
            Dim pt As Point = DirectCast(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            Dim drg As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)
            Dim drp = DirectCast(sender, TreeView).GetNodeAt(pt)

            ' This key is the directory that Directory.Move relocates, and its file name,
            ' including any "sheet_" prefix, is kept at the destination.
            Dim strCurrentKey As String     'ﾌｫﾙﾀﾞーを移動の場合は、「カテゴリへのフルパス」、シート移動の場合は「シートへのフルパス」を示す
            If drg.Tag = "Fold" Then        'カテゴリー
                strCurrentKey = GetFolderFullPath(drg)
            Else                            'ｼｰﾄ移動の場合は、「シートへのフルパス」
                strCurrentKey = GetFileFullPath(drg)
            End If

            Dim si_F0 = drg.Text        'ｼｰﾄ名orｶﾃｺﾞﾘー名を示す
            Dim si_F1 = GetFolderFullPath(drp)   'ドロップ先「カテゴリへのフルパス」

            If drg.Tag = "Fold" Then        'カテゴリー
                ' If the first-open sheet lies under the dragged category, or is the dragged
                ' sheet, the user must agree to reset it before the move goes ahead; answering No
                ' only clears the highlight.
                If GetFolderFullPath(drg) = Strings.Left(phraseOpenKey, Len(GetFolderFullPath(drg))) Then
                    If MsgBox("最初に開くシートがリセットされます。いいですか？",
                              MsgBoxStyle.YesNo, "徒然マイフレーズ") = MsgBoxResult.No Then
                        drg.BackColor = TreeView1.BackColor        'ドラッグするアイテムのハイライトを元に戻す
                        Exit Sub
                    End If
                End If

            Else 'ファイル
                If GetFileFullPath(drg) = phraseOpenKey Then
                    If MsgBox("最初に開くシートがリセットされます。いいですか？",
                              MsgBoxStyle.YesNo, "徒然マイフレーズ") = MsgBoxResult.No Then
                        drg.BackColor = TreeView1.BackColor        'ドラッグするアイテムのハイライトを元に戻す
                        Exit Sub
                    End If
                End If
            End If

            ' Names must be unique among siblings of the same kind, so a category clashes only
            ' with categories and a sheet only with sheets in the target folder.
            If drg.Tag = "Fold" Then
                For Each nd As TreeNode In drp.Nodes 'カテゴリー
                    If nd.Tag = "Fold" Then
                        '同名のカテゴリが存在
                        If nd.Text = drg.Text Then
                            MsgBox("同名のカテゴリが存在するためここにはドロップできません", MsgBoxStyle.Critical, "徒然マイフレーズ")

                            drg.BackColor = TreeView1.BackColor        'ドラッグするアイテムのハイライトを元に戻す
                            Exit Sub
                        End If
                    End If
                Next
            Else
                For Each nd As TreeNode In drp.Nodes    'ファイル
                    If nd.Tag = "File" Then
                        '同名のシートが存在
                        If nd.Text = drg.Text Then
                            MsgBox("同名のシートが存在するためここにはドロップできません", MsgBoxStyle.Critical, "徒然マイフレーズ")

                            drg.BackColor = TreeView1.BackColor        'ドラッグするアイテムのハイライトを元に戻す
                            Exit Sub
                        End If
                    End If
                Next
            End If

            ' Every move clears the first-open setting through the reset menu handler, whether or
            ' not it was affected.
            Call cmReset.PerformClick()     '最初に開くシート全解除

            TreeView1.Cursor = Cursors.WaitCursor
            TreeView1.BeginUpdate()

            ' The node is cloned into the target and the original removed. The clone keeps the
            ' pink highlight, so every child of the target is recoloured afterwards.
            drp.Nodes.Add(drg.Clone())
            drp.Expand()

            '各ノードの背景色を元に戻す
            For Each nd As TreeNode In drp.Nodes
                nd.BackColor = TreeView1.BackColor
            Next
            drg.Remove()


            ' The open sheet is saved before its directory may move, while currentSheetPath still
            ' names the old location.
            Call DataSaveSub()

            System.IO.Directory.Move(strCurrentKey, si_F1 & "\" & Path.GetFileName(strCurrentKey))    'シートを移動
            ' The open sheet, or the category holding it, moved with it: later saves go to its new folder.
            If (currentSheetPath & "\").StartsWith(strCurrentKey & "\") Then currentSheetPath = si_F1 & "\" & Path.GetFileName(strCurrentKey) & currentSheetPath.Substring(strCurrentKey.Length)

            TreeView1.EndUpdate()
            TreeView1.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Leaving the TreeView mid-drag clears the highlight and SourceControl, so DragDrop ignores a
    ''' later drop from the same drag.
    ''' </summary>
    Private Sub TreeView1_DragLeave(sender As Object, e As System.EventArgs) Handles TreeView1.DragLeave
        If SourceControl Is sender Then
            nodeSave.BackColor = TreeView1.BackColor
            SourceControl = Nothing
        End If
    End Sub

    '入力領域
    Private Sub RichTextBox1_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        ' On a right click with nothing selected, the caret is moved to the click point first. It
        ' goes to the end of the text if the click is more than 40 pixels below the last
        ' character's position, or below and to the right of it; otherwise it goes to the
        ' character under the pointer.
        If (e.Button And MouseButtons.Right) = MouseButtons.Right Then         'マウスの右ボタンが押されたとき
            If CType(sender, RichTextBox).SelectionLength = 0 Then       '何も選択されていないとき
                With CType(sender, RichTextBox)             'カーソル位置を設定する
                    .Focus()
                    Dim L As Integer = .TextLength
                    Dim P As Point = .GetPositionFromCharIndex(L)
                    If e.Y > P.Y + 40 Then
                        .SelectionStart = .TextLength
                    ElseIf e.Y > P.Y AndAlso e.X >= P.X Then
                        .SelectionStart = .TextLength
                    Else
                        .SelectionStart = .GetCharIndexFromPosition(e.Location)
                    End If
                End With
            End If

            ContextMenuStrip2.Show(CType(sender, Control), New Point(e.X + 20, e.Y))
        End If
    End Sub

    Private Sub ContextMenuStrip2_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening
        ' objRichText is the shared target for every handler in this menu, so it is refreshed from
        ' the control that opened the menu each time.
        objRichText = CType(ContextMenuStrip2.SourceControl, RichTextBox)

        '初期化
        cmCopy.Enabled = True
        cmCut.Enabled = True
        cmPaste.Enabled = False
        cmAll_Select.Enabled = True
        cmFont.Enabled = True
        cmFontColor.Enabled = True
        cmAllFont.Enabled = True
        cmAllFontColor.Enabled = True
        cmDelete.Enabled = True
        cmMark.Enabled = True

        '選択範囲がないときは[切り取り]を使用不可能にする
        If objRichText.SelectionLength = 0 Then
            cmCut.Enabled = False
        End If

        'クリップボードのデータに応じて[貼り付け]を使用可能にする
        Dim d As IDataObject = If(Clipboard.GetDataObject(), New DataObject)   ' Mono gives Nothing for an empty clipboard
        If d.GetDataPresent(DataFormats.Text) Or
            d.GetDataPresent(DataFormats.Rtf) Then
            cmPaste.Enabled = True
        End If

        cmPhotoPaste2.Enabled = False
        ' PhotoImage is left for cmPhotoPaste2_Click. It comes from a bitmap on the clipboard or,
        ' failing that, from exactly one copied file whose lower-cased extension is in the image
        ' list; more than one file clears it.
        If Clipboard.ContainsImage() Then       'イメージ（拡張子なし）なら（拡張子有はImage検出できない)
            PhotoImage = Clipboard.GetImage
            cmPhotoPaste2.Enabled = True


        ElseIf Clipboard.ContainsFileDropList() Then   'ファイル（拡張子有）をコピーしたならImageが含まれていないのでここへ来る
            Dim flist As StringCollection = Clipboard.GetFileDropList()
            If flist.Count = 1 Then             '1ファイルだけならOK
                Dim Extension = LCase(System.IO.Path.GetExtension(flist(0)))
                Dim fm = {".jpg", ".jpeg", ".bmp", ".gif", ".png"}
                If Array.IndexOf(fm, Extension) <> -1 Then  '拡張子が画像なら
                    Try
                        ' The file is read fully into memory first, so the image does not keep the
                        ' file open; a file that cannot be decoded disables the menu item.
                        Dim MyFs As New MemoryStream(File.ReadAllBytes(flist(0)))
                        PhotoImage = Image.FromStream(MyFs, False, False)
                        cmPhotoPaste2.Enabled = True
                    Catch ex As Exception
                        PhotoImage = Nothing
                        cmPhotoPaste2.Enabled = False
                    End Try
                End If
            Else
                PhotoImage = Nothing
                cmPhotoPaste2.Enabled = False
            End If
        End If

        '選択範囲がないときは書式や文字装飾に関することを使用不可能にする
        If objRichText.SelectionLength = 0 Then
            cmFont.Enabled = False
        End If
        If objRichText.SelectionLength = 0 Then
            cmFontColor.Enabled = False
        End If

        '選択範囲があるときは[すべてのフォント]を使用不可能にする
        If objRichText.SelectionLength > 0 Then
            cmAllFont.Enabled = False
        End If
        If objRichText.SelectionLength > 0 Then
            cmAllFontColor.Enabled = False
        End If

        '選択範囲がないときは[削除]を使用不可能にする
        If objRichText.SelectionLength = 0 Then
            cmDelete.Enabled = False
        End If

        '[元に戻す]と[やり直し]を使用できるかどうか設定
        cmUndo.Enabled = objRichText.CanUndo
        cmRedo.Enabled = objRichText.CanRedo

        '入力欄が空ならばマークを使用不可能にする
        If objRichText.Text = "" Then
            cmMark.Enabled = False
        End If
        ' The area index is taken from the last two characters of the control's name; for example,
        ' a name ending in "03" selects mLabel1(3). The caption then offers to hide or show that
        ' mark.
        Dim intNumber = CInt(Microsoft.VisualBasic.Right(objRichText.Name, 2))
        cmMark.Text = CStr(IIf(mLabel1(intNumber).Visible, "マークを消す（ﾏｲﾌﾚｰｽﾞﾘｰﾀﾞに表示しない）", "マークを貼る（ﾏｲﾌﾚｰｽﾞﾘｰﾀﾞに表示する）"))
    End Sub

    Private Sub mnCopy_Click(sender As System.Object, e As System.EventArgs) Handles cmCopy.Click
        ' With no selection the whole text is copied and the caret left unselected. Either way the
        ' clipboard content is pasted into a hidden RichTextBox, passed through
        ' DarkMode_RichTextBox_Sub_2, and copied again, so the clipboard holds the processed text.
        If objRichText.SelectionLength = 0 Then     '選択文字数が０なら全文字選択
            objRichText.SelectAll()
            objRichText.Copy()                              'クリップボードをセット
            objRichText.SelectionLength = 0
        Else
            objRichText.Copy()
        End If
        Dim MytbT As New RichTextBox                    'クリップボードデータから文字列&文字番号を元に文字選択
        MytbT.Paste()
        Dim darkMode2 As New DarkMode
        darkMode2.DarkMode_RichTextBox_Sub_2(DarkMode, MytbT)
        MytbT.SelectAll()                                   '全選択
        MytbT.Copy()
        MytbT.Dispose()
    End Sub

    Private Sub mnCut_Click(sender As System.Object, e As System.EventArgs) Handles cmCut.Click
        objRichText.Copy()
        ' Clearing SelectedRtf removes the cut text after it has been copied; the clipboard then
        ' goes through the same hidden-box step as Copy.
        objRichText.SelectedRtf = ""                    '好みで
        Dim MytbT As New RichTextBox                    'クリップボードデータから文字列&文字番号を元に文字選択
        MytbT.Paste()
        Dim darkMode2 As New DarkMode
        darkMode2.DarkMode_RichTextBox_Sub_2(DarkMode, MytbT)
        MytbT.SelectAll()                                   '全選択
        MytbT.Copy()
        MytbT.Dispose()
    End Sub

    Private Sub mnPaste_Click(sender As System.Object, e As System.EventArgs) Handles cmPaste.Click
        'クリップボードのデータを取得し、DataObjectとして扱う
        Dim d As IDataObject = Clipboard.GetDataObject
        ' RTF is preferred over plain text and is loaded into a temporary box first so its colours
        ' can be adjusted before it is inserted at the selection.
        If d.GetDataPresent(DataFormats.Rtf) Then   '貼り付けるデータがRtfならば（リッチテキストボックスからのコピー）
            Dim LrtbT = New RichTextBox
            LrtbT.Rtf = CStr(d.GetData(DataFormats.Rtf))

            Dim dt1 As New DarkMode     '画面がダークモードならテキストカラーを白に変換
            dt1.DarkMode_RichTextBox_Sub_1(DarkMode, LrtbT)

            objRichText.SelectedRtf = LrtbT.Rtf         'リッチテキストとして貼り付け
        ElseIf d.GetDataPresent(DataFormats.Text) Then  '貼り付けるデータがテキストならば
            objRichText.SelectedText = CStr(d.GetData(DataFormats.Text))

        End If
        ' A stored setting, default "False", decides whether the clipboard is emptied after each
        ' paste.
        If CBool(GetSetting("TALNOREL_Diary.NP", "StartUp", "ClipBoardClear", "False")) Then
            Clipboard.Clear()   '貼り付け元のクリップボードクリア
        End If
    End Sub

    Private Sub cmPhotoPaste1_Click(sender As Object, e As EventArgs) Handles cmPhotoPaste1.Click
        Dim openPhotoFileDialog As New OpenFileDialog()
        openPhotoFileDialog.FileName = ""
        openPhotoFileDialog.Filter = "画像ファイル(*.jpg;*.jpeg;*.png;*.gif;*.bmp)|*.jpg;*.jpeg;*.png;*.gif;*.bmp|すべてのファイル(*.*)|*.*"
        openPhotoFileDialog.FilterIndex = 1
        openPhotoFileDialog.Title = "写真ファイルを選択してください"
        openPhotoFileDialog.RestoreDirectory = True
        openPhotoFileDialog.CheckFileExists = True
        openPhotoFileDialog.CheckPathExists = True
        openPhotoFileDialog.Multiselect = False
        If openPhotoFileDialog.ShowDialog() = DialogResult.OK Then
            Try
                ' The file is copied into a MemoryStream before decoding so the image does not
                ' depend on the FileStream, which Using closes. Any failure to open or decode
                ' shows a message instead.
                Using MyFs As New FileStream(openPhotoFileDialog.FileName, FileMode.Open, FileAccess.Read)
                    Dim MyMs As New MemoryStream()
                    MyFs.CopyTo(MyMs)
                    MyMs.Position = 0
                    Dim PhotoImage = Image.FromStream(MyMs, True, True)

                    '切り取り範囲ウィンドウオープン
                    Dim MyF1 As Form = Me
                    ' The paste form is shown modeless with this form as owner, and gets the form,
                    ' the "MyPhrase" string and the image.
                    Dim sheetPhotoRtbPaste = New frmPhotoRtbPaste(MyF1, "MyPhrase", PhotoImage)
                    sheetPhotoRtbPaste.Show(Me)
                End Using
            Catch ex As Exception
                MsgBox("写真の取り込みに失敗しました", MsgBoxStyle.Information, "徒然Diary.NX")
            End Try
        End If
        openPhotoFileDialog.Dispose()
    End Sub
    Private Sub cmPhotoPaste2_Click(sender As Object, e As EventArgs) Handles cmPhotoPaste2.Click
        '切り取り範囲ウィンドウオープン
        Dim MyF1 As Form = Me
        ' Uses the PhotoImage found when the context menu last opened; the item is enabled only
        ' when one was found.
        Dim sheetPhotoRtbPaste = New frmPhotoRtbPaste(MyF1, "MyPhrase", PhotoImage)
        sheetPhotoRtbPaste.Show(Me)
    End Sub

    Private Sub mnAll_Select_Click(sender As System.Object, e As System.EventArgs) Handles cmAll_Select.Click
        objRichText.SelectAll()
    End Sub

    Private Sub mnFont_Click(sender As System.Object, e As System.EventArgs) Handles cmFont.Click
        Using fontDialog1 As New FontDialog()
            fontDialog1.FontMustExist = True     'ダイアログボックスがユーザーが存在しないフォントかスタイルを指定すると、エラー メッセージを表示
            fontDialog1.ShowColor = False       '選択したカラーを表すカラー スウォッチを表示
            fontDialog1.AllowVerticalFonts = False 'システムにインストールされている垂直フォントと水平フォントの両方を表示
            fontDialog1.ShowEffects = True     '取り消し線、下線、[色] 入力を含めるコントロールを有効
            fontDialog1.ShowApply = True

            ' SelectionFont is Nothing when the selection mixes fonts, so the default font from
            ' fontName1 and fontSize1 is offered instead.
            If objRichText.SelectionFont IsNot Nothing Then
                fontDialog1.Font = objRichText.SelectionFont
            Else
                fontDialog1.Font = New Font(fontName1, fontSize1)
            End If

            If fontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                objRichText.SelectionFont = fontDialog1.Font
                objRichText.SelectionLength = 0
            End If
        End Using '/リソース解放
    End Sub

    Private Sub mnFontColor_Click(sender As System.Object, e As System.EventArgs) Handles cmFontColor.Click
        Dim colorDialog1 As New ColorDialogClass(objRichText.SelectionColor)

        ' The colour is applied only when ColorDialogClass reports ResultPro = 1; any other result
        ' leaves the text unchanged.
        If colorDialog1.ResultPro = 1 Then
            objRichText.SelectionColor = colorDialog1.newColorPro
            objRichText.SelectionLength = 0

        End If
        colorDialog1 = Nothing
    End Sub

    'すべてのフォント
    Private Sub mnAllFont_Click(sender As System.Object, e As System.EventArgs) Handles cmAllFont.Click
        Using fontDialog1 As New FontDialog()
            fontDialog1.FontMustExist = True     'ダイアログボックスがユーザーが存在しないフォントかスタイルを指定すると、エラー メッセージを表示
            fontDialog1.ShowColor = False       '選択したカラーを表すカラー スウォッチを表示
            fontDialog1.AllowVerticalFonts = False 'システムにインストールされている垂直フォントと水平フォントの両方を表示
            fontDialog1.ShowEffects = True     '取り消し線、下線、[色] 入力を含めるコントロールを有効
            fontDialog1.ShowApply = True       '[適用] ボタン入力を含めるコントロールを有効

            fontDialog1.Font = New Font(fontName1, fontSize1)

            If fontDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' Each area gets the chosen font over its whole text, and its selection is then
                ' collapsed so no area is left highlighted.
                For i As Integer = 0 To AreaCtr - 1
                    RichTextBox1(i).SelectAll()                 '全選択

                    RichTextBox1(i).SelectionFont = fontDialog1.Font

                    RichTextBox1(i).SelectionLength = 0
                Next
            End If
        End Using '/リソース解放
    End Sub

    Private Sub mnAllFontColor_Click(sender As System.Object, e As System.EventArgs) Handles cmAllFontColor.Click
        Dim colorDialog1 As New ColorDialogClass(objRichText.SelectionColor)

        ' The starting colour is taken from the current area's selection, but an accepted colour
        ' is applied to every area from 0 to AreaCtr - 1.
        If colorDialog1.ResultPro = 1 Then
            For i As Integer = 0 To AreaCtr - 1
                RichTextBox1(i).SelectAll()                 '全選択

                RichTextBox1(i).SelectionColor = colorDialog1.newColorPro

                RichTextBox1(i).SelectionLength = 0
            Next
        End If
        colorDialog1 = Nothing
    End Sub

    Private Sub mnDelete_Click(sender As System.Object, e As System.EventArgs) Handles cmDelete.Click
        '文字列を削除
        objRichText.SelectedRtf = ""
    End Sub

    Public Sub mnUndo_Click(sender As System.Object, _
              e As System.EventArgs) Handles cmUndo.Click
        If objRichText.CanUndo = True Then
            objRichText.Undo()
        End If

    End Sub

    Public Sub mnRedo_Click(sender As System.Object, _
              e As System.EventArgs) Handles cmRedo.Click
        If objRichText.CanRedo = True Then
            objRichText.Redo()
        End If
    End Sub

    Public Sub mnMark_Click(sender As System.Object, _
              e As System.EventArgs) Handles cmMark.Click

        ' The same two-digit name suffix as in the menu-opening handler picks the mark label, and
        ' a click only flips its visibility.
        Dim intNumber = CInt(Microsoft.VisualBasic.Right(objRichText.Name, 2))

        mLabel1(intNumber).Visible = Not mLabel1(intNumber).Visible

    End Sub

    Public Sub RichTextBox1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkClickedEventArgs)
        Dim preCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Try
            ' The link text is handed to the shell as is; if it cannot be opened, the message
            ' shows the link and the full exception text.
            Process.Start(e.LinkText)
        Catch ex As Exception
            MsgBox("何らかの理由によりファイルを開くことができません。" & vbCrLf & vbCrLf & _
                    e.LinkText & vbCrLf & _
                    ex.ToString, _
                    MsgBoxStyle.Exclamation, "徒然マイフレーズ")
        End Try

        ' The cursor is restored on both the success and the failure path, since the Try block
        ' catches every exception.
        Cursor.Current = preCursor
    End Sub


    'ページ送り
    Private Sub PicBack_Click(sender As System.Object, e As System.EventArgs) Handles PicBack.Click
        Call doPageNextBackSub("Back")
    End Sub

    Private Sub PicNext_Click(sender As System.Object, e As System.EventArgs) Handles PicNext.Click
        Call doPageNextBackSub("Next")
    End Sub
    Private Sub PicBack_MouseEnter(sender As Object, e As EventArgs) Handles PicBack.MouseEnter
        PicBack.Image = PicBack2.Image
    End Sub
    Private Sub PicBack_MouseLeave(sender As Object, e As EventArgs) Handles PicBack.MouseLeave
        PicBack.Image = PicBack1.Image
    End Sub
    Private Sub PicNext_MouseEnter(sender As Object, e As EventArgs) Handles PicNext.MouseEnter
        PicNext.Image = PicNext2.Image
    End Sub
    Private Sub PicNext_MouseLeave(sender As Object, e As EventArgs) Handles PicNext.MouseLeave
        PicNext.Image = PicNext1.Image
    End Sub

    ''' <summary>
    ''' Pages move two at a time. Back and Top act only above page 0, and Next acts only below 50,
    ''' so stepping from 0 reaches at most 52. Each move saves the sheet before currentPage changes,
    ''' then redraws the areas and reads the new page.
    ''' </summary>
    Private Sub doPageNextBackSub(para As String)

        Select Case para
            Case "Back"
                If currentPage > 0 Then
                    Call DataSaveSub()    'ｼｰﾄのデータを保存
                    currentPage = currentPage - 2
                    ItemMaxDispSub()   'シートの項目数最大表示
                    DataReadSub()   'ｼｰﾄのデータを読込
                End If

            Case "Next"
                If currentPage < 50 Then
                    Call DataSaveSub()    'ｼｰﾄのデータを保存
                    currentPage = currentPage + 2
                    ItemMaxDispSub()   'シートの項目数最大表示
                    DataReadSub()   'ｼｰﾄのデータを読込
                End If

            Case "Top"
                If currentPage > 0 Then
                    Call DataSaveSub()    'ｼｰﾄのデータを保存
                    currentPage = 0
                    ItemMaxDispSub()   'シートの項目数最大表示
                    DataReadSub()   'ｼｰﾄのデータを読込
                End If
        End Select
    End Sub


End Class
End Namespace
