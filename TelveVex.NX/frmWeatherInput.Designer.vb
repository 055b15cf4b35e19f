Namespace TelveVex.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWeatherInput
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWeatherInput))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox2_5 = New System.Windows.Forms.TextBox()
        Me.TextBox2_4 = New System.Windows.Forms.TextBox()
        Me.TextBox2_3 = New System.Windows.Forms.TextBox()
        Me.TextBox2_2 = New System.Windows.Forms.TextBox()
        Me.TextBox2_1 = New System.Windows.Forms.TextBox()
        Me.TextBox2_0 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.ComboBox1_4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1_3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1_5 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1_1 = New System.Windows.Forms.ComboBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ComboBox1_2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1_0 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7_0 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7_1 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7_2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7_3 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7_4 = New System.Windows.Forms.ComboBox()
        Me.ComboBox7_5 = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.TsLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tsHelp = New System.Windows.Forms.ToolStripButton()
        Me.tsList = New System.Windows.Forms.ToolStripButton()
        Me.tsGraph = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsTool = New System.Windows.Forms.ToolStripButton()
        Me.tsClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBack = New System.Windows.Forms.ToolStripButton()
        Me.tsNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSave = New System.Windows.Forms.ToolStripButton()
        Me.tsExit = New System.Windows.Forms.ToolStripButton()
        Me.CalendarBase1 = New System.Windows.Forms.Panel()
        Me.Calendar1 = New System.Windows.Forms.DataGridView()
        Me.ArrowBtnR2 = New System.Windows.Forms.PictureBox()
        Me.ArrowBtnL2 = New System.Windows.Forms.PictureBox()
        Me.ArrowBtnR1 = New System.Windows.Forms.PictureBox()
        Me.ArrowBtnL1 = New System.Windows.Forms.PictureBox()
        Me.LabelTuki1 = New System.Windows.Forms.Label()
        Me.LabelNen1 = New System.Windows.Forms.Label()
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.CalendarBase1.SuspendLayout()
        CType(Me.Calendar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArrowBtnR2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArrowBtnL2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArrowBtnR1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ArrowBtnL1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.TextBox2_5)
        Me.GroupBox1.Controls.Add(Me.TextBox2_4)
        Me.GroupBox1.Controls.Add(Me.TextBox2_3)
        Me.GroupBox1.Controls.Add(Me.TextBox2_2)
        Me.GroupBox1.Controls.Add(Me.TextBox2_1)
        Me.GroupBox1.Controls.Add(Me.TextBox2_0)
        Me.GroupBox1.Controls.Add(Me.TextBox3)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.ComboBox1_4)
        Me.GroupBox1.Controls.Add(Me.ComboBox1_3)
        Me.GroupBox1.Controls.Add(Me.ComboBox1_5)
        Me.GroupBox1.Controls.Add(Me.ComboBox1_1)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.ComboBox1_2)
        Me.GroupBox1.Controls.Add(Me.ComboBox1_0)
        Me.GroupBox1.Controls.Add(Me.ComboBox7_0)
        Me.GroupBox1.Controls.Add(Me.ComboBox7_1)
        Me.GroupBox1.Controls.Add(Me.ComboBox7_2)
        Me.GroupBox1.Controls.Add(Me.ComboBox7_3)
        Me.GroupBox1.Controls.Add(Me.ComboBox7_4)
        Me.GroupBox1.Controls.Add(Me.ComboBox7_5)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(48, 31)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(548, 264)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'TextBox2_5
        '
        Me.TextBox2_5.BackColor = System.Drawing.Color.White
        Me.TextBox2_5.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2_5.Location = New System.Drawing.Point(464, 126)
        Me.TextBox2_5.Name = "TextBox2_5"
        Me.TextBox2_5.ReadOnly = True
        Me.TextBox2_5.Size = New System.Drawing.Size(70, 22)
        Me.TextBox2_5.TabIndex = 172
        Me.TextBox2_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox2_4
        '
        Me.TextBox2_4.BackColor = System.Drawing.Color.White
        Me.TextBox2_4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2_4.Location = New System.Drawing.Point(392, 126)
        Me.TextBox2_4.Name = "TextBox2_4"
        Me.TextBox2_4.ReadOnly = True
        Me.TextBox2_4.Size = New System.Drawing.Size(70, 22)
        Me.TextBox2_4.TabIndex = 171
        Me.TextBox2_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox2_3
        '
        Me.TextBox2_3.BackColor = System.Drawing.Color.White
        Me.TextBox2_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2_3.Location = New System.Drawing.Point(320, 126)
        Me.TextBox2_3.Name = "TextBox2_3"
        Me.TextBox2_3.ReadOnly = True
        Me.TextBox2_3.Size = New System.Drawing.Size(70, 22)
        Me.TextBox2_3.TabIndex = 170
        Me.TextBox2_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox2_2
        '
        Me.TextBox2_2.BackColor = System.Drawing.Color.White
        Me.TextBox2_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2_2.Location = New System.Drawing.Point(248, 126)
        Me.TextBox2_2.Name = "TextBox2_2"
        Me.TextBox2_2.ReadOnly = True
        Me.TextBox2_2.Size = New System.Drawing.Size(70, 22)
        Me.TextBox2_2.TabIndex = 169
        Me.TextBox2_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox2_1
        '
        Me.TextBox2_1.BackColor = System.Drawing.Color.White
        Me.TextBox2_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2_1.Location = New System.Drawing.Point(176, 126)
        Me.TextBox2_1.Name = "TextBox2_1"
        Me.TextBox2_1.ReadOnly = True
        Me.TextBox2_1.Size = New System.Drawing.Size(70, 22)
        Me.TextBox2_1.TabIndex = 168
        Me.TextBox2_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox2_0
        '
        Me.TextBox2_0.BackColor = System.Drawing.Color.White
        Me.TextBox2_0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2_0.Location = New System.Drawing.Point(104, 126)
        Me.TextBox2_0.Name = "TextBox2_0"
        Me.TextBox2_0.ReadOnly = True
        Me.TextBox2_0.Size = New System.Drawing.Size(70, 22)
        Me.TextBox2_0.TabIndex = 167
        Me.TextBox2_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.White
        Me.TextBox3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox3.Location = New System.Drawing.Point(104, 151)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(70, 22)
        Me.TextBox3.TabIndex = 166
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.White
        Me.TextBox4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox4.Location = New System.Drawing.Point(104, 176)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.ReadOnly = True
        Me.TextBox4.Size = New System.Drawing.Size(70, 22)
        Me.TextBox4.TabIndex = 165
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBox1_4
        '
        Me.ComboBox1_4.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox1_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1_4.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox1_4.ItemHeight = 36
        Me.ComboBox1_4.Location = New System.Drawing.Point(392, 52)
        Me.ComboBox1_4.Name = "ComboBox1_4"
        Me.ComboBox1_4.Size = New System.Drawing.Size(70, 42)
        Me.ComboBox1_4.TabIndex = 135
        Me.ComboBox1_4.TabStop = False
        '
        'ComboBox1_3
        '
        Me.ComboBox1_3.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox1_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1_3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox1_3.ItemHeight = 36
        Me.ComboBox1_3.Location = New System.Drawing.Point(320, 52)
        Me.ComboBox1_3.Name = "ComboBox1_3"
        Me.ComboBox1_3.Size = New System.Drawing.Size(70, 42)
        Me.ComboBox1_3.TabIndex = 134
        Me.ComboBox1_3.TabStop = False
        '
        'ComboBox1_5
        '
        Me.ComboBox1_5.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox1_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1_5.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox1_5.ItemHeight = 36
        Me.ComboBox1_5.Location = New System.Drawing.Point(464, 52)
        Me.ComboBox1_5.Name = "ComboBox1_5"
        Me.ComboBox1_5.Size = New System.Drawing.Size(70, 42)
        Me.ComboBox1_5.TabIndex = 136
        Me.ComboBox1_5.TabStop = False
        '
        'ComboBox1_1
        '
        Me.ComboBox1_1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox1_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1_1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox1_1.ItemHeight = 36
        Me.ComboBox1_1.Location = New System.Drawing.Point(176, 52)
        Me.ComboBox1_1.Name = "ComboBox1_1"
        Me.ComboBox1_1.Size = New System.Drawing.Size(70, 42)
        Me.ComboBox1_1.TabIndex = 132
        Me.ComboBox1_1.TabStop = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBox1.Location = New System.Drawing.Point(103, 201)
        Me.TextBox1.MaxLength = 30
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(431, 25)
        Me.TextBox1.TabIndex = 9
        Me.TextBox1.Text = "TextBox1"
        '
        'ComboBox1_2
        '
        Me.ComboBox1_2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox1_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1_2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox1_2.ItemHeight = 36
        Me.ComboBox1_2.Location = New System.Drawing.Point(248, 52)
        Me.ComboBox1_2.Name = "ComboBox1_2"
        Me.ComboBox1_2.Size = New System.Drawing.Size(70, 42)
        Me.ComboBox1_2.TabIndex = 133
        Me.ComboBox1_2.TabStop = False
        '
        'ComboBox1_0
        '
        Me.ComboBox1_0.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox1_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1_0.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox1_0.ItemHeight = 36
        Me.ComboBox1_0.Location = New System.Drawing.Point(104, 52)
        Me.ComboBox1_0.Name = "ComboBox1_0"
        Me.ComboBox1_0.Size = New System.Drawing.Size(70, 42)
        Me.ComboBox1_0.TabIndex = 131
        Me.ComboBox1_0.TabStop = False
        '
        'ComboBox7_0
        '
        Me.ComboBox7_0.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox7_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox7_0.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox7_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7_0.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox7_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox7_0.Location = New System.Drawing.Point(103, 96)
        Me.ComboBox7_0.MaxDropDownItems = 12
        Me.ComboBox7_0.Name = "ComboBox7_0"
        Me.ComboBox7_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox7_0.Size = New System.Drawing.Size(70, 26)
        Me.ComboBox7_0.TabIndex = 121
        Me.ComboBox7_0.TabStop = False
        '
        'ComboBox7_1
        '
        Me.ComboBox7_1.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox7_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox7_1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox7_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7_1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox7_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox7_1.Location = New System.Drawing.Point(176, 96)
        Me.ComboBox7_1.MaxDropDownItems = 12
        Me.ComboBox7_1.Name = "ComboBox7_1"
        Me.ComboBox7_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox7_1.Size = New System.Drawing.Size(70, 26)
        Me.ComboBox7_1.TabIndex = 120
        Me.ComboBox7_1.TabStop = False
        '
        'ComboBox7_2
        '
        Me.ComboBox7_2.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox7_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox7_2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox7_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7_2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox7_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox7_2.Location = New System.Drawing.Point(248, 96)
        Me.ComboBox7_2.MaxDropDownItems = 12
        Me.ComboBox7_2.Name = "ComboBox7_2"
        Me.ComboBox7_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox7_2.Size = New System.Drawing.Size(70, 26)
        Me.ComboBox7_2.TabIndex = 119
        Me.ComboBox7_2.TabStop = False
        '
        'ComboBox7_3
        '
        Me.ComboBox7_3.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox7_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox7_3.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox7_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7_3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox7_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox7_3.Location = New System.Drawing.Point(320, 96)
        Me.ComboBox7_3.MaxDropDownItems = 12
        Me.ComboBox7_3.Name = "ComboBox7_3"
        Me.ComboBox7_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox7_3.Size = New System.Drawing.Size(70, 26)
        Me.ComboBox7_3.TabIndex = 118
        Me.ComboBox7_3.TabStop = False
        '
        'ComboBox7_4
        '
        Me.ComboBox7_4.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox7_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox7_4.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox7_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7_4.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox7_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox7_4.Location = New System.Drawing.Point(392, 96)
        Me.ComboBox7_4.MaxDropDownItems = 12
        Me.ComboBox7_4.Name = "ComboBox7_4"
        Me.ComboBox7_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox7_4.Size = New System.Drawing.Size(70, 26)
        Me.ComboBox7_4.TabIndex = 117
        Me.ComboBox7_4.TabStop = False
        '
        'ComboBox7_5
        '
        Me.ComboBox7_5.BackColor = System.Drawing.SystemColors.Window
        Me.ComboBox7_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.ComboBox7_5.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox7_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7_5.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBox7_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ComboBox7_5.Location = New System.Drawing.Point(464, 96)
        Me.ComboBox7_5.MaxDropDownItems = 12
        Me.ComboBox7_5.Name = "ComboBox7_5"
        Me.ComboBox7_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBox7_5.Size = New System.Drawing.Size(70, 26)
        Me.ComboBox7_5.TabIndex = 116
        Me.ComboBox7_5.TabStop = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(42, 204)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(56, 18)
        Me.Label39.TabIndex = 126
        Me.Label39.Text = "コメント"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.Color.Transparent
        Me.Label38.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label38.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label38.Location = New System.Drawing.Point(20, 154)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(78, 18)
        Me.Label38.TabIndex = 125
        Me.Label38.Text = "最低気温(℃)"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.Color.Transparent
        Me.Label37.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label37.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label37.Location = New System.Drawing.Point(20, 178)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(78, 18)
        Me.Label37.TabIndex = 124
        Me.Label37.Text = "最高気温(℃)"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.Color.Transparent
        Me.Label35.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label35.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label35.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label35.Location = New System.Drawing.Point(44, 127)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(54, 18)
        Me.Label35.TabIndex = 123
        Me.Label35.Text = "気温(℃)"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.Color.Transparent
        Me.Label36.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label36.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label36.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label36.Location = New System.Drawing.Point(68, 99)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(20, 18)
        Me.Label36.TabIndex = 122
        Me.Label36.Text = "風"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(62, 65)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(32, 18)
        Me.Label28.TabIndex = 103
        Me.Label28.Text = "天気"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(112, 32)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(56, 18)
        Me.Label29.TabIndex = 102
        Me.Label29.Text = "午前６時"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(184, 32)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(56, 18)
        Me.Label30.TabIndex = 101
        Me.Label30.Text = "午前９時"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(264, 32)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(44, 18)
        Me.Label31.TabIndex = 100
        Me.Label31.Text = "１２時"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(328, 32)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(56, 18)
        Me.Label32.TabIndex = 99
        Me.Label32.Text = "午後３時"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(400, 32)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(56, 18)
        Me.Label33.TabIndex = 98
        Me.Label33.Text = "午後６時"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(472, 32)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(56, 18)
        Me.Label34.TabIndex = 97
        Me.Label34.Text = "午後９時"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel3, Me.TsLabel1, Me.tsHelp, Me.tsList, Me.tsGraph, Me.ToolStripSeparator3, Me.tsTool, Me.tsClear, Me.ToolStripSeparator1, Me.tsBack, Me.tsNext, Me.ToolStripSeparator2, Me.tsSave, Me.tsExit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 300)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.Size = New System.Drawing.Size(830, 28)
        Me.ToolStrip1.TabIndex = 103
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripLabel3.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripLabel3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripLabel3.Margin = New System.Windows.Forms.Padding(40, 1, 10, 2)
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(281, 25)
        Me.ToolStripLabel3.Text = "[Esc]閉じる  [Shift+Enter]保存  [↓]前日へ [↑]翌日へ"
        '
        'TsLabel1
        '
        Me.TsLabel1.AutoSize = False
        Me.TsLabel1.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TsLabel1.ForeColor = System.Drawing.Color.Red
        Me.TsLabel1.Name = "TsLabel1"
        Me.TsLabel1.Size = New System.Drawing.Size(190, 25)
        Me.TsLabel1.Text = "TsLabel1"
        '
        'tsHelp
        '
        Me.tsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsHelp.Image = CType(resources.GetObject("tsHelp.Image"), System.Drawing.Image)
        Me.tsHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsHelp.Margin = New System.Windows.Forms.Padding(0, 1, 20, 2)
        Me.tsHelp.Name = "tsHelp"
        Me.tsHelp.Size = New System.Drawing.Size(23, 25)
        Me.tsHelp.ToolTipText = "操作説明書を開く"
        '
        'tsList
        '
        Me.tsList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsList.Image = CType(resources.GetObject("tsList.Image"), System.Drawing.Image)
        Me.tsList.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsList.Name = "tsList"
        Me.tsList.Size = New System.Drawing.Size(23, 25)
        Me.tsList.ToolTipText = "気温状況のリストを表示する"
        '
        'tsGraph
        '
        Me.tsGraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsGraph.Image = CType(resources.GetObject("tsGraph.Image"), System.Drawing.Image)
        Me.tsGraph.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsGraph.Name = "tsGraph"
        Me.tsGraph.Size = New System.Drawing.Size(23, 25)
        Me.tsGraph.ToolTipText = "気温のグラフを表示する"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 28)
        '
        'tsTool
        '
        Me.tsTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsTool.Image = CType(resources.GetObject("tsTool.Image"), System.Drawing.Image)
        Me.tsTool.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsTool.Name = "tsTool"
        Me.tsTool.Size = New System.Drawing.Size(23, 25)
        Me.tsTool.ToolTipText = "環境設定ダイアログを開く"
        '
        'tsClear
        '
        Me.tsClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsClear.Image = CType(resources.GetObject("tsClear.Image"), System.Drawing.Image)
        Me.tsClear.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsClear.Name = "tsClear"
        Me.tsClear.Size = New System.Drawing.Size(23, 25)
        Me.tsClear.ToolTipText = "入力域をクリアする"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 28)
        '
        'tsBack
        '
        Me.tsBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBack.Image = CType(resources.GetObject("tsBack.Image"), System.Drawing.Image)
        Me.tsBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBack.Name = "tsBack"
        Me.tsBack.Size = New System.Drawing.Size(23, 25)
        Me.tsBack.ToolTipText = "前日に戻る"
        '
        'tsNext
        '
        Me.tsNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsNext.Image = CType(resources.GetObject("tsNext.Image"), System.Drawing.Image)
        Me.tsNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsNext.Name = "tsNext"
        Me.tsNext.Size = New System.Drawing.Size(23, 25)
        Me.tsNext.ToolTipText = "翌日に進む"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 28)
        '
        'tsSave
        '
        Me.tsSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSave.Image = CType(resources.GetObject("tsSave.Image"), System.Drawing.Image)
        Me.tsSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSave.Margin = New System.Windows.Forms.Padding(2, 1, 2, 2)
        Me.tsSave.Name = "tsSave"
        Me.tsSave.Size = New System.Drawing.Size(23, 25)
        Me.tsSave.ToolTipText = "保存してからウィンドウを閉じる"
        '
        'tsExit
        '
        Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExit.Image = CType(resources.GetObject("tsExit.Image"), System.Drawing.Image)
        Me.tsExit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExit.Name = "tsExit"
        Me.tsExit.Size = New System.Drawing.Size(23, 25)
        Me.tsExit.ToolTipText = "ウィンドウを閉じる"
        '
        'CalendarBase1
        '
        Me.CalendarBase1.BackColor = System.Drawing.Color.White
        Me.CalendarBase1.Controls.Add(Me.Calendar1)
        Me.CalendarBase1.Controls.Add(Me.ArrowBtnR2)
        Me.CalendarBase1.Controls.Add(Me.ArrowBtnL2)
        Me.CalendarBase1.Controls.Add(Me.ArrowBtnR1)
        Me.CalendarBase1.Controls.Add(Me.ArrowBtnL1)
        Me.CalendarBase1.Controls.Add(Me.LabelTuki1)
        Me.CalendarBase1.Controls.Add(Me.LabelNen1)
        Me.CalendarBase1.Controls.Add(Me.NumericUpDown3)
        Me.CalendarBase1.Controls.Add(Me.NumericUpDown2)
        Me.CalendarBase1.Location = New System.Drawing.Point(623, 63)
        Me.CalendarBase1.Name = "CalendarBase1"
        Me.CalendarBase1.Size = New System.Drawing.Size(172, 144)
        Me.CalendarBase1.TabIndex = 164
        '
        'Calendar1
        '
        Me.Calendar1.AllowUserToAddRows = False
        Me.Calendar1.AllowUserToDeleteRows = False
        Me.Calendar1.AllowUserToResizeColumns = False
        Me.Calendar1.AllowUserToResizeRows = False
        Me.Calendar1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Calendar1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.Calendar1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.Calendar1.ColumnHeadersVisible = False
        Me.Calendar1.Location = New System.Drawing.Point(2, 24)
        Me.Calendar1.MultiSelect = False
        Me.Calendar1.Name = "Calendar1"
        Me.Calendar1.ReadOnly = True
        Me.Calendar1.RowHeadersVisible = False
        Me.Calendar1.RowTemplate.Height = 21
        Me.Calendar1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.Calendar1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.Calendar1.ShowCellToolTips = False
        Me.Calendar1.Size = New System.Drawing.Size(168, 112)
        Me.Calendar1.TabIndex = 14
        Me.Calendar1.TabStop = False
        '
        'ArrowBtnR2
        '
        Me.ArrowBtnR2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ArrowBtnR2.Image = CType(resources.GetObject("ArrowBtnR2.Image"), System.Drawing.Image)
        Me.ArrowBtnR2.Location = New System.Drawing.Point(111, 132)
        Me.ArrowBtnR2.Name = "ArrowBtnR2"
        Me.ArrowBtnR2.Size = New System.Drawing.Size(12, 12)
        Me.ArrowBtnR2.TabIndex = 13
        Me.ArrowBtnR2.TabStop = False
        '
        'ArrowBtnL2
        '
        Me.ArrowBtnL2.BackColor = System.Drawing.Color.White
        Me.ArrowBtnL2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ArrowBtnL2.Image = CType(resources.GetObject("ArrowBtnL2.Image"), System.Drawing.Image)
        Me.ArrowBtnL2.Location = New System.Drawing.Point(52, 132)
        Me.ArrowBtnL2.Name = "ArrowBtnL2"
        Me.ArrowBtnL2.Size = New System.Drawing.Size(12, 12)
        Me.ArrowBtnL2.TabIndex = 12
        Me.ArrowBtnL2.TabStop = False
        '
        'ArrowBtnR1
        '
        Me.ArrowBtnR1.BackColor = System.Drawing.Color.Transparent
        Me.ArrowBtnR1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ArrowBtnR1.Image = CType(resources.GetObject("ArrowBtnR1.Image"), System.Drawing.Image)
        Me.ArrowBtnR1.Location = New System.Drawing.Point(148, 8)
        Me.ArrowBtnR1.Name = "ArrowBtnR1"
        Me.ArrowBtnR1.Size = New System.Drawing.Size(12, 12)
        Me.ArrowBtnR1.TabIndex = 11
        Me.ArrowBtnR1.TabStop = False
        '
        'ArrowBtnL1
        '
        Me.ArrowBtnL1.BackColor = System.Drawing.Color.Transparent
        Me.ArrowBtnL1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ArrowBtnL1.Image = CType(resources.GetObject("ArrowBtnL1.Image"), System.Drawing.Image)
        Me.ArrowBtnL1.Location = New System.Drawing.Point(8, 8)
        Me.ArrowBtnL1.Name = "ArrowBtnL1"
        Me.ArrowBtnL1.Size = New System.Drawing.Size(12, 12)
        Me.ArrowBtnL1.TabIndex = 10
        Me.ArrowBtnL1.TabStop = False
        '
        'LabelTuki1
        '
        Me.LabelTuki1.AutoSize = True
        Me.LabelTuki1.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelTuki1.Location = New System.Drawing.Point(127, 6)
        Me.LabelTuki1.Name = "LabelTuki1"
        Me.LabelTuki1.Size = New System.Drawing.Size(19, 17)
        Me.LabelTuki1.TabIndex = 7
        Me.LabelTuki1.Text = "月"
        Me.LabelTuki1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelNen1
        '
        Me.LabelNen1.AutoSize = True
        Me.LabelNen1.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelNen1.Location = New System.Drawing.Point(74, 6)
        Me.LabelNen1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LabelNen1.Name = "LabelNen1"
        Me.LabelNen1.Size = New System.Drawing.Size(19, 17)
        Me.LabelNen1.TabIndex = 6
        Me.LabelNen1.Text = "年"
        Me.LabelNen1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.BackColor = System.Drawing.Color.White
        Me.NumericUpDown3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumericUpDown3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown3.Location = New System.Drawing.Point(89, 6)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumericUpDown3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.ReadOnly = True
        Me.NumericUpDown3.Size = New System.Drawing.Size(38, 17)
        Me.NumericUpDown3.TabIndex = 5
        Me.NumericUpDown3.TabStop = False
        Me.NumericUpDown3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown3.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.BackColor = System.Drawing.Color.White
        Me.NumericUpDown2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.NumericUpDown2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown2.Location = New System.Drawing.Point(24, 6)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {1900, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.ReadOnly = True
        Me.NumericUpDown2.Size = New System.Drawing.Size(50, 17)
        Me.NumericUpDown2.TabIndex = 4
        Me.NumericUpDown2.TabStop = False
        Me.NumericUpDown2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDown2.Value = New Decimal(New Integer() {2000, 0, 0, 0})
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(604, 41)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(212, 254)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 165
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(182, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(384, 20)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "※1日のお天気を3時間毎に6回に分けて記録することができます"
        '
        'frmWeatherInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(830, 328)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.CalendarBase1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWeatherInput"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "気象状況の記録"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.CalendarBase1.ResumeLayout(False)
        Me.CalendarBase1.PerformLayout()
        CType(Me.Calendar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArrowBtnR2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArrowBtnL2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArrowBtnR1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ArrowBtnL1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox1_5 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1_4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1_3 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1_2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1_1 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1_0 As System.Windows.Forms.ComboBox
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents ComboBox7_0 As System.Windows.Forms.ComboBox
    Public WithEvents ComboBox7_1 As System.Windows.Forms.ComboBox
    Public WithEvents ComboBox7_2 As System.Windows.Forms.ComboBox
    Public WithEvents ComboBox7_3 As System.Windows.Forms.ComboBox
    Public WithEvents ComboBox7_4 As System.Windows.Forms.ComboBox
    Public WithEvents ComboBox7_5 As System.Windows.Forms.ComboBox
    Public WithEvents Label39 As System.Windows.Forms.Label
    Public WithEvents Label38 As System.Windows.Forms.Label
    Public WithEvents Label37 As System.Windows.Forms.Label
    Public WithEvents Label35 As System.Windows.Forms.Label
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents Label28 As System.Windows.Forms.Label
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents CalendarBase1 As System.Windows.Forms.Panel
    Friend WithEvents Calendar1 As System.Windows.Forms.DataGridView
    Friend WithEvents ArrowBtnR2 As System.Windows.Forms.PictureBox
    Friend WithEvents ArrowBtnL2 As System.Windows.Forms.PictureBox
    Friend WithEvents ArrowBtnR1 As System.Windows.Forms.PictureBox
    Friend WithEvents ArrowBtnL1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelTuki1 As System.Windows.Forms.Label
    Friend WithEvents LabelNen1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents tsClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsList As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsGraph As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsTool As System.Windows.Forms.ToolStripButton
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2_5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2_4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2_3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2_2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2_1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2_0 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents TsLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tsHelp As System.Windows.Forms.ToolStripButton
End Class
End Namespace
