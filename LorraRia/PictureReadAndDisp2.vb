Option Strict Off
Option Explicit On

Imports System.IO
Namespace LorraRia
Public Class PictureReadAndDisp2
    ''' <summary>
    ''' Written through the ByRef argument of PicPathAndNameGetSub. Only the first picKensu entries
    ''' are read afterwards, because a call that finds no files leaves an earlier call's paths in
    ''' place.
    ''' </summary>
    Private picPath() As String

    ''' <summary>
    ''' The date folder is built as ImageFolder &amp; Hizuke &amp; "\", so ImageFolder and
    ''' ThumbsFolder must end with a separator. The caller's arrays are not resized here and must
    ''' hold at least as many elements as the returned count, which the PicMaxKensu setting caps.
    ''' </summary>
    Public Sub PictureReadAndDisp2(ByRef picKensu As Integer, ByRef picFileName() As String, ByRef picImage() As System.Drawing.Image, ByRef picThumbs() As System.Drawing.Image, _
                     ByRef picComment() As String, ByRef Hizuke As String, ByVal ImageFolder As String, ByVal ThumbsFolder As String)

        '１）.指定された日付に含まれる記念写真を、指定されたフォルダーから画像データとして配列へ読み込む。
        '２）.合わせて指定された関連文字データを配列へ読み込む。
        '３）取得した画像数を返す。

        Dim picFolder, ThumbsPath As String

        ' Reset first so that a missing date folder returns a count of 0 and leaves the arrays
        ' untouched.
        picKensu = 0
        picFolder = ImageFolder & Hizuke & "\"
        ThumbsPath = ThumbsFolder & Hizuke & "\"

        If Directory.Exists(picFolder) Then
            PicPathAndNameGetSub(picFolder, Hizuke, picKensu, picPath)
            Dim nnn As Integer
            For nnn = 0 To picKensu - 1
                picImage(nnn) = Nothing
                picThumbs(nnn) = Nothing
                picFileName(nnn) = Path.GetFileName(picPath(nnn))
                ' The main image is loaded before the thumbnail because ThumbsPicGetSub falls back
                ' to it when no thumbnail file exists.
                NormalPicGetSub(picPath(nnn), picImage(nnn))
                ThumbsPicGetSub(ThumbsPath, picPath(nnn), picThumbs(nnn), picImage(nnn))
                ' The comment file is the same date-named .txt, with "/" and "-" removed from
                ' Hizuke, that PicPathAndNameGetSub reads for its order section.
                PicCommentGetSub(picFileName(nnn), picComment(nnn), picFolder & Hizuke.Replace("/", "").Replace("-", "") & ".txt")
            Next nnn
        End If

    End Sub
#Region "PictureReadANdAddSubs"
    Public Sub PicPathAndNameGetSub(ByVal picFolderPath As String, ByVal Hizuke As String, ByRef pCt1 As Integer, ByRef picPath() As String)
        '指定された記念写真フォルダーからすべてのファイル名をファイル路名として配列へ取得する。
        '例)
        '   写真数に誤りがある場合  A. 拡張子がすべてのファイルをまず取得して、その数を数える
        '                           B．１字ずつさげて格納していく。
        '                           （重複しているファイル名があれば、miss-ordeになってしまう。
        '                             そこで、後でタグ情報（なんでもいいの？）をつけて呼び出せるようにする）
        '------------------------
        Dim picMaxKensu As Integer
        ' Option Strict Off lets the registry string convert to Integer. Without a stored value,
        ' at most 99 photos are listed.
        picMaxKensu = GetSetting("TALNOREL_Diary.NP", "Photo", "PicMaxKensu", 99)
        Hizuke = Hizuke.Replace("/", "").Replace("-", "")

        pCt1 = 0
        Dim tmpSec As String                '記録文字列
        Dim tmpStr() As String
        Dim ListOrderStr As String
        Dim OrderStr() As String
        Dim tmpStr1() As String
        Dim tmp1, tmp2 As String
        Dim Ct1, Ct2 As Integer

        tmpSec = New String(vbNullChar, 2048)
        tmp1 = "並び順"

        GetPrivateProfileSection(tmp1, tmpSec, Len(tmpSec), picFolderPath & Hizuke & ".txt")
        ' The section comes back as NUL-separated key=value entries ending in two NULs. When the
        ' section or file is missing, the buffer starts with NULs, InStr returns 1 and
        ' ListOrderStr becomes empty, so the folder listing below is used instead.
        ListOrderStr = Left(tmpSec, InStr(1, tmpSec, vbNullChar + vbNullChar, vbBinaryCompare) - 1)

        '日付[YYMMDD].txtに"[並び順]"の記述が有る場合
        If ListOrderStr <> "" Then
            tmpStr = Split(ListOrderStr, vbNullChar)
            For Ct1 = 0 To tmpStr.GetUpperBound(0)
                ' Only the text after the first "=" is used as the file name. Entries without "="
                ' are skipped and do not count toward the limit.
                tmpStr1 = Split(tmpStr(Ct1), "=")
                If tmpStr1.GetUpperBound(0) >= 1 Then
                    '最大表示枚数＜実枚数の時は、最大表示枚数
                    If pCt1 < picMaxKensu Then
                        ReDim Preserve picPath(pCt1)
                        picPath(pCt1) = picFolderPath & tmpStr1(1)
                        pCt1 = pCt1 + 1
                    End If
                End If
            Next
        Else
            ' Files are taken in the order Directory.GetFiles returns them, and only the four
            ' extensions below are matched, compared in lower case.
            For Each GetFile As String In Directory.GetFiles(picFolderPath)
                tmp1 = LCase(Path.GetExtension(GetFile))
                If tmp1 = ".jpg" Or _
                    tmp1 = ".gif" Or _
                    tmp1 = ".bmp" Or _
                    tmp1 = ".png" Then
                    '最大表示枚数＜実枚数の時は、最大表示枚数
                    If pCt1 < picMaxKensu Then
                        ReDim Preserve picPath(pCt1)
                        picPath(pCt1) = GetFile
                        pCt1 = pCt1 + 1
                    End If
                End If
            Next
        End If
    End Sub
    Public Sub PicCommentGetSub(ByRef picFileName As String, ByRef picComment As String, ByVal picPath As String)
        '指定された記念写真のコメントを読んで値を返す。
        '------------------------
        Dim tmp1 As String
        Try
            tmp1 = New String(vbNullChar, 2048)
            ' A return of 0 means the key is absent or its value is empty, and picComment keeps
            ' whatever value the caller's array already held.
            If GetPrivateProfileString("記念写真コメント", picFileName, "", tmp1, Len(tmp1), picPath) = 0 Then
                Exit Sub
            Else
                picComment = Left(tmp1, InStr(tmp1, vbNullChar) - 1)
            End If
        Catch ex As Exception
            picComment = "読み込めないコメントがありました"
        End Try
    End Sub
    Public Sub NormalPicGetSub(ByVal picpath As String, ByRef picImage As System.Drawing.Image)
        '指定された写真を読んで値を返す

        Try
            ' Reading the bytes first leaves the file unlocked. The MemoryStream has to stay open
            ' for the image's lifetime, so it is not disposed.
            Dim ms As New MemoryStream(File.ReadAllBytes(picpath))
            picImage = System.Drawing.Image.FromStream(ms, True, True)
        Catch ex As Exception
            picImage = My.Resources.loadFail
        End Try

        Exit Sub

    End Sub
    Public Sub ThumbsPicGetSub(ByVal ThumbsPathW As String, ByVal picpath As String, ByRef picThumbs As System.Drawing.Image, ByRef picImage As System.Drawing.Image)
        '指定された写真を読んで値を返す
        '-------------------
        Dim fileName As String
        fileName = ThumbsPathW & Path.GetFileName(picpath)
        If File.Exists(fileName) Then
            Try
                Dim ms As New MemoryStream(File.ReadAllBytes(fileName))
                picThumbs = System.Drawing.Image.FromStream(ms, True, True)
            Catch ex As Exception
                picThumbs = My.Resources.loadFail
            End Try
        Else
            ' picThumbs then refers to the same Image object as picImage, so disposing one also
            ' disposes the other.
            picThumbs = picImage
        End If
    End Sub

#End Region

End Class
End Namespace
