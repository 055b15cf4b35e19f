Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Namespace TalveVia.NX

''' <summary>
''' Each byte of the Shift_JIS text is XORed with 0xFF, and applying that XOR again restores it, so
''' encryptSub and cryptSub only round-trip when both keep the same encoding and mask.
''' </summary>
Module Md暗号化複合化

    ''' <summary>
    ''' An empty string deletes the file instead of writing zero bytes, so a later cryptSub takes
    ''' its missing-file branch and returns "".
    ''' </summary>
    Public Sub encryptSub(ByVal outString As String, ByVal fName As String)
        Dim bData() As Byte

        Try
            If outString <> "" Then
                bData = Encoding.GetEncoding("Shift_JIS").GetBytes(outString)

                For I As Integer = 0 To bData.Length - 1
                    ' For example, 0x41 becomes 0xBE, and 0xBE becomes 0x41 again on reading.
                    bData(I) = bData(I) Xor &HFF
                Next

                Dim fw As New System.IO.FileStream(fName, System.IO.FileMode.Create, System.IO.FileAccess.Write)

                fw.Write(bData, 0, bData.Length)
                fw.Dispose()
            Else
                If File.Exists(fName) Then
                    System.IO.File.Delete(fName)
                End If
            End If
        Catch ex As Exception
            MsgBox("財布ファイルの書き込み中に異常が発生しました。" & fName & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然マネー")
        End Try
    End Sub

    ''' <summary>
    ''' DataString is set to "" when the file is missing, but keeps its previous value when reading
    ''' fails.
    ''' </summary>
    Public Sub cryptSub(ByVal fName As String, ByRef DataString As String)
        Dim bData() As Byte
        Dim EncodeObj As System.Text.Encoding

        If File.Exists(fName) Then
            Try
                File.SetAttributes(fName, FileAttributes.Normal)
                ' SetAttributes replaces the whole set, so the file ends with Archive alone and
                ' any ReadOnly flag is cleared.
                File.SetAttributes(fName, FileAttributes.Archive)

                Dim fs As New FileStream(fName, FileMode.Open, FileAccess.Read)
                ' Upper bound Length-1 gives exactly Length bytes; an empty file gives an empty
                ' array and "".
                ReDim bData(CType(fs.Length - 1, Integer))
                fs.Read(bData, 0, bData.Length)
                fs.Close()

                For I As Integer = 0 To bData.Length - 1
                    bData(I) = bData(I) Xor &HFF
                Next

                EncodeObj = System.Text.Encoding.GetEncoding("Shift_JIS")
                DataString = EncodeObj.GetString(bData)
            Catch ex As Exception
                MsgBox("財布ファイルの読み込み中に異常が発生しました。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Critical, "徒然マネー")
            End Try
        Else
            DataString = ""
        End If
    End Sub

End Module
End Namespace
