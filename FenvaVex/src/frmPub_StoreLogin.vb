' Shows a modal login dialog for an online store. It posts the user name and password to the API
' URL and reads the JSON reply. When the reply's status is 100, the reply's msg is kept as a token
' and the dialog closes with OK. ShowAndReturn sets the URLs before showing the form, and it
' copies the token to its ByRef argument only on OK. The register button opens the root URL.
Imports FenvaVex.modWebRequest
Imports Newtonsoft.Json

Namespace FenvaVex
Friend Class frmPub_StoreLogin
    Inherits BaseDialogForm
    Private m_sToken As String = ""
    Private m_sActionUrl As String
    Private m_sApiRootUrl As String
    Private m_sRootUrl As String


    '所属功能：勤哲应用商店登录


    Private Sub cmdRegist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegist.Click
        ' Process.Start with a URL opens it in the system's default handler, normally the browser.
        System.Diagnostics.Process.Start(m_sRootUrl)

    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
                                                        cmdOk.Click
        Try
            Dim sPostData As String
            Dim sResp As String
            Dim oStatus As Object
            Dim iStutus As Integer
            Dim sMsg As String

            sPostData = "Platform=5&LoginName={0}&UserPwd={1}"
            ' The values are form-encoded in GB2312, the encoding PostData sends the body in.
            sPostData = String.Format(sPostData, System.Web.HttpUtility.UrlEncode(txtUserName.Text, System.Text.Encoding.GetEncoding("GB2312")), System.Web.HttpUtility.UrlEncode(txtPwd.Text, System.Text.Encoding.GetEncoding("GB2312")))

            sResp = PostData(m_sApiRootUrl & m_sActionUrl, sPostData)
            ' Without a target type, the reply is parsed into a JSON object, so the indexers below
            ' read its properties by name through late binding. For example, a reply of
            ' {"status":100,"msg":"abc"} gives status 100 and a token of "abc".
            oStatus = JsonConvert.DeserializeObject(sResp)
            iStutus = oStatus("status")
            sMsg = oStatus("msg")

            ' Any other status shows the server's msg and leaves the dialog open for another
            ' attempt.
            If iStutus <> 100 Then
                Call ErrorControl.EchoError(iStutus, sMsg, Me.Text, True, 0)
            Else
                m_sToken = sMsg
                Me.DialogResult = DialogResult.OK
                Me.Close()
            End If
        Catch ex As Exception
            ' Network, parsing and conversion failures all land here and are reported with code
            ' -1.
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Public Overloads Function ShowAndReturn(ByRef token As String, ByVal rootUrl As String, ByVal apiRootUrl As String, ByVal action As String) As System.Windows.Forms.DialogResult

        m_sRootUrl = rootUrl
        m_sActionUrl = action
        m_sApiRootUrl = apiRootUrl

        Me.ShowDialog()

        Dim result As System.Windows.Forms.DialogResult = Me.DialogResult

        ' The token argument is left unchanged unless the login succeeded.
        If result = Windows.Forms.DialogResult.OK Then
            token = m_sToken
        End If

        Return result
    End Function

End Class
End Namespace
