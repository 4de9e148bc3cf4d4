' Builds one XML element per message from the global connection and login state and hands its text
' to an ESIMC instance. Unregister messages go out at once, while all others are queued and sent
' by Timer1. m_bWait stops SendESMsg from re-enabling the timer while a tick is draining the
' queue.
Option Strict Off
Option Explicit On 

Imports System.Xml
Namespace FenvaVex
Friend Class FrmPub_SendMsg
    Inherits BaseDialogForm

    Private m_oXML As New XmlDocument
    Private m_oMsgToSend As New Collection
    Private m_bWait As Boolean
    ''' <summary>
    ''' Window handle captured in the constructor and sent as the "hwnd" attribute.
    ''' </summary>
    Private m_iThisHwnd As Integer
    Private m_oESIMC As New ESIMC

    Sub New()
        MyBase.New()
        'Llamada necesaria para el diseñador.
        InitializeComponent()
        'Agregue cualquier inicialización después de la llamada a InitializeComponent().
        m_iThisHwnd = Me.Handle.ToInt32
    End Sub

    ''' <summary>
    ''' Queues the registration message before calling ESIMC.NotifyLogin.
    ''' </summary>
    Public Sub NotifyLogin()
        SendESMsg(CESEnum_IMesop.ESIM_Reg)
        m_oESIMC.NotifyLogin()
    End Sub
    Public Sub NotifyLogout()
        SendESMsg(CESEnum_IMesop.ESIM_UnReg)
    End Sub

    Public Sub SendESMsg(ByVal esop As CESEnum_IMesop, Optional ByVal subject As String = "", Optional ByVal body As String = "", Optional ByVal rcId As String = "", Optional ByVal wiId As String = "", Optional ByVal backWis As String = "", Optional ByVal stopSesIds As String = "")
        ' A fresh element is made on each call and never appended to m_oXML; only its OuterXml
        ' text is used.
        Dim oXMLRoot As XmlElement = m_oXML.CreateElement("x")
        Dim strMsgType As String
        Select Case esop
            Case CESEnum_IMesop.ESIM_Reg
                strMsgType = "reg"
            Case CESEnum_IMesop.ESIM_UnReg
                strMsgType = "unreg"
            ' Every operation other than Reg and UnReg is typed "resend".
            Case Else
                strMsgType = "resend"
        End Select
        With oXMLRoot
            .SetAttribute("type", strMsgType)
            .SetAttribute("hwnd", m_iThisHwnd)
            .SetAttribute("uid", g_newConnState.loginInfo.userId)
            .SetAttribute("server", g_newConnState.server)
            .SetAttribute("db", g_newConnState.db)
            .SetAttribute("sid", g_newConnState.loginInfo.sesId)
            .SetAttribute("uName", g_newConnState.loginInfo.userName)
            .SetAttribute("Port", g_newConnState.port)
            .SetAttribute("esop", CStr(esop))
            .SetAttribute("esRcId", rcId)
            .SetAttribute("esWiId", wiId)
            .SetAttribute("subject", subject)
            .SetAttribute("body", body)
            .SetAttribute("backWi", backWis)
            .SetAttribute("stopSesIds", stopSesIds)
        End With
        ' Unregister bypasses the queue, so it is delivered even if no further tick runs.
        If esop = CESEnum_IMesop.ESIM_UnReg Then
            Me.SendMsg(oXMLRoot.OuterXml)
        Else
            Me.m_oMsgToSend.Add(oXMLRoot.OuterXml)
        End If
        oXMLRoot = Nothing
        If Not Me.m_bWait Then Me.Timer1.Enabled = True
    End Sub

    Private Sub SendMsg(ByVal strMsg As String)
        If String.IsNullOrEmpty(strMsg) Then Exit Sub
        Me.m_oESIMC.GetMsgFromClient(strMsg)
    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Dim i As Integer
        If Me.m_oMsgToSend.Count = 0 Then Exit Sub
        On Error GoTo ErrHand
        Timer1.Enabled = False
        Me.m_bWait = True
        ' The loop count is fixed at the start. Item 1 is always sent and then removed, so the
        ' 1-based Collection shifts. With 3 queued messages, three passes each take the current
        ' head.
        For i = 1 To Me.m_oMsgToSend.Count
            SendMsg(Me.m_oMsgToSend.Item(1))
            Me.m_oMsgToSend.Remove(1)
        Next
        GoTo ExitHand
' If SendMsg raises, that message has not been removed. It stays queued and is retried on the next
' tick, because the timer is re-enabled.
ErrHand:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHand
ExitHand:
        m_bWait = False
        Timer1.Enabled = True
    End Sub

    Private Sub FrmPub_SendMsg_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Exceptions from Dispose are ignored so that closing the form continues.
            Me.m_oESIMC.Dispose()
        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
