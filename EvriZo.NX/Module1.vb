' Holds state shared across the program: a path and theme colours read from the per-user registry
' store, the loaded video XML document, and five parallel arrays with one slot per video record.
' Start-up code must call CommonRegistryGetSub before CommonInitializeSub, because the derived
' colours are computed from MainBgColor. Video data moves from file to XmlDocument in
' VideoXmlInitializeFunction, from XmlDocument to the arrays in VideoXmlReadFunction, and back to
' file in VideoXmlWriteSub. The picture box handlers can be attached by any form to dim an image
' on hover and open the file named in its Tag.
Imports System.Xml
Imports LorraRia
Imports System.IO
Namespace EvriZo.NX

Module Module1

    Public TRZR_Path As String  'トータル
    Public VideoInfoFolderPath As String 'フォルダパス情報キープ

    Public MainBgColor As System.Drawing.Color
    Public BaseColor As System.Drawing.Color 'ベースカラー
    Public BaseMiddleColor As System.Drawing.Color  '中間カラー
    Public BaseMiddleColor2 As System.Drawing.Color  '中間カラー2
    Public BaseLightColor As System.Drawing.Color 'ライトカラー

    Public Hizuke As Date
    ''' <summary>
    ''' VideoXmlWriteSub writes exactly this many records, so it must not exceed the length of the
    ''' arrays below.
    ''' </summary>
    Public VideoKensu As Integer  '動画用件数変数

    Public videoXmlFile As String
    Public xmlVideoDoc As XmlDocument
    Public xmlVideoRoot As XmlElement

    ''' <summary>
    ''' Holds the undimmed image between MouseEnter and MouseLeave, so only one hovered picture box
    ''' can be tracked at a time.
    ''' </summary>
    Public tempImage As Image
    Public DarkMode As Boolean

    ''' <summary>
    ''' These arrays are parallel: index i in each one describes the same VideoData element, and
    ''' they are grown only by VideoXmlReadFunction.
    ''' </summary>
    Public videoNameArray() As String = Nothing
    Public videoPathArray() As String = Nothing
    Public imgFNameArray() As String = Nothing
    Public videoTitleArray() As String = Nothing
    Public videoCommentArray() As String = Nothing


    ''' <summary>
    ''' The flags occupy distinct bits, so adding them gives the same value as combining them with
    ''' Or; each style also brings the box to the foreground.
    ''' </summary>
    Public Enum mBoxStyle
        Critical = MsgBoxStyle.OkOnly + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxSetForeground
        Information = MsgBoxStyle.OkOnly + MsgBoxStyle.Information + MsgBoxStyle.MsgBoxSetForeground
        Exclamation = MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxSetForeground
        YesNo = MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxSetForeground
    End Enum

    Public Sub CommonRegistryGetSub() 'Registry情報取得
        ' GetSetting reads from Visual Basic's per-user registry area and returns the empty
        ' default when the key is absent.
        TRZR_Path = GetSetting("TALNOREL_Diary.NP", "StartUp", "PATH", "")
        ' The colour is stored as a string holding a Win32 colour integer; CInt accepts the &H hex
        ' form, so the default string converts the same way a saved value does.
        MainBgColor = ColorTranslator.FromWin32(CInt(GetSetting("TALNOREL_Diary.NP", "design", "MainBgColor", "&H888888")))
    End Sub

    Public Sub CommonInitializeSub(ByRef Mee As Form)
        ' Depends on MainBgColor, which is only set by CommonRegistryGetSub.
        Dim BaseInstance As New BaseColorComp(MainBgColor, "render")
        BaseColor = BaseInstance.BaseColorPro
        BaseMiddleColor = BaseInstance.BaseMiddleColorPro
        BaseMiddleColor2 = BaseInstance.BaseMiddleColor2Pro
        BaseLightColor = BaseInstance.BaseLightColorPro
    End Sub

#Region "動画情報取り扱い"
    Public Function VideoXmlInitializeFunction() As Boolean
        xmlVideoDoc = New XmlDocument
        ' videoXmlFile must be set before this call. When the file is missing, a document with an
        ' empty VideoRoot is created and saved first, so the load below always has a file to read.
        If Not (File.Exists(videoXmlFile)) Then
            Try
                Dim data As String = "<?xml version='1.0' encoding='shift_jis'?><VideoRoot></VideoRoot>"
                xmlVideoDoc.LoadXml(data)
                xmlVideoDoc.Save(videoXmlFile)
            Catch ex As Exception
                MsgBox("動画用XMlの初期化の際にエラーが発生しました。" & vbCrLf & ex.ToString, Module1.mBoxStyle.Critical, "徒然Diary.NX")
                Return False
            End Try
        End If

        Try
            ' The file is read through an explicit Shift_JIS reader so that the decoding matches
            ' the encoding named in the declaration written above.
            Using sr As New System.IO.StreamReader(videoXmlFile, System.Text.Encoding.GetEncoding("SHIFT_JIS"))
                xmlVideoDoc.Load(sr)
            End Using

            xmlVideoRoot = xmlVideoDoc.DocumentElement
            Return True
        Catch ex As Exception
            MsgBox("動画用XMLデータが壊れています" & vbCrLf & vbCrLf & ex.ToString, mBoxStyle.Exclamation, "徒然Diary.NX")
            ' On a parse failure the in-memory document is reset to an empty root, so later reads
            ' see zero records. A later VideoXmlWriteSub would then save over the damaged file.
            xmlVideoDoc.LoadXml("<?xml version='1.0' encoding='shift_jis'?><VideoRoot></VideoRoot>")
            xmlVideoRoot = xmlVideoDoc.DocumentElement
            Return False
        End Try
    End Function

    Public Function VideoXmlReadFunction() As Integer
        ' Starts at -1 so that the returned i + 1 is the record count, for example 0 when there
        ' are no VideoData elements.
        Dim i As Integer = -1
        Try
            For Each xe As XmlElement In xmlVideoRoot.SelectNodes("VideoData")
                If Not xe Is Nothing Then
                    i += 1
                    ' The arrays grow by one slot for each record. The optional fields are reset
                    ' first, so a record that lacks a child element leaves Nothing in that slot.
                    ReDim Preserve videoNameArray(i)
                    ReDim Preserve videoPathArray(i)
                    ReDim Preserve imgFNameArray(i)
                    ReDim Preserve videoTitleArray(i)
                    ReDim Preserve videoCommentArray(i)
                    videoPathArray(i) = Nothing
                    imgFNameArray(i) = Nothing
                    videoTitleArray(i) = Nothing
                    videoCommentArray(i) = Nothing

                    ' GetAttribute returns an empty string when the name attribute is missing.
                    videoNameArray(i) = xe.GetAttribute("name").ToString
                    ' Children are matched by element name, so their order in the file does not
                    ' matter, and unknown elements are ignored.
                    For Each xee As XmlElement In xe.ChildNodes
                        Select Case xee.Name
                            Case "VideoPath"
                                videoPathArray(i) = xee.InnerText
                            Case "ImageFileName"
                                imgFNameArray(i) = xee.InnerText
                            Case "VideoTitle"
                                videoTitleArray(i) = xee.InnerText
                            Case "VideoComment"
                                videoCommentArray(i) = xee.InnerText
                        End Select
                    Next


                End If
            Next
        Catch ex As Exception
            MsgBox("動画用XMlファイルの読み込み時にエラーが発生しました" & vbCrLf & ex.ToString, mBoxStyle.Critical, "徒然Diary.NX")
            Return 0
        End Try
        ' For example, three VideoData elements leave i at 2, so 3 is returned.
        Return i + 1
    End Function

    Public Sub VideoXmlWriteSub()
        Try
            ' RemoveAll clears the root's children and attributes, and the whole list is rebuilt
            ' from the arrays, so any record beyond VideoKensu is dropped from the file.
            xmlVideoRoot.RemoveAll()
            For i As Integer = 0 To VideoKensu - 1
                Dim newXEL As XmlElement = xmlVideoDoc.CreateElement("VideoData")
                Dim newXAT As XmlAttribute = xmlVideoDoc.CreateAttribute("name")
                newXAT.Value = videoNameArray(i)
                newXEL.Attributes.Append(newXAT)

                Dim newXELpath As XmlElement = xmlVideoDoc.CreateElement("VideoPath")
                Dim newXELimage As XmlElement = xmlVideoDoc.CreateElement("ImageFileName")
                Dim newXELtitle As XmlElement = xmlVideoDoc.CreateElement("VideoTitle")
                Dim newXELcomment As XmlElement = xmlVideoDoc.CreateElement("VideoComment")

                Dim newXTpath As XmlText = xmlVideoDoc.CreateTextNode(videoPathArray(i))
                Dim newXTimage As XmlText = xmlVideoDoc.CreateTextNode(imgFNameArray(i))
                Dim newXTtitle As XmlText = xmlVideoDoc.CreateTextNode(videoTitleArray(i))
                Dim newXTcomment As XmlText = xmlVideoDoc.CreateTextNode(videoCommentArray(i))

                newXELpath.AppendChild(newXTpath)
                newXELimage.AppendChild(newXTimage)
                newXELtitle.AppendChild(newXTtitle)
                newXELcomment.AppendChild(newXTcomment)

                newXEL.AppendChild(newXELpath)
                newXEL.AppendChild(newXELimage)
                newXEL.AppendChild(newXELtitle)
                newXEL.AppendChild(newXELcomment)

                xmlVideoRoot.AppendChild(newXEL)
            Next
            ' Save writes with the shift_jis encoding named in the declaration that is kept from
            ' the loaded or created document.
            xmlVideoDoc.Save(videoXmlFile)
        Catch ex As Exception
            Dim MSG As String = "動画用XMlファイルの書き込み時にエラーが発生しました"
            MSG = MSG & vbCrLf & videoXmlFile & vbCrLf & ex.ToString
            MsgBox(MSG, mBoxStyle.Critical, "徒然Diary.NX")
        End Try
    End Sub
#End Region

#Region "共通アクション"

    Public Sub PictureBox1_MouseEnter(sender As System.Object, e As System.EventArgs)
        ' The original image is kept in tempImage and a half-opacity copy is shown; if there is no
        ' image, tempImage is cleared so that MouseLeave does nothing.
        If DirectCast(sender, PictureBox).Image IsNot Nothing Then
            tempImage = DirectCast(sender, PictureBox).Image
            Dim SetImageOpacity As New SetImageOpacity
            DirectCast(sender, PictureBox).Image = SetImageOpacity.SetImageOpacity(DirectCast(sender, PictureBox).Image, 0.5)
            SetImageOpacity.Dispose()
        Else
            tempImage = Nothing
        End If
    End Sub

    Public Sub PictureBox1_MouseLeave(sender As System.Object, e As System.EventArgs)
        ' Restores the image only when MouseEnter saved one, then clears it so that a second leave
        ' event cannot reapply an old image.
        If Not tempImage Is Nothing Then
            DirectCast(sender, PictureBox).Image = tempImage
            tempImage = Nothing
        End If
    End Sub

    Public Sub PictureBox1_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        If e.Button = MouseButtons.Left Then
            ' The Tag is expected to hold a file path. Only a left click acts, and a missing file
            ' is reported instead of being started.
            If System.IO.File.Exists(DirectCast(sender, PictureBox).Tag.ToString()) Then
                Try
                    ' Process.Start with a file path opens it in the application associated with
                    ' its type.
                    System.Diagnostics.Process.Start(DirectCast(sender, PictureBox).Tag.ToString())
                Catch ex As Exception
                    MsgBox("動画ファイルが異常なため再生することができません" & vbCrLf & vbCrLf & DirectCast(sender, PictureBox).Tag.ToString(), mBoxStyle.Critical, "徒然Diary.NX")
                End Try
            Else
                MsgBox("該当する動画ファイルが存在しません" & vbCrLf & vbCrLf & DirectCast(sender, PictureBox).Tag.ToString(), mBoxStyle.Critical, "徒然Diary.NX")
            End If
        End If
    End Sub

#End Region
End Module
End Namespace
