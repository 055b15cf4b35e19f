Imports TRZR_Help.NX

Public Class HelpTests

    <Fact>
    Public Sub HelpOpensThePageAtTheCallersSection()
        ' The part after "#" names a section of the page; the test expects the page to open with
        ' that section's heading selected.
        Dim f As New frmHelp With {.cmdLinkAddress = "Futai.htm#3015"}
        f.Show()
        Application.DoEvents()
        Dim opened As Form = Application.OpenForms("frmHelp")
        Assert.Same(f, opened)
        Assert.Equal("徒然マネー", CType(opened.Controls("RichTextBox1"), RichTextBox).SelectedText)
        f.Close()
    End Sub

End Class
