' Shows and edits a tree of favourite diary entries that mirrors an XML file: the root element
' becomes the Root node, each Title element a Folder node, and each Date element a Date node whose
' text begins with a 12-character key of the form yyyy/MM/dd#N. Every edit changes the XmlDocument
' first, then saves the file, then updates the tree. To find the element, the node's FullPath is
' split into NodeArray and walked with SelfXmlNodeGetSub. Load reads the settings and the file and
' copies the file to a backup; favoriteXmlSaveSub restores that backup when a save fails, and
' Closing deletes it. Shown closes the form when the file could not be read. Selecting a Date node
' sets FavDate and FavPage and lays the entry out through FavDiaryDispSub.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml
Imports LorraRia
Imports TRZR_Help.NX
Imports TRZR_LinkFile.NX
Imports BelraRa.NX
Namespace LordaDor.NX

Public Class frmFavorite
    ''' <summary>
    ''' False until the last step of Shown; the resize, splitter, expand/collapse icon, hover and
    ''' scroll handlers check it, so they do nothing while Load is still building the form.
    ''' </summary>
    Private LoadSw As Boolean
    ''' <summary>
    ''' Saved window position read by FavFormSizeLocationSub; -1 in meTop means no position was
    ''' saved yet, and Load then centres the form.
    ''' </summary>
    Private meTop As Integer
    Private meLeft As Integer
    ''' <summary>
    ''' Width of the tree panel in pixels, read from settings in FavregistrySub (default
    ''' Splitter1.Left) and written back whenever the splitter is moved after loading.
    ''' </summary>
    Private TreeviewWidth As Integer

    '---親から渡されるargs
    Private crDate As String
    ''' <summary>
    ''' Zero-based page of the caller's diary entry; every display adds 1, so 0 appears as #1 in
    ''' DataStr and in the tooltip.
    ''' </summary>
    Private crTab As Integer
    Private crTopics As String

    ''' <summary>
    ''' Key of the caller's entry in the same 12-character form that Date node texts start with,
    ''' built once in Load; FavoriteAddSub compares it with existing entries and stores it.
    ''' </summary>
    Private DataStr As String
    ''' <summary>親フォームから開かれたtabページ</summary>
    Public FavPage As Integer = -1

    '---お気に入り
    Private nodeSave As TreeNode
    ''' <summary>
    ''' Path of the favourites XML file and of its backup copy, both under TALNOREL_Path; the backup
    ''' exists only while the form is open.
    ''' </summary>
    Private favoriteXmlFile As String
    Private favoriteXmlBackupFile As String
    ''' <summary>
    ''' In-memory favourites document and its root element; xmlFvRoot stays Nothing when the file
    ''' cannot be created or parsed, and Load and Shown treat that as the signal to give up.
    ''' </summary>
    Private xmlFvDoc As XmlDocument
    Private xmlFvRoot As XmlElement
    Private strXml As StringBuilder
    ''' <summary>
    ''' Indices into ImageList1. Folder icons swap between closed and open in the expand/collapse
    ''' handlers, while Date nodes keep MemoIcon_Normal.
    ''' </summary>
    Private ReadOnly FolderIcon_Close As Integer = 2
    Private ReadOnly FolderIcon_Open As Integer = 3
    Private ReadOnly MemoIcon_Normal As Integer = 4
    ''' <summary>
    ''' When True the tree behaves as an accordion: expanding a folder collapses the open folders
    ''' outside its branch (see TreeView1_BeforeExpand).
    ''' </summary>
    Private TreeOpenSw As Boolean
    ''' <summary>
    ''' FullPath of the node that was selected when the form last closed; Shown reselects it through
    ''' NodeSelectSub.
    ''' </summary>
    Private SelectNodePath As String
    Private wNode As TreeNode
    ''' <summary>
    ''' Top-level ancestor (a child of the Root node) of the folder being expanded, set by
    ''' GetLevel1ParentNode so that AllNodeCollapseSub leaves that branch open.
    ''' </summary>
    Private xNode As TreeNode

    Private LinkLabel1(2) As LinkLabel        '---リンクラベル
    Private LinkIcon1(2) As PictureBox        '---リンクアイコン
    ''' <summary>
    ''' Thumbnail boxes, one per photo slot up to PicMaxKensu; Load wires the three mouse handlers
    ''' to each entry.
    ''' </summary>
    Private PictureBox2() As PictureBox       '---写真枚数分（0番地から使う点に注意）
    Private ScrollPos As Point                '---水平スクロールバーの位置
    '---水平方向スクロールバー幅
    Private Const ScrollWidth As Integer = 20

    ''' <summary>
    ''' Result of SelfXmlNodeGetSub: the XML element matching the path in NodeArray, or Nothing when
    ''' no element matches.
    ''' </summary>
    Private xmlSelfNode As XmlElement
    ''' <summary>
    ''' Path segments of a tree node, taken from FullPath split on \. Index 0 is the Root node's
    ''' text and is never compared. For Date nodes, the last segment must first be reduced to the ID
    ''' form: the first 12 characters without / or -.
    ''' </summary>
    Private NodeArray() As String


    Public WriteOnly Property argDate As String
        Set(value As String)
            ' CDate parses the text, and the result is stored back as a string in the current
            ' culture's format; text that is not a date throws here.
            crDate = CDate(value)
        End Set
    End Property
    Public WriteOnly Property argTab As Integer
        Set(value As Integer)
            crTab = value
        End Set
    End Property
    Public WriteOnly Property argTopics As String
        Set(value As String)
            crTopics = value
        End Set
    End Property
    Private Sub frmFavorite_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Publishes this instance in FmFavorite before anything else in Load runs.
        LoadSw = False
        FmFavorite = Me

        ' Settings must be read first, because TreeOpenSw, TreeviewWidth and FavZoomHi are used
        ' further down in Load and by the first display.
        FavregistrySub()

        '---集約レジストリを取得
        CommonRegistrySub()

        Dim colorComp As New BaseColorComp(MainBgColor, "render")
        BaseColor = colorComp.BaseColorPro
        BaseMiddleColor = colorComp.BaseMiddleColorPro
        BaseMiddleColor2 = colorComp.BaseMiddleColor2Pro
        BaseLightColor = colorComp.BaseLightColorPro

        ' The stored text is converted to Boolean on assignment; a missing value defaults to
        ' False.
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", CStr(False))
        ' ===== ダークモード対応 =====
        Dim dark As New LorraRia.DarkMode
        dark.ControlDarkMode(DarkMode, Me, BaseMiddleColor, BaseMiddleColor2, BaseLightColor)
        If DarkMode Then
            Panel2.BackColor = BaseMiddleColor2
            Panel6.BackColor = BaseMiddleColor
        End If
        ' Example: with crTab 1 the key reads yyyy/MM/dd#2. That is twelve characters, the same
        ' shape Date node texts start with and the length FavoriteAddSub compares.
        DataStr = CDate(crDate).ToString("yyyy/MM/dd") + "#" + CStr(crTab + 1)
        RichTextBox1.BorderStyle = BorderStyle.None

        PicBox2InitWidth = 52

        PicBox2InitHeight = PhotoPanel.Height - 17
        Label1.Text = ""
        Label2.Text = ""
        Label6.Text = ""
        RichTextBox2.Text = ""
        Label8.Text = ""
        Label10.Text = ""
        TsLabel1.Text = ""

        FavDate = Nothing
        Panel2.Visible = False
        ToolStrip1.Visible = False
        BackColor = BaseMiddleColor2
        Splitter1.BackColor = BaseMiddleColor2
        CheckBox1.BackColor = Color.Transparent

        ' The photo limit comes from settings with 99 as default; PicPath gets exactly that many
        ' slots, indices 0 to PicMaxKensu - 1.
        PicMaxKensu = GetSetting("TALNOREL_Diary.NP", "Photo", "PicMaxKensu", "99")
        ReDim PicPath(0 To PicMaxKensu - 1)

        LinkLabel1_0.Text = ""
        LinkLabel1_1.Text = ""
        LinkLabel1_2.Text = ""
        ' The arrays passed here are used right after: the loop below indexes PictureBox2 from 0
        ' to PicMaxKensu - 1, so it must hold that many boxes once this call returns.
        ControlArrayDefineSub(LinkLabel1_0, LinkLabel1_1, LinkLabel1_2, LinkIcon1_0, LinkIcon1_1, LinkIcon1_2, LinkLabel1, LinkIcon1, PhotoPanel, PictureBox2, ToolTip1)
        ' All three labels share one handler, which tells them apart by the last character of the
        ' sender's name.
        AddHandler LinkLabel1_0.LinkClicked, AddressOf LinkLabel1_LinkClicked
        AddHandler LinkLabel1_1.LinkClicked, AddressOf LinkLabel1_LinkClicked
        AddHandler LinkLabel1_2.LinkClicked, AddressOf LinkLabel1_LinkClicked

        '---PictureBox全部に処理を追加
        For I = 0 To PicMaxKensu - 1
            AddHandler PictureBox2(I).MouseClick, AddressOf PictureBox2_MouseClick
            AddHandler PictureBox2(I).MouseHover, AddressOf PictureBox2_MouseHover
            AddHandler PictureBox2(I).MouseLeave, AddressOf PictureBox2_MouseLeave
        Next
        PathSetSub()

        '---チェックボックス
        CheckBox1.Checked = TreeOpenSw

        ' Restores the saved size and reads the saved position into meTop and meLeft.
        FavFormSizeLocationSub("get")
        If meTop = -1 Then
            '---初回起動につき、中央に表示
            Left = Screen.PrimaryScreen.WorkingArea.Width \ 2 - Width \ 2
            Top = Screen.PrimaryScreen.WorkingArea.Height \ 2 - Height \ 2
        Else
            Location = New Point(meLeft, meTop)
        End If
        favoriteXmlFile = TALNOREL_Path + "favoriteXmlFile.xml"
        favoriteXmlBackupFile = TALNOREL_Path + "favoriteXmlBackupFile.txt"
        ' Loads the XML file, or creates it when missing. On failure xmlFvRoot stays Nothing, the
        ' rest of Load is skipped, and Shown closes the form.
        favoriteXmlInitializeSub()
        If xmlFvRoot Is Nothing Then Exit Sub
        ' Sorted orders siblings by their text, so folders and Date nodes are interleaved
        ' alphabetically; GetPrevNode and GetNextNode walk that sorted order.
        TreeView1.Sorted = True
        TreeViewInitDispSub()
        Panel5.Width = TreeviewWidth
        ' The three tool buttons follow TreeView1.Enabled; VisibleSub1 sets TsBack and TsNext
        ' again once a node is selected.
        TsNext.Enabled = TreeView1.Enabled
        TsBack.Enabled = TreeView1.Enabled
        TsTool.Enabled = TreeView1.Enabled
        ' LoadSw is still False here, so TreeView1_BeforeExpand neither swaps the root's icon nor
        ' collapses other folders.
        TreeView1.Nodes(0).Expand()
        ' Panel3 becomes a direct child of the form, so its Left and Top are form coordinates,
        ' which PictureBox2_MouseHover relies on when placing the popup.
        Panel3.Parent = Me
        Panel3.Visible = False
        Label3.Text = ""
        Label4.Text = ""

        PhotoPanelInitSub(Panel3, ScrollWidth)

        Try
            ' The backup is taken only after a successful load, so favoriteXmlSaveSub can roll
            ' back to the file as it was when the form opened; a failed copy is ignored and leaves
            ' no backup.
            System.IO.File.Copy(favoriteXmlFile, favoriteXmlBackupFile, True)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmFavorite_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove
        ' Gives the form focus whenever the mouse moves over its own surface.
        Me.Select()
    End Sub

    Private Sub frmFavorite_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The file could not be read, so Load stopped. The window closes here: Mono disposes a form
        ' closed in Load while it still makes its handle.
        If xmlFvRoot Is Nothing Then
            Close()
            Exit Sub
        End If
        ' Owner must be set (the form shown with an owner argument), otherwise Owner.Name throws.
        ' When the owner is frmSearch, the entry panels are hidden and no node is selected here,
        ' so only the tree shows.
        If (Owner.Name <> "frmSearch") Then
            ' An empty saved path selects Root; a saved path that no longer matches any node
            ' leaves nothing selected.
            If SelectNodePath <> "" Then
                NodeSelectSub(TreeView1.Nodes(0))
            Else
                TreeView1.SelectedNode = TreeView1.Nodes(0)
            End If
        Else
            Panel4.Visible = False
            Panel6.Visible = False
            PhotoPanel.Visible = False
            LinkPanel.Visible = False
            VideoBox.Visible = False
        End If

        ' These stay hidden through Load and appear only now, after the selection above has filled
        ' the panels.
        Panel2.Visible = True
        ToolStrip1.Visible = True
        TreeView1.Select()
        ' From here on the LoadSw-guarded handlers react.
        LoadSw = True
    End Sub

    ''' <summary>
    ''' Panel8のペイントイベント（グラデーション描画)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Sub Panel8_Paint(sender As Object, e As PaintEventArgs) Handles Panel8.Paint
        ' Draws the gradient background of Panel8 with the base colours computed in Load.
        Call New Gradation().ControlGradation(Panel8, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 1)
    End Sub

    Public Sub Panel4_Paint_2(sender As Object, e As PaintEventArgs) Handles Panel4.Paint
        ' Panel4 has two Paint handlers. This one draws the background gradient, with a different
        ' style argument and colour when the form is shown modally.
        If Modal Then
            Call New Gradation().ControlGradation(Panel4, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
        Else
            Call New Gradation().ControlGradation(Panel4, e.Graphics, BaseMiddleColor2, BaseLightColor, SystemColors.Control, 1)
        End If
    End Sub

    Public Sub Panel4_Paint(sender As Object, e As PaintEventArgs) Handles Panel4.Paint
        ' The second Panel4 handler draws grid lines for RichTextBox1 from the current font and
        ' FavZoomHi; RichTextBox1_VScroll invalidates Panel4 so the lines follow scrolling.
        GridDrawEngineSub(RichTextBox1, fontName1, fontSize1, 2, 2, FavZoomHi)
    End Sub

    Public Sub ToolStrip1_Paint(sender As Object, e As PaintEventArgs) Handles ToolStrip1.Paint
        Call New Gradation().ControlGradation(ToolStrip1, e.Graphics, BaseMiddleColor, BaseLightColor, SystemColors.Control, 3)
    End Sub

    Private Sub frmFavorite_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Repaints the whole form so the gradient panels redraw at the new size; skipped while
        ' Load is still running.
        If LoadSw Then Me.Invalidate()

    End Sub

    Private Sub frmFavorite_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Size and position are saved first; the values deleted below are other names under the
        ' same Favorite key.
        FavFormSizeLocationSub("Set")
        ' Opened writable; when the key is absent OpenSubKey returns Nothing and the cleanup is
        ' skipped.
        Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\VB And VBA Program Settings\TALNOREL_Diary.NP\Favorite", True)
        If reg IsNot Nothing Then
            '---削除
            reg.DeleteValue("Handle", False)
            reg.DeleteValue("Date_Page", False)
            reg.DeleteValue("Left", False)
            reg.DeleteValue("Top", False)
            reg.DeleteValue("ExpandSw", False)
            reg.DeleteValue("SpDistance", False)
            reg.DeleteValue("OpenNode", False)
            reg.DeleteValue("FontName", False)
            reg.DeleteValue("FontSize", False)
            reg.Close()
        End If
        ' The backup lives only while the form is open; the next Load makes a fresh one.
        If IO.File.Exists(favoriteXmlBackupFile) Then IO.File.Delete(favoriteXmlBackupFile)
        ' Saved as a tree path so that Shown can reselect it with NodeSelectSub next time; an
        ' empty string means Root.
        If TreeView1.SelectedNode Is Nothing Then
            SaveSetting("TALNOREL_Diary.NP", "Favorite", "SelectNodePath", "")
        Else
            SaveSetting("TALNOREL_Diary.NP", "Favorite", "SelectNodePath", TreeView1.SelectedNode.FullPath)
        End If

        '開いているヘルプフォームがあれば閉じる
        For Each frm As Form In Application.OpenForms
            ' Only the first open form named frmHelp is closed.
            If frm.Name = "frmHelp" Then
                frm.Close()
                Exit For
            End If
        Next
    End Sub

    Private Sub Splitter1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles Splitter1.SplitterMoved
        '---ツリービューの横幅を記録
        If LoadSw Then
            TreeviewWidth = Panel5.Width
            SaveSetting("TALNOREL_Diary.NP", "Favorite", "TreeviewWidth", CStr(TreeviewWidth))
        End If
    End Sub

    Private Sub ToolStrip1_MouseEnter(sender As Object, e As EventArgs) Handles TsExit.MouseEnter, TsHelp.MouseEnter, TsNext.MouseEnter, TsBack.MouseEnter, TsTool.MouseEnter

        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip1_MouseLeave(sender As Object, e As EventArgs) Handles TsExit.MouseLeave, TsHelp.MouseLeave, TsNext.MouseLeave, TsBack.MouseLeave, TsTool.MouseLeave

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        Select Case e.ClickedItem.Name
            Case "TsExit"
                Me.Close()
            Case "TsBack"
                ' FavDate is set only while a Date node is selected, so Back and Next do nothing
                ' from a folder. At either end of the list the search returns Nothing and the
                ' selection stays.
                If FavDate <> Nothing Then
                    Dim nd As TreeNode = GetPrevNode(TreeView1.SelectedNode, "")
                    If nd IsNot Nothing Then
                        TreeView1.SelectedNode = nd
                    End If
                End If
            Case "TsNext"
                If FavDate <> Nothing Then
                    Dim nd As TreeNode = GetNextNode(TreeView1.SelectedNode, "")
                    If nd IsNot Nothing Then TreeView1.SelectedNode = nd
                End If
            Case "TsTool"
                ' Modal dialog, disposed as soon as it closes.
                Dim toolForm As New FrmTool1
                toolForm.ArgFormType = "Favorite"
                toolForm.ShowDialog(Me)
                toolForm.Dispose()
            Case "TsHelp"
                Dim helpForm As New frmHelp
                helpForm.cmdLinkAddress = "Benri.htm#0012"
                helpForm.Show(Me)

        End Select
    End Sub

    Private Sub ToolStrip2_MouseEnter(sender As Object, e As EventArgs) Handles TsFavoriteAdd.MouseEnter, TsFolderAdd.MouseEnter
        Me.Cursor = Cursors.Hand
    End Sub

    Private Sub ToolStrip2_MouseLeave(sender As Object, e As EventArgs) Handles TsFavoriteAdd.MouseLeave, TsFolderAdd.MouseLeave
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ToolStrip2_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ToolStrip2.ItemClicked
        Select Case e.ClickedItem.Name
            Case "TsFavoriteAdd"
                FavoriteAddSub()
            Case "TsFolderAdd"
                FolderAddSub()

        End Select
    End Sub

    Private Sub CheckBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles CheckBox1.MouseClick
        ' MouseClick fires after the check has toggled, so Checked already holds the new value
        ' saved here.
        TreeOpenSw = CheckBox1.Checked
        SaveSetting("TALNOREL_Diary.NP", "Favorite", "OpenSw", CStr(CheckBox1.Checked))
    End Sub

    Private Sub TreeView1_BeforeExpand(sender As Object, e As TreeViewCancelEventArgs) Handles TreeView1.BeforeExpand
        ' Icons are swapped only after loading; LoadSw is still False when Load expands the root.
        If LoadSw Then
            e.Node.ImageIndex = FolderIcon_Open
            e.Node.SelectedImageIndex = FolderIcon_Open
            If TreeOpenSw Then
                'フォルダノードを展開しようとしたとき
                'まず自分の無関係なノードすべてを閉じる
                xNode = Nothing
                ' Order matters. xNode was just cleared and is now set to the top-level ancestor
                ' of the node being expanded, so AllNodeCollapseSub keeps that branch and
                ' collapses the other top-level folders. BrotherNodeCollapseSub then closes the
                ' expanding node's open sibling folders at its own depth. When Root itself
                ' expands, xNode stays Nothing and every open top-level folder collapses.
                GetLevel1ParentNode(e.Node)
                AllNodeCollapseSub()
                BrotherNodeCollapseSub(e.Node)
            End If
        End If
    End Sub

    Private Sub TreeView1_BeforeCollapse(sender As Object, e As TreeViewCancelEventArgs) Handles TreeView1.BeforeCollapse
        If LoadSw Then
            e.Node.ImageIndex = FolderIcon_Close
            e.Node.SelectedImageIndex = FolderIcon_Close
        End If
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' A Date node's text is yyyy/MM/dd#N, optionally followed by a space and a title.
        ' Characters 0-9 are the date and character 11 is the page digit, so #2 gives FavPage 1.
        ' Only one digit is read.
        If e.Node.Tag = "Date" Then
            Dim str As String = e.Node.Text
            FavDate = CDate(str.Substring(0, 10))
            FavPage = CInt(str.Substring(11, 1)) - 1
            ' VisibleSub1 runs before the entry is drawn, so its Back/Next checks see the new
            ' selection.
            VisibleSub1(True)
            FavDiaryDispSub()
            ' Adding is disabled on a Date node, because entries and folders can only go under a
            ' folder or Root.
            TsFavoriteAdd.Enabled = False
            TsFavoriteAdd.ToolTipText = ""
            TsFolderAdd.Enabled = False
            TsFolderAdd.ToolTipText = ""
            Exit Sub
        End If

        ' A folder or Root is selected: FavDate = Nothing and FavPage = -1 mark that no entry is
        ' showing, which the Back/Next keys and buttons check.
        FavDate = Nothing
        FavPage = -1
        VisibleSub1(False)
        ' The toolbar cannot add an entry directly under Root, only under a folder, while a folder
        ' can be added under Root or any folder.
        TsFavoriteAdd.Enabled = IIf(TreeView1.SelectedNode Is TreeView1.Nodes(0), False, True)
        TsFavoriteAdd.ToolTipText = IIf(TsFavoriteAdd.Enabled, CDate(crDate).ToString("yyyy/MM/dd(ddd)") + " の " + CStr(crTab + 1) + " ページ目の日記をお気に入りに登録できます", "")

        TsFolderAdd.Enabled = True
        TsFolderAdd.ToolTipText = "フォルダを登録できます"
    End Sub

    ''' <summary>
    ''' Shows or hides all entry panels together. When showing, Back and Next are enabled only if
    ''' GetPrevNode or GetNextNode finds another Date node from the current selection.
    ''' </summary>
    Private Sub VisibleSub1(bool As Boolean)
        Panel4.Visible = bool
        Panel6.Visible = bool
        PhotoPanel.Visible = bool
        LinkPanel.Visible = bool
        VideoBox.Visible = bool
        If bool Then
            Dim ndBack As TreeNode = GetPrevNode(TreeView1.SelectedNode, "")
            TsBack.Enabled = IIf(ndBack IsNot Nothing, True, False)

            Dim ndNext As TreeNode = GetNextNode(TreeView1.SelectedNode, "")
            TsNext.Enabled = IIf(ndNext IsNot Nothing, True, False)
        Else
            TsBack.Enabled = bool
            TsNext.Enabled = bool
        End If
    End Sub

    Private Sub TreeView1_MouseUp(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseUp

        ' A right click first selects the node under the pointer, which raises AfterSelect and
        ' updates the panels; the menu is then tailored to that node's Tag.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            TreeView1.SelectedNode = TreeView1.GetNodeAt(e.X, e.Y)
            If TreeView1.SelectedNode IsNot Nothing Then
                Select Case (TreeView1.SelectedNode.Tag)
                    ' Root can only take new folders and be expanded or collapsed; it cannot be
                    ' renamed, commented on or deleted.
                    Case "Root"
                        csFavoriteAdd.Visible = False
                        csSeparator1.Visible = False
                        csFolderAdd.Visible = True
                        csHenko.Visible = False
                        csComment.Visible = False
                        csSeparator2.Visible = False
                        csDelete.Visible = False
                        csSeparator3.Visible = True
                        csFolderOpen.Visible = True
                        csFolderClose.Visible = True
                        csFolderAdd.Enabled = True
                        csFolderOpen.Enabled = True
                        csFolderClose.Enabled = True
                    ' A folder can take the caller's entry (DataStr) or a subfolder, and can be
                    ' renamed or deleted.
                    Case "Folder"
                        csFavoriteAdd.Visible = True
                        csFavoriteAdd.Text = "このフォルダに " + DataStr + " の日記を登録する"
                        csSeparator1.Visible = True
                        csFolderAdd.Visible = True
                        csHenko.Visible = True
                        csComment.Visible = False
                        csSeparator2.Visible = True
                        csDelete.Visible = True
                        csSeparator3.Visible = True
                        csFolderOpen.Visible = True
                        csFolderClose.Visible = True
                        csFavoriteAdd.Enabled = True
                        csFolderAdd.Enabled = True
                        csHenko.Enabled = True
                        csDelete.Enabled = True
                        csFolderOpen.Enabled = True
                        csFolderClose.Enabled = True

                    ' Any other node is a Date node: only its comment can be edited, or the node
                    ' deleted.
                    Case Else
                        csFavoriteAdd.Visible = False
                        csSeparator1.Visible = False
                        csFolderAdd.Visible = False
                        csHenko.Visible = False
                        csComment.Visible = True
                        csSeparator2.Visible = True
                        csDelete.Visible = True
                        csSeparator3.Visible = False
                        csFolderOpen.Visible = False
                        csFolderClose.Visible = False
                        csComment.Enabled = True
                        csDelete.Enabled = True
                End Select

                ' ===== ダークモード対応 =====
                Dim dark As New LorraRia.DarkMode
                dark.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip1, BaseMiddleColor2)
                If DarkMode Then
                    csFavoriteAdd.BackColor = BaseMiddleColor2
                End If

                ' Shown at the click point, in TreeView1's coordinates.
                ContextMenuStrip1.Show(TreeView1, e.Location)
            End If
        End If
    End Sub

    Private Sub csFavoriteAdd_Click(sender As Object, e As EventArgs) Handles csFavoriteAdd.Click
        FavoriteAddSub()
    End Sub

    ''' <summary>
    ''' TgtNode is the selected folder, and only its direct children are checked: the same entry may
    ''' sit in other folders but not twice in one. The check compares the first 12 characters, the
    ''' yyyy/MM/dd#N key, and ignores any title after it.
    ''' </summary>
    Private Sub FavoriteAddSub()
        Dim TgtNode As TreeNode = TreeView1.SelectedNode
        '2段下がりチェック
        For Each nd As TreeNode In TgtNode.Nodes
            If nd.Tag = "Date" Then
                If nd.Text.Substring(0, 12) = DataStr.Substring(0, 12) Then
                    MsgBox("この日付とページの組み合わせは登録済みです" + vbCrLf + "他のフォルダならば登録できます", CType(MsgBoxStyle.MsgBoxSetForeground + MsgBoxStyle.Critical, MsgBoxStyle), "徒然Diary.NX")
                    Exit Sub
                End If
            End If
        Next
        ' argKubun 0 asks FrmFavTitle for an entry title, prefilled with the caller's topics;
        ' StrTitleLink and BtnTypeLink are read back before the dialog is disposed.
        Dim favTitleForm As New FrmFavTitle
        favTitleForm.argKubun = 0
        favTitleForm.argTitle = crTopics
        favTitleForm.ShowDialog(Me)
        Dim StrTitle As String = favTitleForm.StrTitleLink
        Dim btnType As String = favTitleForm.BtnTypeLink
        favTitleForm.Dispose()
        If btnType = "OK" Then
            ' An empty title stores just the key. Otherwise the text is key, one space and title,
            ' which csComment_Click later splits at position 12.
            If StrTitle = "" Then
                AddEngineSub(DataStr)
            Else
                AddEngineSub(DataStr + " " + StrTitle)
            End If

            ' Lets the tree repaint with the new node before the modal question appears.
            Application.DoEvents()
            If MessageBox.Show("登録しました。この画面を閉じてもいいですか？", "徒然Diary.NX",
         MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Me.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the XML first, then the tree. The ID attribute is the key without separators, so
    ''' yyyy/MM/dd#2 becomes yyyyMMdd#2; SelfXmlNodeGetSub later finds Date elements by this ID.
    ''' </summary>
    Private Sub AddEngineSub(str As String)
        Dim xEl As XmlElement = xmlFvDoc.CreateElement("Date")
        Dim xAtt As XmlAttribute = xmlFvDoc.CreateAttribute("ID")
        xAtt.Value = str.Substring(0, 12).Replace("/", "").Replace("-", "")
        xEl.Attributes.Append(xAtt)
        xEl.InnerText = str
        ' Finds the XML element of the selected folder; for Root, NodeArray has a single segment
        ' and the root element is used.
        NodeArray = TreeView1.SelectedNode.FullPath.Split(CChar("\"))
        SelfXmlNodeGetSub(xmlFvRoot, 0)

        xmlSelfNode.AppendChild(xEl)

        favoriteXmlSaveSub()

        Dim trNode As New TreeNode
        trNode.ImageIndex = MemoIcon_Normal
        trNode.SelectedImageIndex = MemoIcon_Normal
        trNode.Text = str
        trNode.Tag = "Date"
        ' Selecting the new node raises AfterSelect, which displays the added entry.
        TreeView1.SelectedNode.Nodes.Add(trNode)
        TreeView1.SelectedNode.Expand()
        TreeView1.SelectedNode = trNode
    End Sub
    Private Sub csFolderAdd_Click(sender As Object, e As EventArgs) Handles csFolderAdd.Click
        FolderAddSub()
    End Sub

    ''' <summary>
    ''' argKubun 2 asks for a folder name; Cancel or an empty name adds nothing.
    ''' </summary>
    Private Sub FolderAddSub()
        Dim favTitleForm As New FrmFavTitle
        favTitleForm.argKubun = 2
        favTitleForm.argTitle = ""
        favTitleForm.ShowDialog(Me)
        Dim StrTitle As String = favTitleForm.StrTitleLink
        Dim btnType As String = favTitleForm.BtnTypeLink
        favTitleForm.Dispose()
        If btnType = "OK" AndAlso StrTitle <> "" Then
            Dim NodeName As String = TreeView1.SelectedNode.FullPath + "\" + StrTitle
            ' FolderNameCheckSub warns and returns True when a child of the selected node already
            ' has this path.
            If FolderNameCheckSub(StrTitle, NodeName, TreeView1.SelectedNode) Then Exit Sub
            Dim xEl As XmlElement = xmlFvDoc.CreateElement("Title")
            Dim xAtt As XmlAttribute = xmlFvDoc.CreateAttribute("ID")
            ' Folder elements are matched by this ID, which holds the folder name as typed.
            xAtt.Value = StrTitle
            xEl.Attributes.Append(xAtt)
            NodeArray = TreeView1.SelectedNode.FullPath.Split(CChar("\"))
            SelfXmlNodeGetSub(xmlFvRoot, 0)

            xmlSelfNode.AppendChild(xEl)
            favoriteXmlSaveSub()
            Dim trNode As New TreeNode
            trNode.ImageIndex = FolderIcon_Close
            trNode.SelectedImageIndex = FolderIcon_Close
            trNode.Text = StrTitle
            trNode.Tag = "Folder"

            TreeView1.SelectedNode.Nodes.Add(trNode)
            TreeView1.SelectedNode.Expand()
            TreeView1.SelectedNode = trNode
        End If

    End Sub

    Private Sub csHenko_Click(sender As Object, e As EventArgs) Handles csHenko.Click
        ' The old name is kept because the XML element still carries it as its ID until the lookup
        ' below has found it.
        Dim strFolder As String = TreeView1.SelectedNode.Text
        Dim favTitleForm As New FrmFavTitle
        favTitleForm.argKubun = 3
        favTitleForm.argTitle = TreeView1.SelectedNode.Text
        favTitleForm.ShowDialog(Me)
        Dim StrTitle As String = favTitleForm.StrTitleLink.Trim
        Dim btnType As String = favTitleForm.BtnTypeLink
        favTitleForm.Dispose()
        ' Nothing happens on Cancel, an empty name or an unchanged name; the name is trimmed
        ' first.
        If btnType = "OK" AndAlso StrTitle <> "" AndAlso StrTitle <> strFolder Then
            ' Duplicates are checked among the children of the parent node, i.e. the renamed
            ' folder's siblings.
            If FolderNameCheckSub(StrTitle, TreeView1.SelectedNode.Parent.FullPath + "\" + StrTitle, TreeView1.SelectedNode.Parent) Then Exit Sub
            ' The tree text changes first so FullPath gives the new path, but the last segment is
            ' set back to the old name so the XML element can be found; only then is its ID
            ' changed.
            TreeView1.SelectedNode.Text = StrTitle
            NodeArray = TreeView1.SelectedNode.FullPath.Split(CChar("\"))
            NodeArray(NodeArray.GetUpperBound(0)) = strFolder
            SelfXmlNodeGetSub(xmlFvRoot, 0)
            xmlSelfNode.Attributes("ID").Value = StrTitle

            favoriteXmlSaveSub()
        End If

    End Sub

    Private Sub csComment_Click(sender As Object, e As EventArgs) Handles csComment.Click
        Dim strDate As String = TreeView1.SelectedNode.Text
        Dim Title As String
        Dim Comment As String
        ' Text of at most 12 characters is the bare key. Longer text is the key, a space at index
        ' 12 and the comment from index 13, so "yyyy/MM/dd#2 trip" gives the comment "trip".
        If Len(strDate) <= 12 Then
            Title = strDate
            Comment = ""
        Else
            Title = strDate.Substring(0, 12)
            Comment = strDate.Substring(13)
        End If

        Dim favTitleForm As New FrmFavTitle
        ' argKubun 1 edits the comment, prefilled with the current one; an empty result leaves
        ' just the key.
        favTitleForm.argKubun = 1
        favTitleForm.argTitle = Comment
        favTitleForm.ShowDialog(Me)
        Comment = favTitleForm.StrTitleLink.Trim
        Dim btnType As String = favTitleForm.BtnTypeLink
        favTitleForm.Dispose()
        If btnType = "OK" Then
            If Comment <> "" Then
                TreeView1.SelectedNode.Text = Title + " " + Comment
            Else
                TreeView1.SelectedNode.Text = Title
            End If

            NodeArray = TreeView1.SelectedNode.FullPath.Split(CChar("\"))
            ' The last path segment is reduced to the ID form so the Date element can be found;
            ' the element's inner text is then replaced with the full new node text.
            NodeArray(NodeArray.GetUpperBound(0)) = NodeArray(NodeArray.GetUpperBound(0)).Substring(0, 12).Replace("/", "").Replace("-", "")
            SelfXmlNodeGetSub(xmlFvRoot, 0)
            xmlSelfNode.InnerText = TreeView1.SelectedNode.Text
            favoriteXmlSaveSub()
            ' ===== ツリービュー更新 =====
            Dim node As TreeNode = TreeView1.SelectedNode
            ' Clearing and restoring the selection raises AfterSelect again, so the panels show
            ' the updated text.
            TreeView1.SelectedNode = Nothing
            TreeView1.SelectedNode = node
        End If
    End Sub

    Private Sub csDelete_Click(sender As Object, e As EventArgs) Handles csDelete.Click
        ' Only folders ask for confirmation; a Date node is deleted at once.
        If TreeView1.SelectedNode.Tag = "Folder" Then
            If MsgBox("「" + TreeView1.SelectedNode.Text + "」を削除してもいいですか？取り消しはできません。" + vbCrLf + "所属するフォルダ、日付も削除されます。",
               CType(MsgBoxStyle.YesNo + MsgBoxStyle.Question, MsgBoxStyle), "徒然Diary.NX") = MsgBoxResult.No Then Exit Sub
        End If
        NodeArray = TreeView1.SelectedNode.FullPath.Split(CChar("\"))
        If TreeView1.SelectedNode.Tag = "Date" Then NodeArray(NodeArray.GetUpperBound(0)) = NodeArray(NodeArray.GetUpperBound(0)).Substring(0, 12).Replace("/", "").Replace("-", "")
        SelfXmlNodeGetSub(xmlFvRoot, 0)
        ' Removing the element removes its whole subtree, so subfolders and entries in a deleted
        ' folder go as well; the tree node below is removed the same way.
        xmlSelfNode.ParentNode.RemoveChild(xmlSelfNode)
        favoriteXmlSaveSub()

        ' The parent is kept before removal and selected afterwards.
        Dim trNode As TreeNode = TreeView1.SelectedNode.Parent
        TreeView1.SelectedNode.Remove()
        TreeView1.SelectedNode = trNode
    End Sub

    Private Sub csFolderOpen_Click(sender As Object, e As EventArgs) Handles csFolderOpen.Click
        ' The handler is detached so ExpandAll neither runs the accordion logic, which with
        ' TreeOpenSw set would collapse other folders as each one opens, nor swaps icons.
        ' Afterwards the view returns to Root at the top.
        RemoveHandler TreeView1.BeforeExpand, AddressOf TreeView1_BeforeExpand
        TreeView1.SelectedNode.ExpandAll()
        TreeView1.SelectedNode = TreeView1.Nodes(0)
        TreeView1.TopNode = TreeView1.Nodes(0)

        AddHandler TreeView1.BeforeExpand, AddressOf TreeView1_BeforeExpand
    End Sub

    Private Sub csFolderClose_Click(sender As Object, e As EventArgs) Handles csFolderClose.Click
        ' Detached for the duration, so TreeView1_BeforeCollapse does not run while the selected
        ' node collapses (with False, its descendants collapse too).
        RemoveHandler TreeView1.BeforeCollapse, AddressOf TreeView1_BeforeCollapse
        TreeView1.SelectedNode.Collapse(False)
        AddHandler TreeView1.BeforeCollapse, AddressOf TreeView1_BeforeCollapse
    End Sub

    ''' <summary>
    ''' Example: "Root\A\B" becomes "A\B"; a path without a separator gives an empty string.
    ''' </summary>
    Private Function WithoutRoot(FullPath As String) As String
        'フルパスを受け取ってルートノードを取り除く
        If InStr(FullPath, "\") > 0 Then
            WithoutRoot = Mid(FullPath, InStr(FullPath, "\") + 1)
        Else
            WithoutRoot = ""
        End If

    End Function

    ''' <summary>
    ''' Walks the XML along NodeArray. At depth Ctr it compares each child element's ID with
    ''' NodeArray(Ctr + 1) and recurses into a match until the last segment, whose element becomes
    ''' xmlSelfNode. Example: {Root, Trips, yyyyMMdd#2} matches a Title with ID Trips under the
    ''' root, then the Date with that ID inside it. Each child element is read for an ID attribute;
    ''' TreeExtendSub adds missing ones to Date elements at load.
    ''' </summary>
    Private Sub SelfXmlNodeGetSub(ByRef xmlNode As XmlElement, Ctr As Integer)
        'XMLファイルから自分のノードのタイトルと一致するものを取り出す
        If NodeArray.GetUpperBound(0) = 0 Then
            xmlSelfNode = xmlFvRoot
            Exit Sub
        End If

        ' Cleared only on the outermost call, so a failed search ends with Nothing while recursive
        ' calls keep a match already found.
        If Ctr = 0 Then xmlSelfNode = Nothing
        Dim CNo As Integer = Ctr + 1

        For Each xEl As XmlElement In xmlNode.ChildNodes

            If xEl.Attributes("ID").Value = NodeArray(CNo) Then
                If CNo = NodeArray.GetUpperBound(0) Then
                    xmlSelfNode = xEl
                    Exit Sub
                Else
                    SelfXmlNodeGetSub(xEl, CNo)
                End If
            End If
        Next

    End Sub

    Private Sub TreeView1_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles TreeView1.ItemDrag
        ' The dragged node is remembered so DragLeave can reset its highlight; the drag carries
        ' the node itself as data.
        nodeSave = CType(e.Item, System.Windows.Forms.TreeNode)
        e.Item.BackColor = Color.LightBlue
        TreeView1.DoDragDrop(e.Item, DragDropEffects.Copy)
    End Sub

    Private Sub TreeView1_DragOver(sender As Object, e As DragEventArgs) Handles TreeView1.DragOver
        e.Effect = DragDropEffects.None
        ' The selection stays: Mono's tree reads its highlighted node on every move of the drag, and clearing
        ' the selection here made that Nothing and ended the program.
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then

            Dim p As Point = sender.PointToClient(New Point(e.X, e.Y))
            Dim node As TreeNode = sender.GetNodeAt(p.X, p.Y)
            Dim dropNode As TreeNode = e.Data.GetData("System.Windows.Forms.TreeNode")

            ' A drop target must be a folder or Root and not the dragged node's current parent.
            If node IsNot Nothing AndAlso (node.Tag = "Folder" Or node.Tag = "Root") AndAlso node IsNot dropNode.Parent Then
                ' An entry may go to any other folder; duplicates are checked on drop.
                If dropNode.Tag = "Date" Then
                    e.Effect = DragDropEffects.Copy
                Else
                    If dropNode IsNot node Then
                        ' A folder may not be dropped onto itself or anything inside it. If the
                        ' dragged path is not a prefix of the target path, the drop is allowed. If
                        ' it is, the next character decides: "Root\Trip\Sub" continues with \ and
                        ' is refused, while "Root\Trips" continues with s, is a different folder,
                        ' and is expanded and allowed.
                        If Len(node.FullPath) <= Len(dropNode.FullPath) OrElse dropNode.FullPath <> node.FullPath.Substring(0, Len(dropNode.FullPath)) Then
                            e.Effect = DragDropEffects.Copy
                        Else
                            If node.FullPath.Substring(Len(dropNode.FullPath), 1) <> "\" Then
                                node.Expand()
                                e.Effect = DragDropEffects.Copy
                            End If
                        End If
                    End If
                End If

            End If
        End If
    End Sub

    Private Sub TreeView1_DragDrop(sender As Object, e As DragEventArgs) Handles TreeView1.DragDrop

        Dim p As Point = sender.PointToClient(New Point(e.X, e.Y))
        Dim ndPaste As TreeNode = sender.GetNodeAt(p)
        Dim ndCopy As TreeNode = e.Data.GetData("System.Windows.Forms.TreeNode")

        ' A folder may not land beside a folder of the same name, and an entry not beside one with
        ' the same 12-character key; in either case the highlight is cleared and nothing moves.
        If ndCopy.Tag = "Folder" Then
            For Each nd As TreeNode In ndPaste.Nodes
                If nd.Tag = "Folder" Then
                    If nd.Text = ndCopy.Text Then
                        MsgBox("同名のフォルダが存在するためここにはドロップできません", CType(MsgBoxStyle.MsgBoxSetForeground + MsgBoxStyle.Critical, MsgBoxStyle), "徒然Diary.NX")
                        ndCopy.BackColor = Color.White
                        Exit Sub
                    End If
                End If
            Next
        Else        '---日付
            For Each nd As TreeNode In ndPaste.Nodes
                If nd.Tag = "Date" Then
                    If nd.Text.Substring(0, 12) = ndCopy.Text.Substring(0, 12) Then
                        MsgBox("同じ日記が存在するためここにはドロップできません", CType(MsgBoxStyle.MsgBoxSetForeground + MsgBoxStyle.Critical, MsgBoxStyle), "徒然Diary.NX")
                        ndCopy.BackColor = Color.White
                        Exit Sub
                    End If
                End If
            Next
        End If

        '---XML側は追加
        NodeArray = ndPaste.FullPath.Split(CChar("\"))
        ' The target element is looked up first and kept in pNode, because the second lookup
        ' overwrites xmlSelfNode.
        SelfXmlNodeGetSub(xmlFvRoot, 0)

        Dim pNode As XmlElement = xmlSelfNode
        NodeArray = ndCopy.FullPath.Split(CChar("\"))
        If ndCopy.Tag = "Date" Then
            ' A Date node's last segment is reduced to its ID form before the lookup.
            NodeArray(NodeArray.GetUpperBound(0)) = NodeArray(NodeArray.GetUpperBound(0)).Substring(0, 12).Replace("/", "").Replace("-", "")
        End If
        SelfXmlNodeGetSub(xmlFvRoot, 0)
        ' AppendChild on an element already in the document moves it, so the dragged element and
        ' its subtree leave their old parent.
        pNode.AppendChild(xmlSelfNode)
        '---XMLを更新
        favoriteXmlSaveSub()

        '---ツリービュー側を追加、移し、削除
        ndPaste.Nodes.Add(ndCopy.Clone)
        ' The tree moves the same way: a clone is added under the target and the original removed
        ' afterwards; the highlight is cleared on every child of the target.
        ndPaste.Expand()
        For Each nd As TreeNode In ndPaste.Nodes
            nd.BackColor = Color.White
        Next
        ndCopy.Remove()
    End Sub

    Private Sub TreeView1_DragLeave(sender As Object, e As EventArgs) Handles TreeView1.DragLeave
        ' Resets the drag highlight when the pointer leaves the tree.
        If nodeSave IsNot Nothing Then nodeSave.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Reads the tree settings. TreeOpenSw and TreeviewWidth are converted from their stored text,
    ''' and FavZoomHi defaults to 10, which FrmFavorite_KeyDown scales by 0.1.
    ''' </summary>
    Private Sub FavregistrySub()
        SelectNodePath = GetSetting("TALNOREL_Diary.NP", "Favorite", "SelectNodePath", "")
        TreeOpenSw = GetSetting("TALNOREL_Diary.NP", "Favorite", "OpenSw", CStr(False))
        TreeviewWidth = GetSetting("TALNOREL_Diary.NP", "Favorite", "TreeviewWidth", CStr(Splitter1.Left))
        FavZoomHi = CInt(GetSetting("TALNOREL_Diary.NP", "Favorite", "FavZoomHi", "10"))
    End Sub

    ''' <summary>
    ''' para is compared in lower case, so Load's "get" and Closing's "Set" both match, and any
    ''' other value does nothing. Missing width and height default to the current size, and a
    ''' missing position to -1.
    ''' </summary>
    Private Sub FavFormSizeLocationSub(para As String)

        Select Case para.ToLower
            Case "get"
                Width = GetSetting("TALNOREL_Diary.NP", "Favorite", "meWidth", CStr(Width))
                Height = GetSetting("TALNOREL_Diary.NP", "Favorite", "meHeight", CStr(Height))
                meTop = GetSetting("TALNOREL_Diary.NP", "Favorite", "meTop", "-1")
                meLeft = GetSetting("TALNOREL_Diary.NP", "Favorite", "meLeft", "-1")
            Case "set"

                SaveSetting("TALNOREL_Diary.NP", "Favorite", "meWidth", CStr(Width))
                SaveSetting("TALNOREL_Diary.NP", "Favorite", "meHeight", CStr(Height))
                SaveSetting("TALNOREL_Diary.NP", "Favorite", "meTop", CStr(Top))
                SaveSetting("TALNOREL_Diary.NP", "Favorite", "meLeft", CStr(Left))
        End Select
    End Sub


    ''' <summary>
    ''' A missing file is first created with an empty root element declared as Shift_JIS. The file
    ''' is then read through a Shift_JIS reader; any read or parse error shows a message and leaves
    ''' xmlFvRoot Nothing.
    ''' </summary>
    Private Sub favoriteXmlInitializeSub()
        xmlFvDoc = New XmlDocument
        If Not System.IO.File.Exists(favoriteXmlFile) Then
            '---存在しないので新規作成
            Dim str As String = "<?xml version='1.0' encoding='shift_jis'?><お気に入りRoot></お気に入りRoot>"
            Try
                xmlFvDoc.LoadXml(str)
                xmlFvDoc.Save(favoriteXmlFile)
            Catch ex As XmlException
                ' Only XmlException is caught around the creation step; the form then stops with
                ' xmlFvRoot still Nothing.
                MsgBox("お気に入りXMlの初期化の際にエラーが発生しました。" + vbCrLf + ex.ToString, MsgBoxStyle.Critical, "徒然Diary.NX")
                Exit Sub
            End Try
        End If

        'お気に入りXmlを読み込む
        Try
            Using strXml As New StreamReader(favoriteXmlFile, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
                xmlFvDoc.Load(strXml)
            End Using
            xmlFvRoot = xmlFvDoc.DocumentElement
        Catch ex As Exception
            MsgBox("お気に入りXMLファィルが壊れているようです。" + vbCrLf + vbCrLf + ex.ToString, MsgBoxStyle.Exclamation, "徒然Diary.NX")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Before saving, the file's attributes are reset to Normal and then Archive, so a read-only
    ''' flag does not block the write. If saving throws, the backup from Load is copied over the
    ''' file, and a failed copy is ignored. The in-memory document and the tree keep the change.
    ''' </summary>
    Private Sub favoriteXmlSaveSub()
        'XMLファイルの書き込み
        Try
            If IO.File.Exists(favoriteXmlFile) Then
                System.IO.File.SetAttributes(favoriteXmlFile, IO.FileAttributes.Normal)
                System.IO.File.SetAttributes(favoriteXmlFile, IO.FileAttributes.Archive)
            End If
            xmlFvDoc.Save(favoriteXmlFile)
        Catch ex As Exception
            MsgBox("お気に入りXMlファイルの更新が異常終了しました。" + vbCrLf + "OKボタンを押すと更新前のお気に入りファイルに戻ります。" + vbCrLf + vbCrLf +
                       ex.ToString, CType(MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground, MsgBoxStyle), "徒然Diary.NX")
            Try
                IO.File.Copy(favoriteXmlBackupFile, favoriteXmlFile, True)
            Catch ex2 As Exception
            End Try
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from scratch: one Root node, then TreeExtendSub adds the XML contents
    ''' beneath it.
    ''' </summary>
    Private Sub TreeViewInitDispSub()
        '起動時のツリービュー拡張
        TreeView1.ImageList = ImageList1
        TreeView1.Nodes.Clear()
        Dim trNode As New TreeNode
        trNode.ImageIndex = FolderIcon_Close
        trNode.SelectedImageIndex = FolderIcon_Close
        trNode.Text = "お気に入り"
        trNode.Tag = "Root"
        TreeView1.Nodes.Add(trNode)
        TreeExtendSub(xmlFvRoot, trNode)
    End Sub

    ''' <summary>
    ''' Title elements become Folder nodes named by their ID and are filled recursively; Date
    ''' elements become Date nodes showing their inner text. Elements with other names are skipped.
    ''' </summary>
    Private Sub TreeExtendSub(xmlNode As XmlElement, trNode As TreeNode)
        Dim nd As TreeNode = trNode
        For Each xEl As XmlElement In xmlNode.ChildNodes
            If xEl.Name = "Title" Then
                Dim trNode2 As New TreeNode
                trNode2.ImageIndex = FolderIcon_Close
                trNode2.SelectedImageIndex = FolderIcon_Close
                trNode2.Text = xEl.Attributes("ID").Value
                trNode2.Tag = "Folder"
                nd.Nodes.Add(trNode2)
                If xEl.HasChildNodes Then TreeExtendSub(xEl, trNode2)
            ElseIf xEl.Name = "Date" Then
                Dim trNode2 As New TreeNode
                trNode2.ImageIndex = MemoIcon_Normal
                trNode2.SelectedImageIndex = MemoIcon_Normal
                trNode2.Text = xEl.InnerText
                trNode2.Tag = "Date"
                nd.Nodes.Add(trNode2)
                '--- お気に入りにIDがぶら下がっていないなら付加する（古いバージョンとの組合わせ用）
                If xEl.Attributes("ID") Is Nothing Then
                    ' The ID is derived exactly as in AddEngineSub and reaches the file with the
                    ' next save.
                    Dim xAtt As XmlAttribute = xmlFvDoc.CreateAttribute("ID")
                    xAtt.Value = xEl.InnerText.Substring(0, 12).Replace("/", "").Replace("-", "")
                    xEl.Attributes.Append(xAtt)
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Searches down the tree for SelectNodePath, skipping the inside of Date nodes; the matching
    ''' node is selected, and a matching folder is also expanded.
    ''' </summary>
    Private Sub NodeSelectSub(rNode As TreeNode)
        For Each nd As TreeNode In rNode.Nodes
            If nd.FullPath = SelectNodePath Then
                If nd.Tag = "Folder" Then
                    nd.Expand()
                    TreeView1.SelectedNode = nd
                    Exit Sub
                Else
                    TreeView1.SelectedNode = nd
                    Exit Sub
                End If
            Else
                If nd.Tag <> "Date" Then NodeSelectSub(nd)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Climbs parents until it reaches the node whose parent is at level 0 (a child of Root) and
    ''' stores it in xNode; for Root itself xNode is left as it was.
    ''' </summary>
    Private Sub GetLevel1ParentNode(TarNode As TreeNode)
        If TarNode.Parent Is Nothing Then Exit Sub
        If TarNode.Parent.Level = 0 Then
            xNode = TarNode
            Exit Sub
        Else
            GetLevel1ParentNode(TarNode.Parent)
        End If
    End Sub

    ''' <summary>
    ''' Collapses every open top-level folder except xNode, together with its descendants because of
    ''' Collapse(False).
    ''' </summary>
    Private Sub AllNodeCollapseSub()
        For Each nd As TreeNode In TreeView1.Nodes(0).Nodes
            If nd.Tag = "Folder" Then
                If nd.IsExpanded Then
                    If nd IsNot xNode Then nd.Collapse(False)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Collapses the open sibling folders of tNode at its own level; Root has no siblings and is
    ''' skipped.
    ''' </summary>
    Private Sub BrotherNodeCollapseSub(ByRef tNode As TreeNode)
        If tNode.Tag <> "Root" Then
            For Each nd As TreeNode In tNode.Parent.Nodes
                If nd.Tag = "Folder" Then
                    If nd IsNot tNode AndAlso nd.IsExpanded Then
                        nd.Collapse()
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns True, after a warning, when a child of nd already has the FullPath pathName. The
    ''' comparison is on the full path, so a Date node whose text equals the name also counts.
    ''' </summary>
    Private Function FolderNameCheckSub(fName As String, pathName As String, nd As TreeNode) As Boolean

        For Each ndT As TreeNode In nd.Nodes
            If ndT.FullPath = pathName Then
                MsgBox("このフォルダには同名のフォルダが存在します。再入力して下さい",
                       CType(MsgBoxStyle.MsgBoxSetForeground + MsgBoxStyle.Critical, MsgBoxStyle), "徒然Diary.NX")
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub FavDiaryDispSub()
        PhotoPanel.Visible = True
        Panel4.Visible = True
        RichTextBox2.Visible = True

        TsLabel1.Text = ""
        ' Page 0 has a topics box above the text, so RichTextBox1 starts 8 pixels below GroupBox1;
        ' other pages start at 8. In both cases the box then fills Panel6 down to an 8-pixel
        ' margin.
        If FavPage = 0 Then
            GroupBox1.Visible = True
            RichTextBox1.Top = GroupBox1.Bottom + 8
        Else
            GroupBox1.Visible = False
            RichTextBox1.Top = 8
        End If
        RichTextBox1.Height = Panel6.Height - RichTextBox1.Top - 8

        ' The labels are placed left to right after their text is set: Label2 after Label1, Label8
        ' after Label2.
        TitleEditSub(FavDate, Label1, Label2, Label6, Label10, PictureBox1)
        Label2.Left = Label1.Right
        Label8.Left = Label2.Right

        TopicsAndHonbunEditSub(FavDate, FavPage, Panel6, GroupBox1, RichTextBox2, RichTextBox1, FavZoomHi, TsLabel1)

        If FavPage = 0 Then
            Label8.Text = "トピックス/本文"
        Else
            ' The page label uses curTabName when it is non-empty and falls back to tabName.
            Dim page As Integer = CInt(pageOrder(FavPage)) - 2
            Label8.Text = IIf(curTabName(page) = "", tabName(page), curTabName(page))
        End If

        BottomEditFunction(FavDate, VideoBox, PhotoPanel, LinkLabel1, LinkIcon1, PictureBox2, ToolTip1, Me)

        ' Moves the caret to the start and scrolls there, so each entry opens at its top.
        RichTextBox1.Select(0, 0)
        RichTextBox1.ScrollToCaret()

    End Sub

    Private Sub PictureBox2_MouseHover(sender As Object, e As EventArgs)
        If LoadSw Then

            ' A thumbnail partly scrolled out on either side only takes focus and shows no popup.
            If CType(sender, PictureBox).Location.X < 0 Then
                CType(sender, PictureBox).Select()
                Exit Sub
            End If

            If CType(sender, PictureBox).Right > PhotoPanel.Width Then
                CType(sender, PictureBox).Select()
                Exit Sub
            End If
            ' Only one popup at a time. The original image is kept in tempImage and a half-opacity
            ' copy is shown until MouseLeave.
            If Panel3.Visible = False Then
                PopupHoverSub(sender, FavDate, Panel3, PictureBox3, Label3, Label4, Label5)

                Dim strPoint As Integer = Cursor.Position.X - Left
                ' Left is the cursor's X relative to the form, moved left when the popup would
                ' pass Width - ScrollWidth. Example: Width 800, popup 300, offset 600: 900 > 780,
                ' so Left = 800 - 300 - 20 = 480.
                Panel3.Left = CInt(IIf(strPoint + Panel3.Width > Width - ScrollWidth, Width - Panel3.Width - ScrollWidth, strPoint))
                ' Top places the popup above the cursor.
                Panel3.Top = Cursor.Position.Y - Top - Panel3.Height - 52

                Panel3.BringToFront()
                Panel3.Visible = True
                tempImage = CType(sender, PictureBox).Image
                Dim imgOpacity As New SetImageOpacity
                CType(sender, PictureBox).Image = imgOpacity.SetImageOpacity(CType(sender, PictureBox).Image, 0.5F)
                imgOpacity.Dispose()
            End If
        End If
    End Sub

    Private Sub PictureBox2_MouseLeave(sender As Object, e As EventArgs)
        ' The faded copy is disposed after the original is restored; without a saved original,
        ' only the popup is hidden.
        If tempImage IsNot Nothing Then
            Dim hoverImage As Image = CType(sender, PictureBox).Image
            CType(sender, PictureBox).Image = tempImage
            tempImage = Nothing
            If hoverImage IsNot Nothing Then hoverImage.Dispose()
        End If
        Panel3.Visible = False
        ' Panel4 is repainted so the area the popup covered is redrawn with its grid.
        Panel4.Invalidate()
    End Sub

    Public Sub panel3_Paint(sender As Object, e As PaintEventArgs) Handles Panel3.Paint
        ' Draws only while visible: a gradient first, then the popup's photo contents.
        If Panel3.Visible = True Then

            Call New Gradation().ControlGradation(Panel3, e.Graphics, BaseMiddleColor, Color.White, SystemColors.Control, 3)

            PhotoPanelPaintSub(Panel3, ScrollWidth, e)
        End If

    End Sub

    Private Sub PictureBox2_MouseClick(sender As Object, e As MouseEventArgs)
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' The photo index is the last three characters of the box's name, so a name ending 007
            ' gives 7; only left clicks enlarge.
            Dim idx As Short = CShort(Strings.Right(CType(sender, PictureBox).Name, 3))
            Dim photoTGT As New PhotoEnlarge
            photoTGT.PhotoEnlarge(FavDate, idx)
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' The last character of the sender's name picks the label, so LinkLabel1_2 gives index 2;
        ' that label's Tag is passed on together with FavPage.
        Dim W3 As String = CType(LinkLabel1(CInt(Strings.Right(sender.name, 1))), LinkLabel).Tag
        Dim linkFile As New clsFileLinkClick
        linkFile.FileLinkClick(W3, FavPage, Me)
        ' Focus goes back to the tree afterwards.
        TreeView1.Focus()
    End Sub

    Private Sub RichTextBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles RichTextBox1.MouseDown
        If e.Button = MouseButtons.Right Then
            ' Shown at the cursor's screen position.
            ContextMenuStrip3.Show(New Point(Cursor.Position.X, Cursor.Position.Y))
        End If
    End Sub

    Private Sub ContextMenuStrip3_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip3.Opening
        ' ===== ダークモード対応 =====
        Dim dark As New LorraRia.DarkMode
        dark.DarkMode_ContextMenuStrip_Sub(DarkMode, ContextMenuStrip3, BaseMiddleColor2)

        csCopy.Enabled = True
    End Sub

    Private Sub ContextMenuStrip3_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuStrip3.ItemClicked
        Select Case e.ClickedItem.Name
            Case "csCopy"
                ' With no selection the whole text is copied and the selection cleared again;
                ' otherwise only the selection is copied.
                If RichTextBox1.SelectionLength = 0 Then
                    RichTextBox1.SelectAll()
                    RichTextBox1.Copy()
                    RichTextBox1.SelectionLength = 0
                Else
                    RichTextBox1.Copy()
                End If
                ' ClipBoardのテキストを解除
                Dim richText As New RichTextBox
                ' The clipboard then goes through a scratch RichTextBox: pasted in, given the
                ' dark-mode text treatment, reselected and copied back, so the clipboard holds the
                ' processed copy. The scratch box is disposed at the end.
                richText.Paste()
                Call New LorraRia.DarkMode().DarkMode_RichTextBox_Sub_2(DarkMode, richText)

                '全選択
                richText.SelectAll()
                richText.Copy()

                richText.Dispose()

            Case Else
        End Select

    End Sub

    Private Sub RichTextBox1_VScroll(sender As Object, e As EventArgs) Handles RichTextBox1.VScroll
        ' Keeps the grid lines drawn by Panel4_Paint in step with the scrolled text.
        If LoadSw Then Panel4.Invalidate()
    End Sub

    Private Sub RichtextBox1_LinkClicked(sender As Object, e As LinkClickedEventArgs) Handles RichTextBox1.LinkClicked
        Call New HtmlLinkClicked().HtmlLinkClicked(e.LinkText)
    End Sub

    Private Sub VideoBox_MouseMove(sender As Object, e As MouseEventArgs) Handles VideoBox.MouseMove
        ' The video menu is rebuilt for the current entry on each mouse move over VideoBox.
        ContextMenuStrip2CreateAndDispSub(ContextMenuStrip2, FavDate)
    End Sub

    Private Sub ContextMenuStrip2_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ContextMenuStrip2.ItemClicked
        ' An item's Tag holds the file to start, and items with an empty Tag do nothing; a failed
        ' start closes the menu and reports the Tag.
        If e.ClickedItem.Tag <> "" Then
            Try
                Process.Start(e.ClickedItem.Tag)
                TreeView1.Focus()
            Catch ex As Exception
                ContextMenuStrip2.Close()
                MsgBox("動画ファイルが異常なため、再生することができません" + vbCrLf + vbCrLf + CStr(e.ClickedItem.Tag),
           CType(MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground, MsgBoxStyle), "徒然Diary.NX")
            End Try
        End If
    End Sub

    Private Sub FrmFavorite_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Left and Right step to the previous or next entry like the toolbar buttons, and Up and
        ' Down scroll RichTextBox1 by ScrollWidth pixels. The key press is suppressed for every
        ' key except Escape.
        Select Case CInt(e.KeyCode)

            Case Keys.Escape
                Close()

            Case Keys.Left
                If FavDate <> Nothing Then
                    Dim nd As TreeNode = GetPrevNode(TreeView1.SelectedNode, "")
                    If nd IsNot Nothing Then TreeView1.SelectedNode = nd
                End If
                e.SuppressKeyPress = True

            Case Keys.Right
                If FavDate <> Nothing Then
                    Dim nd As TreeNode = GetNextNode(TreeView1.SelectedNode, "")
                    If nd IsNot Nothing Then TreeView1.SelectedNode = nd
                End If
                e.SuppressKeyPress = True

            Case Keys.Up
                If FavDate <> Nothing Then
                    SendMessage(RichTextBox1.Handle, &H4DD, 0, ScrollPos)     '---&H4DDはスクロールバーの位置を読み取るメッセージ
                    ' Scrolls up 20 pixels, stopping at 0: Y = 15 becomes 0 and Y = 50 becomes 30.
                    ScrollPos.Y = CInt(IIf(ScrollPos.Y < ScrollWidth, 0, ScrollPos.Y - ScrollWidth))
                    SendMessage(RichTextBox1.Handle, &H4DE, 0, ScrollPos)   '---&H4DEはスクロールバーの位置を変更するメッセージ
                End If
                e.SuppressKeyPress = True

            Case Keys.Down
                If FavDate <> Nothing Then
                    SendMessage(RichTextBox1.Handle, &H4DD, 0, ScrollPos)

                    ' TextHeight is where the text ends plus a line allowance scaled by zoom; at
                    ' FavZoomHi 10 it adds 28 * 1.0. Scrolling happens only when this reaches the
                    ' box height: by the overflow when that is under 20, otherwise by 20. For
                    ' example, TextHeight 510 in a 500-pixel box adds 10.
                    Dim TextHeight As Integer = CInt(RichTextBox1.GetPositionFromCharIndex(RichTextBox1.Text.Length).Y + 28 * (FavZoomHi * 0.1))
                    If TextHeight >= RichTextBox1.Height Then
                        If TextHeight - RichTextBox1.Height < ScrollWidth Then
                            ScrollPos.Y = ScrollPos.Y + (TextHeight - RichTextBox1.Height)
                        Else
                            ScrollPos.Y = ScrollPos.Y + ScrollWidth
                        End If
                    End If
                    SendMessage(RichTextBox1.Handle, &H4DE, 0, ScrollPos)
                End If
                e.SuppressKeyPress = True

            Case Else
                e.SuppressKeyPress = True

        End Select
    End Sub

    ''' <summary>
    ''' Finds the previous Date node in sorted tree order. Fn tells what to do with a folder:
    ''' "lastnode" enters it at its last child, "prevnode" moves to its previous sibling, and an
    ''' empty folder is passed over. Reaching Root, whose Tag matches no case, or any exception ends
    ''' the walk with Nothing. Example: in folder A holding d1, folder B (containing d2) and d3, the
    ''' previous of d3 is d2 and the previous of d2 is d1.
    ''' </summary>
    Private Function GetPrevNode(ByRef nd As TreeNode, Fn As String) As TreeNode
        Dim nodPrev As TreeNode = Nothing
        Try
            Select Case nd.Tag
                Case "Date"
                    If nd.PrevNode IsNot Nothing Then
                        Select Case nd.PrevNode.Tag
                            Case "Date"
                                nodPrev = nd.PrevNode
                            Case "Folder"
                                nodPrev = GetPrevNode(nd.PrevNode, "lastnode")
                        End Select
                    Else
                        ' No earlier sibling: continue from the parent folder's previous sibling.
                        nodPrev = GetPrevNode(nd.Parent, "prevnode")
                    End If
                Case "Folder"
                    Dim nodParent As TreeNode = Nothing

                    Select Case Fn
                        Case "lastnode"
                            nodParent = nd.LastNode

                        Case "prevnode"
                            nodParent = nd.PrevNode

                    End Select
                    If nodParent IsNot Nothing Then
                        Select Case nodParent.Tag
                            Case "Date"
                                nodPrev = nodParent
                            Case "Folder"
                                nodPrev = GetPrevNode(nodParent, "lastnode")
                        End Select
                    Else
                        ' An empty folder on descent is passed over via its previous sibling; a
                        ' folder with no previous sibling sends the walk one level up.
                        Select Case Fn
                            Case "lastnode"
                                nodPrev = GetPrevNode(nd, "prevnode")
                            Case "prevnode"
                                nodPrev = GetPrevNode(nd.Parent, "prevnode")
                        End Select
                    End If
            End Select
        Catch
            nodPrev = Nothing
        End Try
        Return nodPrev
    End Function

    ''' <summary>
    ''' Mirror of GetPrevNode going forward: "firstnode" enters a folder at its first child and
    ''' "nextnode" takes its next sibling; Root or an exception ends the walk with Nothing. Example:
    ''' in folder A holding d1, folder B (containing d2) and d3, the next of d1 is d2 and the next
    ''' of d2 is d3.
    ''' </summary>
    Private Function GetNextNode(ByRef nd As TreeNode, Fn As String) As TreeNode
        Dim nodNext As TreeNode = Nothing
        Try
            Select Case nd.Tag
                Case "Date"
                    If nd.NextNode IsNot Nothing Then
                        Select Case nd.NextNode.Tag
                            Case "Date"
                                nodNext = nd.NextNode
                            Case "Folder"
                                nodNext = GetNextNode(nd.NextNode, "firstnode")
                        End Select
                    Else
                        ' No later sibling: continue from the parent folder's next sibling.
                        nodNext = GetNextNode(nd.Parent, "nextnode")
                    End If
                Case "Folder"
                    Dim nodParent As TreeNode = Nothing
                    Select Case Fn
                        Case "firstnode"
                            nodParent = nd.FirstNode
                        Case "nextnode"
                            nodParent = nd.NextNode
                    End Select
                    If nodParent IsNot Nothing Then
                        Select Case nodParent.Tag
                            Case "Date"
                                nodNext = nodParent
                            Case "Folder"
                                nodNext = GetNextNode(nodParent, "firstnode")
                        End Select
                    Else
                        ' An empty folder on descent is passed over via its next sibling; a folder
                        ' with no next sibling sends the walk one level up.
                        Select Case Fn
                            Case "firstnode"
                                nodNext = GetNextNode(nd, "nextnode")
                            Case "nextnode"
                                nodNext = GetNextNode(nd.Parent, "nextnode")
                        End Select
                    End If
            End Select
        Catch
            nodNext = Nothing
        End Try
        Return nodNext
    End Function

    Private Sub ToolStrip1Button_MouseEnter(sender As Object, e As EventArgs) Handles TsExit.MouseEnter, TsNext.MouseEnter, TsBack.MouseEnter _
            , TsTool.MouseEnter, TsHelp.MouseEnter
        ' While the pointer is over a toolbar button, the strip's own item tooltips are switched
        ' off and the button's tooltip text is shown as a balloon on ToolTip1 for up to 5 seconds
        ' instead. ToolStrip1_MouseMove switches back once the pointer is not over a
        ' ToolStripButton.
        ToolStrip1.ShowItemToolTips = False
        ToolTip1.IsBalloon = True
        ToolTip1.AutoPopDelay = 5000
        ToolTip1.SetToolTip(ToolStrip1, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip1_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip1.MouseMove
        If Not TypeOf ToolStrip1.GetItemAt(e.Location) Is ToolStripButton Then
            ToolStrip1.ShowItemToolTips = True
            ToolTip1.SetToolTip(ToolStrip1, "")
        End If
    End Sub

    Private Sub ToolStrip2Button_MouseEnter(sender As Object, e As EventArgs) Handles TsFavoriteAdd.MouseEnter, TsFolderAdd.MouseEnter
        ' Same balloon arrangement for the two add buttons on ToolStrip2; ToolStrip2_MouseMove
        ' restores the item tooltips once the pointer is over neither button.
        ToolStrip2.ShowItemToolTips = False
        ToolTip2.IsBalloon = True
        ToolTip2.AutoPopDelay = 5000
        ToolTip2.SetToolTip(ToolStrip2, sender.tooltiptext)
    End Sub

    Private Sub ToolStrip2_MouseMove(sender As Object, e As MouseEventArgs) Handles ToolStrip2.MouseMove
        If ToolStrip2.GetItemAt(e.Location) IsNot TsFavoriteAdd AndAlso ToolStrip2.GetItemAt(e.Location) IsNot TsFolderAdd Then
            ToolStrip2.ShowItemToolTips = True
            ToolTip2.SetToolTip(ToolStrip2, "")
        End If
    End Sub

    Private Sub ToolTip1_2_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup, ToolTip2.Popup
        ' Both tooltips are drawn at a fixed 500 x 50 pixel size, whatever their text.
        e.ToolTipSize = New Size(500, 50)
    End Sub

End Class
End Namespace
