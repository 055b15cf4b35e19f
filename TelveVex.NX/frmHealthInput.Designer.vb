Namespace TelveVex.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHealthInput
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsExit = New System.Windows.Forms.ToolStripButton() With {.Name = "tsExit", .Text = "閉じる", .ToolTipText = "ウィンドウを閉じる"}
        Me.tsSave = New System.Windows.Forms.ToolStripButton() With {.Name = "tsSave", .Text = "登録", .ToolTipText = "保存してからウィンドウを閉じる"}
        Me.tsNext = New System.Windows.Forms.ToolStripButton() With {.Name = "tsNext", .Text = "翌日", .ToolTipText = "翌日に進む"}
        Me.tsBack = New System.Windows.Forms.ToolStripButton() With {.Name = "tsBack", .Text = "前日", .ToolTipText = "前日に戻る"}
        Me.tsClear = New System.Windows.Forms.ToolStripButton() With {.Name = "tsClear", .Text = "クリア", .ToolTipText = "入力域をクリアする"}
        Me.tsTool = New System.Windows.Forms.ToolStripButton() With {.Name = "tsTool", .Text = "設定", .ToolTipText = "健康の記録の設定ダイアログを開く"}
        Me.tsImport = New System.Windows.Forms.ToolStripButton() With {.Name = "tsImport", .Text = "CSV取込", .ToolTipText = "CSVファイルから記録を取り込む"}
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel() With {.Name = "ToolStripLabel1", .Text = "[Esc]閉じる  [Shift+Enter]保存  [Enter]次の項目へ"}
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1: blood pressure (time, max, min) morning/noon/night, pulse, weight, body fat and
        'temperature, the three items named in the settings, five drugs and the condition.
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 10)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(596, 420)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        NewLabel("測定時刻", 80, 22) : NewLabel("最高血圧", 180, 22) : NewLabel("最低血圧", 280, 22)
        Dim rowName() As String = {"朝", "昼", "夜"}
        For i As Integer = 0 To 2
            NewLabel(rowName(i), 30, 48 + i * 30)
            Me.TimeBox(i) = NewCombo("TimeBox_" & i, 80, 44 + i * 30, 90)
            Me.MaxBox(i) = NewCombo("MaxBox_" & i, 180, 44 + i * 30, 90)
            Me.MinBox(i) = NewCombo("MinBox_" & i, 280, 44 + i * 30, 90)
        Next
        NewLabel("脈拍数(回/分)", 20, 144) : Me.PulseBox = NewCombo("PulseBox", 110, 140, 70)
        NewLabel("体重(Kg)", 200, 144) : Me.WeightBox = NewCombo("WeightBox", 280, 140, 90)
        NewLabel("体脂肪率(%)", 20, 174) : Me.FatBox = NewCombo("FatBox", 110, 170, 70)
        NewLabel("体温(度)", 200, 174) : Me.TaionBox = NewCombo("TaionBox", 280, 170, 90)
        For i As Integer = 0 To 2
            Me.HanyoLabel(i) = NewLabel("", 400, 22 + i * 50)
            Me.HanyoBox(i) = NewText("HanyoBox_" & i, 400, 42 + i * 50, 170)
        Next
        NewLabel("服用薬", 20, 214)
        For i As Integer = 0 To 4
            Me.DrugBox(i) = NewText("DrugBox_" & i, 80 + i * 90, 210, 86)
        Next
        Me.DrugBtn = New System.Windows.Forms.Button() With {.Name = "DrugBtn", .Text = "選択...", .Location = New System.Drawing.Point(520, 209), .Size = New System.Drawing.Size(60, 26)}
        Me.GroupBox1.Controls.Add(Me.DrugBtn)
        NewLabel("体調・生活状況", 20, 270)
        Me.ConditionBox = NewText("ConditionBox", 20, 294, 490)
        Me.ConditionBox.Multiline = True
        Me.ConditionBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ConditionBox.Height = 110
        Me.ConditionBtn = New System.Windows.Forms.Button() With {.Name = "ConditionBtn", .Text = "選択...", .Location = New System.Drawing.Point(520, 293), .Size = New System.Drawing.Size(60, 26)}
        Me.GroupBox1.Controls.Add(Me.ConditionBtn)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStrip1.CanOverflow = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.tsExit, Me.tsSave, Me.tsNext, Me.tsBack, Me.tsClear, Me.tsTool, Me.tsImport})
        For Each ts As System.Windows.Forms.ToolStripItem In Me.ToolStrip1.Items
            If ts IsNot Me.ToolStripLabel1 Then ts.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Next
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.TabIndex = 1
        '
        'frmHealthInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(620, 470)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frmHealthInput"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Private Function NewLabel(text As String, x As Integer, y As Integer) As System.Windows.Forms.Label
        NewLabel = New System.Windows.Forms.Label() With {.AutoSize = True, .BackColor = System.Drawing.Color.Transparent, .Location = New System.Drawing.Point(x, y), .Text = text}
        Me.GroupBox1.Controls.Add(NewLabel)
    End Function

    Private Function NewCombo(name As String, x As Integer, y As Integer, w As Integer) As System.Windows.Forms.ComboBox
        NewCombo = New System.Windows.Forms.ComboBox() With {.Name = name, .Location = New System.Drawing.Point(x, y), .Size = New System.Drawing.Size(w, 25), .MaxDropDownItems = 12}
        Me.GroupBox1.Controls.Add(NewCombo)
    End Function

    Private Function NewText(name As String, x As Integer, y As Integer, w As Integer) As System.Windows.Forms.TextBox
        NewText = New System.Windows.Forms.TextBox() With {.Name = name, .Location = New System.Drawing.Point(x, y), .Size = New System.Drawing.Size(w, 25)}
        Me.GroupBox1.Controls.Add(NewText)
    End Function

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend TimeBox(2) As System.Windows.Forms.ComboBox
    Friend MaxBox(2) As System.Windows.Forms.ComboBox
    Friend MinBox(2) As System.Windows.Forms.ComboBox
    Friend PulseBox As System.Windows.Forms.ComboBox
    Friend WeightBox As System.Windows.Forms.ComboBox
    Friend FatBox As System.Windows.Forms.ComboBox
    Friend TaionBox As System.Windows.Forms.ComboBox
    Friend HanyoLabel(2) As System.Windows.Forms.Label
    Friend HanyoBox(2) As System.Windows.Forms.TextBox
    Friend DrugBox(4) As System.Windows.Forms.TextBox
    Friend ConditionBox As System.Windows.Forms.TextBox
    Friend WithEvents DrugBtn As System.Windows.Forms.Button
    Friend WithEvents ConditionBtn As System.Windows.Forms.Button
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
End Class
End Namespace
