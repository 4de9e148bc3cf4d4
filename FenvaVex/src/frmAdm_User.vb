' Holds the user-administration dialog's controls, its Cancel handler and the Valid check. Valid
' cleans the text fields and writes them back. It then checks required fields, the password
' characters, the role, manager and IP settings, the permission checkboxes, the SMS phone number
' and the additional-property grid. A failed check either shows a message through
' ErrorControl.EchoMsg and exits, or raises an error that the Catch reports through EchoError.
' Either way Valid returns False. Only a full pass sets it to True.
Namespace FenvaVex
Partial Public Class frmAdm_User
    Inherits BaseDialogForm

    Friend WithEvents grdRoleGroup As Ocx11.MyGrid
    Private WithEvents txtMgr As MetroFramework.Controls.MetroTextBox
    Private WithEvents btnMgr As MetroFramework.Controls.MetroButton
    Friend WithEvents SearchRole As Ocx11.SearchBoxControl
    Friend WithEvents addProp As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Valid reads each grdAddProp row by column: 1 display name, 2 entered value, 7 base-type
    ''' code, 8 maximum text length.
    ''' </summary>
    Friend WithEvents grdAddProp As Ocx11.MyGrid
    Private WithEvents txtData As MetroFramework.Controls.MetroTextBox
    Friend WithEvents tbWxDing As System.Windows.Forms.TabPage
    Private WithEvents GroupBox3 As Ocx11.MyGroupBox
    Private WithEvents txtDingUserId As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtWxUserId As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label7 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label9 As MetroFramework.Controls.MetroLabel
    Friend WithEvents picBox As System.Windows.Forms.PictureBox
    Friend WithEvents tpgSign As System.Windows.Forms.TabPage
    Friend WithEvents btnSignHW As MetroFramework.Controls.MetroButton
    Friend WithEvents txtSign As MetroFramework.Controls.MetroTextBox
    Friend WithEvents Label5 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label6 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label10 As MetroFramework.Controls.MetroLabel
    Friend WithEvents picSign As System.Windows.Forms.PictureBox
    Friend WithEvents btnAdd As MetroFramework.Controls.MetroButton
    Friend WithEvents btnDel As MetroFramework.Controls.MetroButton
    Friend WithEvents btnPic As MetroFramework.Controls.MetroButton
    Friend WithEvents btnSign As MetroFramework.Controls.MetroButton
    Friend WithEvents ltvSign As System.Windows.Forms.ListView
    Friend WithEvents lstSign As System.Windows.Forms.ImageList

    ''' <summary>
    ''' DialogResult is set to Cancel before closing, so a caller of ShowDialog sees the dialog as
    ''' dismissed rather than accepted.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Exit Function and the Catch both leave the default False, so True means every check below
    ''' passed.
    ''' </summary>
    Private Function Valid() As Boolean
        Dim CharCode As Integer
        Dim i As Integer
        Dim sErrIp As String

        Try

            ' The fields are cleaned and written back first, so every later check sees the cleaned
            ' text. The password box is not passed through ClearSpecChar.
            txtUserName.Text = PubFunc.ClearSpecChar(txtUserName.Text)
            txtUserLogin.Text = PubFunc.ClearSpecChar(txtUserLogin.Text)
            txtDispName.Text = PubFunc.ClearSpecChar(txtDispName.Text)
            txtIp.Text = PubFunc.ClearSpecChar(txtIp.Text)
            txtTelephone.Text = PubFunc.ClearSpecChar(txtTelephone.Text)
            txtEmail.Text = PubFunc.ClearSpecChar(txtEmail.Text)

            ' Name and login are required whatever other options are chosen.
            If txtUserName.Text = "" OrElse txtUserLogin.Text = "" Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R51739"), ResourceControl.LoadResString("R14"))
                Exit Function
            End If

            Dim bValid As Boolean = True

            ' Each password character must have a code from 32 to 126. "ab c" passes, while a tab
            ' (9) or any character above 126 fails and clears the box. An empty password skips the
            ' loop and is accepted.
            Dim numlen As Integer = Len(txtUserPwd.Text)
            If numlen > 0 Then
                For i = 1 To numlen

                    CharCode = AscW(Mid(txtUserPwd.Text, i, 1))
                    If CharCode < 32 Or CharCode > 126 Then
                        bValid = False
                        Exit For
                    End If
                Next i
            End If

            If Not bValid Then
                txtUserPwd.Text = ""
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R51779"), Me.Text)
                Exit Function
            End If

            ' When rdoSpecRole is selected, both a role and a superior department are required.
            ' Other modes skip these two checks.
            If rdoSpecRole.Checked Then
                If cboRole.Text = "" Then
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R51741"), Me.Text)
                    Exit Function
                End If

                If txtSuperDept.Text = "" Then
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R51742"), Me.Text)
                    Exit Function
                End If
            End If

            If rdoMgr.Checked Then
                If txtMgr.Text = "" Then
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R51743"), Me.Text)
                    Exit Function
                End If
            End If

            ' Ticking chkIp only makes the address text mandatory. The CheckIpList check below
            ' runs on any non-empty text, whether or not the box is ticked.
            If chkIp.Checked Then
                If txtIp.Text = "" Then
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R51744"), Me.Text)
                    Exit Function
                End If
            End If

            sErrIp = ""
            If txtIp.Text <> "" Then
                If Not ModIPAddr.CheckIpList(txtIp.Text, sErrIp) Then
                    ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R51753"), txtIp.Text), Me.Text)
                    Exit Function
                End If
            End If

            '验证用户权限
            If Not chkGeneral.Checked AndAlso
                Not chkFpOnly.Checked AndAlso
                Not chkLoginFp.Checked Then
                ' At least one of chkGeneral, chkFpOnly and chkLoginFp must be ticked. Err.Raise
                ' throws, so control jumps to the Catch, which shows the message.
                Err.Raise(51777, , ResourceControl.LoadResString(CStr(51777)))
            End If

            ' chkUseFinger is accepted only together with chkFpOnly or chkLoginFp.
            If chkUseFinger.Checked AndAlso Not chkFpOnly.Checked AndAlso Not chkLoginFp.Checked Then
                Err.Raise(51778, , ResourceControl.LoadResString(CStr(51778)))
            End If

            ' Turning on chkVerify requires a value in txtMp.
            If chkVerify.Checked AndAlso txtMp.Text = "" Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R51785", "开启短信验证码登录需要填写手机号"), Me.Text)
                Exit Function
            End If

            Dim dtype As CESEnum_BaseType
            Dim maxLen As Integer
            Dim strText As String
            Dim dispname As String
            ' Columns 7 and 8 go through CInt before the empty-value skip. A row whose type or
            ' length cell is not numeric therefore ends validation through the Catch, even when
            ' its value is blank.
            For i = 0 To grdAddProp.RowCount - 1
                dtype = CType(CInt(grdAddProp.Text(i, 7)), CESEnum_BaseType)
                strText = grdAddProp.Text(i, 2)
                maxLen = CInt(grdAddProp.Text(i, 8))
                dispname = grdAddProp.Text(i, 1)

                If String.IsNullOrEmpty(strText) Then Continue For
                If dtype = CESEnum_BaseType.Datetime Then
                    If Not IsDate(strText) Then
                        ' The additional-properties tab is selected before raising, so the
                        ' offending row is on screen when the error appears.
                        tabs.SelectedTab = Me.addProp
                        Err.Raise(51789, , ErrorControl.GetErrMsg(
                                               ResourceControl.LoadResString("R51789", "附加属性 @ 的数据类型不匹配，请输入 @ 格式的日期。"),
                                               dispname, "yyyy/MM/dd"))
                    End If
                ElseIf dtype = CESEnum_BaseType.Number Then
                    If Not IsNumeric(strText) Then
                        tabs.SelectedTab = Me.addProp
                        Err.Raise(51790, , ErrorControl.GetErrMsg(ResourceControl.LoadResString("R51790", "附加属性 @ 的数据类型不匹配，请输入数字。"), dispname))
                    End If
                ElseIf dtype = CESEnum_BaseType.Text Then
                    ' Len counts characters, so with maxLen 10 a 10-character value passes and an
                    ' 11-character one fails. Types other than Datetime, Number and Text are not
                    ' checked.
                    If Len(strText) > maxLen Then
                        tabs.SelectedTab = Me.addProp
                        Err.Raise(51791, , ErrorControl.GetErrMsg(ResourceControl.LoadResString("R51791", "附加属性 @ 超过了设定的长度 @"), dispname, maxLen))
                    End If
                End If
            Next i

            ' Reached only after every check above has passed.
            Valid = True
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Function
End Class
End Namespace
