Namespace JaldaZa.NX
Module Module4
    Public Const IMF_DUALFONT As Integer = &H80
    Public Const WM_USER As Integer = &H400
    Public Const EM_SETLANGOPTIONS As Integer = (WM_USER + 120)
    Public Const EM_GETLANGOPTIONS As Integer = (WM_USER + 121)
    ' Sub to make hankaku spaces and alfa/numbers displayed with monospaced font
    Public Sub RTBHankakuSetSub(ByRef RTB As RichTextBox)
        Dim langOptions As Int32
        langOptions = SendMessage(RTB.Handle, EM_GETLANGOPTIONS, 0, 0)
        ' Only the dual-font bit is cleared; every other language option is written back
        ' unchanged.
        langOptions = langOptions And (Not IMF_DUALFONT)
        Call SendMessage(RTB.Handle, EM_SETLANGOPTIONS, 0, langOptions)
    End Sub
    Public Sub RTBSpaceAfterSetSub(ByRef RTB As RichTextBox)
        Dim SendMessageAPI As New LorraRia.SendMessageAPI
        'RichTextBoxの挿入カーソルの位置の段落が、dualfont属性を持てるようにする
        SendMessageAPI.ParaFormat.cbSize = Len(SendMessageAPI.ParaFormat)
        ' Only the space-after mask bit is set, so only dySpaceAfter is applied.
        SendMessageAPI.ParaFormat.dwMask = LorraRia.SendMessageAPI.PFM_SPACEAFTER
        'RichTextBoxの挿入カーソルの位置の段落のdualfont属性をONにする
        SendMessageAPI.ParaFormat.dySpaceAfter = 0
        ' EM_SETSEL with 0, -1 selects all text so EM_SETPARAFORMAT formats every paragraph; the final -1, -1
        ' removes the selection.
        SendMessageAPI.SendMessageAPI(RTB.Handle.ToInt32, LorraRia.SendMessageAPI.EM_SETSEL, 0, -1)
        SendMessageAPI.SendMessageAPI(RTB.Handle.ToInt32, LorraRia.SendMessageAPI.EM_SETPARAFORMAT, 0)
        ''他の段落にも設定する場合は適宜設定する
        SendMessageAPI.SendMessageAPI(RTB.Handle.ToInt32, LorraRia.SendMessageAPI.EM_SETSEL, -1, -1)
    End Sub
    Public Sub RTBLineSpaceSetSub(ByRef RTB As RichTextBox, ByVal LineSpacing As Integer)
        Dim SendMessageAPI As New LorraRia.SendMessageAPI
        'byテキストボックスの段落が行間設定を受け付けるようにする
        SendMessageAPI.ParaFormat.cbSize = Len(SendMessageAPI.ParaFormat)
        ' Only the line-spacing mask bit is set, so only the spacing fields are applied.
        SendMessageAPI.ParaFormat.dwMask = LorraRia.SendMessageAPI.PFM_LINESPACING
        'byテキストボックス
        SendMessageAPI.ParaFormat.bLineSpacingRule = 5
        SendMessageAPI.ParaFormat.dyLineSpacing = LineSpacing
        SendMessageAPI.SendMessageAPI(RTB.Handle.ToInt32, LorraRia.SendMessageAPI.EM_SETSEL, 0, -1)
        'byテキストボックス
        SendMessageAPI.SendMessageAPI(RTB.Handle.ToInt32, LorraRia.SendMessageAPI.EM_SETPARAFORMAT, 0)
        'byテキストボックス
        SendMessageAPI.SendMessageAPI(RTB.Handle.ToInt32, LorraRia.SendMessageAPI.EM_SETSEL, -1, -1)
    End Sub
End Module
End Namespace
