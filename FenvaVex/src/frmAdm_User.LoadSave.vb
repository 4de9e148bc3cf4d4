' Loads one user into this edit dialog and writes the edited dialog back through m_oRepo. Load
' either fills the controls from a stored user (m_iUserId not 0) or picks a default department for
' a new one. It also loads the additional-property settings into m_oSettings, which both GetOne
' and Save receive. The department, superior-department and manager picker buttons keep their
' chosen ids in the form fields m_iDeptID, m_iSuperDeptID and m_iMgrID, and the OK handler later
' reads them. The OK handler first syncs the OTP token binding on the server, then copies the
' controls, roles, manager and extra properties into m_oUser, and saves.
Option Strict Off
Option Explicit On
Imports ESCore11
Imports FenvaVex.ModUIPubDef
Imports ESCore11.ModPubDef
Imports FenvaVex.ModFolder

Imports CLDBCommon

Namespace FenvaVex
Partial Public Class frmAdm_User
    Inherits FenvaVex.BaseDialogForm

    ''' <summary>
    ''' Any exception is shown with the form's title and the dialog stays open. Each early Exit Sub
    ''' also leaves it open, so the user can correct the input and press OK again.
    ''' </summary>
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        Dim bChargerChanged As Boolean
        Dim bAuthChanged As Boolean
        Dim bPwdSet As Boolean
        Dim bInsertMode As Boolean
        Dim i, iRight As Integer
        Dim iSuperRoleId As Integer
        Dim iMgrId As Integer
        Dim iSuperDeptId As Integer
        Dim iManagerIdType As Integer
        Dim oOuterInfo As CESType_UserOuterInfo
        Dim oOtpAuthClass As CoESDBAdapterLib.ESOtpAuth
        Dim oUserRole As ESUserRole
        Dim nRoles As ESUserRoles
        Dim sCons As String
        Dim sUnbind As String
        Dim aryStr() As String

        Try
            If Not Valid() Then Exit Sub
            ' A new user gets a fresh ESUser here, and the repository is connected here, because
            ' Load connects m_oRepo only when editing an existing user.
            If m_iUserId = 0 Then
                m_oUser = New ESUser
                m_oRepo.Connect(ModUIPubDef.g_newConnState, "", "")
            End If
            sCons = ""
            sUnbind = ""
            oOtpAuthClass = New CoESDBAdapterLib.ESOtpAuth
            oOuterInfo = Nothing
            With m_oUser
                ' Unbind the old token when the OTP frame is shown, the stored user has OTP on and
                ' one of these holds: the
                ' login was changed, OTP was unchecked, or the token id was changed. The pair is
                ' taken from the stored user, not the form, so this must run before the With block
                ' below overwrites Login and OtpTokenId.
                If Me.fraUseOTPAuth.Visible And .UseOtpAuth And ((.Login <> PubFunc.ClearSpecChar(txtUserLogin.Text)) Or _
                    ((.Login = PubFunc.ClearSpecChar(txtUserLogin.Text)) And ((Not chkUseOTPAuth.Checked) Or _
                    (chkUseOTPAuth.Checked And (.OtpTokenId <> txtOtpTokenId.Text))))) Then
                    bAuthChanged = True
                    sUnbind = .Login & "," & .OtpTokenId
                End If
                ' A new login/token pair is bound when OTP is checked and the login changed, OTP
                ' was off before, or the token changed. Example: stored login "a" with OTP on and
                ' token "1", form login "a" still checked with token "2". Both this test and the
                ' one above hold, so "a,1" is unbound and "a,2" is bound.
                If chkUseOTPAuth.Checked And ((.Login <> PubFunc.ClearSpecChar(txtUserLogin.Text)) Or _
                    ((.Login = PubFunc.ClearSpecChar(txtUserLogin.Text)) And ((Not .UseOtpAuth) Or _
                    (.UseOtpAuth And (.OtpTokenId <> txtOtpTokenId.Text))))) Then
                    bPwdSet = True
                    sCons = PubFunc.ClearSpecChar(txtUserLogin.Text) & "," & txtOtpTokenId.Text
                End If
                ' Unbind runs before bind, so the old pair is released before the new one is
                ' registered. A non-zero result is an error code that is formatted into the
                ' message, and the save stops.
                If bAuthChanged Then
                    ' Element 0 is the login and element 1 is the token id, as they were joined
                    ' with a comma above.
                    aryStr = Split(sUnbind, ",")
                    iRight = oOtpAuthClass.OtpUnbindUser(ModUIPubDef.g_newConnState.server, ModUIPubDef.g_newConnState.port, aryStr(0), aryStr(1), Application.StartupPath)
                    If iRight <> 0 Then
                        ErrorControl.EchoError(&H80040418, ErrorControl.GetErrMsg(ResourceControl.LoadResString("R1048"), iRight), Me.Text)
                        Exit Sub
                    End If
                End If
                If bPwdSet Then
                    aryStr = sCons.Split(",")
                    iRight = oOtpAuthClass.OtpBindUser(ModUIPubDef.g_newConnState.server, ModUIPubDef.g_newConnState.port, aryStr(0), aryStr(1), Application.StartupPath)
                    If iRight <> 0 Then
                        ErrorControl.EchoError(&H80040419, ErrorControl.GetErrMsg(ResourceControl.LoadResString("R1049"), iRight), Me.Text)
                        Exit Sub
                    End If
                End If
                ' When the OTP frame is hidden, the stored UseOtpAuth and OtpTokenId are left as
                ' they were.
                If Me.fraUseOTPAuth.Visible Then
                    .UseOtpAuth = chkUseOTPAuth.Checked
                    .OtpTokenId = IIf(chkUseOTPAuth.Checked, txtOtpTokenId.Text, "")
                End If

                ' The department is only overwritten when the text box is not empty. The id,
                ' number and full name come from the form fields set by Load or by the department
                ' picker.
                If Not txtDept.Text = "" Then
                    .DeptName = txtDept.Text : .DeptFullName = m_sDeptFullName : .DeptId = m_iDeptID : .DeptNo = m_sDeptNo
                End If
                .Email = txtEmail.Text
                .FirstName = txtFirstName.Text
                .WxAccount = txtWxAccount.Text
                .LastName = txtLastName.Text
                .Name = txtUserName.Text
                .DispName = txtDispName.Text
                ' Unchecking the IP restriction clears the stored list, whatever is still typed in
                ' the box.
                If chkIp.Checked Then
                    .IpList = txtIp.Text
                Else
                    .IpList = ""
                End If
                .CheckGeneral = chkGeneral.Checked
                .CheckLoginFp = chkLoginFp.Checked
                .CheckFpOnly = chkFpOnly.Checked
                ' Login takes the text exactly as typed, while the OTP pairs above were built from
                ' the ClearSpecChar form of it.
                .Login = txtUserLogin.Text
                ' Load resets m_bPwdSet to False and shows a placeholder, so the stored password
                ' is kept unless m_bPwdSet has been set to True.
                If m_bPwdSet Then
                    .Pwd = txtUserPwd.Text
                End If
                .AccState = CType(cboState.ItemData, Integer)
                .MobilePhone = txtMp.Text
                ' Company, address, zip code and phone are only written for outer users.
                If m_bIsOuter Then
                    m_oUser.OuterInfo.Company = txtCompany.Text
                    m_oUser.OuterInfo.Address = txtAddress.Text
                    m_oUser.OuterInfo.Zipcode = txtZipCode.Text
                    m_oUser.OuterInfo.Telephone = txtTelephone.Text
                End If
                .IsOuter = m_bIsOuter
                .SynLogin = Not chkNotSynLogin.Checked
                .PwdNoChange = chkPwdNoChange.Checked
                .ExitOnNewLogin = chkOffConnect.Checked
                .NoAgent = chkNoAgent.Checked
                .SmsVerify = chkVerify.Checked
                ' Same feature-level gate as in Load, where the WeChat/Ding tab is removed below
                ' level 3.
                If g_newConnState.loginInfo.feature >= 3 Then
                    .WxUserId = txtWxUserId.Text
                    .DingUserId = txtDingUserId.Text
                End If
            End With

            Dim args As String = ""
            ' args receives text that is formatted into the R51745 message when another user
            ' clashes with these values.
            If Not m_oRepo.CheckUnique(m_oUser, args) Then
                ErrorControl.EchoError(m_oUser.ErrNumber, ErrorControl.GetErrMsg(ResourceControl.LoadResString("R51745"), args), "")
                Exit Sub
            End If

            If m_iUserId = 0 Then
                bInsertMode = True
            End If

            ' Roles are rebuilt from the checked grid rows only. The indexes read here are one
            ' higher than the AddCol order in Load: 1 is the name, 2 the role id, 3 the department
            ' ids, 4 the department names and 5 the scope.
            nRoles = New ESUserRoles
            sCons = ""
            For i = 0 To grdRole.RowCount - 1
                If grdRole.Checked(i) Then
                    oUserRole = New ESUserRole
                    With oUserRole
                        .UserId = m_oUser.Id
                        .RoleId = CInt(grdRole.Text(i, 2))
                        .DeptIds = grdRole.Text(i, 3)
                        .DeptScope = CInt(grdRole.Text(i, 5))
                        ' Scope 0 stores no names, scope 1 takes the grid's names column, and any
                        ' other scope uses the user's own department text. Example: scope 2 with
                        ' txtDept "Sales" stores "Sales".
                        .DeptNames = IIf(Not (.DeptScope = 0), IIf(.DeptScope = 1, grdRole.Text(i, 4), txtDept.Text), "")
                        sCons = sCons & IIf(sCons = "", grdRole.Text(i, 1), "," & grdRole.Text(i, 1))
                    End With
                    nRoles.Add(oUserRole)
                End If
            Next i

            ' Save also receives m_bGetManager and m_bGetRole, which Load sets True only for a new
            ' user.
            m_oUser.Roles = nRoles

            If m_bGetRole Then
                m_oUser.Roles = nRoles
            End If
            ' MgrType is 0 for the role-based superior, 1 for no superior, 2 for a chosen role
            ' within m_iSuperDeptID (0 when unset) and 3 for the picked manager m_iMgrID. If no
            ' option is checked, the type stays 0 and all ids stay 0.
            If m_bGetManager Then
                iSuperRoleId = 0 : iMgrId = 0 : iSuperDeptId = 0
                If rdoPertainRole.Checked Then
                    iManagerIdType = 0 : bChargerChanged = True
                ElseIf rdoNoSuper.Checked Then
                    iManagerIdType = 1 : bChargerChanged = True
                ElseIf rdoSpecRole.Checked Then
                    bChargerChanged = True : iManagerIdType = 2
                    iSuperRoleId = CInt(cboRole.ItemData)
                    If m_iSuperDeptID = 0 Then
                        iSuperDeptId = 0
                    Else
                        iSuperDeptId = m_iSuperDeptID
                    End If
                ElseIf rdoMgr.Checked Then
                    bChargerChanged = True : iManagerIdType = 3
                    iMgrId = m_iMgrID
                End If
                With m_oUser.UserMgr
                    .MgrType = iManagerIdType
                    .RoleId = iSuperRoleId
                    .DeptId = iSuperDeptId
                    .MgrId = iMgrId
                End With
            End If


            ' Column 3 holds the property code in brackets, which are stripped, so "[code1]"
            ' becomes "code1". An empty value in column 2 is stored as Nothing, not as an empty
            ' string.
            If Me.grdAddProp.RowCount > 0 Then
                m_oUser.AddProp.UserId = m_oUser.Id
                For i = 0 To grdAddProp.RowCount - 1
                    Dim codeStr As String = grdAddProp.Text(i, 3)
                    codeStr = codeStr.Replace("[", "").Replace("]", "")
                    If String.IsNullOrEmpty(grdAddProp.Text(i, 2)) Then
                        m_oUser.AddProp.List(codeStr) = Nothing
                    Else
                        m_oUser.AddProp.List(codeStr) = grdAddProp.Text(i, 2)
                    End If
                Next
            End If

            ' A failed save is turned into an exception carrying the repository's error number and
            ' text, which the Catch below shows.
            If Not m_oRepo.Save(m_oUser, m_bGetManager, False, m_bGetRole, , m_oSettings) Then
                Err.Raise(m_oRepo.ErrNumber, Nothing, m_oRepo.ErrDescription)
            End If
            ' OK is set before closing so that the caller can tell a saved dialog from a cancelled
            ' one.
            Me.DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()
        Catch ex As Exception
            ErrorControl.EchoError(, ex.Message, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' SelectDept returns "id|name|fullname|number" in sDept, so element 0 is the id, 1 the short
    ''' name, 2 the full name and 3 the number. An empty result means nothing was picked.
    ''' </summary>
    Private Sub btnSelDept_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSelDept.Click
        Dim sDept As String = ""
        Dim iDeptID As Integer
        Dim aryStr() As String
        Dim bIsOuter As Boolean

        Try
            Dim deptId As String = CStr(m_iDeptID)
            If PubSelectFunc.SelectDept(deptId, sDept, False, , , bIsOuter) Then
                If sDept = "" Then Exit Sub
                aryStr = sDept.Split("|")
                ' When editing an existing user, the role grid is re-initialised before the
                ' department changes.
                If m_iUserId <> 0 Then
                    InitGrdRole()
                End If

                ' The previous id is saved because m_iDeptID is switched before GetRestrictRoles
                ' runs. If that returns False, the id is restored and the text fields are left
                ' untouched.
                iDeptID = m_iDeptID
                ' An empty id element becomes department 0.
                m_iDeptID = If(aryStr(0).Equals(""), 0, CInt(aryStr(0)))
                If Not GetRestrictRoles() Then
                    m_iDeptID = iDeptID
                    Exit Sub
                End If
                txtDept.Text = aryStr(1)
                m_sDeptNo = aryStr(3)
                m_sDeptFullName = aryStr(2)
                ' The outer flag follows the picked department, and SetOuter updates the
                ' outer-information part of the form.
                m_bIsOuter = bIsOuter
                Me.SetOuter()
            End If
        Catch ex As Exception
            ErrorControl.EchoError(, ex.Message, Me.Text)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the department used with a chosen superior role. The OK handler only reads
    ''' m_iSuperDeptID when that option is checked.
    ''' </summary>
    Private Sub btnSelDeptSuper_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSelDeptSuper.Click
        Dim sDept As String = ""
        Dim aryStr() As String

        Try
            Dim superDeptId As String = CStr(m_iSuperDeptID)
            If PubSelectFunc.SelectDept(superDeptId, sDept) Then
                If sDept = "" Then Exit Sub
                aryStr = sDept.Split("|")
                txtSuperDept.Text = aryStr(1)
                m_iSuperDeptID = If(aryStr(0).Equals(""), 0, CInt(aryStr(0)))
            End If
        Catch ex As Exception
            ErrorControl.EchoError(, ex.Message, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' A department administrator only sees users in the departments they are in charge of. The
    ''' current user's id is also passed to the picker.
    ''' </summary>
    Private Sub btnMgr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMgr.Click
        Dim sId As String = CStr(m_iMgrID)
        Dim sName As String = ""
        Dim sDeptId As String = ""
        If goUser.IsDeptAdmin Then sDeptId = goUser.ChargeDeptIds

        Try
            If PubSelectFunc.SelectUsers(sId, sName, , , , sDeptId, 0, CStr(m_oUser.Id)) Then
                If sId = "" Then Exit Sub
                txtMgr.Text = sName
                ' The chosen id becomes MgrId when the manager option is checked on OK.
                m_iMgrID = CInt(sId)
            End If
        Catch ex As Exception
            ErrorControl.EchoError(, ex.Message, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Load hides edition- and feature-specific parts, builds the role grid and fills the controls.
    ''' It then sets the flags and visibility that the OK handler depends on.
    ''' </summary>
    Private Sub frmAdm_User_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim sDName As String
        Dim iDeptId As Integer
        Dim oDepts As New ESDepts
        Dim oSignatures As ESSignatures
        Dim oSign As ESSignature

        ' First and last name are only shown in the En edition.
        If g_iEdition <> CESEnum_edition.En Then
            lblFirstName.Visible = False
            lblLastName.Visible = False
            txtFirstName.Visible = False
            txtLastName.Visible = False
        End If

        Try
            ' Below feature level 3, the WeChat/Ding tab is removed and the form is adjusted.
            If g_newConnState.loginInfo.feature < 3 Then
                AdjustForm()
                Me.tabs.TabPages.Remove(tabs.TabPages("tbWxDing"))
            End If


            m_bPwdSet = False

            txtFirstName.Focus()
            toolTipPM.ToolTipTitle = ResourceControl.LoadResString("R51717")
            toolTpEMail.ToolTipTitle = ResourceControl.LoadResString("R51755")

            InitCboState()
            ' The zero-width columns are hidden and carry the role id, department ids, scope and
            ' built-in flag, which the OK handler reads back by index.
            With Me.grdRole
                .ClearCols()
                .MultiSelect = True
                .AddCol(ResourceControl.LoadResString("R51738"), 200, , , DataGridViewContentAlignment.MiddleCenter)
                .AddCol("ID", 0, , , DataGridViewContentAlignment.MiddleCenter)
                .AddCol("deptIds", 0, , , DataGridViewContentAlignment.MiddleCenter)
                .AddCol(ResourceControl.LoadResString("R51784"), 200, 4, , DataGridViewContentAlignment.MiddleCenter)
                .AddCol("deptScope", 0, , , DataGridViewContentAlignment.MiddleCenter)
                .AddCol("BuiltIn", 0, , , DataGridViewContentAlignment.MiddleCenter)
            End With
            Me.chkVerify.Visible = g_oHome.SmsVerify
            Me.labVerify.Visible = g_oHome.SmsVerify
            sDName = ""

            ' For a new user, the department comes from the tree node key. If that yields no name,
            ' a department administrator who is not an administrator gets the first department
            ' they are in charge of, and anyone else gets the "_root" department.
            If m_iUserId = 0 Then
                'add new one
                If Not m_sNodeKey = "" Then
                    iDeptId = SimpleQry.DeptIdByNo(m_sNodeKey, sDName, m_bIsOuter)
                End If

                If sDName = "" Then
                    'node key is empty or query failed
                    If goUser.IsDeptAdmin And Not goUser.IsAdministrator Then
                        oDepts = SimpleQry.GetDepts(goUser.ChargeDeptIds)
                        iDeptId = oDepts.Item(0).Id
                        sDName = oDepts.Item(0).Name
                        m_bIsOuter = oDepts.Item(0).IsOuter
                    Else

                        iDeptId = SimpleQry.DeptIdByNo("_root", sDName, m_bIsOuter)
                    End If
                End If
                txtDept.Text = sDName
                m_iDeptID = iDeptId
                Me.chkOffConnect.Enabled = False
                txtUType.Text = ResourceControl.LoadResString("R51764")
                cboState.SelectedIndex = 0

                GetRestrictRoles()

            End If

            ' The settings are loaded first because both GetOne here and Save in the OK handler
            ' take m_oSettings.
            Dim oSysPrompt As New ESUserAddPropSettingRepo
            oSysPrompt.Connect(g_newConnState)
            m_oSettings = oSysPrompt.GetAll()
            If m_iUserId <> 0 Then  'update one
                With Me.m_oRepo
                    .Connect(g_newConnState)
                    m_oUser = .GetOne(m_iUserId, , , , , , m_oSettings)
                End With

                If Not m_oUser Is Nothing Then

                    With m_oUser
                        txtFirstName.Text = .FirstName
                        txtLastName.Text = .LastName
                        txtUserName.Text = .Name
                        ' An empty display name falls back to the user name.
                        txtDispName.Text = IIf(.DispName = "", .Name, .DispName)
                        txtDept.Text = .DeptName
                        m_iDeptID = .DeptId
                        txtUserLogin.Text = .Login
                        txtMp.Text = .MobilePhone
                        txtEmail.Text = .Email
                        txtWxAccount.Text = .WxAccount
                        m_bIsOuter = .IsOuter

                        cboState.ItemData = .AccState
                        If g_newConnState.loginInfo.feature >= 3 Then
                            txtWxUserId.Text = .WxUserId
                            txtDingUserId.Text = .DingUserId
                            ' Blank WeChat and Ding ids are pre-filled with the login.
                            If .WxUserId = "" Then
                                txtWxUserId.Text = .Login
                            End If

                            If .DingUserId = "" Then
                                txtDingUserId.Text = .Login
                            End If
                        End If

                        ' m_bIsOuter was just copied from IsOuter, so this test holds exactly when
                        ' the stored user is outer.
                        If .IsOuter And m_bIsOuter Then
                            'fill outer info
                            txtCompany.Text = .OuterInfo.Company
                            txtAddress.Text = .OuterInfo.Address
                            txtZipCode.Text = .OuterInfo.Zipcode
                            txtTelephone.Text = .OuterInfo.Telephone
                        End If

                        If Not .IpList = "" Then
                            'check ip
                            chkIp.Checked = True
                            txtIp.Text = .IpList
                        End If

                        chkNotSynLogin.Checked = Not .SynLogin

                        If .SmsVerify Then
                            chkVerify.Checked = True
                        End If

                        If .BuiltIn Then
                            SetBuiltInState()
                        End If

                        ' OTP values are only loaded when OTP is enabled globally. The frame's
                        ' visibility is set near the end of Load.
                        If g_oHome.UseOtpAuth Then
                            chkUseOTPAuth.Checked = m_oUser.UseOtpAuth
                            txtOtpTokenId.Text = m_oUser.OtpTokenId
                        End If

                        chkPwdNoChange.Checked = .PwdNoChange
                        chkNoAgent.Checked = .NoAgent
                        ' Domain (AD) and LDAP users get their directory name shown and the
                        ' password box disabled. LDAP users also cannot edit the department or
                        ' login.
                        Select Case .UType
                            Case 0, 2 ' db or local
                                txtUType.Text = ResourceControl.LoadResString("R51764")
                                lblDName.Visible = False
                                txtDName.Visible = False
                                chkGeneral.Text = ResourceControl.LoadResString("R51769")
                            Case 1 'ad
                                txtUType.Text = ResourceControl.LoadResString("R51765")
                                lblDName.Text = ResourceControl.LoadResString("R51767")
                                lblDName.Visible = True
                                txtDName.Text = .Domain
                                txtDName.Visible = True
                                chkGeneral.Text = ResourceControl.LoadResString("R51775")
                                txtUserPwd.Enabled = False
                            Case 3 'ldap
                                txtUType.Text = ResourceControl.LoadResString("R51766")
                                lblDName.Text = ResourceControl.LoadResString("R51768")
                                lblDName.Visible = True
                                txtDName.Text = .LdDn
                                txtDName.Visible = True
                                chkGeneral.Text = ResourceControl.LoadResString("R51776")
                                txtDept.Enabled = False
                                txtUserLogin.Enabled = False
                                txtUserPwd.Enabled = False
                        End Select

                        chkGeneral.Checked = .CheckGeneral
                        chkLoginFp.Checked = .CheckLoginFp
                        chkFpOnly.Checked = .CheckFpOnly
                        ' The fingerprint group is enabled whenever either fingerprint login
                        ' option is stored as on.
                        chkUseFinger.Checked = .CheckLoginFp Or .CheckFpOnly
                        grpFinger.Enabled = chkUseFinger.Checked
                    End With

                    Me.chkOffConnect.Checked = m_oUser.ExitOnNewLogin
                    ' Exit-on-new-login can only be edited while login sync is turned off.
                    Me.chkOffConnect.Enabled = chkNotSynLogin.Checked
                End If

            End If

            txtUserName.Enabled = True
            ' The placeholder is written while m_bPwdLoad is True, and m_bPwdSet was reset above,
            ' so merely opening the form does not mark the password as set.
            m_bPwdLoad = True
            txtUserPwd.Text = "********"
            m_bPwdLoad = False

            ' The outer tab is kept in m_oTOuter before SetOuter runs for a user who is not outer.
            m_oTOuter = Me.tabs.TabPages("outer")
            If Not m_bIsOuter Then
                SetOuter()
            End If
            'remove tab page for finger print

            If Not g_oHome.UseFingerPrint Then tabs.TabPages.Remove(tabs.TabPages("validation"))

            ' From feature level 5, the user's signatures are listed, skipping any without a file
            ' path, and the add and delete buttons start disabled. Otherwise the signature tab is
            ' disposed.
            If g_newConnState.loginInfo.feature >= 5 Then
                oSignatures = New ESSignatures
                btnAdd.Enabled = False
                btnDel.Enabled = False
                m_oSignRepo.Connect(g_newConnState)
                oSignatures = m_oSignRepo.GetUserSign(Me.m_iUserId)
                For Each oSign In oSignatures
                    If oSign.SignatureFilePath = "" Then
                        Continue For
                    End If
                    addSignInView(oSign.SignId.ToString, oSign.SignDesc, Image.FromFile(oSign.SignatureFilePath))
                Next
            Else
                Me.tpgSign.Dispose()
            End If

            ' Manager and role data are flagged for saving only for a new user. These flags gate
            ' the manager block in the OK handler and are passed to Save.
            m_bGetManager = m_iUserId = 0
            m_bGetRole = m_bGetManager

            ' The OTP frame follows the global OTP setting, and the token box is only editable
            ' while OTP is checked.
            Me.fraUseOTPAuth.Visible = g_oHome.UseOtpAuth
            Me.txtOtpTokenId.Enabled = chkUseOTPAuth.Checked

            _InitRoleGroup()
            Me.tabs.SelectedIndex = 0
            SearchRole.Grid = grdRole
            InitAddProp()
        Catch ex As Exception
            ErrorControl.EchoError(, ex.Message, Me.Text)
        End Try
    End Sub


End Class
End Namespace
