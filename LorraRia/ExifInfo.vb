' Reads a fixed set of camera tags from an image into fields exposed as read-only properties,
' copies those tags from one image to another, and rewrites one text tag. GetExifInfo fills the
' fields in a single pass over the image's property items and sets a field only when its tag is
' present, so values from an earlier call on the same instance stay otherwise. SetAllExifInfo and
' UpdateExifInfo1 work on images passed by reference and swallow every error, so a failure leaves
' the target partly updated.
Imports System
Imports System.Text
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Namespace LorraRia

Public Class ExifInfo
    ''' <summary>
    ''' The ten tag IDs SetAllExifInfo copies; they match the tags GetExifInfo turns into text,
    ''' except that image width and height are read but never copied.
    ''' </summary>
    Dim pIDArray(9) As Integer
    Dim mCameraMaker As String
    Dim mCameraType As String
    Dim mDateTimeOriginal As String
    Dim mImageWidth As Long
    Dim mImageHeight As Long
    Dim mBitsPerSample As Long
    Dim mCompressionType As String
    Dim mOrientation As Integer
    Dim mFileSize As Long
    Dim mExposure As String
    Dim mFNumber As String
    Dim mISOSpeedRate As String
    Dim mFocalLength As String
    Dim mExposureBias As String
    Dim mUserComment As String

    Public Sub New()
        pIDArray(0) = &H9003
        pIDArray(1) = &H10F
        pIDArray(2) = &H110
        pIDArray(3) = &H8827
        pIDArray(4) = &H829A
        pIDArray(5) = &H829D
        pIDArray(6) = &H920A
        pIDArray(7) = &H9204
        pIDArray(8) = &H9286
        pIDArray(9) = &H112
    End Sub
    '全機能のSetEixifInfoの置き換え
    Public Sub SetAllExifInfo(ByRef OrgImage As Image, ByRef TarImage As Image)

        Try

            If Not (OrgImage.PropertyItems Is Nothing) Then
                If OrgImage.PropertyItems.Length > 0 Then
                    Dim piA As Integer() = OrgImage.PropertyIdList
                    For cnt As Integer = 0 To pIDArray.GetUpperBound(0)
                        ' The position found in PropertyIdList indexes PropertyItems, so this
                        ' relies on both lists keeping the same order; tags absent from the source
                        ' are skipped.
                        Dim ArrayPosition As Integer = Array.IndexOf(piA, pIDArray(cnt))
                        If ArrayPosition >= 0 Then
                            Dim pItem As PropertyItem = OrgImage.PropertyItems(ArrayPosition)
                            Try
                                TarImage.SetPropertyItem(pItem)
                            Catch ex As NotSupportedException
                                ' Mono's libgdiplus keeps tags only on decoded images, so a new
                                ' Bitmap is handed back as a decoded (TIFF) copy, which takes them.
                                Dim ms As New MemoryStream
                                TarImage.Save(ms, ImageFormat.Tiff)
                                ' Because TarImage is ByRef, the caller's variable now refers to
                                ' this decoded copy, and the remaining tags go to it directly.
                                TarImage = Image.FromStream(ms)
                                TarImage.SetPropertyItem(pItem)
                            End Try
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    'MainImage,ThumbImageへ
    Public Sub UpdateExifInfo1(ByRef SrcImage As Image, ByVal PropertyID As Integer, ByVal txt As String)
        Try
            ' Becomes True once the tag was found and rewritten on SrcImage itself.
            Dim OriginalExifErase As Boolean = False

            If Not (SrcImage.PropertyItems Is Nothing) Then
                If SrcImage.PropertyItems.Length > 0 Then
                    Dim ArrayPosition As Integer = Array.IndexOf(SrcImage.PropertyIdList, PropertyID)
                    If ArrayPosition >= 0 Then
                        Dim Pit As PropertyItem = SrcImage.PropertyItems(ArrayPosition)

                        ' Text is stored as code page 932 bytes plus one trailing null, so "AB"
                        ' becomes 3 bytes and Len is set to 3; the item's type stays as it was.
                        Pit.Value = Encoding.GetEncoding(932).GetBytes(txt & ChrW(0))
                        Pit.Len = (Pit.Value).Length
                        SrcImage.SetPropertyItem(Pit)

                        OriginalExifErase = True
                    End If
                End If
            End If
            ' A PropertyItem has no public constructor, so when the image lacks the tag, an item
            ' with that ID is borrowed from PhotoForExif.jpg, resolved against the current
            ' directory, and filled with the new text; if that file lacks the tag too, nothing
            ' changes.
            If OriginalExifErase = False Then
                Using PhotoForExif As New Bitmap("PhotoForExif.jpg")
                If Not (PhotoForExif.PropertyItems Is Nothing) Then
                    If PhotoForExif.PropertyItems.Length > 0 Then
                        Dim ArrayPosition As Integer = Array.IndexOf(PhotoForExif.PropertyIdList, PropertyID)
                        If ArrayPosition >= 0 Then
                            Dim Pit As PropertyItem = PhotoForExif.PropertyItems(ArrayPosition)

                            Pit.Value = Encoding.GetEncoding(932).GetBytes(txt & ChrW(0))
                            Pit.Len = (Pit.Value).Length
                            SrcImage.SetPropertyItem(Pit)

                        End If
                    End If
                End If
                End Using
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' An empty path gives a file size of 0; any other path must name an existing file, since
    ''' FileInfo.Length throws otherwise.
    ''' </summary>
    Public Sub GetExifInfo(ByVal img As Image, ByVal JpgFilePath As String)

        If Not (JpgFilePath = "") Then
            Dim fi As System.IO.FileInfo = New System.IO.FileInfo(JpgFilePath)
            Me.mFileSize = fi.Length
        Else
            Me.mFileSize = 0
        End If

        For Each pt As PropertyItem In img.PropertyItems
            Select Case pt.Type
                Case 2                      '文字列
                    Try
                        Dim AHText As String = Encoding.GetEncoding(932).GetString(pt.Value)
                        AHText = AHText.Trim(ChrW(0))
                        Select Case pt.Id
                            Case &H10F      'メーカー
                                mCameraMaker = AHText
                            Case &H110      'カメラ機種
                                mCameraType = AHText
                            Case &H9003     '撮影日時
                                mDateTimeOriginal = AHText
                        End Select
                    Catch ex As Exception
                    End Try

                Case 3                      '2バイト（USHORT）
                    ' Bytes combine low byte first: 6 and 0 give 6.
                    Dim v As Integer = pt.Value(0) + pt.Value(1) * 256
                    Select Case pt.Id
                        Case &H112          '回転情報
                            mOrientation = v
                        Case &H8827         'ISO感度
                            mISOSpeedRate = "ISO-" & v
                    End Select

                Case 4                      'LONG
                    ' The Double multipliers keep the top-byte product from overflowing Integer;
                    ' bytes 0, 16, 0, 0 give 4096. Width and height are taken only when stored as
                    ' this type.
                    Dim v As Long = CLng(pt.Value(0) + pt.Value(1) * 256 + pt.Value(2) * 65536.0 + pt.Value(3) * 16777216.0)
                    Select Case pt.Id
                        Case &HA002         '画像の幅 (ピクセル単位)
                            mImageWidth = v
                        Case &HA003         '画像の高さ (ピクセル単位)
                            mImageHeight = v
                    End Select

                Case 5                      '分数(4バイト/4バイト)
                    ' Numerator from the first four bytes and denominator from the next four, both
                    ' low byte first.
                    Dim v1 As Long = CLng(pt.Value(0) + pt.Value(1) * 256 + pt.Value(2) * 65536.0 + pt.Value(3) * 16777216.0)
                    Dim v2 As Long = CLng(pt.Value(4) + pt.Value(5) * 256 + pt.Value(6) * 65536.0 + pt.Value(7) * 16777216.0)
                    Select Case pt.Id
                        Case &H829A         'シャッタースピード
                            ' Examples: 1/250 gives "1/250秒", 10/4 gives "2.5秒", and 3/1000 gives
                            ' "1/333秒" because CInt rounds 333.3.
                            If v1 = 0 Then
                                mExposure = "0秒"
                            ElseIf v1 <= v2 Then
                                mExposure = "1/" & CStr(CInt(v2 / v1)) & "秒"
                            Else
                                mExposure = (v1 / v2).ToString("#.#") & "秒"
                            End If

                        Case &H829D         'F値
                            ' 28/10 gives "f/2.8".
                            mFNumber = "f/" & CStr(v1 / v2)

                        Case &H920A         '焦点距離
                            mFocalLength = CStr(v1 / v2) & "mm"
                    End Select

                Case 7                      'Byteオブジェクト
                    Try
                        Dim AHText As String = Encoding.GetEncoding(932).GetString(pt.Value)
                        AHText = AHText.Trim(ChrW(0))
                        Select Case pt.Id
                            Case &H9286     'ユーザーコメント
                                mUserComment = AHText
                        End Select
                    Catch ex As Exception
                    End Try

                ' Only the lowest byte of numerator and denominator is read; a numerator byte of
                ' 128 or more counts as negative.
                Case 10                     '分数(4バイト/4バイト)
                    Dim v1 As Long = pt.Value(0)
                    Dim v2 As Long = pt.Value(4)
                    Select Case pt.Id
                        Case &H9204         '露出補正
                            ' Examples: 1 over 3 gives "+0.3"; 254 over 3 becomes (254-256)/3 and
                            ' gives "-0.7".
                            Select Case v1
                                Case 0
                                    mExposureBias = CStr(0)
                                Case 1 To 127
                                    mExposureBias = (v1 / v2).ToString("+##0.#")
                                Case Else
                                    mExposureBias = ((v1 - 256) / v2).ToString("##0.#")
                            End Select
                    End Select

            End Select

        Next
    End Sub

    Public ReadOnly Property CameraMaker() As String
        Get
            Return mCameraMaker
        End Get
    End Property

    Public ReadOnly Property CameraType() As String
        Get
            Return mCameraType
        End Get
    End Property

    Public ReadOnly Property DateTimeOriginal() As String
        Get
            Return mDateTimeOriginal
        End Get
    End Property

    Public ReadOnly Property ImageWidth() As Long
        Get
            Return mImageWidth
        End Get
    End Property

    Public ReadOnly Property ImageHeight() As Long
        Get
            Return mImageHeight
        End Get
    End Property

    Public ReadOnly Property Orientation() As Integer
        Get
            Return mOrientation
        End Get
    End Property

    Public ReadOnly Property FileSize() As Long
        Get
            Return mFileSize
        End Get
    End Property

    Public ReadOnly Property Exposure() As String
        Get
            Return mExposure
        End Get
    End Property

    Public ReadOnly Property FNumber() As String
        Get
            Return mFNumber
        End Get
    End Property

    Public ReadOnly Property ISOSpeedRate() As String
        Get
            Return mISOSpeedRate
        End Get
    End Property

    Public ReadOnly Property FocalLength() As String
        Get
            Return mFocalLength
        End Get
    End Property

    Public ReadOnly Property ExposureBias() As String
        Get
            Return mExposureBias
        End Get
    End Property

    Public ReadOnly Property UserComment() As String
        Get
            Return mUserComment
        End Get
    End Property

End Class
End Namespace
