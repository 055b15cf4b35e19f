Module Module1

    Public Declare Function GetPrivateProfileString Lib "kernel32" _
                                 Alias "GetPrivateProfileStringA" _
                                 (ByVal lpAppName As String, _
                                  ByVal lpKeyName As String, _
                                  ByVal lpDefault As String, _
                                  ByVal lpReturnedString As String, _
                                  ByVal nSize As Integer, _
                                  ByVal inifilename As String) As Integer       'API用関数宣言


    Public Declare Function GetPrivateProfileSection Lib "kernel32" _
                            Alias "GetPrivateProfileSectionA" _
                            (ByVal lpAppName As String,
                             ByVal lpReturnedString As String,
                             ByVal nSize As Integer,
                             ByVal lpFileName As String) As Integer 'API用関数宣言

End Module
