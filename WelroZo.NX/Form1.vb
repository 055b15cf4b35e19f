' Declares the designer-generated half of a Windows Forms window. It holds the form's controls and
' private state for a tree node, an image, a rich text box, printing progress and file paths. The
' controls are declared WithEvents so that handler methods in the same class can attach to them
' with Handles clauses. Dispose releases the component container and then the base form.
Namespace WelroZo.NX
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control field stays Nothing until the designer's initialization code assigns it, so no
    ''' handler can use it before then.
    ''' </summary>
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Splitter1 As Splitter
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsExit As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tsPreview As ToolStripButton
    Friend WithEvents tsPageSet As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents tsList As ToolStripButton
    Friend WithEvents tsSearch As ToolStripButton
    Friend WithEvents tsEditor As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents tsSettei As ToolStripButton
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ssLabel2 As ToolStripStatusLabel
    Friend WithEvents cmCopy As ToolStripMenuItem
    Friend WithEvents cmCut As ToolStripMenuItem
    Friend WithEvents cmPaste As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents cmAll_Select As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents cmFont As ToolStripMenuItem
    Friend WithEvents cmFontColor As ToolStripMenuItem

    ''' <summary>
    ''' nodeSave and tarNode are plain TreeNode references that start as Nothing; TreeView1 is the
    ''' only tree control declared here.
    ''' </summary>
    Private nodeSave As TreeNode
    ''' <summary>
    ''' Because this is typed as Object it can hold any control, so using its members needs a cast
    ''' or late binding.
    ''' </summary>
    Private SourceControl As Object   'おまじないメニューで実行

    Private tarNode As TreeNode
    ''' <summary>
    ''' PhotoImage and objRichText are only references; Dispose below releases only what is held in
    ''' components.
    ''' </summary>
    Private PhotoImage As Image
    Private objRichText As RichTextBox
    '=============================================
    '印刷用
    Private printString As String        ' String that needs to be printed after being broken up.
    Private printFont As Font          ' Font for printing through PrintDocument.
    Private printPosition As Integer               ' Position that keeps track of the index on the string 
    ''' <summary>
    ''' pageCtr, like printPosition, is an Integer field and so starts at 0.
    ''' </summary>
    Private pageCtr As Integer
    Private PaperName As String
    '=============================================
    Private LinkPath As String
    Private TempFile As String
    Private DataFile As String

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes MyBase.Dispose run even if components.Dispose throws.
        Try
            ' disposing is False on the finalizer path, where managed objects must not be touched,
            ' and components stays Nothing when no container-owned component was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
