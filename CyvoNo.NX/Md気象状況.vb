' Defines the fixed-length record layout for a random-access weather file and opens and closes
' that file. The structure is used twice: its instance cWeatherFileRec sets the record length
' passed to FileOpen. cWeatherFileOpenSub stores a file number, and cWeatherFileCloseSub later
' reads it, so the two must be called as a pair. The module also holds shared arrays, counters and
' limits for weather, temperature and wind values.
Namespace CyvoNo.NX
Module Md気象状況
    Public cWeatherFileRec As cWeatherFileRecTemplate       'レコード構造体 =============================
    ''' <summary>
    ''' Each field's declared size fixes its byte offset in the record, so adding, removing or
    ''' reordering fields shifts every later field and breaks reads of records already on disk.
    ''' </summary>
    Public Structure cWeatherFileRecTemplate                '基本情報ファイル (cWeatherFile)
        ''' <summary>
        ''' VBFixedString pads or truncates the value to exactly 10 characters, keeping each record
        ''' the same length.
        ''' </summary>
        <VBFixedString(10), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=10)> Public [Date] As String
        Public Tenki1 As Byte
        Public Tenki2 As Byte
        Public Tenki3 As Byte
        Public Tenki4 As Byte
        Public Tenki5 As Byte
        Public Tenki6 As Byte
        Public Kion1 As Byte
        Public Kion2 As Byte
        Public Kion3 As Byte
        Public Kion4 As Byte
        Public Kion5 As Byte
        Public Kion6 As Byte
        Public Kaze1 As Byte
        Public Kaze2 As Byte
        Public Kaze3 As Byte
        Public Kaze4 As Byte
        Public Kaze5 As Byte
        Public Kaze6 As Byte
        Public KionMin As Byte
        Public KionMax As Byte
        <VBFixedString(60), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=60)> Public Comment As String
        ''' <summary>
        ''' These fields follow Comment, so they sit after all the original fields in each record.
        ''' </summary>
        Public Kion1s As Byte           '2025.4.19 temp追加
        Public Kion2s As Byte
        Public Kion3s As Byte
        Public Kion4s As Byte
        Public Kion5s As Byte
        Public Kion6s As Byte
        Public KionMins As Byte
        Public KionMaxs As Byte
        <VBFixedString(32), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=40)> Public Filler As String
        ''' <summary>
        ''' Two characters reserved for a CrLf at the end of each record.
        ''' </summary>
        <VBFixedString(2), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=2)> Public LineTerminator As String       'CrLf用
    End Structure

    Public cWeatherFileRecNo As Integer                     'レコードNo
    Public cWeatherFileName As String                       'FileName
    Public cWeatherFileNo As Short                          '各FileNo

    Public tenkiCtr As Integer                              '天気/気温のカウンタ
    Public tenkiImgTbl() As String                          '天気テーブル--------------
    Public tenkiSeqTbl() As Integer                         'Seq
    Public tenkiKeyTbl() As String                          'key
    Public tenkiTxtTbl() As String
    Public tenkiImgData() As Bitmap
    Public windCtr As Short                                 '風向きのカウンタ
    Public windIdTbl() As Short
    Public windTextTbl() As String
    Public kionLLimit As Short
    Public kionULimit As Short

    Public Sub cWeatherFileOpenSub()
        ' FreeFile returns the next unused file number. Storing it here means a second open before
        ' closing overwrites it and loses the first handle.
        cWeatherFileNo = CShort(FreeFile())
        ' Len(cWeatherFileRec) makes the random-access record length match the structure, so
        ' cWeatherFileRecNo-style record numbers map to fixed offsets.
        FileOpen(cWeatherFileNo, cWeatherFile, OpenMode.Random, , , Len(cWeatherFileRec))
    End Sub

    Public Sub cWeatherFileCloseSub()
        ' Closes whichever number the last open stored, so it must follow cWeatherFileOpenSub.
        FileClose(cWeatherFileNo)
    End Sub

End Module
End Namespace
