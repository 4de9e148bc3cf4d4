' Edits either a new-record rule or a delete-record rule, chosen by the rule type the caller
' passes, and IsNew picks the branch in every method. LoadRule fills cboTarget from all templates
' in m_oTmps order, so a combo index is also an index into m_oTmps. It then reads or creates the
' rule and selects its destination template. For a new-record rule, each template selection turns
' the grid's field column into a pick list of that template's table fields. SaveRule reads
' DestRtId back through the selected index and adds or updates the rule.
Option Strict Off
Option Explicit On

Namespace FenvaVex
''' <summary>
''' A new-record rule (cRuleNewCase, RTypeDgn_Switch: the fields of the new record of template cboTarget
''' with their value expressions, FldSpec) or a delete-record rule (cRuleDelCase, RTypeDgn_Label: the
''' records of template cboTarget that meet the condition).
''' </summary>
Friend Class frmDgn_RuleCase
    Inherits frmDgn_RuleEdit
    ''' <summary>
    ''' All templates, in the same order as cboTarget.Items; SaveRule and the handlers turn the
    ''' combo index into a template through it.
    ''' </summary>
    Private m_oTmps As cTmps

    ''' <summary>
    ''' ShowEditor stores ruleType in m_iRuleType before the form loads, so IsNew is already right
    ''' when LoadRule runs.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal ruleId As String, ByVal rtId As String, ByVal rtName As String, ByVal hasWf As Boolean, ByVal ruleType As Enum_RuleType,
                                            ByVal wfTasks As cWfTasks, ByRef isSaveAs As Boolean, ByRef oRule As cRuleBase) As DialogResult
        Return ShowEditor(ruleId, rtId, rtName, hasWf, wfTasks, ruleType, isSaveAs, oRule)
    End Function

    ''' <summary>
    ''' Any rule type other than RTypeDgn_Switch is handled as a delete-record rule.
    ''' </summary>
    Private ReadOnly Property IsNew As Boolean
        Get
            Return m_iRuleType = Enum_RuleType.RTypeDgn_Switch
        End Get
    End Property

    Protected Overrides Function LoadRule(ByVal ruleId As String) As cRuleBase
        Me.Text = If(IsNew, LoadResString("R36348", "回写公式(新建报表)"), LoadResString("R36349", "回写公式(删除报表)"))
        lblTarget.Text = "目标模板" : cmdTarget.Visible = True : lblTarget2.Visible = False : cboTarget2.Visible = False : lblExtra.Visible = False : txtExtra.Visible = False
        ' A delete-record rule keeps no field spec, so its grid stays read-only.
        grdFld.Enabled = IsNew
        Dim tRepo As New cTmpRepo
        tRepo.Connect(g_newConnState, "", "")
        ' Nothing means the read failed; the exception reaches the base Load handler, which shows
        ' it and closes the dialog.
        m_oTmps = tRepo.GetAll("", 0)
        If m_oTmps Is Nothing Then Throw New Exception(tRepo.ErrDescription)
        For Each t As cTmp In m_oTmps : cboTarget.Items.Add(t.Name) : Next
        Dim r As cRuleBase, destRtId As String
        If IsNew Then
            Dim repo As New cRuleNewCaseRepo
            repo.Connect(g_newConnState, "", "")
            ' An empty ruleId gives a fresh rule. If GetOne fails, the error is shown and Nothing
            ' is returned, so the base closes the form.
            Dim n = If(ruleId = "", New cRuleNewCase, repo.GetOne(ruleId))
            If n Is Nothing Then ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text, True, 0) : Return Nothing
            ' Filling the grid before the target is selected matters: the selection below fires
            ' SetFieldChoices, which drops rows whose field is not among the template's fields.
            GridFromSpec(n.FldSpec)
            r = n : destRtId = n.DestRtId
        Else
            Dim repo As New cRuleDelCaseRepo
            repo.Connect(g_newConnState, "", "")
            Dim d = If(ruleId = "", New cRuleDelCase, repo.GetOne(ruleId))
            If d Is Nothing Then ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text, True, 0) : Return Nothing
            r = d : destRtId = d.DestRtId
        End If
        ' If DestRtId matches no template (as with a fresh rule), the combo stays unselected.
        Dim dest = m_oTmps.ItemById(destRtId)
        If dest IsNot Nothing Then cboTarget.SelectedItem = dest.Name
        Return r
    End Function

    ''' <summary>
    ''' Builds "table.field" choices, e.g. table Main with field Qty gives "Main.Qty", from the
    ''' tables of the selected template.
    ''' </summary>
    Private Sub cboTarget_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTarget.SelectedIndexChanged
        If Not IsNew Then Exit Sub
        Dim rtRepo As New ESRtTableRepo
        rtRepo.Connect(g_newConnState, "", "")
        Dim names As New List(Of String)
        For Each t As ESRtTable In rtRepo.GetRtTablesOnRt(m_oTmps(cboTarget.SelectedIndex).RtId, True)
            For Each f As ESRtField In t.Fields : names.Add(t.Name & "." & f.Name) : Next
        Next
        SetFieldChoices(names)
    End Sub

    ''' <summary>"..." picks the template in frmDgn_Rule_SelTmp (by class).</summary>
    Private Sub cmdTarget_Click(sender As Object, e As EventArgs) Handles cmdTarget.Click
        ' CStr of no selection gives "", so the picker opens with no current template.
        Dim rt As String = m_sRtId, destId As String = "", destName As String = CStr(cboTarget.SelectedItem)
        Dim t As Enum_RuleType = If(IsNew, Enum_RuleType.emTmpNew, Enum_RuleType.emTmpDel)
        If cboTarget.SelectedIndex >= 0 Then destId = m_oTmps(cboTarget.SelectedIndex).RtId
        ' After OK the combo moves to the template whose RtId equals destId, which also fires the
        ' field-choice refresh for a new-record rule.
        If New frmDgn_Rule_SelTmp().ShowAndReturn(rt, destId, destName, t) = DialogResult.OK Then cboTarget.SelectedIndex = m_oTmps.FindIndex(Function(x) x.RtId = destId)
    End Sub

    ''' <summary>
    ''' The base Save calls this only after the common fields are set and, for Save as, the RuleId
    ''' is cleared.
    ''' </summary>
    Protected Overrides Function SaveRule(ByVal rule As cRuleBase) As Boolean
        ' Returning False keeps the dialog open, and the base restores the RuleId for Save as.
        If cboTarget.SelectedIndex < 0 Then ErrorControl.EchoMsg("请选择目标模板") : Return False
        Dim destRtId = m_oTmps(cboTarget.SelectedIndex).RtId
        Dim ok As Boolean, repo As ESRepoBase
        If IsNew Then
            Dim r As cRuleNewCase = rule
            r.DestRtId = destRtId
            ' FldSpec is GridSpec's XML, which holds only rows whose field is set.
            r.FldSpec = GridSpec()
            Dim rp As New cRuleNewCaseRepo : rp.Connect(g_newConnState, "", "") : repo = rp
            ' An empty RuleId, which means a new rule or Save as, is added; otherwise the stored
            ' rule is updated.
            ok = If(r.RuleId = "", rp.Add(r), rp.Update(r))
        Else
            Dim r As cRuleDelCase = rule
            r.DestRtId = destRtId
            Dim rp As New cRuleDelCaseRepo : rp.Connect(g_newConnState, "", "") : repo = rp
            ok = If(r.RuleId = "", rp.Add(r), rp.Update(r))
        End If
        ' repo refers to whichever repository ran, so its own error is reported.
        If Not ok Then ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text, True, 0)
        Return ok
    End Function
End Class
End Namespace
