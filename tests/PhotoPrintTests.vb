Imports TALNOREL_PhotoPrint.NX

Public Class PhotoPrintTests

    <Fact>
    Public Sub PrintButtonPrintsThePhotoToThePdfQueue()
        Dim photo As New Bitmap(400, 300)
        Using g As Graphics = Graphics.FromImage(photo)
            g.Clear(Color.SteelBlue)
        End Using
        Dim f As New frmSinglePrint With {.cmdImgTypePro = 0, .cmdImageDataPro = photo, .cmdDatePro = "2024/03/05", .cmdCommentDataPro = "海辺" & vbTab & "夕方"}
        ' PrintsAPdf lists the PDF folder before this action runs, so only a file created by the
        ' click counts, and it then waits up to a minute for a new PDF holding a page.
        Assert.True(PrintsAPdf(Sub()
                                   f.Show()
                                   Application.DoEvents()
                                   ' Find with True also searches nested containers, so btnPrint
                                   ' is found wherever it sits in the form's layout.
                                   DirectCast(f.Controls.Find("btnPrint", True)(0), Button).PerformClick()
                                   Assert.False(f.Visible)
                                   f.Dispose()
                               End Sub))
    End Sub

End Class
