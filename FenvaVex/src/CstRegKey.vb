' Constants for working with the Windows registry: Win32 status and value-type codes, predefined
' root key handles, access masks, and key paths and value names. The classes hold only constants
' and a constructor, so callers read these values and pass them to registry calls themselves.
Imports System.Runtime.InteropServices.Marshal
Imports System
Imports Microsoft.Win32
Namespace FenvaVex
Public Class CstRegKey
    Public Const ERROR_SUCCESS = 0
    Public Const REG_SZ = 1                         ' Unicode nul terminated string
    Public Const REG_DWORD = 4                      ' 32-bit number

    Public Const REG_EXPAND_SZ = 2
    Private Const MAX_FILENAME_LEN = 256
    ''' <summary>
    ''' The hex literals with the high bit set are typed Integer in Visual Basic, so these handles
    ''' hold negative values.
    ''' </summary>
    Public Const HKEY_CLASSES_ROOT = &H80000000
    Public Const HKEY_CURRENT_USER = &H80000001
    Public Const HKEY_LOCAL_MACHINE = &H80000002
    Public Const HKEY_USERS = &H80000003
    Public Const HKEY_PERFORMANCE_DATA = &H80000004
    Public Const HKEY_CURRENT_CONFIG = &H80000005
    Public Const HKEY_DYN_DATA = &H80000006
    Public Const KEY_ALL_ACCESS = 131135
    Public Const KEY_QUERY_VALUE = 1
    ''' <summary>
    ''' These flags are combined with an access mask using Or to pick the 32-bit or 64-bit registry
    ''' view.
    ''' </summary>
    Public Const KEY_WOW64_32KEY = &H200
    Public Const KEY_WOW64_64KEY = &H100

    ''' <summary>
    ''' The paths are relative to a root key and have no leading backslash.
    ''' </summary>
    Public Const DBKeyRoot As String = "Software\Microsoft\Microsoft SQL Server"
    Public Const NetKeyRoot As String = "Software\Microsoft\.NETFramework\policy\v2.0"

    Public Sub New()
        MyBase.New()

    End Sub
End Class
Public Class CstRegKeySysInfo
    ''' <summary>
    ''' Each key path is paired with the value name that follows it.
    ''' </summary>
    Public Const REGKEYSYSINFOLOC As String = "SOFTWARE\Microsoft\Shared Tools Location"
    Public Const REGVALSYSINFOLOC As String = "MSINFO"
    Public Const REGKEYSYSINFO As String = "SOFTWARE\Microsoft\Shared Tools\MSINFO"
    Public Const REGVALSYSINFO As String = "PATH"

End Class
End Namespace
