Imports TALNOREL_PhotoPrint.NX

Public Class PhotoPrintTests

    ' Prints to the default queue, the cups-pdf printer .ci/run adds; cups-pdf writes the PDF to
    ' ~/PDF of the user the job runs as (the home /etc/passwd gives, not $HOME).
    <Fact>
    Public Sub PrintButtonPrintsThePhotoToThePdfQueue()
        Dim home As String = File.ReadAllLines("/etc/passwd").First(Function(l) l.StartsWith(Environment.UserName & ":")).Split(":"c)(5)
        Dim pdfDir As String = Path.Combine(home, "PDF")
        Directory.CreateDirectory(pdfDir)
        Dim before As String() = Directory.GetFiles(pdfDir, "*.pdf")
        Dim photo As New Bitmap(400, 300)
        Using g As Graphics = Graphics.FromImage(photo)
            g.Clear(Color.SteelBlue)
        End Using
        Dim f As New frmSinglePrint With {.cmdImgTypePro = 0, .cmdImageDataPro = photo, .cmdDatePro = "2024/03/05", .cmdCommentDataPro = "海辺" & vbTab & "夕方"}
        f.Show()
        Application.DoEvents()
        DirectCast(f.Controls.Find("btnPrint", True)(0), Button).PerformClick()
        Assert.False(f.Visible)
        f.Dispose()
        ' Waits for a new PDF that holds a page (a file still being written may not yet).
        Dim printed As Boolean = False
        Dim limit As Date = Now.AddSeconds(60)
        Do While Not printed AndAlso Now < limit
            Threading.Thread.Sleep(500)
            printed = Directory.GetFiles(pdfDir, "*.pdf").Except(before).Any(Function(p) Text.RegularExpressions.Regex.IsMatch(File.ReadAllText(p), "/Type\s*/Page\b"))
        Loop
        Assert.True(printed)
    End Sub

End Class
