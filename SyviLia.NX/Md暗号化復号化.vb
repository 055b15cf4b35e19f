Imports System.IO
Imports System.Text
Namespace SyviLia.NX

Module Md暗号化復号化

    ''' <summary>
    ''' The rich text is saved as RTF, every byte is inverted with XOR 255 and the result replaces
    ''' currentMemoPath; it runs only when updateMemoSw is set and a path is known.
    ''' </summary>
    Public Sub encryptSub(ByRef RTB1 As RichTextBox)
        If updateMemoSw And currentMemoPath <> "" Then
            Dim memoData() As Byte
            Try
                Cursor.Current = Cursors.WaitCursor
                ' File.Delete does not fail when the file is absent, so a leftover work file is
                ' cleared without a check.
                File.Delete(cryptWorkfile)
                Dim n_DM As New LorraRia.DarkMode
                n_DM.DarkMode_RichTextBox_Sub_2(DarkMode, RTB1)
                RTB1.SaveFile(cryptWorkfile)
                ' The file keeps black text; the open memo goes back to the dark mode's white.
                n_DM.DarkMode_RichTextBox_Sub_1(DarkMode, RTB1)
                Dim memoDataLen As Integer = CInt(FileLen(cryptWorkfile))
                ReDim memoData(memoDataLen - 1)
                Dim fn As Integer = FreeFile()
                FileOpen(fn, cryptWorkfile, OpenMode.Binary)
                FileGet(fn, memoData)
                FileClose(fn)
                ' XOR 255 undoes itself, so CryptFunction reads the memo back with the same step.
                For i As Integer = 0 To memoDataLen - 1
                    memoData(i) = CByte(memoData(i) Xor 255)
                Next
                ' A Binary open does not cut the file, so a shorter memo would keep the old tail.
                File.Delete(currentMemoPath)
                fn = FreeFile()
                FileOpen(fn, currentMemoPath, OpenMode.Binary, OpenAccess.Write)
                FilePut(fn, memoData)
                FileClose(fn)
                ' The work file holds the plain RTF, so it is removed once the inverted copy is
                ' written.
                File.Delete(cryptWorkfile)
                Cursor.Current = Cursors.Default
            Catch ex As Exception
                MsgBox("メモファイルの書き込み中に異常が発生しました。" & currentMemoPath & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然メモ")
                ' Returning here skips clearing updateMemoSw, so the memo still counts as changed
                ' and a later call writes it again.
                Return
            End Try
        End If
        updateMemoSw = False
    End Sub


    ''' <summary>
    ''' The function returns "" when the file is missing, is empty, or cannot be read.
    ''' </summary>
    Public Function CryptFunction(ByRef fName As String) As String
        Dim sRec As String = ""
        If File.Exists(fName) Then
            Try
                Cursor.Current = Cursors.WaitCursor
                ' Setting Normal and then Archive clears flags such as read-only or hidden before
                ' the file is opened.
                File.SetAttributes(fName, FileAttributes.Normal)
                File.SetAttributes(fName, FileAttributes.Archive)
                Dim fs As New FileStream(fName, FileMode.Open, FileAccess.Read)
                If fs.Length > 0 Then
                    Dim data(CInt(fs.Length - 1)) As Byte
                    fs.Read(data, 0, data.Length)
                    fs.Close()
                    For i As Integer = 0 To data.Length - 1
                        ' Example: an RTF "{" (0x7B) is stored as 0x84, and 0x84 Xor 255 gives
                        ' 0x7B again.
                        data(i) = CByte(data(i) Xor 255)
                    Next
                    ' The text is decoded as Shift_JIS.
                    sRec = Encoding.GetEncoding("Shift_JIS").GetString(data)
                Else
                    fs.Close()
                End If
                Cursor.Current = Cursors.Default
            Catch ex As Exception
                MsgBox("メモファイルの読み込み中に異常が発生しました。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然メモ")
            End Try
        End If
        Return sRec
    End Function

End Module
End Namespace
