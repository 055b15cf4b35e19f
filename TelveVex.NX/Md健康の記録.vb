' Keeps one encrypted health record per day in HealthFolder, named by the date as yyyyMMdd.dat.
' healthDataWriteSub merges its non-empty arguments into module-level buffers, which keep their
' values between calls until healthWriteBufferClearSub empties them. It then rewrites the whole
' file as three marker-headed text sections, encoded as Shift_JIS and DES-encrypted.
' healthDataReadSub reverses this, filling RDData, RDDrug1–5 and RDCondition. Both directions get
' the key and IV from healthCryptKey through ResizeBytesArray, so the two sides must derive them
' the same way.
Option Strict Off
Option Explicit On

Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Namespace TelveVex.NX

Friend Module Md健康の記録
    ''' <summary>
    ''' Holds the 17 comma-separated fields (indexes 0–16) of the "%%%===01" section in the order
    ''' healthDataWriteSub writes them: date, Jikoku1, MaxBlood1, MinBlood1, Pulse, Weight, TaiSibo,
    ''' Taion, Hanyo1–3, Jikoku2, MaxBlood2, MinBlood2, Jikoku3, MaxBlood3, MinBlood3.
    ''' </summary>
    Public RDData() As String
    Public RDDrug1 As String
    Public RDDrug2 As String
    Public RDDrug3 As String
    Public RDDrug4 As String
    Public RDDrug5 As String
    Public RDCondition As String

    ''' <summary>
    ''' Write buffers. A field keeps its last non-empty value across healthDataWriteSub calls, so
    ''' each write contains every value buffered so far.
    ''' </summary>
    Private xJikoku1 As String = ""
    Private xJikoku2 As String = ""
    Private xJikoku3 As String = ""
    Private xMaxBlood1 As String = ""
    Private xMaxBlood2 As String = ""
    Private xMaxBlood3 As String = ""
    Private xMinBlood1 As String = ""
    Private xMinBlood2 As String = ""
    Private xMinBlood3 As String = ""
    Private xPulse As String = ""
    Private xWeight As String = ""
    Private xTaiSibo As String = ""
    Private xTaion As String = ""
    Private xHanyo1 As String = ""
    Private xHanyo2 As String = ""
    Private xHanyo3 As String = ""
    Private xDrug1 As String = ""
    Private xDrug2 As String = ""
    Private xDrug3 As String = ""
    Private xDrug4 As String = ""
    Private xDrug5 As String = ""
    Private xCondition As String = ""

    Public Sub healthDataReadSub(datew As Date)
        Dim Sr As StreamReader
        Dim Fs As FileStream
        Dim Ds As CryptoStream
        Dim Des As DESCryptoServiceProvider
        Dim bKey As Byte()
        Dim Icd As ICryptoTransform
        Dim WorkRDData() As String

        ' Resets the outputs first, so a day with no file leaves RDData as 17 Nothing slots and
        ' the drug and condition strings empty.
        ReDim RDData(16)
        RDDrug1 = "" : RDDrug2 = "" : RDDrug3 = "" : RDDrug4 = "" : RDDrug5 = "" : RDCondition = ""

        Dim fName As String = HealthFolder & "\" & datew.ToString("yyyyMMdd") & ".dat"
        If System.IO.File.Exists(fName) = True Then
            Des = New DESCryptoServiceProvider
            bKey = System.Text.Encoding.UTF8.GetBytes(healthCryptKey)
            ' The key bytes are folded or zero-padded to the DES key and IV lengths. The IV uses
            ' the same bytes, which mirrors the writer.
            Des.Key = ResizeBytesArray(bKey, Des.Key.Length)
            Des.IV = ResizeBytesArray(bKey, Des.IV.Length)
            Fs = New System.IO.FileStream(fName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            Try
            Icd = Des.CreateDecryptor()
            Ds = New System.Security.Cryptography.CryptoStream(Fs, Icd, System.Security.Cryptography.CryptoStreamMode.Read)
            ' The text is decoded as Shift_JIS, the encoding the writer used.
            Sr = New System.IO.StreamReader(Ds, System.Text.Encoding.GetEncoding("sjis"))

            ' Each pass reads one line and tests it against the markers once. On a match, the
            ' following line is consumed as that section's data. Any other line is skipped.
            Do While Sr.Peek <> -1
                Select Case Sr.ReadLine
                    Case "%%%===01"
                        RDData = Split(Sr.ReadLine, ",")
                        ' Forces exactly 17 entries. A short line leaves the trailing indexes as
                        ' Nothing, and extra fields are dropped, so indexes 0–16 are always valid.
                        ReDim Preserve RDData(16)

                    Case "%%%===03"
                        ' Up to five tab-separated drug names. Preserve(4) guarantees five slots,
                        ' so a line with only two names gives RDDrug3–5 as Nothing.
                        WorkRDData = Split(Trim(Sr.ReadLine), vbTab)
                        ReDim Preserve WorkRDData(4)
                        RDDrug1 = WorkRDData(0)
                        RDDrug2 = WorkRDData(1)
                        RDDrug3 = WorkRDData(2)
                        RDDrug4 = WorkRDData(3)
                        RDDrug5 = WorkRDData(4)

                    Case "%%%===05"
                        ' Turns tabs back into line breaks, reversing the writer's conversion of
                        ' line breaks to tabs.
                        RDCondition = Trim(Sr.ReadLine).Replace(vbTab, vbCrLf)
                End Select
            Loop
            Finally
                ' The nested Finally closes Fs even if closing the reader or crypto stream throws.
                ' The Nothing checks cover a failure before Sr or Ds was created.
                Try
                    If Sr IsNot Nothing Then Sr.Close()
                    If Ds IsNot Nothing Then Ds.Close()
                Finally
                    Fs.Close()
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Call this before entering a different day. Otherwise healthDataWriteSub carries the previous
    ''' day's buffered values into the new file.
    ''' </summary>
    Public Sub healthWriteBufferClearSub()
        xJikoku1 = "" : xJikoku2 = "" : xJikoku3 = ""
        xMaxBlood1 = "" : xMaxBlood2 = "" : xMaxBlood3 = ""
        xMinBlood1 = "" : xMinBlood2 = "" : xMinBlood3 = ""
        xPulse = "" : xWeight = "" : xTaiSibo = "" : xTaion = ""
        xHanyo1 = "" : xHanyo2 = "" : xHanyo3 = ""
        xDrug1 = "" : xDrug2 = "" : xDrug3 = "" : xDrug4 = "" : xDrug5 = ""
        xCondition = ""
    End Sub

    ''' <summary>
    ''' Passing "" for an argument keeps the buffered value rather than blanking it. Each call
    ''' deletes and fully rewrites the file for aDATE.
    ''' </summary>
    Public Sub healthDataWriteSub(aDATE As Date, aJIKOKU1 As String, aJIKOKU2 As String, aJIKOKU3 As String, aMAXBLOOD1 As String, aMAXBLOOD2 As String, aMAXBLOOD3 As String,
                                  aMINBLOOD1 As String, aMINBLOOD2 As String, aMINBLOOD3 As String, aPULSE As String, aWEIGHT As String, aTAISIBO As String, aTAION As String,
                                  aHANYO1 As String, aHANYO2 As String, aHANYO3 As String, aDRUG1 As String, aDRUG2 As String,
                                  aDRUG3 As String, aDRUG4 As String, aDRUG5 As String, aCONDITION As String)
        Dim fName As String
        Dim Write_File As System.IO.FileStream
        Dim Encrypt_Stream As System.Security.Cryptography.CryptoStream
        Dim Des As System.Security.Cryptography.DESCryptoServiceProvider
        Dim Key() As Byte
        Dim Encrypt As ICryptoTransform
        Dim bAryCalReplace As Byte()
        Dim wkstring As String

        If aJIKOKU1 <> "" Then xJikoku1 = aJIKOKU1
        If aJIKOKU2 <> "" Then xJikoku2 = aJIKOKU2
        If aJIKOKU3 <> "" Then xJikoku3 = aJIKOKU3
        ' Numbers are padded or cut as text by doFormat, for example "95" becomes "095".
        If aMAXBLOOD1 <> "" Then xMaxBlood1 = doFormat(aMAXBLOOD1, "000")
        If aMAXBLOOD2 <> "" Then xMaxBlood2 = doFormat(aMAXBLOOD2, "000")
        If aMAXBLOOD3 <> "" Then xMaxBlood3 = doFormat(aMAXBLOOD3, "000")
        If aMINBLOOD1 <> "" Then xMinBlood1 = doFormat(aMINBLOOD1, "000")
        If aMINBLOOD2 <> "" Then xMinBlood2 = doFormat(aMINBLOOD2, "000")
        If aMINBLOOD3 <> "" Then xMinBlood3 = doFormat(aMINBLOOD3, "000")
        If aPULSE <> "" Then xPulse = doFormat(aPULSE, "000")
        ' With "000.0", "62.35" becomes "062.3": the decimals are cut, not rounded.
        If aWEIGHT <> "" Then xWeight = doFormat(aWEIGHT, "000.0")
        If aTAISIBO <> "" Then xTaiSibo = doFormat(aTAISIBO, "00.0")
        If aTAION <> "" Then xTaion = doFormat(aTAION, "00.0")
        If aHANYO1 <> "" Then xHanyo1 = doFormat(aHANYO1, "00000.0")
        If aHANYO2 <> "" Then xHanyo2 = doFormat(aHANYO2, "00000.0")
        If aHANYO3 <> "" Then xHanyo3 = doFormat(aHANYO3, "00000.0")
        ' Line breaks and tabs are stripped so each drug name stays inside one tab-separated field
        ' on a single line.
        If aDRUG1 <> "" Then xDrug1 = aDRUG1.Replace(",", ".").Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "")
        If aDRUG2 <> "" Then xDrug2 = aDRUG2.Replace(",", ".").Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "")
        If aDRUG3 <> "" Then xDrug3 = aDRUG3.Replace(",", ".").Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "")
        If aDRUG4 <> "" Then xDrug4 = aDRUG4.Replace(",", ".").Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "")
        If aDRUG5 <> "" Then xDrug5 = aDRUG5.Replace(",", ".").Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, "")
        ' CRLF is replaced before lone CR and LF, so each line break becomes exactly one tab and
        ' the condition fits on one line.
        If aCONDITION <> "" Then xCondition = aCONDITION.Replace(",", ".").Replace(vbCrLf, vbTab).Replace(vbCr, vbTab).Replace(vbLf, vbTab)

        If Not System.IO.Directory.Exists(HealthFolder) Then
            System.IO.Directory.CreateDirectory(HealthFolder)
        End If

        fName = HealthFolder & "\" & aDATE.ToString("yyyyMMdd") & ".dat"

        ' Resetting the attributes lets Delete succeed on a read-only file.
        If System.IO.File.Exists(fName) = True Then
            System.IO.File.SetAttributes(fName, FileAttributes.Normal)
            System.IO.File.SetAttributes(fName, FileAttributes.Archive)
        End If
        ' Always deletes first. When every buffer is empty, the day's file is simply removed and
        ' nothing new is written.
        System.IO.File.Delete(fName)

        If xJikoku1 <> "" Or xJikoku2 <> "" Or xJikoku3 <> "" Or
            xMaxBlood1 <> "" Or xMaxBlood2 <> "" Or xMaxBlood3 <> "" Or
            xMinBlood1 <> "" Or xMinBlood2 <> "" Or xMinBlood3 <> "" Or
            xPulse <> "" Or xWeight <> "" Or xTaiSibo <> "" Or xTaion <> "" Or
            xHanyo1 <> "" Or xHanyo2 <> "" Or xHanyo3 <> "" Or
            xDrug1 <> "" Or xDrug2 <> "" Or xDrug3 <> "" Or xDrug4 <> "" Or xDrug5 <> "" Or
            xCondition <> "" Then

            ' Layout: a marker line, then the data line for each section. The field order on the
            ' first data line defines RDData's indexes on read.
            wkstring = "%%%===01" & vbCrLf &
                        aDATE.ToString("yyyy/MM/dd") & "," & xJikoku1 & "," & xMaxBlood1 & "," & xMinBlood1 & "," & xPulse & "," & xWeight & "," & xTaiSibo & "," & xTaion & "," &
                        xHanyo1 & "," & xHanyo2 & "," & xHanyo3 & "," &
                        xJikoku2 & "," & xMaxBlood2 & "," & xMinBlood2 & "," &
                        xJikoku3 & "," & xMaxBlood3 & "," & xMinBlood3 & vbCrLf &
                        "%%%===03" & vbCrLf &
                        xDrug1 & vbTab & xDrug2 & vbTab & xDrug3 & vbTab & xDrug4 & vbTab & xDrug5 & vbCrLf &
                        "%%%===05" & vbCrLf &
                        xCondition

            bAryCalReplace = Encoding.GetEncoding("Shift_JIS").GetBytes(wkstring)

            Des = New System.Security.Cryptography.DESCryptoServiceProvider
            Key = System.Text.Encoding.GetEncoding("Shift_JIS").GetBytes(healthCryptKey)
            ' Same key and IV derivation as healthDataReadSub.
            Des.Key = ResizeBytesArray(Key, Des.Key.Length)
            Des.IV = ResizeBytesArray(Key, Des.IV.Length)
            Write_File = New System.IO.FileStream(fName, System.IO.FileMode.Create, System.IO.FileAccess.Write)
            Encrypt = Des.CreateEncryptor()
            Encrypt_Stream = New System.Security.Cryptography.CryptoStream(Write_File, Encrypt, System.Security.Cryptography.CryptoStreamMode.Write)
            Encrypt_Stream.Write(bAryCalReplace, 0, bAryCalReplace.Length)
            ' Closing the CryptoStream flushes the final padded block. Closing only the FileStream
            ' would leave the ciphertext incomplete.
            Encrypt_Stream.Close()
            Write_File.Close()
        End If
    End Sub

    ''' <summary>
    ''' Works on characters only, never parsing a number. Digits left of "." in format set the
    ''' integer width (left-pad with "0" or keep the rightmost digits), and digits right of it set
    ''' the decimal width (right-pad or cut). Example: "1234.56" with "000.0" gives intPart "234"
    ''' and decPart "5", so "234.5".
    ''' </summary>
    Private Function doFormat(txt As String, format As String) As String
        Dim loc1 As Integer = format.IndexOf(".")
        ' For "00000.0", loc1 is 5, which gives leftLen 5 and rightLen 1. For "000", loc1 is -1,
        ' which gives leftLen 3 and rightLen 0.
        Dim leftLen As Integer = IIf(loc1 >= 0, loc1, format.Length)
        Dim rightLen As Integer = IIf(loc1 >= 0, format.Length - loc1 - 1, 0)

        Dim loc2 As Integer = txt.IndexOf(".")
        Dim intPart As String = ""
        Dim decPart As String = ""
        If loc2 >= 0 Then
            intPart = txt.Substring(0, loc2)
        Else
            intPart = txt
        End If
        If loc2 >= 0 Then
            decPart = txt.Substring(loc2 + 1, txt.Length - loc2 - 1)
        Else
            decPart = ""
        End If
        If intPart.Length > leftLen Then
            intPart = intPart.Substring(intPart.Length - leftLen)
        ElseIf intPart.Length < leftLen Then
            intPart = StrDup(leftLen - intPart.Length, "0") & intPart
        End If

        If decPart.Length > rightLen Then
            decPart = decPart.Substring(0, rightLen)
        ElseIf decPart.Length < rightLen Then
            decPart = decPart & StrDup(rightLen - decPart.Length, "0")
        End If

        ' Without a "." in the format, any decimal part of txt is dropped, so "7.9" with "000"
        ' gives "007".
        If loc1 = -1 Then
            doFormat = intPart
        Else
            doFormat = intPart & "." & decPart
        End If

    End Function

    ''' <summary>
    ''' Returns an array of exactly newSize bytes. A shorter input is copied into the start and the
    ''' rest stays zero. A longer input is XOR-folded cyclically: with 10 bytes into 8, bytes 8 and
    ''' 9 are XORed into positions 0 and 1.
    ''' </summary>
    Public Function ResizeBytesArray(bytes() As Byte, newSize As Integer) As Byte()
        Dim i As Integer
        Dim ret(newSize - 1) As Byte
        If bytes.Length <= newSize Then '新しい配列の方が大きいときは
            '新しい配列にコピーする
            For i = 0 To bytes.Length - 1
                ret(i) = bytes(i)
            Next i
        Else '新しい配列の方が小さいときは
            'すべてのインデックスでXORを計算する
            Dim j As Integer = 0
            For i = 0 To bytes.Length - 1
                ret(j) = CType(ret(j) Xor bytes(i), Byte)
                j += 1
                If j >= ret.Length Then j = 0
            Next i
        End If
        Return ret
    End Function
End Module
End Namespace
