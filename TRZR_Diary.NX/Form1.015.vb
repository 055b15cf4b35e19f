Namespace TRZR_Diary.NX
' Openers of 015 (imports into the diary): mail over POP3 and Pocket folders from ToolStrip3 buttons
' (the balloons point at the button's screen location and height), external files from the File menu.
Partial Class Form1
    Private Sub Form1_015_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tsPOP3 As New ToolStripButton("メール取込") With {.Name = "tsPOP3"}
        AddHandler tsPOP3.Click, Sub() Call New ZenmeVan.NX.frmPOP3(ToolStrip3.PointToScreen(tsPOP3.Bounds.Location), tsPOP3.Height).Dispose()
        Dim tsPocket As New ToolStripButton("Pocket取込") With {.Name = "tsPocket"}
        AddHandler tsPocket.Click, Sub() Call New ZenmeVan.NX.frmPocket(ToolStrip3.PointToScreen(tsPocket.Bounds.Location), tsPocket.Height).Dispose()
        ToolStrip3.Items.AddRange({tsPOP3, tsPocket})
        Dim ExternalDataMenuItem As New ToolStripMenuItem("外部データの取り込み") With {.Name = "ExternalDataMenuItem"}
        AddHandler ExternalDataMenuItem.Click, Sub() Call New ZenmeVan.NX.frmExternalData().Dispose()
        FileMenuItem.DropDownItems.Insert(0, ExternalDataMenuItem)
    End Sub
End Class
End Namespace
