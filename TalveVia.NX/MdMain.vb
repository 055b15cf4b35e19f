Imports LorraRia
Imports System.Xml
Namespace TalveVia.NX

Module MdMain
    Public frm1 As Form1

    Public TALNOREL_Path As String
    Public MoneyCatXmlFile As String
    Public WalletXmlFile As String
    Public MoneyFolderPath As String
    Public MoneyFile As String

    Public xmlDoc As XmlDocument
    Public xmlDoc2 As XmlDocument
    Public xmlRoot As XmlElement
    Public xmlRoot2 As XmlElement

    Public CurTabIndex As Integer
    Public Tojitsu As Date
    Public WalletSu As Integer
    Public WalletNameTbl() As String

    Public FirstWallet As Integer
    Public MoneyNisu1 As Integer
    Public MoneyNisu2 As Integer

    ''' <summary>
    ''' DateData, WalletName, CatCode, CatName, InData, OutData and Biko are parallel arrays where
    ''' the same index describes one entry; an upper bound of 1000 gives 1001 slots, indices 0
    ''' through 1000.
    ''' </summary>
    Public DateData(1000) As String
    Public WalletName(1000) As String
    Public CatCode(1000) As String
    Public CatName(1000) As String
    Public InData(1000) As Integer
    Public OutData(1000) As Integer
    Public Biko(1000) As String

    ''' <summary>
    ''' Nothing for a Date is its default value, midnight on 1 January of year 1, not a null
    ''' reference.
    ''' </summary>
    Public cmdToday As Date = Nothing

    Public updateFlag As Boolean
    Public ErrFlag As Boolean

    Public MainBgColor As Color
    Public BaseColor As Color
    Public BaseMiddleColor As Color
    Public BaseMiddleColor2 As Color
    Public BaseLightColor As Color
    Public DarkMode As Boolean

    ''' <summary>
    ''' The path and background colour are read under the "TALNOREL_Diary.NP" settings key, while
    ''' the counts and the first wallet are read under "TalveVia.NX"; each default applies when the
    ''' value has never been saved.
    ''' </summary>
    Public Sub RegistryGetSub()
        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "Startup", "PATH", "")

        MainBgColor = ColorTranslator.FromWin32(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", CType("&H888888", String)))

        ' CInt throws if a stored value is not numeric, so a hand-edited setting can stop startup
        ' here.
        MoneyNisu1 = CInt(GetSetting("TalveVia.NX", "StartUp", "MoneyNisu1", CStr(10)))
        MoneyNisu2 = CInt(GetSetting("TalveVia.NX", "StartUp", "MoneyNisu2", CStr(3)))
        FirstWallet = CInt(GetSetting("TalveVia.NX", "StartUp", "FirstWallet", CStr(0)))

    End Sub

    ''' <summary>
    ''' The selected tab index is stored as FirstWallet, which RegistryGetSub reads back on the next
    ''' run; frm1 must already be assigned.
    ''' </summary>
    Public Sub RegistrySaveSub()
        SaveSetting("TalveVia.NX", "StartUp", "FirstWallet", frm1.TabControl1.SelectedIndex.ToString)
    End Sub

    ''' <summary>
    ''' The Base colours must be set before this runs, or the renderer receives Color.Empty.
    ''' </summary>
    Public Sub CustomRendererSetSub()
        Dim CP As New CustomProfessionalRenderer

        CP.MenuStripGradientBeginColor = BaseMiddleColor2
        CP.MenuStripGradientEndColor = Color.White

        CP.tsGradientBeginColor = BaseMiddleColor
        CP.tsGradientMiddleColor = BaseLightColor
        CP.tsGradientEndColor = BaseMiddleColor

        CP.ImagemarginGradientBeginColor = BaseLightColor
        CP.ImagemarginGradientMiddleColor = BaseMiddleColor2
        CP.ImageMarginGradientEndColor = BaseMiddleColor

        ToolStripManager.RenderMode = ToolStripManagerRenderMode.Professional
        ToolStripManager.Renderer = New ToolStripProfessionalRenderer(CP) With {.RoundedEdges = False}
    End Sub

End Module
End Namespace
