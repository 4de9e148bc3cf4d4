Imports Microsoft.Win32
Namespace FenvaVex
''' <summary>
''' Which spreadsheet programs this machine has: the Excel versions (from the Office keys of the
''' registry) and WPS's spreadsheet (et).
''' </summary>
Public Class CheckAppExist
    ''' <summary>The installed Excel versions: year ("2016") to the program folder.</summary>
    Public Shared Function GetExcelVersions() As Dictionary(Of String, String)
        Dim years As New Dictionary(Of String, String) From {{"12.0", "2007"}, {"14.0", "2010"}, {"15.0", "2013"}, {"16.0", "2016"}}
        Dim ret As New Dictionary(Of String, String)
        For Each v As String In years.Keys
            Using k As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Office\" & v & "\Excel\InstallRoot")
                If k IsNot Nothing AndAlso CStr(k.GetValue("Path", "")) <> "" Then ret(years(v)) = CStr(k.GetValue("Path"))
            End Using
        Next
        Return ret
    End Function

    ''' <summary>True when WPS's spreadsheet program is registered (its ProgId Ket.Application).</summary>
    Public Shared Function CheckEtExist_() As Boolean
        Using k As RegistryKey = Registry.ClassesRoot.OpenSubKey("Ket.Application")
            Return k IsNot Nothing
        End Using
    End Function
End Class
End Namespace
