Namespace WelroZo.NX
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PicNext2 = New System.Windows.Forms.PictureBox()
        Me.PicNext1 = New System.Windows.Forms.PictureBox()
        Me.PicBack2 = New System.Windows.Forms.PictureBox()
        Me.PicBack1 = New System.Windows.Forms.PictureBox()
        Me.PicNext = New System.Windows.Forms.PictureBox()
        Me.PicBack = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsPreview = New System.Windows.Forms.ToolStripButton()
        Me.tsPageSet = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSearch = New System.Windows.Forms.ToolStripButton()
        Me.tsList = New System.Windows.Forms.ToolStripButton()
        Me.tsEditor = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSettei = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ssLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cmCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmAll_Select = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmFontColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmMark = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmCancel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmPhotoPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPhotoPaste1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmPhotoPaste2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmAllFont = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmAllFontColor = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmCatAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmSheetAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmNameHenko = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmTDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmInputAreaSu = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionItem02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionItem04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionItem06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionItem08 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionItem16 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmFirstOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmReset = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmCancel2 = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PicNext2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicNext1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBack2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBack1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.DarkGray
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(276, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 8)
        Me.Label5.TabIndex = 40
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.DarkGray
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(276, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 8)
        Me.Label4.TabIndex = 40
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(268, 80)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(268, 328)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox7.TabIndex = 5
        Me.PictureBox7.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(268, 100)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.TabIndex = 5
        Me.PictureBox3.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(268, 308)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.TabIndex = 5
        Me.PictureBox5.TabStop = False
        '
        'RadioButton4
        '
        Me.RadioButton4.BackColor = System.Drawing.Color.Silver
        Me.RadioButton4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton4.Location = New System.Drawing.Point(304, 368)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(12, 16)
        Me.RadioButton4.TabIndex = 37
        Me.RadioButton4.Text = "RadioButton1"
        Me.RadioButton4.UseVisualStyleBackColor = False
        '
        'RadioButton3
        '
        Me.RadioButton3.BackColor = System.Drawing.Color.Silver
        Me.RadioButton3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton3.Location = New System.Drawing.Point(308, 256)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(12, 16)
        Me.RadioButton3.TabIndex = 37
        Me.RadioButton3.Text = "RadioButton1"
        Me.RadioButton3.UseVisualStyleBackColor = False
        '
        'RadioButton2
        '
        Me.RadioButton2.BackColor = System.Drawing.Color.Silver
        Me.RadioButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton2.Location = New System.Drawing.Point(308, 156)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(12, 16)
        Me.RadioButton2.TabIndex = 37
        Me.RadioButton2.Text = "RadioButton1"
        Me.RadioButton2.UseVisualStyleBackColor = False
        '
        'RadioButton1
        '
        Me.RadioButton1.BackColor = System.Drawing.Color.Silver
        Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RadioButton1.Location = New System.Drawing.Point(308, 44)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(12, 16)
        Me.RadioButton1.TabIndex = 37
        Me.RadioButton1.Text = "RadioButton1"
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(300, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 420)
        Me.Label1.TabIndex = 2
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(336, 100)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.TabIndex = 5
        Me.PictureBox4.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(336, 80)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(336, 308)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.TabIndex = 5
        Me.PictureBox6.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(336, 328)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox8.TabIndex = 5
        Me.PictureBox8.TabStop = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(328, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(296, 436)
        Me.Label3.TabIndex = 38
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(564, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 18)
        Me.Label11.TabIndex = 43
        Me.Label11.Text = "Label11"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(24, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 18)
        Me.Label10.TabIndex = 42
        Me.Label10.Text = "Label10"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.DarkGray
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Location = New System.Drawing.Point(276, 332)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 8)
        Me.Label7.TabIndex = 40
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.DarkGray
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Location = New System.Drawing.Point(276, 312)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 8)
        Me.Label6.TabIndex = 40
        '
        'Panel3
        '
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 25)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(776, 12)
        Me.Panel3.TabIndex = 42
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folderclose_16.ico")
        Me.ImageList1.Images.SetKeyName(1, "folderopen_16.ico")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        '
        'TreeView1
        '
        Me.TreeView1.AllowDrop = True
        Me.TreeView1.BackColor = System.Drawing.SystemColors.Control
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeView1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TreeView1.HideSelection = False
        Me.TreeView1.HotTracking = True
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.ShowRootLines = False
        Me.TreeView1.Size = New System.Drawing.Size(120, 460)
        Me.TreeView1.TabIndex = 33
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(288, 436)
        Me.Label2.TabIndex = 39
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.TreeView1)
        Me.Panel1.Location = New System.Drawing.Point(8, 40)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(756, 460)
        Me.Panel1.TabIndex = 41
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Khaki
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.PicNext2)
        Me.Panel2.Controls.Add(Me.PicNext1)
        Me.Panel2.Controls.Add(Me.PicBack2)
        Me.Panel2.Controls.Add(Me.PicBack1)
        Me.Panel2.Controls.Add(Me.PicNext)
        Me.Panel2.Controls.Add(Me.PicBack)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Controls.Add(Me.PictureBox7)
        Me.Panel2.Controls.Add(Me.PictureBox3)
        Me.Panel2.Controls.Add(Me.PictureBox5)
        Me.Panel2.Controls.Add(Me.RadioButton4)
        Me.Panel2.Controls.Add(Me.RadioButton3)
        Me.Panel2.Controls.Add(Me.RadioButton2)
        Me.Panel2.Controls.Add(Me.RadioButton1)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.PictureBox4)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Controls.Add(Me.PictureBox6)
        Me.Panel2.Controls.Add(Me.PictureBox8)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel2.Location = New System.Drawing.Point(123, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(633, 460)
        Me.Panel2.TabIndex = 35
        '
        'PicNext2
        '
        Me.PicNext2.BackColor = System.Drawing.Color.White
        Me.PicNext2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicNext2.Image = CType(resources.GetObject("PicNext2.Image"), System.Drawing.Image)
        Me.PicNext2.Location = New System.Drawing.Point(467, 24)
        Me.PicNext2.Name = "PicNext2"
        Me.PicNext2.Size = New System.Drawing.Size(16, 16)
        Me.PicNext2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicNext2.TabIndex = 47
        Me.PicNext2.TabStop = False
        Me.PicNext2.Visible = False
        '
        'PicNext1
        '
        Me.PicNext1.BackColor = System.Drawing.Color.White
        Me.PicNext1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicNext1.Image = CType(resources.GetObject("PicNext1.Image"), System.Drawing.Image)
        Me.PicNext1.Location = New System.Drawing.Point(445, 24)
        Me.PicNext1.Name = "PicNext1"
        Me.PicNext1.Size = New System.Drawing.Size(16, 16)
        Me.PicNext1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicNext1.TabIndex = 46
        Me.PicNext1.TabStop = False
        Me.PicNext1.Visible = False
        '
        'PicBack2
        '
        Me.PicBack2.BackColor = System.Drawing.Color.White
        Me.PicBack2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicBack2.Image = CType(resources.GetObject("PicBack2.Image"), System.Drawing.Image)
        Me.PicBack2.Location = New System.Drawing.Point(182, 22)
        Me.PicBack2.Name = "PicBack2"
        Me.PicBack2.Size = New System.Drawing.Size(16, 16)
        Me.PicBack2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicBack2.TabIndex = 47
        Me.PicBack2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicBack2, "前のページに戻る")
        Me.PicBack2.Visible = False
        '
        'PicBack1
        '
        Me.PicBack1.BackColor = System.Drawing.Color.White
        Me.PicBack1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicBack1.Image = CType(resources.GetObject("PicBack1.Image"), System.Drawing.Image)
        Me.PicBack1.Location = New System.Drawing.Point(160, 22)
        Me.PicBack1.Name = "PicBack1"
        Me.PicBack1.Size = New System.Drawing.Size(16, 16)
        Me.PicBack1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicBack1.TabIndex = 46
        Me.PicBack1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicBack1, "前のページに戻る")
        Me.PicBack1.Visible = False
        '
        'PicNext
        '
        Me.PicNext.BackColor = System.Drawing.Color.White
        Me.PicNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicNext.Image = CType(resources.GetObject("PicNext.Image"), System.Drawing.Image)
        Me.PicNext.Location = New System.Drawing.Point(511, 23)
        Me.PicNext.Name = "PicNext"
        Me.PicNext.Size = New System.Drawing.Size(16, 16)
        Me.PicNext.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicNext.TabIndex = 45
        Me.PicNext.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicNext, "次のページへ進む")
        '
        'PicBack
        '
        Me.PicBack.BackColor = System.Drawing.Color.White
        Me.PicBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicBack.Image = CType(resources.GetObject("PicBack.Image"), System.Drawing.Image)
        Me.PicBack.Location = New System.Drawing.Point(105, 22)
        Me.PicBack.Name = "PicBack"
        Me.PicBack.Size = New System.Drawing.Size(16, 16)
        Me.PicBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PicBack.TabIndex = 44
        Me.PicBack.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicBack, "前のページに戻る")
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.LightGray
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Location = New System.Drawing.Point(340, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(288, 428)
        Me.Label9.TabIndex = 41
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.LightGray
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Location = New System.Drawing.Point(4, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(280, 428)
        Me.Label8.TabIndex = 41
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.Control
        Me.Splitter1.Location = New System.Drawing.Point(120, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 460)
        Me.Splitter1.TabIndex = 34
        Me.Splitter1.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExit, Me.ToolStripSeparator3, Me.tsPreview, Me.tsPageSet, Me.ToolStripSeparator5, Me.tsSearch, Me.tsList, Me.tsEditor, Me.ToolStripSeparator6, Me.tsSettei, Me.ToolStripSeparator1, Me.tsHelp, Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(10, 0, 1, 0)
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(776, 25)
        Me.ToolStrip1.TabIndex = 44
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsExit
        '
        Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExit.Image = CType(resources.GetObject("tsExit.Image"), System.Drawing.Image)
        Me.tsExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExit.Margin = New System.Windows.Forms.Padding(0, 1, 3, 2)
        Me.tsExit.Name = "tsExit"
        Me.tsExit.Size = New System.Drawing.Size(23, 22)
        Me.tsExit.Tag = ""
        Me.tsExit.ToolTipText = "ウィンドウを閉じる"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tsPreview
        '
        Me.tsPreview.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPreview.Image = CType(resources.GetObject("tsPreview.Image"), System.Drawing.Image)
        Me.tsPreview.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPreview.Margin = New System.Windows.Forms.Padding(3, 1, 1, 2)
        Me.tsPreview.Name = "tsPreview"
        Me.tsPreview.Size = New System.Drawing.Size(23, 22)
        Me.tsPreview.ToolTipText = "プレビューウィンドウを開く"
        '
        'tsPageSet
        '
        Me.tsPageSet.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPageSet.Image = CType(resources.GetObject("tsPageSet.Image"), System.Drawing.Image)
        Me.tsPageSet.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPageSet.Margin = New System.Windows.Forms.Padding(0, 1, 1, 2)
        Me.tsPageSet.Name = "tsPageSet"
        Me.tsPageSet.Size = New System.Drawing.Size(23, 22)
        Me.tsPageSet.ToolTipText = "ページ設定ダイアログを開く"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tsSearch
        '
        Me.tsSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSearch.Image = CType(resources.GetObject("tsSearch.Image"), System.Drawing.Image)
        Me.tsSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSearch.Margin = New System.Windows.Forms.Padding(3, 1, 1, 2)
        Me.tsSearch.Name = "tsSearch"
        Me.tsSearch.Size = New System.Drawing.Size(23, 22)
        Me.tsSearch.ToolTipText = "検索ウィンドウを開く"
        '
        'tsList
        '
        Me.tsList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsList.Image = CType(resources.GetObject("tsList.Image"), System.Drawing.Image)
        Me.tsList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsList.Margin = New System.Windows.Forms.Padding(0, 1, 1, 2)
        Me.tsList.Name = "tsList"
        Me.tsList.Size = New System.Drawing.Size(23, 22)
        Me.tsList.ToolTipText = "一覧表示ウィンドウを開く"
        '
        'tsEditor
        '
        Me.tsEditor.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsEditor.Image = CType(resources.GetObject("tsEditor.Image"), System.Drawing.Image)
        Me.tsEditor.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsEditor.Margin = New System.Windows.Forms.Padding(0, 1, 3, 2)
        Me.tsEditor.Name = "tsEditor"
        Me.tsEditor.Size = New System.Drawing.Size(23, 22)
        Me.tsEditor.ToolTipText = "エディタで開く"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'tsSettei
        '
        Me.tsSettei.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSettei.Image = CType(resources.GetObject("tsSettei.Image"), System.Drawing.Image)
        Me.tsSettei.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSettei.Margin = New System.Windows.Forms.Padding(3, 1, 3, 2)
        Me.tsSettei.Name = "tsSettei"
        Me.tsSettei.Size = New System.Drawing.Size(23, 22)
        Me.tsSettei.ToolTipText = "環境設定ダイアログを開く"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsHelp
        '
        Me.tsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsHelp.Image = CType(resources.GetObject("tsHelp.Image"), System.Drawing.Image)
        Me.tsHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsHelp.Margin = New System.Windows.Forms.Padding(3, 1, 0, 2)
        Me.tsHelp.Name = "tsHelp"
        Me.tsHelp.Size = New System.Drawing.Size(23, 22)
        Me.tsHelp.ToolTipText = "操作説明書を開く"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.AutoSize = False
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(60, 22)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ssLabel3, Me.ssLabel1, Me.ssLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 506)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(776, 28)
        Me.StatusStrip1.TabIndex = 45
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ssLabel3
        '
        Me.ssLabel3.BackColor = System.Drawing.Color.Transparent
        Me.ssLabel3.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ssLabel3.Margin = New System.Windows.Forms.Padding(20, 3, 0, 2)
        Me.ssLabel3.Name = "ssLabel3"
        Me.ssLabel3.Size = New System.Drawing.Size(66, 23)
        Me.ssLabel3.Text = "[Esc]閉じる"
        Me.ssLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ssLabel1
        '
        Me.ssLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ssLabel1.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel1.Margin = New System.Windows.Forms.Padding(20, 3, 0, 2)
        Me.ssLabel1.Name = "ssLabel1"
        Me.ssLabel1.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.ssLabel1.Size = New System.Drawing.Size(53, 23)
        Me.ssLabel1.Text = "sslabel1"
        Me.ssLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ssLabel2
        '
        Me.ssLabel2.BackColor = System.Drawing.Color.Transparent
        Me.ssLabel2.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel2.Margin = New System.Windows.Forms.Padding(20, 3, 0, 2)
        Me.ssLabel2.Name = "ssLabel2"
        Me.ssLabel2.Size = New System.Drawing.Size(57, 23)
        Me.ssLabel2.Text = "ssLabel2"
        Me.ssLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmCopy
        '
        Me.cmCopy.Image = CType(resources.GetObject("cmCopy.Image"), System.Drawing.Image)
        Me.cmCopy.Name = "cmCopy"
        Me.cmCopy.Size = New System.Drawing.Size(310, 22)
        Me.cmCopy.Text = "コピー（未選択は全て）"
        '
        'cmCut
        '
        Me.cmCut.Image = CType(resources.GetObject("cmCut.Image"), System.Drawing.Image)
        Me.cmCut.Name = "cmCut"
        Me.cmCut.Size = New System.Drawing.Size(310, 22)
        Me.cmCut.Text = "切り取り"
        '
        'cmPaste
        '
        Me.cmPaste.Image = CType(resources.GetObject("cmPaste.Image"), System.Drawing.Image)
        Me.cmPaste.Name = "cmPaste"
        Me.cmPaste.Size = New System.Drawing.Size(310, 22)
        Me.cmPaste.Text = "貼り付け"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(307, 6)
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(307, 6)
        '
        'cmAll_Select
        '
        Me.cmAll_Select.Image = CType(resources.GetObject("cmAll_Select.Image"), System.Drawing.Image)
        Me.cmAll_Select.Name = "cmAll_Select"
        Me.cmAll_Select.Size = New System.Drawing.Size(310, 22)
        Me.cmAll_Select.Text = "すべて選択"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(307, 6)
        '
        'cmFont
        '
        Me.cmFont.Image = CType(resources.GetObject("cmFont.Image"), System.Drawing.Image)
        Me.cmFont.Name = "cmFont"
        Me.cmFont.Size = New System.Drawing.Size(310, 22)
        Me.cmFont.Text = "フォント変更"
        '
        'cmFontColor
        '
        Me.cmFontColor.Image = CType(resources.GetObject("cmFontColor.Image"), System.Drawing.Image)
        Me.cmFontColor.Name = "cmFontColor"
        Me.cmFontColor.Size = New System.Drawing.Size(310, 22)
        Me.cmFontColor.Text = "フォントカラー変更"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(307, 6)
        '
        'cmDelete
        '
        Me.cmDelete.Image = CType(resources.GetObject("cmDelete.Image"), System.Drawing.Image)
        Me.cmDelete.Name = "cmDelete"
        Me.cmDelete.Size = New System.Drawing.Size(310, 22)
        Me.cmDelete.Text = "削除"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(307, 6)
        '
        'cmUndo
        '
        Me.cmUndo.Image = CType(resources.GetObject("cmUndo.Image"), System.Drawing.Image)
        Me.cmUndo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.cmUndo.Name = "cmUndo"
        Me.cmUndo.Size = New System.Drawing.Size(310, 22)
        Me.cmUndo.Text = "Undo(元に戻す)"
        '
        'cmRedo
        '
        Me.cmRedo.Image = CType(resources.GetObject("cmRedo.Image"), System.Drawing.Image)
        Me.cmRedo.Name = "cmRedo"
        Me.cmRedo.Size = New System.Drawing.Size(310, 22)
        Me.cmRedo.Text = "Redo(やり直す)"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(307, 6)
        '
        'cmMark
        '
        Me.cmMark.Image = CType(resources.GetObject("cmMark.Image"), System.Drawing.Image)
        Me.cmMark.Name = "cmMark"
        Me.cmMark.Size = New System.Drawing.Size(310, 22)
        Me.cmMark.Text = "マークを貼る､または消す（ﾏｲﾌﾚｰｽﾞﾘｰﾀﾞの対象）"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(307, 6)
        '
        'cmCancel
        '
        Me.cmCancel.Name = "cmCancel"
        Me.cmCancel.Size = New System.Drawing.Size(310, 22)
        Me.cmCancel.Text = "キャンセル"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCopy, Me.cmCut, Me.cmPaste, Me.ToolStripSeparator7, Me.cmPhotoPaste, Me.ToolStripSeparator8, Me.cmAll_Select, Me.ToolStripSeparator9, Me.cmFont, Me.cmFontColor, Me.cmAllFont, Me.cmAllFontColor, Me.ToolStripSeparator10, Me.cmDelete, Me.ToolStripSeparator11, Me.cmUndo, Me.cmRedo, Me.ToolStripSeparator12, Me.cmMark, Me.ToolStripSeparator13, Me.cmCancel})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(311, 354)
        '
        'cmPhotoPaste
        '
        Me.cmPhotoPaste.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmPhotoPaste1, Me.cmPhotoPaste2})
        Me.cmPhotoPaste.Image = CType(resources.GetObject("cmPhotoPaste.Image"), System.Drawing.Image)
        Me.cmPhotoPaste.Name = "cmPhotoPaste"
        Me.cmPhotoPaste.Size = New System.Drawing.Size(310, 22)
        Me.cmPhotoPaste.Text = "写真の貼り付け"
        '
        'cmPhotoPaste1
        '
        Me.cmPhotoPaste1.Image = CType(resources.GetObject("cmPhotoPaste1.Image"), System.Drawing.Image)
        Me.cmPhotoPaste1.Name = "cmPhotoPaste1"
        Me.cmPhotoPaste1.Size = New System.Drawing.Size(218, 22)
        Me.cmPhotoPaste1.Text = "選択した写真の貼り付け"
        '
        'cmPhotoPaste2
        '
        Me.cmPhotoPaste2.Image = CType(resources.GetObject("cmPhotoPaste2.Image"), System.Drawing.Image)
        Me.cmPhotoPaste2.Name = "cmPhotoPaste2"
        Me.cmPhotoPaste2.Size = New System.Drawing.Size(218, 22)
        Me.cmPhotoPaste2.Text = "クリップボードの写真の貼り付け"
        '
        'cmAllFont
        '
        Me.cmAllFont.Image = CType(resources.GetObject("cmAllFont.Image"), System.Drawing.Image)
        Me.cmAllFont.Name = "cmAllFont"
        Me.cmAllFont.Size = New System.Drawing.Size(310, 22)
        Me.cmAllFont.Text = "見開きページ全体のフォント変更"
        '
        'cmAllFontColor
        '
        Me.cmAllFontColor.Image = CType(resources.GetObject("cmAllFontColor.Image"), System.Drawing.Image)
        Me.cmAllFontColor.Name = "cmAllFontColor"
        Me.cmAllFontColor.Size = New System.Drawing.Size(310, 22)
        Me.cmAllFontColor.Text = "見開きページ全体のフォントカラー変更"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmCatAdd, Me.cmSheetAdd, Me.ToolStripSeparator15, Me.cmNameHenko, Me.cmTDelete, Me.ToolStripSeparator16, Me.cmInputAreaSu, Me.ToolStripSeparator18, Me.cmFirstOpen, Me.cmReset, Me.ToolStripSeparator17, Me.cmCancel2})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(196, 204)
        '
        'cmCatAdd
        '
        Me.cmCatAdd.Image = CType(resources.GetObject("cmCatAdd.Image"), System.Drawing.Image)
        Me.cmCatAdd.Name = "cmCatAdd"
        Me.cmCatAdd.Size = New System.Drawing.Size(195, 22)
        Me.cmCatAdd.Text = "新規カテゴリの作成"
        '
        'cmSheetAdd
        '
        Me.cmSheetAdd.Image = CType(resources.GetObject("cmSheetAdd.Image"), System.Drawing.Image)
        Me.cmSheetAdd.Name = "cmSheetAdd"
        Me.cmSheetAdd.Size = New System.Drawing.Size(195, 22)
        Me.cmSheetAdd.Text = "新規シートの作成"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(192, 6)
        '
        'cmNameHenko
        '
        Me.cmNameHenko.Name = "cmNameHenko"
        Me.cmNameHenko.Size = New System.Drawing.Size(195, 22)
        Me.cmNameHenko.Text = "名前の変更"
        '
        'cmTDelete
        '
        Me.cmTDelete.Image = CType(resources.GetObject("cmTDelete.Image"), System.Drawing.Image)
        Me.cmTDelete.Name = "cmTDelete"
        Me.cmTDelete.Size = New System.Drawing.Size(195, 22)
        Me.cmTDelete.Text = "削除"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(192, 6)
        '
        'cmInputAreaSu
        '
        Me.cmInputAreaSu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OptionItem02, Me.OptionItem04, Me.OptionItem06, Me.OptionItem08, Me.OptionItem10, Me.OptionItem12, Me.OptionItem14, Me.OptionItem16, Me.OptionItem18, Me.OptionItem20})
        Me.cmInputAreaSu.Name = "cmInputAreaSu"
        Me.cmInputAreaSu.Size = New System.Drawing.Size(195, 22)
        Me.cmInputAreaSu.Text = "入力域の数"
        '
        'OptionItem02
        '
        Me.OptionItem02.Name = "OptionItem02"
        Me.OptionItem02.Size = New System.Drawing.Size(98, 22)
        Me.OptionItem02.Text = "2個"
        '
        'OptionItem04
        '
        Me.OptionItem04.Name = "OptionItem04"
        Me.OptionItem04.Size = New System.Drawing.Size(98, 22)
        Me.OptionItem04.Text = "4個"
        '
        'OptionItem06
        '
        Me.OptionItem06.Name = "OptionItem06"
        Me.OptionItem06.Size = New System.Drawing.Size(98, 22)
        Me.OptionItem06.Text = "6個"
        '
        'OptionItem08
        '
        Me.OptionItem08.Name = "OptionItem08"
        Me.OptionItem08.Size = New System.Drawing.Size(98, 22)
        Me.OptionItem08.Text = "8個"
        '
        'OptionItem10
        '
        Me.OptionItem10.Name = "OptionItem10"
        Me.OptionItem10.Size = New System.Drawing.Size(98, 22)
        Me.OptionItem10.Text = "10個"
        '
        'OptionItem12
        '
        Me.OptionItem12.Name = "OptionItem12"
        Me.OptionItem12.Size = New System.Drawing.Size(98, 22)
        Me.OptionItem12.Text = "12個"
        '
        'OptionItem14
        '
        Me.OptionItem14.Name = "OptionItem14"
        Me.OptionItem14.Size = New System.Drawing.Size(98, 22)
        Me.OptionItem14.Text = "14個"
        '
        'OptionItem16
        '
        Me.OptionItem16.Name = "OptionItem16"
        Me.OptionItem16.Size = New System.Drawing.Size(98, 22)
        Me.OptionItem16.Text = "16個"
        '
        'OptionItem18
        '
        Me.OptionItem18.Name = "OptionItem18"
        Me.OptionItem18.Size = New System.Drawing.Size(98, 22)
        Me.OptionItem18.Text = "18個"
        '
        'OptionItem20
        '
        Me.OptionItem20.Name = "OptionItem20"
        Me.OptionItem20.Size = New System.Drawing.Size(98, 22)
        Me.OptionItem20.Text = "20個"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(192, 6)
        '
        'cmFirstOpen
        '
        Me.cmFirstOpen.Image = CType(resources.GetObject("cmFirstOpen.Image"), System.Drawing.Image)
        Me.cmFirstOpen.Name = "cmFirstOpen"
        Me.cmFirstOpen.Size = New System.Drawing.Size(195, 22)
        Me.cmFirstOpen.Text = "最初にこのシートを開く"
        '
        'cmReset
        '
        Me.cmReset.Image = CType(resources.GetObject("cmReset.Image"), System.Drawing.Image)
        Me.cmReset.Name = "cmReset"
        Me.cmReset.Size = New System.Drawing.Size(195, 22)
        Me.cmReset.Text = "最初に開くシートをリセット"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(192, 6)
        '
        'cmCancel2
        '
        Me.cmCancel2.Name = "cmCancel2"
        Me.cmCancel2.Size = New System.Drawing.Size(195, 22)
        Me.cmCancel2.Text = "キャンセル"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(776, 534)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(640, 479)
        Me.Name = "Form1"
        Me.Text = "徒然マイフレーズ"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PicNext2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicNext1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBack2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBack1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
