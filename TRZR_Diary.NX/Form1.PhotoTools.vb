Imports System.IO
Imports System.Xml
Imports System.Drawing.Imaging
Namespace TRZR_Diary.NX
' 014 photo tools. From the Tool menu: the day's photo list (resize, trim, adjust, draw text, comment,
' delete, reorder, copy to another day, print), saved back into IMAGE\yyyyMMdd\ (photos, thumbnails in
' IMAGE\Thumbs\yyyyMMdd\, and the INI yyyyMMdd.txt's order and comments). The photo frame keeps ten
' photos in root\PhotoFrameFolder (ImageData\<slot>.<ext>, StringData\<slot>.png text layers,
' XmlData\PFrameXmFile.xml): its photos are updated from a ToolStrip3 button (a balloon pointing at it);
' the photo it shows and that photo's text layer are chosen from the Tool menu.
Partial Class Form1
    Private WithEvents PhotoListMenuItem As New ToolStripMenuItem("記念写真の編集(&L)...") With {.Name = "PhotoListMenuItem"}
    Private WithEvents tsPhotoFrame As New ToolStripButton("フォトフレーム") With {.Name = "tsPhotoFrame", .ToolTipText = "フォトフレームの写真の更新"}
    Private WithEvents PhotoFrameSelMenuItem As New ToolStripMenuItem("フォトフレームの写真の切り替え(&W)...") With {.Name = "PhotoFrameSelMenuItem"}
    Private WithEvents PhotoFrameStrMenuItem As New ToolStripMenuItem("フォトフレームの文字入れ(&R)...") With {.Name = "PhotoFrameStrMenuItem"}
    ''' <summary>The photo frame's slot (0-9) that the frame shows.</summary>
    Friend PhotoFrameIdx As Integer

    Private Sub Form1_LoadPhotoTools(sender As Object, e As EventArgs) Handles MyBase.Load
        ToolMenuItem.DropDownItems.AddRange({PhotoListMenuItem, PhotoFrameSelMenuItem, PhotoFrameStrMenuItem})
        ToolStrip3.Items.Add(tsPhotoFrame)
    End Sub

    Private Sub PhotoListMenuItem_Click(sender As Object, e As EventArgs) Handles PhotoListMenuItem.Click
        Dim hizuke As String = CurDate.ToString("yyyyMMdd")
        Dim picFolder As String = TALNOREL_Path & "IMAGE\" & hizuke & "\"
        Dim thumbsFolder As String = TALNOREL_Path & "IMAGE\Thumbs\" & hizuke & "\"
        Dim maxKensu As Integer = CInt(GetSetting("TALNOREL_Diary.NP", "Photo", "PicMaxKensu", "99"))
        Dim kensu As Integer
        Dim names(maxKensu - 1) As String, images(maxKensu - 1) As Image, thumbs(maxKensu - 1) As Image, comments(maxKensu - 1) As String
        Call New LorraRia.PictureReadAndDisp2().PictureReadAndDisp2(kensu, names, images, thumbs, comments, hizuke, TALNOREL_Path & "IMAGE\", TALNOREL_Path & "IMAGE\Thumbs\")
        If kensu = 0 Then
            MsgBox(CurDate.ToString("yyyy/MM/dd") & "には記念写真が掲載されていません", MsgBoxStyle.Information, "徒然Diary.NX")
            Exit Sub
        End If
        ReDim Preserve names(kensu - 1), images(kensu - 1), comments(kensu - 1)
        For i As Integer = 0 To kensu - 1
            If comments(i) Is Nothing Then comments(i) = ""
        Next
        Dim orgNames() As String = CType(names.Clone(), String())

        ' The photo keyword list (017's), which the list hands on.
        Dim keywordDoc As New XmlDocument
        Try
            Using sr As New StreamReader(GetSetting("TALNOREL_Diary.NP", "PhotoKeyword", "xmlFilePath", ""), System.Text.Encoding.GetEncoding("shift_jis"))
                keywordDoc.Load(sr)
            End Using
        Catch ex As Exception
        End Try

        Using frm As New BrineDor.NX.frmPhotoList(keywordDoc) With {.CurDateLink = CurDate, .ImageKensuLink = kensu,
                .ImageArrayLink = images, .FileNameArrayLink = names, .CommentArrayLink = comments, .ImageUpdateFlagArrayLink = New Boolean(kensu - 1) {}}
            frm.ShowDialog(Me)
            If Not (frm.GetImageUpdateFlagLink OrElse frm.GetCommentUpdateFlagLink) Then Exit Sub
            Dim n As Integer = frm.ImageKensuLink
            Dim newNames() As String = frm.FileNameArrayLink.Take(n).ToArray()
            ' Photos deleted from the list leave the day.
            For Each name As String In orgNames.Except(newNames)
                File.Delete(picFolder & name)
                File.Delete(thumbsFolder & name)
            Next
            ' Edited photos and their thumbnails are written again.
            Directory.CreateDirectory(thumbsFolder)
            For i As Integer = 0 To n - 1
                If frm.ImageUpdateFlagArrayLink(i) Then PhotoSaveSub(frm.ImageArrayLink(i), picFolder, thumbsFolder, newNames(i))
            Next
            ' The order and the comments are written anew.
            Dim iniFile As String = picFolder & hizuke & ".txt"
            WritePrivateProfileString("並び順", Nothing, Nothing, iniFile)
            WritePrivateProfileString("記念写真コメント", Nothing, Nothing, iniFile)
            For i As Integer = 0 To n - 1
                WritePrivateProfileString("並び順", i.ToString("00"), newNames(i), iniFile)
                If frm.CommentArrayLink(i) <> "" Then WritePrivateProfileString("記念写真コメント", newNames(i), frm.CommentArrayLink(i), iniFile)
            Next
        End Using
    End Sub

    ''' <summary>The photo frame's folders (made on first use) and its ten slots' photo paths ("" = empty).</summary>
    Private Function PhotoFramePaths() As String()
        Dim dataFolder As String = TALNOREL_Path & "PhotoFrameFolder"
        Directory.CreateDirectory(dataFolder & "\ImageData")
        Directory.CreateDirectory(dataFolder & "\StringData")
        Directory.CreateDirectory(dataFolder & "\XmlData")
        If Not File.Exists(dataFolder & "\XmlData\PFrameXmFile.xml") Then
            Dim doc As New XmlDocument
            doc.LoadXml("<?xml version='1.0' encoding='shift_jis'?><PFrameRoot></PFrameRoot>")
            doc.Save(dataFolder & "\XmlData\PFrameXmFile.xml")
        End If
        Dim paths(9) As String
        For i As Integer = 0 To 9
            paths(i) = If(Directory.GetFiles(dataFolder & "\ImageData", i & ".*").FirstOrDefault(), "")
        Next
        Return paths
    End Function

    Private Sub tsPhotoFrame_Click(sender As Object, e As EventArgs) Handles tsPhotoFrame.Click
        Dim dataFolder As String = TALNOREL_Path & "PhotoFrameFolder"
        Using frm As New BrineDor.NX.frmPhotoFrame With {.PathLink = PhotoFramePaths(), .CurGroupLink = 0,
                .TStrip3LocLink = ToolStrip3.PointToScreen(tsPhotoFrame.Bounds.Location), .heightLink = tsPhotoFrame.Height,
                .DataFolderLink = dataFolder, .PhotoFolderLink = dataFolder & "\ImageData", .StringFolderLink = dataFolder & "\StringData",
                .PFrameXmlLink = dataFolder & "\XmlData\PFrameXmFile.xml"}
            frm.ShowDialog(Me)
            ' The frame keeps its photo unless that slot was emptied; then it shows the first photo there is.
            If frm.UpdateLink AndAlso frm.PathArrayLink(PhotoFrameIdx) = "" Then
                PhotoFrameIdx = Math.Max(0, Array.FindIndex(frm.PathArrayLink, Function(p) p <> ""))
            End If
        End Using
    End Sub

    Private Sub PhotoFrameSelMenuItem_Click(sender As Object, e As EventArgs) Handles PhotoFrameSelMenuItem.Click
        Using frm As New BrineDor.NX.frmPhotoFrame2(PhotoFramePaths(), PhotoFrameIdx)
            If frm.SelectedIdxLink >= 0 Then PhotoFrameIdx = frm.SelectedIdxLink
        End Using
    End Sub

    ''' <summary>
    ''' The text layer of the photo the frame shows: drawn over the photo fitted into a 400 x 300 frame
    ''' (or where its PFrameData record puts it), kept as StringData\&lt;slot&gt;.png, removed when deleted.
    ''' </summary>
    Private Sub PhotoFrameStrMenuItem_Click(sender As Object, e As EventArgs) Handles PhotoFrameStrMenuItem.Click
        Dim photoPath As String = PhotoFramePaths()(PhotoFrameIdx)
        If photoPath = "" Then
            MsgBox("フォトフレームに写真がありません", MsgBoxStyle.Information, "徒然Diary.NX")
            Exit Sub
        End If
        Dim layerPath As String = TALNOREL_Path & "PhotoFrameFolder\StringData\" & PhotoFrameIdx & ".png"
        Dim photo As Image, layer As Image = Nothing
        photo = Image.FromStream(New MemoryStream(File.ReadAllBytes(photoPath)), True, True)
        If File.Exists(layerPath) Then
            layer = Image.FromStream(New MemoryStream(File.ReadAllBytes(layerPath)))
        End If
        Dim frame As New Size(400, 300)
        Dim r As Double = Math.Min(frame.Width / photo.Width, frame.Height / photo.Height)
        Dim box As New Rectangle(0, 0, CInt(photo.Width * r), CInt(photo.Height * r))
        box.Location = New Point((frame.Width - box.Width) \ 2, (frame.Height - box.Height) \ 2)
        Dim doc As New XmlDocument
        Using sr As New StreamReader(TALNOREL_Path & "PhotoFrameFolder\XmlData\PFrameXmFile.xml", System.Text.Encoding.GetEncoding("shift_jis"))
            doc.Load(sr)
        End Using
        Dim rec As XmlElement = CType(doc.SelectSingleNode("//PFrameData[@name='" & PhotoFrameIdx & "']"), XmlElement)
        If rec IsNot Nothing Then box = New Rectangle(CInt(rec("Left").InnerText), CInt(rec("Top").InnerText), CInt(rec("Width").InnerText), CInt(rec("Height").InnerText))

        Using frm As New BrineDor.NX.frmPfDrawString With {.SrcImageLink = photo, .SrcStringImageLink = layer,
                .PanelSizeLink = New Point(frame.Width, frame.Height), .PicBoxLocationLink = box.Location, .PicBoxSizeLink = New Point(box.Width, box.Height)}
            frm.ShowDialog(Me)
            If frm.UpdateFlagLink Then
                If frm.CurStringImageLink Is Nothing Then
                    File.Delete(layerPath)
                Else
                    Using fs As New FileStream(layerPath, FileMode.Create)
                        frm.CurStringImageLink.Save(fs, ImageFormat.Png)
                    End Using
                End If
            End If
        End Using
    End Sub
End Class
End Namespace
