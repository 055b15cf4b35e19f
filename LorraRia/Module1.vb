Namespace LorraRia
''' <summary>
''' Module1 declares no members, so it adds nothing to the namespace.
''' </summary>
Module Module1

End Module
End Namespace
