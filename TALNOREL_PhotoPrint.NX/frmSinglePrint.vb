Imports System.Drawing.Printing
Namespace TALNOREL_PhotoPrint.NX

''' <summary>
''' Previews and prints one image: a photo with its date and comment, or image data such as a
''' screen capture. Callers set the properties, then ShowDialog and Dispose.
''' </summary>
Public Class frmSinglePrint

    Public Enum ImgType
        Photo = 0
        ImageData = 1
    End Enum

    Public Property cmdImgTypePro As ImgType
    Public Property cmdImageDataPro As Image
    Public Property cmdDatePro As Date
    ' A photo's comment comes tab-separated; each part is printed on its own line.
    Public Property cmdCommentDataPro As String = ""

    Private Sub frmSinglePrint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For Each p As String In PrinterSettings.InstalledPrinters
            ComboBox1.Items.Add(p)
        Next
        If ComboBox1.Items.Count = 0 Then
            MsgBox("利用できるプリンタがありません", MsgBoxStyle.Information, "徒然Diary.NX")
            btnPrint.Enabled = False
            Exit Sub
        End If
        ' A new PrintDocument names the default printer.
        ComboBox1.SelectedItem = PrintDocument1.PrinterSettings.PrinterName
        PrintPreviewControl1.Document = PrintDocument1
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        PrintDocument1.PrinterSettings.PrinterName = ComboBox1.Text
        PrintPreviewControl1.InvalidatePreview()
    End Sub

    ' The image fills the margins keeping its proportions; a photo has its date above it and
    ' its comment lines below. The page is measured in hundredths of an inch, the text is 10 pt.
    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim area As RectangleF = e.MarginBounds
        Dim lines() As String = {}
        Dim em As Single = 10 * 100 / 72, lineH As Single = em * 1.5F
        If cmdImgTypePro = ImgType.Photo Then
            If cmdCommentDataPro <> "" Then lines = Split(cmdCommentDataPro, vbTab)
            area = New RectangleF(area.Left, area.Top + lineH, area.Width, area.Height - lineH * (lines.Length + 1))
        End If
        Dim scale As Single = Math.Min(area.Width / cmdImageDataPro.Width, area.Height / cmdImageDataPro.Height)
        Dim w As Single = cmdImageDataPro.Width * scale, h As Single = cmdImageDataPro.Height * scale
        Dim x As Single = area.Left + (area.Width - w) / 2
        e.Graphics.DrawImage(cmdImageDataPro, x, area.Top, w, h)
        If cmdImgTypePro = ImgType.Photo Then TextSub(e.Graphics, cmdDatePro.ToString("yyyy/MM/dd"), em, x, e.MarginBounds.Top)
        For i As Integer = 0 To lines.Length - 1
            TextSub(e.Graphics, lines(i), em, x, area.Top + h + lineH * (i + 0.3F))
        Next
    End Sub

    ' Text goes onto the page as a path: Mono's printing puts DrawString text at 100/72 times
    ' its place.
    Private Sub TextSub(g As Graphics, s As String, em As Single, x As Single, y As Single)
        Using gp As New Drawing2D.GraphicsPath
            gp.AddString(s, Me.Font.FontFamily, FontStyle.Regular, em, New PointF(x, y), StringFormat.GenericDefault)
            g.FillPath(Brushes.Black, gp)
        End Using
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Mono's preview leaves its own PrintController on the document; printing needs the standard one.
        PrintDocument1.PrintController = New StandardPrintController
        PrintDocument1.Print()
        Me.Close()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
End Namespace
