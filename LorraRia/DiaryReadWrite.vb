Option Strict Off
Option Explicit On
Namespace LorraRia

Public Class DiaryReadWrite

    ''' <summary>
    ''' A cryptSw of 0 writes plain RTF to rtfFile; any other value writes the byte-inverted form to
    ''' datFile, which diaryLoad reads only when rtfFile is absent.
    ''' </summary>
    Public Sub diarySave(ByRef RTB1 As System.Windows.Forms.RichTextBox, ByVal cryptSw As Integer, ByVal rtfFile As String, ByVal datFile As String)
        If cryptSw = 0 Then
            RTB1.SaveFile(rtfFile, System.Windows.Forms.RichTextBoxStreamType.RichText)
        Else
            encryptSub(RTB1, datFile)

        End If
    End Sub
    ''' <summary>
    ''' Saves the box as RTF to a working file in the folder stored in the registry setting, writes
    ''' every byte inverted into fName, then deletes the working file.
    ''' </summary>
    Sub encryptSub(ByRef RTB1 As System.Windows.Forms.RichTextBox, ByRef fName As String)

        ' XOR 011111111 を行うだけ。ファイルは、バイナリモードで扱う
        Dim b() As Byte
        Dim fLen As Integer
        Dim fNo, fNo2, i As Integer
        Dim cryptWorkFile, appPath As String        '暗号化、複合化の作業ファイル

        appPath = GetSetting("TALNOREL_Diary.NP", "Startup", "PATH")
        cryptWorkFile = appPath & "cryptWorkfile.rtf"
        System.IO.File.Delete(cryptWorkFile)    ' すでに存在していれば削除する
        RTB1.SaveFile(cryptWorkFile)

        fLen = FileLen(cryptWorkFile)

        ' ファイルの中身を符号化する
        If fLen > 0 Then
            ReDim b(fLen - 1)

            'ファイル読み込み
            fNo = FreeFile()
            ' FreeFile returns the lowest unused number, so the second number is asked for only
            ' after the first file is open; otherwise both handles would get the same number.
            FileOpen(fNo, cryptWorkFile, OpenMode.Binary)
            fNo2 = FreeFile()
            ' Binary mode does not truncate, so the old target is deleted first; otherwise a
            ' shorter new content would leave the old file's tail in place.
            System.IO.File.Delete(fName)
            FileOpen(fNo2, fName, OpenMode.Binary)
            FileGet(fNo, b)

            For i = 0 To fLen - 1
                ' XOR with &HFF flips all eight bits and undoes itself: &H41 becomes &HBE and then
                ' &H41 again, so cryptSub decodes with the same step.
                b(i) = b(i) Xor &HFF      ' 各バイトに XOR 11111111 を行う
            Next i
            FilePut(fNo2, b)

            FileClose(fNo, fNo2)
        Else
            'ファイルの中身が0文字でも拡張子.datのファイルを作成する
            fNo = FreeFile()
            Dim text1 As String
            ' An empty save still produces a dat file, holding only a line break.
            System.IO.File.Delete(fName)    ' すでに存在していれば削除する
            FileOpen(fNo, fName, OpenMode.Binary)
            text1 = vbCrLf
            FilePut(fNo, text1)
            FileClose(fNo)
        End If
        System.IO.File.Delete(cryptWorkFile)

    End Sub
    ''' <summary>
    ''' Prefers rtfFile, resetting its attributes to Normal and then Archive so that flags such as
    ''' read-only are cleared; if the file is not valid RTF, it is loaded as plain text instead.
    ''' </summary>
    Public Sub diaryLoad(ByRef RTB1 As System.Windows.Forms.RichTextBox, ByVal rtfFile As String, ByVal datFile As String)
        Dim cryptWorkFile, appPath As String        '暗号化、複合化の作業ファイル

        appPath = GetSetting("TALNOREL_Diary.NP", "Startup", "PATH")
        cryptWorkFile = appPath & "cryptWorkfile.rtf"        '-- 暗号化、複合化の作業ファイル

        If System.IO.File.Exists(rtfFile) Then
            System.IO.File.SetAttributes(rtfFile, IO.FileAttributes.Normal)   '-- Vista時
            System.IO.File.SetAttributes(rtfFile, IO.FileAttributes.Archive)   '-- Vista時
            Try
                RTB1.LoadFile(rtfFile)
            Catch ex As Exception
                RTB1.LoadFile(rtfFile, System.Windows.Forms.RichTextBoxStreamType.PlainText)
            End Try
        Else
            ' Without rtfFile, datFile is decoded into the working file, loaded from there, and
            ' the working file is then deleted.
            cryptSub(datFile, cryptWorkFile)
            RTB1.LoadFile(cryptWorkFile)
            Kill(cryptWorkFile)
        End If
    End Sub
    ''' <summary>
    ''' Reverses encryptSub, from fName into cryptWorkFile; a missing fName counts as length 0 and
    ''' yields a working file that holds only a line break.
    ''' </summary>
    Sub cryptSub(ByRef fName As String, ByRef cryptWorkFile As String)
        '        ファイルの複合
        '        XOR 011111111 を行うだけ。ファイルは、バイナリモードで扱う
        Dim b() As Byte
        Dim fLen, fNo, fNo2, i As Integer

        ' Cleared first because binary writes do not truncate an existing file.
        System.IO.File.Delete(cryptWorkFile)
        If System.IO.File.Exists(fName) Then
            System.IO.File.SetAttributes(fName, IO.FileAttributes.Normal)   '-- Vista時
            System.IO.File.SetAttributes(fName, IO.FileAttributes.Archive)   '-- Vista時
            fLen = FileLen(fName)
        Else
            fLen = 0
        End If

        ' ファイルの中身を元に戻す。
        If fLen > 0 Then
            ReDim b(fLen - 1)

            fNo = FreeFile()
            FileOpen(fNo, fName, OpenMode.Binary)
            fNo2 = FreeFile()
            FileOpen(fNo2, cryptWorkFile, OpenMode.Binary)
            FileGet(fNo, b)

            For i = 0 To fLen - 1
                b(i) = b(i) Xor &HFF      ' 各バイトに XOR 11111111 を行う
            Next i
            FilePut(fNo2, b)

            FileClose(fNo, fNo2)
        Else
            fNo2 = FreeFile()
            FileOpen(fNo2, cryptWorkFile, OpenMode.Binary)
            FilePut(fNo2, vbCrLf)
            FileClose(fNo2)
        End If
        Exit Sub
    End Sub
    ''' <summary>
    ''' Splits RTB1 into an optional topics line, a first section and numbered sections, editing
    ''' RTB1 in place by removing the topics line; results go to RTFTopics, RTFBuffer, curTabName
    ''' and TabPageSu.
    ''' </summary>
    Public Sub DiarySplit(ByRef RTB1 As System.Windows.Forms.RichTextBox, ByRef RTFTopics As System.Windows.Forms.RichTextBox,
                          ByRef RTFBuffer() As System.Windows.Forms.RichTextBox, ByRef fontName1 As String, ByRef fontSize1 As Integer,
                          ByRef curTabName() As String, ByRef TabPageSu As Integer)
        '念入りに消去
        Dim Ct1 As Integer
        Dim Ct2 As Integer
        RTFTopics.Clear()
        RTFTopics.Font = New Drawing.Font(fontName1, fontSize1, Drawing.FontStyle.Regular)
        For Ct1 = 0 To UBound(RTFBuffer)
            RTFBuffer(Ct1).Clear()
            RTFBuffer(Ct1).Font = New Drawing.Font(fontName1, fontSize1, Drawing.FontStyle.Regular)
        Next

        ' Tab names are filled only when the caller passes an array, which is reset to one empty
        ' name per buffer.
        If curTabName IsNot Nothing Then
            ReDim curTabName(UBound(RTFBuffer))
            For Ct1 = 0 To UBound(RTFBuffer)
                curTabName(Ct1) = ""
            Next
        End If

        'テキストボックスの先頭がtopics:からはじまっているか
        '                 秋バラは、10月〜12月いっぱい咲いている。特に9月には蕾を花屋さんで買って大きくする
        '　　　　　　　　=====###%%%9030817.2452   ・・・･ｾｸｼｮﾝ2、RTFBufferの2番目につめこみたい                                   30319.2342   ・・・･ｾｸｼｮﾝ3、RTFBufferの3番目につめこみたい
        '　　　　　　　　　　　　　　　　　　テキストボックスの終端が￥０。RTFBufferの2番目につめこんだ後改行を消し、その位置に￥０を追加しておく。
        'topics:があった場合には、topics欄にけつ1行へとはり付け、消去する。なかった場合は何もしないで戻る
        If LCase(Left$(RTB1.Text, 7)) = "topics:" Then
            Dim pos As Integer
            ' InStr is 1-based, so selecting from index 7 for pos-7 characters copies everything
            ' after "topics:" through the first line feed. For example, "topics:abc" plus a line
            ' feed gives pos 11 and copies "abc" with its line feed; the first pos characters, the
            ' whole topics line, are then deleted from RTB1.
            pos = InStr(1, RTB1.Text, vbLf)
            ' With no line feed, the whole text is treated as the topics line.
            If pos = 0 Then pos = Len(RTB1.Text)
            RTB1.SelectionStart = 7
            RTB1.SelectionLength = pos - 7
            RTFTopics.Rtf = RTB1.SelectedRtf
            RTFTopics.SelectionStart = Len(RTFTopics.Text)
            RTFTopics.SelectionLength = 0
            RTFTopics.SelectedText = vbLf
            RTB1.SelectionStart = 0
            RTB1.SelectionLength = pos
            RTB1.SelectedText = ""
        End If

        TabPageSu = 0
        '1番目のセクションを切り出してRTFBuffer(0)にはる
        If Len(RTB1.Text) > 0 Then
            Dim pos1 As Integer
            Dim pos2 As Integer
            ' Each marker is 11 characters long and is followed by a one-digit section number and
            ' one more character before the content.
            pos1 = InStr(1, RTB1.Text, "=====###%%%", vbTextCompare)
            ' Without any marker, the whole text except its last character goes to RTFBuffer(0)
            ' and the method returns.
            If pos1 = 0 Then
                RTB1.SelectionStart = 0
                RTB1.SelectionLength = Len(RTB1.Text) - 1
                RTFBuffer(0).SelectionStart = 0
                RTFBuffer(0).SelectedRtf = RTB1.SelectedRtf
                If RTFBuffer(0).TextLength > 0 Then
                    RTFBuffer(0).SelectionStart = RTFBuffer(0).TextLength - 1
                    RTFBuffer(0).SelectionLength = 1
                    RTFBuffer(0).SelectedText = Chr(&H0)
                End If
                Exit Sub
            End If
            RTB1.SelectionLength = 0
            RTB1.SelectionStart = 0
            ' The first section is everything before the first marker.
            RTB1.SelectionLength = pos1 - 1
            RTFBuffer(0).SelectionStart = 0
            RTFBuffer(0).SelectedRtf = RTB1.SelectedRtf
            If RTFBuffer(0).TextLength > 0 Then
                ' The last character of each filled buffer is replaced with Chr(0).
                RTFBuffer(0).SelectionStart = RTFBuffer(0).TextLength - 1
                RTFBuffer(0).SelectionLength = 1
                RTFBuffer(0).SelectedText = Chr(&H0)
            End If

            Do
                Dim tabNo As Short      'それがタブコントローラーの第何タブ化を現す
                ' For a marker at 1-based pos1, the digit sits at pos1+11 and the content starts
                ' at 0-based index pos1+12; it runs up to the next marker, or to the end of the
                ' text for the last section. Only one digit is read, so numbers range from 0 to 9.
                tabNo = CShort(Mid$(RTB1.Text, pos1 + 11, 1))
                pos2 = InStr(pos1 + 13, RTB1.Text, "=====###%%%", vbTextCompare)
                RTB1.SelectionLength = 0
                RTB1.SelectionStart = pos1 + 12
                RTB1.SelectionLength = IIf(pos2 = 0, Len(RTB1.Text) - pos1 - 12, pos2 - pos1 - 13)
                ' Section 9 carries comma-separated tab names, resized to the buffer count;
                ' section 8 carries the page count; any other number indexes RTFBuffer.
                If tabNo = 9 Then     'tabNo=9はタブ名
                    If curTabName IsNot Nothing Then
                        curTabName = Split(RTB1.SelectedText, ",")
                        ReDim Preserve curTabName(UBound(RTFBuffer))
                    End If
                ElseIf tabNo = 8 Then '8はタブページNO
                    TabPageSu = CInt(RTB1.SelectedText)
                Else
                    RTFBuffer(tabNo).SelectionStart = 0
                    RTFBuffer(tabNo).SelectedRtf = RTB1.SelectedRtf
                    If RTFBuffer(tabNo).TextLength > 0 Then
                        RTFBuffer(tabNo).SelectionStart = RTFBuffer(tabNo).TextLength - 1
                        RTFBuffer(tabNo).SelectionLength = 1
                        RTFBuffer(tabNo).SelectedText = Chr(&H0)
                    End If
                End If
                ' The loop ends after the section that has no following marker.
                pos1 = pos2
            Loop While pos2 > 0
        End If
    End Sub
End Class
End Namespace
