Namespace VelbeVan.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFaceMarkInput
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFaceMarkInput))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.SaveBtn = New System.Windows.Forms.Button()
        Me.CloseBtn = New System.Windows.Forms.Button()
        Me.ColorBtn1 = New System.Windows.Forms.Button()
        Me.ColorBtn2 = New System.Windows.Forms.Button()
        Me.ColorBtn3 = New System.Windows.Forms.Button()
        Me.ColorBtn4 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "顔文字"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(71, 22)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(110, 27)
        Me.TextBox1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(31, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 18)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "読み"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("メイリオ", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBox2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.TextBox2.Location = New System.Drawing.Point(71, 57)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(173, 27)
        Me.TextBox2.TabIndex = 2
        '
        'SaveBtn
        '
        Me.SaveBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SaveBtn.Image = CType(resources.GetObject("SaveBtn.Image"), System.Drawing.Image)
        Me.SaveBtn.Location = New System.Drawing.Point(-1, 120)
        Me.SaveBtn.Name = "SaveBtn"
        Me.SaveBtn.Size = New System.Drawing.Size(127, 26)
        Me.SaveBtn.TabIndex = 3
        Me.SaveBtn.Text = "登録"
        Me.SaveBtn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SaveBtn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SaveBtn.UseVisualStyleBackColor = True
        '
        'CloseBtn
        '
        Me.CloseBtn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.CloseBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseBtn.Location = New System.Drawing.Point(127, 120)
        Me.CloseBtn.Name = "CloseBtn"
        Me.CloseBtn.Size = New System.Drawing.Size(129, 26)
        Me.CloseBtn.TabIndex = 4
        Me.CloseBtn.Text = "ｷｬﾝｾﾙ[Esc}"
        Me.CloseBtn.UseVisualStyleBackColor = True
        '
        'ColorBtn1
        '
        Me.ColorBtn1.BackColor = System.Drawing.Color.Black
        Me.ColorBtn1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorBtn1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ColorBtn1.Location = New System.Drawing.Point(182, 22)
        Me.ColorBtn1.Margin = New System.Windows.Forms.Padding(0)
        Me.ColorBtn1.Name = "ColorBtn1"
        Me.ColorBtn1.Size = New System.Drawing.Size(16, 27)
        Me.ColorBtn1.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.ColorBtn1, "自動着色")
        Me.ColorBtn1.UseVisualStyleBackColor = False
        '
        'ColorBtn2
        '
        Me.ColorBtn2.BackColor = System.Drawing.Color.Red
        Me.ColorBtn2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorBtn2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ColorBtn2.Location = New System.Drawing.Point(198, 22)
        Me.ColorBtn2.Margin = New System.Windows.Forms.Padding(0)
        Me.ColorBtn2.Name = "ColorBtn2"
        Me.ColorBtn2.Size = New System.Drawing.Size(16, 27)
        Me.ColorBtn2.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.ColorBtn2, "赤色に着色")
        Me.ColorBtn2.UseVisualStyleBackColor = False
        '
        'ColorBtn3
        '
        Me.ColorBtn3.BackColor = System.Drawing.Color.Green
        Me.ColorBtn3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorBtn3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ColorBtn3.Location = New System.Drawing.Point(214, 22)
        Me.ColorBtn3.Margin = New System.Windows.Forms.Padding(0)
        Me.ColorBtn3.Name = "ColorBtn3"
        Me.ColorBtn3.Size = New System.Drawing.Size(16, 27)
        Me.ColorBtn3.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.ColorBtn3, "緑色に着色")
        Me.ColorBtn3.UseVisualStyleBackColor = False
        '
        'ColorBtn4
        '
        Me.ColorBtn4.BackColor = System.Drawing.Color.Blue
        Me.ColorBtn4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ColorBtn4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ColorBtn4.Location = New System.Drawing.Point(230, 22)
        Me.ColorBtn4.Margin = New System.Windows.Forms.Padding(0)
        Me.ColorBtn4.Name = "ColorBtn4"
        Me.ColorBtn4.Size = New System.Drawing.Size(16, 27)
        Me.ColorBtn4.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.ColorBtn4, "青色に着色")
        Me.ColorBtn4.UseVisualStyleBackColor = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'frmFaceMarkInput
        '
        Me.AcceptButton = Me.SaveBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseBtn
        Me.ClientSize = New System.Drawing.Size(254, 145)
        Me.ControlBox = False
        Me.Controls.Add(Me.ColorBtn4)
        Me.Controls.Add(Me.ColorBtn3)
        Me.Controls.Add(Me.ColorBtn2)
        Me.Controls.Add(Me.ColorBtn1)
        Me.Controls.Add(Me.CloseBtn)
        Me.Controls.Add(Me.SaveBtn)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.KeyPreview = True
        Me.Name = "frmFaceMarkInput"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents SaveBtn As System.Windows.Forms.Button
    Friend WithEvents CloseBtn As System.Windows.Forms.Button
    Friend WithEvents ColorBtn1 As System.Windows.Forms.Button
    Friend WithEvents ColorBtn2 As System.Windows.Forms.Button
    Friend WithEvents ColorBtn3 As System.Windows.Forms.Button
    Friend WithEvents ColorBtn4 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
End Namespace
