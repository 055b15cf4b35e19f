' Sets paragraph formatting on RichTextBox controls and draws ruled lines over them. Spacing and
' numbering go through a SendMessageAPI instance: its ParaFormat structure is filled, then sent
' with EM_SETPARAFORMAT to the box's handle, and the message acts on the paragraphs under the
' current selection. GetLineHeightFunction uses the same line-spacing call on a hidden box to
' measure one line. GridDrawEngineSub then uses that height to rule lines past the end of the
' text. The spacing values and GridColor come from Module1.
Imports LorraRia
Imports LorraRia.SendMessageAPI
Namespace PelreNix.NX

Module MdRichTextBox

    Public Sub RTBHankakuSetSub(ByRef RTB As RichTextBox)

        RTB.LanguageOption = RichTextBoxLanguageOptions.AutoFont '半角入力をしても反映

    End Sub

    ''' <summary>
    ''' Works only on an empty box, using the shared spaceAfterPx. The caret is moved to 0 with no
    ''' selection so the message formats the single empty paragraph that later typing will inherit.
    ''' </summary>
    Public Sub RTBSpaceAfterSetSub(ByRef RTB As RichTextBox)

        If RTB.TextLength = 0 Then

            Dim SA As New SendMessageAPI '✕SendMessageAPI = New SendMessageAPI
            '↑Dim A As New ClassA,  ここではSendMessageAPIクラスの事!

            SA.ParaFormat.cbSize = Len(SA.ParaFormat)
            SA.ParaFormat.dwMask = PFM_SPACEAFTER
            SA.ParaFormat.dySpaceAfter = spaceAfterPx
            RTB.SelectionStart = 0
            RTB.SelectionLength = 0
            Call SA.SendMessageAPI(RTB.Handle.ToInt32, EM_SETPARAFORMAT, 0)

        End If

    End Sub

    ''' <summary>
    ''' Has no empty check and leaves the selection alone, so it applies to whatever paragraphs the
    ''' caller has selected.
    ''' </summary>
    Public Sub RTBSpaceAfterSetSub(ByRef RTB As RichTextBox, spAfterPx As Integer)

        Dim SA As New SendMessageAPI '✕SendMessageAPI = New SendMessageAPI
        '↑Dim A As New ClassA,  ここではSendMessageAPIクラスの事!

        SA.ParaFormat.cbSize = Len(SA.ParaFormat)
        SA.ParaFormat.dwMask = PFM_SPACEAFTER
        SA.ParaFormat.dySpaceAfter = spAfterPx
        Call SA.SendMessageAPI(RTB.Handle.ToInt32, EM_SETPARAFORMAT, 0)

    End Sub

    ''' <summary>
    ''' Empty-box version for line spacing, mirroring RTBSpaceAfterSetSub, with the shared
    ''' lineSpacing as the value.
    ''' </summary>
    Public Sub RTBLineSpaceSetSub(ByRef RTB As RichTextBox)

        If RTB.TextLength = 0 Then

            Dim SA As New SendMessageAPI

            SA.ParaFormat.cbSize = Len(SA.ParaFormat)
            SA.ParaFormat.dwMask = PFM_LINESPACING
            SA.ParaFormat.bLineSpacingRule = 5
            ' 20 is added on top of the stored value; for example, lineSpacing 10 sends 30.
            SA.ParaFormat.dyLineSpacing = lineSpacing + 20
            RTB.SelectionStart = 0
            RTB.SelectionLength = 0
            Call SA.SendMessageAPI(RTB.Handle.ToInt32, EM_SETPARAFORMAT, 0)

        End If

    End Sub

    ''' <summary>
    ''' Selection-based overload; lineSpace gets the same +20 before it is sent.
    ''' </summary>
    Public Sub RTBLineSpaceSetSub(ByRef RTB As RichTextBox, lineSpace As Integer)

        Dim SA As New SendMessageAPI

        SA.ParaFormat.cbSize = Len(SA.ParaFormat)
        SA.ParaFormat.dwMask = PFM_LINESPACING
        SA.ParaFormat.bLineSpacingRule = 5
        SA.ParaFormat.dyLineSpacing = lineSpace + 20
        Call SA.SendMessageAPI(RTB.Handle.ToInt32, EM_SETPARAFORMAT, 0)

    End Sub

    ''' <summary>
    ''' Draws a horizontal line at each visible text line's top, then continues below the text at
    ''' measured line-height steps until the client height is reached. flg records whether the first
    ''' step past the last line has been handled yet.
    ''' </summary>
    Public Sub GridDrawEngineSub(ByRef RTBox As RichTextBox, fontName As String, fontSize As Single, dashStyle As Integer, margin As Integer)

        Dim LineHeight As Integer
        '１行の高さ

        LineHeight = GetLineHeightFunction(fontName, fontSize)

        Dim g As Graphics = RTBox.CreateGraphics

        Dim p As Pen = New Pen(GridColor, 1)
        p.DashStyle = CType(dashStyle, System.Drawing.Drawing2D.DashStyle)

        Dim flg As Integer = 0, drawPos As Integer = 0
        Dim lineNo As Integer = -1, charIndex As Integer
        Do While drawPos < RTBox.ClientSize.Height
            lineNo = lineNo + 1
            ' This returns -1 once lineNo passes the last line, which sends control to the Else
            ' branch.
            charIndex = RTBox.GetFirstCharIndexFromLine(lineNo)
            If charIndex >= 0 Then
                ' The -2 matches the offset used in GetLineHeightFunction, so the measured and
                ' ruled positions line up.
                drawPos = RTBox.GetPositionFromCharIndex(charIndex).Y - 2
            Else
                Select Case flg
                    Case 0
                        flg = 1
                        If RTBox.Lines.Length > 0 Then
                            ' The work is done on an offscreen copy with the same size and RTF, so
                            ' Select never disturbs the visible box's selection.
                            Using RTBC As New RichTextBox With {.Size = RTBox.Size, .Rtf = RTBox.Rtf}
                                '一行以上ある時だけ
                                Dim ci As Integer = RTBC.GetFirstCharIndexFromLine(RTBC.GetLineFromCharIndex(RTBC.TextLength))
                                If ci < RTBC.TextLength Then
                                    '各行、最後に改行がない時 改行の場合は改行されているからいい
                                    RTBC.Select(ci, RTBC.TextLength - ci) '最後の行
                                    Using RTBA As New RichTextBox With {.Size = RTBC.Size, .Rtf = RTBC.SelectedRtf}
                                        RTBA.AppendText(ControlChars.CrLf) '改行追加
                                        Dim ci2 As Integer = RTBA.GetFirstCharIndexFromLine(1) '最後に追加した改行の１つ上の行(実際の行との差が分かる!)
                                        drawPos = drawPos + (RTBA.GetPositionFromCharIndex(ci2).Y - 2)
                                        ' Exit Select skips the LineHeight step at 151; the Using
                                        ' blocks still dispose both boxes.
                                        Exit Select
                                    End Using
                                End If
                                drawPos = drawPos + LineHeight
                            End Using
                        End If
                    Case 1
                        ' Every later step past the text adds one measured line height.
                        drawPos = drawPos + LineHeight
                End Select
            End If
            ' Positions of 0 or less, such as a first line at the very top, are not drawn.
            If drawPos > 0 Then
                g.DrawLine(p, margin, drawPos, RTBox.ClientSize.Width - margin, drawPos)
            End If
        Loop
        g.Dispose()
        p.Dispose()


    End Sub

    ''' <summary>
    ''' Lays out three short lines in a hidden borderless box with the font and the shared line
    ''' spacing applied to all of them. Returns the second line's top minus 2 as one line's height.
    ''' </summary>
    Public Function GetLineHeightFunction(fontName As String, fontSize As Single) As Integer

        Using LF As New Font(fontName, fontSize), RTBL As New RichTextBox With {.BorderStyle = BorderStyle.None}
            RTBL.Font = LF
            RTBL.Text = "あ" & ControlChars.Lf & "い" & ControlChars.Lf & "う"
            RTBL.SelectAll()
            RTBLineSpaceSetSub(RTBL, Module1.lineSpacing)
            Dim l2 As Integer = RTBL.GetFirstCharIndexFromLine(1)
            Dim p2 As Point = RTBL.GetPositionFromCharIndex(l2)
            Return p2.Y - 2
        End Using

    End Function

End Module
End Namespace
