' Loads the stored diary entry for a date and turns it into page text, either as one formatted
' page for a rich text box or as plain text for every page at once. Both public routines first
' gate on DiaryDataCheck, then fill the shared RTFWorkArea with diaryLoad, and then split it with
' DiarySplit into RtfTopics and RtfBuffer. For display, RtfEditSub builds the chosen page into the
' rtfCurrent and RtfOriginal slots picked by idx2.
Option Explicit On

Imports LorraRia
Namespace JaldaZa.NX

Module Module2
    ''' <summary>
    ''' Reused by every load, so each call overwrites the content left by the previous one.
    ''' </summary>
    Dim RTFWorkArea As New RichTextBox      'work area for loading an rtf file
    '***********************************************************************************
    '   Read file and put the content in the designated RTB
    '   idx = which rich text box in the array. 0=all
    '***********************************************************************************
    Public Sub DiaryReadAndDispSub(ByVal DateW As String, ByRef RTBox As RichTextBox, ByVal idx1 As Integer, ByVal CrLf As Integer, ByVal idx2 As Integer)
        RTBox.Clear()
        ' Cleared before the data check, so a date with no data leaves all three boxes empty.
        rtfCurrent(idx2).Clear()
        RtfOriginal(idx2).Clear()
        If DiaryDataCheck(DateW) = False Then
            Exit Sub
        End If
        Try
            Call New DiaryReadWrite().diaryLoad(RTFWorkArea, rtfFile, datFile)
            Call New DiaryReadWrite().DiarySplit(RTFWorkArea, RtfTopics, RtfBuffer, fontName1, fontSize1, curTabName, TabSu)
            ' Built before CrLfDeleteSub trims RtfBuffer, so RtfOriginal keeps the untrimmed page.
            Call RtfEditSub(RtfOriginal(idx2), idx1) '表示変更機能(文字の大、中、小)を実装したため
            ' A CrLf of 0 passes flag 1, which trims only leading and trailing line feeds; any
            ' other value passes 0, which removes every line feed.
            Call CrLfDeleteSub(RtfBuffer(idx1), CInt(IIf(CrLf = 0, 1, 0)))
            Call RtfEditSub(rtfCurrent(idx2), idx1)
            Call RTBSpaceAfterSetSub(rtfCurrent(idx2))
            Call RTBLineSpaceSetSub(rtfCurrent(idx2), 20)
            rtfCurrent(idx2).SelectAll()
            rtfCurrent(idx2).SelectionFont = New Font("Meiryo UI", 11)
        Catch ex As Exception
            rtfCurrent(idx2).Text = "．．．読み込みが失敗しました"
        End Try

        ' Placed outside the Try, so the failure message is styled as well.
        Call New LorraRia.DarkMode().DarkMode_RichTextBox_Sub_1(DarkMode, rtfCurrent(idx2))

        RTBox.Rtf = rtfCurrent(idx2).Rtf '表示変更機能(文字の大、中、小)を実装したため
        RTBox.SelectAll()
        RTBox.SelectionIndent = 0
        RTBox.SelectionRightIndent = 0
        RTBox.SelectionLength = 0
        RTBox.SelectionStart = 0
    End Sub

    Private Sub RtfEditSub(ByRef RTBox As RichTextBox, ByVal index As Integer)
        ' Index 0 puts a "Topics:" heading and the topics before page 0; any other index is mapped
        ' through the one-based pageOrder, e.g. pageOrder(2) = 3 reads RtfBuffer(2).
        Select Case index
            Case 0
                If RtfTopics.Text = "" Then
                    RTBox.Rtf = RtfBuffer(0).Rtf
                Else
                    RTBox.Text = "Topics:"
                    RTBox.SelectionStart = Len(RTBox.Text)
                    RTBox.SelectionLength = 0
                    RTBox.SelectedRtf = RtfTopics.Rtf
                    RTBox.SelectionStart = Len(RTBox.Text) - 1
                    RTBox.SelectionLength = 0
                    RTBox.SelectedRtf = RtfBuffer(0).Rtf
                End If
            Case Else
                RTBox.Rtf = RtfBuffer(CInt(pageOrder(index)) - 1).Rtf
        End Select

    End Sub
    Public Function DiaryReadAndDispForBatchFunc(ByVal DateW As String, ByVal CrLf As Integer) As String()
        ' Holds eight slots, indexes 0 to 7, and they stay Nothing when there is no data for the
        ' date.
        Dim str(7) As String
        System.Array.Clear(str, 0, str.Length)
        If DiaryDataCheck(DateW) = False Then
            Return str
        End If
        Try
            Call New DiaryReadWrite().diaryLoad(RTFWorkArea, rtfFile, datFile)
            Call New DiaryReadWrite().DiarySplit(RTFWorkArea, RtfTopics, RtfBuffer, fontName1, fontSize1, curTabName, TabSu)
            Call CrLfDeleteSub(RtfTopics, 1)
            For i As Integer = 0 To str.GetUpperBound(0)
                Call CrLfDeleteSub(RtfBuffer(i), CInt(IIf(CrLf = 0, 1, 0)))
            Next i
            If RtfTopics.Text = "" Then
                str(0) = RtfBuffer(0).Text
            Else
                str(0) = "Topics:" & RtfTopics.Text & vbCrLf & RtfBuffer(0).Text
            End If
            For i As Integer = 1 To str.GetUpperBound(0)
                str(i) = RtfBuffer(CInt(pageOrder(i)) - 1).Text
            Next i
        Catch ex As Exception
            ' Only slot 0 is overwritten; later slots keep whatever was filled before the
            ' exception.
            str(0) = "．．．読み込みが失敗しました"
        End Try
        Return str
    End Function

End Module
End Namespace
