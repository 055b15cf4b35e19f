' Removes line-feed characters from a RichTextBox by selecting each one and replacing the
' selection, so every edit goes through the control. Leading and trailing line feeds are always
' removed. Interior ones are removed only when CrLfFlag is 0, and any other value keeps them.
Namespace SyvaVo.NX
Module Module3

    Public Sub CrLfDeleteSub(ByRef RTBox As RichTextBox, ByVal CrLfFlag As Integer)
        Dim selStart As Integer
        Dim crlfFlg As Boolean

' Deletes one leading line feed per pass and repeats until the first character differs or the box
' is empty.
Lp0:
        crlfFlg = False
        If RTBox.Text.Length > 0 Then
            RTBox.SelectionStart = 0
            RTBox.SelectionLength = 1
            If RTBox.SelectedText = Chr(10) Then
                RTBox.SelectedText = ""
                crlfFlg = True
            End If
        End If
        If crlfFlg = True Then GoTo Lp0

' The same loop at the end of the text, checking the last character after each deletion.
Lp1:
        crlfFlg = False
        If RTBox.Text.Length > 0 Then
            RTBox.SelectionStart = RTBox.Text.Length - 1
            RTBox.SelectionLength = 1
            If RTBox.SelectedText = Chr(10) Then
                RTBox.SelectedText = ""
                crlfFlg = True
            End If
        End If
        If crlfFlg = True Then GoTo Lp1

        If CrLfFlag = 0 Then
            selStart = 0
Lp:
            ' Searching again from the same index works because the character found there was just
            ' deleted.
            selStart = RTBox.Text.IndexOf(vbLf, selStart)
            If selStart >= 0 Then
                RTBox.SelectionStart = selStart
                RTBox.SelectionLength = 1
                RTBox.SelectedText = ""
            End If
            If selStart >= 0 Then GoTo Lp
        End If


    End Sub

End Module
End Namespace
