' Wraps clipboard text access: one function reports whether text is present, the other reads it as
' Unicode, and both show an error box and return False or an empty string if the clipboard call
' throws.
Namespace GarroNor.NX
Module MdClipboard
    Public Function ClipboardPresentCheck() As Boolean
        Try
            Return Clipboard.ContainsData(DataFormats.Text) ' Mono gives no data object for an empty clipboard
        Catch ex As Exception
            ClipboardPresentCheck = False
            MsgBox("クリップボードの内容チェックが異常終了しました", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxSetForeground, "徒然MyPlan.NX")
        End Try
    End Function

    Public Function ClipboardGetText() As String
        Try
            Dim iData As IDataObject = Clipboard.GetDataObject()
            ' When the clipboard holds no text, the result is an empty string, which
            ' csPasteEngineSub treats as nothing to paste.
            If iData.GetDataPresent(DataFormats.Text) Then
                Return CStr(iData.GetData(DataFormats.UnicodeText)) ' Mono's ANSI Text turns Japanese into ?
            Else
                Return ""
            End If
        Catch ex As Exception
            ClipboardGetText = ""
            MsgBox("クリップボードからのテキスト取り出しが異常終了しました", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxSetForeground, "徒然MyPlan.NX")
        End Try
    End Function

End Module
End Namespace
