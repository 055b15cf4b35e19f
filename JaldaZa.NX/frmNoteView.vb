' Declares the controls for the note-view form, plus private and public fields that hold its
' state, and releases the designer's component container when the form is disposed. Cleanup runs
' the container's Dispose only on an explicit dispose call, then always passes control to the base
' Form's Dispose.
Imports System.Windows.Forms
Imports System.Data.SqlClient

Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports LorraRia.TALNOREL_Common
Imports LorraRia.TALNOREL_SubForms
Imports TALNOREL_ResourcesDiary.TALNOREL_Resouces
Imports RichTextBoxCls2.NX
Imports TALNOREL_PhotoPrnt.NX.PrntPhotos
Imports BelraRa.NX
Namespace JaldaZa.NX


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNoteView
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally ensures the base Form still releases its window handle and child controls
        ' even if disposing the container throws.
        Try
            ' components stays Nothing when the designer created no container-owned components,
            ' and a finalizer-driven call (disposing False) must not touch other managed objects.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class bind to these controls, and assigning a new
    ''' instance to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents PictureBox5_0 As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents csCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents csCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents PictureBox9_0 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents TssBackY5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TssBackY As System.Windows.Forms.ToolStripButton
    Friend WithEvents TssBackM As System.Windows.Forms.ToolStripButton
    Friend WithEvents TssBackW As System.Windows.Forms.ToolStripButton
    Friend WithEvents TssHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents TssNextW As System.Windows.Forms.ToolStripButton
    Friend WithEvents TssNextM As System.Windows.Forms.ToolStripButton
    Friend WithEvents TssNextY As System.Windows.Forms.ToolStripButton
    Friend WithEvents TssNextY5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents tsHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler can update controls
    ''' without marshalling.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer

    ''' <summary>
    ''' togetu and startDate are Nothing until assigned, so string operations on them before that
    ''' can throw.
    ''' </summary>
    Dim togetu As String
    Dim startDate As String                                                         '2014/06/25 add 再表示時にAddする年月日用
    ''' <summary>
    ''' loadSw starts False and the Integer fields start at 0 until code assigns them.
    ''' </summary>
    Dim loadSw As Boolean
    Dim Idx As Integer                                                              ' 保存用Index
    ''' <summary>
    ''' Being Public, this switch can be read or set from outside the form.
    ''' </summary>
    Public Disp31Sw As Boolean
    Dim YearSave As Integer
    Dim MonthSave As Integer

    ''' <summary>
    ''' Declared without bounds, this array is Nothing until assigned, so indexing it first throws
    ''' NullReferenceException.
    ''' </summary>
    Dim PictureBox4() As PictureBox
    Dim InitialHeight As Integer
End Class
End Namespace
