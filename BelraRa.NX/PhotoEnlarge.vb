' Gathers photo file names, images and one text per photo, then constructs Form1 with them, a
' start index and a date, and disposes the form as soon as the constructor returns. Any exception
' from building the form is reported in a message box. The first overload trims the caller's
' arrays to the count of non-null images, the second splits each PictureBox Tag at "/", and the
' third loads photos for a date from folders named in saved settings.
Namespace BelraRa.NX
Public Class PhotoEnlarge


    '**************************************************************
    'PhotoViewを拡大表示する
    '   （画像を配列で受け取る）
    '***************************************************************
    Public Sub PhotoEnlarge(ByVal FileName() As String, ByRef PicBox() As System.Windows.Forms.PictureBox, ByVal PicImage() As System.Drawing.Image,
                            ByVal Index As Integer, ByVal Datew As Date)
        Dim mLength As Integer
        Dim i As Integer
        Dim fname() As String

        Dim j As Integer


        ' Counts non-null images wherever they sit, but trimming keeps the first mLength slots, so
        ' {a, Nothing, b} gives 2 and keeps {a, Nothing}.
        mLength = 0
        For i = 0 To PicImage.GetUpperBound(0)
            If PicImage(i) IsNot Nothing Then
                mLength = mLength + 1
            End If
        Next i

        ' If every image is Nothing, no form is built and no message is shown.
        If mLength > 0 Then
            ' The arrays are passed ByVal, so ReDim replaces only the local reference and the
            ' caller's arrays keep their length.
            ReDim Preserve FileName(mLength - 1)
            ReDim Preserve PicImage(mLength - 1)
            ReDim fname(mLength - 1)

            ' PicBox must hold at least mLength boxes, or indexing throws outside the Try.
            For j = 0 To mLength - 1
                fname(j) = CStr(PicBox(j).Tag)
            Next

            Try
                Dim objForm As New Form1(FileName, PicImage, fname, Index, Datew)
                ' Disposed straight after construction, so any display must happen inside the
                ' Form1 constructor.
                objForm.Dispose()

            Catch ex As Exception
                MsgBox("写真の拡大表示が異常終了しました。" & vbCrLf & ex.Message & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "徒然Diary.NX")
            End Try
        End If

    End Sub


    '**************************************************************
    'PhotoViewを拡大表示する
    '   （PictureBoxのTagに画像URLが書かれている場合）
    '***************************************************************
    Public Sub PhotoEnlarge(ByRef PicBox() As System.Windows.Forms.PictureBox, ByVal Index As Integer,
                            ByVal Datew As Date)
        Dim FileName() As String
        Dim PicImage() As Image
        Dim fname() As String
        Dim i As Integer
        Dim pt() As String


        ReDim FileName(PicBox.GetUpperBound(0))
        ReDim PicImage(PicBox.GetUpperBound(0))
        ReDim fname(PicBox.GetUpperBound(0))

        For i = 0 To PicBox.GetUpperBound(0)

            ' A Tag of "a.jpg/Beach" gives FileName "a.jpg" and fname "Beach"; parts after a
            ' second slash are ignored.
            pt = Split(CStr(PicBox(i).Tag), "/")      'Tagを取得

            ' A Tag without "/" is padded to two elements, so pt(1) is Nothing rather than
            ' throwing.
            If pt.GetUpperBound(0) = 0 Then
                ReDim Preserve pt(1)
            End If
            FileName(i) = pt(0)
            fname(i) = pt(1)

            PicImage(i) = PicBox(i).Image
        Next i

        Try
            Dim objForm As New Form1(FileName, PicImage, fname, Index, Datew)
            objForm.Dispose()

        Catch ex As Exception
            MsgBox("写真の拡大表示が異常終了しました。" & vbCrLf & ex.Message & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "徒然Diary.NX")
        End Try
    End Sub

    '**************************************************************
    'PhotoViewを拡大表示する
    '   （日付から画像を読み込む）
    '***************************************************************
    Public Sub PhotoEnlarge(ByVal Hizuke As Date, ByVal Index As Integer)
        Dim mFolder As String                       'IMAGEフォルダ
        Dim mFolder_thumb As String                 'Thumbフォルダ
        Dim mPicMaxKensu As Integer

        Dim mSFName() As String                     '保存ファイル名（ファイル名のみ）
        Dim mPicImage() As Image                    '写真原寸大ファイル格納用変数
        Dim mPicThumbs() As Image                   'サムネール格納用変数
        Dim mPicComment() As String                 '写真コメント格納用変数

        Dim picReader As New LorraRia.PictureReadAndDisp2

        Dim mPicLength As Integer                   '表示している写真数

        '初期フォルダ名の取得
        mFolder = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH")

        '写真顕示フォルダ名の設定
        mFolder = mFolder & "IMAGE\"
        mFolder_thumb = mFolder & "Thumbs\"


        '写真の最大表示件数
        mPicMaxKensu = CInt(GetSetting("TALNOREL_Diary.NP", "Photo", "PicMaxKensu", "99"))

        ReDim mSFName(mPicMaxKensu - 1)
        ReDim mPicImage(mPicMaxKensu - 1)
        ReDim mPicThumbs(mPicMaxKensu - 1)
        ReDim mPicComment(mPicMaxKensu - 1)

        '写真を読み込んで表示
        picReader.PictureReadAndDisp2(mPicLength, mSFName, mPicImage, mPicThumbs, mPicComment,
                                     Hizuke.ToString("yyyyMMdd"), mFolder, mFolder_thumb)

        ' mPicLength is relied on as the count of loaded photos; 0 yields empty arrays and the
        ' form is still built.
        ReDim Preserve mSFName(mPicLength - 1)
        ReDim Preserve mPicImage(mPicLength - 1)
        ReDim Preserve mPicThumbs(mPicLength - 1)
        ReDim Preserve mPicComment(mPicLength - 1)

        Try
            ' Thumbnails are loaded but not passed; comments take the slot filled from Tags in the
            ' other overloads.
            Dim objForm As New Form1(mSFName, mPicImage, mPicComment, Index, Hizuke)
            objForm.Dispose()

        Catch ex As Exception
            MsgBox("写真の拡大表示が異常終了しました。" & vbCrLf & ex.Message & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "徒然Diary.NX")
        End Try
    End Sub

End Class
End Namespace
