' Reads Excel host facts through g_oOperator (the version and the current and at-opening window
' handles), holds two shared settings, and brings the Excel window forward. Active takes the
' window from its hwnd argument or from ExcelAppHwnd. It then calls ActiveProcByHwnd depending on
' the version, the book count and the foreground window.
Imports System.Runtime.InteropServices
Imports ESCore3.Public
Imports ESCore3

Public Class AppInstance

    Public Shared Property Host As Int32
    Public Shared Property XlFileFormat As Int32

    Public Shared ReadOnly Property XlVersion As Int32
        Get
            Return g_oOperator.Version
        End Get
    End Property

    Friend Shared ReadOnly Property IsEqualOrGreaterExcel2013 As Boolean
        Get
            Return (XlVersion >= 15)
        End Get
    End Property

    Public Shared ReadOnly Property ExcelAppHwnd As Integer
        Get
            Return g_oOperator.Hwnd()
        End Get
    End Property

    Public Shared ReadOnly Property ExcelAppHwndAtOpening As Integer
        Get
            Return g_oOperator.MyHwnd()
        End Get
    End Property

    Friend Shared Sub Active(Optional hwnd As Integer = 0, Optional esBookCount As Integer = 0)
        Try
            If IsNumeric(g_oOperator.Version) Then
                Dim numVersion As Integer = g_oOperator.Version
                ' With version 15 or above, no handle given and at least one book counted, nothing
                ' is activated. For example, version 16, hwnd 0 and esBookCount 2 return here,
                ' while esBookCount 0 goes on.
                If numVersion >= 15 AndAlso hwnd = 0 AndAlso esBookCount >= 1 Then
                    Return
                End If
            End If
            Dim activedHwnd As IntPtr = NativeMethods.GetForegroundWindow()
            Dim xlHwnd As Integer = 0
            If hwnd <> 0 Then xlHwnd = hwnd Else xlHwnd = ExcelAppHwnd
            ' From version 15 on, ActiveProcByHwnd runs even when that window is already in front;
            ' below 15, it runs only when another window holds the foreground. Any exception is
            ' caught and dropped.
            If xlHwnd <> activedHwnd OrElse IsEqualOrGreaterExcel2013 Then
                ActiveProcByHwnd(xlHwnd)
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class
