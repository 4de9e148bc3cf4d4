' Batch editor: ShowAndReturn stores the ids, workflow flag, tasks and rule type; Load fills the
' Op checklist for that type and the task grid. OK builds the Op string and the task ids once,
' then hands a lambda to Apply. Apply loops over the ids through ApplyWith, which is generic over
' rule and list types, so one loop serves every repository. Subclasses override only Apply to
' choose the repository.
Option Strict Off
Option Explicit On

Namespace FenvaVex
''' <summary>
''' Sets when several rules of one kind run (Op) and their workflow tasks at once: frmDgn_RuleUpdBatch
''' (fetch rules), frmDgn_RuleDetBatch (insert/delete detail rules), frmDgn_RuleInsSysDTBatch (SMS,
''' mail, message rules). Each rule is read back, changed and saved through its kind's repository.
''' </summary>
Friend Class frmDgn_RuleUpdBatch
    Inherits BaseDialogForm
    Private chkOp As New CheckedListBox
    Private grdTask As New Ocx11.MyGrid
    Private WithEvents cmdOk As New Button
    Private WithEvents cmdCancel As New Button
    ''' <summary>
    ''' Comma-separated rule ids, as split in ApplyWith.
    ''' </summary>
    Protected m_sRuleIds As String
    Private m_bHasWf As Boolean
    Private m_oWfTasks As cWfTasks
    ''' <summary>
    ''' Chooses the Op checklist and, in frmDgn_RuleDetBatch, the repository.
    ''' </summary>
    Protected m_iRuleType As Enum_RuleType

    Public Sub New()
        MyBase.New()
        Me.Text = "批量修改表间公式"
        chkOp.SetBounds(10, 10, 400, 110) : chkOp.CheckOnClick = True
        grdTask.SetBounds(10, 128, 400, 90)
        cmdOk.Text = "保存" : cmdOk.SetBounds(200, 228, 100, 28)
        cmdCancel.Text = "取消" : cmdCancel.SetBounds(310, 228, 100, 28)
        Me.Controls.AddRange(New Control() {chkOp, grdTask, cmdOk, cmdCancel})
        Me.ClientSize = New Drawing.Size(420, 266)
    End Sub

    Public Overloads Function ShowAndReturn(ByVal ruleIds As String, ByVal hasWf As Boolean, ByVal wfTasks As cWfTasks) As Boolean
        ' The short overload uses the RTypeDgn type and reduces the result to True only for OK.
        Return ShowAndReturn(ruleIds, hasWf, wfTasks, Enum_RuleType.RTypeDgn) = DialogResult.OK
    End Function

    Public Overloads Function ShowAndReturn(ByVal ruleIds As String, ByVal hasWf As Boolean, ByVal wfTasks As cWfTasks, ByVal ruleType As Enum_RuleType) As DialogResult
        m_sRuleIds = ruleIds : m_bHasWf = hasWf : m_oWfTasks = wfTasks : m_iRuleType = ruleType
        ' The fields are set before showing, because Me_Load reads them.
        Return MyBase.ShowAndReturn()
    End Function

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frmDgn_RuleEdit.FillOps(chkOp, m_iRuleType)
        grdTask.Enabled = m_bHasWf
        If m_bHasWf Then ModUiExpFunc.SetForm_RuleTasks("", m_oWfTasks, grdTask)
    End Sub

    ''' <summary>Reads, changes (Op, tasks) and saves each rule; False with the error shown at the first failure.</summary>
    Protected Overridable Function Apply(ByVal setProps As Action(Of cRuleBase)) As Boolean
        ' The base class works on fetch rules through cRuleQryRepo.
        Return ApplyWith(New cRuleQryRepo, setProps)
    End Function

    Protected Function ApplyWith(Of T As {cRuleBase, New}, L As {List(Of T), New})(ByVal repo As cRuleRepo(Of T, L), ByVal setProps As Action(Of cRuleBase)) As Boolean
        repo.Connect(g_newConnState, "", "")
        ' For "3,5" the ids are "3" and "5". A rule that is missing or fails to update stops the
        ' loop, and rules updated earlier stay updated.
        For Each id In Split(m_sRuleIds, ",")
            Dim r = repo.GetOne(id)
            If r IsNot Nothing Then
                setProps(r)
                ' Runs after setProps so the description reflects the new Op.
                r.MakeDesc()
                If repo.Update(r) Then Continue For
            End If
            ' Both failures, a missing rule and a failed update, report the repository's last
            ' error.
            ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text, True, 0)
            Return False
        Next
        Return True
    End Function

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        ' Read once from the dialog, so every rule gets the same Op.
        Dim op As String = frmDgn_RuleEdit.GetOps(chkOp)
        Dim tIds As String = "", tNames As String = "", msg As String = ""
        If m_bHasWf Then tIds = ModUiExpFunc.GetRuleProp_Tids(grdTask, tNames, msg)
        If Apply(Sub(r)
                     r.Op = op
                     ' In a single-line If both assignments after Then fall under the condition.
                     If m_bHasWf Then r.WftIds = tIds : r.WftNames = tNames
                 End Sub) Then
            ' Reached only when every rule was saved; on failure the dialog stays open.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ClickedCancelButton()
    End Sub
End Class

Friend Class frmDgn_RuleDetBatch
    Inherits frmDgn_RuleUpdBatch
    Protected Overrides Function Apply(ByVal setProps As Action(Of cRuleBase)) As Boolean
        ' PutDT rules go to the insert-detail repository, and any other type goes to the
        ' delete-detail one.
        If m_iRuleType = Enum_RuleType.RTypeDgn_PutDT Then Return ApplyWith(New cRuleInsDetailRepo, setProps)
        Return ApplyWith(New cRuleDelDetailRepo, setProps)
    End Function
End Class

Friend Class frmDgn_RuleInsSysDTBatch
    Inherits frmDgn_RuleUpdBatch
    Protected Overrides Function Apply(ByVal setProps As Action(Of cRuleBase)) As Boolean
        Return ApplyWith(New cRuleInsDTRepo, setProps)
    End Function
End Class
End Namespace
