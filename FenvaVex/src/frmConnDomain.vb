' Collects a domain name, domain server and admin credentials, checks them against directory
' services, and hands them back to the caller. ShowAndReturn shows the form modally and copies the
' fields only when the result is OK. The fields are filled only by cmdOk_Click, which first binds
' to the server over LDAP and then to the domain over WinNT. The dialog closes with OK only if
' both binds succeed.
Option Strict Off
Option Explicit On

Namespace FenvaVex
Friend Class frmConnDomain
    Inherits BaseDialogForm

#Region "私有成员变量"
    ''' <summary>
    ''' Cleared on every Load, so values from an earlier showing do not persist into a new one.
    ''' </summary>
    Private m_sUsrName, m_sUsrPassword As String
    Private m_sDomainName As String
    Private m_sDomainServer As String
#End Region

    ''' <summary>
    ''' The ByRef arguments are left untouched unless the result is OK.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef domainName As String, ByRef domainServer As String, ByRef userName As String, ByRef userPwd As String) As System.Windows.Forms.DialogResult
        ShowAndReturn = Me.ShowDialog()
        If ShowAndReturn = DialogResult.OK Then
            domainName = m_sDomainName
            domainServer = m_sDomainServer
            userName = m_sUsrName
            userPwd = m_sUsrPassword
        End If
    End Function

    ''' <summary>
    ''' bEnable is fixed at True, so every call enables all four controls without reading the check
    ''' state.
    ''' </summary>
    Private Sub chcCredential_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim bEnable As Boolean
        bEnable = True
        Me.txtAdminName.Enabled = bEnable
        Me.lblAdminName.Enabled = bEnable
        Me.txtAdminPassword.Enabled = bEnable
        Me.lblAdminPassword.Enabled = bEnable
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        ' Only the server is cleared; the result is Cancel, so ShowAndReturn copies nothing.
        m_sDomainServer = ""
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim de As System.DirectoryServices.DirectoryEntry = Nothing
        Try

            ' Exit Sub inside Try still runs Finally, where de is still Nothing.
            If Me.txtDomainName.Text = "" Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R20408", "请输入域名。"))
                Me.txtDomainName.Focus()
                Exit Sub
            End If
            If Me.txtDomainServer.Text = "" Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R20411", "请输入域服务器。"))
                Me.txtDomainServer.Focus()
                Exit Sub
            End If

            '************************************************
            '保存对话框上的数据
            m_sDomainName = Me.txtDomainName.Text
            m_sDomainServer = Me.txtDomainServer.Text

            m_sUsrName = "" : m_sUsrPassword = ""
            m_sUsrName = Me.txtAdminName.Text
            m_sUsrPassword = Me.txtAdminPassword.Text

            '******************************************************
            '检验域名的正确性
            Dim bSuccess As Boolean
            ' Reading de.Name forces the bind; a bad server or bad credentials can throw, and the
            ' exception is handled in Catch.
            de = New System.DirectoryServices.DirectoryEntry("LDAP://" & m_sDomainServer, m_sUsrName, m_sUsrPassword)
            bSuccess = True
            If de Is Nothing Then
                bSuccess = False
            ElseIf String.IsNullOrEmpty(de.Name) Then
                bSuccess = False
            End If
            If bSuccess Then
                de.Dispose()
                ' The user name is qualified with the domain, e.g. domain CORP and user admin
                ' gives CORP\admin.
                de = New System.DirectoryServices.DirectoryEntry("WinNT://" & m_sDomainName, m_sDomainName & "\" & m_sUsrName, m_sUsrPassword)
                If de Is Nothing Then
                    bSuccess = False
                ElseIf String.IsNullOrEmpty(de.Name) Then
                    bSuccess = False
                Else
                    '仅仅通过 WinNT://_domainName 的方式可以打开域,但是并没有通过用户名和密码的验证
                    '只有通过该方法列举域中的计算机时,才会进行身份验证
                    bSuccess = False
                    ' Success needs at least one child with a readable Name, so a domain that
                    ' lists no children is reported as a failure.
                    For Each deCmp As System.DirectoryServices.DirectoryEntry In de.Children
                        Using deCmp
                            If deCmp.Name Is Nothing Then
                                '没有权限访问子节点
                                Continue For
                            End If
                            bSuccess = True
                            Exit For
                        End Using
                    Next
                End If
            End If

            If Not bSuccess Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R20407", "域名不存在，或者管理员帐户错误。"))
                Exit Sub
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' The dialog stays open and DialogResult is not set.
            ErrorControl.EchoError(ex, -1, "", 0)
        Finally
            ' Disposes only the WinNT entry or the failed LDAP entry; a successful LDAP entry was
            ' already disposed before de was reassigned.
            If de IsNot Nothing Then de.Dispose()
        End Try

    End Sub

    Private Sub frmConnDomain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        m_sUsrName = ""
        m_sUsrPassword = ""

    End Sub

End Class
End Namespace
