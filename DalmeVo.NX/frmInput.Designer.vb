Namespace DalmeVo.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInput
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInput))
        Me.clearBtn_4 = New System.Windows.Forms.Button
        Me.clearBtn_3 = New System.Windows.Forms.Button
        Me.clearBtn_2 = New System.Windows.Forms.Button
        Me.clearBtn_1 = New System.Windows.Forms.Button
        Me.clearBtn_0 = New System.Windows.Forms.Button
        Me.TextBox1_0 = New System.Windows.Forms.TextBox
        Me.TextBox1_1 = New System.Windows.Forms.TextBox
        Me.TextBox1_2 = New System.Windows.Forms.TextBox
        Me.TextBox1_3 = New System.Windows.Forms.TextBox
        Me.TextBox1_4 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3_0 = New System.Windows.Forms.Label
        Me.Label3_1 = New System.Windows.Forms.Label
        Me.Label3_2 = New System.Windows.Forms.Label
        Me.Label3_3 = New System.Windows.Forms.Label
        Me.Label3_4 = New System.Windows.Forms.Label
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ColorBtn_0 = New System.Windows.Forms.Button
        Me.ColorBtn_1 = New System.Windows.Forms.Button
        Me.ColorBtn_2 = New System.Windows.Forms.Button
        Me.ColorBtn_3 = New System.Windows.Forms.Button
        Me.ColorBtn_4 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.tsExit = New System.Windows.Forms.ToolStripButton
        Me.tsSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'clearBtn_4
        '
        Me.clearBtn_4.BackColor = System.Drawing.SystemColors.Control
        Me.clearBtn_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.clearBtn_4.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.clearBtn_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.clearBtn_4.Image = CType(resources.GetObject("clearBtn_4.Image"), System.Drawing.Image)
        Me.clearBtn_4.Location = New System.Drawing.Point(235, 182)
        Me.clearBtn_4.Name = "clearBtn_4"
        Me.clearBtn_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.clearBtn_4.Size = New System.Drawing.Size(22, 22)
        Me.clearBtn_4.TabIndex = 39
        Me.clearBtn_4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.clearBtn_4, "削除する")
        Me.clearBtn_4.UseVisualStyleBackColor = False
        '
        'clearBtn_3
        '
        Me.clearBtn_3.BackColor = System.Drawing.SystemColors.Control
        Me.clearBtn_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.clearBtn_3.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.clearBtn_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.clearBtn_3.Image = CType(resources.GetObject("clearBtn_3.Image"), System.Drawing.Image)
        Me.clearBtn_3.Location = New System.Drawing.Point(235, 152)
        Me.clearBtn_3.Name = "clearBtn_3"
        Me.clearBtn_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.clearBtn_3.Size = New System.Drawing.Size(22, 22)
        Me.clearBtn_3.TabIndex = 38
        Me.clearBtn_3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.clearBtn_3, "削除する")
        Me.clearBtn_3.UseVisualStyleBackColor = False
        '
        'clearBtn_2
        '
        Me.clearBtn_2.BackColor = System.Drawing.SystemColors.Control
        Me.clearBtn_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.clearBtn_2.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.clearBtn_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.clearBtn_2.Image = CType(resources.GetObject("clearBtn_2.Image"), System.Drawing.Image)
        Me.clearBtn_2.Location = New System.Drawing.Point(235, 124)
        Me.clearBtn_2.Name = "clearBtn_2"
        Me.clearBtn_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.clearBtn_2.Size = New System.Drawing.Size(22, 22)
        Me.clearBtn_2.TabIndex = 37
        Me.clearBtn_2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.clearBtn_2, "削除する")
        Me.clearBtn_2.UseVisualStyleBackColor = False
        '
        'clearBtn_1
        '
        Me.clearBtn_1.BackColor = System.Drawing.SystemColors.Control
        Me.clearBtn_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.clearBtn_1.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.clearBtn_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.clearBtn_1.Image = CType(resources.GetObject("clearBtn_1.Image"), System.Drawing.Image)
        Me.clearBtn_1.Location = New System.Drawing.Point(235, 96)
        Me.clearBtn_1.Name = "clearBtn_1"
        Me.clearBtn_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.clearBtn_1.Size = New System.Drawing.Size(22, 22)
        Me.clearBtn_1.TabIndex = 36
        Me.clearBtn_1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.clearBtn_1, "削除する")
        Me.clearBtn_1.UseVisualStyleBackColor = False
        '
        'clearBtn_0
        '
        Me.clearBtn_0.BackColor = System.Drawing.SystemColors.Control
        Me.clearBtn_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.clearBtn_0.Font = New System.Drawing.Font("メイリオ", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.clearBtn_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.clearBtn_0.Image = CType(resources.GetObject("clearBtn_0.Image"), System.Drawing.Image)
        Me.clearBtn_0.Location = New System.Drawing.Point(235, 67)
        Me.clearBtn_0.Name = "clearBtn_0"
        Me.clearBtn_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.clearBtn_0.Size = New System.Drawing.Size(22, 22)
        Me.clearBtn_0.TabIndex = 35
        Me.clearBtn_0.TabStop = False
        Me.ToolTip1.SetToolTip(Me.clearBtn_0, "削除する")
        Me.clearBtn_0.UseVisualStyleBackColor = False
        '
        'TextBox1_0
        '
        Me.TextBox1_0.AcceptsReturn = True
        Me.TextBox1_0.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_0.Font = New System.Drawing.Font("Meiryo UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_0.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBox1_0.Location = New System.Drawing.Point(29, 64)
        Me.TextBox1_0.MaxLength = 20
        Me.TextBox1_0.Name = "TextBox1_0"
        Me.TextBox1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_0.Size = New System.Drawing.Size(205, 27)
        Me.TextBox1_0.TabIndex = 22
        '
        'TextBox1_1
        '
        Me.TextBox1_1.AcceptsReturn = True
        Me.TextBox1_1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_1.Font = New System.Drawing.Font("Meiryo UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBox1_1.Location = New System.Drawing.Point(29, 92)
        Me.TextBox1_1.MaxLength = 20
        Me.TextBox1_1.Name = "TextBox1_1"
        Me.TextBox1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_1.Size = New System.Drawing.Size(205, 27)
        Me.TextBox1_1.TabIndex = 23
        '
        'TextBox1_2
        '
        Me.TextBox1_2.AcceptsReturn = True
        Me.TextBox1_2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_2.Font = New System.Drawing.Font("Meiryo UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBox1_2.Location = New System.Drawing.Point(29, 120)
        Me.TextBox1_2.MaxLength = 20
        Me.TextBox1_2.Name = "TextBox1_2"
        Me.TextBox1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_2.Size = New System.Drawing.Size(205, 27)
        Me.TextBox1_2.TabIndex = 24
        '
        'TextBox1_3
        '
        Me.TextBox1_3.AcceptsReturn = True
        Me.TextBox1_3.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_3.Font = New System.Drawing.Font("Meiryo UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_3.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBox1_3.Location = New System.Drawing.Point(29, 149)
        Me.TextBox1_3.MaxLength = 20
        Me.TextBox1_3.Name = "TextBox1_3"
        Me.TextBox1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_3.Size = New System.Drawing.Size(205, 27)
        Me.TextBox1_3.TabIndex = 25
        '
        'TextBox1_4
        '
        Me.TextBox1_4.AcceptsReturn = True
        Me.TextBox1_4.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1_4.Font = New System.Drawing.Font("Meiryo UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1_4.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBox1_4.Location = New System.Drawing.Point(29, 178)
        Me.TextBox1_4.MaxLength = 20
        Me.TextBox1_4.Name = "TextBox1_4"
        Me.TextBox1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1_4.Size = New System.Drawing.Size(205, 27)
        Me.TextBox1_4.TabIndex = 26
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(26, 220)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(272, 18)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "◇記念日や年中行事などを最大５件入力できます"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(26, 240)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(238, 18)
        Me.Label4.TabIndex = 40
        Me.Label4.Text = "◇入力文字数は全角換算で最大20文字です"
        '
        'Label3_0
        '
        Me.Label3_0.AutoSize = True
        Me.Label3_0.BackColor = System.Drawing.Color.Transparent
        Me.Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3_0.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3_0.Location = New System.Drawing.Point(13, 70)
        Me.Label3_0.Name = "Label3_0"
        Me.Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3_0.Size = New System.Drawing.Size(15, 16)
        Me.Label3_0.TabIndex = 32
        Me.Label3_0.Text = "1"
        Me.Label3_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3_1
        '
        Me.Label3_1.AutoSize = True
        Me.Label3_1.BackColor = System.Drawing.Color.Transparent
        Me.Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3_1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3_1.Location = New System.Drawing.Point(13, 99)
        Me.Label3_1.Name = "Label3_1"
        Me.Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3_1.Size = New System.Drawing.Size(15, 16)
        Me.Label3_1.TabIndex = 31
        Me.Label3_1.Text = "2"
        Me.Label3_1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3_2
        '
        Me.Label3_2.AutoSize = True
        Me.Label3_2.BackColor = System.Drawing.Color.Transparent
        Me.Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3_2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3_2.Location = New System.Drawing.Point(13, 129)
        Me.Label3_2.Name = "Label3_2"
        Me.Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3_2.Size = New System.Drawing.Size(15, 16)
        Me.Label3_2.TabIndex = 30
        Me.Label3_2.Text = "3"
        Me.Label3_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3_3
        '
        Me.Label3_3.AutoSize = True
        Me.Label3_3.BackColor = System.Drawing.Color.Transparent
        Me.Label3_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3_3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3_3.Location = New System.Drawing.Point(13, 159)
        Me.Label3_3.Name = "Label3_3"
        Me.Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3_3.Size = New System.Drawing.Size(15, 16)
        Me.Label3_3.TabIndex = 29
        Me.Label3_3.Text = "4"
        Me.Label3_3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3_4
        '
        Me.Label3_4.AutoSize = True
        Me.Label3_4.BackColor = System.Drawing.Color.Transparent
        Me.Label3_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3_4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label3_4.Location = New System.Drawing.Point(13, 188)
        Me.Label3_4.Name = "Label3_4"
        Me.Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3_4.Size = New System.Drawing.Size(15, 16)
        Me.Label3_4.TabIndex = 28
        Me.Label3_4.Text = "5"
        Me.Label3_4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Image1
        '
        Me.Image1.BackColor = System.Drawing.Color.Transparent
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(269, 23)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(32, 33)
        Me.Image1.TabIndex = 41
        Me.Image1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(29, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(69, 22)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(204, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(29, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(205, 20)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "記 念 日 ・ 年 中 行 事など"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'ColorBtn_0
        '
        Me.ColorBtn_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorBtn_0.Location = New System.Drawing.Point(259, 67)
        Me.ColorBtn_0.Name = "ColorBtn_0"
        Me.ColorBtn_0.Size = New System.Drawing.Size(38, 22)
        Me.ColorBtn_0.TabIndex = 43
        Me.ColorBtn_0.Text = "ｶﾗｰ"
        Me.ColorBtn_0.UseVisualStyleBackColor = True
        '
        'ColorBtn_1
        '
        Me.ColorBtn_1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorBtn_1.Location = New System.Drawing.Point(259, 96)
        Me.ColorBtn_1.Name = "ColorBtn_1"
        Me.ColorBtn_1.Size = New System.Drawing.Size(38, 22)
        Me.ColorBtn_1.TabIndex = 43
        Me.ColorBtn_1.Text = "ｶﾗｰ"
        Me.ColorBtn_1.UseVisualStyleBackColor = True
        '
        'ColorBtn_2
        '
        Me.ColorBtn_2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorBtn_2.Location = New System.Drawing.Point(259, 124)
        Me.ColorBtn_2.Name = "ColorBtn_2"
        Me.ColorBtn_2.Size = New System.Drawing.Size(38, 22)
        Me.ColorBtn_2.TabIndex = 43
        Me.ColorBtn_2.Text = "ｶﾗｰ"
        Me.ColorBtn_2.UseVisualStyleBackColor = True
        '
        'ColorBtn_3
        '
        Me.ColorBtn_3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorBtn_3.Location = New System.Drawing.Point(259, 153)
        Me.ColorBtn_3.Name = "ColorBtn_3"
        Me.ColorBtn_3.Size = New System.Drawing.Size(38, 22)
        Me.ColorBtn_3.TabIndex = 43
        Me.ColorBtn_3.Text = "ｶﾗｰ"
        Me.ColorBtn_3.UseVisualStyleBackColor = True
        '
        'ColorBtn_4
        '
        Me.ColorBtn_4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorBtn_4.Location = New System.Drawing.Point(259, 183)
        Me.ColorBtn_4.Name = "ColorBtn_4"
        Me.ColorBtn_4.Size = New System.Drawing.Size(38, 22)
        Me.ColorBtn_4.TabIndex = 43
        Me.ColorBtn_4.Text = "ｶﾗｰ"
        Me.ColorBtn_4.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(24, 265)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 20)
        Me.Label3.TabIndex = 44
        Me.Label3.Text = "Label3"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExit, Me.tsSave, Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 311)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(313, 25)
        Me.ToolStrip1.TabIndex = 45
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsExit
        '
        Me.tsExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExit.Image = CType(resources.GetObject("tsExit.Image"), System.Drawing.Image)
        Me.tsExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExit.Margin = New System.Windows.Forms.Padding(6, 1, 20, 2)
        Me.tsExit.Name = "tsExit"
        Me.tsExit.Size = New System.Drawing.Size(23, 22)
        Me.tsExit.ToolTipText = "このウィンドウを閉じる"
        '
        'tsSave
        '
        Me.tsSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSave.Image = CType(resources.GetObject("tsSave.Image"), System.Drawing.Image)
        Me.tsSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSave.Name = "tsSave"
        Me.tsSave.Size = New System.Drawing.Size(23, 22)
        Me.tsSave.ToolTipText = "保存して閉じる"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(127, 22)
        Me.ToolStripLabel1.Text = "[Esc]閉じる  [Enter]保存"
        '
        'frmInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(313, 336)
        Me.ControlBox = False
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ColorBtn_4)
        Me.Controls.Add(Me.ColorBtn_3)
        Me.Controls.Add(Me.ColorBtn_2)
        Me.Controls.Add(Me.ColorBtn_1)
        Me.Controls.Add(Me.ColorBtn_0)
        Me.Controls.Add(Me.clearBtn_4)
        Me.Controls.Add(Me.clearBtn_3)
        Me.Controls.Add(Me.clearBtn_2)
        Me.Controls.Add(Me.clearBtn_1)
        Me.Controls.Add(Me.clearBtn_0)
        Me.Controls.Add(Me.TextBox1_0)
        Me.Controls.Add(Me.TextBox1_1)
        Me.Controls.Add(Me.TextBox1_2)
        Me.Controls.Add(Me.TextBox1_3)
        Me.Controls.Add(Me.TextBox1_4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3_0)
        Me.Controls.Add(Me.Label3_1)
        Me.Controls.Add(Me.Label3_2)
        Me.Controls.Add(Me.Label3_3)
        Me.Controls.Add(Me.Label3_4)
        Me.Controls.Add(Me.Image1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInput"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents clearBtn_4 As System.Windows.Forms.Button
    Public WithEvents clearBtn_3 As System.Windows.Forms.Button
    Public WithEvents clearBtn_2 As System.Windows.Forms.Button
    Public WithEvents clearBtn_1 As System.Windows.Forms.Button
    Public WithEvents clearBtn_0 As System.Windows.Forms.Button
    Public WithEvents TextBox1_0 As System.Windows.Forms.TextBox
    Public WithEvents TextBox1_1 As System.Windows.Forms.TextBox
    Public WithEvents TextBox1_2 As System.Windows.Forms.TextBox
    Public WithEvents TextBox1_3 As System.Windows.Forms.TextBox
    Public WithEvents TextBox1_4 As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label3_0 As System.Windows.Forms.Label
    Public WithEvents Label3_1 As System.Windows.Forms.Label
    Public WithEvents Label3_2 As System.Windows.Forms.Label
    Public WithEvents Label3_3 As System.Windows.Forms.Label
    Public WithEvents Label3_4 As System.Windows.Forms.Label
    Public WithEvents Image1 As System.Windows.Forms.PictureBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ColorBtn_0 As System.Windows.Forms.Button
    Friend WithEvents ColorBtn_1 As System.Windows.Forms.Button
    Friend WithEvents ColorBtn_2 As System.Windows.Forms.Button
    Friend WithEvents ColorBtn_3 As System.Windows.Forms.Button
    Friend WithEvents ColorBtn_4 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
End Class
End Namespace
