Namespace FenvaVex
''' <summary>
''' The Excel window the client works with, as the add-in reports it (SetNewHwndInExcel2013).
''' </summary>
Public Class AppInstance
    Public Shared ReadOnly Property ExcelAppHwnd() As Integer
        Get
            Return If(m_iExcelHwnd <> 0, m_iExcelHwnd, XlHwnd)
        End Get
    End Property
    Private Shared m_iExcelHwnd As Integer
    ''' <summary>The window of the Excel the client started (its Hwnd), when the add-in reports none.</summary>
    Friend Shared XlHwnd As Integer
    ''' <summary>The host program (CESEnum_AppType: Excel or Wps) the add-in runs in.</summary>
    Public Shared Host As Integer = CESEnum_AppType.Excel
    ''' <summary>The Excel file format of new books (XlFileFormat.xlOpenXMLWorkbook).</summary>
    Public Shared XlFileFormat As Integer = 51

    Public Shared Sub SetNewHwndInExcel2013(ByVal hwnd As Integer)
        m_iExcelHwnd = hwnd
    End Sub

    ''' <summary>
    ''' Brings the window to the front; best effort, a failure never reaches the caller.
    ''' </summary>
    Friend Shared Sub Active(Optional ByVal hwnd As Integer = 0, Optional ByVal esBookCount As Integer = 0)
        Try
            If hwnd = 0 Then hwnd = ExcelAppHwnd
            If hwnd <> 0 Then NativeMethods.SetForegroundWindow(New IntPtr(hwnd))
        Catch ex As Exception
        End Try
    End Sub
End Class
End Namespace
