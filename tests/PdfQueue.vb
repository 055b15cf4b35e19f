''' <summary>
''' The cups-pdf queue .ci/run adds as the default printer writes each job to ~/PDF of the user it
''' runs as (the home /etc/passwd gives, not $HOME).
''' </summary>
Public Module PdfQueue

    ''' <summary>Runs print and tells whether a new PDF holding a page appeared within a minute.</summary>
    Public Function PrintsAPdf(print As Action) As Boolean
        Dim home As String = File.ReadAllLines("/etc/passwd").First(Function(l) l.StartsWith(Environment.UserName & ":")).Split(":"c)(5)
        Dim pdfDir As String = Path.Combine(home, "PDF")
        Directory.CreateDirectory(pdfDir)
        Dim before As String() = Directory.GetFiles(pdfDir, "*.pdf")
        print()
        ' A file still being written may not hold its page yet.
        Dim limit As Date = Now.AddSeconds(60)
        Do While Now < limit
            Threading.Thread.Sleep(500)
            If Directory.GetFiles(pdfDir, "*.pdf").Except(before).Any(Function(p) Text.RegularExpressions.Regex.IsMatch(File.ReadAllText(p), "/Type\s*/Page\b")) Then Return True
        Loop
        Return False
    End Function

End Module
