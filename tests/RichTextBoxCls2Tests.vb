Imports System.Drawing.Printing

Public Class RichTextBoxCls2Tests

    ''' <summary>
    ''' Forty lines of mixed Japanese and English, each ending in a line feed, give the paging test
    ''' enough text for more than one page in a 500×600 margin box. The first four characters get a
    ''' 20-point font, so the text has mixed line heights.
    ''' </summary>
    Private Shared Function LongText() As System.Users.RichTextBoxCls2
        Dim rtb As New System.Users.RichTextBoxCls2
        For i As Integer = 1 To 40
            rtb.AppendText("第" & i & "段落 今日は良い天気でした。散歩に出かけて、公園で桜を見ました。The quick brown fox jumps over the lazy dog." & vbLf)
        Next
        rtb.Select(0, 4)
        rtb.SelectionFont = New Font(rtb.Font.FontFamily, 20)
        Return rtb
    End Function

    ''' <summary>As the print windows do: pages follow while Print returns less than TextLength.</summary>
    <Fact>
    Public Sub PrintsEveryCharacterOnceOverPagesWithHeaderAndFooter()
        Dim rtb As System.Users.RichTextBoxCls2 = LongText()
        Dim margins As New Rectangle(80, 80, 500, 600)
        Dim printPosition As Integer = 0
        Dim pageCtr As Integer = 0
        ' Each pass draws one page on a fresh white 660×760 bitmap, starting where the previous
        ' Print call stopped, until the returned position reaches TextLength.
        Do
            pageCtr += 1
            Using page As New Bitmap(660, 760), g As Graphics = Graphics.FromImage(page)
                g.Clear(Color.White)
                rtb.FromCharPos = printPosition
                rtb.ToCharPos = rtb.TextLength
                rtb.Header = "検索結果"
                rtb.Footer = "徒然Diary.NX"
                rtb.PageYesNo = True
                rtb.PageNumber = pageCtr
                rtb.BorberType = 3
                Dim nextPos As Integer = rtb.Print(New PrintPageEventArgs(g, margins, New Rectangle(0, 0, 660, 760), Nothing))
                ' Each page must advance the position, or the loop would never end.
                Assert.True(nextPos > printPosition)
                printPosition = nextPos
                ' With margins at x 80–580 and y 80–680, the header band is rows 0–77, the footer
                ' band is rows 682–759, and the right strip starts at x 582, leaving a 2-pixel gap
                ' beside each margin line.
                Assert.True(Inked(page, 0, 0, page.Width, margins.Top - 2), "header")
                Assert.True(Inked(page, 0, margins.Bottom + 2, page.Width, page.Height), "footer")
                Assert.False(Inked(page, margins.Right + 2, margins.Top, page.Width, margins.Bottom), "text past the margin")
            End Using
        Loop While printPosition < rtb.TextLength
        Assert.True(pageCtr > 1)
        Assert.Equal(rtb.TextLength, printPosition)
    End Sub

    <Fact>
    Public Sub PrintStopsAtToCharPos()
        Dim rtb As System.Users.RichTextBoxCls2 = LongText()
        Using page As New Bitmap(660, 760), g As Graphics = Graphics.FromImage(page)
            rtb.FromCharPos = 5
            rtb.ToCharPos = 30
            ' Print returns the character position it stopped at, so with ToCharPos 30 the result
            ' must be exactly 30.
            Assert.Equal(30, rtb.Print(New PrintPageEventArgs(g, New Rectangle(80, 80, 500, 600), New Rectangle(0, 0, 660, 760), Nothing)))
        End Using
    End Sub

    ''' <summary>
    ''' Scans x0 to x1-1 by y0 to y1-1 and returns True at the first pixel whose ARGB is not opaque
    ''' white. An empty box gives False.
    ''' </summary>
    Private Shared Function Inked(ByVal bmp As Bitmap, ByVal x0 As Integer, ByVal y0 As Integer, ByVal x1 As Integer, ByVal y1 As Integer) As Boolean
        For y As Integer = y0 To y1 - 1
            For x As Integer = x0 To x1 - 1
                If bmp.GetPixel(x, y).ToArgb <> Color.White.ToArgb Then Return True
            Next
        Next
        Return False
    End Function

End Class
