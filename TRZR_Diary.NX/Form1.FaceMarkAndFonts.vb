Namespace TRZR_Diary.NX
' 017 input aids: the face-mark panel and the photo paste from ToolStrip3 buttons (the tools check and
' enable them), and from the Tools menu with the one-touch fonts and the holiday corrections.
Partial Class Form1
    Friend WithEvents tsFaceMarkAdd As New ToolStripButton("顔文字") With {.Name = "tsFaceMarkAdd", .ToolTipText = "顔文字パネル"}
    Friend WithEvents tsPhotoPaste As New ToolStripButton("写真貼付") With {.Name = "tsPhotoPaste", .ToolTipText = "写真の貼り付け"}
    Private WithEvents PhotoPasteClipMenuItem As New ToolStripMenuItem("写真の貼り付け（クリップボード）") With {.Name = "PhotoPasteClipMenuItem"}

    Private Sub Form1_LoadFaceMarkAndFonts(sender As Object, e As EventArgs) Handles MyBase.Load
        ToolStrip3.Items.AddRange({tsFaceMarkAdd, tsPhotoPaste})
        ToolMenuItem.DropDownItems.AddRange({
            New ToolStripMenuItem("顔文字パネル(&F)", Nothing, AddressOf tsFaceMarkAdd_Click, "FaceMarkMenuItem"),
            New ToolStripMenuItem("組み合わせフォントの登録(&O)...", Nothing, Sub() Call New VelbeVan.NX.frmOneTouchFont().Dispose(), "OneTouchFontMenuItem"),
            New ToolStripMenuItem("国民の祝日の補正(&H)...", Nothing, AddressOf IwaiHoseiMenuItem_Click, "IwaiHoseiMenuItem"),
            New ToolStripMenuItem("写真の貼り付け（参照）(&P)...", Nothing, AddressOf tsPhotoPaste_Click, "PhotoPasteMenuItem"),
            PhotoPasteClipMenuItem})
    End Sub

    ''' <summary>Opens the face-mark panel on root\faceXmlFile.xml, or closes it when it is open (the button is checked).</summary>
    Private Sub tsFaceMarkAdd_Click(sender As Object, e As EventArgs) Handles tsFaceMarkAdd.Click
        Dim panel As Form = Application.OpenForms.OfType(Of VelbeVan.NX.frmFaceMarkAdd)().FirstOrDefault()
        If panel IsNot Nothing Then
            panel.Close()
        Else
            Call New VelbeVan.NX.frmFaceMarkAdd(Me, TALNOREL_Path & "faceXmlFile.xml").Show(Me)
        End If
    End Sub

    ''' <summary>The holiday corrections go to root\hoseiXmlFile.xml, which the schedule reads.</summary>
    Private Sub IwaiHoseiMenuItem_Click(sender As Object, e As EventArgs)
        Using frm As New VelbeVan.NX.frmIwaiHosei With {.hoseiXmlPath = TALNOREL_Path & "hoseiXmlFile.xml"}
            frm.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>Pastes a photo file into the last focused text box (ActiveCtl) through the photo-paste window.</summary>
    Private Sub tsPhotoPaste_Click(sender As Object, e As EventArgs) Handles tsPhotoPaste.Click
        Using dlg As New OpenFileDialog With {.Title = "写真ファイルを選択してください", .RestoreDirectory = True,
                .Filter = "画像ファイル(*.jpg;*.jpeg;*.png;*.gif;*.bmp)|*.jpg;*.jpeg;*.png;*.gif;*.bmp|すべてのファイル(*.*)|*.*"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            Try
                Call New VelbeVan.NX.frmPhotoRtbPaste(Me, "Main", Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(dlg.FileName)), True, True)).Show(Me)
            Catch ex As Exception
                MsgBox("写真の取り込みに失敗しました", MsgBoxStyle.Information, "徒然Diary.NX")
            End Try
        End Using
    End Sub

    ''' <summary>Pastes the clipboard's image the same way; offered only while the clipboard holds one.</summary>
    Private Sub PhotoPasteClipMenuItem_Click(sender As Object, e As EventArgs) Handles PhotoPasteClipMenuItem.Click
        Call New VelbeVan.NX.frmPhotoRtbPaste(Me, "Main", Clipboard.GetImage()).Show(Me)
    End Sub

    Private Sub ToolMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles ToolMenuItem.DropDownOpening
        PhotoPasteClipMenuItem.Enabled = Clipboard.ContainsImage()
    End Sub
End Class
End Namespace
