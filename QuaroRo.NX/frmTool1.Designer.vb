Namespace QuaroRo.NX

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTool1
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTool1))
    Me.Frame10 = New System.Windows.Forms.GroupBox()
    Me.Combo1 = New System.Windows.Forms.ComboBox()
    Me.Label17 = New System.Windows.Forms.Label()
    Me.Radio1_0 = New System.Windows.Forms.RadioButton()
    Me.Radio1_1 = New System.Windows.Forms.RadioButton()
    Me.Frame2 = New System.Windows.Forms.GroupBox()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.fontBtn1 = New System.Windows.Forms.Button()
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
    Me.tsExit = New System.Windows.Forms.ToolStripButton()
    Me.tsSave = New System.Windows.Forms.ToolStripButton()
    Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
    Me.Frame10.SuspendLayout()
    Me.Frame2.SuspendLayout()
    Me.ToolStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'Frame10
    '
    Me.Frame10.BackColor = System.Drawing.Color.Transparent
    Me.Frame10.Controls.Add(Me.Combo1)
    Me.Frame10.Controls.Add(Me.Label17)
    Me.Frame10.Controls.Add(Me.Radio1_0)
    Me.Frame10.Controls.Add(Me.Radio1_1)
    Me.Frame10.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Frame10.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame10.Location = New System.Drawing.Point(16, 18)
    Me.Frame10.Name = "Frame10"
    Me.Frame10.Size = New System.Drawing.Size(262, 84)
    Me.Frame10.TabIndex = 7
    Me.Frame10.TabStop = False
    Me.Frame10.Text = "スライドショーの間隔"
    Me.ToolTip1.SetToolTip(Me.Frame10, "スライドショーの間隔を秒数で指定する")
    '
    'Combo1
    '
    Me.Combo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.Combo1.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Combo1.Location = New System.Drawing.Point(20, 24)
    Me.Combo1.Name = "Combo1"
    Me.Combo1.Size = New System.Drawing.Size(53, 24)
    Me.Combo1.TabIndex = 8
    Me.ToolTip1.SetToolTip(Me.Combo1, "スライドショーの間隔を秒数で指定する")
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.BackColor = System.Drawing.Color.Transparent
    Me.Label17.Location = New System.Drawing.Point(76, 27)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(20, 18)
    Me.Label17.TabIndex = 9
    Me.Label17.Text = "秒"
    '
    'Radio1_0
    '
    Me.Radio1_0.AutoSize = True
    Me.Radio1_0.BackColor = System.Drawing.Color.Transparent
    Me.Radio1_0.Location = New System.Drawing.Point(20, 54)
    Me.Radio1_0.Name = "Radio1_0"
    Me.Radio1_0.Size = New System.Drawing.Size(74, 22)
    Me.Radio1_0.TabIndex = 10
    Me.Radio1_0.TabStop = True
    Me.Radio1_0.Text = "1日ごと"
    Me.ToolTip1.SetToolTip(Me.Radio1_0, "1日をこの秒数だけ表示する")
    Me.Radio1_0.UseVisualStyleBackColor = False
    '
    'Radio1_1
    '
    Me.Radio1_1.AutoSize = True
    Me.Radio1_1.BackColor = System.Drawing.Color.Transparent
    Me.Radio1_1.Location = New System.Drawing.Point(122, 54)
    Me.Radio1_1.Name = "Radio1_1"
    Me.Radio1_1.Size = New System.Drawing.Size(110, 22)
    Me.Radio1_1.TabIndex = 11
    Me.Radio1_1.TabStop = True
    Me.Radio1_1.Text = "写真1枚ごと"
    Me.ToolTip1.SetToolTip(Me.Radio1_1, "1日をこの秒数×写真の枚数だけ表示する")
    Me.Radio1_1.UseVisualStyleBackColor = False
    '
    'Frame2
    '
    Me.Frame2.BackColor = System.Drawing.Color.Transparent
    Me.Frame2.Controls.Add(Me.Label6)
    Me.Frame2.Controls.Add(Me.fontBtn1)
    Me.Frame2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Frame2.Location = New System.Drawing.Point(16, 110)
    Me.Frame2.Name = "Frame2"
    Me.Frame2.Size = New System.Drawing.Size(262, 84)
    Me.Frame2.TabIndex = 12
    Me.Frame2.TabStop = False
    Me.Frame2.Text = "日記のフォント"
    Me.ToolTip1.SetToolTip(Me.Frame2, "日記の表示に使うフォントを指定する")
    '
    'Label6
    '
    Me.Label6.AutoEllipsis = True
    Me.Label6.BackColor = System.Drawing.Color.White
    Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Label6.ForeColor = System.Drawing.Color.Black
    Me.Label6.Location = New System.Drawing.Point(14, 24)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(170, 48)
    Me.Label6.TabIndex = 13
    Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'fontBtn1
    '
    Me.fontBtn1.Location = New System.Drawing.Point(192, 36)
    Me.fontBtn1.Name = "fontBtn1"
    Me.fontBtn1.Size = New System.Drawing.Size(58, 26)
    Me.fontBtn1.TabIndex = 14
    Me.fontBtn1.Text = "変更..."
    Me.ToolTip1.SetToolTip(Me.fontBtn1, "フォントを選択する")
    Me.fontBtn1.UseVisualStyleBackColor = True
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
    'frmTool1
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
    Me.ClientSize = New System.Drawing.Size(294, 241)
    Me.ControlBox = False
    Me.Controls.Add(Me.ToolStrip1)
    Me.Controls.Add(Me.Frame2)
    Me.Controls.Add(Me.Frame10)
    Me.Font = New System.Drawing.Font("Meiryo UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmTool1"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Frame10.ResumeLayout(False)
    Me.Frame10.PerformLayout()
    Me.Frame2.ResumeLayout(False)
    Me.ToolStrip1.ResumeLayout(False)
    Me.ToolStrip1.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
    Friend WithEvents Frame10 As System.Windows.Forms.GroupBox
    Friend WithEvents Combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Radio1_0 As System.Windows.Forms.RadioButton
    Friend WithEvents Radio1_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Frame2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents fontBtn1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
End Class
End Namespace
