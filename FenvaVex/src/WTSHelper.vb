' Wraps Remote Desktop Services calls from Wtsapi32.dll to map between session ids and user names
' on the local or a named server. Each helper calls a query that hands back an unmanaged buffer,
' reads a string or an Int32 from it, and releases it with WTSFreeMemory. When a query fails, the
' helper returns a fallback value instead of throwing. The nested enum supplies the info-class
' values these queries take.
Imports System.Runtime.InteropServices

Namespace FenvaVex
Friend Class WTSHelper

    ''' <summary>
    ''' The private constructor leaves the class usable only through its shared members.
    ''' </summary>
    Private Sub New()
    End Sub


    <DllImport("Wtsapi32.dll")> _
    Public Shared Function WTSQuerySessionInformation(ByVal hServer As IntPtr, ByVal sessionId As Integer, ByVal wtsInfoClass As WtsInfoClass, ByRef ppBuffer As IntPtr, ByRef pBytesReturned As Integer) As Boolean
    End Function

    <DllImport("Wtsapi32.dll")> _
    Public Shared Function WTSQueryUserConfig(ByVal ServerName As String, ByVal sessionId As String, ByVal wtsInfoClass As WtsInfoClass, ByRef ppBuffer As IntPtr, ByRef pBytesReturned As Integer) As Boolean
    End Function

    <DllImport("Wtsapi32.dll")> _
    Public Shared Function WTSFreeMemory(ByVal pointer As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Queries the current server (IntPtr.Zero) for the session's user name. It returns "SYSTEM"
    ''' when the call fails or strLen is at most 1, meaning only a terminator came back.
    ''' </summary>
    Public Shared Function GetUsernameBySessionId(ByVal sessionId As Integer) As  String
        Dim buffer As IntPtr
        Dim strLen As Integer
        Dim username As [String] = "SYSTEM"
        If WTSQuerySessionInformation(IntPtr.Zero, sessionId, WtsInfoClass.WTSUserName, buffer, strLen) Then
            If strLen > 1 Then
                username = Marshal.PtrToStringAnsi(buffer)
            End If
            ' The buffer is freed after reading, and only when the call succeeded and so allocated
            ' one.
            WTSFreeMemory(buffer)
        End If
        Return username
    End Function

    Public Shared Function GetSessionIdByUserName(ByVal MachineName As String, ByVal UserName As String) As Integer
        Dim buffer As IntPtr
        Dim strLen As Integer
        Dim sessionId As Integer = 0
        ' Returns 0 when the call fails or returns at most one byte; otherwise the first four
        ' bytes of the buffer as Int32. A buffer the call gave is freed either way.
        If WTSQueryUserConfig(MachineName, UserName, WtsInfoClass.WTSSessionInfo, buffer, strLen) Then
            If strLen > 1 Then sessionId = Marshal.ReadInt32(buffer)
            WTSFreeMemory(buffer)
        End If
        Return sessionId
    End Function

    ''' <summary>
    ''' Members use default numbering from 0, so their order must match the native info-class
    ''' values; here WTSUserName is 5 and WTSSessionInfo is 24.
    ''' </summary>
    Public Enum WtsInfoClass
        WTSInitialProgram
        WTSApplicationName
        WTSWorkingDirectory
        WTSOEMId
        WTSSessionId
        WTSUserName
        WTSWinStationName
        WTSDomainName
        WTSConnectState
        WTSClientBuildNumber
        WTSClientName
        WTSClientDirectory
        WTSClientProductId
        WTSClientHardwareId
        WTSClientAddress
        WTSClientDisplay
        WTSClientProtocolType
        WTSIdleTime
        WTSLogonTime
        WTSIncomingBytes
        WTSOutgoingBytes
        WTSIncomingFrames
        WTSOutgoingFrames
        WTSClientInfo
        WTSSessionInfo
    End Enum
End Class
End Namespace
