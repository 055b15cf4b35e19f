Namespace TRZR_Diary.NX

Partial Class Form1
    ' 020 記念日・年中行事の登録
    Private Sub Form1_LoadAnniversaries(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim item As New ToolStripMenuItem("記念日・年中行事の登録")
        AddHandler item.Click, Sub() KinenbiOpenSub()
        ToolMenuItem.DropDownItems.Add(item)
    End Sub

    ''' <summary>Opens the anniversaries calendar on root\kinenbiXmlFile.xml, creating it when missing; the window saves the file itself.</summary>
    Public Sub KinenbiOpenSub()
        Dim path As String = TALNOREL_Path & "kinenbiXmlFile.xml"
        Dim doc As New Xml.XmlDocument
        ' When the file is missing, an empty 記念日Root document is saved first, so the Load below
        ' always has a file to read.
        If Not IO.File.Exists(path) Then
            doc.LoadXml("<?xml version='1.0' encoding='shift_jis'?><記念日Root></記念日Root>")
            doc.Save(path)
        End If
        doc.Load(path)
        ' The window gets both the path and the loaded document, and Using disposes it once the
        ' modal dialog closes.
        Using frm As New DalmeVo.NX.frmMain With {.KinenbiXMLPath = path, .xmlDocLink = doc}
            frm.ShowDialog(Me)
        End Using
    End Sub
End Class
End Namespace
