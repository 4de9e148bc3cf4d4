Imports System.Xml
Namespace FenvaVex
''' <summary>
''' The login dialog: server, port, application, user and password. OK signs in through Login; a
''' refused sign-in leaves the dialog open for another try, a successful one closes it.
''' </summary>
Public Class frmPub_Login
    Inherits BaseDialogForm

    Private m_bEndProc As Boolean
    ''' <summary>The proxy this client connects through, as set in frmPub_LoginProp.</summary>
    Public Shared Proxy As New ProxyInfo
    ''' <summary>The application the next dialog offers instead of the last one (switch application).</summary>
    Public Shared NextApp As String = ""
    Private m_frmProgress As frmPub_LoginProgress

    ''' <summary>
    ''' Shows the dialog until the user signs in or cancels. endProc comes back True when the user
    ''' accepted a client upgrade.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef endProc As Boolean, ByVal reLogin As Boolean) As DialogResult
        If reLogin Then Me.Text = LoadResString("R52481", "重新登录")
        ShowDialog()
        endProc = m_bEndProc
        Return DialogResult
    End Function

    ''' <summary>
    ''' Certificate login: the integration named in ClientAddtionalConfig.xml (CACheck) gives the
    ''' login name; strCalogin carries it on to the server, bIsCert tells that it came from there.
    ''' An empty uid takes that name.
    ''' </summary>
    Public Shared Sub GetCALoginInfo(ByRef pwd As String, ByRef uid As String, ByRef strCalogin As String, ByRef bIsCert As Boolean)
        Dim ca As CACheck = CACheck.Instance
        Dim asm = Reflection.Assembly.LoadFrom(IO.Path.Combine(Application.StartupPath, ca.CaAssembly))
        Dim obj = Activator.CreateInstance(asm.GetType(ca.CaClass, True))
        Dim sLogin As String = CStr(obj.GetType().GetMethod(ca.CaFunction).Invoke(obj, Nothing))
        strCalogin = ca.GetAddtionalInput("1," & sLogin)
        bIsCert = strCalogin <> ""
        If bIsCert AndAlso String.IsNullOrEmpty(uid) Then uid = sLogin
    End Sub

    ''' <summary>Shows the progress window while the server is asked.</summary>
    Public Sub WaitStart()
        Me.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        m_frmProgress = New frmPub_LoginProgress
        m_frmProgress.StartPosition = FormStartPosition.CenterScreen
        m_frmProgress.Show(Me)
        Application.DoEvents()
    End Sub

    Public Sub WaitEnd()
        If m_frmProgress IsNot Nothing Then
            m_frmProgress.Close()
            m_frmProgress = Nothing
        End If
        Me.Cursor = Cursors.Default
        Me.Enabled = True
    End Sub

    Private Sub frmPub_Login_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmdCA.Visible = CACheck.Instance.Load
        If cmdCA.Visible Then cmdCA.Text = CACheck.Instance.CaButtonText
        LoadLastLogin()
        If NextApp <> "" Then txtApp.Text = NextApp
        NextApp = ""
    End Sub

    ''' <summary>
    ''' Fills the fields from LoginInfo.xml as SaveLoginInfo writes it: the last server, its last
    ''' application and that application's last user.
    ''' </summary>
    Private Sub LoadLastLogin()
        Dim sFile As String = Application.StartupPath & "\LoginInfo.xml"
        If Not IO.File.Exists(sFile) Then Exit Sub
        Try
            Dim doc As New XmlDocument
            doc.Load(sFile)
            Dim srv As XmlElement = doc.DocumentElement.SelectSingleNode("server[last()]")
            If srv Is Nothing Then Exit Sub
            txtServer.Text = srv.GetAttribute("name")
            txtPort.Text = srv.GetAttribute("port")
            Dim app As XmlElement = srv.SelectSingleNode("app[last()]")
            If app Is Nothing Then Exit Sub
            txtApp.Text = app.GetAttribute("name")
            Dim usr As XmlElement = app.SelectSingleNode("user[last()]")
            If usr Is Nothing Then Exit Sub
            txtUser.Text = usr.GetAttribute("name")
        Catch ex As Exception
            ' An unreadable file leaves the fields empty.
        End Try
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        DoLogin("", False)
    End Sub

    Private Sub cmdCA_Click(sender As Object, e As EventArgs) Handles cmdCA.Click
        Dim sPwd As String = txtPwd.Text
        Dim sUid As String = txtUser.Text
        Dim strCalogin As String = ""
        Dim bIsCert As Boolean = False
        Try
            GetCALoginInfo(sPwd, sUid, strCalogin, bIsCert)
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
            Exit Sub
        End Try
        txtUser.Text = sUid
        DoLogin(strCalogin, bIsCert)
    End Sub

    Private Sub DoLogin(loginAddtional As String, isCert As Boolean)
        If txtServer.Text.Trim = "" Then
            EchoMsg(LoadResString("R52477", "请输入服务器"))
            txtServer.Focus()
            Exit Sub
        End If
        If Not IsNumeric(txtPort.Text.Trim) Then
            EchoMsg(LoadResString("R52478", "请输入端口"))
            txtPort.Focus()
            Exit Sub
        End If
        m_bEndProc = False
        If Login(txtServer.Text.Trim, CInt(txtPort.Text.Trim), txtApp.Text.Trim, txtUser.Text.Trim, txtPwd.Text, chkSavePwd.Checked, chkAgent.Checked,
                 False, False, m_bEndProc, Nothing, loginAddtional, False, Me) Then
            DialogResult = DialogResult.OK
            Close()
        Else
            txtPwd.SelectAll()
            txtPwd.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Forgot password: a code goes to the user of the application named here (frmPub_ResetPwd),
    ''' and with it a new password is set.
    ''' </summary>
    Private Sub lnkForgetPwd_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkForgetPwd.LinkClicked
        If txtUser.Text.Trim = "" Then
            EchoMsg(LoadResString("R52470", "请输入用户名"))
            txtUser.Focus()
            Exit Sub
        End If
        Dim st As New CESTypeConnState
        st.server = txtServer.Text.Trim
        st.dbServer = st.server
        st.port = CInt(Val(txtPort.Text))
        st.dbPort = st.port
        Dim sDb As String = "", iAppId As Integer
        Dim oUser As New ESUserRepo
        Try
            Dim sys As New ESSysSettingRepo
            sys.Connect(st)
            If Not sys.GetApp(txtApp.Text.Trim, sDb, iAppId) Then
                EchoMsg(sys.ErrDescription)
                Exit Sub
            End If
            st.db = sDb
            oUser.Connect(st)
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
            Exit Sub
        End Try
        Dim f As New frmPub_ResetPwd
        If f.ShowAndReturn(oUser, txtUser.Text.Trim) = DialogResult.OK Then
            txtPwd.Text = ""
            txtPwd.Focus()
        End If
    End Sub

    Private Sub cmdProxy_Click(sender As Object, e As EventArgs) Handles cmdProxy.Click
        Dim f As New frmPub_LoginProp
        f.ShowAndReturn(Proxy, txtServer.Text.Trim, CInt(Val(txtPort.Text)))
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ClickedCancelButton()
    End Sub
End Class
End Namespace
