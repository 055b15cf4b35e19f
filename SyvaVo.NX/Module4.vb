' Sends Win32 messages to a RichTextBox's window handle to change its language options and
' paragraph formatting. RTBHankakuSetSub reads the current option flags, clears one bit and writes
' the result back, leaving the other flags unchanged. Each paragraph routine fills a format
' structure held by the LorraRia helper, then sends the same three messages in a fixed order, with
' the format message in the middle.
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Namespace SyvaVo.NX

Module Module4

    '=== SendMessageAPI一般 ===
    ''' <summary>
    ''' A VB constant may refer to WM_USER even though it is declared further down.
    ''' </summary>
    Public Const EM_SETLANGOPTIONS As Integer = (WM_USER + 120) 'EM_SETLANGOPTIONS
    Public Const EM_GETLANGOPTIONS As Integer = (WM_USER + 121) 'EM_GETLANGOPTIONS
    Public Const WM_USER As Integer = &H400
    Public Const IMF_DUALFONT As Integer = &H80

    'RichTextBoxの半角記号を全角にする
    Public Sub RTBHankakuSetSub(ByRef RTB As RichTextBox)
        Dim langOps As Integer

        langOps = SendMessage(RTB.Handle.ToInt32, EM_GETLANGOPTIONS, 0, 0)

        ' And Not clears only this bit. For example, flags &H81 become &H01.
        langOps = langOps And Not IMF_DUALFONT
        SendMessage(RTB.Handle.ToInt32, EM_SETLANGOPTIONS, 0, langOps)
    End Sub

    Public Sub RTBSpaceAfterSetSub(ByRef RTB As RichTextBox)
        '段落の段後を0にする
        Dim SendMessageAPI2 As New LorraRia.SendMessageAPI

        ' The size field is filled from the structure itself so the receiver can check which
        ' layout it was given.
        SendMessageAPI2.ParaFormat.cbSize = VB.Len(SendMessageAPI2.ParaFormat)
        SendMessageAPI2.ParaFormat.dwMask = Module4.IMF_DUALFONT
        SendMessageAPI2.ParaFormat.dySpaceAfter = 0

        SendMessageAPI2.SendMessageAPI(RTB.Handle.ToInt32, &HB1, 0, -1)
        SendMessageAPI2.SendMessageAPI(RTB.Handle.ToInt32, &H447, 0)
        SendMessageAPI2.SendMessageAPI(RTB.Handle.ToInt32, &HB1, -1, -1)
    End Sub

    Public Sub RTBLineSpaceSetSub(ByRef RTB As RichTextBox, ByVal LineSpacing As Integer)
        Dim SendMessageAPI2 As New LorraRia.SendMessageAPI

        SendMessageAPI2.ParaFormat.cbSize = VB.Len(SendMessageAPI2.ParaFormat)
        SendMessageAPI2.ParaFormat.dwMask = &H100
        ' The mask and rule values tell the receiver which fields to read. LineSpacing is copied
        ' unchanged, so its units are whatever the rule implies.
        SendMessageAPI2.ParaFormat.bLineSpacingRule = 5
        SendMessageAPI2.ParaFormat.dyLineSpacing = LineSpacing

        SendMessageAPI2.SendMessageAPI(RTB.Handle.ToInt32, &HB1, 0, -1)
        SendMessageAPI2.SendMessageAPI(RTB.Handle.ToInt32, &H447, 0)
        SendMessageAPI2.SendMessageAPI(RTB.Handle.ToInt32, &HB1, -1, -1)

    End Sub


End Module
End Namespace
