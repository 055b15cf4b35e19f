Imports System.Runtime.InteropServices
Namespace JaldaZa.NX
Module Module5
    'API  and its relative
    Public HardCopyImage As Bitmap
    'BitBlt API 関数（画像コピー）

    ''' <summary>
    ''' Each call replaces HardCopyImage with a new snapshot, copied with SRCCOPY (&amp;HCC0020), a
    ''' plain pixel copy.
    ''' </summary>
    Public Sub CaptureScreen(ByVal frm As Form)
        ' Get the Graphics object of the form.
        Dim frm_gr As Graphics = frm.CreateGraphics()

        ' Make a Bitmap to hold the image.
        Dim frm_size As System.Drawing.Size = frm.Size
        ' The bitmap has the full form size, but only the client area is copied into its top-left
        ' corner, so the rest stays empty.
        HardCopyImage = New Bitmap(frm_size.Width, frm_size.Height, frm_gr)

        ' Make a Graphics object for the Bitmap.
        Dim bm_gr As Graphics = Graphics.FromImage(HardCopyImage)

        ' Get the hDC of the form.
        Dim frm_dc As System.IntPtr = frm_gr.GetHdc()

        ' Get the hDC of the Bitmap's Graphics object.
        Dim bm_dc As IntPtr = bm_gr.GetHdc()

        ' Copy the image from the form to the Bitmap.
        BitBlt(bm_dc, 0, 0, frm.ClientRectangle.Width, _
            frm.ClientRectangle.Height, frm_dc, 0, 0, &HCC0020)

        ' Release the Graphics objects' hDCs.
        frm_gr.ReleaseHdc(frm_dc)
        ' Both device contexts are released before either Graphics object can be used again.
        bm_gr.ReleaseHdc(bm_dc)

        bm_gr.Dispose()
        frm_gr.Dispose()
    End Sub

End Module
End Namespace
