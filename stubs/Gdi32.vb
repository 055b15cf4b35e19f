' Stand-in for the Windows gdi32 BitBlt, which does not exist under Mono. Same name and parameters
' as the parts' declarations. The parts copy a window's client area into a bitmap (a hard copy for
' printing): the source HDC comes from the form's CreateGraphics, the destination HDC from
' Graphics.FromImage of the bitmap. Under Mono an HDC is the handle of the Graphics it came from:
' Graphics.FromHdc of the destination draws into the same bitmap, while the source HDC does not say
' which window it belongs to. The source is the open form whose client area has the copied size
' (the callers copy the form's whole ClientRectangle): the active one, else the last opened. Its
' pixels are copied from the screen, as BitBlt does from a window's DC, so whatever covers the
' window is copied too.
Public Module Gdi32

    Public Function BitBlt(ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer,
                           ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr,
                           ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Boolean
        Dim source As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Visible AndAlso f.ClientSize = New Size(nWidth, nHeight) AndAlso (source Is Nothing OrElse source IsNot Form.ActiveForm) Then source = f
        Next
        If source Is Nothing Then Return False
        ' Only the part of the window on the screen is copied (X refuses a region past its edge).
        Dim src As New Rectangle(source.PointToScreen(New Point(nXSrc, nYSrc)), New Size(nWidth, nHeight))
        Dim part As Rectangle = Rectangle.Intersect(src, Screen.PrimaryScreen.Bounds)
        If part.IsEmpty Then Return True
        Using g As Graphics = Graphics.FromHdc(hdcDest)
            g.CopyFromScreen(part.Location, New Point(nXDest + part.X - src.X, nYDest + part.Y - src.Y),
                             part.Size, CType(dwRop, CopyPixelOperation))
        End Using
        Return True
    End Function

End Module
