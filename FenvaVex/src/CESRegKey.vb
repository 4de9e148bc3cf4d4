' Holds a registry key path and hive name as shared string constants.
Namespace FenvaVex
Public Class CESRegKey
    Public Const cstRegKey As String = "SOFTWARE\Cynoren\ES2016"
    Public Const HKEY_LOCAL_MACHINE As String = "HKEY_LOCAL_MACHINE"
End Class
End Namespace
