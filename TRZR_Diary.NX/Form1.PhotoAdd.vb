Imports System.IO
Imports System.Drawing.Imaging
Namespace TRZR_Diary.NX
' 003: import photos into the day the window shows, from the Tool menu. The browser hands back the
' chosen photos at their import size with their comments; they go into IMAGE\yyyyMMdd\ with
' thumbnails in IMAGE\Thumbs\yyyyMMdd\, and their order and comments into the day's INI
' IMAGE\yyyyMMdd\yyyyMMdd.txt, where LorraRia.PictureReadAndDisp2 and the photo tools read them.
Partial Class Form1
    Private WithEvents PhotoAddMenuItem As New ToolStripMenuItem("写真の取り込み(&I)...") With {.Name = "PhotoAddMenuItem"}

    Private Sub Form1_LoadPhotoAdd(sender As Object, e As EventArgs) Handles MyBase.Load
        ToolMenuItem.DropDownItems.Add(PhotoAddMenuItem)
    End Sub

    Private Sub PhotoAddMenuItem_Click(sender As Object, e As EventArgs) Handles PhotoAddMenuItem.Click
        Dim hizuke As String = CurDate.ToString("yyyyMMdd")
        Dim picFolder As String = TALNOREL_Path & "IMAGE\" & hizuke & "\"
        Dim thumbsFolder As String = TALNOREL_Path & "IMAGE\Thumbs\" & hizuke & "\"
        Dim iniFile As String = picFolder & hizuke & ".txt"

        ' The day takes photos up to the 掲載件数上限 (Photo\PicMaxKensu).
        Dim picKensu As Integer = 0
        Dim picPath() As String = {}
        If Directory.Exists(picFolder) Then Call New LorraRia.PictureReadAndDisp2().PicPathAndNameGetSub(picFolder, hizuke, picKensu, picPath)
        Dim maxCtr As Integer = CInt(GetSetting("TALNOREL_Diary.NP", "Photo", "PicMaxKensu", "99")) - picKensu
        If maxCtr <= 0 Then
            MsgBox(CurDate.ToString("yyyy/MM/dd") & "の掲載件数は上限に達しています。これ以上写真を掲載することはできません", MsgBoxStyle.Exclamation, "徒然Diary.NX")
            Exit Sub
        End If

        Dim frm As New DrabeMex.NX.frmPhotoAdd(True, maxCtr)
        If frm.updateLink Then
            Directory.CreateDirectory(picFolder)
            Directory.CreateDirectory(thumbsFolder)
            Dim names As List(Of String) = picPath.Take(picKensu).Select(Function(p) Path.GetFileName(p)).ToList()
            For i As Integer = 0 To maxCtr - 1
                Dim img As Image = frm.picImageArrayLink(i)
                If img Is Nothing Then Continue For
                ' A name the day already holds gets the first free "_n", as 014's photo copy does.
                Dim orgName As String = Path.GetFileName(frm.picFullPathArrayLink(i))
                Dim name As String = orgName
                Dim k As Integer = 0
                While File.Exists(picFolder & name)
                    k += 1
                    name = Path.GetFileNameWithoutExtension(orgName) & "_" & k & Path.GetExtension(orgName)
                End While
                PhotoSaveSub(img, picFolder, thumbsFolder, name)
                If frm.picCommentArrayLink(i) <> "" Then WritePrivateProfileString("記念写真コメント", name, frm.picCommentArrayLink(i), iniFile)
                names.Add(name)
            Next
            ' The whole order is written, the day's photos first, so a day listed without one keeps them.
            For n As Integer = 0 To names.Count - 1
                WritePrivateProfileString("並び順", n.ToString("00"), names(n), iniFile)
            Next
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Saves a photo of the day as picFolder\name in the format its extension names (JPEG otherwise),
    ''' and its thumbnail (at most 160 px a side) as thumbsFolder\name. 014's photo list saves through it too.
    ''' </summary>
    Private Sub PhotoSaveSub(img As Image, picFolder As String, thumbsFolder As String, name As String)
        Dim fmt As ImageFormat = ImageFormat.Jpeg
        Select Case Path.GetExtension(name).ToLower
            Case ".png" : fmt = ImageFormat.Png
            Case ".gif" : fmt = ImageFormat.Gif
            Case ".bmp" : fmt = ImageFormat.Bmp
        End Select
        ' Streams, so the "\" paths resolve under Mono as well (MONO_IOMAP).
        Using fs As New FileStream(picFolder & name, FileMode.Create)
            img.Save(fs, fmt)
        End Using
        Dim r As Double = Math.Min(1, 160 / Math.Max(img.Width, img.Height))
        Using thumb As New Bitmap(img, Math.Max(1, CInt(img.Width * r)), Math.Max(1, CInt(img.Height * r))),
              fs As New FileStream(thumbsFolder & name, FileMode.Create)
            thumb.Save(fs, fmt)
        End Using
    End Sub
End Class
End Namespace
