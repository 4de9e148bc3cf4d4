' Edits one delete task: ShowAndReturn connects the repository to the ESSystem database and loads
' the task when a name is given, and the overridden Save writes it back with the application id.
Namespace FenvaVex
''' <summary>A data-delete task: its name, the table and the condition of the rows it deletes.</summary>
Friend Class frmAdm_DelTask
    Inherits frmAdm_SMForm

    Private ReadOnly txtName As TextBox = AddField("任务名称", New TextBox)
    Private ReadOnly txtTable As TextBox = AddField("数据表", New TextBox)
    Private ReadOnly txtCond As TextBox = AddField("条件", New TextBox With {.Multiline = True}, 60)
    Private ReadOnly m_oRepo As New ESDelTaskRepo
    Private m_iId As Integer

    Public Overloads Function ShowAndReturn(ByVal name As String) As DialogResult
        Me.Text = "删除任务数据"
        Dim st As CESTypeConnState = g_newConnState
        st.db = "ESSystem"
        m_oRepo.Connect(st)
        ' An empty name skips loading, so m_iId stays 0 and Save receives 0 as the id.
        If name <> "" AndAlso Not m_oRepo.GetOne(name, m_iId, txtTable.Text, txtCond.Text) Then Throw New Exception(m_oRepo.ErrDescription)
        txtName.Text = name
        Return Me.ShowDialog()
    End Function

    Protected Overrides Function Save() As Boolean
        ' A failed save shows the repository's error and returns False instead of throwing.
        If m_oRepo.Save(m_iId, g_newConnState.loginInfo.appId, PubFunc.ClearSpecChar(txtName.Text), txtTable.Text, txtCond.Text) Then Return True
        ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
        Return False
    End Function
End Class
End Namespace
