' Update-rule editor built on frmDgn_RuleEdit: ShowAndReturn opens ShowEditor with rule type
' RTypeDgn_Put, and LoadRule and SaveRule override its hooks. LoadRule lists every non-view table
' in cboTarget; choosing a table passes its field names to the grid through SetFieldChoices.
' SaveRule writes the table and grid spec back, then adds or updates the rule. m_oDts is shared by
' LoadRule and the combo handler.
Option Strict Off
Option Explicit On

Namespace FenvaVex
''' <summary>
''' An update rule (cRuleUpd): the table to write (cboTarget), the fields it sets with their value
''' expressions (grid; UpdSpec), the condition that picks the rows.
''' </summary>
Friend Class frmDgn_RuleUpd
    Inherits frmDgn_RuleEdit
    ''' <summary>
    ''' Connected in LoadRule and used again in SaveRule.
    ''' </summary>
    Private m_oRepo As New cRuleUpdRepo
    Private m_oDts As ESDBTables

    Public Overloads Function ShowAndReturn(ByVal ruleId As String, ByVal rtId As String, ByVal hasWf As Boolean, ByVal wfTasks As cWfTasks,
                                            ByRef isSaveAs As Boolean, ByRef oRule As cRuleBase) As DialogResult
        Return ShowEditor(ruleId, rtId, "", hasWf, wfTasks, Enum_RuleType.RTypeDgn_Put, isSaveAs, oRule)
    End Function

    Protected Overrides Function LoadRule(ByVal ruleId As String) As cRuleBase
        Me.Text = LoadResString("R36345", "回写公式(修改)")
        ' Only the single target table is used, so the second target and extra boxes are hidden.
        lblTarget.Text = "修改数据表" : cmdTarget.Visible = True : lblTarget2.Visible = False : cboTarget2.Visible = False : lblExtra.Visible = False : txtExtra.Visible = False
        m_oRepo.Connect(g_newConnState, "", "")
        Dim dtRepo As New ESDBTableRepo
        dtRepo.Connect(g_newConnState, "", "")
        m_oDts = dtRepo.GetAll(New CESType_FilterTable With {.noView = True}, True, False)
        ' A failure here is thrown instead of returning Nothing.
        If m_oDts Is Nothing Then Throw New Exception(dtRepo.ErrDescription)
        For Each t As ESDBTable In m_oDts : cboTarget.Items.Add(t.Name) : Next
        ' A new rule starts with no table chosen and an empty grid.
        If ruleId = "" Then Return New cRuleUpd
        Dim r = m_oRepo.GetOne(ruleId)
        If r Is Nothing Then ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0) : Return Nothing
        GridFromSpec(r.UpdSpec)
        ' Setting the table fires cboTarget_SelectedIndexChanged, which loads that table's fields
        ' as the grid's choices.
        cboTarget.SelectedItem = r.DestTab
        Return r
    End Function

    Private Sub cboTarget_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTarget.SelectedIndexChanged
        SetFieldChoices(m_oDts.Item(CStr(cboTarget.SelectedItem)).Fields.Cast(Of ESDBField)().Select(Function(f) f.Name))
    End Sub

    ''' <summary>"..." picks the table in frmDgn_RuleUpd_Table (by the templates it is on).</summary>
    Private Sub cmdTarget_Click(sender As Object, e As EventArgs) Handles cmdTarget.Click
        ' On OK the picker writes the chosen table back into name; m_sRtId limits it to the
        ' current template.
        Dim id As Integer, name As String = CStr(cboTarget.SelectedItem), rtIds As String = m_sRtId
        If New frmDgn_RuleUpd_Table().ShowAndReturn(id, name, rtIds) = DialogResult.OK Then cboTarget.SelectedItem = name
    End Sub

    Protected Overrides Function SaveRule(ByVal rule As cRuleBase) As Boolean
        Dim r As cRuleUpd = rule
        If cboTarget.SelectedItem Is Nothing Then ErrorControl.EchoMsg("请选择数据表") : Return False
        r.DestTab = CStr(cboTarget.SelectedItem)
        r.UpdSpec = GridSpec()
        ' This is the spec GridSpec gives when no field has been set.
        If r.UpdSpec = "<fs />" Then ErrorControl.EchoMsg("请选择要修改的字段") : Return False
        ' An empty RuleId means the rule has never been saved, so it is added; otherwise it is
        ' updated.
        Dim ok = If(r.RuleId = "", m_oRepo.Add(r), m_oRepo.Update(r))
        If Not ok Then ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
        Return ok
    End Function
End Class
End Namespace
