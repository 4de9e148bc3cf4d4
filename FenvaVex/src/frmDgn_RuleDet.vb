Option Strict Off
Option Explicit On

Namespace FenvaVex
''' <summary>
''' An insert-detail rule (cRuleInsDetail, RTypeDgn_PutDT: the rows appended to table cboTarget, its
''' fields with their value expressions, FldSpec) or a delete-detail rule (cRuleDelDetail,
''' RTypeDgn_PutDtDelOneGrp: the rows of cboTarget under the records the condition matches).
''' </summary>
Friend Class frmDgn_RuleDet
    Inherits frmDgn_RuleEdit
    Private m_oDts As ESDBTables
    Private m_sDestRtId As String   ' the template picked with the table in "..." (DestRtId; none: each template it is on)

    Public Overloads Function ShowAndReturn(ByVal ruleId As String, ByVal rtId As String, ByVal rtName As String, ByVal hasWf As Boolean, ByVal wfTasks As cWfTasks,
                                            ByVal ruleType As Enum_RuleType, ByRef isSaveAs As Boolean, ByRef oRule As cRuleBase) As DialogResult
        Return ShowEditor(ruleId, rtId, rtName, hasWf, wfTasks, ruleType, isSaveAs, oRule)
    End Function

    Private ReadOnly Property IsIns As Boolean
        Get
            Return m_iRuleType = Enum_RuleType.RTypeDgn_PutDT
        End Get
    End Property

    Protected Overrides Function LoadRule(ByVal ruleId As String) As cRuleBase
        Me.Text = If(IsIns, LoadResString("R36346", "回写公式(插入明细)"), LoadResString("R36347", "回写公式(删除明细)"))
        lblTarget.Text = "数据表" : cmdTarget.Visible = True : lblTarget2.Visible = False : cboTarget2.Visible = False : lblExtra.Visible = False : txtExtra.Visible = False
        grdFld.Enabled = IsIns
        Dim dtRepo As New ESDBTableRepo
        dtRepo.Connect(g_newConnState, "", "")
        m_oDts = dtRepo.GetAll(New CESType_FilterTable With {.noView = True}, True, False)
        If m_oDts Is Nothing Then Throw New Exception(dtRepo.ErrDescription)
        For Each t As ESDBTable In m_oDts : cboTarget.Items.Add(t.Name) : Next
        If IsIns Then
            Dim repo As New cRuleInsDetailRepo
            repo.Connect(g_newConnState, "", "")
            Dim r = If(ruleId = "", New cRuleInsDetail, repo.GetOne(ruleId))
            If r Is Nothing Then ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text, True, 0) : Return Nothing
            GridFromSpec(r.FldSpec) : cboTarget.SelectedItem = r.DestTab : m_sDestRtId = r.DestRtId
            Return r
        End If
        Dim rd As New cRuleDelDetailRepo
        rd.Connect(g_newConnState, "", "")
        Dim d = If(ruleId = "", New cRuleDelDetail, rd.GetOne(ruleId))
        If d Is Nothing Then ErrorControl.EchoError(rd.ErrNumber, rd.ErrDescription, Me.Text, True, 0) : Return Nothing
        cboTarget.SelectedItem = d.DestTab : m_sDestRtId = d.DestRtId
        Return d
    End Function

    Private Sub cboTarget_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTarget.SelectedIndexChanged
        m_sDestRtId = ""   ' a table chosen in the list goes with no template
        SetFieldChoices(m_oDts.Item(CStr(cboTarget.SelectedItem)).Fields.Cast(Of ESDBField)().Select(Function(f) f.Name))
    End Sub

    ''' <summary>
    ''' "..." picks a detail table of a template in frmDgn_Rule_TableOnTmp with its 匹配条件 (the condition): for an insert the records
    ''' (by their template's one-row table) whose detail table gets the rows, for a delete those whose rows go; the rule keeps the template
    ''' picked with the table, and the picker opens on it.
    ''' </summary>
    Private Sub cmdTarget_Click(sender As Object, e As EventArgs) Handles cmdTarget.Click
        Dim f As New frmDgn_Rule_TableOnTmp, dtId As String = "", dtName As String = "", rtId As String = "", rtName As String = "", cond As String = ""
        f.SetPubVar(0, CStr(cboTarget.SelectedItem), m_sDestRtId, "", txtCond.Text <> "", txtCond.Text)
        If f.ShowAndReturn(m_sRtId, Enum_RuleType.ERTT_TableOnTmp) <> DialogResult.OK Then Exit Sub
        f.GetPubVar(dtId, dtName, rtId, rtName, cond)
        cboTarget.SelectedItem = dtName : m_sDestRtId = rtId
        txtCond.Text = cond
    End Sub

    Protected Overrides Function SaveRule(ByVal rule As cRuleBase) As Boolean
        If cboTarget.SelectedItem Is Nothing Then ErrorControl.EchoMsg("请选择数据表") : Return False
        Dim ok As Boolean, repo As ESRepoBase
        If IsIns Then
            Dim r As cRuleInsDetail = rule
            r.DestTab = CStr(cboTarget.SelectedItem) : r.DestRtId = m_sDestRtId : r.FldSpec = GridSpec()
            Dim rp As New cRuleInsDetailRepo : rp.Connect(g_newConnState, "", "") : repo = rp
            ok = If(r.RuleId = "", rp.Add(r), rp.Update(r))
        Else
            Dim r As cRuleDelDetail = rule
            r.DestTab = CStr(cboTarget.SelectedItem) : r.DestRtId = m_sDestRtId
            Dim rp As New cRuleDelDetailRepo : rp.Connect(g_newConnState, "", "") : repo = rp
            ok = If(r.RuleId = "", rp.Add(r), rp.Update(r))
        End If
        If Not ok Then ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text, True, 0)
        Return ok
    End Function
End Class
End Namespace
