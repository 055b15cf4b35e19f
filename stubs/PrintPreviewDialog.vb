' Stand-in for the print button of Windows Forms' PrintPreviewDialog: Mono's dialog only writes
' "do print here" when it is pressed. This subclass, found first by the parts' unqualified
' "New PrintPreviewDialog", prints the previewed document on that button; the rest is Mono's dialog.
' Mono draws a landscape document's pages landscape and also gives CUPS its landscape option, which
' turns each page after the first a quarter; so the print hands CUPS its pages as drawn.
Imports System.Drawing.Printing
Imports HarmonyLib

Public Class PrintPreviewDialog
    Inherits System.Windows.Forms.PrintPreviewDialog

    Shared Sub New()
        Dim cups As Type = GetType(PrinterSettings).Assembly.GetType("System.Drawing.Printing.PrintingServicesUnix")
        If cups IsNot Nothing Then Call New Harmony("PrintPreviewDialog").Patch(AccessTools.Method(cups, "GetCupsOptions"), prefix:=New HarmonyMethod(GetType(PrintPreviewDialog), NameOf(AsDrawn)))
    End Sub

    ''' <summary>The page settings Mono's GetCupsOptions hands CUPS: the document's, upright.</summary>
    Private Shared Sub AsDrawn(ByRef page_settings As PageSettings)
        page_settings = CType(page_settings.Clone(), PageSettings)
        page_settings.Landscape = False
    End Sub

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
