' Edits the access-control rule held by a global safe repository through radio buttons, department
' combo boxes and check boxes. On load, each department combo gets three fixed entries, the
' repository is connected, and the stored rule is copied into the controls. The CheckedChanged
' handlers enable the department and role controls only when the matching scope option is chosen.
' Saving builds a fresh rule from the controls, writes it through the same repository and, on
' success, replaces the global g_oAclRule. Repository failures are re-raised with its error number
' and text and shown through ErrorControl.EchoError.
Option Strict Off
Option Explicit On

Namespace FenvaVex
Friend Class frmAdm_SafeAcl
    Inherits BaseDialogForm
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        On Error Resume Next
        Me.Close()
        Exit Sub

    End Sub

    ''' <summary>
    ''' Connected in the Load handler; cmdSave_Click relies on that connection, so the form must
    ''' have loaded first.
    ''' </summary>
    Private m_oGlobalSafe As New ESGlobalSafeRepo
    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Dim oAclRule As CESType_AclRule

        '在确定状态下，写入策略值
        On Error GoTo ErrHandler


        ' An unselected combo (index -1) is set to its first entry, so a department setting of -1
        ' is never written.
        If cboRWDept.SelectedIndex = -1 Then
            cboRWDept.SelectedIndex = 0
        End If
        If cboDgnDept.SelectedIndex = -1 Then
            cboDgnDept.SelectedIndex = 0
        End If
        oAclRule = New CESType_AclRule
        With oAclRule
            '读写权限范围
            .RWScope = IIf(_optRWType_1.Checked, 1, 0)
            If .RWScope = 1 Then
                .RWDeptSet = cboRWDept.SelectedIndex
                .RWRoleSet = chkRWRole.CheckState
            End If
            '文件设计者权限范围
            .DgnScope = Interaction.Switch(_optDesignType_0.Checked, 0, _optDesignType_1.Checked, 1, _optDesignType_2.Checked, 2)
            If .DgnScope = 2 Then
                .DgnDeptSet = cboDgnDept.SelectedIndex
            End If
            .ExcludeAdmin = chkExcludeAdmin.Checked
            .RWHasDesignAuth = chkHasDesignAuth.Checked
            .AdminDesignAll = chkAdminDesignAll.Checked
            .AdminDesignAllView = chkAdminDesignAllView.Checked
        End With
        '保存
        If Not Me.m_oGlobalSafe.SetAclRule(oAclRule) Then
            Err.Raise(Me.m_oGlobalSafe.ErrNumber, , Me.m_oGlobalSafe.ErrDescription)
        Else
            ' The global rule is replaced only after the repository accepted the new one.
            g_oAclRule = oAclRule
            Call ErrorControl.EchoMsg(ResourceControl.LoadResString("R52321", "保存权限分配策略成功！"))
        End If
        Me.Close()

ExitHandler:
        Exit Sub
ErrHandler:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub


    Private Sub frmAdm_SafeAcl_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim oAclRule As CESType_AclRule

        On Error GoTo ErrHandler
        '以下为下拉框赋值
        cboDgnDept.AddItem(0, ResourceControl.LoadResString("R52315", "无限制"), True)
        cboDgnDept.AddItem(1, ResourceControl.LoadResString("R52316", "同部门 (含下级)"), True)
        cboDgnDept.AddItem(2, ResourceControl.LoadResString("R52317", "同分支机构"), True)

        cboRWDept.AddItem(0, ResourceControl.LoadResString("R52318", "无限制"), True)
        cboRWDept.AddItem(1, ResourceControl.LoadResString("R52319", "同部门 (含下级)"), True)
        cboRWDept.AddItem(2, ResourceControl.LoadResString("R52320", "同分支机构"), True)

        ' The connection must be open before GetAclRule and the later SetAclRule.
        Me.m_oGlobalSafe.Connect(g_newConnState, "", "")

        '得到安全设置
        oAclRule = New CESType_AclRule
        oAclRule = Me.m_oGlobalSafe.GetAclRule
        ' A Nothing result is raised as an error, so the With block is skipped and the controls
        ' keep their defaults.
        If oAclRule Is Nothing Then
            Err.Raise(Me.m_oGlobalSafe.ErrNumber, , Me.m_oGlobalSafe.ErrDescription)
        End If
        With oAclRule
            '读写权限范围
            Select Case .RWScope
                Case 0
                    _optRWType_0.Checked = True
                Case 1
                    _optRWType_1.Checked = True
            End Select
            If .RWScope = 1 Then
                ' Combo indexes 0 to 2 match the entries added above, so the stored value selects
                ' the same entry that cmdSave_Click wrote.
                cboRWDept.SelectedIndex = .RWDeptSet
                chkRWRole.CheckState = .RWRoleSet
            End If
            '文件设计者权限范围
            Select Case .DgnScope
                Case 0
                    _optDesignType_0.Checked = True
                Case 1
                    _optDesignType_1.Checked = True
                Case 2
                    _optDesignType_2.Checked = True
            End Select
            If .DgnScope = 2 Then
                cboDgnDept.SelectedIndex = .DgnDeptSet
            End If
            chkHasDesignAuth.Checked = .RWHasDesignAuth
            chkAdminDesignAll.Checked = .AdminDesignAll
            chkAdminDesignAllView.Checked = .AdminDesignAllView
            ' Any non-zero stored value ticks the box, for example -1 or 1.
            chkExcludeAdmin.Checked = Not (.ExcludeAdmin = 0)
        End With

ExitHandler:
        Exit Sub
ErrHandler:
        Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    Private Sub optDesignType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optDesignType_2.CheckedChanged, _optDesignType_0.CheckedChanged, _optDesignType_1.CheckedChanged
        On Error Resume Next

        ' Mirrors cmdSave_Click, which stores DgnDeptSet only when DgnScope is 2.
        cboDgnDept.Enabled = _optDesignType_2.Checked

    End Sub

    Private Sub optRWType_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optRWType_1.CheckedChanged, _optRWType_0.CheckedChanged
        On Error Resume Next

        ' Mirrors cmdSave_Click, which stores the department and role only when RW scope is 1.
        cboRWDept.Enabled = _optRWType_1.Checked
        chkRWRole.Enabled = _optRWType_1.Checked

    End Sub

End Class
End Namespace
