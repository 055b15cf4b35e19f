Option Strict Off
Option Explicit On

Imports System.IO
Namespace LorraRia

''' <summary>
''' Keeps a low value, a high value and a comment per day in a random-access file with one
''' fixed-size record per day, numbered by days from the base date in the code.
''' </summary>
Public Class KionInfo
    Private KionLStr As String
    Private KionHStr As String
    Private KionComment As String
    Private KionFileRec As KionFileRecTemplate
    Private KionFileRecNo As Integer
    Private KionFileNo As Short
    Private KionFile As String

    ''' <summary>
    ''' VBFixedString sets the widths FileGet and FilePut use, and writes pad each field with spaces
    ''' to those widths.
    ''' </summary>
    Public Structure KionFileRecTemplate
        <VBFixedString(5), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=5)> Public KionLData As String
        <VBFixedString(5), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=5)> Public KionHData As String
        <VBFixedString(60), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=40)> Public KionComment As String
        <VBFixedString(30), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=50)> Public YobiArea As String
    End Structure

    ''' <summary>
    ''' Stores only the path; the file is opened and closed within each read or write call.
    ''' </summary>
    Sub New(ByVal KionFile As String)
        Me.KionFile = KionFile
    End Sub
    Public ReadOnly Property KionLStrLink() As String
        Get
            KionLStrLink = KionLStr
        End Get
    End Property
    Public ReadOnly Property KionHStrLink() As String
        Get
            KionHStrLink = KionHStr
        End Get
    End Property
    Public ReadOnly Property CommentLink() As String
        Get
            CommentLink = KionComment
        End Get
    End Property
    Public Sub KionDataRead(ByVal Hizuke As Date)

        ' If the file is missing, nothing is read and the properties keep their previous values.
        If File.Exists(KionFile) Then
            KionFileOpenSub()

            KionFileRecNo = CInt(DateDiff(DateInterval.Day, #1/1/2001#, Hizuke))
            ' The record count is the file length divided by the record length; a record past the
            ' end, or a number of 0 or below (a date not after the base date), clears all three
            ' values.
            If CInt(LOF(KionFileNo) \ Len(KionFileRec)) >= KionFileRecNo And KionFileRecNo > 0 Then
                FileGet(KionFileNo, KionFileRec, KionFileRecNo)
                KionLStr = KionFileRec.KionLData.Trim
                KionHStr = KionFileRec.KionHData.Trim
                KionComment = KionFileRec.KionComment.Trim
            Else
                KionLStr = ""
                KionHStr = ""
                KionComment = ""
            End If

            KionFileCloseSub()
        End If
    End Sub

    Public Sub KionDataWrite(ByVal Hizuke As Date, ByVal KionL As String, ByVal KionH As String, ByVal Comment As String)

        Dim nCt As Integer

        KionFileOpenSub()

        KionFileRecNo = CInt(DateDiff(DateInterval.Day, #1/1/2001#, Hizuke))
        ' Record numbers of 0 and below are not written.
        If KionFileRecNo > 0 Then
            nCt = CInt(LOF(KionFileNo) \ Len(KionFileRec))
            ' Gaps are filled with blank records so the target becomes reachable: with 3 records
            ' and a target of 6, blanks go to records 4 and 5 before record 6 is written.
            If KionFileRecNo > nCt Then
                Do Until KionFileRecNo = nCt + 1
                    nCt += 1
                    KionFileRec.KionLData = Space(5)
                    KionFileRec.KionHData = Space(5)
                    KionFileRec.KionComment = Space(60)
                    KionFileRec.YobiArea = Space(30)
                    FilePut(KionFileNo, KionFileRec, nCt)
                Loop
            End If
            If KionL = "" Then
                KionFileRec.KionLData = Space(5)
            Else
                KionFileRec.KionLData = KionL.PadRight(5)
            End If
            If KionH = "" Then
                KionFileRec.KionHData = Space(5)
            Else
                KionFileRec.KionHData = KionH.PadRight(5)
            End If
            If Comment = "" Then
                KionFileRec.KionComment = Space(60)
            Else
                KionFileRec.KionComment = Comment.PadRight(60)
            End If
            KionFileRec.YobiArea = Space(30)
            FilePut(KionFileNo, KionFileRec, KionFileRecNo)
        End If

        KionFileCloseSub()
    End Sub

    ''' <summary>
    ''' Clears the file's attribute flags, then opens it in Random mode with the structure's length
    ''' as the record size; this creates a missing file, so KionDataWrite can start a new one.
    ''' </summary>
    Public Sub KionFileOpenSub()

        If File.Exists(KionFile) Then
            File.SetAttributes(KionFile, IO.FileAttributes.Normal)   '-- Vista時
            File.SetAttributes(KionFile, IO.FileAttributes.Archive)   '-- Vista時
        End If
        KionFileNo = CShort(FreeFile())
        FileOpen(KionFileNo, KionFile, OpenMode.Random, , , Len(KionFileRec))
    End Sub
    ''' <summary>
    ''' Must follow every open call, since the file number is held in a field and reused.
    ''' </summary>
    Public Sub KionFileCloseSub()

        FileClose(KionFileNo)
    End Sub

End Class
End Namespace
