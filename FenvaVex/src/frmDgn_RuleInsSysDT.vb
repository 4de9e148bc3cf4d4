' Edits one message-style rule whose exact type comes from the caller. The receivers are typed as
' free text in cboTarget, the subject goes in txtExtra, and the content goes in the grid's single
' fixed row. LoadRule connects the shared repository and fills these parts, and SaveRule copies
' them back and adds or updates.
Option Strict Off
Option Explicit On

Namespace FenvaVex
''' <summary>
''' An SMS, mail or message rule (cRuleInsDT): the receivers (cboTarget's text), the subject (txtExtra)
''' and the content expression (grid row "内容"), sent when the condition holds.
''' </summary>
Friend Class frmDgn_RuleInsSysDT
    Inherits frmDgn_RuleEdit
    ''' <summary>
    ''' Connected once in LoadRule and reused by SaveRule.
    ''' </summary>
    Private m_oRepo As New cRuleInsDTRepo

    Public Overloads Function ShowAndReturn(ByVal ruleId As String, ByVal rtId As String, ByVal hasWf As Boolean, ByVal wfTasks As cWfTasks,
                                            ByVal ruleType As Enum_RuleType, ByRef isSaveAs As Boolean, ByRef oRule As cRuleBase) As DialogResult
        ' The empty template name keeps the base from appending " - name" to the title.
        Return ShowEditor(ruleId, rtId, "", hasWf, wfTasks, ruleType, isSaveAs, oRule)
    End Function

    Protected Overrides Function LoadRule(ByVal ruleId As String) As cRuleBase
        ' The resource key is 36315 plus the type's number, so a type valued 2 reads "R36317"; the
        ' enum name is the fallback text.
        Me.Text = LoadResString("R" & (36315 + m_iRuleType), CType(m_iRuleType, Enum_RuleType).ToString())
        lblTarget.Text = "接收人" : cboTarget.DropDownStyle = ComboBoxStyle.DropDown
        lblTarget2.Visible = False : cboTarget2.Visible = False : lblExtra.Text = "主题"
        m_oRepo.Connect(g_newConnState, "", "")
        Dim r = If(ruleId = "", New cRuleInsDT, m_oRepo.GetOne(ruleId))
        If r Is Nothing Then ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0) : Return Nothing
        cboTarget.Text = r.Receivers : txtExtra.Text = r.Subject
        ' The content is the grid's only row; with new rows turned off below, Rows(0) in SaveRule
        ' is always this row.
        grdFld.Rows.Add("内容", r.Content)
        grdFld.AllowUserToAddRows = False
        Return r
    End Function

    Protected Overrides Function SaveRule(ByVal rule As cRuleBase) As Boolean
        Dim r As cRuleInsDT = rule
        ' Only the receivers are required; the subject and content may be empty.
        If Trim(cboTarget.Text) = "" Then ErrorControl.EchoMsg("请输入接收人") : Return False
        r.Receivers = cboTarget.Text : r.Subject = txtExtra.Text : r.Content = CStr(grdFld.Rows(0).Cells(1).Value)
        Dim ok = If(r.RuleId = "", m_oRepo.Add(r), m_oRepo.Update(r))
        If Not ok Then ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
        Return ok
    End Function
End Class
End Namespace
