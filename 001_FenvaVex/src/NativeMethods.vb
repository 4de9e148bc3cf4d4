Imports System.Runtime.InteropServices

Namespace FenvaVex
''' <summary>
''' The user32 functions the client calls.
''' </summary>
Friend Class NativeMethods
    <DllImport("user32.dll")>
    Friend Shared Function SetForegroundWindow(ByVal hWnd As IntPtr) As Boolean
    End Function
End Class
End Namespace
