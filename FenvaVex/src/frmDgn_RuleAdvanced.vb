' Modal dialog that edits the RuleCycle flag of one record fetched by id. ShowAndReturn stores the
' id before showing the form, Load fetches the record and sets the checkbox, and OK writes the
' checkbox back and saves.
Namespace FenvaVex
Friend Class frmDgn_RuleAdvanced
    Inherits BaseDialogForm
    '---------------------------------------------------------------------------------------

    Private m_oTmp As cTmp
    Private m_oRepo As New cTmpRepo
    Private m_sRtId As String

    Public Function ShowAndReturn(ByVal rtId As String) As DialogResult

        ' Must be set before ShowDialog, because the Load handler reads it to fetch the record.
        m_sRtId = rtId

        Me.ShowDialog()

        ShowAndReturn = Me.DialogResult

    End Function

    Private Sub frmDgn_RuleAdvanced_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load

        m_oRepo.Connect(g_newConnState, "", "")
        m_oTmp = m_oRepo.GetOne(m_sRtId, CESEnum_KeyName.cesKeyName_Id, False, False)
        chkRuleCycle.Checked = m_oTmp.Prop.RuleCycle

    End Sub


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()

    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        m_oTmp.Prop.RuleCycle = chkRuleCycle.Checked
        ' On a failed save the error is shown and the dialog stays open, so the user can retry or
        ' cancel.
        If Not m_oRepo.UpdateProp(m_oTmp, False, False, True, False) Then
            EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, "", True, 0)
            Return
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

End Class
End Namespace
