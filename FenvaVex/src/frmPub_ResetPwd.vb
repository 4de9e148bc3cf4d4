' Sends a verification code for a user login, then lets the user set a new password once that code
' checks out. ShowAndReturn stores the repository and login before ShowDialog, because Load sends
' the first code at once and closes the form if sending fails. Timer1 and m_iTimer then hold the
' resend button disabled through a countdown.
Imports CLDBCommon
Namespace FenvaVex
Public Class frmPub_ResetPwd
    Dim m_oUser As ESUserRepo
    Dim m_sNewPwd As String
    Dim m_sUserLogin As String
    Dim m_iTimer As Integer
    ''' <summary>
    ''' This is the countdown's starting value. Each Timer1 tick subtracts one, so the resend button
    ''' stays disabled for 60 ticks.
    ''' </summary>
    Dim m_iTIME As Integer = 60
    Private Sub frmPub_ResetPwd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not sendVerCode() Then
            MyClass.Close()
            Return
        End If
        MyClass.Timer1.Enabled = True
        MyClass.btnSendVerCode.Enabled = False
        m_iTimer = m_iTIME
    End Sub

    Public Overloads Function ShowAndReturn(oUser As ESUserRepo, userLogin As String) As DialogResult
        m_oUser = oUser
        m_sUserLogin = userLogin
        MyClass.ShowDialog()
        Return MyClass.DialogResult
    End Function

    ''' <summary>
    ''' Returns True when at least one delivery path succeeded: either the ResetPwd call, or the
    ''' SendVerCode call to the mobile number when bSent is True. A failure on one path is reported
    ''' only when no path has succeeded.
    ''' </summary>
    Private Function sendVerCode() As Boolean
        Dim sVerCode As String = ""
        Dim bSent As Boolean = True
        Dim bEmailSent = False
        Dim sSendMsg As String
        If Not m_oUser.SetVerCode(m_sUserLogin, 5, sVerCode, bSent) Then
            ErrorControl.EchoMsg(m_oUser.ErrDescription, MyClass.Text)
            Return False
        End If
        If Not m_oUser.ResetPwd(m_sUserLogin, sVerCode, False) Then
            If Not bSent Then
                ErrorControl.EchoMsg(m_oUser.ErrDescription, MyClass.Text)
                Return False
            End If
        Else
            bEmailSent = True
        End If

        If bSent Then
            Dim u1 As ESUser = m_oUser.GetOne(m_sUserLogin, CESEnum_KeyName.Login, Nothing, False, False, False, False, "")
            ' With no mobile number the text path is skipped, so the result depends only on
            ' whether ResetPwd already succeeded.
            If u1.MobilePhone = "" Then
                If bEmailSent Then
                    Return True
                Else
                    ErrorControl.EchoMsg(LoadResString("R60607", "您没有设置手机号，无法发送验证码"), MyClass.Text)
                    Return False
                End If

            Else
                ' The recipient is passed as one comma-separated string. For example, name Li, id
                ' 7 and phone 5551234 give "Li,7,5551234".
                sSendMsg = u1.Name & "," & u1.Id & "," & u1.MobilePhone
                Try
                    m_oUser.SendVerCode(sSendMsg, sVerCode, 5)
                    bEmailSent = True
                Catch ex As Exception
                    If Not bEmailSent Then
                        ErrorControl.EchoMsg(m_oUser.ErrDescription, MyClass.Text)
                        Return False
                    End If
                End Try

            End If
        End If
        If bEmailSent Then
            Return True
        Else
            ErrorControl.EchoMsg(LoadResString("R60608", "邮件与短信均无法发送验证码，请检查配置"), MyClass.Text)
            Return False
        End If
    End Function

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        m_iTimer = m_iTimer - 1
        ' Shows the remaining count on the button. For example, the first tick after starting from
        ' 60 shows (59).
        MyClass.btnSendVerCode.Text = LoadResString("R60605", "稍后发送") & "(" & m_iTimer & ")"
        If m_iTimer = 0 Then
            MyClass.btnSendVerCode.Enabled = True
            MyClass.btnSendVerCode.Text = LoadResString("R60604", "发送验证码")
            MyClass.Timer1.Enabled = False
        End If
    End Sub

    Private Sub btnSendVerCode_Click(sender As Object, e As EventArgs) Handles btnSendVerCode.Click
        ' The result is ignored, so the countdown restarts even when sending fails and its message
        ' has been shown.
        sendVerCode()
        m_iTimer = m_iTIME
        MyClass.Timer1.Enabled = True
        MyClass.btnSendVerCode.Enabled = False
    End Sub

    Private Sub btnChangePwd_Click(sender As Object, e As EventArgs) Handles btnChangePwd.Click
        Dim iRtn As CESEnum_LoginErrResult = 0
        If Trim(tbVerCode.Text) = "" Then
            ErrorControl.EchoMsg(LoadResString("R60609", "请输入验证码"), MyClass.Text)
            Return
        End If
        If m_oUser.VerifyCode(m_sUserLogin, Trim(tbVerCode.Text), iRtn) Then
            If tbNewPwd.Text = tbRepPwd.Text Then
                ' ChgPwd receives an empty old password, so the code check above is what gates
                ' this call.
                If m_oUser.ChgPwd("", tbNewPwd.Text, m_sUserLogin, Nothing, True) Then
                    MyClass.DialogResult = DialogResult.OK
                    MyClass.Close()
                Else
                    ErrorControl.EchoMsg(m_oUser.ErrDescription, MyClass.Text)
                End If
            Else
                ErrorControl.EchoMsg(LoadResString("R60610", "两次输入的密码不相同，请重新输入"), MyClass.Text)
            End If

        Else
            ' iRtn holds the reason VerifyCode failed. A value of 0 shows the repository's error
            ' text, the two code errors show their own messages, and any other value shows
            ' nothing.
            Select Case iRtn
                Case 0
                    ErrorControl.EchoMsg(m_oUser.ErrDescription, MyClass.Text)
                Case CESEnum_LoginErrResult.ERR_VERCODEWRONG
                    ErrorControl.EchoMsg(LoadResString("R60611", "验证码错误，请重新输入"), MyClass.Text)
                Case CESEnum_LoginErrResult.ERR_VERCODEEXPIRED
                    ErrorControl.EchoMsg(LoadResString("R60612", "验证码超时，请点击发送验证码重新获取"), MyClass.Text)
            End Select

        End If
    End Sub
End Class
End Namespace
