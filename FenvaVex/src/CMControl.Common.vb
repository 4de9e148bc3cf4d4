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
    ''' <summary>Opens the expression editor on exp; True when it was closed with OK.</summary>
    Public Shared Function InputExp(ByRef exp As String, Optional ByRef expIsFld As Boolean = False, Optional ByRef expType As Enum_ExpDataType = 0,
                                    Optional ByVal useFor As Enum_esExpUseFor = Enum_esExpUseFor.esExpForAll,
                                    Optional ByVal typeRequired As Enum_ExpDataType = 0, Optional ByVal sourceTables As String = "",
                                    Optional ByVal hostRtId As String = "", Optional ByVal formTitle As String = "",
                                    Optional ByVal createOnly As Boolean = False, Optional ByVal caxDocType As Integer = 0,
                                    Optional ByVal caxXmlStr As String = "", Optional ByVal enumXml As String = "",
                                    Optional ByVal arg13 As String = "", Optional ByVal arg14 As Boolean = False) As Boolean
        Return New frmDgn_Exp().ShowAndReturn(exp, expIsFld, expType, useFor, typeRequired, sourceTables, hostRtId, formTitle,
                                              createOnly, caxDocType, caxXmlStr, enumXml, arg13, "", arg14) = DialogResult.OK
    End Function

    ''' <summary>A notice of the add-in goes out through the client's messaging window.</summary>
    Public Shared Sub SendESMsg(ByVal esop As CESEnum_IMesop, ByVal subject As String, ByVal body As String, ByVal rcId As String, ByVal wiId As String, ByVal backWi As String, ByVal stopSesIds As String)
        If m_fIM IsNot Nothing Then m_fIM.SendESMsg(esop, subject, body, rcId, wiId, backWi, stopSesIds)
    End Sub
End Class
End Namespace
