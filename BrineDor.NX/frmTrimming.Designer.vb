Namespace BrineDor.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrimming
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrimming))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CautionPanel = New System.Windows.Forms.Panel()
        Me.CautionLabel = New System.Windows.Forms.Label()
        Me.CloseBtn = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ssLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ssLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SsLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsExit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsTrimming = New System.Windows.Forms.ToolStripButton()
        Me.tsCancel = New System.Windows.Forms.ToolStripButton()
        Me.tsOriginal = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsHelp = New System.Windows.Forms.ToolStripButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip()
        Me.SsLabel31 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1.SuspendLayout()
        Me.CautionPanel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.CautionPanel)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(12, 82)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(979, 613)
        Me.Panel1.TabIndex = 30
        '
        'CautionPanel
        '
        Me.CautionPanel.BackColor = System.Drawing.Color.Gray
        Me.CautionPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CautionPanel.Controls.Add(Me.CautionLabel)
        Me.CautionPanel.Controls.Add(Me.CloseBtn)
        Me.CautionPanel.Location = New System.Drawing.Point(349, 186)
        Me.CautionPanel.Name = "CautionPanel"
        Me.CautionPanel.Size = New System.Drawing.Size(471, 130)
        Me.CautionPanel.TabIndex = 4
        '
        'CautionLabel
        '
        Me.CautionLabel.BackColor = System.Drawing.Color.Transparent
        Me.CautionLabel.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CautionLabel.Location = New System.Drawing.Point(21, 10)
        Me.CautionLabel.Name = "CautionLabel"
        Me.CautionLabel.Size = New System.Drawing.Size(348, 78)
        Me.CautionLabel.TabIndex = 2
        Me.CautionLabel.Text = "CautionLabel"
        '
        'CloseBtn
        '
        Me.CloseBtn.BackColor = System.Drawing.Color.White
        Me.CloseBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CloseBtn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.CloseBtn.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CloseBtn.Location = New System.Drawing.Point(0, 102)
        Me.CloseBtn.Name = "CloseBtn"
        Me.CloseBtn.Size = New System.Drawing.Size(469, 26)
        Me.CloseBtn.TabIndex = 3
        Me.CloseBtn.Text = "閉じる[Esc]"
        Me.CloseBtn.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(240, 240)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.Control
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ssLabel1, Me.ssLabel2, Me.ssLabel3, Me.ssLabel4, Me.ssLabel5, Me.ssLabel6, Me.SsLabel7})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 25)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1003, 22)
        Me.StatusStrip1.TabIndex = 34
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ssLabel1
        '
        Me.ssLabel1.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ssLabel1.Margin = New System.Windows.Forms.Padding(30, 1, 0, 2)
        Me.ssLabel1.Name = "ssLabel1"
        Me.ssLabel1.Size = New System.Drawing.Size(62, 19)
        Me.ssLabel1.Text = "ssLabel1"
        Me.ssLabel1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ssLabel2
        '
        Me.ssLabel2.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ssLabel2.Margin = New System.Windows.Forms.Padding(0, 1, 0, 2)
        Me.ssLabel2.Name = "ssLabel2"
        Me.ssLabel2.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.ssLabel2.Size = New System.Drawing.Size(67, 19)
        Me.ssLabel2.Text = "ssLabel2"
        Me.ssLabel2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ssLabel3
        '
        Me.ssLabel3.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ssLabel3.Margin = New System.Windows.Forms.Padding(0, 1, 0, 2)
        Me.ssLabel3.Name = "ssLabel3"
        Me.ssLabel3.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.ssLabel3.Size = New System.Drawing.Size(67, 19)
        Me.ssLabel3.Text = "ssLabel3"
        Me.ssLabel3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ssLabel4
        '
        Me.ssLabel4.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ssLabel4.Margin = New System.Windows.Forms.Padding(0, 1, 0, 2)
        Me.ssLabel4.Name = "ssLabel4"
        Me.ssLabel4.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.ssLabel4.Size = New System.Drawing.Size(67, 19)
        Me.ssLabel4.Text = "ssLabel4"
        Me.ssLabel4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ssLabel5
        '
        Me.ssLabel5.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ssLabel5.Margin = New System.Windows.Forms.Padding(0, 1, 0, 2)
        Me.ssLabel5.Name = "ssLabel5"
        Me.ssLabel5.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.ssLabel5.Size = New System.Drawing.Size(67, 19)
        Me.ssLabel5.Text = "ssLabel5"
        Me.ssLabel5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ssLabel6
        '
        Me.ssLabel6.BackColor = System.Drawing.Color.Transparent
        Me.ssLabel6.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ssLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ssLabel6.Margin = New System.Windows.Forms.Padding(0, 1, 0, 2)
        Me.ssLabel6.Name = "ssLabel6"
        Me.ssLabel6.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.ssLabel6.Size = New System.Drawing.Size(67, 19)
        Me.ssLabel6.Text = "ssLabel6"
        Me.ssLabel6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'SsLabel7
        '
        Me.SsLabel7.Font = New System.Drawing.Font("Meiryo UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.SsLabel7.ForeColor = System.Drawing.Color.Blue
        Me.SsLabel7.Margin = New System.Windows.Forms.Padding(0, 1, 0, 2)
        Me.SsLabel7.Name = "SsLabel7"
        Me.SsLabel7.Size = New System.Drawing.Size(64, 19)
        Me.SsLabel7.Text = "SsLabel7"
        Me.SsLabel7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ToolStrip1
        '
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExit, Me.ToolStripSeparator1, Me.tsSave, Me.ToolStripSeparator2, Me.tsTrimming, Me.tsCancel, Me.tsOriginal, Me.ToolStripSeparator4, Me.tsHelp})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(5, 0, 1, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(1003, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsExit
        '
        Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsExit.Image = CType(resources.GetObject("tsExit.Image"), System.Drawing.Image)
        Me.tsExit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsExit.Name = "tsExit"
        Me.tsExit.Size = New System.Drawing.Size(23, 22)
        Me.tsExit.ToolTipText = "ウィンドウを閉じる"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsSave
        '
        Me.tsSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSave.Image = CType(resources.GetObject("tsSave.Image"), System.Drawing.Image)
        Me.tsSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSave.Margin = New System.Windows.Forms.Padding(1, 1, 1, 2)
        Me.tsSave.Name = "tsSave"
        Me.tsSave.Size = New System.Drawing.Size(23, 22)
        Me.tsSave.ToolTipText = "保存してウィンドウを閉じる"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsTrimming
        '
        Me.tsTrimming.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsTrimming.Image = CType(resources.GetObject("tsTrimming.Image"), System.Drawing.Image)
        Me.tsTrimming.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsTrimming.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsTrimming.Margin = New System.Windows.Forms.Padding(1, 1, 1, 2)
        Me.tsTrimming.Name = "tsTrimming"
        Me.tsTrimming.Size = New System.Drawing.Size(23, 22)
        Me.tsTrimming.ToolTipText = "トリミングする"
        '
        'tsCancel
        '
        Me.tsCancel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsCancel.Image = CType(resources.GetObject("tsCancel.Image"), System.Drawing.Image)
        Me.tsCancel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsCancel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsCancel.Margin = New System.Windows.Forms.Padding(1, 1, 1, 2)
        Me.tsCancel.Name = "tsCancel"
        Me.tsCancel.Size = New System.Drawing.Size(23, 22)
        Me.tsCancel.ToolTipText = "トリミングをキャンセルする"
        '
        'tsOriginal
        '
        Me.tsOriginal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsOriginal.Image = CType(resources.GetObject("tsOriginal.Image"), System.Drawing.Image)
        Me.tsOriginal.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsOriginal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsOriginal.Margin = New System.Windows.Forms.Padding(1, 1, 1, 2)
        Me.tsOriginal.Name = "tsOriginal"
        Me.tsOriginal.Size = New System.Drawing.Size(23, 22)
        Me.tsOriginal.ToolTipText = "トリミング前の写真に戻す"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tsHelp
        '
        Me.tsHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsHelp.Image = CType(resources.GetObject("tsHelp.Image"), System.Drawing.Image)
        Me.tsHelp.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsHelp.Margin = New System.Windows.Forms.Padding(3, 1, 0, 2)
        Me.tsHelp.Name = "tsHelp"
        Me.tsHelp.Size = New System.Drawing.Size(23, 22)
        Me.tsHelp.ToolTipText = "操作説明書を開く"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(0, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1003, 39)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'StatusStrip2
        '
        Me.StatusStrip2.AutoSize = False
        Me.StatusStrip2.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.StatusStrip2.GripMargin = New System.Windows.Forms.Padding(0)
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SsLabel31, Me.ToolStripStatusLabel1})
        Me.StatusStrip2.Location = New System.Drawing.Point(0, 709)
        Me.StatusStrip2.Name = "StatusStrip2"
        Me.StatusStrip2.Size = New System.Drawing.Size(1003, 28)
        Me.StatusStrip2.TabIndex = 36
        Me.StatusStrip2.Text = "StatusStrip2"
        '
        'SsLabel31
        '
        Me.SsLabel31.BackColor = System.Drawing.Color.Transparent
        Me.SsLabel31.Margin = New System.Windows.Forms.Padding(30, 1, 0, 2)
        Me.SsLabel31.Name = "SsLabel31"
        Me.SsLabel31.Size = New System.Drawing.Size(66, 25)
        Me.SsLabel31.Text = "SsLabel31"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel1.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(537, 25)
        Me.ToolStripStatusLabel1.Text = "必要に応じ、マウスホイール操作による写真の拡大縮小、マウスドラッグによる表示範囲の移動を行う" &
    "ことができます"
        '
        'frmTrimming
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(1003, 737)
        Me.Controls.Add(Me.StatusStrip2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmTrimming"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "写真のトリミング"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.CautionPanel.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel1 As Panel
    Public WithEvents ToolTip1 As ToolTip
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ssLabel1 As ToolStripStatusLabel
    Friend WithEvents ssLabel2 As ToolStripStatusLabel
    Friend WithEvents ssLabel3 As ToolStripStatusLabel
    Friend WithEvents ssLabel4 As ToolStripStatusLabel
    Friend WithEvents ssLabel5 As ToolStripStatusLabel
    Friend WithEvents ssLabel6 As ToolStripStatusLabel
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsExit As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsSave As ToolStripButton
    Friend WithEvents tsTrimming As ToolStripButton
    Friend WithEvents tsCancel As ToolStripButton
    Friend WithEvents tsOriginal As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents Label1 As Label
    Friend WithEvents tsHelp As ToolStripButton
    Friend WithEvents SsLabel7 As ToolStripStatusLabel
    Friend WithEvents StatusStrip2 As StatusStrip
    Friend WithEvents SsLabel31 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents CautionLabel As Label
    Friend WithEvents CautionPanel As Panel
    Friend WithEvents CloseBtn As Button
End Class
End Namespace
