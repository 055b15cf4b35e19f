' Holds shared appearance state in module fields. CommonRegistrySub reads the font name and size,
' and CommonInitializeSub reads the main background color, from the registry under the
' TALNOREL_Diary.NP section. CommonInitializeSub then fills the four base colors from a
' BaseColorComp built on that color. Both subs must run before other code reads these fields.
' StringToSizeType turns a "width,height" string into a Size.
Imports LorraRia
Namespace VelbeVan.NX
Module Module1
    Public MainBgColor As Color
    Public BaseColor As Color
    Public BaseMiddleColor As Color
    Public BaseMiddleColor2 As Color
    Public BaseLightColor As Color
    Public fontName1 As String
    Public fontSize1 As Integer
    Public DarkMode As Boolean
    Public Enum mBoxStyle As Integer
        ''' <summary>
        ''' Each style adds an icon flag to an OK-only button and the foreground flag.
        ''' </summary>
        Critical = MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground
        Information = MsgBoxStyle.Information + MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground
        Exclamation = MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly + MsgBoxStyle.MsgBoxSetForeground
    End Enum
    Public Sub CommonRegistrySub()
        'レジストリの操作

        fontName1 = GetSetting("TALNOREL_Diary.NP", "StartUp", "fontName1", "ＭＳ Ｐゴシック")
        fontSize1 = GetSetting("TALNOREL_Diary.NP", "StartUp", "fontSize1", "10")

    End Sub
    Public Sub CommonInitializeSub(ByRef Mee As System.Windows.Forms.Form)
        '' 色
        MainBgColor = ColorTranslator.FromWin32(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888"))
        'ColorTranslator.FromWin32(Integer) ... OleColorをColorオブジェクトに変換する
        Dim bc As New BaseColorComp(MainBgColor, "render")
        BaseColor = bc.BaseColorPro 'ベースの色
        BaseMiddleColor = bc.BaseMiddleColorPro
        BaseMiddleColor2 = bc.BaseMiddleColor2Pro
        BaseLightColor = bc.BaseLightColorPro
    End Sub
    ''' <summary>
    ''' サイズの文字列をSizeオブジェクトに変換します。
    ''' </summary>
    ''' <param name="strSize"></param>
    ''' <returns></returns>
    Public Function StringToSizeType(ByVal strSize As String) As Size
        Dim ss() As String = strSize.Split(",")
        ' A string without a comma yields one element, so both parts become zero: "640" gives
        ' Size(0, 0), not 640 wide.
        If ss.GetUpperBound(0) = 0 Then
            ReDim Preserve ss(1)
            ss(0) = 0
            ss(1) = 0
        End If
        ' A non-numeric part becomes zero, so "640,abc" gives Size(640, 0).
        If IsNumeric(ss(0)) = False Then
            ss(0) = 0
        End If
        If IsNumeric(ss(1)) = False Then
            ss(1) = 0
        End If
        Return New Size(ss(0), ss(1))
    End Function
End Module
End Namespace
