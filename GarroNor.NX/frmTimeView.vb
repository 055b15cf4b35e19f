' Declares the designer half of a time-view form: WithEvents fields for its grids, toolbars,
' date-navigation buttons, context-menu items, tooltips and a file watcher, plus private state for
' a cell selection, tooltips and grid arrays. The constructor calls InitializeComponent before
' anything else, and Dispose releases the components container and then hands off to the base
' form. Because every control field is WithEvents, handlers elsewhere in the partial class can
' attach through Handles clauses.
Imports System.Windows.Forms.DataGridView
Imports LorraRia
Imports System.IO
Imports GarroNor.NXClass
Namespace GarroNor.NX

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTimeView
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new control to one of these fields unhooks Handles handlers
    ''' from the old instance and hooks them to the new one.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents csDelete7 As ToolStripMenuItem
    Friend WithEvents csCopy7 As ToolStripMenuItem
    Friend WithEvents csCut7 As ToolStripMenuItem
    Friend WithEvents csPaste7 As ToolStripMenuItem
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents DataGridView5 As DataGridView
    Friend WithEvents Panel3 As Panel
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents DataGridView4 As DataGridView
    Friend WithEvents csKanryo7 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents ToolTip2 As ToolTip
    Friend WithEvents csClass7 As ToolStripMenuItem
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents HomeBtn As Button
    Friend WithEvents NextDBtn As Button
    Friend WithEvents BackDBtn As Button
    Friend WithEvents NextWBtn As Button
    Friend WithEvents BackWBtn As Button
    Friend WithEvents NextMBtn As Button
    Friend WithEvents BackMBtn As Button
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents tsExit As ToolStripButton
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents tsHoliday As ToolStripButton
    Friend WithEvents tsTool As ToolStripButton
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Column1 As DataGridViewTextBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
    Friend WithEvents Column4 As DataGridViewTextBoxColumn
    Friend WithEvents Column5 As DataGridViewTextBoxColumn
    Friend WithEvents Column6 As DataGridViewTextBoxColumn
    Friend WithEvents Column7 As DataGridViewTextBoxColumn
    Friend WithEvents Column8 As DataGridViewTextBoxColumn
    Friend WithEvents Column9 As DataGridViewTextBoxColumn
    Friend WithEvents Column10 As DataGridViewTextBoxColumn
    Friend WithEvents Column11 As DataGridViewTextBoxColumn
    Friend WithEvents Column12 As DataGridViewTextBoxColumn
    Friend WithEvents tsHelp As ToolStripButton
    Friend WithEvents ToolStrip2 As ToolStrip
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents WidthBtn1 As ToolStripButton
    Friend WithEvents WidthBtn2 As ToolStripButton
    Friend WithEvents WidthBtn3 As ToolStripButton
    Friend WithEvents WidthBtn4 As ToolStripButton
    Friend WithEvents WidthBtn5 As ToolStripButton
    Friend WithEvents WidthBtn6 As ToolStripButton
    Friend WithEvents WidthBtn7 As ToolStripButton
    Friend WithEvents WidthBtn8 As ToolStripButton
    Friend WithEvents WidthBtn9 As ToolStripButton
    Friend WithEvents WidthBtn10 As ToolStripButton
    Friend WithEvents tsUpdate As ToolStripButton
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents tsLabel1 As ToolStripLabel
    Friend WithEvents ToolTip3 As ToolTip
    Friend WithEvents csColor1 As ToolStripMenuItem
    Friend WithEvents csColor2 As ToolStripMenuItem
    Friend WithEvents csColor3 As ToolStripMenuItem
    Friend WithEvents csColor4 As ToolStripMenuItem
    Friend WithEvents csColor5 As ToolStripMenuItem
    Friend WithEvents csColor6 As ToolStripMenuItem
    Friend WithEvents csColor7 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents csColor8 As ToolStripMenuItem
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents tsShortCut As ToolStripButton
    Friend WithEvents FileSystemWatcher2 As IO.FileSystemWatcher

    ''' <summary>
    ''' LoadSw starts False and nothing in this part of the class changes it.
    ''' </summary>
    Private LoadSw As Boolean = False
    Private FirstRowIdx As Integer
    ''' <summary>
    ''' These three selection fields start at -1, below every valid zero-based row or column index,
    ''' so at first they refer to no cell.
    ''' </summary>
    Private selStartCol As Integer = -1
    Private selStartRow As Integer = -1
    Private selEndRow As Integer = -1
    'Array
    Public MiteiDGViewAry() As DataGridView
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until a ReDim or an assignment gives it
    ''' elements.
    ''' </summary>
    Public DateLbl() As Label
    ''' <summary>
    ''' tarDGView and MiteiDGView each hold one grid reference, Nothing until assigned.
    ''' </summary>
    Private tarDGView As DataGridView
    Private MiteiDGView As DataGridView
    Private MiteiPosIdx As Integer
    Private MiteiCurCol As Integer
    ''' <summary>
    ''' WidthBtn(9) makes ten slots, indexes 0 to 9, all Nothing at first; ten WidthBtn1 to
    ''' WidthBtn10 fields are declared above.
    ''' </summary>
    Private WidthBtn(9) As ToolStripButton
    Private stringTbl() As String
    'ToolTip関連 2019.10.25 20:11
    Private TipColIdx As Integer = -1
    ''' <summary>
    ''' TipDate and TipText start as Nothing, not empty strings, until tooltip code assigns them.
    ''' </summary>
    Private TipDate As String
    Private TipText As String
    Private ToolTip3Visible As Boolean
    ''' <summary>
    ''' Cntrl is typed as Object, so any member call on it is bound only at run time.
    ''' </summary>
    Public Cntrl As Object

    ''' <summary>
    ''' InitializeComponent has to run first so that the control fields hold instances before any
    ''' other code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' When disposing is False the call comes from finalization and managed objects must
            ' not be touched. components can also be Nothing if no component was ever added to the
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
