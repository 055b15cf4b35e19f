Imports SyviLia.NX
Namespace PelreNix.NX

''' <summary>
''' Reads the icon palette: IconImageXmlFile (Shift_JIS, IconImageRoot/IconImageData with FileName,
''' 意味 and 表示) and each listed image from the icon folder, through the memo's reader (011
''' Mdアイコン画像). The four arrays have equal length and are Nothing when no image could be read.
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
        Mdアイコン画像.IconImageFolder = imgFolder
        Mdアイコン画像.IconImageXmlFile = xmlFile
        Mdアイコン画像.IconImageReadSub()
        IconImageImg = Mdアイコン画像.IconImageImg
        IconImageName = Mdアイコン画像.IconImageName
        IconImageComment = Mdアイコン画像.IconImageComment
        IconImageDisplay = Mdアイコン画像.IconImageDisplay
    End Sub

End Class
End Namespace
