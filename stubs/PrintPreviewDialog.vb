' Stand-in for the print button of Windows Forms' PrintPreviewDialog: Mono's dialog only writes
' "do print here" when it is pressed. This subclass, found first by the parts' unqualified
' "New PrintPreviewDialog", prints the previewed document on that button; the rest is Mono's dialog.
Imports System.Drawing.Printing

Public Class PrintPreviewDialog
    Inherits System.Windows.Forms.PrintPreviewDialog

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        For Each c As Control In Controls
            If TypeOf c Is ToolBar Then AddHandler CType(c, ToolBar).ButtonClick, AddressOf PrintButtonClick
        Next
    End Sub

    Private Sub PrintButtonClick(sender As Object, e As ToolBarButtonClickEventArgs)
        ' Mono's print button is the one tagged 0; the preview leaves its own controller on the document.
        If TypeOf e.Button.Tag Is Integer AndAlso CInt(e.Button.Tag) = 0 AndAlso Document IsNot Nothing Then
            Document.PrintController = New StandardPrintController
            Document.Print()
        End If
    End Sub

End Class
