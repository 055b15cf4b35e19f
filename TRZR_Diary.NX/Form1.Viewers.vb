Namespace TRZR_Diary.NX
' Openers of 012 (the diary viewers). Each viewer's constructor shows the window itself, on the day
' shown; the search window returns the day (and page) picked for the input screen.
Partial Class Form1
    Friend WithEvents tsSearch As ToolStripButton

    Private Sub Form1_LoadViewers(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim items As New List(Of ToolStripItem)
        For Each v In {"ノートビューア", "テーブルビューア", "バッチビューア", "マルチビューア", "お天気ビューア"}
            Dim m As New ToolStripMenuItem(v) With {.Name = "ViewerMenuItem" & items.Count}
            AddHandler m.Click, AddressOf ViewerMenuItems_Click
            items.Add(m)
        Next
        ViewMenuItem.DropDownItems.AddRange(items.ToArray())
        Dim ExportMenuItem As New ToolStripMenuItem("エクスポート") With {.Name = "ExportMenuItem"}
        AddHandler ExportMenuItem.Click, Sub() Call New JaldaZa.NX.frmExport().Dispose()
        FileMenuItem.DropDownItems.Insert(0, ExportMenuItem)
        tsSearch = New ToolStripButton("全文検索") With {.Name = "tsSearch"}
        ToolStrip3.Items.Add(tsSearch)
    End Sub

    Private Sub ViewerMenuItems_Click(sender As Object, e As EventArgs)
        Dim today As String = CurDate.ToString("yyyy/MM/dd")
        Select Case CType(sender, ToolStripItem).Name
            Case "ViewerMenuItem0" : Call New JaldaZa.NX.frmNoteView(today, 0).Dispose()
            Case "ViewerMenuItem1" : Call New JaldaZa.NX.frmTableView(today, 0).Dispose()
            Case "ViewerMenuItem2" : Call New JaldaZa.NX.frmBatchView(CurDate.ToString("yyyy/MM")).Dispose()
            Case "ViewerMenuItem3" : Call New JaldaZa.NX.frmMultiview(today, 0).Dispose()
            Case "ViewerMenuItem4" : Call New JaldaZa.NX.frmWeatherView(CurDate).Dispose()
        End Select
    End Sub

    Private Sub tsSearch_Click(sender As Object, e As EventArgs) Handles tsSearch.Click
        Dim f As New JaldaZa.NX.frmSearch(Me, "", tsSearch)
        ' DateLink is the day picked with "open the input screen" ("" when none).
        If f.DateLink <> "" Then DateTimePicker1.Value = CDate(f.DateLink)
        f.Dispose()
    End Sub
End Class
End Namespace
