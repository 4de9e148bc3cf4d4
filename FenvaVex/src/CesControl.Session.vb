Namespace FenvaVex
Partial Public Class CesControl
    ''' <summary>
    ''' The books the Excel side has open in this session, by window handle; CesControl's case and
    ''' template members (out of the build with the Excel side) keep it.
    ''' </summary>
    Private Shared m_lOpenBooks As New List(Of Integer)
    ''' <summary>The host application the client was started for (Excel or WPS), by name.</summary>
    Public Shared AppName As String = ""

    ''' <summary>The client was started for a host program (app type 1 Excel, 2 Wps): it starts with the add-in.</summary>
    Public Shared Sub GetAppInfo(ByVal appName As String)
        CesControl.AppName = appName
        StartExcel()
    End Sub

    ''' <summary>
    ''' True when no book of this session is open, so the session may end; otherwise the user is
    ''' told to close them first.
    ''' </summary>
    Public Shared Function CheckBookOpen(ByVal hwnd As Integer) As Boolean
        If m_lOpenBooks.Count = 0 Then Return True
        EchoMsg(LoadResString("R52482", "请先关闭打开的表单"))
        Return False
    End Function

    ''' <summary>Ends the Excel side of the session; destroyExcel also ends Excel and forgets its books.</summary>
    Public Shared Function LogOut(ByVal destroyExcel As Boolean) As Boolean
        If destroyExcel AndAlso m_oXlApp IsNot Nothing Then
            m_oXlApp.Quit()
            m_oXlApp = Nothing
            m_oESClient10Operator = Nothing
        End If
        If destroyExcel Then m_lOpenBooks.Clear()
        Return m_lOpenBooks.Count = 0
    End Function
End Class
End Namespace
