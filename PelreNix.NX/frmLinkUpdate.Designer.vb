Namespace PelreNix.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLinkUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLinkUpdate))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ClearButton0 = New System.Windows.Forms.Button()
        Me.DateTimePicker2_0 = New System.Windows.Forms.DateTimePicker()
        Me.LookBtn1_0 = New System.Windows.Forms.Button()
        Me.LookBtn2_0 = New System.Windows.Forms.Button()
        Me.DateTimePicker2_2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2_1 = New System.Windows.Forms.DateTimePicker()
        Me.LookBtn1_2 = New System.Windows.Forms.Button()
        Me.LookBtn1_1 = New System.Windows.Forms.Button()
        Me.LookBtn2_2 = New System.Windows.Forms.Button()
        Me.LookBtn2_1 = New System.Windows.Forms.Button()
        Me.TextBox1_1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox1_0 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ClearButton2 = New System.Windows.Forms.Button()
        Me.ClearButton1 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBox1_2 = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1_2 = New System.Windows.Forms.Label()
        Me.Label1_1 = New System.Windows.Forms.Label()
        Me.Label1_0 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TsClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.TsLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'ClearButton0
        '
        Me.ClearButton0.BackColor = System.Drawing.SystemColors.Control
        Me.ClearButton0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ClearButton0.Font = New System.Drawing.Font("Yu Gothic UI", 8.0!)
        Me.ClearButton0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClearButton0.Image = CType(resources.GetObject("ClearBtn_0.Image"), System.Drawing.Image)
        Me.ClearButton0.Location = New System.Drawing.Point(28, 48)
        Me.ClearButton0.Name = "ClearBtn_0"
        Me.ClearButton0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClearButton0.Size = New System.Drawing.Size(24, 24)
        Me.ClearButton0.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.ClearButton0, "この行の内容をクリアする")
        Me.ClearButton0.UseVisualStyleBackColor = True
        '
        'DateTimePicker2_0
        '
        Me.DateTimePicker2_0.CalendarTitleForeColor = System.Drawing.Color.White
        Me.DateTimePicker2_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DateTimePicker2_0.CustomFormat = "yyyy/MM/dd"
        Me.DateTimePicker2_0.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateTimePicker2_0.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2_0.Location = New System.Drawing.Point(424, 48)
        Me.DateTimePicker2_0.Name = "DateTimePicker2_0"
        Me.DateTimePicker2_0.Size = New System.Drawing.Size(18, 24)
        Me.DateTimePicker2_0.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.DateTimePicker2_0, "日記をリンクする")
        '
        'LookBtn1_0
        '
        Me.LookBtn1_0.BackColor = System.Drawing.SystemColors.Control
        Me.LookBtn1_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LookBtn1_0.Font = New System.Drawing.Font("Yu Gothic UI", 8.0!)
        Me.LookBtn1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LookBtn1_0.Location = New System.Drawing.Point(318, 48)
        Me.LookBtn1_0.Name = "LookBtn1_0"
        Me.LookBtn1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LookBtn1_0.Size = New System.Drawing.Size(52, 24)
        Me.LookBtn1_0.TabIndex = 45
        Me.LookBtn1_0.Text = "ファイル"
        Me.ToolTip1.SetToolTip(Me.LookBtn1_0, "外部ファイルをリンクする")
        Me.LookBtn1_0.UseVisualStyleBackColor = True
        '
        'LookBtn2_0
        '
        Me.LookBtn2_0.BackColor = System.Drawing.SystemColors.Control
        Me.LookBtn2_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LookBtn2_0.Font = New System.Drawing.Font("Yu Gothic UI", 8.0!)
        Me.LookBtn2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LookBtn2_0.Location = New System.Drawing.Point(371, 48)
        Me.LookBtn2_0.Name = "LookBtn2_0"
        Me.LookBtn2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LookBtn2_0.Size = New System.Drawing.Size(52, 24)
        Me.LookBtn2_0.TabIndex = 45
        Me.LookBtn2_0.Text = "フォルダ"
        Me.ToolTip1.SetToolTip(Me.LookBtn2_0, "外部フォルダをリンクする")
        Me.LookBtn2_0.UseVisualStyleBackColor = True
        '
        'DateTimePicker2_2
        '
        Me.DateTimePicker2_2.CalendarTitleForeColor = System.Drawing.Color.White
        Me.DateTimePicker2_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DateTimePicker2_2.CustomFormat = "yyyy/MM/dd"
        Me.DateTimePicker2_2.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateTimePicker2_2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2_2.Location = New System.Drawing.Point(424, 128)
        Me.DateTimePicker2_2.Name = "DateTimePicker2_2"
        Me.DateTimePicker2_2.Size = New System.Drawing.Size(18, 24)
        Me.DateTimePicker2_2.TabIndex = 59
        Me.ToolTip1.SetToolTip(Me.DateTimePicker2_2, "日記をリンクします")
        '
        'DateTimePicker2_1
        '
        Me.DateTimePicker2_1.CalendarTitleForeColor = System.Drawing.Color.White
        Me.DateTimePicker2_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DateTimePicker2_1.CustomFormat = "yyyy/MM/dd"
        Me.DateTimePicker2_1.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.DateTimePicker2_1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2_1.Location = New System.Drawing.Point(424, 88)
        Me.DateTimePicker2_1.Name = "DateTimePicker2_1"
        Me.DateTimePicker2_1.Size = New System.Drawing.Size(18, 24)
        Me.DateTimePicker2_1.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.DateTimePicker2_1, "日記をリンクします")
        '
        'LookBtn1_2
        '
        Me.LookBtn1_2.BackColor = System.Drawing.SystemColors.Control
        Me.LookBtn1_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LookBtn1_2.Font = New System.Drawing.Font("Yu Gothic UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LookBtn1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LookBtn1_2.Location = New System.Drawing.Point(318, 128)
        Me.LookBtn1_2.Name = "LookBtn1_2"
        Me.LookBtn1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LookBtn1_2.Size = New System.Drawing.Size(52, 24)
        Me.LookBtn1_2.TabIndex = 57
        Me.LookBtn1_2.Text = "ファイル"
        Me.ToolTip1.SetToolTip(Me.LookBtn1_2, "外部ファイルをリンクします")
        Me.LookBtn1_2.UseVisualStyleBackColor = True
        '
        'LookBtn1_1
        '
        Me.LookBtn1_1.BackColor = System.Drawing.SystemColors.Control
        Me.LookBtn1_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LookBtn1_1.Font = New System.Drawing.Font("Yu Gothic UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LookBtn1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LookBtn1_1.Location = New System.Drawing.Point(318, 88)
        Me.LookBtn1_1.Name = "LookBtn1_1"
        Me.LookBtn1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LookBtn1_1.Size = New System.Drawing.Size(52, 24)
        Me.LookBtn1_1.TabIndex = 56
        Me.LookBtn1_1.Text = "ファイル"
        Me.ToolTip1.SetToolTip(Me.LookBtn1_1, "外部ファイルをリンクします")
        Me.LookBtn1_1.UseVisualStyleBackColor = True
        '
        'LookBtn2_2
        '
        Me.LookBtn2_2.BackColor = System.Drawing.SystemColors.Control
        Me.LookBtn2_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LookBtn2_2.Font = New System.Drawing.Font("Yu Gothic UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LookBtn2_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LookBtn2_2.Location = New System.Drawing.Point(371, 128)
        Me.LookBtn2_2.Name = "LookBtn2_2"
        Me.LookBtn2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LookBtn2_2.Size = New System.Drawing.Size(51, 24)
        Me.LookBtn2_2.TabIndex = 57
        Me.LookBtn2_2.Text = "フォルダ"
        Me.ToolTip1.SetToolTip(Me.LookBtn2_2, "外部フォルダをリンクします")
        Me.LookBtn2_2.UseVisualStyleBackColor = True
        '
        'LookBtn2_1
        '
        Me.LookBtn2_1.BackColor = System.Drawing.SystemColors.Control
        Me.LookBtn2_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LookBtn2_1.Font = New System.Drawing.Font("Yu Gothic UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LookBtn2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LookBtn2_1.Location = New System.Drawing.Point(371, 88)
        Me.LookBtn2_1.Name = "LookBtn2_1"
        Me.LookBtn2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LookBtn2_1.Size = New System.Drawing.Size(51, 24)
        Me.LookBtn2_1.TabIndex = 45
        Me.LookBtn2_1.Text = "フォルダ"
        Me.ToolTip1.SetToolTip(Me.LookBtn2_1, "外部フォルダをリンクします")
        Me.LookBtn2_1.UseVisualStyleBackColor = True
        '
        'TextBox1_1
        '
        Me.TextBox1_1.AcceptsReturn = True
        Me.TextBox1_1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_1.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox1_1.Location = New System.Drawing.Point(481, 87)
        Me.TextBox1_1.MaxLength = 0
        Me.TextBox1_1.Name = "TextBox1_1"
        Me.TextBox1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_1.Size = New System.Drawing.Size(156, 27)
        Me.TextBox1_1.TabIndex = 50
        Me.TextBox1_1.Text = "TextBox1_1"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label9.Location = New System.Drawing.Point(12, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(15, 18)
        Me.Label9.TabIndex = 49
        Me.Label9.Text = "1"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox1_0
        '
        Me.TextBox1_0.AcceptsReturn = True
        Me.TextBox1_0.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_0.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_0.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox1_0.Location = New System.Drawing.Point(481, 48)
        Me.TextBox1_0.MaxLength = 0
        Me.TextBox1_0.Name = "TextBox1_0"
        Me.TextBox1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_0.Size = New System.Drawing.Size(156, 27)
        Me.TextBox1_0.TabIndex = 43
        Me.TextBox1_0.Text = "TextBox1_0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(71, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(536, 18)
        Me.Label2.TabIndex = 50
        Me.Label2.Text = "外部フォルダ、ファイル、あるいは日記をリンクしておき、ワンタッチで照会することができます"
        '
        'ClearButton2
        '
        Me.ClearButton2.BackColor = System.Drawing.SystemColors.Control
        Me.ClearButton2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ClearButton2.Font = New System.Drawing.Font("Yu Gothic UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClearButton2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClearButton2.Image = CType(resources.GetObject("ClearBtn_2.Image"), System.Drawing.Image)
        Me.ClearButton2.Location = New System.Drawing.Point(28, 128)
        Me.ClearButton2.Name = "ClearBtn_2"
        Me.ClearButton2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClearButton2.Size = New System.Drawing.Size(24, 24)
        Me.ClearButton2.TabIndex = 61
        Me.ClearButton2.UseVisualStyleBackColor = True
        '
        'ClearButton1
        '
        Me.ClearButton1.BackColor = System.Drawing.SystemColors.Control
        Me.ClearButton1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ClearButton1.Font = New System.Drawing.Font("Yu Gothic UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClearButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ClearButton1.Image = CType(resources.GetObject("ClearBtn_1.Image"), System.Drawing.Image)
        Me.ClearButton1.Location = New System.Drawing.Point(28, 88)
        Me.ClearButton1.Name = "ClearBtn_1"
        Me.ClearButton1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClearButton1.Size = New System.Drawing.Size(24, 24)
        Me.ClearButton1.TabIndex = 60
        Me.ClearButton1.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label11.Location = New System.Drawing.Point(12, 131)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(15, 18)
        Me.Label11.TabIndex = 53
        Me.Label11.Text = "3"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label10.Location = New System.Drawing.Point(12, 91)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(15, 18)
        Me.Label10.TabIndex = 52
        Me.Label10.Text = "2"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TextBox1_2
        '
        Me.TextBox1_2.AcceptsReturn = True
        Me.TextBox1_2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_2.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_2.ImeMode = System.Windows.Forms.ImeMode.Hiragana
        Me.TextBox1_2.Location = New System.Drawing.Point(482, 128)
        Me.TextBox1_2.MaxLength = 0
        Me.TextBox1_2.Name = "TextBox1_2"
        Me.TextBox1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_2.Size = New System.Drawing.Size(156, 27)
        Me.TextBox1_2.TabIndex = 51
        Me.TextBox1_2.Text = "TextBox1_2"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label1_2)
        Me.GroupBox1.Controls.Add(Me.Label1_1)
        Me.GroupBox1.Controls.Add(Me.Label1_0)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ClearButton2)
        Me.GroupBox1.Controls.Add(Me.ClearButton1)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2_2)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2_1)
        Me.GroupBox1.Controls.Add(Me.LookBtn2_2)
        Me.GroupBox1.Controls.Add(Me.LookBtn1_2)
        Me.GroupBox1.Controls.Add(Me.LookBtn1_1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.TextBox1_2)
        Me.GroupBox1.Controls.Add(Me.TextBox1_1)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.ClearButton0)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2_0)
        Me.GroupBox1.Controls.Add(Me.LookBtn2_1)
        Me.GroupBox1.Controls.Add(Me.LookBtn2_0)
        Me.GroupBox1.Controls.Add(Me.LookBtn1_0)
        Me.GroupBox1.Controls.Add(Me.TextBox1_0)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.PictureBox3)
        Me.GroupBox1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(48, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(656, 170)
        Me.GroupBox1.TabIndex = 49
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "リンク先の指定"
        '
        'Label1_2
        '
        Me.Label1_2.AutoEllipsis = True
        Me.Label1_2.BackColor = System.Drawing.Color.White
        Me.Label1_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1_2.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1_2.Location = New System.Drawing.Point(53, 128)
        Me.Label1_2.Name = "Label1_2"
        Me.Label1_2.Size = New System.Drawing.Size(264, 23)
        Me.Label1_2.TabIndex = 74
        Me.Label1_2.Text = "Label1_2"
        '
        'Label1_1
        '
        Me.Label1_1.AutoEllipsis = True
        Me.Label1_1.BackColor = System.Drawing.Color.White
        Me.Label1_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1_1.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1_1.Location = New System.Drawing.Point(53, 88)
        Me.Label1_1.Name = "Label1_1"
        Me.Label1_1.Size = New System.Drawing.Size(264, 23)
        Me.Label1_1.TabIndex = 74
        Me.Label1_1.Text = "Label1_1"
        '
        'Label1_0
        '
        Me.Label1_0.AutoEllipsis = True
        Me.Label1_0.BackColor = System.Drawing.Color.White
        Me.Label1_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1_0.Font = New System.Drawing.Font("Yu Gothic UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1_0.Location = New System.Drawing.Point(53, 48)
        Me.Label1_0.Name = "Label1_0"
        Me.Label1_0.Size = New System.Drawing.Size(264, 23)
        Me.Label1_0.TabIndex = 74
        Me.Label1_0.Text = "Label1_0"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(447, 52)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 70
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(57, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(254, 18)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "ﾌｧｲﾙ、ﾌｫﾙﾀﾞのﾊﾟｽ､または日記の日付の入力域"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(474, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(170, 18)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "ﾘﾝｸ文字として表示する見出し"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(447, 91)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(32, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 69
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(446, 131)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(32, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 68
        Me.PictureBox3.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsClose, Me.ToolStripSeparator1, Me.TsSave, Me.ToolStripSeparator2, Me.TsHelp, Me.ToolStripLabel1, Me.TsLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 261)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(720, 30)
        Me.ToolStrip1.TabIndex = 165
        '
        'TsClose
        '
        Me.TsClose.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsClose.Image = CType(resources.GetObject("TsClose.Image"), System.Drawing.Image)
        Me.TsClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TsClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsClose.Margin = New System.Windows.Forms.Padding(5, 1, 50, 2)
        Me.TsClose.Name = "TsClose"
        Me.TsClose.Size = New System.Drawing.Size(23, 27)
        Me.TsClose.ToolTipText = "ウィンドウを閉じる"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 30)
        '
        'TsSave
        '
        Me.TsSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsSave.Image = CType(resources.GetObject("TsSave.Image"), System.Drawing.Image)
        Me.TsSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TsSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsSave.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.TsSave.Name = "TsSave"
        Me.TsSave.Size = New System.Drawing.Size(23, 27)
        Me.TsSave.ToolTipText = "保存してウィンドウを閉じる"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Margin = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 30)
        '
        'TsHelp
        '
        Me.TsHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.TsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsHelp.Image = CType(resources.GetObject("TsHelp.Image"), System.Drawing.Image)
        Me.TsHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsHelp.Margin = New System.Windows.Forms.Padding(0, 1, 5, 2)
        Me.TsHelp.Name = "TsHelp"
        Me.TsHelp.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.TsHelp.Size = New System.Drawing.Size(30, 27)
        Me.TsHelp.ToolTipText = "操作説明書を開く"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Meiryo UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripLabel1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(60, 1, 0, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(165, 27)
        Me.ToolStripLabel1.Text = "[Esc]閉じる  [Shift+Enter]保存"
        '
        'TsLabel1
        '
        Me.TsLabel1.BackColor = System.Drawing.Color.Transparent
        Me.TsLabel1.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TsLabel1.Margin = New System.Windows.Forms.Padding(30, 1, 0, 2)
        Me.TsLabel1.Name = "TsLabel1"
        Me.TsLabel1.Size = New System.Drawing.Size(54, 27)
        Me.TsLabel1.Text = "TsLabel1"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(720, 56)
        Me.Panel1.TabIndex = 166
        '
        'frmLinkUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(720, 291)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLinkUpdate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "外部リンク先の登録"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents TextBox1_1 As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents ClearButton0 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker2_0 As System.Windows.Forms.DateTimePicker
    Public WithEvents LookBtn1_0 As System.Windows.Forms.Button
    Public WithEvents TextBox1_0 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents ClearButton2 As System.Windows.Forms.Button
    Public WithEvents ClearButton1 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker2_2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2_1 As System.Windows.Forms.DateTimePicker
    Public WithEvents LookBtn1_2 As System.Windows.Forms.Button
    Public WithEvents LookBtn1_1 As System.Windows.Forms.Button
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents TextBox1_2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TsClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents TsSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents TsLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Public WithEvents LookBtn2_2 As System.Windows.Forms.Button
    Public WithEvents LookBtn2_1 As System.Windows.Forms.Button
    Public WithEvents LookBtn2_0 As System.Windows.Forms.Button
    Friend WithEvents Label1_2 As System.Windows.Forms.Label
    Friend WithEvents Label1_1 As System.Windows.Forms.Label
    Friend WithEvents Label1_0 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents TsHelp As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
End Class
End Namespace
