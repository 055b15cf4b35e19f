Namespace CyvoNo.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWeatherPop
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmWeatherPop))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2_5 = New System.Windows.Forms.Label()
        Me.Label2_4 = New System.Windows.Forms.Label()
        Me.Label2_3 = New System.Windows.Forms.Label()
        Me.Label2_2 = New System.Windows.Forms.Label()
        Me.Label2_1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2_0 = New System.Windows.Forms.Label()
        Me.Label1_5 = New System.Windows.Forms.Label()
        Me.Label1_4 = New System.Windows.Forms.Label()
        Me.Label1_3 = New System.Windows.Forms.Label()
        Me.Label1_2 = New System.Windows.Forms.Label()
        Me.Label1_1 = New System.Windows.Forms.Label()
        Me.Label1_0 = New System.Windows.Forms.Label()
        Me.PictureBox1_5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1_4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1_3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1_2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1_1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1_0 = New System.Windows.Forms.PictureBox()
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
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tsExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsNext = New System.Windows.Forms.ToolStripButton()
        Me.TsHome = New System.Windows.Forms.ToolStripButton()
        Me.tsBack = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsPopup = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2_5)
        Me.GroupBox1.Controls.Add(Me.Label2_4)
        Me.GroupBox1.Controls.Add(Me.Label2_3)
        Me.GroupBox1.Controls.Add(Me.Label2_2)
        Me.GroupBox1.Controls.Add(Me.Label2_1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2_0)
        Me.GroupBox1.Controls.Add(Me.Label1_5)
        Me.GroupBox1.Controls.Add(Me.Label1_4)
        Me.GroupBox1.Controls.Add(Me.Label1_3)
        Me.GroupBox1.Controls.Add(Me.Label1_2)
        Me.GroupBox1.Controls.Add(Me.Label1_1)
        Me.GroupBox1.Controls.Add(Me.Label1_0)
        Me.GroupBox1.Controls.Add(Me.PictureBox1_5)
        Me.GroupBox1.Controls.Add(Me.PictureBox1_4)
        Me.GroupBox1.Controls.Add(Me.PictureBox1_3)
        Me.GroupBox1.Controls.Add(Me.PictureBox1_2)
        Me.GroupBox1.Controls.Add(Me.PictureBox1_1)
        Me.GroupBox1.Controls.Add(Me.PictureBox1_0)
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
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(434, 248)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(104, 208)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(308, 22)
        Me.Label5.TabIndex = 178
        Me.Label5.Text = "Label5"
        '
        'Label2_5
        '
        Me.Label2_5.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2_5.Location = New System.Drawing.Point(367, 124)
        Me.Label2_5.Name = "Label2_5"
        Me.Label2_5.Size = New System.Drawing.Size(50, 22)
        Me.Label2_5.TabIndex = 177
        Me.Label2_5.Text = "Label2_5"
        Me.Label2_5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2_4
        '
        Me.Label2_4.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2_4.Location = New System.Drawing.Point(315, 123)
        Me.Label2_4.Name = "Label2_4"
        Me.Label2_4.Size = New System.Drawing.Size(50, 22)
        Me.Label2_4.TabIndex = 177
        Me.Label2_4.Text = "Label2_4"
        Me.Label2_4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2_3
        '
        Me.Label2_3.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2_3.Location = New System.Drawing.Point(262, 123)
        Me.Label2_3.Name = "Label2_3"
        Me.Label2_3.Size = New System.Drawing.Size(50, 22)
        Me.Label2_3.TabIndex = 177
        Me.Label2_3.Text = "Label2_3"
        Me.Label2_3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2_2
        '
        Me.Label2_2.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2_2.Location = New System.Drawing.Point(209, 123)
        Me.Label2_2.Name = "Label2_2"
        Me.Label2_2.Size = New System.Drawing.Size(50, 22)
        Me.Label2_2.TabIndex = 177
        Me.Label2_2.Text = "Label2_2"
        Me.Label2_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2_1
        '
        Me.Label2_1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2_1.Location = New System.Drawing.Point(156, 124)
        Me.Label2_1.Name = "Label2_1"
        Me.Label2_1.Size = New System.Drawing.Size(50, 22)
        Me.Label2_1.TabIndex = 177
        Me.Label2_1.Text = "Label2_1"
        Me.Label2_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(103, 151)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 22)
        Me.Label4.TabIndex = 177
        Me.Label4.Text = "Label4"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(104, 178)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 22)
        Me.Label3.TabIndex = 177
        Me.Label3.Text = "Label3"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2_0
        '
        Me.Label2_0.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2_0.Location = New System.Drawing.Point(103, 124)
        Me.Label2_0.Name = "Label2_0"
        Me.Label2_0.Size = New System.Drawing.Size(50, 22)
        Me.Label2_0.TabIndex = 177
        Me.Label2_0.Text = "Label2_0"
        Me.Label2_0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1_5
        '
        Me.Label1_5.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1_5.Location = New System.Drawing.Point(367, 97)
        Me.Label1_5.Name = "Label1_5"
        Me.Label1_5.Size = New System.Drawing.Size(50, 22)
        Me.Label1_5.TabIndex = 176
        Me.Label1_5.Text = "Label1_5"
        Me.Label1_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1_4
        '
        Me.Label1_4.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1_4.Location = New System.Drawing.Point(315, 97)
        Me.Label1_4.Name = "Label1_4"
        Me.Label1_4.Size = New System.Drawing.Size(50, 22)
        Me.Label1_4.TabIndex = 175
        Me.Label1_4.Text = "Label1_4"
        Me.Label1_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1_3
        '
        Me.Label1_3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1_3.Location = New System.Drawing.Point(262, 97)
        Me.Label1_3.Name = "Label1_3"
        Me.Label1_3.Size = New System.Drawing.Size(50, 22)
        Me.Label1_3.TabIndex = 174
        Me.Label1_3.Text = "Label1_3"
        Me.Label1_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1_2
        '
        Me.Label1_2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1_2.Location = New System.Drawing.Point(209, 97)
        Me.Label1_2.Name = "Label1_2"
        Me.Label1_2.Size = New System.Drawing.Size(50, 22)
        Me.Label1_2.TabIndex = 173
        Me.Label1_2.Text = "Label1_2"
        Me.Label1_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1_1
        '
        Me.Label1_1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1_1.Location = New System.Drawing.Point(156, 97)
        Me.Label1_1.Name = "Label1_1"
        Me.Label1_1.Size = New System.Drawing.Size(50, 22)
        Me.Label1_1.TabIndex = 172
        Me.Label1_1.Text = "Label1_1"
        Me.Label1_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1_0
        '
        Me.Label1_0.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1_0.Location = New System.Drawing.Point(103, 97)
        Me.Label1_0.Name = "Label1_0"
        Me.Label1_0.Size = New System.Drawing.Size(50, 22)
        Me.Label1_0.TabIndex = 171
        Me.Label1_0.Text = "Label1_0"
        Me.Label1_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1_5
        '
        Me.PictureBox1_5.Location = New System.Drawing.Point(372, 52)
        Me.PictureBox1_5.Name = "PictureBox1_5"
        Me.PictureBox1_5.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1_5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1_5.TabIndex = 170
        Me.PictureBox1_5.TabStop = False
        '
        'PictureBox1_4
        '
        Me.PictureBox1_4.Location = New System.Drawing.Point(320, 52)
        Me.PictureBox1_4.Name = "PictureBox1_4"
        Me.PictureBox1_4.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1_4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1_4.TabIndex = 169
        Me.PictureBox1_4.TabStop = False
        '
        'PictureBox1_3
        '
        Me.PictureBox1_3.Location = New System.Drawing.Point(267, 52)
        Me.PictureBox1_3.Name = "PictureBox1_3"
        Me.PictureBox1_3.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1_3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1_3.TabIndex = 168
        Me.PictureBox1_3.TabStop = False
        '
        'PictureBox1_2
        '
        Me.PictureBox1_2.Location = New System.Drawing.Point(214, 52)
        Me.PictureBox1_2.Name = "PictureBox1_2"
        Me.PictureBox1_2.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1_2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1_2.TabIndex = 167
        Me.PictureBox1_2.TabStop = False
        '
        'PictureBox1_1
        '
        Me.PictureBox1_1.Location = New System.Drawing.Point(161, 52)
        Me.PictureBox1_1.Name = "PictureBox1_1"
        Me.PictureBox1_1.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1_1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1_1.TabIndex = 166
        Me.PictureBox1_1.TabStop = False
        '
        'PictureBox1_0
        '
        Me.PictureBox1_0.Location = New System.Drawing.Point(108, 52)
        Me.PictureBox1_0.Name = "PictureBox1_0"
        Me.PictureBox1_0.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox1_0.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1_0.TabIndex = 165
        Me.PictureBox1_0.TabStop = False
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.Color.Transparent
        Me.Label39.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label39.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label39.Location = New System.Drawing.Point(42, 210)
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
        Me.Label38.Location = New System.Drawing.Point(20, 178)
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
        Me.Label37.Location = New System.Drawing.Point(19, 153)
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
        Me.Label29.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(103, 28)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(51, 15)
        Me.Label29.TabIndex = 102
        Me.Label29.Text = "午前６時"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label30.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label30.Location = New System.Drawing.Point(157, 28)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(51, 15)
        Me.Label30.TabIndex = 101
        Me.Label30.Text = "午前９時"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.Transparent
        Me.Label31.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label31.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label31.Location = New System.Drawing.Point(216, 28)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(35, 15)
        Me.Label31.TabIndex = 100
        Me.Label31.Text = "１２時"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.Color.Transparent
        Me.Label32.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label32.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label32.Location = New System.Drawing.Point(263, 28)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(51, 15)
        Me.Label32.TabIndex = 99
        Me.Label32.Text = "午後３時"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.Color.Transparent
        Me.Label33.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label33.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label33.Location = New System.Drawing.Point(316, 28)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(51, 15)
        Me.Label33.TabIndex = 98
        Me.Label33.Text = "午後６時"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.Transparent
        Me.Label34.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label34.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label34.Location = New System.Drawing.Point(368, 28)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(51, 15)
        Me.Label34.TabIndex = 97
        Me.Label34.Text = "午後９時"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.tsExit, Me.ToolStripSeparator2, Me.tsNext, Me.TsHome, Me.tsBack, Me.ToolStripSeparator3, Me.TsPopup})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 270)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0)
        Me.ToolStrip1.Size = New System.Drawing.Size(460, 30)
        Me.ToolStrip1.TabIndex = 104
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripLabel1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(62, 27)
        Me.ToolStripLabel1.Text = "[Esc]閉じる"
        '
        'tsExit
        '
        Me.tsExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExit.Image = CType(resources.GetObject("tsExit.Image"), System.Drawing.Image)
        Me.tsExit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExit.Margin = New System.Windows.Forms.Padding(0, 1, 40, 2)
        Me.tsExit.Name = "tsExit"
        Me.tsExit.Size = New System.Drawing.Size(23, 27)
        Me.tsExit.ToolTipText = "ウィンドウを閉じる"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 30)
        '
        'tsNext
        '
        Me.tsNext.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsNext.Image = CType(resources.GetObject("tsNext.Image"), System.Drawing.Image)
        Me.tsNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsNext.Name = "tsNext"
        Me.tsNext.Size = New System.Drawing.Size(23, 27)
        Me.tsNext.ToolTipText = "翌日に進む"
        '
        'TsHome
        '
        Me.TsHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsHome.Image = CType(resources.GetObject("TsHome.Image"), System.Drawing.Image)
        Me.TsHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsHome.Name = "TsHome"
        Me.TsHome.Size = New System.Drawing.Size(23, 27)
        Me.TsHome.ToolTipText = "最初の日に戻る"
        '
        'tsBack
        '
        Me.tsBack.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsBack.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBack.Image = CType(resources.GetObject("tsBack.Image"), System.Drawing.Image)
        Me.tsBack.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBack.Name = "tsBack"
        Me.tsBack.Size = New System.Drawing.Size(23, 27)
        Me.tsBack.ToolTipText = "前日に戻る"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 30)
        '
        'TsPopup
        '
        Me.TsPopup.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsPopup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsPopup.Image = CType(resources.GetObject("TsPopup.Image"), System.Drawing.Image)
        Me.TsPopup.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TsPopup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsPopup.Name = "TsPopup"
        Me.TsPopup.Size = New System.Drawing.Size(23, 27)
        Me.TsPopup.ToolTipText = "日記のポップアップビューアを開く"
        '
        'FrmWeatherPop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 300)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Yu Gothic UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmWeatherPop"
        Me.Text = "Form1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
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
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents PictureBox1_5 As PictureBox
    Friend WithEvents PictureBox1_4 As PictureBox
    Friend WithEvents PictureBox1_3 As PictureBox
    Friend WithEvents PictureBox1_2 As PictureBox
    Friend WithEvents PictureBox1_1 As PictureBox
    Friend WithEvents PictureBox1_0 As PictureBox
    Friend WithEvents TsPopup As ToolStripButton
    Friend WithEvents Label1_5 As Label
    Friend WithEvents Label1_4 As Label
    Friend WithEvents Label1_3 As Label
    Friend WithEvents Label1_2 As Label
    Friend WithEvents Label1_1 As Label
    Friend WithEvents Label1_0 As Label
    Friend WithEvents Label2_5 As Label
    Friend WithEvents Label2_4 As Label
    Friend WithEvents Label2_3 As Label
    Friend WithEvents Label2_2 As Label
    Friend WithEvents Label2_1 As Label
    Friend WithEvents Label2_0 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TsHome As ToolStripButton
End Class
End Namespace
