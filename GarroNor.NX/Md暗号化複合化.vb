' Turns schedule text into file bytes and back: text is encoded with code page 932 and each byte
' is XORed with 0xFF, and since XOR with the same mask undoes itself, reading applies the same
' step. Reading returns nothing; it leaves the decoded lines in the shared dataArray for the
' caller to parse.
Imports System.IO
Imports System.Text
Namespace GarroNor.NX

Module Md暗号化複合化

    ''' <summary>
    ''' Holds the lines of the last file read, or Nothing when that read found no data; every read
    ''' resets it.
    ''' </summary>
    Public dataArray() As String

    'ファイルの暗号化と書き込み
    Public Sub enCryptSub(ByVal outstring As String, ByVal fName As String)
        Try
            Dim serialArray() As Byte = Encoding.GetEncoding(932).GetBytes(outstring)
            For i As Integer = 0 To serialArray.Length - 1
                serialArray(i) = serialArray(i) Xor &HFF
            Next
            ' FileMode.Create truncates any existing file, so the whole day is replaced.
            Using fs As New System.IO.FileStream(fName, FileMode.Create, FileAccess.Write)
            fs.Write(serialArray, 0, serialArray.Length)
            fs.Close()
            End Using
        Catch ex As Exception
            MsgBox("ファイルの書き込み中に異常が発生しました。" & fName & vbCrLf & vbCrLf & ex.ToString(), MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxSetForeground)
        End Try
    End Sub

    Public Sub doCryptSub2(ByRef fName As String)

        'テキストボックスに行を設定
        Dim deserialArray() As String = Nothing
        ' Cleared first so a missing or empty file leaves Nothing rather than the previous file's
        ' lines.
        dataArray = Nothing

        If IO.Directory.Exists(MySchedulePath) = True Then
            'ファイルが無かったらスルー
            If IO.File.Exists(fName) = False Then
            Else
                Try
                    Using fs As New FileStream(fName, FileMode.Open, FileAccess.Read)
                    If fs.Length > 0 Then
                        Dim anserialArray(fs.Length - 1) As Byte
                        fs.Read(anserialArray, 0, anserialArray.Length)
                        fs.Close()
                        For i As Integer = 0 To anserialArray.Length - 1
                            anserialArray(i) = anserialArray(i) Xor &HFF
                        Next
                        ' CRs are dropped and the text is split on LF, so CRLF and bare LF both
                        ' end a line; a trailing line break yields empty last elements.
                        deserialArray = Encoding.GetEncoding(932).GetString(anserialArray).Replace(vbCr, "").Split(vbLf)
                        dataArray = deserialArray
                    End If
                    End Using
                Catch ex As Exception
                    MsgBox("ファイルの読み込み中に異常が発生しました。" & vbCrLf & vbCrLf & ex.ToString(), MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxSetForeground)
                End Try
            End If

        Else
            ' Retrying calls this routine again with the same path; declining returns with
            ' dataArray still Nothing.
            Select Case MsgBox("ルートフォルダ「" & MySchedulePath & "」が見つからないためデータを読み込みできませんでした。" & vbCrLf & vbCrLf & _
                                "読み込みを再試行する場合は「はい」、" & vbCrLf & _
                                "徒然MyPlan.NXを閉じる場合は「いいえ」をクリックして下さい。", _
                                MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxSetForeground)
                Case MsgBoxResult.Yes
                    doCryptSub2(fName)
                Case Else
                    Exit Sub
            End Select

        End If

        Exit Sub
    End Sub

End Module
End Namespace
