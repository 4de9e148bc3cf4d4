' Partial code-behind for the user editing dialog. It covers the role grid and its department
' scope columns, the manager settings on the "super" tab, several option checkboxes, and the
' signature images saved through m_oSignRepo. ShowAndReturn stores the user id, department number,
' node key and the outer-user flag before the dialog opens. Selecting the "super" or "role" tab
' loads manager or role data into m_oUser once, and the m_bGet* flags record that the load
' happened. InitGrdRole builds the grid in a fixed order: GetRestrictRoles first, then the user's
' own roles, then the role-group ticks, then ApplyAssignRolesRule.
Imports ESBasic
Imports ESBasic.Helpers
Imports ESCCM.Common
Imports ESCCM.ESFlow
Imports ESCCM.ESRuleFrom
Imports ESCCM.ESRule
Imports ESCCM.General
Imports ESSignPad
Imports CLDBCommon
Imports ESMBCCM

Namespace FenvaVex
Partial Public Class frmAdm_User
    Inherits BaseDialogForm

#Region "变量定义"
    Private m_bIsOuter As Boolean       '是否是外部用户 
    Private m_iSuperDeptID As Integer   '主管部门ID
    Private m_sDeptNo As String         '所属部门编号
    ''' <summary>
    ''' Set by ShowAndReturn together with the department number and the outer-user flag.
    ''' </summary>
    Private m_sNodeKey As String

    Private m_iMgrID As Integer         '主管角色ID

    ''' <summary>
    ''' Filled in place by m_oRepo.GetManager and m_oRepo.GetRoles when the matching tab is first
    ''' shown.
    ''' </summary>
    Private m_oUser As New ESUser
    Private m_oRepo As New ESUserRepo
    ''' <summary>
    ''' Role groups are looked up by the text in column 1 of grdRoleGroup. Their RoleIds property is
    ''' a comma-separated list of role ids, which are matched against column 2 of grdRole.
    ''' </summary>
    Private m_oRgs As New ESRoleGroups

    ''' <summary>
    ''' Saves and deletes signature rows. The id returned by Save is used as the key in both lstSign
    ''' and ltvSign.
    ''' </summary>
    Private m_oSignRepo As New ESSignatureRepo

    '签名、印章对象与路径
    Private m_sSignName As String
    Private m_sSignPath As String
    Private m_arrImagePreview As New Dictionary(Of String, Bitmap)

    Private m_bPwdLoad As Boolean       '密码是否读取
    Private m_bPwdSet As Boolean        '修改时，密码是否设置

    Private m_bGetManager As Boolean    '是否读取过主管信息
    Private m_bGetRole As Boolean       '是否读取过角色信息
    Private m_bLoadedCboRole As Boolean '是否读取过主管角色下拉列表
#End Region

#Region "自定义方法"
    Private Sub ShowPopEnd()
        ' Writes the pop-up editor's formatted value into the current grdAddProp cell, using the
        ' real column index. It then detaches the editor from its parent, disposes it and clears
        ' the reference so the next pop-up starts fresh. The parent is cast to Panel.
        If Not (m_oButSel Is Nothing) Then
            Dim lRet As Integer
            lRet = grdAddProp.RealColumnIndex(grdAddProp.CurrentCell.ColumnIndex)
            grdAddProp.Text(grdAddProp.CurrentRowIndex, lRet) = CStr(m_oButSel.EditingControlFormattedValue)
            Dim pnlTmp As Panel
            pnlTmp = m_oButSel.Parent
            pnlTmp.Controls.Remove(m_oButSel)
            m_oButSel.Dispose()
            m_oButSel = Nothing
        End If
    End Sub

    Private Sub AdjustForm()
        '适应不同版本，简体：手机号码；繁体：微信账号
        lblWxAccount.Visible = False
        txtWxAccount.Visible = False
        lblState.Top -= 35
        cboState.Top -= 35
        lblUType.Top -= 35
        txtUType.Top -= 35
        lblDName.Top -= 35
        txtDName.Top -= 35
        tabs.Height = tabs.Height - 35
        Label8.Top -= 35
        btnOK.Top -= 35
        btnCancel.Top -= 35
        '修改Form的高度
        Me.Height -= 35
    End Sub

    Private Sub InitCboState()
        ' The numeric item data 0, 1 and 2 is the state value; the text comes from resource
        ' strings.
        cboState.AddItem(0, ResourceControl.LoadResString("R51760"), True)
        cboState.AddItem(1, ResourceControl.LoadResString("R51761"), True)
        cboState.AddItem(2, ResourceControl.LoadResString("R51762"), True)
    End Sub

    Private Sub SetOuter()
        '设置外部用户
        If m_bIsOuter = False Then
            ' Internal users lose the "outer" tab. Outer users get m_oTOuter inserted at index 3,
            ' which needs at least three tab pages to be present already.
            If Not (tabs.TabPages("outer") Is Nothing) Then
                tabs.TabPages.Remove(tabs.TabPages("outer"))
            End If
        Else
            tabs.TabPages.Insert(3, m_oTOuter)
        End If
    End Sub
    Private Sub SetBuiltInState()
        '内置用户的相关状态
        txtFirstName.Enabled = False
        txtLastName.Enabled = False
        txtUserName.Enabled = False
        txtDept.Enabled = False
        btnSelDept.Enabled = False
        txtUserLogin.Enabled = False
        ' Removing the "super" tab also means tabs_SelectedIndexChanged can never load manager
        ' data for a built-in user.
        If Not (tabs.TabPages("super") Is Nothing) Then
            tabs.TabPages.Remove(tabs.TabPages("super"))
        End If
    End Sub

#End Region

#Region "角色授权处理"

    '单击checkbox时，判断该是否可设定授权部门？可则自动授权至本部门；不可则同时控制checkbox;
    Private Sub grdRole_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRole.CellClick
        ' A negative row index is the header row. Read-only rows are locked roles and are never
        ' changed here.
        If e.RowIndex < 0 Then Exit Sub
        If grdRole.Rows(e.RowIndex).ReadOnly Then Exit Sub
        ' Role names are compared case-insensitively. Administrators are always forced to all
        ' departments (scope 0) with column 4 locked.
        If String.Compare(grdRole.Text(e.RowIndex, 1), "administrators", True) = 0 Then
            grdRole.Text(e.RowIndex, 4) = ResourceControl.LoadResString("R52977")
            grdRole.Text(e.RowIndex, 5) = 0
            '先授权到所有部门
            grdRole.CellReadonly(e.RowIndex, 4) = True
        ElseIf String.Compare(grdRole.Text(e.RowIndex, 1), "dept admin", True) <> 0 AndAlso grdRole.Text(e.RowIndex, 6) Then    '可设置范围
            ' Roles other than dept admin that carry a true flag in column 6 are forced to the
            ' user's own department. This writes the department id to column 3 and scope 2 to
            ' column 5, and locks column 4.
            grdRole.Text(e.RowIndex, 3) = m_iDeptID
            grdRole.Text(e.RowIndex, 4) = ResourceControl.LoadResString("R37808")
            grdRole.Text(e.RowIndex, 5) = 2
            '先授权到本部门
            grdRole.CellReadonly(e.RowIndex, 4) = True
        Else
            ' For every other row, column 4 stays editable unless the user clicks it while the row
            ' is unticked. For example, clicking column 4 of a ticked dept admin row makes it
            ' editable.
            If (grdRole.Checked(e.RowIndex) = False) And (e.ColumnIndex = 4) Then
                grdRole.CellReadonly(e.RowIndex, 4) = True
            Else
                grdRole.CellReadonly(e.RowIndex, 4) = False
            End If
        End If
    End Sub

    Private Sub grdRole_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRole.CellContentClick
        ' Only the checkbox in column 0 matters. EditedFormattedValue gives the pending tick state
        ' before the grid commits it.
        If e.ColumnIndex <> 0 Then Exit Sub
        If grdRole.EditedFormattedValue(e.RowIndex, e.ColumnIndex) Then
            If CanSetRoleDeptScope(e.RowIndex) Then AutoFillDept(e.RowIndex)
        Else
            ClearDept(e.RowIndex)
        End If
    End Sub

    Private Sub grdRole_CheckBoxHeaderClicked(ByVal sender As Object, ByVal e As Ocx11.DataGridViewCheckBoxHeaderEventArgs) Handles grdRole.CheckBoxHeaderClicked
        ' Only ticking the header fills departments. Unticking it leaves columns 3 to 5 as they
        ' are.
        If Not e.CheckState Then Exit Sub

        Dim i As Integer
        For i = 0 To grdRole.RowCount - 1
            ' Rows whose checkbox is locked, such as role 1, are skipped.
            If Not grdRole.CellReadonly(i, 0) AndAlso CanSetRoleDeptScope(i) Then
                AutoFillDept(i)
            End If
        Next
    End Sub

    '判断能否设定角色范围
    Private Function CanSetRoleDeptScope(r As Integer) As Boolean
        ' Whether column 4 is read-only decides this. CellClick locks column 4 for administrators
        ' and for flagged rows, so those rows are never auto-filled.
        Return Not grdRole.CellReadonly(r, 4)
    End Function

    '授权至本部门
    Private Sub AutoFillDept(r As Integer)
        ' The fill happens only when column 3 is empty, so a department already chosen in the
        ' pop-up is kept.
        If grdRole.Text(r, 3) = "" Then
            grdRole.Text(r, 3) = m_iDeptID
            grdRole.Text(r, 4) = ResourceControl.LoadResString("R37808")
            grdRole.Text(r, 5) = 2
        End If
    End Sub

    Private Sub ClearDept(r As Integer)
        grdRole.Text(r, 3) = ""
        grdRole.Text(r, 4) = ""
        grdRole.Text(r, 5) = ""
    End Sub

    Private Sub grdRole_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdRole.popClear
        ' Clearing can never leave dept admin without a scope; it falls back to the user's own
        ' department (scope 2). Any other role is reset to all departments (scope 0) with no
        ' department ids.
        If String.Compare(grdRole.Text(rowIndex, 1), "dept admin", True) = 0 Then
            grdRole.Text(rowIndex, 3) = m_iDeptID
            grdRole.Text(rowIndex, 4) = ResourceControl.LoadResString("R37808")
            grdRole.Text(rowIndex, 5) = 2
        Else
            grdRole.Text(rowIndex, columnIndex) = ResourceControl.LoadResString("R52977")
            grdRole.Text(rowIndex, 3) = ""
            grdRole.Text(rowIndex, 5) = 0
        End If
    End Sub

    Private Sub grdRole_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grdRole.popup
        Dim arrRet() As String
        Dim sSelDepts As String = ""
        Try
            Dim sDeptIDs As String = grdRole.Text(e.RowIndex, 3)
            ' SelectDept starts from the ids already in column 3 and returns "ids|names". An empty
            ' result leaves the row unchanged. A result without "|" makes arrRet(1) throw, and the
            ' Catch below reports it.
            If PubSelectFunc.SelectDept(sDeptIDs, sSelDepts, True, "", False, False, False) = True Then
                If sSelDepts = "" Then Exit Sub

                arrRet = sSelDepts.Split("|")
                grdRole.Text(e.RowIndex, e.ColumnIndex) = IIf(arrRet(1) = "", ResourceControl.LoadResString("R52977"), arrRet(1))
                grdRole.Text(e.RowIndex, 3) = arrRet(0)
                ' Scope is worked out from the selected names. Names equal to the user's
                ' department text give 2, no names give 0, and anything else gives 1. For example,
                ' "12,15|Sales,HR" sets column 3 to "12,15", column 4 to "Sales,HR" and column 5
                ' to 1.
                grdRole.Text(e.RowIndex, 5) = IIf(arrRet(1) = txtDept.Text, 2, IIf(arrRet(1) = "", 0, 1))
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Function GetRestrictRoles() As Boolean
        Dim lpiIndex() As Integer
        Dim i As Integer
        Dim lPos As Integer
        Dim lRet As Integer
        Dim nCount As Integer
        Dim oRoles As New ESRoles
        lpiIndex = Nothing
        '设置角色明细显示方式（内置优先）
        nCount = -1
        Dim sRoles As String = ""

        ' Loads the roles available to the user's department. The result is looked up by name for
        ' removal and by index for adding rows.
        oRoles = SimpleQry.GetRoles(True, m_iDeptID.ToString, False)

        If grdRole.RowCount > 0 Then    '第一次进入用户修改页面此时为0
            '根据User的角色表获取可操作部门。显示时逆序显示，否则第一个角色会有问题
            '先找出所有共同角色
            For i = grdRole.RowCount - 1 To 0 Step -1
                ' The lookup uses the role name in column 1. A row whose role is no longer
                ' available is marked for removal; if it is ticked, its name is also listed in the
                ' warning.
                If oRoles.Item(grdRole.Text(i, 1)) Is Nothing Then
                    nCount += 1
                    ReDim Preserve lpiIndex(nCount)
                    lpiIndex(nCount) = i
                    If grdRole.Checked(i) Then sRoles = sRoles & " " & grdRole.Text(i, 1)
                End If
            Next i
            '如果有选中的，提示用户是否删除
            If sRoles <> "" Then
                ' If the user answers No, nothing is removed and the method returns False.
                ' InitGrdRole then stops without setting m_bGetRole, so the load is tried again on
                ' the next visit to the role tab.
                If ErrorControl.EchoMsg(ResourceControl.LoadResString("R51781") + vbCr + sRoles + vbCr + ResourceControl.LoadResString("R51782"), ErrorControl.QuestionStyle()).Equals(DialogResult.No) Then
                    Return False
                End If
            End If
            '删除不存在的角色
            If nCount > -1 Then
                For i = 0 To nCount
                    grdRole.Rows.RemoveAt(lpiIndex(i))
                Next i
            End If
        End If
        '添加新的角色集
        For i = 0 To oRoles.Count - 1
            ' The match uses the role id in column 2, so a role already in the grid keeps its tick
            ' and scope. Only missing roles are appended, with scope 2 and the role's built-in
            ' flag.
            lPos = grdRole.FindRow(2, oRoles.Item(i).Id, 0)
            If lPos < 0 Then
                grdRole.RowCount += 1
                grdRole.SetRow(grdRole.RowCount - 1, oRoles.Item(i).Name, oRoles.Item(i).Id, "", "", 2, oRoles.Item(i).BuiltIn)
                lPos = grdRole.RowCount - 1
                ' 所有人员 (role 1) is held by every user (ES_v_UserRole): shown ticked, and it cannot be unticked.
                If oRoles.Item(i).Id = 1 Then grdRole.Checked(lPos) = True : grdRole.CellReadonly(lPos, 0) = True
            End If
        Next i

        '新建用户，默认继承部门中的角色
        If m_iUserId = 0 Then
            ' For a new user this rule runs here and again at the end of InitGrdRole.
            ApplyAssignRolesRule()
        End If

        Return True
    End Function

    '考虑新建状态
    Private Sub tabs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabs.SelectedIndexChanged
        '先提取原有数据到对象中，再清除用户选择（特别说明：UserMgr涉及到不同处设置，如仅提取可能会造成已有数据丢失）        
        On Error Resume Next

        ' In new mode no manager or role data is loaded when the tab changes. Because On Error
        ' Resume Next is active, any failing statement below is skipped and execution continues.
        If m_iUserId = 0 Then Return 'New Mode

        Dim oUser As ESUser
        Dim oMgr As ESUser
        oUser = m_oUser

        '获取主管，角色
        If (tabs.SelectedTab.Name = "super") And (Not m_bGetManager) Then
            ' If GetManager fails, the sub exits before m_bGetManager is set, so the next visit to
            ' the tab tries again.
            If Not m_oRepo.GetManager(m_oUser) Then
                ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
                Exit Sub
            End If
            '显示主管
            If m_oUser.UserMgr.MgrType = CESEnum_MgrType.NoneMgr Then
                rdoNoSuper.Checked = True
            ElseIf m_oUser.UserMgr.MgrType = CESEnum_MgrType.Belong Then
                rdoPertainRole.Checked = True
            ElseIf m_oUser.UserMgr.MgrType = CESEnum_MgrType.CommonUser Then
                rdoMgr.Checked = True
                oMgr = New ESUser
                ' For a CommonUser manager, the manager's user record is loaded only to show its
                ' name. The id is kept in m_iMgrID.
                oMgr = m_oRepo.GetOne(m_oUser.UserMgr.MgrId, Nothing, False, False, False, False, Nothing)
                If oMgr Is Nothing Then
                    ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
                End If
                txtMgr.Text = oMgr.Name
                m_iMgrID = m_oUser.UserMgr.MgrId
            ElseIf m_oUser.UserMgr.MgrType = CESEnum_MgrType.Role Then
                '指定角色,并直接选择部门
                rdoSpecRole.Checked = True
                ' Ticking rdoSpecRole just before this raises rdoSpecRole_CheckedChanged, which
                ' fills cboRole. That is why the role can be selected by ItemData here.
                cboRole.ItemData = m_oUser.UserMgr.RoleId
                m_iSuperDeptID = m_oUser.UserMgr.DeptId
                Dim sSecDeptName As String = ""
                sSecDeptName = SimpleQry.DeptName(m_iSuperDeptID)
                txtSuperDept.Text = sSecDeptName
            End If

            m_bGetManager = True
        End If

        oUser = Nothing

        ' The role grid is built once, on the first visit to the "role" tab.
        If (tabs.SelectedTab.Name = "role") And (Not m_bGetRole) Then
            InitGrdRole()
        End If
    End Sub


    '检查角色组
    Private Sub _CheckGrpSelected()
        Dim arr As Array
        Dim isChecked As Boolean = True
        Dim sKey As String = ""
        Dim sRoleIds As String = ""
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim iRow As Integer = 0

        For i = 0 To grdRoleGroup.RowCount - 1
            sKey = grdRoleGroup.Text(i, 1)
            ' A group counts as ticked only when every role id in its list is found in grdRole and
            ' is ticked. For example, RoleIds "3,7" with role 3 ticked and role 7 unticked leaves
            ' the group unticked. The scan stops at the first miss.
            sRoleIds = m_oRgs.Item(sKey).RoleIds
            arr = sRoleIds.Split(",")
            isChecked = True
            For j = 0 To UBound(arr)
                iRow = grdRole.FindRow(2, arr(j), 0)
                If iRow < 0 Then
                    isChecked = False
                Else
                    isChecked = grdRole.Checked(iRow)
                End If

                If isChecked = False Then Exit For
            Next
            grdRoleGroup.Checked(i) = isChecked
        Next
    End Sub

    '初始化角色表，考虑新建用户的情况
    Private Sub InitGrdRole()
        If m_bGetRole Then Exit Sub '该方法只需要执行一次
        ' GetRestrictRoles must run first so that the grid rows exist before the user's roles are
        ' matched against column 2.
        If Not GetRestrictRoles() Then Exit Sub '刷新角色表

        If m_iUserId <> 0 Then
            If Not m_oRepo.GetRoles(m_oUser) Then
                ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
                Exit Sub
            End If
            If grdRole.RowCount > 0 Then
                Dim i As Integer
                Dim lRow As Integer
                For i = 0 To m_oUser.Roles.Count - 1
                    ' Roles the user holds that have no row in the grid are skipped without a
                    ' message.
                    lRow = grdRole.FindRow(2, m_oUser.Roles.Item(i).RoleId, 0)
                    If lRow >= 0 Then
                        Call FillDeptScope(i, lRow, m_oUser.Roles)
                        grdRole.Checked(lRow) = True
                        ' Only a built-in role held by a built-in user has its checkbox locked.
                        If m_oUser.Roles.Item(i).RoleBuiltIn Then
                            If m_oUser.BuiltIn Then
                                grdRole.CellReadonly(lRow, 0) = True
                            End If
                        End If
                    End If
                Next i
            End If
        End If

        ' The flag is set only after the grid is fully filled. An early exit above leaves it
        ' False, so the next visit retries.
        m_bGetRole = True

        '检查角色组
        _CheckGrpSelected()

        ApplyAssignRolesRule()
    End Sub

    Private Sub FillDeptScope(ByVal index As Integer, ByVal row As Integer, ByVal userRoles As ESUserRoles)
        ' Scope codes: 1 copies the stored department ids and names, 2 uses the current user's
        ' department, and 0 shows the all-departments text. Any other value leaves the row
        ' unchanged.
        If userRoles.Item(index).DeptScope = 1 Then  '指定部门
            grdRole.Text(row, 3) = userRoles.Item(index).DeptIds
            grdRole.Text(row, 4) = userRoles.Item(index).DeptNames
            grdRole.Text(row, 5) = 1
        ElseIf userRoles.Item(index).DeptScope = 2 Then  '本部门
            grdRole.Text(row, 3) = m_iDeptID
            grdRole.Text(row, 4) = ResourceControl.LoadResString("R37808")
            grdRole.Text(row, 5) = 2
        ElseIf userRoles.Item(index).DeptScope = 0 Then  '所有部门
            grdRole.Text(row, 4) = ResourceControl.LoadResString("R52977")
            grdRole.Text(row, 5) = 0
        End If
    End Sub

#End Region

#Region "事件处理"
    Private Sub txtFirstName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.TextChanged
        '清除空格
        txtFirstName.Text = PubFunc.ClearSpecChar(txtFirstName.Text)
        txtUserName.Text = txtFirstName.Text + " " + txtLastName.Text
        txtDispName.Text = txtUserName.Text
    End Sub
    Private Sub txtLastName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.TextChanged
        '清除空格
        txtLastName.Text = PubFunc.ClearSpecChar(txtLastName.Text)
        txtUserName.Text = txtFirstName.Text + " " + txtLastName.Text
        txtDispName.Text = txtUserName.Text
    End Sub

    Private Sub txtUserPwd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserPwd.KeyPress
        ' When the password was not loaded, the first key press wipes the text shown in the box.
        ' The typed character is then inserted into the empty box. m_bPwdSet stops this from
        ' happening on later key presses.
        If m_bPwdSet = True Then Exit Sub
        If m_bPwdLoad = False Then
            txtUserPwd.Text = ""
            txtUserPwd.Update()
            m_bPwdSet = True
        End If
    End Sub

    Private Sub rdoSpecRole_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoSpecRole.CheckedChanged
        Dim i As Integer
        Dim oRoles As New ESRoles
        Try
            cboRole.Enabled = True
            txtSuperDept.Enabled = True
            btnSelDeptSuper.Enabled = True
            txtMgr.Enabled = False
            btnMgr.Enabled = False
            ' The manager-role list is loaded once, and it offers only roles that are not
            ' built-in.
            If Not m_bLoadedCboRole Then
                oRoles = SimpleQry.GetRoles(True, "", False)
                For i = 0 To oRoles.Count - 1
                    If Not oRoles.Item(i).BuiltIn Then
                        cboRole.AddItem(oRoles.Item(i).Id, oRoles.Item(i).Name, True)
                    End If
                Next
                m_bLoadedCboRole = True
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub rdoMgr_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoMgr.CheckedChanged
        Dim oUsers As New ESUsers
        Try
            txtMgr.Enabled = True
            btnMgr.Enabled = True
            cboRole.Enabled = False
            txtSuperDept.Enabled = False
            btnSelDeptSuper.Enabled = False
        Catch ErrExit As Exception
            ErrorControl.EchoError(-1, ErrExit.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub rdoNoSuper_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNoSuper.CheckedChanged
        txtMgr.Enabled = False
        btnMgr.Enabled = False
        cboRole.Enabled = False
        txtSuperDept.Enabled = False
        btnSelDeptSuper.Enabled = False
    End Sub

    Private Sub rdoPertainRole_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoPertainRole.CheckedChanged
        txtMgr.Enabled = False
        btnMgr.Enabled = False
        cboRole.Enabled = False
        txtSuperDept.Enabled = False
        btnSelDeptSuper.Enabled = False
    End Sub

    Public Overloads Function ShowAndReturn(ByVal userId As Integer, ByVal deptNo As String, ByVal nodeKey As String, ByVal isOuter As Boolean) As DialogResult
        m_bIsOuter = isOuter
        m_iUserId = userId
        m_sDeptNo = deptNo
        m_sNodeKey = nodeKey
        ' The fields are stored before ShowDialog so the form's load handling can read them. The
        ' return value is the result left when the dialog closes.
        Me.ShowDialog()
        Return Me.DialogResult
    End Function

    Private Sub chkIp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIp.CheckedChanged
        txtIp.Enabled = chkIp.Checked
        ' Unticking the option also clears the IP text, so a disabled box never keeps a stale
        ' value.
        If Not chkIp.Checked Then
            txtIp.Text = ""
        End If
    End Sub

    Private Sub chkNotSynLogin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNotSynLogin.CheckedChanged
        If chkNotSynLogin.Checked Then
            chkOffConnect.Enabled = True
        Else
            ' The offline option only makes sense without login synchronisation, so it is both
            ' disabled and unticked here.
            chkOffConnect.Enabled = False
            chkOffConnect.Checked = False
        End If
    End Sub

    Private Sub chkUseOTPAuth_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseOTPAuth.CheckedChanged
        txtOtpTokenId.Enabled = chkUseOTPAuth.Checked
    End Sub

    Private Sub chkUseFinger_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseFinger.CheckedChanged
        If chkUseFinger.Checked Then
            grpFinger.Enabled = True
        Else
            ' Turning fingerprint off also clears both dependent options inside the group.
            grpFinger.Enabled = False
            chkFpOnly.Checked = False
            chkLoginFp.Checked = False
        End If
    End Sub

#End Region

#Region "子类重载"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

    Private Sub txtUserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged
        ' In the English edition the display name is not copied from the user name here.
        If ModUIPubDef.g_iEdition = ModUIPubDef.CESEnum_edition.En Then Exit Sub
        txtDispName.Text = txtUserName.Text
    End Sub

    Private Sub grdRoleGroup_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRoleGroup.CellContentClick
        Dim iRow, i, iChkGrid As Integer
        Dim arr As Array
        Dim isChecked As Boolean
        Dim sKey As String = ""
        Dim sRoleIds As String = ""

        iRow = e.RowIndex
        sKey = grdRoleGroup.Text(iRow, 1)
        sRoleIds = m_oRgs.Item(sKey).RoleIds

        ' A group with no role ids does nothing.
        If sRoleIds = "" Then Exit Sub
        arr = sRoleIds.Split(",")
        isChecked = grdRoleGroup.Checked(iRow)
        iChkGrid = grdRole.RowCount

        For i = 0 To iChkGrid - 1
            ' The ids are wrapped in commas so that only exact ids match. For example, ",3,7,"
            ' contains ",3," but not ",13,". Each matching role row takes the group's tick state,
            ' and its department is filled when column 4 is editable.
            If InStr("," & sRoleIds & ",", "," & grdRole.Text(i, 2) & ",") > 0 Then
                grdRole.Checked(i) = isChecked
                If CanSetRoleDeptScope(i) Then AutoFillDept(i)
            End If
        Next
    End Sub

    Private Sub btnPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPic.Click
        '查找文件
        Dim sFileFilter As String
        sFileFilter = "bmp,jpeg,png,jpg,*"
        ' The selected path replaces m_sSignPath, and a cancelled dialog leaves it empty.
        m_sSignPath = ModFolder.SelectFileDlg(sFileFilter, m_sSignPath)
        If String.IsNullOrEmpty(m_sSignPath) Then
            Exit Sub
        End If

        '检测是否指定类型的文件
        If Not (m_sSignPath.ToLower.EndsWith("bmp") OrElse m_sSignPath.ToLower.EndsWith("jpeg") OrElse m_sSignPath.ToLower.EndsWith("png") OrElse m_sSignPath.ToLower.EndsWith("jpg")) Then
            Exit Sub
        End If

        '显示图像
        Try
            picSign.Load(m_sSignPath)
            m_sSignName = System.IO.Path.GetFileName(m_sSignPath)
            ' Enabled only when the image loaded.
            btnAdd.Enabled = True
        Catch ex As Exception
            btnAdd.Enabled = False
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim obj As New ESSignature
        Dim id As Integer = 0

        obj.UserId = m_iUserId
        obj.SignDesc = txtSign.Text
        obj.SignatureName = m_sSignName
        obj.SignatureFilePath = m_sSignPath

        ' If saving fails, the preview and description stay on screen so the user can retry. On
        ' success, id holds the new signature id.
        If Not m_oSignRepo.Save(obj, id) Then
            Exit Sub
        End If

        '显示
        AddSignInView(id.ToString(), txtSign.Text, picSign.Image)

        '清除上传图像
        picSign.Image = Nothing
        txtSign.Text = ""
        btnAdd.Enabled = False

    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        ' This assumes an item is selected. The item's ImageKey is the signature id that was used
        ' when it was added.
        Dim nIndex As Integer = ltvSign.SelectedItems(0).Index

        '保存数据到数据库
        If m_oSignRepo.Delete(ltvSign.Items(nIndex).ImageKey) Then
            '移除数据
            DelSignInView(nIndex)
        End If

        btnDel.Enabled = False
    End Sub

    '添加签章
    Private Sub addSignInView(ByVal id As String, ByVal desc As String, ByVal pic As Image)

        ' The id is used as the image key, the item key and the item's image key, so the delete
        ' code can find the image from the item alone.
        lstSign.Images.Add(id, pic)
        ltvSign.Items.Add(id, desc, id)

    End Sub
    '删除签章
    Private Sub delSignInView(ByVal index As Integer)
        ' The image is removed first because its key is read from the list item, which is gone
        ' after RemoveAt.
        lstSign.Images.RemoveByKey(ltvSign.Items(index).ImageKey)
        ltvSign.Items.RemoveAt(index)
    End Sub

    Private Sub btnSign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSign.Click
        Dim frm As New ESSignPad.frmSignature
        ' The pad writes a .bmp under the session folder inside the work directory. The file name
        ' is "Sign" followed by the current year, month, day, hour, minute and second.
        m_sSignPath = ModUIPubDef.g_newConnState.loginInfo.workDir & "\" & ModUIPubDef.g_newConnState.loginInfo.sesId & "\Sign" & DateTime.Now.Year.ToString() & DateTime.Now.Month.ToString() & DateTime.Now.Day.ToString() & DateTime.Now.Hour.ToString() & DateTime.Now.Minute.ToString() & DateTime.Now.Second.ToString() & ".bmp"
        ' The image is loaded only when the pad reports success. Loading it as a preview enables
        ' Add, the same as choosing a file with btnPic.
        If frm.showAndReturn(m_sSignPath) Then
            '显示图像
            Try
                picSign.Load(m_sSignPath)
                m_sSignName = System.IO.Path.GetFileName(m_sSignPath)
                btnAdd.Enabled = True
            Catch ex As Exception
                btnAdd.Enabled = False
            End Try
        End If
    End Sub
End Class
End Namespace
