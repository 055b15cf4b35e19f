Imports LorraRia
Namespace TormeVex.NX

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private LoadSw As Boolean = False

    ''' <summary>
    ''' Upper bound 18 means 19 slots, indices 0 to 18.
    ''' </summary>
    Dim SngSum(18) As Single
    Dim _dailyCounts(18) As Integer

    ''' <summary>
    ''' Eleven slots, all Nothing until the buttons are created.
    ''' </summary>
    Public Radio1(10) As RadioButton

    ''' <summary>
    ''' -1 means no date is selected yet.
    ''' </summary>
    Public DateIdx As Integer = -1  ' index for current date

    ''' <summary>The day the viewer opens on (cmdTodayPro); Load copies it to kijunYMD.</summary>
    Private CmdToday As Date
    ''' <summary>Left edge of the graph in Panel1, right of the scale labels; set in Load.</summary>
    Private GraphLeft As Integer
    ''' <summary>Graph height for Panel1's designed height (frmMain.resx); the graph grows with the panel.</summary>
    Private GraphIniHeight As Integer = 400
    Private PanelIniHeight As Integer = 473

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
