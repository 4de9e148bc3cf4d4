Namespace FenvaVex
''' <summary>A department's number, name and whether it is a unit of its own; new under superNo or the one numbered no.</summary>
Friend Class frmAdm_Dept
    Inherits frmAdm_SMForm

    Private ReadOnly txtNo As TextBox = AddField("部门编号", New TextBox With {.Name = "txtNo"})
    Private ReadOnly txtName As TextBox = AddField("部门名称", New TextBox With {.Name = "txtName"})
    Private ReadOnly chkOrg As CheckBox = AddField("", New CheckBox With {.Text = "独立单位"})
    Private ReadOnly m_oRepo As New ESDeptRepo
    Private m_oDept As ESDept

    ''' <summary>key: the number of the department above (in) and the department's number (out).</summary>
    Public Overloads Function ShowAndReturn(ByVal no As String, ByRef key As String, ByVal isOuter As Boolean, ByRef name As String, ByRef isOuterOut As Boolean, ByRef deptId As Integer) As DialogResult
        Me.Text = "部门"
        m_oRepo.Connect(g_newConnState, "", "")
        m_oDept = If(no = "", New ESDept With {.SuperNo = key, .IsOuter = isOuter}, m_oRepo.GetOne(no))
        If m_oDept Is Nothing Then Throw New Exception(m_oRepo.ErrDescription)
        txtNo.Text = m_oDept.No
        txtName.Text = m_oDept.Name
        chkOrg.Checked = m_oDept.IsOrg
        Dim res As DialogResult = Me.ShowDialog()
        If res = DialogResult.OK Then key = m_oDept.No : name = m_oDept.Name : isOuterOut = m_oDept.IsOuter : deptId = m_oDept.Id
        Return res
    End Function

    Protected Overrides Function Save() As Boolean
        m_oDept.No = PubFunc.ClearSpecChar(txtNo.Text)
        m_oDept.Name = PubFunc.ClearSpecChar(txtName.Text)
        m_oDept.IsOrg = chkOrg.Checked
        If m_oRepo.Save(m_oDept) Then Return True
        ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
        Return False
    End Function
End Class
End Namespace
