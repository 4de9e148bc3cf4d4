' Holds shared Excel add-in state and helpers: the Excel Application in m_oXl, flags for the host
' and its version, routines that enable or disable command bar controls by id or whole bars by
' name, message-box error reporting, byte-length measuring, and bringing a window to the
' foreground. The command bar routines use m_oXl, so it must be set before they are called. In
' those loops, an item that fails is ignored and the loop moves on.
Imports System.Text
Imports Microsoft.Office.Interop

Friend Module modAddin
    Public Structure xlNewVal
        Dim sheetId As Int32
        Dim r As Int32
        Dim c As Int32
        Dim v As Object
        Dim v2 As Object
    End Structure

    Public Structure CESxlType_cell
        Dim r As Int32
        Dim c As Int32
        Dim v2 As Object
        Dim formula As String
        Dim hasArray As Boolean
    End Structure
    ''' <summary>
    ''' The field order matches the Win32 RECT layout, which GetWindowRect fills through its ByRef
    ''' argument.
    ''' </summary>
    Public Structure RECT
        Public Left As Int32
        Public Top As Int32
        Public Right As Int32
        Public Bottom As Int32
    End Structure
#Region "Other"
    ''' <summary>
    ''' The A alias selects the ANSI entry point, so string arguments are marshalled as ANSI.
    ''' </summary>
    Declare Function FindWindowEx Lib "user32" Alias "FindWindowExA" (ByVal hWnd1 As Int32, ByVal hWnd2 As Int32, ByVal lpsz1 As String, ByVal lpsz2 As String) As Int32

    Declare Function GetWindowRect Lib "user32" (ByVal hwnd As Int32, ByRef lpRect As RECT) As Int32
    Declare Function GetDesktopWindow Lib "user32" () As Int32
    Declare Function GetCurrentProcessId Lib "kernel32" () As Int32
    Declare Function GetWindowThreadProcessId Lib "user32" (ByVal hwnd As Int32, ByRef lpdwProcessId As Int32) As Int32
#End Region

    Public m_oXl As Excel.Application
    Public g_bOpenBook As Boolean
    Public g_bIsWps As Boolean
    Public g_bRibbonX As Boolean = False
    Public g_bPassClose As Boolean = False

    Public g_bEqualOrGreaterExcel2007 As Boolean = False
    Public g_bEqualOrGreaterExcel2010 As Boolean = False
    Public g_bEqualOrGreaterExcel2013 As Boolean = False
    Public g_bEqualOrGreaterExcel2016 As Boolean = False

    Public g_bIsOffice365 As Boolean = False
    ''' <summary>
    ''' Each enum value is passed as a control id. An id with no matching control, or any COM error,
    ''' is skipped without affecting the other ids.
    ''' </summary>
    Public Sub dealExlMenu(enabled As Boolean, ParamArray params() As CESEnum_ExlMenu)
        Dim cols As Microsoft.Office.Core.CommandBarControls = Nothing
        For Each menuEnum As CESEnum_ExlMenu In params
            Try
                cols = m_oXl.CommandBars.FindControls(id:=CInt(menuEnum))
                For Each ctrl As Microsoft.Office.Core.CommandBarControl In cols
                    ctrl.Enabled = enabled
                Next
            Catch ex As Exception

            End Try
        Next
    End Sub
    ''' <summary>
    ''' Each name selects a command bar by its name. A name that is not found throws and is skipped.
    ''' </summary>
    Public Sub EnableExlTool(enabled As Boolean, ParamArray params() As String)
        If Not IsArray(params) Then Exit Sub
        For Each cName As String In params
            Try
                m_oXl.CommandBars.Item(cName).Enabled = enabled
            Catch ex As Exception

            End Try
        Next
    End Sub


    Public Sub ShowError(errMsg As String, Optional caption As String = "ESClient10 AddIn")
        MessageBox.Show(errMsg, caption)
    End Sub
    ''' <summary>
    ''' For COM errors, overload resolution picks the more specific COMException version. All three
    ''' overloads show only the message text with the same default caption.
    ''' </summary>
    Public Sub ShowError(ex As Exception, Optional caption As String = "ESClient10 AddIn")
        MessageBox.Show(ex.Message, caption)
    End Sub
    Public Sub ShowError(comEx As Runtime.InteropServices.COMException, Optional caption As String = "ESClient10 AddIn")
        MessageBox.Show(comEx.Message, caption)
    End Sub


    ''' <summary>
    ''' Counts bytes in Encoding.Default rather than characters, so "ab" gives 2, and a string of n
    ''' characters can give more than n when some characters need several bytes.
    ''' </summary>
    Public Function LenReal(stringName As String) As Int32
        ' Len returns 0 for Nothing as well as for an empty string, so neither reaches
        ' GetByteCount.
        If Len(stringName) = 0 Then
            LenReal = 0
            Exit Function
        End If
        LenReal = Encoding.Default.GetByteCount(stringName)
    End Function

    ''' <summary>
    ''' 将excel window激活
    ''' </summary>
    ''' <param name="hwnd"></param>
    Public Sub ActiveProcByHwnd(hwnd As Int32)
        ' Pending messages are processed before the window is touched.
        Application.DoEvents()
        ' Index -16 reads the window style, and bit &H20000000 is the minimized flag, so a
        ' minimized window is restored first.
        Dim ws As Int32 = NativeMethods.GetWindowLong(hwnd, -16)
        If (ws And &H20000000) = &H20000000 Then
            NativeMethods.ShowWindow(hwnd, NativeMethods.ShowWindowCommands.Restore)
        End If
        ' Setting the window topmost and then clearing that raises it to the top of the z-order
        ' without leaving it topmost; flags 3 keep its size and position.
        NativeMethods.SetWindowPos(hwnd, -1, 0, 0, 0, 0, 3UI)
        NativeMethods.SetWindowPos(hwnd, -2, 0, 0, 0, 0, 3UI)
        ' The result of SetForegroundWindow is not acted on, so a failed activation passes
        ' silently.
        If Not NativeMethods.SetForegroundWindow(hwnd) Then
        End If
    End Sub
End Module
