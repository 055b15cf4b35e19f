Namespace JaldaZa.NX
Module Module3
    '*******************************************************************************
    '   Subroutine to support Export function
    '   Delete all initial CrLf in the first and remove all CrLf if specified
    '*******************************************************************************
    Public Sub CrLfDeleteSub(ByRef RTBox As RichTextBox, ByVal CrLfFlag As Integer)
        Dim loopFlag As Boolean
        'delete cr lf at the top of RTBox.text
        Do
            loopFlag = False
            If RTBox.Text.Length > 0 Then
                RTBox.SelectionStart = 0
                RTBox.SelectionLength = 1
                If RTBox.SelectedText = vbLf Then
                    RTBox.SelectedText = ""
                    loopFlag = True
                End If
            End If
        Loop While loopFlag
        'delete cr lf at the end of RTBox.Text
        Do
            loopFlag = False
            If RTBox.Text.Length > 0 Then
                RTBox.SelectionStart = RTBox.Text.Length - 1
                RTBox.SelectionLength = 1
                If RTBox.SelectedText = vbLf Then
                    RTBox.SelectedText = ""
                    loopFlag = True
                End If
            End If
        Loop While loopFlag
        '   if CrLfFlag = 0 then delete all CrLf
        If CrLfFlag = 0 Then
            Dim i, j As Integer
            i = 0
            Do
                j = RTBox.Text.IndexOf(vbLf, i)
                If j >= 0 Then
                    RTBox.SelectionStart = j
                    RTBox.SelectionLength = 1
                    RTBox.SelectedText = ""
                End If
                ' After a deletion the next character moves into position j, so the search
                ' restarts there; IndexOf returning -1 ends the loop.
                i = j
            Loop While j >= 0
        End If
    End Sub
End Module
End Namespace
