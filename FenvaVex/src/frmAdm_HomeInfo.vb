' Edits the organisation name stored as the application title. ShowAndReturn connects the
' repository, loads the home record and shows its title. Save stores the cleaned text, and on OK
' the entered text goes back to the caller.
Namespace FenvaVex
''' <summary>The organisation's name, the application's title (ES_Home).</summary>
Friend Class frmAdm_HomeInfo
    Inherits frmAdm_SMForm

    Private ReadOnly txtTitle As TextBox = AddField("单位名称", New TextBox)
    Private ReadOnly m_oRepo As New ESHomeRepo

    Public Overloads Function ShowAndReturn(ByRef title As String) As DialogResult
        Me.Text = "单位信息"
        m_oRepo.Connect(g_newConnState)
        Dim oHome As ESHome = m_oRepo.GetOne(True)
        ' If the load fails, this throws with the repository's error text and the dialog is never
        ' shown.
        If oHome Is Nothing Then Throw New Exception(m_oRepo.ErrDescription)
        txtTitle.Text = oHome.AppTitle
        Dim res As DialogResult = Me.ShowDialog()
        If res = DialogResult.OK Then title = txtTitle.Text
        Return res
    End Function

    Protected Overrides Function Save() As Boolean
        If m_oRepo.SetAppTitle(PubFunc.ClearSpecChar(txtTitle.Text)) Then Return True
        ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text)
        Return False
    End Function
End Class
End Namespace
