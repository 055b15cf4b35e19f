Namespace VelbeVan.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOneTouchFont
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOneTouchFont))
        Me.Label1_0 = New System.Windows.Forms.Label()
        Me.ComboBox1_0 = New System.Windows.Forms.ComboBox()
        Me.ComboBox2_0 = New System.Windows.Forms.ComboBox()
        Me.IBtn_0 = New System.Windows.Forms.Button()
        Me.BBtn_0 = New System.Windows.Forms.Button()
        Me.UBtn_0 = New System.Windows.Forms.Button()
        Me.XBtn_0 = New System.Windows.Forms.Button()
        Me.ColorBtn_0 = New System.Windows.Forms.Button()
        Me.LinkLabel1_0 = New System.Windows.Forms.LinkLabel()
        Me.GroupBox1_0 = New System.Windows.Forms.GroupBox()
        Me.Label2_0 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsExit = New System.Windows.Forms.ToolStripButton()
        Me.tsSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsHelp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.GroupBox1_0.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1_0
        '
        Me.Label1_0.AutoSize = True
        Me.Label1_0.BackColor = System.Drawing.Color.Transparent
        Me.Label1_0.Location = New System.Drawing.Point(398, 34)
        Me.Label1_0.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1_0.Name = "Label1_0"
        Me.Label1_0.Size = New System.Drawing.Size(82, 15)
        Me.Label1_0.TabIndex = 0
        Me.Label1_0.Text = "徒然Diary.NX"
        Me.Label1_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ComboBox1_0
        '
        Me.ComboBox1_0.FormattingEnabled = True
        Me.ComboBox1_0.Location = New System.Drawing.Point(23, 28)
        Me.ComboBox1_0.Name = "ComboBox1_0"
        Me.ComboBox1_0.Size = New System.Drawing.Size(114, 23)
        Me.ComboBox1_0.TabIndex = 1
        '
        'ComboBox2_0
        '
        Me.ComboBox2_0.FormattingEnabled = True
        Me.ComboBox2_0.Location = New System.Drawing.Point(138, 28)
        Me.ComboBox2_0.Name = "ComboBox2_0"
        Me.ComboBox2_0.Size = New System.Drawing.Size(40, 23)
        Me.ComboBox2_0.TabIndex = 2
        '
        'IBtn_0
        '
        Me.IBtn_0.BackColor = System.Drawing.Color.White
        Me.IBtn_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.IBtn_0.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.IBtn_0.FlatAppearance.BorderSize = 2
        Me.IBtn_0.Image = CType(resources.GetObject("IBtn_0.Image"), System.Drawing.Image)
        Me.IBtn_0.Location = New System.Drawing.Point(200, 28)
        Me.IBtn_0.Name = "IBtn_0"
        Me.IBtn_0.Size = New System.Drawing.Size(24, 23)
        Me.IBtn_0.TabIndex = 4
        Me.IBtn_0.UseVisualStyleBackColor = False
        '
        'BBtn_0
        '
        Me.BBtn_0.BackColor = System.Drawing.Color.White
        Me.BBtn_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BBtn_0.FlatAppearance.BorderColor = System.Drawing.Color.Orange
        Me.BBtn_0.Image = CType(resources.GetObject("BBtn_0.Image"), System.Drawing.Image)
        Me.BBtn_0.Location = New System.Drawing.Point(178, 28)
        Me.BBtn_0.Name = "BBtn_0"
        Me.BBtn_0.Size = New System.Drawing.Size(24, 23)
        Me.BBtn_0.TabIndex = 3
        Me.BBtn_0.UseVisualStyleBackColor = False
        '
        'UBtn_0
        '
        Me.UBtn_0.BackColor = System.Drawing.Color.White
        Me.UBtn_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UBtn_0.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.UBtn_0.FlatAppearance.BorderSize = 2
        Me.UBtn_0.Image = CType(resources.GetObject("UBtn_0.Image"), System.Drawing.Image)
        Me.UBtn_0.Location = New System.Drawing.Point(222, 28)
        Me.UBtn_0.Name = "UBtn_0"
        Me.UBtn_0.Size = New System.Drawing.Size(24, 23)
        Me.UBtn_0.TabIndex = 5
        Me.UBtn_0.UseVisualStyleBackColor = False
        '
        'XBtn_0
        '
        Me.XBtn_0.BackColor = System.Drawing.Color.White
        Me.XBtn_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.XBtn_0.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.XBtn_0.FlatAppearance.BorderSize = 2
        Me.XBtn_0.Image = CType(resources.GetObject("XBtn_0.Image"), System.Drawing.Image)
        Me.XBtn_0.Location = New System.Drawing.Point(244, 28)
        Me.XBtn_0.Name = "XBtn_0"
        Me.XBtn_0.Size = New System.Drawing.Size(24, 23)
        Me.XBtn_0.TabIndex = 6
        Me.XBtn_0.UseVisualStyleBackColor = False
        '
        'ColorBtn_0
        '
        Me.ColorBtn_0.BackColor = System.Drawing.Color.Black
        Me.ColorBtn_0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorBtn_0.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.ColorBtn_0.FlatAppearance.BorderSize = 2
        Me.ColorBtn_0.Location = New System.Drawing.Point(267, 28)
        Me.ColorBtn_0.Margin = New System.Windows.Forms.Padding(0)
        Me.ColorBtn_0.Name = "ColorBtn_0"
        Me.ColorBtn_0.Size = New System.Drawing.Size(24, 23)
        Me.ColorBtn_0.TabIndex = 7
        Me.ColorBtn_0.UseVisualStyleBackColor = False
        '
        'LinkLabel1_0
        '
        Me.LinkLabel1_0.AutoSize = True
        Me.LinkLabel1_0.BackColor = System.Drawing.Color.Transparent
        Me.LinkLabel1_0.Font = New System.Drawing.Font("Meiryo UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LinkLabel1_0.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1_0.Location = New System.Drawing.Point(24, 55)
        Me.LinkLabel1_0.Name = "LinkLabel1_0"
        Me.LinkLabel1_0.Size = New System.Drawing.Size(93, 12)
        Me.LinkLabel1_0.TabIndex = 9
        Me.LinkLabel1_0.TabStop = True
        Me.LinkLabel1_0.Text = "デフォルトのフォントに戻す"
        '
        'GroupBox1_0
        '
        Me.GroupBox1_0.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1_0.Controls.Add(Me.Label2_0)
        Me.GroupBox1_0.Controls.Add(Me.Label1_0)
        Me.GroupBox1_0.Controls.Add(Me.LinkLabel1_0)
        Me.GroupBox1_0.Controls.Add(Me.ComboBox1_0)
        Me.GroupBox1_0.Controls.Add(Me.ComboBox2_0)
        Me.GroupBox1_0.Controls.Add(Me.ColorBtn_0)
        Me.GroupBox1_0.Controls.Add(Me.BBtn_0)
        Me.GroupBox1_0.Controls.Add(Me.XBtn_0)
        Me.GroupBox1_0.Controls.Add(Me.IBtn_0)
        Me.GroupBox1_0.Controls.Add(Me.UBtn_0)
        Me.GroupBox1_0.Location = New System.Drawing.Point(12, 93)
        Me.GroupBox1_0.Name = "GroupBox1_0"
        Me.GroupBox1_0.Size = New System.Drawing.Size(632, 76)
        Me.GroupBox1_0.TabIndex = 10
        Me.GroupBox1_0.TabStop = False
        Me.GroupBox1_0.Text = "組み合わせフォント（1）"
        '
        'Label2_0
        '
        Me.Label2_0.AutoSize = True
        Me.Label2_0.BackColor = System.Drawing.Color.Transparent
        Me.Label2_0.Location = New System.Drawing.Point(299, 33)
        Me.Label2_0.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2_0.Name = "Label2_0"
        Me.Label2_0.Size = New System.Drawing.Size(98, 15)
        Me.Label2_0.TabIndex = 10
        Me.Label2_0.Text = "徒然Diary.NX ➡"
        Me.Label2_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(21, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(524, 36)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "このウィンドウでは最大3種類の組み合わせフォントを登録することができます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "組み合わせフォントは、トピックス、本文、徒然ボード、文字列テンプレートで利用で" &
    "きます。"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(554, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(90, 81)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(656, 92)
        Me.Panel1.TabIndex = 12
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExit, Me.tsSave, Me.ToolStripSeparator1, Me.tsHelp, Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 374)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(656, 27)
        Me.ToolStrip1.TabIndex = 14
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsExit
        '
        Me.tsExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExit.Image = CType(resources.GetObject("tsExit.Image"), System.Drawing.Image)
        Me.tsExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExit.Margin = New System.Windows.Forms.Padding(0, 1, 30, 2)
        Me.tsExit.Name = "tsExit"
        Me.tsExit.Size = New System.Drawing.Size(23, 24)
        Me.tsExit.ToolTipText = "このウィンドウを閉じる"
        '
        'tsSave
        '
        Me.tsSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSave.Image = CType(resources.GetObject("tsSave.Image"), System.Drawing.Image)
        Me.tsSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSave.Margin = New System.Windows.Forms.Padding(0, 1, 4, 2)
        Me.tsSave.Name = "tsSave"
        Me.tsSave.Size = New System.Drawing.Size(23, 24)
        Me.tsSave.ToolTipText = "保存して閉じる"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Margin = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'tsHelp
        '
        Me.tsHelp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsHelp.Image = CType(resources.GetObject("tsHelp.Image"), System.Drawing.Image)
        Me.tsHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsHelp.Margin = New System.Windows.Forms.Padding(0, 1, 4, 2)
        Me.tsHelp.Name = "tsHelp"
        Me.tsHelp.Size = New System.Drawing.Size(23, 24)
        Me.tsHelp.ToolTipText = "操作説明書を開く"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(20, 1, 0, 2)
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(73, 24)
        Me.ToolStripLabel1.Text = "[Esc]閉じる"
        '
        'frmOneTouchFont
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(656, 401)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1_0)
        Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOneTouchFont"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "組み合わせフォントの登録"
        Me.GroupBox1_0.ResumeLayout(False)
        Me.GroupBox1_0.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1_0 As Label
    Friend WithEvents ComboBox1_0 As ComboBox
    Friend WithEvents ComboBox2_0 As ComboBox
    Friend WithEvents BBtn_0 As Button
    Friend WithEvents IBtn_0 As Button
    Friend WithEvents UBtn_0 As Button
    Friend WithEvents XBtn_0 As Button
    Friend WithEvents ColorBtn_0 As Button
    Friend WithEvents LinkLabel1_0 As LinkLabel
    Friend WithEvents GroupBox1_0 As GroupBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2_0 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsExit As ToolStripButton
    Friend WithEvents tsSave As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsHelp As ToolStripButton
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
End Class
End Namespace
