Imports System.IO
Imports System.Xml
Namespace PelreNix.NX

''' <summary>
''' Reads the icon palette: IconImageXmlFile (Shift_JIS, IconImageRoot/IconImageData with FileName,
''' 意味 and 表示) and each listed image from the icon folder, as the memo's Mdアイコン画像 does. The
''' four arrays have equal length and are Nothing when no image could be read.
''' </summary>
Public Class clsIconImage

    Private IconImageImg() As Image
    Private IconImageName() As String
    Private IconImageComment() As String
    Private IconImageDisplay() As Boolean

    Public ReadOnly Property rIconImageImg As Image()
        Get
            Return IconImageImg
        End Get
    End Property

    Public ReadOnly Property rIconImageName As String()
        Get
            Return IconImageName
        End Get
    End Property

    Public ReadOnly Property rIconImageComment As String()
        Get
            Return IconImageComment
        End Get
    End Property

    Public ReadOnly Property rIconImageDisplay As Boolean()
        Get
            Return IconImageDisplay
        End Get
    End Property

    'アイコン画像をすべて読み込む（imgFolderは区切り文字で終わること）
    Public Sub IconImageRead(ByVal imgFolder As String, ByVal xmlFile As String)
        Dim i As Integer = -1
        Try
            Dim xmlIconImageDoc As New XmlDocument
            xmlIconImageDoc.Load(xmlFile)
            Dim xmlIconImageRoot As XmlElement = xmlIconImageDoc.DocumentElement
            If xmlIconImageRoot.ChildNodes.Count > 0 Then
                ReDim IconImageImg(xmlIconImageRoot.ChildNodes.Count - 1)
                ReDim IconImageName(xmlIconImageRoot.ChildNodes.Count - 1)
                ReDim IconImageComment(xmlIconImageRoot.ChildNodes.Count - 1)
                ReDim IconImageDisplay(xmlIconImageRoot.ChildNodes.Count - 1)
                For Each xmlElm As XmlElement In xmlIconImageRoot.ChildNodes
                    Dim sFname As String = xmlElm.Item("FileName").InnerText
                    Dim sIgi As String = xmlElm.Item("意味").InnerText
                    '表示の無い古いデータは表示とする
                    Dim sDisplay As String = If(xmlElm.Item("表示") Is Nothing, "True", xmlElm.Item("表示").InnerText)
                    'ファイルをロックしないようにストリームから読む（読めない画像は飛ばす）
                    Try
                        Using fs As New FileStream(imgFolder & sFname, FileMode.Open, FileAccess.Read)
                            IconImageImg(i + 1) = Image.FromStream(fs, True, True)
                        End Using
                        i = i + 1
                        IconImageName(i) = sFname
                        IconImageComment(i) = sIgi
                        IconImageDisplay(i) = CBool(sDisplay)
                    Catch ex As Exception
                    End Try
                Next
            End If
        Catch ex As Exception
            MsgBox("アイコン画像XMLファイルが壊れているようです。アイコン画像を利用することができません。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "徒然Diary.NX")
            i = -1
        End Try

        If i >= 0 Then
            ReDim Preserve IconImageImg(i)
            ReDim Preserve IconImageName(i)
            ReDim Preserve IconImageComment(i)
            ReDim Preserve IconImageDisplay(i)
        Else
            IconImageImg = Nothing
            IconImageName = Nothing
            IconImageComment = Nothing
            IconImageDisplay = Nothing
        End If
    End Sub

End Class
End Namespace
