' Holds application-wide state shared by the forms: a registry-backed path, a photo limit and
' palette colors loaded by StartupSub, plus the flag and saved image used by the picture-box mouse
' handlers. Also provides message-box styles, an image loader with a fallback picture, and a
' helper that clips a form to rounded corners.
Imports LorraRia
Namespace QuaroRo.NX

Module Module1
    Public fmSearchView As frmSearchView
    Public fmNormalView As frmNormalView

    ''' <summary>
    ''' ImageFolder is built by appending IMAGE\ directly, so this stored path needs a trailing
    ''' separator; C:\Diary\ gives C:\Diary\IMAGE\.
    ''' </summary>
    Public TALNOREL_Path As String
    Public ImageFolder As String
    Public MainBgColor As Color
    Public BaseColor As Color
    Public BaseMiddleColor As Color
    Public BaseMiddleColor2 As Color
    Public BaseLightColor As Color

    Public PicMaxKensu As Integer ' 登録のできる写真の最大枚数
    Public DispReadyFlag As Boolean ' 表示の準備中はTrue
    Public tempImage As Image

    'Autoサービス用
    Public dispCycle As Single ' 表示の周期（秒）
    ''' <summary>
    ''' Millisecond form of dispCycle, e.g. 2.5 s becomes 2500.
    ''' </summary>
    Public dispTime As Integer ' 周期（秒）×1000（mS）
    Public PicDispMaxKensu As Integer ' 表示の最大枚数

    'フォント関連
    Public fontName1 As String
    Public fontSize1 As Integer

    'Dark Mode関連
    Public DarkMode As Boolean

    ''' <summary>
    ''' スタートアップサブルーチン
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub StartupSub()

        'TALNOREL Diaryのパスを取得
        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "Startup", "PATH", "")

        'イメージフォルダパスを設定
        ImageFolder = TALNOREL_Path & "IMAGE\"


        ' レジストリから定数を読み込む
        PicMaxKensu = GetSetting("TALNOREL_Diary.NP", "Photo", "PicMaxKensu", 99)

        'メイン画面背景色を取得する
        MainBgColor = ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888")))

        'ベースカラーを設定
        Dim obj As New BaseColorComp(MainBgColor, "render")
        BaseColor = obj.BaseColorPro
        BaseMiddleColor = obj.BaseMiddleColorPro
        BaseMiddleColor2 = obj.BaseMiddleColor2Pro
        BaseLightColor = obj.BaseLightColorPro

    End Sub

    Public Enum mBoxStyle
        ''' <summary>
        ''' Each value adds 65536, the foreground flag, to the icon style, so Critical is 16 + 65536
        ''' = 65552.
        ''' </summary>
        Critical = 16 Or 65536
        Information = 64 Or 65536
        Exclamation = 48 Or 65536
        Question = 32 Or 65536
    End Enum

    Function LoadImage(ImagePath As String) As Image

        ' The file is opened outside the Try, so a missing or locked file throws to the caller
        ' instead of returning the fallback.
        Using fs = New System.IO.FileStream(
            ImagePath, IO.FileMode.Open, IO.FileAccess.Read)

            Try
                ' Decoding from an in-memory copy lets the file close at End Using while the
                ' returned image still has a live stream behind it.
                Dim ms As New System.IO.MemoryStream()
                fs.CopyTo(ms)
                ms.Position = 0
                Return Image.FromStream(ms, True, True)
            Catch ex As Exception
                ' Any decode failure returns the bundled loadFail picture rather than Nothing.
                Return My.Resources.loadFail
            End Try

        End Using
    End Function

    Sub CornerRoundSub(ByRef Frm As Form)
        ' Each corner arc is drawn inside a radius-by-radius square, so on a 300×200 form the
        ' top-right arc's square starts at (280, 0).
        Dim radius As Integer = 20 '丸み(半径)
        Dim path As New System.Drawing.Drawing2D.GraphicsPath() 'Pathオブジェクト生成
        path.StartFigure() '図形の開始点を設定
        '左上
        path.AddArc(New Rectangle(0, 0, radius, radius), 180, 90)
        '上
        path.AddLine(Frm.Width - radius, 0, radius, 0)
        '右上
        path.AddArc(New Rectangle(Frm.Width - radius, 0, radius, radius), 270, 90)
        '右 
        path.AddLine(Frm.Width, Frm.Height - radius, Frm.Width, radius)
        '右下
        path.AddArc(New Rectangle(Frm.Width - radius, Frm.Height - radius, radius, radius), 0, 90)
        '下
        path.AddLine(radius, Frm.Height, Frm.Width - radius, Frm.Height)
        '左下
        path.AddArc(New Rectangle(0, Frm.Height - radius, radius, radius), 90, 90)
        '左
        path.AddLine(0, Frm.Height - radius, 0, radius)
        '閉じる
        path.CloseFigure()
        'pathオブジェクトの線で囲まれた内部をRegionオブジェクトに設定
        Frm.Region = New Region(path)
        path.Dispose()
        'Pathオブジェクトの解放
    End Sub

End Module
End Namespace
