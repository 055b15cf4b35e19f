' Holds program-wide public state: the storage path, font and encryption settings read from the
' per-user VB settings store, POP3 connection fields and theme colors. It also provides two
' helpers. DiaryDataCheck builds the diary file paths for a date and stores them in rtfFile and
' datFile as a side effect, so later code reads those fields after calling it. DrawGradationSub
' fills a control's client area with a vertical two-color gradient.
Option Explicit On
Namespace ZenmeVan.NX

''' <summary>
''' registrySub must run before DiaryDataCheck, because TALNOREL_Path is used there as a path prefix.
''' </summary>
Module Module1
    Public TALNOREL_Path As String          '環境設定
    Public fontName1 As String  'フォント名
    Public fontSize1 As String  '文字サイズ
    ''' <summary>
    ''' Any nonzero value read from the setting turns encryption on.
    ''' </summary>
    Public cryptSw As Integer
    Public rtfFile As String
    Public datFile As String

    ''' <summary>
    ''' Nothing in this module assigns this form or the POP3 fields below.
    ''' </summary>
    Public fmPOP3 As frmPOP3

    Public HostName As String = ""
    Public UserName As String = ""
    Public Password As String = ""
    Public PortNo As String = ""
    Public mDeleteFlag As Boolean = False
    Public SubjectFlag As Boolean = False

    ''' <summary>
    ''' registrySub loads only MainBgColor. The other four colors are not set in this module.
    ''' </summary>
    Public MainBgColor As Color     'メインカラー（黒）
    Public BaseColor As Color       'ベースカラー（緑）
    Public BaseMiddleColor As Color 'ベースカラー（中緑）
    Public BaseMiddleColor2 As Color 'ベースカラー（中緑）
    Public BaseLightColor As Color  'ベースカラー（薄緑）
    '-----------------------------------------------------------------------------
    'レジストリの読込み
    '-----------------------------------------------------------------------------
    Sub registrySub()
        ' GetSetting returns the given default when the key is missing. The path is joined
        ' directly to the folder name later, so it needs a trailing backslash.
        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")                                              '保存パス
        fontName1 = GetSetting("TALNOREL_Diary.NP", "StartUp", "fontName1", "ＭＳ Ｐゴシック")                          'ＭＳ Ｐゴシック
        fontSize1 = GetSetting("TALNOREL_Diary.NP", "StartUp", "fontSize1", "10")
        ' CType to Byte throws unless the stored text is a number from 0 to 255.
        cryptSw = CType(GetSetting("TALNOREL_Diary.NP", "StartUp", "cryptSw", "0"), Byte)                               '暗号化フラグ
        ' CInt accepts the "&H" hex literal syntax. FromWin32 reads the integer with red in the
        ' low byte, then green, then blue.
        MainBgColor = (ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888"))))   'メインカラー（黒）
    End Sub
    '-----------------------------------------------------------------------------
    'データ有り無しの確認処理
    '-----------------------------------------------------------------------------
    Function DiaryDataCheck(ByRef para As String) As Boolean

        '年月日の整形
        Dim ymd As String = para.Replace("/", "").Replace("-", "")

        'フォルダー名の生成
        Dim folderFullPath As String = TALNOREL_Path & CStr(Microsoft.VisualBasic.Left(ymd, 6)) & "\"

        'ファイルネーム生成(RTF,DAT)
        rtfFile = folderFullPath & ymd & ".rtf"
        ' Both paths stay in module fields even when neither file exists. The folder name is the
        ' first six characters of the date with "/" and "-" removed, and either file existing
        ' makes the result True.
        datFile = folderFullPath & ymd & ".dat"

        '---ファイル有り無しの確認---
        DiaryDataCheck = CBool(IIf((System.IO.File.Exists(rtfFile)) Or (System.IO.File.Exists(datFile)), True, False))

    End Function

    '-----------------------------------------------------------------------------
    'グラデーション描画処理（旧「ResultGraph」）
    '-----------------------------------------------------------------------------
    ''' <param name="pnl">描画用パネル</param>
    ''' <param name="gr">描画する為のGraphics オブジェクト</param>
    ''' <param name="BaseColor">開始色</param>
    ''' <param name="BaseLightColor">終了色</param>
    Public Sub DrawGradationSub(ByRef pnl As Object, ByVal gr As Graphics, ByVal BaseColor As Color, ByVal BaseLightColor As Color)

        ' pnl is typed Object, so ClientSize is looked up at run time. Any control that has it
        ' works; anything else raises an error here. The color parameters hide the module fields
        ' of the same names.
        Dim wdhAll As Integer = pnl.ClientSize.Width
        ' A zero width or height makes the LinearGradientBrush constructor throw. With Vertical
        ' mode the start color is at the top and the end color at the bottom.
        Dim hgtAll As Integer = pnl.ClientSize.Height
        '---開始色->終了色の垂直のグラデーションブラシを作成する---
        Dim styleBrush As New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(0, 0, wdhAll, hgtAll), BaseColor, BaseLightColor, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        '---長方形を描く---
        gr.FillRectangle(styleBrush, New Rectangle(0, 0, wdhAll, hgtAll))
        '---ブラシの破棄---
        styleBrush.Dispose()

    End Sub

End Module
End Namespace
