' Partial Windows Forms designer class for Form1. It declares toolbar and menu items plus the
' form's working state: a load flag, a saved image, memo and tree-node holders, the window state,
' print counters, folder and memo icon indexes, and a helper process. The constructor builds the
' controls. Dispose releases the component container before the base form cleans up.
Option Explicit On
Option Strict On

Imports System.Drawing.Printing
Imports System.Users
Namespace SyviLia.NX

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1

    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes the base Dispose run even if disposing the component container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose call (disposing True), not on
            ' the finalizer path. It stays Nothing when no components were added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind these items' events. Assigning a new instance rebinds
    ''' those handlers automatically.
    ''' </summary>
    Friend WithEvents cmTimeAdd4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmTimeAdd5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmTimeAdd6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csBullet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents csBullet1000 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csBullet2000 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csBullet2100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csBullet2200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csBullet3000 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csBullet3100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csBullet3200 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csBulletReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsIconImage As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsFaceMark As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsWordInsert As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents csPhotoPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csPhotoPaste1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents csPhotoPaste2 As System.Windows.Forms.ToolStripMenuItem

    Dim LoadSw As Boolean = False                           ' フォームのロード完了フラグ
    Dim PhotoImage As Image                                 ' 写真貼り付け用
    Dim memoOpenKey As String                               ' メモを開いている場合、メモキー保存（誤クリック防止用）
    Dim nodeSave As TreeNode                                ' ノード情報の一時退避場所
    Dim SourceControl As Object                             ' 右クリック時、右クリックを押される以前アクティブだったコントロールの保存カ所
    ''' <summary>
    ''' A start value of 0 equals FormWindowState.Normal when cast to Integer.
    ''' </summary>
    Dim WindowStateSave As Integer = 0                      ' タスクトレイに格納時、画面の状態を保存

    '20210708
    Private RichTextBoxCls2 As RichTextBoxCls2          ' テキストファイルread/write用クラス
    Private pageCtr As Integer                                      ' 印刷時、印刷ページカウンター
    Private printPosition As Integer                                ' 印刷時、書式制御用
    ''' <summary>
    ''' There is no WithEvents here, so PrintPage and other events on this document can only be
    ''' handled through AddHandler.
    ''' </summary>
    Dim PrintDocument1 As New PrintDocument() ' プリントデータ定義
    Dim PaperName As String                                     ' プリント時の用紙名称
    ' フォルダーのイメージデータ
    Dim FolderIcon_Close As Integer = 0      ' フォルダを開じる
    Dim FolderIcon_Open As Integer = 1      ' フォルダを開く
    ' memoのイメージデータ
    Dim MemoIcon_Normal As Integer = 2      ' 通常のメモ
    Dim MemoIcon_Open As Integer = 3      ' 開いているメモ
    ''' <summary>
    ''' The process object exists from construction but runs nothing until Start is called.
    ''' WithEvents lets its Exited event be bound by Handles.
    ''' </summary>
    Private WithEvents pr_TextRtf As New Process()
    Private TempFile As String
    Private DataFile As String

    ''' <summary>
    ''' Field initializers, including PrintDocument1 and pr_TextRtf, run before InitializeComponent
    ''' in this constructor.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
