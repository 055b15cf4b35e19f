Imports System.Windows.Forms
Namespace BelraRa.NX

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTool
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTool))
    Me.Label17 = New System.Windows.Forms.Label()
    Me.Frame10 = New System.Windows.Forms.GroupBox()
    Me.Combo1 = New System.Windows.Forms.ComboBox()
    Me.GroupBox1 = New System.Windows.Forms.GroupBox()
    Me.CheckBox1 = New System.Windows.Forms.CheckBox()
    Me.CheckBox2 = New System.Windows.Forms.CheckBox()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
    Me.tsExit = New System.Windows.Forms.ToolStripButton()
    Me.tsSave = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
    Me.Frame10.SuspendLayout()
    Me.GroupBox1.SuspendLayout()
    Me.ToolStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.BackColor = System.Drawing.Color.Transparent
    Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
    Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label17.Location = New System.Drawing.Point(76, 25)
    Me.Label17.Name = "Label17"
    Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Label17.Size = New System.Drawing.Size(20, 18)
    Me.Label17.TabIndex = 9
    Me.Label17.Text = "秒"
    '
    'Frame10
    '
    Me.Frame10.BackColor = System.Drawing.Color.Transparent
    Me.Frame10.Controls.Add(Me.Combo1)
    Me.Frame10.Controls.Add(Me.Label17)
    Me.Frame10.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Frame10.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame10.Location = New System.Drawing.Point(16, 18)
    Me.Frame10.Name = "Frame10"
    Me.Frame10.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Frame10.Size = New System.Drawing.Size(145, 56)
    Me.Frame10.TabIndex = 7
    Me.Frame10.TabStop = False
    Me.Frame10.Text = "スライドショーの間隔"
    Me.ToolTip1.SetToolTip(Me.Frame10, "スライドショーの間隔を秒数で指定する")
    '
    'Combo1
    '
    Me.Combo1.BackColor = System.Drawing.SystemColors.Window
    Me.Combo1.Cursor = System.Windows.Forms.Cursors.Default
    Me.Combo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Combo1.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Combo1.ForeColor = System.Drawing.SystemColors.WindowText
    Me.Combo1.Location = New System.Drawing.Point(20, 24)
    Me.Combo1.Name = "Combo1"
    Me.Combo1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.Combo1.Size = New System.Drawing.Size(53, 24)
    Me.Combo1.TabIndex = 8
    Me.ToolTip1.SetToolTip(Me.Combo1, "スライドショーの間隔を秒数で指定する")
    '
    'GroupBox1
    '
    Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
    Me.GroupBox1.Controls.Add(Me.CheckBox1)
    Me.GroupBox1.Controls.Add(Me.CheckBox2)
    Me.GroupBox1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.GroupBox1.ForeColor = System.Drawing.Color.Black
    Me.GroupBox1.Location = New System.Drawing.Point(16, 84)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(260, 78)
    Me.GroupBox1.TabIndex = 369
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "オプション"
    '
    'CheckBox1
    '
    Me.CheckBox1.AutoSize = True
    Me.CheckBox1.Location = New System.Drawing.Point(16, 47)
    Me.CheckBox1.Name = "CheckBox1"
    Me.CheckBox1.Size = New System.Drawing.Size(183, 22)
    Me.CheckBox1.TabIndex = 369
    Me.CheckBox1.Text = "コメントをスライド表示する"
    Me.ToolTip1.SetToolTip(Me.CheckBox1, "コメントをスライド表示するか否かを指定する")
    Me.CheckBox1.UseVisualStyleBackColor = True
    '
    'CheckBox2
    '
    Me.CheckBox2.AutoSize = True
    Me.CheckBox2.Location = New System.Drawing.Point(16, 22)
    Me.CheckBox2.Name = "CheckBox2"
    Me.CheckBox2.Size = New System.Drawing.Size(243, 22)
    Me.CheckBox2.TabIndex = 368
    Me.CheckBox2.Text = "表示の際、フェードイン効果を適用する"
    Me.ToolTip1.SetToolTip(Me.CheckBox2, "フェードイン効果を伴って写真を表示するか否かを指定する")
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
    Me.ToolStrip1.Location = New System.Drawing.Point(0, 216)
    Me.ToolStrip1.Name = "ToolStrip1"
    Me.ToolStrip1.Size = New System.Drawing.Size(294, 25)
    Me.ToolStrip1.TabIndex = 370
    Me.ToolStrip1.Text = "ToolStrip1"
    '
    'tsExit
    '
    Me.tsExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.tsExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tsExit.Image = CType(resources.GetObject("tsExit.Image"), System.Drawing.Image)
    Me.tsExit.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tsExit.Margin = New System.Windows.Forms.Padding(10, 1, 30, 2)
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
    'frmTool
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.ClientSize = New System.Drawing.Size(294, 241)
    Me.ControlBox = False
    Me.Controls.Add(Me.ToolStrip1)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.Frame10)
    Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmTool"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Frame10.ResumeLayout(False)
    Me.Frame10.PerformLayout()
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.ToolStrip1.ResumeLayout(False)
    Me.ToolStrip1.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
    Public WithEvents Label17 As System.Windows.Forms.Label
    Public WithEvents Frame10 As System.Windows.Forms.GroupBox
    Public WithEvents Combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
End Class
End Namespace
