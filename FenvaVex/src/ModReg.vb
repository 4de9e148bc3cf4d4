Imports Microsoft.Win32
Namespace FenvaVex
''' <summary>
''' The client's registry values, under SOFTWARE\Cynoren\ES2016 (the user's key first, then the
''' machine's).
''' </summary>
Module ModReg
    Private Const cstAppKey As String = "SOFTWARE\Cynoren\ES2016"

    ''' <summary>The client's value name, "" when it is not set.</summary>
    Public Function GetReg(ByVal name As String) As String
        Dim v As String = GetRegKeyValue(CstRegKey.HKEY_CURRENT_USER, cstAppKey, name)
        If v = "" Then v = GetRegKeyValue(CstRegKey.HKEY_LOCAL_MACHINE, cstAppKey, name)
        Return v
    End Function

    ''' <summary>The value name of subKey under the root hKey (a CstRegKey.HKEY_* handle), "" when missing.</summary>
    Public Function GetRegKeyValue(ByVal hKey As Integer, ByVal subKey As String, ByVal name As String) As String
        Dim root As RegistryKey = If(hKey = CstRegKey.HKEY_LOCAL_MACHINE, Registry.LocalMachine, Registry.CurrentUser)
        Try
            Using k As RegistryKey = root.OpenSubKey(subKey)
                If k Is Nothing Then Return ""
                Dim v As Object = k.GetValue(name)
                Return If(v Is Nothing, "", v.ToString())
            End Using
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Module
End Namespace
