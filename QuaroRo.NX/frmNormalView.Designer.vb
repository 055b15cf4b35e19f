Namespace QuaroRo.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNormalView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNormalView))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsAutoDown = New System.Windows.Forms.ToolStripButton()
        Me.tsAutoStop = New System.Windows.Forms.ToolStripButton()
        Me.tsAutoUp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsDown = New System.Windows.Forms.ToolStripButton()
        Me.tsUp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsHelp = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ssLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tsTreeFlat = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsTree = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsFlat = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsOrder = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsAcsendingOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsDecsendingOrder = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1_0000 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1_0000 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2_0000 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3_0000 = New System.Windows.Forms.PictureBox()
        Me.LblComment_0000 = New System.Windows.Forms.Label()
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1_0000.SuspendLayout()
        CType(Me.PictureBox1_0000, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2_0000, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3_0000, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsClose, Me.ToolStripSeparator3, Me.tsAutoDown, Me.tsAutoStop, Me.tsAutoUp, Me.ToolStripSeparator1, Me.tsDown, Me.tsUp, Me.ToolStripSeparator4, Me.tsTool, Me.ToolStripLabel1, Me.ToolStripSeparator2, Me.tsHelp})
        Me.ToolStrip1.Location = New System.Drawing.Point(146, 627)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(912, 36)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsClose
        '
        Me.tsClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsClose.Image = CType(resources.GetObject("tsClose.Image"), System.Drawing.Image)
        Me.tsClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsClose.Margin = New System.Windows.Forms.Padding(5, 1, 70, 2)
        Me.tsClose.Name = "tsClose"
        Me.tsClose.Size = New System.Drawing.Size(23, 33)
        Me.tsClose.ToolTipText = "ウィンドウを閉じる"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 36)
        '
        'tsAutoDown
        '
        Me.tsAutoDown.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsAutoDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsAutoDown.Image = CType(resources.GetObject("tsAutoDown.Image"), System.Drawing.Image)
        Me.tsAutoDown.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsAutoDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsAutoDown.Margin = New System.Windows.Forms.Padding(5)
        Me.tsAutoDown.Name = "tsAutoDown"
        Me.tsAutoDown.Size = New System.Drawing.Size(23, 26)
        Me.tsAutoDown.ToolTipText = "下方向へスライドショーを始める"
        '
        'tsAutoStop
        '
        Me.tsAutoStop.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsAutoStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsAutoStop.Image = CType(resources.GetObject("tsAutoStop.Image"), System.Drawing.Image)
        Me.tsAutoStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsAutoStop.Margin = New System.Windows.Forms.Padding(0, 5, 0, 5)
        Me.tsAutoStop.Name = "tsAutoStop"
        Me.tsAutoStop.Size = New System.Drawing.Size(23, 26)
        Me.tsAutoStop.ToolTipText = "スライドショーを停止する"
        '
        'tsAutoUp
        '
        Me.tsAutoUp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsAutoUp.BackColor = System.Drawing.Color.Transparent
        Me.tsAutoUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsAutoUp.Image = CType(resources.GetObject("tsAutoUp.Image"), System.Drawing.Image)
        Me.tsAutoUp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsAutoUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsAutoUp.Margin = New System.Windows.Forms.Padding(5)
        Me.tsAutoUp.Name = "tsAutoUp"
        Me.tsAutoUp.Size = New System.Drawing.Size(23, 26)
        Me.tsAutoUp.ToolTipText = "上方向へスライドショーを始める"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 36)
        '
        'tsDown
        '
        Me.tsDown.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsDown.Image = CType(resources.GetObject("tsDown.Image"), System.Drawing.Image)
        Me.tsDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsDown.Margin = New System.Windows.Forms.Padding(5, 1, 5, 2)
        Me.tsDown.Name = "tsDown"
        Me.tsDown.Size = New System.Drawing.Size(23, 33)
        Me.tsDown.ToolTipText = "次の日に進む（下方向へスライドする）"
        '
        'tsUp
        '
        Me.tsUp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsUp.Image = CType(resources.GetObject("tsUp.Image"), System.Drawing.Image)
        Me.tsUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsUp.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.tsUp.Name = "tsUp"
        Me.tsUp.Size = New System.Drawing.Size(23, 33)
        Me.tsUp.ToolTipText = "前の日に戻る（上方向へスライドする）"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 36)
        '
        'tsTool
        '
        Me.tsTool.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsTool.Image = CType(resources.GetObject("tsTool.Image"), System.Drawing.Image)
        Me.tsTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsTool.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.tsTool.Name = "tsTool"
        Me.tsTool.Size = New System.Drawing.Size(23, 33)
        Me.tsTool.ToolTipText = "環境設定ダイアログを開く"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(353, 33)
        Me.ToolStripLabel1.Text = "[Esc]閉じる[←]前に戻る [→]次に進む  [↑]上スクロール [↓]下スクロール"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 36)
        '
        'tsHelp
        '
        Me.tsHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsHelp.Image = CType(resources.GetObject("tsHelp.Image"), System.Drawing.Image)
        Me.tsHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsHelp.Name = "tsHelp"
        Me.tsHelp.Size = New System.Drawing.Size(23, 33)
        Me.tsHelp.ToolTipText = "操作説明書を開く"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusStrip1.GripMargin = New System.Windows.Forms.Padding(0)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ssLabel4, Me.ssLabel1, Me.ssLabel2, Me.ssLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 0)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1058, 35)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 1
        '
        'ssLabel4
        '
        Me.ssLabel4.AutoSize = False
        Me.ssLabel4.BackColor = System.Drawing.Color.Transparent
        Me.ssLabel4.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel4.Margin = New System.Windows.Forms.Padding(30, 3, 50, 2)
        Me.ssLabel4.Name = "ssLabel4"
        Me.ssLabel4.Size = New System.Drawing.Size(225, 30)
        Me.ssLabel4.Text = "⇓下のツリービューから日付を選択して下さい"
        '
        'ssLabel1
        '
        Me.ssLabel1.AutoSize = False
        Me.ssLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ssLabel1.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel1.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.ssLabel1.Name = "ssLabel1"
        Me.ssLabel1.Size = New System.Drawing.Size(150, 28)
        Me.ssLabel1.Text = "ssLabel1"
        Me.ssLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ssLabel2
        '
        Me.ssLabel2.AutoSize = False
        Me.ssLabel2.BackColor = System.Drawing.Color.Transparent
        Me.ssLabel2.Font = New System.Drawing.Font("メイリオ", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel2.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.ssLabel2.Name = "ssLabel2"
        Me.ssLabel2.Size = New System.Drawing.Size(100, 28)
        Me.ssLabel2.Text = "ssLabel2"
        '
        'ssLabel3
        '
        Me.ssLabel3.BackColor = System.Drawing.Color.Transparent
        Me.ssLabel3.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel3.Margin = New System.Windows.Forms.Padding(0, 5, 0, 2)
        Me.ssLabel3.Name = "ssLabel3"
        Me.ssLabel3.Size = New System.Drawing.Size(63, 28)
        Me.ssLabel3.Text = "ssLabel3"
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.BackColor = System.Drawing.SystemColors.Window
        Me.TreeView1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.HideSelection = False
        Me.TreeView1.HotTracking = True
        Me.TreeView1.Location = New System.Drawing.Point(0, 33)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.ShowPlusMinus = False
        Me.TreeView1.Size = New System.Drawing.Size(144, 594)
        Me.TreeView1.TabIndex = 2
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsTreeFlat, Me.tsOrder})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 627)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(144, 36)
        Me.ToolStrip2.TabIndex = 4
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'tsTreeFlat
        '
        Me.tsTreeFlat.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsTreeFlat.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsTree, Me.tsFlat})
        Me.tsTreeFlat.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tsTreeFlat.Image = CType(resources.GetObject("tsTreeFlat.Image"), System.Drawing.Image)
        Me.tsTreeFlat.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsTreeFlat.Margin = New System.Windows.Forms.Padding(40, 1, 0, 2)
        Me.tsTreeFlat.Name = "tsTreeFlat"
        Me.tsTreeFlat.Size = New System.Drawing.Size(29, 33)
        Me.tsTreeFlat.ToolTipText = "表示形態（ツリー、フラット）を切り替える"
        '
        'tsTree
        '
        Me.tsTree.Name = "tsTree"
        Me.tsTree.Size = New System.Drawing.Size(196, 22)
        Me.tsTree.Text = "ツリー構造で表示する"
        '
        'tsFlat
        '
        Me.tsFlat.Name = "tsFlat"
        Me.tsFlat.Size = New System.Drawing.Size(196, 22)
        Me.tsFlat.Text = "フラットに表示する"
        '
        'tsOrder
        '
        Me.tsOrder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsOrder.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsAcsendingOrder, Me.tsDecsendingOrder})
        Me.tsOrder.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tsOrder.Image = CType(resources.GetObject("tsOrder.Image"), System.Drawing.Image)
        Me.tsOrder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsOrder.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.tsOrder.Name = "tsOrder"
        Me.tsOrder.Size = New System.Drawing.Size(29, 33)
        Me.tsOrder.ToolTipText = "並び順（昇順、降順）を切り替える"
        '
        'tsAcsendingOrder
        '
        Me.tsAcsendingOrder.Name = "tsAcsendingOrder"
        Me.tsAcsendingOrder.Size = New System.Drawing.Size(148, 22)
        Me.tsAcsendingOrder.Text = "昇順に並べる"
        '
        'tsDecsendingOrder
        '
        Me.tsDecsendingOrder.Name = "tsDecsendingOrder"
        Me.tsDecsendingOrder.Size = New System.Drawing.Size(148, 22)
        Me.tsDecsendingOrder.Text = "降順に並べる"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Location = New System.Drawing.Point(146, 33)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.Gray
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TrackBar1)
        Me.SplitContainer1.Panel1MinSize = 400
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.Panel2.Controls.Add(Me.RichTextBox1)
        Me.SplitContainer1.Panel2MinSize = 100
        Me.SplitContainer1.Size = New System.Drawing.Size(912, 599)
        Me.SplitContainer1.SplitterDistance = 701
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 5
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.GroupBox1_0000)
        Me.Panel1.Location = New System.Drawing.Point(0, 44)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(700, 550)
        Me.Panel1.TabIndex = 200
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.PowderBlue
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(232, 158)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(140, 40)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "読み込み中です"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1_0000
        '
        Me.GroupBox1_0000.Controls.Add(Me.PictureBox1_0000)
        Me.GroupBox1_0000.Controls.Add(Me.PictureBox2_0000)
        Me.GroupBox1_0000.Controls.Add(Me.PictureBox3_0000)
        Me.GroupBox1_0000.Controls.Add(Me.LblComment_0000)
        Me.GroupBox1_0000.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1_0000.ForeColor = System.Drawing.Color.White
        Me.GroupBox1_0000.Location = New System.Drawing.Point(13, 6)
        Me.GroupBox1_0000.Name = "GroupBox1_0000"
        Me.GroupBox1_0000.Size = New System.Drawing.Size(143, 140)
        Me.GroupBox1_0000.TabIndex = 2
        Me.GroupBox1_0000.TabStop = False
        Me.GroupBox1_0000.Text = "GroupBox1_0000"
        '
        'PictureBox1_0000
        '
        Me.PictureBox1_0000.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1_0000.Image = CType(resources.GetObject("PictureBox1_0000.Image"), System.Drawing.Image)
        Me.PictureBox1_0000.Location = New System.Drawing.Point(12, 22)
        Me.PictureBox1_0000.Name = "PictureBox1_0000"
        Me.PictureBox1_0000.Size = New System.Drawing.Size(120, 80)
        Me.PictureBox1_0000.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1_0000.TabIndex = 1
        Me.PictureBox1_0000.TabStop = False
        '
        'PictureBox2_0000
        '
        Me.PictureBox2_0000.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2_0000.BackgroundImage = CType(resources.GetObject("PictureBox2_0000.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2_0000.Location = New System.Drawing.Point(134, 52)
        Me.PictureBox2_0000.Name = "PictureBox2_0000"
        Me.PictureBox2_0000.Size = New System.Drawing.Size(5, 38)
        Me.PictureBox2_0000.TabIndex = 4
        Me.PictureBox2_0000.TabStop = False
        '
        'PictureBox3_0000
        '
        Me.PictureBox3_0000.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3_0000.BackgroundImage = CType(resources.GetObject("PictureBox3_0000.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3_0000.Location = New System.Drawing.Point(51, 116)
        Me.PictureBox3_0000.Name = "PictureBox3_0000"
        Me.PictureBox3_0000.Size = New System.Drawing.Size(38, 5)
        Me.PictureBox3_0000.TabIndex = 5
        Me.PictureBox3_0000.TabStop = False
        '
        'LblComment_0000
        '
        Me.LblComment_0000.AutoEllipsis = True
        Me.LblComment_0000.BackColor = System.Drawing.Color.Transparent
        Me.LblComment_0000.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LblComment_0000.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LblComment_0000.ForeColor = System.Drawing.Color.White
        Me.LblComment_0000.Location = New System.Drawing.Point(3, 121)
        Me.LblComment_0000.Name = "LblComment_0000"
        Me.LblComment_0000.Size = New System.Drawing.Size(137, 16)
        Me.LblComment_0000.TabIndex = 3
        Me.LblComment_0000.Text = "LblComment_0000"
        Me.LblComment_0000.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TrackBar1
        '
        Me.TrackBar1.AutoSize = False
        Me.TrackBar1.LargeChange = 1
        Me.TrackBar1.Location = New System.Drawing.Point(21, 8)
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(157, 30)
        Me.TrackBar1.SmallChange = 0
        Me.TrackBar1.TabIndex = 199
        Me.ToolTip1.SetToolTip(Me.TrackBar1, "写真の表示サイズを変更する（小→大）")
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox1.Location = New System.Drawing.Point(6, 21)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.Size = New System.Drawing.Size(188, 570)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = ""
        '
        'Timer1
        '
        '
        'Timer2
        '
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "fo_close")
        Me.ImageList1.Images.SetKeyName(1, "fo_open")
        Me.ImageList1.Images.SetKeyName(2, "PhotoFile")
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'frmNormalView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1058, 664)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.KeyPreview = True
        Me.Name = "frmNormalView"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "記念写真の全件ビューア"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1_0000.ResumeLayout(False)
        CType(Me.PictureBox1_0000, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2_0000, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3_0000, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents tsClose As ToolStripButton
    Friend WithEvents tsUp As ToolStripButton
    Friend WithEvents tsDown As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tsAutoUp As ToolStripButton
    Friend WithEvents tsAutoDown As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents tsTool As ToolStripButton
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents tsTreeFlat As ToolStripDropDownButton
    Friend WithEvents tsTree As ToolStripMenuItem
    Friend WithEvents tsFlat As ToolStripMenuItem
    Friend WithEvents tsOrder As ToolStripDropDownButton
    Friend WithEvents tsAcsendingOrder As ToolStripMenuItem
    Friend WithEvents tsDecsendingOrder As ToolStripMenuItem
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents RichTextBox1 As RichTextBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Timer2 As Timer
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents GroupBox1_0000 As GroupBox
    Public WithEvents PictureBox1_0000 As PictureBox
    Friend WithEvents PictureBox2_0000 As PictureBox
    Friend WithEvents PictureBox3_0000 As PictureBox
    Friend WithEvents LblComment_0000 As Label
    Friend WithEvents TrackBar1 As TrackBar
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ssLabel4 As ToolStripStatusLabel
    Friend WithEvents ssLabel1 As ToolStripStatusLabel
    Friend WithEvents ssLabel2 As ToolStripStatusLabel
    Friend WithEvents ssLabel3 As ToolStripStatusLabel
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsAutoStop As ToolStripButton
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label1 As Label
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsHelp As ToolStripButton
End Class
End Namespace
