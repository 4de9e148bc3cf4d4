' Managed layout of the Win32 OSVERSIONINFOEX record, whose size field must hold the structure's
' marshaled size before a version query fills it.
Option Strict Off
Namespace FenvaVex
Public Structure OSVERSIONINFOEX
    Dim dwOSVersionInfoSize As Integer
    Dim dwMajorVersion As Integer
    Dim dwMinorVersion As Integer
    Dim dwBuildNumber As Integer
    Dim dwPlatformId As Integer
    ''' <summary>
    ''' Marshaled inline as a fixed 128-character buffer, so the structure's size stays constant.
    ''' </summary>
    <VBFixedString(128), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst:=128)> Dim szCSDVersion As String
    Dim wServicePackMajor As Short
    Dim wServicePackMinor As Short
    Dim wSuiteMask As Short
    Dim wProductType As Byte 'RTM:1  WorkStation:2  Server:3
    Dim wReserved As Byte
End Structure
End Namespace
