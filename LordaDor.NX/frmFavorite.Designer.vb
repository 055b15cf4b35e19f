Namespace LordaDor.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFavorite
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFavorite))
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.LinkIcon1_0 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1_0 = New System.Windows.Forms.LinkLabel()
        Me.LinkIcon1_1 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1_2 = New System.Windows.Forms.LinkLabel()
        Me.LinkIcon1_2 = New System.Windows.Forms.PictureBox()
        Me.LinkLabel1_1 = New System.Windows.Forms.LinkLabel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.csFavoriteAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.csSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.csFolderAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.csHenko = New System.Windows.Forms.ToolStripMenuItem()
        Me.csComment = New System.Windows.Forms.ToolStripMenuItem()
        Me.csSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.csDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.csSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.csFolderOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.csFolderClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.csCancel2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LinkPanel = New System.Windows.Forms.Panel()
        Me.VideoBox = New System.Windows.Forms.PictureBox()
        Me.PhotoPanel = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RichTextBox2 = New System.Windows.Forms.RichTextBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.TsFavoriteAdd = New System.Windows.Forms.ToolStripButton()
        Me.TsFolderAdd = New System.Windows.Forms.ToolStripButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.csCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.csCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TsExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsNext = New System.Windows.Forms.ToolStripButton()
        Me.TsBack = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsTool = New System.Windows.Forms.ToolStripButton()
        Me.TsHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.TsLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.LinkIcon1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinkIcon1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LinkIcon1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.LinkPanel.SuspendLayout()
        CType(Me.VideoBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.AllowDrop = True
        Me.TreeView1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeView1.HideSelection = False
        Me.TreeView1.HotTracking = True
        Me.TreeView1.Location = New System.Drawing.Point(0, 25)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.Size = New System.Drawing.Size(250, 553)
        Me.TreeView1.TabIndex = 85
        Me.TreeView1.TabStop = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 3000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(34, 634)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(202, 19)
        Me.CheckBox1.TabIndex = 89
        Me.CheckBox1.Text = "ツリーの開閉を自動でコントロールする"
        Me.ToolTip1.SetToolTip(Me.CheckBox1, "チェックすると不要なノードを自動的にクローズする")
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'LinkIcon1_0
        '
        Me.LinkIcon1_0.Location = New System.Drawing.Point(7, 4)
        Me.LinkIcon1_0.Name = "LinkIcon1_0"
        Me.LinkIcon1_0.Size = New System.Drawing.Size(17, 18)
        Me.LinkIcon1_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LinkIcon1_0.TabIndex = 173
        Me.LinkIcon1_0.TabStop = False
        '
        'LinkLabel1_0
        '
        Me.LinkLabel1_0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1_0.AutoEllipsis = True
        Me.LinkLabel1_0.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1_0.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel1_0.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1_0.Location = New System.Drawing.Point(34, 6)
        Me.LinkLabel1_0.Name = "LinkLabel1_0"
        Me.LinkLabel1_0.Size = New System.Drawing.Size(150, 16)
        Me.LinkLabel1_0.TabIndex = 163
        Me.LinkLabel1_0.TabStop = True
        Me.LinkLabel1_0.Text = "LinkLabel1"
        Me.LinkLabel1_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkIcon1_1
        '
        Me.LinkIcon1_1.Location = New System.Drawing.Point(7, 23)
        Me.LinkIcon1_1.Name = "LinkIcon1_1"
        Me.LinkIcon1_1.Size = New System.Drawing.Size(17, 18)
        Me.LinkIcon1_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LinkIcon1_1.TabIndex = 174
        Me.LinkIcon1_1.TabStop = False
        '
        'LinkLabel1_2
        '
        Me.LinkLabel1_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1_2.AutoEllipsis = True
        Me.LinkLabel1_2.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1_2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel1_2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1_2.Location = New System.Drawing.Point(34, 44)
        Me.LinkLabel1_2.Name = "LinkLabel1_2"
        Me.LinkLabel1_2.Size = New System.Drawing.Size(150, 16)
        Me.LinkLabel1_2.TabIndex = 151
        Me.LinkLabel1_2.TabStop = True
        Me.LinkLabel1_2.Text = "LinkLabel1"
        Me.LinkLabel1_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkIcon1_2
        '
        Me.LinkIcon1_2.Location = New System.Drawing.Point(7, 43)
        Me.LinkIcon1_2.Name = "LinkIcon1_2"
        Me.LinkIcon1_2.Size = New System.Drawing.Size(17, 18)
        Me.LinkIcon1_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.LinkIcon1_2.TabIndex = 175
        Me.LinkIcon1_2.TabStop = False
        '
        'LinkLabel1_1
        '
        Me.LinkLabel1_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1_1.AutoEllipsis = True
        Me.LinkLabel1_1.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1_1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel1_1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1_1.Location = New System.Drawing.Point(34, 25)
        Me.LinkLabel1_1.Name = "LinkLabel1_1"
        Me.LinkLabel1_1.Size = New System.Drawing.Size(150, 16)
        Me.LinkLabel1_1.TabIndex = 150
        Me.LinkLabel1_1.TabStop = True
        Me.LinkLabel1_1.Text = "LinkLabel1"
        Me.LinkLabel1_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.csFavoriteAdd, Me.csSeparator1, Me.csFolderAdd, Me.csHenko, Me.csComment, Me.csSeparator2, Me.csDelete, Me.csSeparator3, Me.csFolderOpen, Me.csFolderClose, Me.ToolStripSeparator4, Me.csCancel2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(214, 220)
        '
        'csFavoriteAdd
        '
        Me.csFavoriteAdd.BackColor = System.Drawing.SystemColors.Control
        Me.csFavoriteAdd.Font = New System.Drawing.Font("Meiryo UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.csFavoriteAdd.Image = CType(resources.GetObject("csFavoriteAdd.Image"), System.Drawing.Image)
        Me.csFavoriteAdd.Name = "csFavoriteAdd"
        Me.csFavoriteAdd.Size = New System.Drawing.Size(213, 24)
        Me.csFavoriteAdd.Text = "お気に入りに登録する"
        '
        'csSeparator1
        '
        Me.csSeparator1.Name = "csSeparator1"
        Me.csSeparator1.Size = New System.Drawing.Size(210, 6)
        '
        'csFolderAdd
        '
        Me.csFolderAdd.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.csFolderAdd.Image = CType(resources.GetObject("csFolderAdd.Image"), System.Drawing.Image)
        Me.csFolderAdd.Name = "csFolderAdd"
        Me.csFolderAdd.Size = New System.Drawing.Size(213, 24)
        Me.csFolderAdd.Text = "新規フォルダを作成する"
        '
        'csHenko
        '
        Me.csHenko.Name = "csHenko"
        Me.csHenko.Size = New System.Drawing.Size(213, 24)
        Me.csHenko.Text = "フォルダの名前を変更する"
        '
        'csComment
        '
        Me.csComment.Name = "csComment"
        Me.csComment.Size = New System.Drawing.Size(213, 24)
        Me.csComment.Text = "タイトルを変更する"
        '
        'csSeparator2
        '
        Me.csSeparator2.Name = "csSeparator2"
        Me.csSeparator2.Size = New System.Drawing.Size(210, 6)
        '
        'csDelete
        '
        Me.csDelete.Image = CType(resources.GetObject("csDelete.Image"), System.Drawing.Image)
        Me.csDelete.Name = "csDelete"
        Me.csDelete.Size = New System.Drawing.Size(213, 24)
        Me.csDelete.Text = "削除する"
        '
        'csSeparator3
        '
        Me.csSeparator3.Name = "csSeparator3"
        Me.csSeparator3.Size = New System.Drawing.Size(210, 6)
        '
        'csFolderOpen
        '
        Me.csFolderOpen.Image = CType(resources.GetObject("csFolderOpen.Image"), System.Drawing.Image)
        Me.csFolderOpen.Name = "csFolderOpen"
        Me.csFolderOpen.Size = New System.Drawing.Size(213, 24)
        Me.csFolderOpen.Text = "以下の全てのフォルダを開く"
        '
        'csFolderClose
        '
        Me.csFolderClose.Image = CType(resources.GetObject("csFolderClose.Image"), System.Drawing.Image)
        Me.csFolderClose.Name = "csFolderClose"
        Me.csFolderClose.Size = New System.Drawing.Size(213, 24)
        Me.csFolderClose.Text = "以下の全てのフォルダを閉じる"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(210, 6)
        '
        'csCancel2
        '
        Me.csCancel2.Name = "csCancel2"
        Me.csCancel2.Size = New System.Drawing.Size(213, 24)
        Me.csCancel2.Text = "キャンセル"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Location = New System.Drawing.Point(0, 43)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(899, 578)
        Me.Panel1.TabIndex = 166
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.LinkPanel)
        Me.Panel2.Controls.Add(Me.VideoBox)
        Me.Panel2.Controls.Add(Me.PhotoPanel)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(253, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(646, 578)
        Me.Panel2.TabIndex = 88
        '
        'LinkPanel
        '
        Me.LinkPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkPanel.Controls.Add(Me.LinkIcon1_0)
        Me.LinkPanel.Controls.Add(Me.LinkLabel1_0)
        Me.LinkPanel.Controls.Add(Me.LinkLabel1_1)
        Me.LinkPanel.Controls.Add(Me.LinkIcon1_1)
        Me.LinkPanel.Controls.Add(Me.LinkIcon1_2)
        Me.LinkPanel.Controls.Add(Me.LinkLabel1_2)
        Me.LinkPanel.Location = New System.Drawing.Point(395, 511)
        Me.LinkPanel.Name = "LinkPanel"
        Me.LinkPanel.Size = New System.Drawing.Size(192, 66)
        Me.LinkPanel.TabIndex = 187
        '
        'VideoBox
        '
        Me.VideoBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VideoBox.BackColor = System.Drawing.Color.Transparent
        Me.VideoBox.Cursor = System.Windows.Forms.Cursors.Hand
        Me.VideoBox.Image = CType(resources.GetObject("VideoBox.Image"), System.Drawing.Image)
        Me.VideoBox.Location = New System.Drawing.Point(593, 513)
        Me.VideoBox.Name = "VideoBox"
        Me.VideoBox.Size = New System.Drawing.Size(40, 40)
        Me.VideoBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.VideoBox.TabIndex = 182
        Me.VideoBox.TabStop = False
        '
        'PhotoPanel
        '
        Me.PhotoPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PhotoPanel.AutoScroll = True
        Me.PhotoPanel.AutoScrollMargin = New System.Drawing.Size(20, 0)
        Me.PhotoPanel.BackColor = System.Drawing.Color.Transparent
        Me.PhotoPanel.Location = New System.Drawing.Point(1, 511)
        Me.PhotoPanel.Name = "PhotoPanel"
        Me.PhotoPanel.Size = New System.Drawing.Size(388, 66)
        Me.PhotoPanel.TabIndex = 184
        '
        'Panel6
        '
        Me.Panel6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel6.BackColor = System.Drawing.Color.Transparent
        Me.Panel6.Controls.Add(Me.Panel3)
        Me.Panel6.Controls.Add(Me.GroupBox1)
        Me.Panel6.Controls.Add(Me.RichTextBox1)
        Me.Panel6.Location = New System.Drawing.Point(0, 42)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(646, 463)
        Me.Panel6.TabIndex = 186
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.PictureBox3)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel3.Location = New System.Drawing.Point(122, 63)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(427, 387)
        Me.Panel3.TabIndex = 161
        '
        'Label5
        '
        Me.Label5.AutoEllipsis = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label5.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 343)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.Label5.Size = New System.Drawing.Size(427, 44)
        Me.Label5.TabIndex = 112
        Me.Label5.Text = "Label5"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox3.Location = New System.Drawing.Point(22, 21)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(387, 44)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 111
        Me.PictureBox3.TabStop = False
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoEllipsis = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(19, 215)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Label4.Size = New System.Drawing.Size(387, 18)
        Me.Label4.TabIndex = 109
        Me.Label4.Text = "Label4"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(427, 18)
        Me.Label3.TabIndex = 108
        Me.Label3.Text = "Label3"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.RichTextBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(614, 42)
        Me.GroupBox1.TabIndex = 168
        Me.GroupBox1.TabStop = False
        '
        'RichTextBox2
        '
        Me.RichTextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox2.BackColor = System.Drawing.Color.White
        Me.RichTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox2.Location = New System.Drawing.Point(15, 14)
        Me.RichTextBox2.Multiline = False
        Me.RichTextBox2.Name = "RichTextBox2"
        Me.RichTextBox2.ReadOnly = True
        Me.RichTextBox2.Size = New System.Drawing.Size(579, 20)
        Me.RichTextBox2.TabIndex = 0
        Me.RichTextBox2.Text = ""
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BackColor = System.Drawing.Color.White
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RichTextBox1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RichTextBox1.Location = New System.Drawing.Point(15, 52)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(614, 403)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(646, 40)
        Me.Panel4.TabIndex = 183
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(207, 10)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 17)
        Me.Label8.TabIndex = 120
        Me.Label8.Text = "Label8"
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.PictureBox1.Location = New System.Drawing.Point(404, 6)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(28, 28)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 117
        Me.PictureBox1.TabStop = False
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(440, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 14)
        Me.Label10.TabIndex = 119
        Me.Label10.Text = "Label10"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(440, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 14)
        Me.Label6.TabIndex = 118
        Me.Label6.Text = "Label6"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Meiryo UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(125, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 20)
        Me.Label2.TabIndex = 116
        Me.Label2.Text = "Label2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Meiryo UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(48, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 20)
        Me.Label1.TabIndex = 115
        Me.Label1.Text = "Label1"
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.Color.LawnGreen
        Me.Splitter1.Location = New System.Drawing.Point(250, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 578)
        Me.Splitter1.TabIndex = 90
        Me.Splitter1.TabStop = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.TreeView1)
        Me.Panel5.Controls.Add(Me.ToolStrip2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(250, 578)
        Me.Panel5.TabIndex = 89
        '
        'ToolStrip2
        '
        Me.ToolStrip2.CanOverflow = False
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsFavoriteAdd, Me.TsFolderAdd})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Padding = New System.Windows.Forms.Padding(20, 0, 1, 0)
        Me.ToolStrip2.Size = New System.Drawing.Size(250, 25)
        Me.ToolStrip2.TabIndex = 86
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'TsFavoriteAdd
        '
        Me.TsFavoriteAdd.Image = CType(resources.GetObject("TsFavoriteAdd.Image"), System.Drawing.Image)
        Me.TsFavoriteAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsFavoriteAdd.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.TsFavoriteAdd.Name = "TsFavoriteAdd"
        Me.TsFavoriteAdd.Size = New System.Drawing.Size(51, 22)
        Me.TsFavoriteAdd.Text = "登録"
        '
        'TsFolderAdd
        '
        Me.TsFolderAdd.Image = CType(resources.GetObject("TsFolderAdd.Image"), System.Drawing.Image)
        Me.TsFolderAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsFolderAdd.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.TsFolderAdd.Name = "TsFolderAdd"
        Me.TsFolderAdd.Size = New System.Drawing.Size(86, 22)
        Me.TsFolderAdd.Text = "フォルダ作成"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Goldenrod
        Me.Label13.Location = New System.Drawing.Point(16, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(26, 24)
        Me.Label13.TabIndex = 165
        Me.Label13.Text = "★"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(61, 4)
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.csCopy, Me.ToolStripSeparator6, Me.csCancel})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(225, 54)
        '
        'csCopy
        '
        Me.csCopy.Image = CType(resources.GetObject("csCopy.Image"), System.Drawing.Image)
        Me.csCopy.Name = "csCopy"
        Me.csCopy.Size = New System.Drawing.Size(224, 22)
        Me.csCopy.Text = "コピー（未選択の場合は全て）"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(221, 6)
        '
        'csCancel
        '
        Me.csCancel.Name = "csCancel"
        Me.csCancel.Size = New System.Drawing.Size(224, 22)
        Me.csCancel.Text = "キャンセル"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.Label7)
        Me.Panel8.Controls.Add(Me.Label13)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(898, 42)
        Me.Panel8.TabIndex = 177
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(37, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(393, 17)
        Me.Label7.TabIndex = 166
        Me.Label7.Text = "登録操作はツールバー上のボタン、またはフォルダ上の右クリックから始めます"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsExit, Me.ToolStripSeparator8, Me.TsNext, Me.TsBack, Me.ToolStripSeparator9, Me.TsTool, Me.TsHelp, Me.ToolStripLabel1, Me.TsLabel1})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 626)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 30, 0)
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(898, 35)
        Me.ToolStrip1.TabIndex = 173
        '
        'TsExit
        '
        Me.TsExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsExit.Image = CType(resources.GetObject("TsExit.Image"), System.Drawing.Image)
        Me.TsExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsExit.Name = "TsExit"
        Me.TsExit.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.TsExit.Size = New System.Drawing.Size(30, 32)
        Me.TsExit.ToolTipText = "ウィンドウを閉じる"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 35)
        '
        'TsNext
        '
        Me.TsNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsNext.Image = CType(resources.GetObject("TsNext.Image"), System.Drawing.Image)
        Me.TsNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsNext.Margin = New System.Windows.Forms.Padding(1, 1, 2, 2)
        Me.TsNext.Name = "TsNext"
        Me.TsNext.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.TsNext.Size = New System.Drawing.Size(30, 32)
        Me.TsNext.ToolTipText = "次の日記に進む"
        '
        'TsBack
        '
        Me.TsBack.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsBack.Image = CType(resources.GetObject("TsBack.Image"), System.Drawing.Image)
        Me.TsBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsBack.Margin = New System.Windows.Forms.Padding(2, 1, 1, 2)
        Me.TsBack.Name = "TsBack"
        Me.TsBack.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.TsBack.Size = New System.Drawing.Size(30, 32)
        Me.TsBack.ToolTipText = "前の日記に戻る"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 35)
        '
        'TsTool
        '
        Me.TsTool.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsTool.Image = CType(resources.GetObject("TsTool.Image"), System.Drawing.Image)
        Me.TsTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsTool.Name = "TsTool"
        Me.TsTool.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.TsTool.Size = New System.Drawing.Size(30, 32)
        Me.TsTool.ToolTipText = "テキストのズーム比を変更する"
        '
        'TsHelp
        '
        Me.TsHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsHelp.Image = CType(resources.GetObject("TsHelp.Image"), System.Drawing.Image)
        Me.TsHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsHelp.Name = "TsHelp"
        Me.TsHelp.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.TsHelp.Size = New System.Drawing.Size(30, 32)
        Me.TsHelp.ToolTipText = "操作説明書を開く"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(260, 1, 0, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(287, 32)
        Me.ToolStripLabel1.Text = "[Esc]閉じる  [←]戻る  [→]進む [↑]上ｽｸﾛｰﾙ [↓]下ｽｸﾛｰﾙ"
        '
        'TsLabel1
        '
        Me.TsLabel1.BackColor = System.Drawing.Color.Transparent
        Me.TsLabel1.Margin = New System.Windows.Forms.Padding(30, 1, 0, 2)
        Me.TsLabel1.Name = "TsLabel1"
        Me.TsLabel1.Size = New System.Drawing.Size(51, 32)
        Me.TsLabel1.Text = "TsLabel1"
        '
        'frmFavorite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(898, 661)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 700)
        Me.Name = "frmFavorite"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "お気に入り"
        CType(Me.LinkIcon1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinkIcon1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LinkIcon1_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.LinkPanel.ResumeLayout(False)
        CType(Me.VideoBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents csFolderAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents csHenko As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csComment As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents csDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents csFavoriteAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csFolderOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csFolderClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents LinkIcon1_0 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabel1_0 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkIcon1_1 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabel1_2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkIcon1_2 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabel1_1 As System.Windows.Forms.LinkLabel
    Friend WithEvents VideoBox As System.Windows.Forms.PictureBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Public WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PhotoPanel As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents csCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents csCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LinkPanel As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RichTextBox2 As System.Windows.Forms.RichTextBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents csCancel2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TsExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TsNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents TsBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TsTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents TsHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TsLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents TsFavoriteAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents TsFolderAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip

End Class
End Namespace
