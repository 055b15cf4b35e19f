' Copies the client area of a form into a new Bitmap of the form's outer size and stores it in
' HardCopyImage, replacing any earlier capture.
Namespace TalveVia.NX
Module MdPrint

    'キャプチャした画像がここに保管される
    Public HardCopyImage As Bitmap

    'BitBlt APIを宣言

    ' **********************************************
    '   機能      : 画面をキャプチャした画像の取得
    '
    '   返り値    : なし
    '
    '   機能説明  : 
    '
    '   備考      : なし
    '
    ' **********************************************
    Public Sub CaptureScreen(ByVal frm As Form)
        'Ｆｏｒｍの描画先を表すＧｒａｐｈｉｃｓ
        Dim g As Graphics = frm.CreateGraphics()
        '取得する大きさ
        Dim sz As Size = frm.Size
        'Ｂｉｔｍａｐの作成
        HardCopyImage = New Bitmap(sz.Width, sz.Height, g)
        'ImageからＧｒａｐｈｉｃｓの作成
        Dim memg As Graphics = Graphics.FromImage(HardCopyImage)
        'Ｇｒａｐｈｉｃｓのデバイスコンテキストを取得
        Dim dc1 As IntPtr = g.GetHdc()
        ' Both Graphics hand out native device contexts so that BitBlt can copy between them. Each
        ' context is released before its Graphics is disposed.
        Dim dc2 As IntPtr = memg.GetHdc()
        'Ｂｉｔｂｌｔを使用する
        BitBlt(dc2, 0, 0,
            frm.ClientRectangle.Width,
            frm.ClientRectangle.Height,
            dc1, 0, 0,
            &HCC0020)
        'ＣｕｒＷｉｎｄｏｗのＧｒａｐｈｉｃｓのデバイスコンテキストを解放
        g.ReleaseHdc(dc1)
        memg.ReleaseHdc(dc2)
        memg.Dispose()
        g.Dispose()


    End Sub
End Module
End Namespace
