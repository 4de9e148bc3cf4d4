' Modal dialog for editing the proxy settings held in a ProxyInfo. ShowAndReturn stores the proxy,
' server and port in fields before showing the form, and the Load handler then fills the controls
' from that stored proxy, so the form has to be opened through ShowAndReturn. OK validates the
' input and writes it back into m_proxy. Test builds a separate DBAgent that attempts a handshake
' with the stored server through the proxy as currently entered.
Imports CLDBCommon

Namespace FenvaVex
Public Class frmPub_LoginProp
    Private m_proxy As ProxyInfo
    Private m_server As String
    Private m_port As Integer

    ''' <summary>
    ''' 显示窗体，返回设置结果
    ''' </summary>
    ''' <param name="proxy"></param>
    ''' <param name="server"> for test</param>
    ''' <param name="port"> for test</param>
    ''' <returns></returns>
    Public Function ShowAndReturn(proxy As ProxyInfo, server As String, port As Integer) As DialogResult
        m_proxy = proxy
        m_server = server
        m_port = port

        ' ShowDialog blocks until cmdOk or cmdCancel sets DialogResult and closes the form.
        ShowDialog()

        If DialogResult = Windows.Forms.DialogResult.OK Then
            proxy = m_proxy
        End If

        Return DialogResult
    End Function

    Private Sub frmPub_LoginProp_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        cboProxyType.AddItem(0, LoadResString(52475, "不使用代理"), True)
        cboProxyType.AddItem(1, LoadResString(52476, "HTTP代理"), True)
        cboProxyType.ItemData = 0

        ' With type 0 the combo stays on "no proxy" and the text boxes stay blank.
        If m_proxy.type <> 0 Then
            cboProxyType.ItemData = m_proxy.type
            txtProxyIp.Text = m_proxy.server
            txtProxyPort.Text = m_proxy.port
            txtProxyUserName.Text = m_proxy.userName
            txtProxyUserPwd.Text = m_proxy.userPwd
        End If

    End Sub

    Private Sub cmdOk_Click(sender As System.Object, e As System.EventArgs) Handles cmdOk.Click
        ' An invalid form leaves m_proxy unchanged and keeps the dialog open.
        If Not Valid() Then Exit Sub

        m_proxy.type = cboProxyType.ItemData

        ' Choosing no proxy clears the stored server, port and credentials so that old values are
        ' not kept.
        If m_proxy.type = 0 Then
            m_proxy.server = ""
            m_proxy.port = 0
            m_proxy.userName = ""
            m_proxy.userPwd = ""
        Else
            m_proxy.server = txtProxyIp.Text
            ' The port text is converted implicitly. Valid has already checked that it is numeric.
            m_proxy.port = txtProxyPort.Text
            m_proxy.userName = txtProxyUserName.Text
            m_proxy.userPwd = txtProxyUserPwd.Text
        End If

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Function Valid() As Boolean
        ' Checks run only when a proxy type is selected. The server is tested untrimmed, while the
        ' port is trimmed first. An empty port and a non-numeric port show the same message.
        If cboProxyType.ItemData <> CType(0, ProxyType) Then
            If String.IsNullOrEmpty(txtProxyIp.Text) Then
                EchoMsg(LoadResString("R52477", "请输入服务器"))
                txtProxyIp.Focus()
                Return False
            End If

            If String.IsNullOrEmpty(txtProxyPort.Text.Trim) Then
                EchoMsg(LoadResString("R52478", "请输入端口"))
                txtProxyPort.Focus()
                Return False
            End If

            If Not IsNumeric(txtProxyPort.Text.Trim) Then
                EchoMsg(LoadResString("R52478", "请输入端口"))
                txtProxyPort.Focus()
                Return False
            End If
        End If

        Return True
    End Function


    Private Sub btnTest_Click(sender As System.Object, e As System.EventArgs) Handles btnTest.Click
        If Not Valid() Then Exit Sub

        Dim proxyType As ProxyType

        Dim db = New DBAgent()

        ' Uses the values currently entered without writing them to m_proxy, so a test never
        ' commits the settings.
        proxyType = cboProxyType.ItemData

        Dim proxy = New ProxyInfo(proxyType, txtProxyIp.Text, txtProxyPort.Text, txtProxyUserName.Text, txtProxyUserPwd.Text)
        ' The target address is built as server and port, for example "host" and 8080 give
        ' "host:8080".
        db.Init(m_server & ":" & m_port.ToString(), proxy, "", False, Nothing)

        If Not db.Shakehand() Then
            EchoMsg(LoadResString("R52479", "无法连接到代理服务器, ") & "(" & db.ErrNum & ")" & db.ErrDesc)
        Else
            EchoMsg(LoadResString("R52480", "连接成功"))
        End If
    End Sub

    Private Sub cboProxyType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboProxyType.SelectedIndexChanged
        ' With no proxy selected, the proxy panel is hidden and testing is disabled.
        btnTest.Enabled = (cboProxyType.ItemData <> 0)
        palProxy.Visible = (cboProxyType.ItemData <> 0)
    End Sub

    Private Sub txtPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProxyPort.KeyPress
        ' Typed keys that are not numeric are discarded, except backspace (Chr(8)). Pasted text is
        ' not filtered, which is why Valid checks it again.
        If Not IsNumeric(e.KeyChar) And e.KeyChar <> Chr(8) Then
            e.Handled = True
        End If
    End Sub

End Class
End Namespace
