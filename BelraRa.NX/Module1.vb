' Holds the settings and theme colors shared by the forms, read from the per-user VB
' program-settings registry store. RegistryGetSub1 loads the background color. CommonInitializeSub
' derives the four theme colors from that color, so it depends on RegistryGetSub1 having run
' first. RegistryGetSub2 loads the photo viewer's slideshow and window values and deletes the
' iniZoomSize subkey if it exists. StringToSizeType parses the "width,height" strings, and
' CornerRoundSub clips a form to a rounded rectangle.
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.Drawing
Namespace BelraRa.NX

Module Module1
    Enum mBoxStyle
        ''' <summary>
        ''' Each flag occupies distinct bits, so adding them gives the same result as combining them
        ''' with Or.
        ''' </summary>
        Critical = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground + MsgBoxStyle.DefaultButton1
        Information = MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground + MsgBoxStyle.DefaultButton1
        Exclamation = MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxSetForeground + MsgBoxStyle.DefaultButton1
    End Enum

    Public dispCycle As Single
    Public windowStatus As Integer
    Public windowSize As Size
    Public windowLocation As Point
    Public fadeFlag As Integer
    Public CmtSlide As Boolean


    Public MainBgColor As Color
    Public BaseColor As Color
    Public BaseMiddleColor As Color
    Public BaseMiddleColor2 As Color
    Public BaseLightColor As Color
    Public DarkMode As Boolean


    Sub RegistryGetSub1()
        ' The stored string, or the "&H" hex default, is converted implicitly to Integer before
        ' FromWin32 reads it.
        MainBgColor = ColorTranslator.FromWin32(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888"))
    End Sub


    Sub RegistryGetSub2()
        ' Each value is converted implicitly from the stored string, so a non-numeric entry throws
        ' rather than falling back to the default.
        dispCycle = GetSetting("TALNOREL_Diary.NP", "PhotoViewer", "dispCycle", "5")
        windowStatus = GetSetting("TALNOREL_Diary.NP", "PhotoViewer", "windowStatus", "0")
        windowSize = StringToSizeType(GetSetting("TALNOREL_Diary.NP", "PhotoViewer", "windowSize", "0,0"))
        ' The Size result is converted to a Point, with Width becoming X and Height becoming Y.
        windowLocation = StringToSizeType(GetSetting("TALNOREL_Diary.NP", "PhotoViewer", "windowLocation", "0,0"))

        fadeFlag = GetSetting("TALNOREL_Diary.NP", "PhotoViewer", "fadeFlag", "1")
        CmtSlide = GetSetting("TALNOREL_Diary.NP", "PhotoViewer", "CmtSlide", "True")

        '*********Ver3.1.0.0 '
        '初期化
        Dim stModKey As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\VB and VBA Program Settings\TALNOREL_Diary.NP", True)
        '存在確認後、削除実行
        If Not stModKey Is Nothing Then
            ' The key was opened writable because deleting a subkey requires write access.
            stModKey.DeleteSubKey("PhotoViewer\iniZoomSize", False) '第2引数「true」では存在しない際に例外終了するので、フォルダー階層を考慮し、「false」とする
            stModKey.Close()

        End If
        '*********Ver3.1.0.0 '
    End Sub

    Sub CommonInitializeSub(ByRef frm As Form)
        'ベースカラー取得
        Dim objBaseColor As New LorraRia.BaseColorComp(MainBgColor, "render")
        ' MainBgColor must already be loaded; otherwise the derived colors are based on an empty
        ' Color.
        BaseColor = objBaseColor.BaseColorPro
        BaseMiddleColor = objBaseColor.BaseMiddleColorPro
        BaseMiddleColor2 = objBaseColor.BaseMiddleColor2Pro
        BaseLightColor = objBaseColor.BaseLightColorPro
    End Sub

    ''' <summary>
    ''' Parses "w,h": "800,600" gives 800x600, "800,x" gives 800x0, and "800" or "" gives 0x0
    ''' because a single element resets both values. Any parts beyond the second are ignored.
    ''' </summary>
    Function StringToSizeType(ByVal strSize As String) As Size
        Dim sptSize() As String
        sptSize = strSize.Split(",")

        If sptSize.GetUpperBound(0) = 0 Then
            '要素数が「1」しかない場合
            ReDim Preserve sptSize(1)
            sptSize(0) = 0
            sptSize(1) = 0
        End If
        If Not (IsNumeric(sptSize(0))) Then
            sptSize(0) = 0
        End If
        If Not (IsNumeric(sptSize(1))) Then
            sptSize(1) = 0
        End If

        Dim stSize As New Size
        stSize.Width = CInt(sptSize(0))
        stSize.Height = CInt(sptSize(1))
        Return stSize
    End Function


    ''' <summary>
    ''' Uses the form's current Width and Height, so a later resize leaves the old 20-pixel-rounded
    ''' region in place. Pixels outside the region are neither drawn nor clickable.
    ''' </summary>
    Sub CornerRoundSub(ByRef Frm As Form)
        Dim cW As Integer = 20         '円の直径
        Dim objGP As New Drawing2D.GraphicsPath()

        '円弧と線分から図形を作成する
        objGP.StartFigure()
        '左上
        objGP.AddArc(New Rectangle(0, 0, cW, cW), 180, 90)
        '上
        objGP.AddLine(Frm.Width - cW, 0, cW, 0)
        '右上
        objGP.AddArc(New Rectangle(Frm.Width - cW, 0, cW, cW), 270, 90)
        '右
        objGP.AddLine(Frm.Width, Frm.Height - cW, Frm.Width, cW)
        '右下
        objGP.AddArc(New Rectangle(Frm.Width - cW,
                    Frm.Height - cW, cW, cW), 0, 90)
        '下
        objGP.AddLine(cW, Frm.Height, Frm.Width - cW, Frm.Height)
        '左下
        objGP.AddArc(New Rectangle(0, Frm.Height - cW, cW, cW),
                    90, 90)
        '左
        objGP.AddLine(0, Frm.Height - cW, 0, cW)
        '閉じる
        objGP.CloseFigure()

        'Formの領域を変更する
        Frm.Region = New Region(objGP)
        'リソースを解放する
        objGP.Dispose()
    End Sub

End Module
End Namespace
