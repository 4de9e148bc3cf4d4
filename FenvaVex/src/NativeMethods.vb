' Declares user32 functions through P/Invoke so the client can bring a window forward, read one of
' its window values, show it and move or resize it; ShowWindowCommands holds the one show command
' passed to ShowWindow.
Imports System.Runtime.InteropServices

Namespace FenvaVex
''' <summary>
''' The user32 functions the client calls.
''' </summary>
Friend Class NativeMethods
    <DllImport("user32.dll")>
    Friend Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function
    <DllImport("user32.dll")>
    Friend Shared Function GetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer) As Integer
    End Function
    <DllImport("user32.dll")>
    Friend Shared Function ShowWindow(ByVal hWnd As IntPtr, ByVal nCmdShow As ShowWindowCommands) As Boolean
    End Function
    <DllImport("user32.dll")>
    Friend Shared Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal x As Integer, ByVal y As Integer,
                                        ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As UInteger) As Boolean
    End Function
    Friend Enum ShowWindowCommands
        ''' <summary>
        ''' 9 is the Win32 SW_RESTORE command, which returns a minimized or maximized window to its
        ''' normal size and position.
        ''' </summary>
        Restore = 9
    End Enum
End Class
End Namespace
