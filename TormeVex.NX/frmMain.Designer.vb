Namespace TormeVex.NX
Partial Class frmMain
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
		Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Me.Label1_4 = New System.Windows.Forms.Label
		Me.Label1_5 = New System.Windows.Forms.Label
		Me.Label4_5 = New System.Windows.Forms.Label
		Me.Label4_4 = New System.Windows.Forms.Label
		Me.Label4_3 = New System.Windows.Forms.Label
		Me.Label4_2 = New System.Windows.Forms.Label
		Me.Label4_1 = New System.Windows.Forms.Label
		Me.Shape3 = New System.Windows.Forms.Label
		Me.Label3_1 = New System.Windows.Forms.Label
		Me.Label3_0 = New System.Windows.Forms.Label
		Me.Label4_0 = New System.Windows.Forms.Label
		Me.Label1_0 = New System.Windows.Forms.Label
		Me.Label1_1 = New System.Windows.Forms.Label
		Me.Label1_2 = New System.Windows.Forms.Label
		Me.Label1_3 = New System.Windows.Forms.Label
		Me.Line3_1 = New System.Windows.Forms.Label
		Me.Line3_0 = New System.Windows.Forms.Label
		Me.tsToHome = New System.Windows.Forms.ToolStripButton
		Me.tsNextW = New System.Windows.Forms.ToolStripButton
		Me.tsExit = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.tsBackM = New System.Windows.Forms.ToolStripButton
		Me.tsNextY = New System.Windows.Forms.ToolStripButton
		Me.tsBackW = New System.Windows.Forms.ToolStripButton
		Me.tsNextM = New System.Windows.Forms.ToolStripButton
		Me.DataGridView1 = New System.Windows.Forms.DataGridView
		Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
		Me.tsBackY = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.tsExport = New System.Windows.Forms.ToolStripButton
		Me.tsRank = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
		Me.tsPrint = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
		Me.tsGraph = New System.Windows.Forms.ToolStripButton
		Me.tsHelp = New System.Windows.Forms.ToolStripButton
		Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
		Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
		Me.CheckBox1 = New System.Windows.Forms.CheckBox
		Me.CheckBox2 = New System.Windows.Forms.CheckBox
		Me.Radio1_4 = New System.Windows.Forms.RadioButton
		Me.Radio1_3 = New System.Windows.Forms.RadioButton
		Me.Radio1_2 = New System.Windows.Forms.RadioButton
		Me.Radio1_1 = New System.Windows.Forms.RadioButton
		Me.Radio1_0 = New System.Windows.Forms.RadioButton
		Me.SinchoBtn = New System.Windows.Forms.Button
		Me.Text1 = New System.Windows.Forms.TextBox
		Me.Label3_6 = New System.Windows.Forms.Label
		Me.GroupBox5 = New System.Windows.Forms.GroupBox
		Me.Label3_5 = New System.Windows.Forms.Label
		Me.Shape4 = New System.Windows.Forms.Label
		Me.Radio2_1 = New System.Windows.Forms.RadioButton
		Me.Radio2_0 = New System.Windows.Forms.RadioButton
		Me.GroupBox4 = New System.Windows.Forms.GroupBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.Radio1_10 = New System.Windows.Forms.RadioButton
		Me.Radio1_9 = New System.Windows.Forms.RadioButton
		Me.Radio1_8 = New System.Windows.Forms.RadioButton
		Me.Radio1_7 = New System.Windows.Forms.RadioButton
		Me.Radio1_6 = New System.Windows.Forms.RadioButton
		Me.Radio1_5 = New System.Windows.Forms.RadioButton
		Me.GroupBox6 = New System.Windows.Forms.GroupBox
		Me.CheckBox4 = New System.Windows.Forms.CheckBox
		Me.CheckBox3 = New System.Windows.Forms.CheckBox
		Me.Label3_3 = New System.Windows.Forms.Label
		Me.Panel2 = New System.Windows.Forms.Panel
		Me.Label24 = New System.Windows.Forms.Label
		Me.Label12 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.Button1 = New System.Windows.Forms.Button
		Me.Panel6 = New System.Windows.Forms.Panel
		Me.Label28 = New System.Windows.Forms.Label
		Me.Label36 = New System.Windows.Forms.Label
		Me.Label40 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label44 = New System.Windows.Forms.Label
		Me.Panel7 = New System.Windows.Forms.Panel
		Me.Label50 = New System.Windows.Forms.Label
		Me.Label51 = New System.Windows.Forms.Label
		Me.Label56 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label59 = New System.Windows.Forms.Label
		Me.Panel8 = New System.Windows.Forms.Panel
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label102 = New System.Windows.Forms.Label
		Me.Label100 = New System.Windows.Forms.Label
		Me.Label101 = New System.Windows.Forms.Label
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.GroupBox3 = New System.Windows.Forms.GroupBox
		Me.ComboBox1 = New System.Windows.Forms.ComboBox
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.ComboBox2 = New System.Windows.Forms.ComboBox
		Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn
		CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ToolStrip1.SuspendLayout()
		Me.GroupBox5.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox6.SuspendLayout()
		Me.Panel2.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.Panel6.SuspendLayout()
		Me.Panel7.SuspendLayout()
		Me.Panel8.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'Label1_4
		'
		Me.Label1_4.BackColor = System.Drawing.Color.Transparent
		Me.Label1_4.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label1_4, "Label1_4")
		Me.Label1_4.ForeColor = System.Drawing.Color.White
		Me.Label1_4.Name = "Label1_4"
		'
		'Label1_5
		'
		Me.Label1_5.BackColor = System.Drawing.Color.Transparent
		Me.Label1_5.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label1_5, "Label1_5")
		Me.Label1_5.ForeColor = System.Drawing.Color.White
		Me.Label1_5.Name = "Label1_5"
		'
		'Label4_5
		'
		resources.ApplyResources(Me.Label4_5, "Label4_5")
		Me.Label4_5.BackColor = System.Drawing.Color.Transparent
		Me.Label4_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4_5.ForeColor = System.Drawing.Color.White
		Me.Label4_5.Name = "Label4_5"
		'
		'Label4_4
		'
		resources.ApplyResources(Me.Label4_4, "Label4_4")
		Me.Label4_4.BackColor = System.Drawing.Color.Transparent
		Me.Label4_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4_4.ForeColor = System.Drawing.Color.White
		Me.Label4_4.Name = "Label4_4"
		'
		'Label4_3
		'
		resources.ApplyResources(Me.Label4_3, "Label4_3")
		Me.Label4_3.BackColor = System.Drawing.Color.Transparent
		Me.Label4_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4_3.ForeColor = System.Drawing.Color.White
		Me.Label4_3.Name = "Label4_3"
		'
		'Label4_2
		'
		resources.ApplyResources(Me.Label4_2, "Label4_2")
		Me.Label4_2.BackColor = System.Drawing.Color.Transparent
		Me.Label4_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4_2.ForeColor = System.Drawing.Color.White
		Me.Label4_2.Name = "Label4_2"
		'
		'Label4_1
		'
		resources.ApplyResources(Me.Label4_1, "Label4_1")
		Me.Label4_1.BackColor = System.Drawing.Color.Transparent
		Me.Label4_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4_1.ForeColor = System.Drawing.Color.White
		Me.Label4_1.Name = "Label4_1"
		'
		'Shape3
		'
		Me.Shape3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
		resources.ApplyResources(Me.Shape3, "Shape3")
		Me.Shape3.Name = "Shape3"
		'
		'Label3_1
		'
		resources.ApplyResources(Me.Label3_1, "Label3_1")
		Me.Label3_1.BackColor = System.Drawing.Color.Transparent
		Me.Label3_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_1.ForeColor = System.Drawing.SystemColors.Control
		Me.Label3_1.Name = "Label3_1"
		'
		'Label3_0
		'
		resources.ApplyResources(Me.Label3_0, "Label3_0")
		Me.Label3_0.BackColor = System.Drawing.Color.Transparent
		Me.Label3_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_0.ForeColor = System.Drawing.SystemColors.Control
		Me.Label3_0.Name = "Label3_0"
		'
		'Label4_0
		'
		resources.ApplyResources(Me.Label4_0, "Label4_0")
		Me.Label4_0.BackColor = System.Drawing.Color.Transparent
		Me.Label4_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4_0.ForeColor = System.Drawing.Color.White
		Me.Label4_0.Name = "Label4_0"
		'
		'Label1_0
		'
		Me.Label1_0.BackColor = System.Drawing.Color.Transparent
		Me.Label1_0.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label1_0, "Label1_0")
		Me.Label1_0.ForeColor = System.Drawing.Color.White
		Me.Label1_0.Name = "Label1_0"
		'
		'Label1_1
		'
		Me.Label1_1.BackColor = System.Drawing.Color.Transparent
		Me.Label1_1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label1_1, "Label1_1")
		Me.Label1_1.ForeColor = System.Drawing.Color.White
		Me.Label1_1.Name = "Label1_1"
		'
		'Label1_2
		'
		Me.Label1_2.BackColor = System.Drawing.Color.Transparent
		Me.Label1_2.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label1_2, "Label1_2")
		Me.Label1_2.ForeColor = System.Drawing.Color.White
		Me.Label1_2.Name = "Label1_2"
		'
		'Label1_3
		'
		Me.Label1_3.BackColor = System.Drawing.Color.Transparent
		Me.Label1_3.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label1_3, "Label1_3")
		Me.Label1_3.ForeColor = System.Drawing.Color.White
		Me.Label1_3.Name = "Label1_3"
		'
		'Line3_1
		'
		Me.Line3_1.BackColor = System.Drawing.Color.White
		resources.ApplyResources(Me.Line3_1, "Line3_1")
		Me.Line3_1.Name = "Line3_1"
		'
		'Line3_0
		'
		Me.Line3_0.BackColor = System.Drawing.Color.Red
		resources.ApplyResources(Me.Line3_0, "Line3_0")
		Me.Line3_0.Name = "Line3_0"
		'
		'tsToHome
		'
		Me.tsToHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		resources.ApplyResources(Me.tsToHome, "tsToHome")
		Me.tsToHome.Name = "tsToHome"
		'
		'tsNextW
		'
		Me.tsNextW.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		resources.ApplyResources(Me.tsNextW, "tsNextW")
		Me.tsNextW.Name = "tsNextW"
		'
		'tsExit
		'
		Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		resources.ApplyResources(Me.tsExit, "tsExit")
		Me.tsExit.Name = "tsExit"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
		'
		'tsBackM
		'
		Me.tsBackM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		resources.ApplyResources(Me.tsBackM, "tsBackM")
		Me.tsBackM.Name = "tsBackM"
		'
		'tsNextY
		'
		Me.tsNextY.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		resources.ApplyResources(Me.tsNextY, "tsNextY")
		Me.tsNextY.Name = "tsNextY"
		'
		'tsBackW
		'
		Me.tsBackW.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		resources.ApplyResources(Me.tsBackW, "tsBackW")
		Me.tsBackW.Name = "tsBackW"
		'
		'tsNextM
		'
		Me.tsNextM.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		resources.ApplyResources(Me.tsNextM, "tsNextM")
		Me.tsNextM.Name = "tsNextM"
		'
		'DataGridView1
		'
		Me.DataGridView1.AllowUserToAddRows = False
		Me.DataGridView1.AllowUserToDeleteRows = False
		Me.DataGridView1.AllowUserToResizeColumns = False
		Me.DataGridView1.AllowUserToResizeRows = False
		resources.ApplyResources(Me.DataGridView1, "DataGridView1")
		Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!)
		DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
		Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column11, Me.Column1, Me.Column2, Me.Column3, Me.Column6, Me.Column7})
		Me.DataGridView1.Name = "DataGridView1"
		Me.DataGridView1.ReadOnly = True
		Me.DataGridView1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Single
		Me.DataGridView1.RowHeadersVisible = False
		Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
		DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle4
		Me.DataGridView1.RowTemplate.Height = 21
		Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
		'
		'ToolStrip1
		'
		resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
		Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
		Me.ToolStrip1.CanOverflow = False
		Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExit, Me.ToolStripSeparator1, Me.tsNextY, Me.tsNextM, Me.tsNextW, Me.tsToHome, Me.tsBackW, Me.tsBackM, Me.tsBackY, Me.ToolStripSeparator2, Me.tsExport, Me.tsRank, Me.ToolStripSeparator4, Me.tsPrint, Me.ToolStripSeparator3, Me.tsGraph, Me.tsHelp, Me.ToolStripLabel1, Me.ToolStripLabel2})
		Me.ToolStrip1.Name = "ToolStrip1"
		'
		'tsBackY
		'
		Me.tsBackY.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		resources.ApplyResources(Me.tsBackY, "tsBackY")
		Me.tsBackY.Name = "tsBackY"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
		'
		'tsExport
		'
		Me.tsExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		resources.ApplyResources(Me.tsExport, "tsExport")
		Me.tsExport.Name = "tsExport"
		'
		'tsRank
		'
		Me.tsRank.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		resources.ApplyResources(Me.tsRank, "tsRank")
		Me.tsRank.Name = "tsRank"
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
		'
		'tsPrint
		'
		Me.tsPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		resources.ApplyResources(Me.tsPrint, "tsPrint")
		Me.tsPrint.Name = "tsPrint"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
		'
		'tsGraph
		'
		Me.tsGraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		resources.ApplyResources(Me.tsGraph, "tsGraph")
		Me.tsGraph.Name = "tsGraph"
		'
		'tsHelp
		'
		Me.tsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		resources.ApplyResources(Me.tsHelp, "tsHelp")
		Me.tsHelp.Margin = New System.Windows.Forms.Padding(0, 1, 30, 2)
		Me.tsHelp.Name = "tsHelp"
		'
		'ToolStripLabel1
		'
		resources.ApplyResources(Me.ToolStripLabel1, "ToolStripLabel1")
		Me.ToolStripLabel1.Name = "ToolStripLabel1"
		'
		'ToolStripLabel2
		'
		Me.ToolStripLabel2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.ToolStripLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		resources.ApplyResources(Me.ToolStripLabel2, "ToolStripLabel2")
		Me.ToolStripLabel2.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
		Me.ToolStripLabel2.Name = "ToolStripLabel2"
		'
		'CheckBox1
		'
		resources.ApplyResources(Me.CheckBox1, "CheckBox1")
		Me.CheckBox1.BackColor = System.Drawing.Color.Transparent
		Me.CheckBox1.Cursor = System.Windows.Forms.Cursors.Default
		Me.CheckBox1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CheckBox1.Name = "CheckBox1"
		Me.CheckBox1.UseVisualStyleBackColor = False
		'
		'CheckBox2
		'
		resources.ApplyResources(Me.CheckBox2, "CheckBox2")
		Me.CheckBox2.BackColor = System.Drawing.Color.Transparent
		Me.CheckBox2.Cursor = System.Windows.Forms.Cursors.Default
		Me.CheckBox2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CheckBox2.Name = "CheckBox2"
		Me.CheckBox2.UseVisualStyleBackColor = False
		'
		'Radio1_4
		'
		resources.ApplyResources(Me.Radio1_4, "Radio1_4")
		Me.Radio1_4.BackColor = System.Drawing.Color.Transparent
		Me.Radio1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Radio1_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Radio1_4.Name = "Radio1_4"
		Me.Radio1_4.TabStop = True
		Me.Radio1_4.UseVisualStyleBackColor = False
		'
		'Radio1_3
		'
		resources.ApplyResources(Me.Radio1_3, "Radio1_3")
		Me.Radio1_3.BackColor = System.Drawing.Color.Transparent
		Me.Radio1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Radio1_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Radio1_3.Name = "Radio1_3"
		Me.Radio1_3.TabStop = True
		Me.Radio1_3.UseVisualStyleBackColor = False
		'
		'Radio1_2
		'
		resources.ApplyResources(Me.Radio1_2, "Radio1_2")
		Me.Radio1_2.BackColor = System.Drawing.Color.Transparent
		Me.Radio1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Radio1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Radio1_2.Name = "Radio1_2"
		Me.Radio1_2.TabStop = True
		Me.Radio1_2.UseVisualStyleBackColor = False
		'
		'Radio1_1
		'
		resources.ApplyResources(Me.Radio1_1, "Radio1_1")
		Me.Radio1_1.BackColor = System.Drawing.Color.Transparent
		Me.Radio1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Radio1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Radio1_1.Name = "Radio1_1"
		Me.Radio1_1.TabStop = True
		Me.Radio1_1.UseVisualStyleBackColor = False
		'
		'Radio1_0
		'
		resources.ApplyResources(Me.Radio1_0, "Radio1_0")
		Me.Radio1_0.BackColor = System.Drawing.Color.Transparent
		Me.Radio1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Radio1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Radio1_0.Name = "Radio1_0"
		Me.Radio1_0.TabStop = True
		Me.Radio1_0.UseVisualStyleBackColor = False
		'
		'SinchoBtn
		'
		Me.SinchoBtn.Cursor = System.Windows.Forms.Cursors.Hand
		resources.ApplyResources(Me.SinchoBtn, "SinchoBtn")
		Me.SinchoBtn.Name = "SinchoBtn"
		'
		'Text1
		'
		Me.Text1.AcceptsReturn = True
		Me.Text1.BackColor = System.Drawing.SystemColors.Window
		Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
		resources.ApplyResources(Me.Text1, "Text1")
		Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Text1.Name = "Text1"
		'
		'Label3_6
		'
		Me.Label3_6.BackColor = System.Drawing.Color.Transparent
		Me.Label3_6.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label3_6, "Label3_6")
		Me.Label3_6.ForeColor = System.Drawing.SystemColors.Control
		Me.Label3_6.Name = "Label3_6"
		'
		'GroupBox5
		'
		resources.ApplyResources(Me.GroupBox5, "GroupBox5")
		Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
		Me.GroupBox5.Controls.Add(Me.SinchoBtn)
		Me.GroupBox5.Controls.Add(Me.Text1)
		Me.GroupBox5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox5.Name = "GroupBox5"
		Me.GroupBox5.TabStop = False
		'
		'Label3_5
		'
		resources.ApplyResources(Me.Label3_5, "Label3_5")
		Me.Label3_5.BackColor = System.Drawing.Color.Transparent
		Me.Label3_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_5.ForeColor = System.Drawing.SystemColors.Control
		Me.Label3_5.Name = "Label3_5"
		'
		'Shape4
		'
		Me.Shape4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		resources.ApplyResources(Me.Shape4, "Shape4")
		Me.Shape4.Name = "Shape4"
		'
		'Radio2_1
		'
		resources.ApplyResources(Me.Radio2_1, "Radio2_1")
		Me.Radio2_1.BackColor = System.Drawing.Color.Transparent
		Me.Radio2_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Radio2_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Radio2_1.Name = "Radio2_1"
		Me.Radio2_1.TabStop = True
		Me.Radio2_1.UseVisualStyleBackColor = False
		'
		'Radio2_0
		'
		resources.ApplyResources(Me.Radio2_0, "Radio2_0")
		Me.Radio2_0.BackColor = System.Drawing.Color.Transparent
		Me.Radio2_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.Radio2_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Radio2_0.Name = "Radio2_0"
		Me.Radio2_0.TabStop = True
		Me.Radio2_0.UseVisualStyleBackColor = False
		'
		'GroupBox4
		'
		resources.ApplyResources(Me.GroupBox4, "GroupBox4")
		Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
		Me.GroupBox4.Controls.Add(Me.Radio2_1)
		Me.GroupBox4.Controls.Add(Me.Radio2_0)
		Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.TabStop = False
		'
		'GroupBox1
		'
		resources.ApplyResources(Me.GroupBox1, "GroupBox1")
		Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
		Me.GroupBox1.Controls.Add(Me.Radio1_10)
		Me.GroupBox1.Controls.Add(Me.Radio1_9)
		Me.GroupBox1.Controls.Add(Me.Radio1_8)
		Me.GroupBox1.Controls.Add(Me.Radio1_7)
		Me.GroupBox1.Controls.Add(Me.Radio1_6)
		Me.GroupBox1.Controls.Add(Me.Radio1_5)
		Me.GroupBox1.Controls.Add(Me.Radio1_4)
		Me.GroupBox1.Controls.Add(Me.Radio1_3)
		Me.GroupBox1.Controls.Add(Me.Radio1_2)
		Me.GroupBox1.Controls.Add(Me.Radio1_1)
		Me.GroupBox1.Controls.Add(Me.Radio1_0)
		Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.TabStop = False
		'
		'Radio1_10
		'
		resources.ApplyResources(Me.Radio1_10, "Radio1_10")
		Me.Radio1_10.BackColor = System.Drawing.Color.Transparent
		Me.Radio1_10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Radio1_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Radio1_10.Name = "Radio1_10"
		Me.Radio1_10.TabStop = True
		Me.Radio1_10.UseVisualStyleBackColor = False
		'
		'Radio1_9
		'
		resources.ApplyResources(Me.Radio1_9, "Radio1_9")
		Me.Radio1_9.BackColor = System.Drawing.Color.Transparent
		Me.Radio1_9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Radio1_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Radio1_9.Name = "Radio1_9"
		Me.Radio1_9.TabStop = True
		Me.Radio1_9.UseVisualStyleBackColor = False
		'
		'Radio1_8
		'
		Me.Radio1_8.AccessibleRole = System.Windows.Forms.AccessibleRole.None
		resources.ApplyResources(Me.Radio1_8, "Radio1_8")
		Me.Radio1_8.BackColor = System.Drawing.Color.Transparent
		Me.Radio1_8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Radio1_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Radio1_8.Name = "Radio1_8"
		Me.Radio1_8.TabStop = True
		Me.Radio1_8.UseVisualStyleBackColor = False
		'
		'Radio1_7
		'
		Me.Radio1_7.AccessibleRole = System.Windows.Forms.AccessibleRole.None
		resources.ApplyResources(Me.Radio1_7, "Radio1_7")
		Me.Radio1_7.BackColor = System.Drawing.Color.Transparent
		Me.Radio1_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Radio1_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Radio1_7.Name = "Radio1_7"
		Me.Radio1_7.TabStop = True
		Me.Radio1_7.UseVisualStyleBackColor = False
		'
		'Radio1_6
		'
		Me.Radio1_6.AccessibleRole = System.Windows.Forms.AccessibleRole.None
		resources.ApplyResources(Me.Radio1_6, "Radio1_6")
		Me.Radio1_6.BackColor = System.Drawing.Color.Transparent
		Me.Radio1_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Radio1_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Radio1_6.Name = "Radio1_6"
		Me.Radio1_6.TabStop = True
		Me.Radio1_6.UseVisualStyleBackColor = False
		'
		'Radio1_5
		'
		Me.Radio1_5.AccessibleRole = System.Windows.Forms.AccessibleRole.None
		resources.ApplyResources(Me.Radio1_5, "Radio1_5")
		Me.Radio1_5.BackColor = System.Drawing.Color.Transparent
		Me.Radio1_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Radio1_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Radio1_5.Name = "Radio1_5"
		Me.Radio1_5.TabStop = True
		Me.Radio1_5.UseVisualStyleBackColor = False
		'
		'GroupBox6
		'
		resources.ApplyResources(Me.GroupBox6, "GroupBox6")
		Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
		Me.GroupBox6.Controls.Add(Me.CheckBox4)
		Me.GroupBox6.Controls.Add(Me.CheckBox3)
		Me.GroupBox6.Controls.Add(Me.CheckBox1)
		Me.GroupBox6.Controls.Add(Me.CheckBox2)
		Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox6.Name = "GroupBox6"
		Me.GroupBox6.TabStop = False
		'
		'CheckBox4
		'
		resources.ApplyResources(Me.CheckBox4, "CheckBox4")
		Me.CheckBox4.Name = "CheckBox4"
		Me.CheckBox4.UseVisualStyleBackColor = True
		'
		'CheckBox3
		'
		resources.ApplyResources(Me.CheckBox3, "CheckBox3")
		Me.CheckBox3.Name = "CheckBox3"
		Me.CheckBox3.UseVisualStyleBackColor = True
		'
		'Label3_3
		'
		resources.ApplyResources(Me.Label3_3, "Label3_3")
		Me.Label3_3.BackColor = System.Drawing.Color.Transparent
		Me.Label3_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3_3.ForeColor = System.Drawing.SystemColors.Control
		Me.Label3_3.Name = "Label3_3"
		'
		'Panel2
		'
		Me.Panel2.BackColor = System.Drawing.Color.Gray
		Me.Panel2.Controls.Add(Me.Label24)
		Me.Panel2.Controls.Add(Me.Label12)
		Me.Panel2.Controls.Add(Me.Label11)
		Me.Panel2.Controls.Add(Me.Label10)
		Me.Panel2.Controls.Add(Me.Label3_6)
		Me.Panel2.Controls.Add(Me.Label3_5)
		Me.Panel2.Controls.Add(Me.Shape4)
		Me.Panel2.Controls.Add(Me.Label3_3)
		Me.Panel2.Controls.Add(Me.Shape3)
		Me.Panel2.Controls.Add(Me.Label3_1)
		Me.Panel2.Controls.Add(Me.Label3_0)
		Me.Panel2.Controls.Add(Me.Line3_1)
		Me.Panel2.Controls.Add(Me.Line3_0)
		Me.Panel2.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Panel2, "Panel2")
		Me.Panel2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Panel2.Name = "Panel2"
		Me.Panel2.TabStop = True
		'
		'Label24
		'
		Me.Label24.BackColor = System.Drawing.Color.LightBlue
		resources.ApplyResources(Me.Label24, "Label24")
		Me.Label24.Name = "Label24"
		'
		'Label12
		'
		Me.Label12.BackColor = System.Drawing.Color.Yellow
		resources.ApplyResources(Me.Label12, "Label12")
		Me.Label12.Name = "Label12"
		'
		'Label11
		'
		Me.Label11.BackColor = System.Drawing.Color.Orange
		resources.ApplyResources(Me.Label11, "Label11")
		Me.Label11.Name = "Label11"
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.Color.Violet
		resources.ApplyResources(Me.Label10, "Label10")
		Me.Label10.Name = "Label10"
		'
		'Label6
		'
		Me.Label6.BackColor = System.Drawing.Color.Transparent
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label6, "Label6")
		Me.Label6.ForeColor = System.Drawing.Color.White
		Me.Label6.Name = "Label6"
		'
		'Panel1
		'
		resources.ApplyResources(Me.Panel1, "Panel1")
		Me.Panel1.BackColor = System.Drawing.Color.Gray
		Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel1.Controls.Add(Me.Button1)
		Me.Panel1.Controls.Add(Me.Panel6)
		Me.Panel1.Controls.Add(Me.Panel7)
		Me.Panel1.Controls.Add(Me.Label6)
		Me.Panel1.Controls.Add(Me.Panel2)
		Me.Panel1.Controls.Add(Me.Label4_5)
		Me.Panel1.Controls.Add(Me.Label4_4)
		Me.Panel1.Controls.Add(Me.Label4_3)
		Me.Panel1.Controls.Add(Me.Panel8)
		Me.Panel1.Controls.Add(Me.Label4_2)
		Me.Panel1.Controls.Add(Me.Label4_1)
		Me.Panel1.Controls.Add(Me.Label4_0)
		Me.Panel1.Controls.Add(Me.Label1_0)
		Me.Panel1.Controls.Add(Me.Label1_1)
		Me.Panel1.Controls.Add(Me.Label1_2)
		Me.Panel1.Controls.Add(Me.Label1_3)
		Me.Panel1.Controls.Add(Me.Label1_4)
		Me.Panel1.Controls.Add(Me.Label1_5)
		Me.Panel1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Panel1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Panel1.Name = "Panel1"
		Me.Panel1.TabStop = True
		'
		'Button1
		'
		resources.ApplyResources(Me.Button1, "Button1")
		Me.Button1.Name = "Button1"
		Me.Button1.UseVisualStyleBackColor = True
		'
		'Panel6
		'
		Me.Panel6.BackColor = System.Drawing.Color.Gray
		Me.Panel6.Controls.Add(Me.Label28)
		Me.Panel6.Controls.Add(Me.Label36)
		Me.Panel6.Controls.Add(Me.Label40)
		Me.Panel6.Controls.Add(Me.Label3)
		Me.Panel6.Controls.Add(Me.Label44)
		Me.Panel6.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Panel6, "Panel6")
		Me.Panel6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Panel6.Name = "Panel6"
		Me.Panel6.TabStop = True
		'
		'Label28
		'
		resources.ApplyResources(Me.Label28, "Label28")
		Me.Label28.BackColor = System.Drawing.Color.Transparent
		Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label28.ForeColor = System.Drawing.SystemColors.Control
		Me.Label28.Name = "Label28"
		'
		'Label36
		'
		Me.Label36.BackColor = System.Drawing.Color.Silver
		resources.ApplyResources(Me.Label36, "Label36")
		Me.Label36.Name = "Label36"
		'
		'Label40
		'
		Me.Label40.BackColor = System.Drawing.Color.Yellow
		resources.ApplyResources(Me.Label40, "Label40")
		Me.Label40.Name = "Label40"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label3, "Label3")
		Me.Label3.ForeColor = System.Drawing.SystemColors.Control
		Me.Label3.Name = "Label3"
		'
		'Label44
		'
		resources.ApplyResources(Me.Label44, "Label44")
		Me.Label44.BackColor = System.Drawing.Color.Transparent
		Me.Label44.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label44.ForeColor = System.Drawing.SystemColors.Control
		Me.Label44.Name = "Label44"
		'
		'Panel7
		'
		Me.Panel7.BackColor = System.Drawing.Color.Gray
		Me.Panel7.Controls.Add(Me.Label50)
		Me.Panel7.Controls.Add(Me.Label51)
		Me.Panel7.Controls.Add(Me.Label56)
		Me.Panel7.Controls.Add(Me.Label1)
		Me.Panel7.Controls.Add(Me.Label59)
		Me.Panel7.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Panel7, "Panel7")
		Me.Panel7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Panel7.Name = "Panel7"
		Me.Panel7.TabStop = True
		'
		'Label50
		'
		resources.ApplyResources(Me.Label50, "Label50")
		Me.Label50.BackColor = System.Drawing.Color.Transparent
		Me.Label50.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label50.ForeColor = System.Drawing.SystemColors.Control
		Me.Label50.Name = "Label50"
		'
		'Label51
		'
		Me.Label51.BackColor = System.Drawing.Color.Silver
		resources.ApplyResources(Me.Label51, "Label51")
		Me.Label51.Name = "Label51"
		'
		'Label56
		'
		Me.Label56.BackColor = System.Drawing.Color.White
		resources.ApplyResources(Me.Label56, "Label56")
		Me.Label56.Name = "Label56"
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.ForeColor = System.Drawing.SystemColors.Control
		Me.Label1.Name = "Label1"
		'
		'Label59
		'
		resources.ApplyResources(Me.Label59, "Label59")
		Me.Label59.BackColor = System.Drawing.Color.Transparent
		Me.Label59.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label59.ForeColor = System.Drawing.SystemColors.Control
		Me.Label59.Name = "Label59"
		'
		'Panel8
		'
		Me.Panel8.BackColor = System.Drawing.Color.Gray
		Me.Panel8.Controls.Add(Me.Label14)
		Me.Panel8.Controls.Add(Me.Label13)
		Me.Panel8.Controls.Add(Me.Label102)
		Me.Panel8.Controls.Add(Me.Label100)
		Me.Panel8.Controls.Add(Me.Label101)
		Me.Panel8.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Panel8, "Panel8")
		Me.Panel8.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Panel8.Name = "Panel8"
		Me.Panel8.TabStop = True
		'
		'Label14
		'
		resources.ApplyResources(Me.Label14, "Label14")
		Me.Label14.BackColor = System.Drawing.Color.Transparent
		Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label14.ForeColor = System.Drawing.SystemColors.Control
		Me.Label14.Name = "Label14"
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.Color.Silver
		resources.ApplyResources(Me.Label13, "Label13")
		Me.Label13.Name = "Label13"
		'
		'Label102
		'
		Me.Label102.BackColor = System.Drawing.Color.Transparent
		Me.Label102.Cursor = System.Windows.Forms.Cursors.Default
		resources.ApplyResources(Me.Label102, "Label102")
		Me.Label102.ForeColor = System.Drawing.SystemColors.Control
		Me.Label102.Name = "Label102"
		'
		'Label100
		'
		Me.Label100.BackColor = System.Drawing.Color.Red
		resources.ApplyResources(Me.Label100, "Label100")
		Me.Label100.Name = "Label100"
		'
		'Label101
		'
		resources.ApplyResources(Me.Label101, "Label101")
		Me.Label101.BackColor = System.Drawing.Color.Transparent
		Me.Label101.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label101.ForeColor = System.Drawing.SystemColors.Control
		Me.Label101.Name = "Label101"
		'
		'ToolTip1
		'
		Me.ToolTip1.AutoPopDelay = 5000
		Me.ToolTip1.InitialDelay = 500
		Me.ToolTip1.IsBalloon = True
		Me.ToolTip1.ReshowDelay = 500
		Me.ToolTip1.ShowAlways = True
		'
		'GroupBox3
		'
		resources.ApplyResources(Me.GroupBox3, "GroupBox3")
		Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
		Me.GroupBox3.Controls.Add(Me.ComboBox1)
		Me.GroupBox3.ForeColor = System.Drawing.Color.Black
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.TabStop = False
		'
		'ComboBox1
		'
		Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		resources.ApplyResources(Me.ComboBox1, "ComboBox1")
		Me.ComboBox1.FormattingEnabled = True
		Me.ComboBox1.Name = "ComboBox1"
		'
		'GroupBox2
		'
		resources.ApplyResources(Me.GroupBox2, "GroupBox2")
		Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
		Me.GroupBox2.Controls.Add(Me.ComboBox2)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.TabStop = False
		'
		'ComboBox2
		'
		resources.ApplyResources(Me.ComboBox2, "ComboBox2")
		Me.ComboBox2.FormattingEnabled = True
		Me.ComboBox2.Items.AddRange(New Object() {resources.GetString("ComboBox2.Items"), resources.GetString("ComboBox2.Items1"), resources.GetString("ComboBox2.Items2")})
		Me.ComboBox2.Name = "ComboBox2"
		'
		'Column11
		'
		Me.Column11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.Column11.FillWeight = 1
		resources.ApplyResources(Me.Column11, "Column11")
		Me.Column11.Name = "Column11"
		Me.Column11.ReadOnly = True
		Me.Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		'
		'Column1
		'
		Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.Column1.FillWeight = 1
		resources.ApplyResources(Me.Column1, "Column1")
		Me.Column1.Name = "Column1"
		Me.Column1.ReadOnly = True
		'
		'Column2
		'
		Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.Column2.FillWeight = 1
		resources.ApplyResources(Me.Column2, "Column2")
		Me.Column2.Name = "Column2"
		Me.Column2.ReadOnly = True
		'
		'Column3
		'
		Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
		Me.Column3.FillWeight = 1
		resources.ApplyResources(Me.Column3, "Column3")
		Me.Column3.Name = "Column3"
		Me.Column3.ReadOnly = True
		Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		'
		'Column6
		'
		Me.Column6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
		Me.Column6.FillWeight = 20
		resources.ApplyResources(Me.Column6, "Column6")
		Me.Column6.Name = "Column6"
		Me.Column6.ReadOnly = True
		'
		'Column7
		'
		Me.Column7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
		Me.Column7.FillWeight = 20
		resources.ApplyResources(Me.Column7, "Column7")
		Me.Column7.Name = "Column7"
		Me.Column7.ReadOnly = True
		'
		'frmMain
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox4)
		Me.Controls.Add(Me.GroupBox3)
		Me.Controls.Add(Me.GroupBox6)
		Me.Controls.Add(Me.DataGridView1)
		Me.Controls.Add(Me.ToolStrip1)
		Me.Controls.Add(Me.GroupBox5)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.Panel1)
		Me.KeyPreview = True
		Me.MinimizeBox = False
		Me.Name = "frmMain"
		Me.ShowInTaskbar = False
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
		CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ToolStrip1.ResumeLayout(False)
		Me.ToolStrip1.PerformLayout()
		Me.GroupBox5.ResumeLayout(False)
		Me.GroupBox5.PerformLayout()
		Me.GroupBox4.ResumeLayout(False)
		Me.GroupBox4.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox6.ResumeLayout(False)
		Me.GroupBox6.PerformLayout()
		Me.Panel2.ResumeLayout(False)
		Me.Panel2.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.Panel1.PerformLayout()
		Me.Panel6.ResumeLayout(False)
		Me.Panel6.PerformLayout()
		Me.Panel7.ResumeLayout(False)
		Me.Panel7.PerformLayout()
		Me.Panel8.ResumeLayout(False)
		Me.Panel8.PerformLayout()
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
End Namespace
