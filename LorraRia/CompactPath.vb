' Shortens a file path with ellipses so it fits the width of a given text box, measuring through a
' device context taken from the given form. Each read of CompactPathStringPro recomputes the
' result; when the call does not return 1 or the buffer holds no terminator, the full path comes
' back unchanged.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Strings
Namespace LorraRia
Public Class CompactPath
    Private pathString As String
    Private outArea As TextBox
    Private frm As Form
    Private CompactPathString As String

    Public Sub New(ByRef pathString As String, ByRef outarea As TextBox, ByRef frm As Form)
        Me.pathString = pathString
        Me.outArea = outarea
        Me.frm = frm
    End Sub

    Public ReadOnly Property CompactPathStringPro() As String
        Get
            CompactPathStringSub()
            Return CompactPathString
        End Get
    End Property

    <VBFixedString(260)> Dim strPathName As String


    Public Sub CompactPathStringSub()

        strPathName = pathString + vbNullChar

        Dim g As System.Drawing.Graphics = frm.CreateGraphics
        Dim hdc As IntPtr = g.GetHdc

        ' The width passed is the box width scaled by 1.37, so a 200-pixel box allows 274.
        If (PathCompactPath(CInt(hdc), strPathName, CInt(outArea.Width * 1.37)) <> 1) Or InStr(strPathName, vbNullChar) = 0 Then
            CompactPathString = pathString
        Else
            CompactPathString = Left$(strPathName, InStr(strPathName, vbNullChar) - 1)
        End If

        ' The device context is released before the Graphics that lent it is disposed.
        g.ReleaseHdc(hdc)
        g.Dispose()

    End Sub

End Class
End Namespace
