' Mouse-wheel handling for a DataGridView that divides the wheel delta by the system scroll-lines
' setting before the base grid scrolls.
Imports System.Windows.Forms.DataGridView
Namespace JaldaZa.NX

Public Class DataGridViewEx
    Inherits DataGridView

    Protected Overrides Sub OnMouseWheel(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim nMouseWheelScrollLines As Integer
        nMouseWheelScrollLines = SystemInformation.MouseWheelScrollLines
        ' A zero or negative setting would divide by zero or flip direction.
        If nMouseWheelScrollLines <= 0 Then
            MyBase.OnMouseWheel(e)
            Return
        End If
        ' CInt rounds: 120 over 3 lines gives 40.
        Dim newargs As New MouseEventArgs(e.Button, e.Clicks, e.X, e.Y, CInt(e.Delta / nMouseWheelScrollLines))
        MyBase.OnMouseWheel(newargs)
    End Sub
End Class
End Namespace
