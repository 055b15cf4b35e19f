Namespace QuaroRo.NX

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTool2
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
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTool2))
    Me.Frame10 = New System.Windows.Forms.GroupBox()
    Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
    Me.Label17 = New System.Windows.Forms.Label()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
    Me.tsExit = New System.Windows.Forms.ToolStripButton()
    Me.tsSave = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
    Me.Frame10.SuspendLayout()
    CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.ToolStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'Frame10
    '
    Me.Frame10.BackColor = System.Drawing.Color.Transparent
    Me.Frame10.Controls.Add(Me.NumericUpDown1)
    Me.Frame10.Controls.Add(Me.Label17)
    Me.Frame10.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Frame10.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame10.Location = New System.Drawing.Point(16, 18)
    Me.Frame10.Name = "Frame10"
    Me.Frame10.Size = New System.Drawing.Size(230, 56)
    Me.Frame10.TabIndex = 7
    Me.Frame10.TabStop = False
    Me.Frame10.Text = "検索結果の上限件数"
    Me.ToolTip1.SetToolTip(Me.Frame10, "一度に表示する写真の上限件数を指定する")
    '
    'NumericUpDown1
    '
    Me.NumericUpDown1.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.NumericUpDown1.Increment = New Decimal(New Integer() {10, 0, 0, 0})
    Me.NumericUpDown1.Location = New System.Drawing.Point(20, 24)
    Me.NumericUpDown1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
    Me.NumericUpDown1.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
    Me.NumericUpDown1.Name = "NumericUpDown1"
    Me.NumericUpDown1.Size = New System.Drawing.Size(64, 22)
    Me.NumericUpDown1.TabIndex = 8
    Me.ToolTip1.SetToolTip(Me.NumericUpDown1, "一度に表示する写真の上限件数を指定する")
    Me.NumericUpDown1.Value = New Decimal(New Integer() {100, 0, 0, 0})
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.BackColor = System.Drawing.Color.Transparent
    Me.Label17.Location = New System.Drawing.Point(88, 27)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(20, 18)
    Me.Label17.TabIndex = 9
    Me.Label17.Text = "件"
    '
    'ToolTip1
    '
    Me.ToolTip1.IsBalloon = True
    '
    'ToolStrip1
    '
    Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsExit, Me.tsSave, Me.ToolStripLabel1})
    Me.ToolStrip1.Location = New System.Drawing.Point(0, 106)
    Me.ToolStrip1.Name = "ToolStrip1"
    Me.ToolStrip1.Size = New System.Drawing.Size(262, 25)
    Me.ToolStrip1.TabIndex = 370
    Me.ToolStrip1.Text = "ToolStrip1"
    '
    'tsExit
    '
    Me.tsExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsExit.Image = CType(resources.GetObject("tsExit.Image"), System.Drawing.Image)
    Me.tsExit.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsExit.Margin = New System.Windows.Forms.Padding(10, 1, 20, 2)
    Me.tsExit.Name = "tsExit"
    Me.tsExit.Size = New System.Drawing.Size(23, 22)
    Me.tsExit.ToolTipText = "このウィンドウを閉じる"
    '
    'tsSave
    '
    Me.tsSave.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.tsSave.Image = CType(resources.GetObject("tsSave.Image"), System.Drawing.Image)
    Me.tsSave.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsSave.Name = "tsSave"
    Me.tsSave.Size = New System.Drawing.Size(51, 22)
    Me.tsSave.Text = "適用"
    Me.tsSave.ToolTipText = "適用する"
    '
    'ToolStripLabel1
    '
    Me.ToolStripLabel1.Margin = New System.Windows.Forms.Padding(10, 1, 0, 2)
    Me.ToolStripLabel1.Name = "ToolStripLabel1"
    Me.ToolStripLabel1.Size = New System.Drawing.Size(62, 22)
    Me.ToolStripLabel1.Text = "[Esc]閉じる"
    '
    'frmTool2
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.ClientSize = New System.Drawing.Size(262, 131)
    Me.ControlBox = False
    Me.Controls.Add(Me.ToolStrip1)
    Me.Controls.Add(Me.Frame10)
    Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmTool2"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Frame10.ResumeLayout(False)
    Me.Frame10.PerformLayout()
    CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ToolStrip1.ResumeLayout(False)
    Me.ToolStrip1.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
    Friend WithEvents Frame10 As System.Windows.Forms.GroupBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
End Class
End Namespace
