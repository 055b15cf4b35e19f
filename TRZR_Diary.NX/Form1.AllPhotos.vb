Namespace TRZR_Diary.NX
' 018: the all-photos viewer and the caption search, from the View menu. Each window shows itself
' modally from its constructor and reads the data root from the settings.
Partial Class Form1
    Private Sub Form1_LoadAllPhotos(sender As Object, e As EventArgs) Handles MyBase.Load
        ViewMenuItem.DropDownItems.AddRange({
            New ToolStripMenuItem("記念写真の全件ビューア(&A)...", Nothing, Sub() Call New QuaroRo.NX.frmNormalView().Dispose()) With {.Name = "NormalViewMenuItem"},
            New ToolStripMenuItem("記念写真の検索(&K)...", Nothing, Sub() Call New QuaroRo.NX.frmSearchView().Dispose()) With {.Name = "SearchViewMenuItem"}})
    End Sub
End Class
End Namespace
