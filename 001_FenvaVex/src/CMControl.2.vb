Namespace FenvaVex
Partial Public Class CMControl
    ''' <summary>
    ''' Asks for the new password when the old one has expired at sign-in: entered twice, it must
    ''' match. False when cancelled or not matching.
    ''' </summary>
    Public Shared Function ChgPwdWhenLogin(ByRef newPwd As String) As Boolean
        Dim bOk As Boolean = False
        Dim sPwd1 As String = InputText(LoadResString("R3002", "请输入新密码"), LoadResString("R3001", "修改密码"), "", "", True, False, bOk)
        If Not bOk Then Return False
        Dim sPwd2 As String = InputText(LoadResString("R3003", "请再次输入新密码"), LoadResString("R3001", "修改密码"), "", "", True, False, bOk)
        If Not bOk Then Return False
        If sPwd1 <> sPwd2 Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString(3005))
            Return False
        End If
        newPwd = sPwd1
        Return True
    End Function

    ''' <summary>A notice of the add-in goes out through the client's messaging window.</summary>
    Public Shared Sub SendESMsg(ByVal esop As CESEnum_IMesop, ByVal subject As String, ByVal body As String, ByVal rcId As String, ByVal wiId As String, ByVal backWi As String, ByVal stopSesIds As String)
        If m_fIM IsNot Nothing Then m_fIM.SendESMsg(esop, subject, body, rcId, wiId, backWi, stopSesIds)
    End Sub
End Class
End Namespace
