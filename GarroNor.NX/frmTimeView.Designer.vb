Namespace GarroNor.NX
Partial Class frmTimeView
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimeView))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.csClass7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.csColor1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.csColor2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.csColor3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.csColor4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.csColor5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.csColor6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.csColor7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.csColor8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.csDelete7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.csCopy7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.csCut7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.csPaste7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.csKanryo7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.WidthBtn1 = New System.Windows.Forms.ToolStripButton()
        Me.WidthBtn2 = New System.Windows.Forms.ToolStripButton()
        Me.WidthBtn3 = New System.Windows.Forms.ToolStripButton()
        Me.WidthBtn4 = New System.Windows.Forms.ToolStripButton()
        Me.WidthBtn5 = New System.Windows.Forms.ToolStripButton()
        Me.WidthBtn6 = New System.Windows.Forms.ToolStripButton()
        Me.WidthBtn7 = New System.Windows.Forms.ToolStripButton()
        Me.WidthBtn8 = New System.Windows.Forms.ToolStripButton()
        Me.WidthBtn9 = New System.Windows.Forms.ToolStripButton()
        Me.WidthBtn10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DataGridView4 = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DataGridView5 = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.HomeBtn = New System.Windows.Forms.Button()
        Me.NextDBtn = New System.Windows.Forms.Button()
        Me.BackDBtn = New System.Windows.Forms.Button()
        Me.NextWBtn = New System.Windows.Forms.Button()
        Me.BackWBtn = New System.Windows.Forms.Button()
        Me.NextMBtn = New System.Windows.Forms.Button()
        Me.BackMBtn = New System.Windows.Forms.Button()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsHoliday = New System.Windows.Forms.ToolStripButton()
        Me.tsTool = New System.Windows.Forms.ToolStripButton()
        Me.tsUpdate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsShortCut = New System.Windows.Forms.ToolStripButton()
        Me.tsHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.tsLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ToolTip3 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.FileSystemWatcher2 = New System.IO.FileSystemWatcher()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileSystemWatcher2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.csClass7, Me.ToolStripSeparator2, Me.csDelete7, Me.ToolStripSeparator1, Me.csCopy7, Me.csCut7, Me.csPaste7, Me.ToolStripSeparator3, Me.csKanryo7, Me.ToolStripSeparator12, Me.ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(161, 182)
        '
        'csClass7
        '
        Me.csClass7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.csColor1, Me.csColor2, Me.csColor3, Me.csColor4, Me.csColor5, Me.csColor6, Me.csColor7, Me.ToolStripSeparator4, Me.csColor8})
        Me.csClass7.Image = CType(resources.GetObject("csClass7.Image"), System.Drawing.Image)
        Me.csClass7.Name = "csClass7"
        Me.csClass7.Size = New System.Drawing.Size(160, 22)
        Me.csClass7.Text = "クラス割り当て"
        '
        'csColor1
        '
        Me.csColor1.AutoSize = False
        Me.csColor1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.csColor1.Name = "csColor1"
        Me.csColor1.Size = New System.Drawing.Size(220, 22)
        Me.csColor1.Text = "csColor1"
        '
        'csColor2
        '
        Me.csColor2.AutoSize = False
        Me.csColor2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.csColor2.Name = "csColor2"
        Me.csColor2.Size = New System.Drawing.Size(220, 22)
        Me.csColor2.Text = "csColor2"
        '
        'csColor3
        '
        Me.csColor3.AutoSize = False
        Me.csColor3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.csColor3.Name = "csColor3"
        Me.csColor3.Size = New System.Drawing.Size(220, 22)
        Me.csColor3.Text = "csColor3"
        '
        'csColor4
        '
        Me.csColor4.AutoSize = False
        Me.csColor4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.csColor4.Name = "csColor4"
        Me.csColor4.Size = New System.Drawing.Size(220, 22)
        Me.csColor4.Text = "csColor4"
        '
        'csColor5
        '
        Me.csColor5.AutoSize = False
        Me.csColor5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.csColor5.Name = "csColor5"
        Me.csColor5.Size = New System.Drawing.Size(220, 22)
        Me.csColor5.Text = "csColor5"
        '
        'csColor6
        '
        Me.csColor6.AutoSize = False
        Me.csColor6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.csColor6.Name = "csColor6"
        Me.csColor6.Size = New System.Drawing.Size(220, 22)
        Me.csColor6.Text = "csColor6"
        '
        'csColor7
        '
        Me.csColor7.AutoSize = False
        Me.csColor7.Image = Global.GarroNor.NX.My.Resources.Resources.消しゴム_16
        Me.csColor7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.csColor7.Name = "csColor7"
        Me.csColor7.Size = New System.Drawing.Size(220, 22)
        Me.csColor7.Text = "　リセット"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(145, 6)
        '
        'csColor8
        '
        Me.csColor8.AutoSize = False
        Me.csColor8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.csColor8.Name = "csColor8"
        Me.csColor8.Size = New System.Drawing.Size(220, 22)
        Me.csColor8.Text = "　キャンセル"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(157, 6)
        '
        'csDelete7
        '
        Me.csDelete7.Image = CType(resources.GetObject("csDelete7.Image"), System.Drawing.Image)
        Me.csDelete7.Name = "csDelete7"
        Me.csDelete7.Size = New System.Drawing.Size(160, 22)
        Me.csDelete7.Text = "削除"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(157, 6)
        '
        'csCopy7
        '
        Me.csCopy7.Image = CType(resources.GetObject("csCopy7.Image"), System.Drawing.Image)
        Me.csCopy7.Name = "csCopy7"
        Me.csCopy7.Size = New System.Drawing.Size(160, 22)
        Me.csCopy7.Text = "コピー"
        '
        'csCut7
        '
        Me.csCut7.Image = CType(resources.GetObject("csCut7.Image"), System.Drawing.Image)
        Me.csCut7.Name = "csCut7"
        Me.csCut7.Size = New System.Drawing.Size(160, 22)
        Me.csCut7.Text = "切り取り"
        '
        'csPaste7
        '
        Me.csPaste7.Image = CType(resources.GetObject("csPaste7.Image"), System.Drawing.Image)
        Me.csPaste7.Name = "csPaste7"
        Me.csPaste7.Size = New System.Drawing.Size(160, 22)
        Me.csPaste7.Text = "貼り付け"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(157, 6)
        '
        'csKanryo7
        '
        Me.csKanryo7.Image = CType(resources.GetObject("csKanryo7.Image"), System.Drawing.Image)
        Me.csKanryo7.Name = "csKanryo7"
        Me.csKanryo7.Size = New System.Drawing.Size(160, 22)
        Me.csKanryo7.Text = "完了"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(157, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(160, 22)
        Me.ToolStripMenuItem1.Text = "キャンセル"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowDrop = True
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 10)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridView1.Size = New System.Drawing.Size(720, 407)
        Me.DataGridView1.TabIndex = 1
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 40
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column2.HeaderText = "Column2"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column3.HeaderText = "Column3"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column4.HeaderText = "Column4"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column5.HeaderText = "Column5"
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        Me.Column6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column6.HeaderText = "Column6"
        Me.Column6.Name = "Column6"
        '
        'Column7
        '
        Me.Column7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column7.HeaderText = "Column7"
        Me.Column7.Name = "Column7"
        '
        'Column8
        '
        Me.Column8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column8.HeaderText = "Column8"
        Me.Column8.Name = "Column8"
        '
        'Column9
        '
        Me.Column9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column9.HeaderText = "Column9"
        Me.Column9.Name = "Column9"
        '
        'Column10
        '
        Me.Column10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column10.HeaderText = "Column10"
        Me.Column10.Name = "Column10"
        '
        'Column11
        '
        Me.Column11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column11.HeaderText = "Column11"
        Me.Column11.Name = "Column11"
        '
        'Column12
        '
        Me.Column12.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Column12.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column12.HeaderText = "Column12"
        Me.Column12.Name = "Column12"
        Me.Column12.Width = 40
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.Location = New System.Drawing.Point(177, 16)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel5)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel6)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer2.Size = New System.Drawing.Size(720, 530)
        Me.SplitContainer2.SplitterDistance = 75
        Me.SplitContainer2.SplitterWidth = 3
        Me.SplitContainer2.TabIndex = 4
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.ColumnCount = 12
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.999101!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.999101!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.999101!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.999101!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.999101!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.999101!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 9.999101!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0021!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0021!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0021!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 590.0!))
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(40, 0, 0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(720, 75)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.AllowDrop = True
        Me.Panel5.BackgroundImage = CType(resources.GetObject("Panel5.BackgroundImage"), System.Drawing.Image)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(720, 10)
        Me.Panel5.TabIndex = 372
        '
        'Panel6
        '
        Me.Panel6.AllowDrop = True
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.BackgroundImage = CType(resources.GetObject("Panel6.BackgroundImage"), System.Drawing.Image)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 417)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(720, 10)
        Me.Panel6.TabIndex = 371
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AllowDrop = True
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.CanOverflow = False
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.WidthBtn1, Me.WidthBtn2, Me.WidthBtn3, Me.WidthBtn4, Me.WidthBtn5, Me.WidthBtn6, Me.WidthBtn7, Me.WidthBtn8, Me.WidthBtn9, Me.WidthBtn10})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 427)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip2.Size = New System.Drawing.Size(720, 25)
        Me.ToolStrip2.TabIndex = 370
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.AutoSize = False
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(40, 22)
        '
        'WidthBtn1
        '
        Me.WidthBtn1.AutoSize = False
        Me.WidthBtn1.BackColor = System.Drawing.SystemColors.Control
        Me.WidthBtn1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.WidthBtn1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WidthBtn1.Image = CType(resources.GetObject("WidthBtn1.Image"), System.Drawing.Image)
        Me.WidthBtn1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WidthBtn1.Name = "WidthBtn1"
        Me.WidthBtn1.Size = New System.Drawing.Size(50, 22)
        Me.WidthBtn1.Text = "列幅"
        '
        'WidthBtn2
        '
        Me.WidthBtn2.AutoSize = False
        Me.WidthBtn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.WidthBtn2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.WidthBtn2.Image = CType(resources.GetObject("WidthBtn2.Image"), System.Drawing.Image)
        Me.WidthBtn2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WidthBtn2.Name = "WidthBtn2"
        Me.WidthBtn2.Size = New System.Drawing.Size(50, 22)
        Me.WidthBtn2.Text = "列幅"
        Me.WidthBtn2.Visible = False
        '
        'WidthBtn3
        '
        Me.WidthBtn3.AutoSize = False
        Me.WidthBtn3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.WidthBtn3.Image = CType(resources.GetObject("WidthBtn3.Image"), System.Drawing.Image)
        Me.WidthBtn3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WidthBtn3.Name = "WidthBtn3"
        Me.WidthBtn3.Size = New System.Drawing.Size(50, 22)
        Me.WidthBtn3.Text = "列幅"
        '
        'WidthBtn4
        '
        Me.WidthBtn4.AutoSize = False
        Me.WidthBtn4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.WidthBtn4.Image = CType(resources.GetObject("WidthBtn4.Image"), System.Drawing.Image)
        Me.WidthBtn4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WidthBtn4.Name = "WidthBtn4"
        Me.WidthBtn4.Size = New System.Drawing.Size(50, 22)
        Me.WidthBtn4.Text = "列幅"
        '
        'WidthBtn5
        '
        Me.WidthBtn5.AutoSize = False
        Me.WidthBtn5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.WidthBtn5.Image = CType(resources.GetObject("WidthBtn5.Image"), System.Drawing.Image)
        Me.WidthBtn5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WidthBtn5.Name = "WidthBtn5"
        Me.WidthBtn5.Size = New System.Drawing.Size(50, 22)
        Me.WidthBtn5.Text = "列幅"
        '
        'WidthBtn6
        '
        Me.WidthBtn6.AutoSize = False
        Me.WidthBtn6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.WidthBtn6.Image = CType(resources.GetObject("WidthBtn6.Image"), System.Drawing.Image)
        Me.WidthBtn6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WidthBtn6.Name = "WidthBtn6"
        Me.WidthBtn6.Size = New System.Drawing.Size(50, 22)
        Me.WidthBtn6.Text = "列幅"
        '
        'WidthBtn7
        '
        Me.WidthBtn7.AutoSize = False
        Me.WidthBtn7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.WidthBtn7.Image = CType(resources.GetObject("WidthBtn7.Image"), System.Drawing.Image)
        Me.WidthBtn7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WidthBtn7.Name = "WidthBtn7"
        Me.WidthBtn7.Size = New System.Drawing.Size(50, 22)
        Me.WidthBtn7.Text = "列幅"
        '
        'WidthBtn8
        '
        Me.WidthBtn8.AutoSize = False
        Me.WidthBtn8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.WidthBtn8.Image = CType(resources.GetObject("WidthBtn8.Image"), System.Drawing.Image)
        Me.WidthBtn8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WidthBtn8.Name = "WidthBtn8"
        Me.WidthBtn8.Size = New System.Drawing.Size(50, 22)
        Me.WidthBtn8.Text = "列幅"
        '
        'WidthBtn9
        '
        Me.WidthBtn9.AutoSize = False
        Me.WidthBtn9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.WidthBtn9.Image = CType(resources.GetObject("WidthBtn9.Image"), System.Drawing.Image)
        Me.WidthBtn9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WidthBtn9.Name = "WidthBtn9"
        Me.WidthBtn9.Size = New System.Drawing.Size(50, 22)
        Me.WidthBtn9.Text = "列幅"
        '
        'WidthBtn10
        '
        Me.WidthBtn10.AutoSize = False
        Me.WidthBtn10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.WidthBtn10.Image = CType(resources.GetObject("WidthBtn10.Image"), System.Drawing.Image)
        Me.WidthBtn10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.WidthBtn10.Name = "WidthBtn10"
        Me.WidthBtn10.Size = New System.Drawing.Size(50, 22)
        Me.WidthBtn10.Text = "列幅"
        '
        'ToolTip2
        '
        Me.ToolTip2.AutoPopDelay = 5000
        Me.ToolTip2.InitialDelay = 500
        Me.ToolTip2.ReshowDelay = 100
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.DataGridView4)
        Me.Panel2.Location = New System.Drawing.Point(10, 16)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(160, 170)
        Me.Panel2.TabIndex = 61
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label4.Location = New System.Drawing.Point(58, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(46, 16)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Label4"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'DataGridView4
        '
        Me.DataGridView4.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView4.Location = New System.Drawing.Point(4, 36)
        Me.DataGridView4.Name = "DataGridView4"
        Me.DataGridView4.RowTemplate.Height = 21
        Me.DataGridView4.Size = New System.Drawing.Size(152, 129)
        Me.DataGridView4.TabIndex = 22
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BackgroundImage = CType(resources.GetObject("Panel3.BackgroundImage"), System.Drawing.Image)
        Me.Panel3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.DataGridView5)
        Me.Panel3.Location = New System.Drawing.Point(10, 192)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(160, 170)
        Me.Panel3.TabIndex = 60
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(58, 18)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(46, 16)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Label5"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'DataGridView5
        '
        Me.DataGridView5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView5.Location = New System.Drawing.Point(4, 36)
        Me.DataGridView5.Name = "DataGridView5"
        Me.DataGridView5.RowTemplate.Height = 21
        Me.DataGridView5.Size = New System.Drawing.Size(152, 129)
        Me.DataGridView5.TabIndex = 22
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.Controls.Add(Me.HomeBtn)
        Me.Panel4.Controls.Add(Me.NextDBtn)
        Me.Panel4.Controls.Add(Me.BackDBtn)
        Me.Panel4.Controls.Add(Me.NextWBtn)
        Me.Panel4.Controls.Add(Me.BackWBtn)
        Me.Panel4.Controls.Add(Me.NextMBtn)
        Me.Panel4.Controls.Add(Me.BackMBtn)
        Me.Panel4.Location = New System.Drawing.Point(0, 549)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(909, 25)
        Me.Panel4.TabIndex = 67
        '
        'HomeBtn
        '
        Me.HomeBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.HomeBtn.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.HomeBtn.Image = CType(resources.GetObject("HomeBtn.Image"), System.Drawing.Image)
        Me.HomeBtn.Location = New System.Drawing.Point(276, 0)
        Me.HomeBtn.Name = "HomeBtn"
        Me.HomeBtn.Size = New System.Drawing.Size(92, 24)
        Me.HomeBtn.TabIndex = 65
        Me.HomeBtn.Text = "当日へ"
        Me.HomeBtn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.HomeBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.HomeBtn.UseVisualStyleBackColor = True
        '
        'NextDBtn
        '
        Me.NextDBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NextDBtn.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NextDBtn.Image = CType(resources.GetObject("NextDBtn.Image"), System.Drawing.Image)
        Me.NextDBtn.Location = New System.Drawing.Point(368, 0)
        Me.NextDBtn.Name = "NextDBtn"
        Me.NextDBtn.Size = New System.Drawing.Size(92, 24)
        Me.NextDBtn.TabIndex = 65
        Me.NextDBtn.Text = "一日進む"
        Me.NextDBtn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.NextDBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.NextDBtn.UseVisualStyleBackColor = True
        '
        'BackDBtn
        '
        Me.BackDBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BackDBtn.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BackDBtn.Image = CType(resources.GetObject("BackDBtn.Image"), System.Drawing.Image)
        Me.BackDBtn.Location = New System.Drawing.Point(184, 0)
        Me.BackDBtn.Name = "BackDBtn"
        Me.BackDBtn.Size = New System.Drawing.Size(92, 24)
        Me.BackDBtn.TabIndex = 65
        Me.BackDBtn.Text = "一日戻る"
        Me.BackDBtn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BackDBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BackDBtn.UseVisualStyleBackColor = True
        '
        'NextWBtn
        '
        Me.NextWBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NextWBtn.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NextWBtn.Image = CType(resources.GetObject("NextWBtn.Image"), System.Drawing.Image)
        Me.NextWBtn.Location = New System.Drawing.Point(460, 0)
        Me.NextWBtn.Name = "NextWBtn"
        Me.NextWBtn.Size = New System.Drawing.Size(92, 24)
        Me.NextWBtn.TabIndex = 65
        Me.NextWBtn.Text = "翌週に進む"
        Me.NextWBtn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.NextWBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.NextWBtn.UseVisualStyleBackColor = True
        '
        'BackWBtn
        '
        Me.BackWBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BackWBtn.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BackWBtn.Image = CType(resources.GetObject("BackWBtn.Image"), System.Drawing.Image)
        Me.BackWBtn.Location = New System.Drawing.Point(92, 0)
        Me.BackWBtn.Name = "BackWBtn"
        Me.BackWBtn.Size = New System.Drawing.Size(92, 24)
        Me.BackWBtn.TabIndex = 65
        Me.BackWBtn.Text = "前週に戻る"
        Me.BackWBtn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BackWBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BackWBtn.UseVisualStyleBackColor = True
        '
        'NextMBtn
        '
        Me.NextMBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.NextMBtn.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NextMBtn.Image = CType(resources.GetObject("NextMBtn.Image"), System.Drawing.Image)
        Me.NextMBtn.Location = New System.Drawing.Point(552, 0)
        Me.NextMBtn.Name = "NextMBtn"
        Me.NextMBtn.Size = New System.Drawing.Size(92, 24)
        Me.NextMBtn.TabIndex = 65
        Me.NextMBtn.Text = "翌月に進む"
        Me.NextMBtn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.NextMBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.NextMBtn.UseVisualStyleBackColor = True
        '
        'BackMBtn
        '
        Me.BackMBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BackMBtn.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BackMBtn.Image = CType(resources.GetObject("BackMBtn.Image"), System.Drawing.Image)
        Me.BackMBtn.Location = New System.Drawing.Point(0, 0)
        Me.BackMBtn.Name = "BackMBtn"
        Me.BackMBtn.Size = New System.Drawing.Size(92, 24)
        Me.BackMBtn.TabIndex = 65
        Me.BackMBtn.Text = "前月に戻る"
        Me.BackMBtn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BackMBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BackMBtn.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExit, Me.ToolStripSeparator6, Me.tsHoliday, Me.tsTool, Me.tsUpdate, Me.ToolStripSeparator7, Me.tsShortCut, Me.tsHelp, Me.ToolStripLabel2, Me.tsLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 575)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(909, 25)
        Me.ToolStrip1.TabIndex = 69
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsExit
        '
        Me.tsExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExit.Image = CType(resources.GetObject("tsExit.Image"), System.Drawing.Image)
        Me.tsExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExit.Margin = New System.Windows.Forms.Padding(6, 1, 40, 2)
        Me.tsExit.Name = "tsExit"
        Me.tsExit.Size = New System.Drawing.Size(23, 22)
        Me.tsExit.ToolTipText = "閉じる"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator6.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'tsHoliday
        '
        Me.tsHoliday.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsHoliday.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsHoliday.Image = CType(resources.GetObject("tsHoliday.Image"), System.Drawing.Image)
        Me.tsHoliday.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsHoliday.Margin = New System.Windows.Forms.Padding(6, 1, 0, 2)
        Me.tsHoliday.Name = "tsHoliday"
        Me.tsHoliday.Size = New System.Drawing.Size(23, 22)
        Me.tsHoliday.ToolTipText = "休日の登録"
        '
        'tsTool
        '
        Me.tsTool.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsTool.Image = CType(resources.GetObject("tsTool.Image"), System.Drawing.Image)
        Me.tsTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsTool.Margin = New System.Windows.Forms.Padding(6, 1, 0, 2)
        Me.tsTool.Name = "tsTool"
        Me.tsTool.Size = New System.Drawing.Size(23, 22)
        Me.tsTool.ToolTipText = "環境設定ダイアログを開く"
        '
        'tsUpdate
        '
        Me.tsUpdate.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsUpdate.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsUpdate.Image = CType(resources.GetObject("tsUpdate.Image"), System.Drawing.Image)
        Me.tsUpdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsUpdate.Margin = New System.Windows.Forms.Padding(6, 1, 0, 2)
        Me.tsUpdate.Name = "tsUpdate"
        Me.tsUpdate.Size = New System.Drawing.Size(23, 22)
        Me.tsUpdate.ToolTipText = "ウィンドウを強制的に再描画する"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator7.Margin = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'tsShortCut
        '
        Me.tsShortCut.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsShortCut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsShortCut.Image = CType(resources.GetObject("tsShortCut.Image"), System.Drawing.Image)
        Me.tsShortCut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsShortCut.Margin = New System.Windows.Forms.Padding(6, 1, 0, 2)
        Me.tsShortCut.Name = "tsShortCut"
        Me.tsShortCut.Size = New System.Drawing.Size(23, 22)
        Me.tsShortCut.ToolTipText = "デスクトップにショートカットを作成する"
        '
        'tsHelp
        '
        Me.tsHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsHelp.Image = CType(resources.GetObject("tsHelp.Image"), System.Drawing.Image)
        Me.tsHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsHelp.Name = "tsHelp"
        Me.tsHelp.Size = New System.Drawing.Size(23, 22)
        Me.tsHelp.ToolTipText = "操作説明書を開く"
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripLabel2.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(73, 22)
        Me.ToolStripLabel2.Text = "[Esc]閉じる"
        '
        'tsLabel1
        '
        Me.tsLabel1.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.tsLabel1.Margin = New System.Windows.Forms.Padding(30, 1, 0, 2)
        Me.tsLabel1.Name = "tsLabel1"
        Me.tsLabel1.Size = New System.Drawing.Size(56, 22)
        Me.tsLabel1.Text = "tsLabel1"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(23, 364)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(121, 46)
        Me.PictureBox1.TabIndex = 368
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(23, 416)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(121, 39)
        Me.PictureBox2.TabIndex = 369
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'FileSystemWatcher2
        '
        Me.FileSystemWatcher2.EnableRaisingEvents = True
        Me.FileSystemWatcher2.SynchronizingObject = Me
        '
        'frmTimeView
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(909, 600)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmTimeView"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultBounds
        Me.Text = "マイスケジュール"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.DataGridView4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.DataGridView5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileSystemWatcher2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
