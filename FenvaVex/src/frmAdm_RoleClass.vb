' Edits the name of one role class. ShowAndReturn builds the class item from the caller's id, name
' and superior id; Save runs on OK and stores the cleaned name through the repository.
Namespace FenvaVex
''' <summary>A role class's name; new under superId (id 0) or the class id.</summary>
Friend Class frmAdm_RoleClass
    Inherits frmAdm_SMForm

    Private ReadOnly txtName As TextBox = AddField("分类名称", New TextBox)
    Private ReadOnly m_oRepo As New ESRoleClassRepo
    Private m_oClass As ESRoleClassItem

    Public Overloads Function ShowAndReturn(ByVal superId As Integer, ByRef id As Integer, ByRef name As String) As Boolean
        Me.Text = "角色分类"
        m_oRepo.Connect(g_newConnState, "", "")
        m_oClass = New ESRoleClassItem With {.Id = id, .Name = name, .SuperId = superId}
        txtName.Text = name
        If Me.ShowDialog() <> DialogResult.OK Then Return False
        ' The values are written back only on OK, after Save has succeeded, so the caller gets
        ' m_oClass's Id and cleaned name as they stand after saving.
        id = m_oClass.Id : name = m_oClass.Name
        Return True
    End Function

    Protected Overrides Function Save() As Boolean
        m_oClass.Name = PubFunc.ClearSpecChar(txtName.Text)
        If m_oRepo.Save(m_oClass) Then Return True
        ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
        Return False
    End Function
End Class
End Namespace
