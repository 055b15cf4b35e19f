Namespace CyvoNo.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGraph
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraph))
        Me.Check2_1 = New System.Windows.Forms.CheckBox()
        Me.Check2_0 = New System.Windows.Forms.CheckBox()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.Check2_2 = New System.Windows.Forms.CheckBox()
        Me.Check2_3 = New System.Windows.Forms.CheckBox()
        Me.tsBackW = New System.Windows.Forms.ToolStripButton()
        Me.tsNextM = New System.Windows.Forms.ToolStripButton()
        Me.tsBackM = New System.Windows.Forms.ToolStripButton()
        Me.tsNextW = New System.Windows.Forms.ToolStripButton()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.tsExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsNextY = New System.Windows.Forms.ToolStripButton()
        Me.tsToday = New System.Windows.Forms.ToolStripButton()
        Me.tsBackY = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsHelp = New System.Windows.Forms.ToolStripButton()
        Me.Option1_0 = New System.Windows.Forms.RadioButton()
        Me.Option1_1 = New System.Windows.Forms.RadioButton()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.Option1_3 = New System.Windows.Forms.RadioButton()
        Me.Option1_2 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.Option2_1 = New System.Windows.Forms.RadioButton()
        Me.Option2_0 = New System.Windows.Forms.RadioButton()
        Me.Check2_5 = New System.Windows.Forms.CheckBox()
        Me.Check2_4 = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ScrollLabel = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1_1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1_0 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Check2_1
        '
        Me.Check2_1.AutoSize = True
        Me.Check2_1.BackColor = System.Drawing.Color.Transparent
        Me.Check2_1.Checked = True
        Me.Check2_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check2_1.ForeColor = System.Drawing.Color.Black
        Me.Check2_1.Location = New System.Drawing.Point(177, 28)
        Me.Check2_1.Name = "Check2_1"
        Me.Check2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check2_1.Size = New System.Drawing.Size(51, 22)
        Me.Check2_1.TabIndex = 35
        Me.Check2_1.Text = "９時"
        Me.Check2_1.UseVisualStyleBackColor = False
        '
        'Check2_0
        '
        Me.Check2_0.AutoSize = True
        Me.Check2_0.BackColor = System.Drawing.Color.Transparent
        Me.Check2_0.Checked = True
        Me.Check2_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check2_0.ForeColor = System.Drawing.Color.Black
        Me.Check2_0.Location = New System.Drawing.Point(121, 28)
        Me.Check2_0.Name = "Check2_0"
        Me.Check2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check2_0.Size = New System.Drawing.Size(51, 22)
        Me.Check2_0.TabIndex = 34
        Me.Check2_0.Text = "６時"
        Me.Check2_0.UseVisualStyleBackColor = False
        '
        'Check2_2
        '
        Me.Check2_2.AutoSize = True
        Me.Check2_2.BackColor = System.Drawing.Color.Transparent
        Me.Check2_2.Checked = True
        Me.Check2_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check2_2.ForeColor = System.Drawing.Color.Black
        Me.Check2_2.Location = New System.Drawing.Point(234, 28)
        Me.Check2_2.Name = "Check2_2"
        Me.Check2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check2_2.Size = New System.Drawing.Size(53, 22)
        Me.Check2_2.TabIndex = 31
        Me.Check2_2.Text = "12時"
        Me.Check2_2.UseVisualStyleBackColor = False
        '
        'Check2_3
        '
        Me.Check2_3.AutoSize = True
        Me.Check2_3.BackColor = System.Drawing.Color.Transparent
        Me.Check2_3.Checked = True
        Me.Check2_3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check2_3.ForeColor = System.Drawing.Color.Black
        Me.Check2_3.Location = New System.Drawing.Point(121, 49)
        Me.Check2_3.Name = "Check2_3"
        Me.Check2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check2_3.Size = New System.Drawing.Size(53, 22)
        Me.Check2_3.TabIndex = 30
        Me.Check2_3.Text = "15時"
        Me.Check2_3.UseVisualStyleBackColor = False
        '
        'tsBackW
        '
        Me.tsBackW.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBackW.Image = CType(resources.GetObject("tsBackW.Image"), System.Drawing.Image)
        Me.tsBackW.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBackW.Name = "tsBackW"
        Me.tsBackW.Size = New System.Drawing.Size(23, 37)
        Me.tsBackW.ToolTipText = "前週に戻る"
        '
        'tsNextM
        '
        Me.tsNextM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsNextM.Image = CType(resources.GetObject("tsNextM.Image"), System.Drawing.Image)
        Me.tsNextM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsNextM.Name = "tsNextM"
        Me.tsNextM.Size = New System.Drawing.Size(23, 37)
        Me.tsNextM.ToolTipText = "翌月に進む"
        '
        'tsBackM
        '
        Me.tsBackM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBackM.Image = CType(resources.GetObject("tsBackM.Image"), System.Drawing.Image)
        Me.tsBackM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBackM.Name = "tsBackM"
        Me.tsBackM.Size = New System.Drawing.Size(23, 37)
        Me.tsBackM.ToolTipText = "前月に戻る"
        '
        'tsNextW
        '
        Me.tsNextW.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsNextW.Image = CType(resources.GetObject("tsNextW.Image"), System.Drawing.Image)
        Me.tsNextW.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsNextW.Name = "tsNextW"
        Me.tsNextW.Size = New System.Drawing.Size(23, 37)
        Me.tsNextW.ToolTipText = "翌週に進む"
        '
        'DataGridView1
        '
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(887, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(360, 473)
        Me.DataGridView1.TabIndex = 75
        '
        'tsExit
        '
        Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExit.Image = CType(resources.GetObject("tsExit.Image"), System.Drawing.Image)
        Me.tsExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExit.Name = "tsExit"
        Me.tsExit.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.tsExit.Size = New System.Drawing.Size(23, 37)
        Me.tsExit.ToolTipText = "ウィンドウを閉じる"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 40)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 40)
        '
        'tsPrint
        '
        Me.tsPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsPrint.Image = CType(resources.GetObject("tsPrint.Image"), System.Drawing.Image)
        Me.tsPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsPrint.Margin = New System.Windows.Forms.Padding(5, 1, 1, 2)
        Me.tsPrint.Name = "tsPrint"
        Me.tsPrint.Size = New System.Drawing.Size(23, 37)
        Me.tsPrint.ToolTipText = "プレビューウィンドウを開く"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExit, Me.ToolStripSeparator1, Me.tsNextY, Me.tsNextM, Me.tsNextW, Me.tsToday, Me.tsBackW, Me.tsBackM, Me.tsBackY, Me.ToolStripSeparator3, Me.tsPrint, Me.ToolStripLabel1, Me.ToolStripSeparator2, Me.tsHelp})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 591)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 50, 0)
        Me.ToolStrip1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ToolStrip1.Size = New System.Drawing.Size(1249, 40)
        Me.ToolStrip1.TabIndex = 74
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsNextY
        '
        Me.tsNextY.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsNextY.Image = CType(resources.GetObject("tsNextY.Image"), System.Drawing.Image)
        Me.tsNextY.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsNextY.Name = "tsNextY"
        Me.tsNextY.Size = New System.Drawing.Size(23, 37)
        Me.tsNextY.ToolTipText = "翌年に進む"
        '
        'tsToday
        '
        Me.tsToday.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsToday.Image = CType(resources.GetObject("tsToday.Image"), System.Drawing.Image)
        Me.tsToday.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsToday.Name = "tsToday"
        Me.tsToday.Size = New System.Drawing.Size(23, 37)
        Me.tsToday.ToolTipText = "当日に戻る"
        '
        'tsBackY
        '
        Me.tsBackY.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBackY.Image = CType(resources.GetObject("tsBackY.Image"), System.Drawing.Image)
        Me.tsBackY.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBackY.Name = "tsBackY"
        Me.tsBackY.Size = New System.Drawing.Size(23, 37)
        Me.tsBackY.ToolTipText = "前年に戻る"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(30, 1, 0, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripLabel1.Size = New System.Drawing.Size(323, 37)
        Me.ToolStripLabel1.Text = "[Esc]閉じる [←]前週  [→]翌週  [↓]前月 [↑]翌月 [Home]当日"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 40)
        '
        'tsHelp
        '
        Me.tsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsHelp.Image = CType(resources.GetObject("tsHelp.Image"), System.Drawing.Image)
        Me.tsHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsHelp.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.tsHelp.Name = "tsHelp"
        Me.tsHelp.Size = New System.Drawing.Size(23, 37)
        Me.tsHelp.ToolTipText = "操作説明書を開く"
        '
        'Option1_0
        '
        Me.Option1_0.AutoSize = True
        Me.Option1_0.BackColor = System.Drawing.Color.Transparent
        Me.Option1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option1_0.ForeColor = System.Drawing.Color.Black
        Me.Option1_0.Location = New System.Drawing.Point(16, 24)
        Me.Option1_0.Name = "Option1_0"
        Me.Option1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option1_0.Size = New System.Drawing.Size(52, 22)
        Me.Option1_0.TabIndex = 43
        Me.Option1_0.TabStop = True
        Me.Option1_0.Text = "70℃"
        Me.Option1_0.UseVisualStyleBackColor = False
        '
        'Option1_1
        '
        Me.Option1_1.AutoSize = True
        Me.Option1_1.BackColor = System.Drawing.Color.Transparent
        Me.Option1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option1_1.ForeColor = System.Drawing.Color.Black
        Me.Option1_1.Location = New System.Drawing.Point(68, 24)
        Me.Option1_1.Name = "Option1_1"
        Me.Option1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option1_1.Size = New System.Drawing.Size(52, 22)
        Me.Option1_1.TabIndex = 41
        Me.Option1_1.TabStop = True
        Me.Option1_1.Text = "60℃"
        Me.Option1_1.UseVisualStyleBackColor = False
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox1.Location = New System.Drawing.Point(91, 52)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox1.Size = New System.Drawing.Size(49, 23)
        Me.ComboBox1.TabIndex = 40
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.CheckBox3)
        Me.Frame1.Controls.Add(Me.CheckBox2)
        Me.Frame1.Controls.Add(Me.CheckBox1)
        Me.Frame1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame1.ForeColor = System.Drawing.Color.Black
        Me.Frame1.Location = New System.Drawing.Point(1030, 492)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(206, 88)
        Me.Frame1.TabIndex = 46
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "オプション"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(13, 60)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(177, 22)
        Me.CheckBox3.TabIndex = 49
        Me.CheckBox3.Text = "区切りの縦ﾊﾞｰを表示しない"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(13, 40)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(135, 22)
        Me.CheckBox2.TabIndex = 48
        Me.CheckBox2.Text = "ｸﾞﾗﾌに値を表示する"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
        Me.CheckBox1.Cursor = System.Windows.Forms.Cursors.Default
        Me.CheckBox1.ForeColor = System.Drawing.Color.Black
        Me.CheckBox1.Location = New System.Drawing.Point(13, 20)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CheckBox1.Size = New System.Drawing.Size(135, 22)
        Me.CheckBox1.TabIndex = 47
        Me.CheckBox1.Text = "ｸﾞﾗﾌの線を接続する"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'Frame2
        '
        Me.Frame2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me.Option1_3)
        Me.Frame2.Controls.Add(Me.Option1_2)
        Me.Frame2.Controls.Add(Me.Option1_0)
        Me.Frame2.Controls.Add(Me.Option1_1)
        Me.Frame2.Controls.Add(Me.Label3)
        Me.Frame2.Controls.Add(Me.ComboBox1)
        Me.Frame2.Controls.Add(Me.Label4)
        Me.Frame2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame2.ForeColor = System.Drawing.Color.Black
        Me.Frame2.Location = New System.Drawing.Point(443, 492)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(260, 88)
        Me.Frame2.TabIndex = 39
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "表示範囲"
        '
        'Option1_3
        '
        Me.Option1_3.AutoSize = True
        Me.Option1_3.BackColor = System.Drawing.Color.Transparent
        Me.Option1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option1_3.ForeColor = System.Drawing.Color.Black
        Me.Option1_3.Location = New System.Drawing.Point(169, 24)
        Me.Option1_3.Name = "Option1_3"
        Me.Option1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option1_3.Size = New System.Drawing.Size(52, 22)
        Me.Option1_3.TabIndex = 47
        Me.Option1_3.TabStop = True
        Me.Option1_3.Text = "40℃"
        Me.Option1_3.UseVisualStyleBackColor = False
        '
        'Option1_2
        '
        Me.Option1_2.AutoSize = True
        Me.Option1_2.BackColor = System.Drawing.Color.Transparent
        Me.Option1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option1_2.ForeColor = System.Drawing.Color.Black
        Me.Option1_2.Location = New System.Drawing.Point(119, 24)
        Me.Option1_2.Name = "Option1_2"
        Me.Option1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option1_2.Size = New System.Drawing.Size(52, 22)
        Me.Option1_2.TabIndex = 46
        Me.Option1_2.TabStop = True
        Me.Option1_2.Text = "50℃"
        Me.Option1_2.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(43, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(44, 18)
        Me.Label3.TabIndex = 45
        Me.Label3.Text = "最高値"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(144, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(20, 18)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "℃"
        '
        'Frame3
        '
        Me.Frame3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame3.BackColor = System.Drawing.Color.Transparent
        Me.Frame3.Controls.Add(Me.Option2_1)
        Me.Frame3.Controls.Add(Me.Option2_0)
        Me.Frame3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Frame3.ForeColor = System.Drawing.Color.Black
        Me.Frame3.Location = New System.Drawing.Point(81, 492)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(87, 88)
        Me.Frame3.TabIndex = 36
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "表示単位"
        '
        'Option2_1
        '
        Me.Option2_1.AutoSize = True
        Me.Option2_1.BackColor = System.Drawing.Color.Transparent
        Me.Option2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option2_1.ForeColor = System.Drawing.Color.Black
        Me.Option2_1.Location = New System.Drawing.Point(13, 45)
        Me.Option2_1.Name = "Option2_1"
        Me.Option2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option2_1.Size = New System.Drawing.Size(62, 22)
        Me.Option2_1.TabIndex = 38
        Me.Option2_1.TabStop = True
        Me.Option2_1.Text = "週平均"
        Me.Option2_1.UseVisualStyleBackColor = False
        '
        'Option2_0
        '
        Me.Option2_0.AutoSize = True
        Me.Option2_0.BackColor = System.Drawing.Color.Transparent
        Me.Option2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Option2_0.ForeColor = System.Drawing.Color.Black
        Me.Option2_0.Location = New System.Drawing.Point(13, 24)
        Me.Option2_0.Name = "Option2_0"
        Me.Option2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Option2_0.Size = New System.Drawing.Size(38, 22)
        Me.Option2_0.TabIndex = 37
        Me.Option2_0.TabStop = True
        Me.Option2_0.Text = "日"
        Me.Option2_0.UseVisualStyleBackColor = False
        '
        'Check2_5
        '
        Me.Check2_5.AutoSize = True
        Me.Check2_5.BackColor = System.Drawing.Color.Transparent
        Me.Check2_5.Checked = True
        Me.Check2_5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check2_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check2_5.ForeColor = System.Drawing.Color.Black
        Me.Check2_5.Location = New System.Drawing.Point(234, 49)
        Me.Check2_5.Name = "Check2_5"
        Me.Check2_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check2_5.Size = New System.Drawing.Size(53, 22)
        Me.Check2_5.TabIndex = 28
        Me.Check2_5.Text = "21時"
        Me.Check2_5.UseVisualStyleBackColor = False
        '
        'Check2_4
        '
        Me.Check2_4.AutoSize = True
        Me.Check2_4.BackColor = System.Drawing.Color.Transparent
        Me.Check2_4.Checked = True
        Me.Check2_4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check2_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Check2_4.ForeColor = System.Drawing.Color.Black
        Me.Check2_4.Location = New System.Drawing.Point(177, 49)
        Me.Check2_4.Name = "Check2_4"
        Me.Check2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Check2_4.Size = New System.Drawing.Size(53, 22)
        Me.Check2_4.TabIndex = 29
        Me.Check2_4.Text = "18時"
        Me.Check2_4.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.ScrollLabel)
        Me.Panel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Panel1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel1.Location = New System.Drawing.Point(4, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel1.Size = New System.Drawing.Size(881, 473)
        Me.Panel1.TabIndex = 72
        Me.Panel1.TabStop = True
        '
        'ScrollLabel
        '
        Me.ScrollLabel.Location = New System.Drawing.Point(843, 8)
        Me.ScrollLabel.Name = "ScrollLabel"
        Me.ScrollLabel.Size = New System.Drawing.Size(13, 23)
        Me.ScrollLabel.TabIndex = 1
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'ComboBox2
        '
        Me.ComboBox2.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox2.Location = New System.Drawing.Point(9, 34)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox2.Size = New System.Drawing.Size(49, 23)
        Me.ComboBox2.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.ComboBox2, "表示する列数を指定します")
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.Check2_5)
        Me.GroupBox3.Controls.Add(Me.RadioButton1_1)
        Me.GroupBox3.Controls.Add(Me.Check2_4)
        Me.GroupBox3.Controls.Add(Me.RadioButton1_0)
        Me.GroupBox3.Controls.Add(Me.Check2_3)
        Me.GroupBox3.Controls.Add(Me.Check2_0)
        Me.GroupBox3.Controls.Add(Me.Check2_1)
        Me.GroupBox3.Controls.Add(Me.Check2_2)
        Me.GroupBox3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(718, 492)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(298, 88)
        Me.GroupBox3.TabIndex = 48
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "表示データ"
        '
        'RadioButton1_1
        '
        Me.RadioButton1_1.AutoSize = True
        Me.RadioButton1_1.Location = New System.Drawing.Point(16, 49)
        Me.RadioButton1_1.Name = "RadioButton1_1"
        Me.RadioButton1_1.Size = New System.Drawing.Size(81, 22)
        Me.RadioButton1_1.TabIndex = 1
        Me.RadioButton1_1.TabStop = True
        Me.RadioButton1_1.Text = "3時間単位"
        Me.RadioButton1_1.UseVisualStyleBackColor = True
        '
        'RadioButton1_0
        '
        Me.RadioButton1_0.AutoSize = True
        Me.RadioButton1_0.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButton1_0.Location = New System.Drawing.Point(16, 27)
        Me.RadioButton1_0.Name = "RadioButton1_0"
        Me.RadioButton1_0.Size = New System.Drawing.Size(86, 22)
        Me.RadioButton1_0.TabIndex = 0
        Me.RadioButton1_0.TabStop = True
        Me.RadioButton1_0.Text = "最高・最低"
        Me.RadioButton1_0.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.ComboBox2)
        Me.GroupBox2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(183, 492)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(68, 88)
        Me.GroupBox2.TabIndex = 47
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "列数"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.ComboBox3)
        Me.GroupBox1.Font = New System.Drawing.Font("メイリオ", 9.0!)
        Me.GroupBox1.Location = New System.Drawing.Point(265, 492)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(164, 88)
        Me.GroupBox1.TabIndex = 150
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "グラフのタイプ"
        '
        'ComboBox3
        '
        Me.ComboBox3.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!)
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"棒グラフ+線グラフ", "線グラフ", "棒グラフ"})
        Me.ComboBox3.Location = New System.Drawing.Point(18, 34)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(131, 23)
        Me.ComboBox3.TabIndex = 0
        '
        'frmGraph
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1249, 631)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmGraph"
        Me.Text = "気温の推移グラフ"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Check2_1 As System.Windows.Forms.CheckBox
    Public WithEvents Check2_0 As System.Windows.Forms.CheckBox
    Friend WithEvents PageSetupDialog1 As PageSetupDialog
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Public WithEvents Check2_2 As System.Windows.Forms.CheckBox
    Public WithEvents Check2_3 As System.Windows.Forms.CheckBox
    Friend WithEvents tsBackW As ToolStripButton
    Friend WithEvents tsNextM As ToolStripButton
    Friend WithEvents tsBackM As ToolStripButton
    Friend WithEvents tsNextW As ToolStripButton
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents tsExit As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tsPrint As ToolStripButton
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsToday As ToolStripButton
    Friend WithEvents tsBackY As ToolStripButton
    Friend WithEvents tsNextY As ToolStripButton
    Public WithEvents Option1_0 As RadioButton
    Public WithEvents Option1_1 As RadioButton
    Public WithEvents ComboBox1 As ComboBox
    Public WithEvents Frame1 As GroupBox
    Public WithEvents CheckBox1 As CheckBox
    Public WithEvents Frame2 As GroupBox
    Public WithEvents Label3 As Label
    Public WithEvents Label4 As Label
    Public WithEvents Frame3 As GroupBox
    Public WithEvents Option2_1 As RadioButton
    Public WithEvents Option2_0 As RadioButton
    Public WithEvents Check2_4 As CheckBox
    Public WithEvents Check2_5 As CheckBox
    Public WithEvents Panel1 As Panel
    Public WithEvents ToolTip1 As ToolTip
    Friend WithEvents GroupBox2 As GroupBox
    Public WithEvents ComboBox2 As ComboBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents RadioButton1_1 As RadioButton
    Friend WithEvents RadioButton1_0 As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ComboBox3 As ComboBox
    Friend WithEvents CheckBox2 As CheckBox
    Public WithEvents Option1_2 As RadioButton
    Public WithEvents Option1_3 As RadioButton
    Friend WithEvents ScrollLabel As Label
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsHelp As ToolStripButton
End Class
End Namespace
