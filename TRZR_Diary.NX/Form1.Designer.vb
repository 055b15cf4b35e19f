Namespace TRZR_Diary.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.WeatherPicture = New System.Windows.Forms.PictureBox()
        Me.KionLabel = New System.Windows.Forms.Label()
        Me.Topics1 = New System.Windows.Forms.RichTextBox()
        Me.Body1 = New System.Windows.Forms.RichTextBox()
        CType(Me.WeatherPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.ViewMenuItem, Me.ToolMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(800, 24)
        Me.MenuStrip1.TabIndex = 0
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitMenuItem})
        Me.FileMenuItem.Name = "FileMenuItem"
        Me.FileMenuItem.Text = "ファイル(&F)"
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Name = "ExitMenuItem"
        Me.ExitMenuItem.Text = "終了(&X)"
        '
        'ViewMenuItem
        '
        Me.ViewMenuItem.Name = "ViewMenuItem"
        Me.ViewMenuItem.Text = "表示(&V)"
        '
        'ToolMenuItem
        '
        Me.ToolMenuItem.Name = "ToolMenuItem"
        Me.ToolMenuItem.Text = "ツール(&T)"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(112, 36)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(200, 19)
        Me.DateTimePicker1.TabIndex = 2
        '
        'WeatherPicture
        '
        Me.WeatherPicture.Location = New System.Drawing.Point(324, 30)
        Me.WeatherPicture.Name = "WeatherPicture"
        Me.WeatherPicture.Size = New System.Drawing.Size(32, 32)
        Me.WeatherPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.WeatherPicture.TabStop = False
        '
        'KionLabel
        '
        Me.KionLabel.AutoSize = True
        Me.KionLabel.Location = New System.Drawing.Point(364, 40)
        Me.KionLabel.Name = "KionLabel"
        '
        'Topics1
        '
        Me.Topics1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Topics1.Location = New System.Drawing.Point(112, 68)
        Me.Topics1.Multiline = False
        Me.Topics1.Name = "Topics1"
        Me.Topics1.Size = New System.Drawing.Size(676, 24)
        Me.Topics1.TabIndex = 3
        '
        'Body1
        '
        Me.Body1.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Body1.Location = New System.Drawing.Point(112, 98)
        Me.Body1.Name = "Body1"
        Me.Body1.Size = New System.Drawing.Size(676, 490)
        Me.Body1.TabIndex = 4
        '
        'ToolStrip3
        '
        Me.ToolStrip3.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(100, 576)
        Me.ToolStrip3.TabIndex = 1
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.Body1)
        Me.Controls.Add(Me.Topics1)
        Me.Controls.Add(Me.KionLabel)
        Me.Controls.Add(Me.WeatherPicture)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.ToolStrip3)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "徒然Diary.NX"
        CType(Me.WeatherPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents WeatherPicture As System.Windows.Forms.PictureBox
    Friend WithEvents KionLabel As System.Windows.Forms.Label
    Friend WithEvents Topics1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Body1 As System.Windows.Forms.RichTextBox
End Class
End Namespace
