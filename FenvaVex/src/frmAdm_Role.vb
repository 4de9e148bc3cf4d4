' Edits one role in a dialog. ShowAndReturn loads the role, or builds a new one in the given class
' for the signed-in user, loads all roles and fills the fields; Save runs on OK and writes them
' back through the same repository. The superior-role combo holds an empty first entry followed by
' m_oRoles in order, so a combo index minus one is an index into m_oRoles.
Namespace FenvaVex
''' <summary>A role: name, description, role class and the role above it.</summary>
Friend Class frmAdm_Role
    Inherits frmAdm_SMForm

    Private ReadOnly txtName As TextBox = AddField("角色名称", New TextBox)
    Private ReadOnly txtDesc As TextBox = AddField("角色说明", New TextBox)
    Private WithEvents btnClass As Button = AddField("角色分类", New Button)
    Private ReadOnly cboSuper As ComboBox = AddField("上级角色", New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList})
    Private ReadOnly m_oRepo As New ESRoleRepo
    Private m_oRole As ESRole
    Private m_oRoles As ESRoles

    Public Overloads Function ShowAndReturn(ByVal id As Integer, ByVal classId As Integer) As DialogResult
        Me.Text = "角色"
        m_oRepo.Connect(g_newConnState, "", "")
        m_oRole = If(id = 0, New ESRole With {.ClassId = classId, .CreUid = g_newConnState.loginInfo.userId, .CreUName = g_newConnState.loginInfo.userName}, m_oRepo.GetOne(id, False))
        m_oRoles = m_oRepo.GetList(False, "", False, False)
        If m_oRole Is Nothing OrElse m_oRoles Is Nothing Then Throw New Exception(m_oRepo.ErrDescription)
        ' The role being edited is dropped from the list so it cannot be chosen as its own
        ' superior.
        m_oRoles.RemoveAll(Function(r) r.Id = id)
        cboSuper.Items.Add("")
        m_oRoles.ForEach(Sub(r) cboSuper.Items.Add(r.Name))
        ' FindIndex gives -1 when no role matches, so +1 selects the empty entry; a superior at
        ' list index 2 selects combo item 3.
        cboSuper.SelectedIndex = m_oRoles.FindIndex(Function(r) r.Id = m_oRole.SuperRoleId) + 1
        txtName.Text = m_oRole.Name
        txtDesc.Text = m_oRole.Description
        btnClass.Text = If(m_oRole.ClassFullName = "", "...", m_oRole.ClassFullName)
        Return Me.ShowDialog()
    End Function

    Private Sub btnClass_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClass.Click
        Dim name As String = ""
        If New frmAdm_SelectRoleClass().ShowAndReturn(m_oRole.ClassId, name) Then btnClass.Text = name
    End Sub

    Protected Overrides Function Save() As Boolean
        m_oRole.Name = PubFunc.ClearSpecChar(txtName.Text)
        m_oRole.Description = txtDesc.Text
        m_oRole.HasSuperRole = cboSuper.SelectedIndex > 0
        ' Reverses the +1 offset: combo item 3 maps back to m_oRoles(2), and the empty entry gives
        ' 0 with HasSuperRole False.
        m_oRole.SuperRoleId = If(m_oRole.HasSuperRole, m_oRoles(cboSuper.SelectedIndex - 1).Id, 0)
        If m_oRepo.Save(m_oRole) Then Return True
        ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
        Return False
    End Function
End Class
End Namespace
