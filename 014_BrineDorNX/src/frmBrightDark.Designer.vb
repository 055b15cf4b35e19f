Namespace BrineDor.NX
Partial Class frmBrightDark
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label15 As Label
    Friend WithEvents TrackBar4 As TrackBar
    Friend WithEvents PictureBox9 As PictureBox
    Friend WithEvents PictureBox10 As PictureBox
    Friend WithEvents Panel13 As Panel
    Friend WithEvents Label18 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label57 As Label
    Friend WithEvents Label56 As Label
    Friend WithEvents TrackBar3 As TrackBar
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents Panel12 As Panel
    Friend WithEvents Label17 As Label
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label58 As Label
    Friend WithEvents TrackBar2 As TrackBar
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Label25 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents TrackBar1 As TrackBar
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox13 As PictureBox
    Friend WithEvents PictureBox14 As PictureBox
    Friend WithEvents TsGamma As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents TsContrast As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents TsBriteDark As ToolStripButton
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents TsColor As ToolStripButton
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents TsGray As ToolStripButton
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents TsSepia As ToolStripButton
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents BasePanel As Panel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents CanBtn1 As Button
    Friend WithEvents OKBtn1 As Button
    Friend WithEvents CanBtn2 As Button
    Friend WithEvents OkBtn2 As Button
    Friend WithEvents CanBtn3 As Button
    Friend WithEvents OkBtn3 As Button
    Friend WithEvents CanBtn4 As Button
    Friend WithEvents OkBtn4 As Button
    Friend WithEvents CanBtn5 As Button
    Friend WithEvents OkBtn5 As Button
    Friend WithEvents CanBtn6 As Button
    Friend WithEvents OkBtn6 As Button
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents SsLabel3 As ToolStripStatusLabel
    Friend WithEvents ToolTip2 As ToolTip
End Class
End Namespace
