' Copies the on-screen pixels of a form into the shared HardCopyImage bitmap with BitBlt between
' device contexts.
Imports System.Runtime.InteropServices
Namespace CyvoNo.NX

Module Module2

    Public HardCopyImage As Bitmap

    'ハードコピー取得用

    Sub CaptureScreen(ByVal frm As Form)
        Dim srcG As Graphics = frm.CreateGraphics
        Dim desSize As Size = frm.Size
        HardCopyImage = New Bitmap(desSize.Width, desSize.Height, srcG)
        Dim desG As Graphics = Graphics.FromImage(HardCopyImage)
        Dim srcHdc As IntPtr = srcG.GetHdc
        Dim desHdc As IntPtr = desG.GetHdc
        ' Only the client area is copied, from 0,0, although the bitmap is sized to the whole
        ' form. Both HDCs are released before their Graphics are disposed.
        BitBlt(desHdc, 0, 0, frm.ClientRectangle.Width, frm.ClientRectangle.Height, srcHdc, 0, 0, &HCC0020)
        srcG.ReleaseHdc(srcHdc)
        desG.ReleaseHdc(desHdc)
        desG.Dispose()
        srcG.Dispose()
    End Sub

End Module
End Namespace
