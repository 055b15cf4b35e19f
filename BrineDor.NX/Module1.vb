Imports LorraRia
Namespace BrineDor.NX
Module Module1
    Public MainBgColor As Color
    Public BaseColor As Color
    Public BaseMiddleColor As Color
    Public BaseMiddleColor2 As Color
    Public BaseLightColor As Color
    Public DarkMode As Boolean
    Public tempImage As Image

    Public Sub CommonRegistryGetSub()
        ' The stored string converts implicitly to Boolean, so "True" or "False" work and any
        ' other text throws.
        DarkMode = GetSetting("TALNOREL_Diary.NP", "StartUp", "DarkMode", "False")
        MainBgColor = ColorTranslator.FromWin32(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888"))
    End Sub

    ''' <summary>
    ''' This derives the four base colours from MainBgColor, so CommonRegistryGetSub must run first
    ''' or the colour is still its default.
    ''' </summary>
    Public Sub CommonInitializeSub(ByRef Mee As Form)
        Dim bc As New BaseColorComp(MainBgColor, "render")
        BaseColor = bc.BaseColorPro
        BaseMiddleColor = bc.BaseMiddleColorPro
        BaseMiddleColor2 = bc.BaseMiddleColor2Pro
        BaseLightColor = bc.BaseLightColorPro
    End Sub
End Module
End Namespace
