' Copies the form's client area, as currently drawn on screen, into a new bitmap held in the
' module-wide HardCopyImage, which replaces any earlier capture.
Imports System.Runtime.InteropServices
Namespace PelreNix.NX

Module MdHardCopy
    '新しいBitmapオブジェクトの作成
    Public HardCopyImage As Bitmap

    'BitBlt関数

    'フォーム全体を写し取る
    Public Sub CaptureScreen(ByVal frm As System.Windows.Forms.Form)
        'Graphicsオブジェクトの作成
        Dim g As Graphics = frm.CreateGraphics()
        Dim hg As Graphics

        '描画先とするImageオブジェクトを作成する
        Dim SZ As Size
        SZ = frm.Size
        ' The bitmap gets the outer form size, but only the client width and height are copied
        ' into it below.
        HardCopyImage = New Bitmap(SZ.Width, SZ.Height, g)

        'ImageオブジェクトのGraphicsオブジェクトを作成する
        hg = Graphics.FromImage(HardCopyImage)

        'Graphicsのデバイスコンテキストへのハンドルを取得する
        Dim sgh As IntPtr = g.GetHdc()
        Dim dgh As IntPtr = hg.GetHdc()

        '転送する
        BitBlt(dgh, 0, 0, frm.ClientRectangle.Width, frm.ClientRectangle.Height, _
            sgh, 0, 0, &HCC0020)

        '解放する
        g.ReleaseHdc(sgh)
        hg.ReleaseHdc(dgh)
        hg.Dispose()
        g.Dispose()
    End Sub
End Module
End Namespace
