Namespace LorraRia
''' <summary>
''' The keyboard-shortcut guide that the main windows of 001 and 010 open once, on their first
''' start: the keys those windows define.
''' </summary>
Public Class frmShortCutGuide
End Class
End Namespace
