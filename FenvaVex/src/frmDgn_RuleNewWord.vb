' Edits a rule that creates a Word document from a Word template. LoadRule lists every template
' from ESTmpWordRepo in cboTarget, in m_oWords order, and selects the rule's template. SaveRule
' maps the selected index back to that template's RtId, stores the file-name expression from
' txtExtra, and adds or updates the rule.
Option Strict Off
Option Explicit On

Namespace FenvaVex
''' <summary>A new-Word rule (cRuleNewWord): the Word template (cboTarget) and the file name expression (txtExtra).</summary>
Friend Class frmDgn_RuleNewWord
    Inherits frmDgn_RuleEdit
    Private m_oRepo As New cRuleNewWordRepo
    ''' <summary>
    ''' Kept in the same order as cboTarget.Items, so SaveRule can index it by the combo position.
    ''' </summary>
    Private m_oWords As ESTmpWords

    Public Overloads Function ShowAndReturn(ByVal ruleId As String, ByVal rtId As String, ByVal rtName As String, ByVal hasWf As Boolean, ByVal wfTasks As cWfTasks,
                                            ByRef isSaveAs As Boolean, ByRef oRule As cRuleBase) As DialogResult
        ' The rule type is fixed here, unlike the other editors where the caller supplies it.
        Return ShowEditor(ruleId, rtId, rtName, hasWf, wfTasks, Enum_RuleType.RTypeDgn_NewWord, isSaveAs, oRule)
    End Function

    Protected Overrides Function LoadRule(ByVal ruleId As String) As cRuleBase
        Me.Text = LoadResString("R36363", "回写(新建word)")
        lblTarget.Text = "Word模板" : lblTarget2.Visible = False : cboTarget2.Visible = False : lblExtra.Text = "文件名" : grdFld.Enabled = False
        Dim wRepo As New ESTmpWordRepo
        wRepo.Connect(g_newConnState, "", "")
        m_oWords = wRepo.GetAll()
        ' A failed read throws, and the base Load handler shows the error and closes the dialog.
        If m_oWords Is Nothing Then Throw New Exception(wRepo.ErrDescription)
        For Each w As ESTmpWord In m_oWords : cboTarget.Items.Add(w.RtName) : Next
        m_oRepo.Connect(g_newConnState, "", "")
        Dim r = If(ruleId = "", New cRuleNewWord, m_oRepo.GetOne(ruleId))
        If r Is Nothing Then ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0) : Return Nothing
        ' If the rule's WordRtId is unknown (for example on a new rule), nothing is selected and
        ' SaveRule will ask for a template.
        Dim w0 = m_oWords.ItemById(r.WordRtId)
        If w0 IsNot Nothing Then cboTarget.SelectedItem = w0.RtName
        txtExtra.Text = r.FileName
        Return r
    End Function

    Protected Overrides Function SaveRule(ByVal rule As cRuleBase) As Boolean
        Dim r As cRuleNewWord = rule
        If cboTarget.SelectedIndex < 0 Then ErrorControl.EchoMsg("请选择Word模板") : Return False
        ' The index is valid because the check above rejects -1.
        r.WordRtId = m_oWords(cboTarget.SelectedIndex).RtId : r.FileName = txtExtra.Text
        Dim ok = If(r.RuleId = "", m_oRepo.Add(r), m_oRepo.Update(r))
        If Not ok Then ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
        Return ok
    End Function
End Class
End Namespace
