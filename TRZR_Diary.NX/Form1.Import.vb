Namespace TRZR_Diary.NX
' Openers of 015 (imports into the diary): mail over POP3 and Pocket folders from ToolStrip3 buttons
' (the balloons point at the button's screen location and height), external files from the File menu.
' Each window imports modally from its constructor; the day shown is then read again.
Partial Class Form1
    Private Sub Form1_LoadImport(sender As Object, e As EventArgs) Handles MyBase.Load
        ToolStrip3.Items.AddRange({New ToolStripButton("メール取込", Nothing, AddressOf ImportButtons_Click, "tsPOP3"),
                                   New ToolStripButton("Pocket取込", Nothing, AddressOf ImportButtons_Click, "tsPocket")})
        FileMenuItem.DropDownItems.Insert(0, New ToolStripMenuItem("外部データの取り込み", Nothing, AddressOf ImportButtons_Click, "ExternalDataMenuItem"))
    End Sub

    Private Sub ImportButtons_Click(sender As Object, e As EventArgs)
        Dim item As ToolStripItem = CType(sender, ToolStripItem)
        Dim loc As Point = ToolStrip3.PointToScreen(item.Bounds.Location)
        Select Case item.Name
            Case "tsPOP3"
                Call New ZenmeVan.NX.frmPOP3(loc, item.Height).Dispose()
            Case "tsPocket"
                Call New ZenmeVan.NX.frmPocket(loc, item.Height).Dispose()
            Case Else
                Call New ZenmeVan.NX.frmExternalData().Dispose()
        End Select
        DayDispSub()
    End Sub
End Class
End Namespace
