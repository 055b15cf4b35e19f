Imports System.IO
Imports System.Xml
Namespace SyviLia.NX

Module Mdアイコン画像

    Public IconImageFolder As String
    Public IconImageXmlFile As String
    Public xmlIconImageDoc As XmlDocument
    Public xmlIconImageRoot As XmlElement
    Public IconImageImg() As System.Drawing.Image
    Public IconImageName() As String
    Public IconImageComment() As String
    Public IconImageDisplay() As Boolean

    ''' <summary>
    ''' The bundled IconImageFolder_org under the startup folder is copied only when IconImageFolder
    ''' does not exist, so an existing folder, even an empty one, is left as it is.
    ''' </summary>
    Public Sub IconImageFolderCreateSub()
        If Directory.Exists(IconImageFolder) = False Then
            Dim sStartPath As String = Application.StartupPath & "\IconImageFolder_org"
            My.Computer.FileSystem.CopyDirectory(sStartPath, IconImageFolder)
        End If
    End Sub

    Public Function IconImageReadSub() As Integer
        Dim i As Integer
        ' The arrays are cleared first so a failed or empty read never leaves a previous load's
        ' entries visible to callers.
        IconImageImg = Nothing
        IconImageName = Nothing
        IconImageComment = Nothing
        IconImageDisplay = Nothing
        xmlIconImageDoc = New XmlDocument
        Try
            xmlIconImageDoc.Load(IconImageXmlFile)
            xmlIconImageRoot = xmlIconImageDoc.DocumentElement
            ' i is the index of the last filled slot; it stays -1 when no image could be loaded.
            i = -1
            If xmlIconImageRoot.ChildNodes.Count > 0 Then
                ' The child count is only an upper bound: entries whose image fails to open are
                ' skipped, and the arrays are trimmed to the filled part after the loop.
                ReDim IconImageImg(xmlIconImageRoot.ChildNodes.Count - 1)
                ReDim IconImageName(xmlIconImageRoot.ChildNodes.Count - 1)
                ReDim IconImageComment(xmlIconImageRoot.ChildNodes.Count - 1)
                ReDim IconImageDisplay(xmlIconImageRoot.ChildNodes.Count - 1)
                For Each xmlElm As XmlElement In xmlIconImageRoot.ChildNodes
                    ' FileName and 意味 are required; if either is missing, Item returns Nothing and
                    ' the exception reaches the outer Catch, which reports a broken file and
                    ' returns 0.
                    Dim sFname As String = xmlElm.Item("FileName").InnerText
                    Dim sIgi As String = xmlElm.Item("意味").InnerText
                    ' 表示 is optional and defaults to "True" when absent.
                    Dim sDisplay As String = "True"
                    Try
                        sDisplay = xmlElm.Item("表示").InnerText
                    Catch ex As Exception
                    End Try
                    ' The path is joined by plain concatenation, so IconImageFolder is expected to
                    ' end with a path separator.
                    Dim sFilePath As String = IconImageFolder & sFname
                    Dim img As System.Drawing.Image = Nothing
                    Try
                        Using fs As FileStream = New FileStream(sFilePath, FileMode.Open, FileAccess.Read)
                            ' The bytes are copied into memory so the file can close at End Using;
                            ' the MemoryStream stays open because an image made by
                            ' Image.FromStream needs its stream for as long as it is used.
                            Dim ms As New MemoryStream(New BinaryReader(fs).ReadBytes(CInt(fs.Length)))
                            img = System.Drawing.Image.FromStream(ms, True, True)
                        End Using
                        ' If CBool then fails on 表示, this slot keeps its image, name and comment,
                        ' and its display flag stays False.
                        i = i + 1
                        IconImageImg(i) = img
                        IconImageName(i) = sFname
                        IconImageComment(i) = sIgi
                        IconImageDisplay(i) = CBool(sDisplay)
                    Catch ex As Exception
                    End Try
                Next
            End If
            ' Example: five children, two of whose files fail to open, leave i = 2; the arrays
            ' shrink to three entries and the function returns 3.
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
            IconImageReadSub = i + 1
        Catch ex As Exception
            MsgBox("アイコン画像XMLファイルが壊れているようです。アイコン画像を利用することができません。" & vbCrLf & vbCrLf & ex.ToString, MsgBoxStyle.Exclamation, "徒然Diary.NX")
            IconImageReadSub = 0
        End Try
    End Function

End Module
End Namespace
