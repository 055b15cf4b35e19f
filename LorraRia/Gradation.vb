Imports System.Drawing.Drawing2D
Namespace LorraRia
''' <summary>
''' Paints a control's client area with a two-colour gradient. kind: 1 horizontal (left to
''' right), 2 vertical, 3 top to bottom, 4 bottom to top. An empty end colour takes the base colour.
''' </summary>
Public Class Gradation

    Public Sub ControlGradation(ByVal target As Object, ByVal g As Graphics, ByVal startColor As Color, ByVal endColor As Color, ByVal baseColor As Color, ByVal kind As Integer)
        Dim rect As Rectangle = CType(target, Control).ClientRectangle
        If rect.Width <= 0 OrElse rect.Height <= 0 Then Exit Sub
        If endColor.IsEmpty Then endColor = baseColor
        Dim mode As LinearGradientMode = If(kind = 1, LinearGradientMode.Horizontal, LinearGradientMode.Vertical)
        If kind = 4 Then
            Dim c As Color = startColor
            startColor = endColor
            endColor = c
        End If
        Using brush As New LinearGradientBrush(rect, startColor, endColor, mode)
            g.FillRectangle(brush, rect)
        End Using
    End Sub

End Class
End Namespace
