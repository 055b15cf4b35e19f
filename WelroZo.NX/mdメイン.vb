' Holds the program-wide state that the forms and the print module share: screen colours,
' fixed-size control arrays, paths, print documents and editor settings. RegistryGetSub fills the
' settings from the per-user VB settings store. It should run before DataGetSub, which builds the
' editor font from fontName1 and fontSize1. DataGetSub empties a RichTextBox and then loads an RTF
' file into it if the file exists.
Option Strict Off
Option Explicit On

Imports System
Namespace WelroZo.NX

Module mdメイン
    Public Frm1 As Form1

    '---------------------------------------------------
    '画面配色
    Public MarkColor As Color
    Public MainBgColor As Color
    Public BaseColor As System.Drawing.Color
    Public BaseMiddleColor As System.Drawing.Color
    Public BaseMiddleColor2 As System.Drawing.Color
    Public BaseLightColor As System.Drawing.Color
    Public DarkMode As Boolean

    ''' <summary>
    ''' Upper bounds are inclusive, so these arrays hold 20, 22, 20 and 1000 elements.
    ''' </summary>
    Public RichTextBox1(19) As System.Windows.Forms.RichTextBox
    Public Border1(21) As Label
    Public mLabel1(19) As Label
    Public MarkTbl(999) As Byte

    Public TALNOREL_Path As String
    Public MyPhraseFolderNP As String

    Public currentSheetPath As String
    Public currentPage As Integer

    Public RichTextBoxCls2 As System.Users.RichTextBoxCls2

    Public PageSetupDialog1 As PageSetupDialog
    Public PrintDocument1 As Printing.PrintDocument
    Public PrintDocument2 As Printing.PrintDocument
    Public PrintDocument3 As Printing.PrintDocument

    Public phraseOpenKey As String
    Public AreaCtr As Integer
    Public fontName1 As String
    Public fontSize1 As Integer
    Public EditorType As Integer
    Public EditorTypeWork As Integer

    Public Sub RegistryGetSub()
        TALNOREL_Path = GetSetting("TALNOREL_Diary.NP", "Startup", "PATH", "")
        phraseOpenKey = GetSetting("WelroZo.NP", "Startup", "phraseOpenKey", "")
        ' AreaCtr is not read from the settings here; this only caps whatever value it already
        ' holds at 20.
        If AreaCtr > 20 Then AreaCtr = 20

        fontName1 = GetSetting("WelroZo.NP", "Startup", "fontName1", "MS UI Gothic")
        fontSize1 = CInt(GetSetting("WelroZo.NP", "Startup", "fontSize1", "10"))
        EditorType = CInt(GetSetting("WelroZo.NP", "Startup", "EditorType", "0"))

        ' CInt accepts the "&H" hex form of the string, and FromWin32 reads the number with red in
        ' the low byte, so &H6666CC gives red CC, green 66 and blue 66.
        MarkColor = System.Drawing.ColorTranslator.FromWin32(CInt(GetSetting("WelroZo.NP", "Startup", "MarkColor", "&H6666CC")))
        MainBgColor = System.Drawing.ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888")))
    End Sub

    Public Sub DataGetSub(ByVal RtfPath As String, ByRef RTFArea As System.Windows.Forms.RichTextBox)
        RTFArea.Clear()
        RTFArea.Select(0, 0)
        ' Setting the font on the empty selection makes typing use the configured font when no
        ' file is loaded; LoadFile then replaces it with the file's own formatting.
        RTFArea.SelectionFont = New System.Drawing.Font(fontName1, fontSize1)

        If System.IO.File.Exists(RtfPath) Then
            RTFArea.LoadFile(RtfPath, System.Windows.Forms.RichTextBoxStreamType.RichText)
            Exit Sub

        Else
            Exit Sub
        End If
    End Sub


End Module
End Namespace
