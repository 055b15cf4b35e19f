Imports System.Drawing.Imaging
Namespace LorraRia
''' <summary>Returns a copy of an image drawn with the given opacity (0 to 1).</summary>
Public Class SetImageOpacity
    Implements IDisposable

    Public Function SetImageOpacity(ByVal img As Image, ByVal opacity As Single) As Image
        Dim bmp As New Bitmap(img.Width, img.Height)
        ' ColorMatrix starts as the identity, so setting Matrix33 scales only alpha. An opacity of
        ' 0.5 halves each pixel's alpha.
        Dim cm As New ColorMatrix With {.Matrix33 = opacity}
        Using ia As New ImageAttributes, g As Graphics = Graphics.FromImage(bmp)
            ia.SetColorMatrix(cm, ColorMatrixFlag.Default, ColorAdjustType.Bitmap)
            g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
        End Using
        ' The caller owns the returned bitmap and must dispose it, because this class's Dispose
        ' releases nothing.
        Return bmp
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub

End Class
End Namespace
