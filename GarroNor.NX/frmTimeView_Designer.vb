' Adds two public labels to the form, declared WithEvents so handlers can attach through Handles
' clauses.
Namespace GarroNor.NX
Partial Class frmTimeView
    Inherits System.Windows.Forms.Form

    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
End Class
End Namespace
