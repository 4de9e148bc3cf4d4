' Batch-edits several stored Web API writer rules by applying the same chosen settings to each
' one. ShowAndReturn stores the comma-separated rule ids, the workflow flag and the task set, then
' shows the form modally. Three section check boxes each attach or detach one settings tab, and OK
' stays enabled only while at least one tab is attached. On OK each rule is loaded, only the
' checked sections are overwritten, and the rule is saved before the next one is read.
Option Strict Off
Option Explicit On
Namespace FenvaVex
Public Class frmDgn_RuleWebApiWriterBatch
    Inherits FenvaVex.BaseDialogForm

    ''' <summary>
    ''' Comma-separated rule ids, which btnOk_Click splits and processes in order.
    ''' </summary>
    Dim m_sRuleIds As String
    Dim m_bHasWf As String
    Dim m_oWfTasks As cWfTasks

    ''' <summary>
    ''' The fields are set before ShowDialog because the Load handler reads the workflow flag and
    ''' the task set. The result is OK only after every rule has been saved.
    ''' </summary>
    Public Function ShowAndReturn(ByVal ruleIds As String, ByVal hasWf As Boolean, ByVal wfTasks As cWfTasks) As DialogResult
        m_sRuleIds = ruleIds
        m_bHasWf = hasWf
        m_oWfTasks = wfTasks
        Return Me.ShowDialog()
    End Function

    Private Sub frmDgn_RuleWebApiWriterBatch_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' All three tabs start detached, so with no section checked the tab control is empty and
        ' OK stays disabled.
        TabPage1.Parent = Nothing
        TabPage2.Parent = Nothing
        TabPage3.Parent = Nothing
        If m_bHasWf Then
            ' The task grid is filled only when workflow data exists; otherwise the workflow
            ' section can't be chosen at all.
            Call SetForm_RuleTasks("", m_oWfTasks, grd)
        Else
            chkWorkFlowTask.Enabled = False
        End If
        ' Called directly so the app-option boxes match the starting state of option 3, which no
        ' CheckedChanged event reports.
        _optOp_3_Click(Nothing, Nothing)
        btnOk.Enabled = False
    End Sub

    ''' <summary>
    ''' The hide, menu and VBA flags apply only to option 3, so they are disabled and cleared
    ''' whenever it is off.
    ''' </summary>
    Private Sub _optOp_3_Click(sender As Object, e As EventArgs) Handles _optOp_3.CheckedChanged

        chkAppHide.Enabled = _optOp_3.Checked
        chkAppMenu.Enabled = _optOp_3.Checked
        chkAppVBA.Enabled = _optOp_3.Checked
        If _optOp_3.Checked = False Then
            chkAppHide.Checked = False
            chkAppMenu.Checked = False
            chkAppVBA.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Clearing the update sub-option when option 2 is off keeps it out of the op list built by
    ''' SetRuleOp.
    ''' </summary>
    Private Sub _optOp_2_CheckedChanged(sender As Object, e As EventArgs) Handles _optOp_2.CheckedChanged
        chkOpUpd.Enabled = _optOp_2.Checked
        If _optOp_2.Checked = False Then
            chkOpUpd.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Options 0 and 1 uncheck each other, so at most one of them reaches the op string.
    ''' </summary>
    Private Sub _optOp_0_CheckedChanged(sender As Object, e As EventArgs) Handles _optOp_0.CheckedChanged
        If _optOp_0.Checked Then
            _optOp_1.Checked = False
        End If
    End Sub

    Private Sub _optOp_1_CheckedChanged(sender As Object, e As EventArgs) Handles _optOp_1.CheckedChanged
        If _optOp_1.Checked Then
            _optOp_0.Checked = False
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Joins the checked options in a fixed order. For example, options 0 and 2 with update checked
    ''' give create, delete, delete-update. An empty result means no timing was picked.
    ''' </summary>
    Private Sub SetRuleOp(ByRef rule As cRuleWebApiWriter)
        Dim sOp As String
        sOp = ""
        If _optOp_0.Checked Then
            Call AppItemToList(ERuleOp.EROP_CREATE, sOp, ",")
        End If
        If _optOp_1.Checked Then
            Call AppItemToList(ERuleOp.EROP_SAVE, sOp, ",")
        End If
        If _optOp_3.Checked Then
            Call AppItemToList(ERuleOp.EROP_MANUAL, sOp, ",")
        End If
        If _optOp_2.Checked Then
            Call AppItemToList(ERuleOp.EROP_DEL, sOp, ",")
            If chkOpUpd.CheckState = CheckState.Checked Then
                Call AppItemToList(ERuleOp.EROP_DEL_UPD, sOp, ",")
            End If
        End If
        If _optOp_5.Checked Then
            Call AppItemToList(ERuleOp.EROP_EXPORT, sOp, ",")
        End If
        If _optOp_6.Checked Then
            Call AppItemToList(ERuleOp.EROP_PRINT, sOp, ",")
        End If
        If _optOp_9.Checked Then
            Call AppItemToList(ERuleOp.EROP_STOP, sOp, ",")
        End If
        rule.Op = sOp
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            Dim patchs() As String
            Dim newRule As New cRuleWebApiWriter
            Dim repo As New cRuleWebApiWriterRepo
            ' An empty id list still splits into one empty id, which is passed to GetOne.
            patchs = m_sRuleIds.Split(",")
            Dim i As Integer
            ' Each rule gets a fresh connection. A load or save error ends the batch, and the
            ' rules before it stay saved.
            For i = 0 To patchs.Length - 1
                repo = New cRuleWebApiWriterRepo
                repo.Connect(g_newConnState, "", "")
                newRule = repo.GetOne(patchs(i), False)
                If repo.ErrNumber Then
                    EchoError(repo.ErrNumber, repo.ErrDescription)
                    Return
                End If
                If chkTriggers.Checked Then
                    SetRuleOp(newRule)
                    ' The options are the same for every rule, so this stops the batch on the
                    ' first rule, before anything is saved.
                    If String.IsNullOrEmpty(newRule.Op) Then
                        EchoMsg(LoadResString("R39933", "请选择应用时机"))
                        tabs.SelectTab(TabPage1)
                        Return
                    End If
                    newRule.MakeDesc()
                    ' The app flags are reset when option 3 is off, so a rule doesn't keep flags
                    ' from an earlier manual setting.
                    If _optOp_3.Checked Then
                        newRule.AppHide = chkAppHide.Checked
                        newRule.AppMenu = chkAppMenu.Checked
                        newRule.AppVBA = chkAppVBA.Checked
                    Else
                        newRule.AppHide = False
                        newRule.AppMenu = False
                        newRule.AppVBA = False
                    End If
                End If
                If chkWorkFlowTask.Checked Then
                    Dim sTasksName As String = ""
                    Dim sTasksId As String = ""
                    Dim msg As String = ""
                    If m_bHasWf Then
                        ' The same grid gives the same message for every rule, so it is asked on the
                        ' first rule only, before anything is saved.
                        sTasksId = GetRuleProp_Tids(grd, sTasksName, msg)
                        If Len(msg) > 0 AndAlso i = 0 Then
                            If MsgBox(msg, vbYesNo + vbDefaultButton2, LoadResString("R14")) = vbNo Then
                                Return
                            End If
                        End If
                    Else
                        ' Without workflow data the section was disabled at load, so this branch
                        ' only clears the task fields.
                        sTasksId = ""
                        sTasksName = ""
                    End If
                    newRule.WftIds = sTasksId
                    newRule.WftNames = sTasksName
                End If
                ' Unchecked sections leave the loaded values untouched, so only the chosen
                ' settings change.
                If chkAdvanced.Checked Then
                    newRule.UseIsNull = chkUseIsNull.Checked
                    newRule.DistinctFromSelf = chkDistinctFromSelf.Checked
                End If
                repo.Update(newRule)
                If repo.ErrNumber Then
                    EchoError(repo.ErrNumber, repo.ErrDescription)
                    Return
                End If
            Next
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' The dialog stays open without OK, but rules saved before the exception stay saved.
            EchoError(-1, ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Attaching a tab selects it, and detaching it selects the first remaining tab. The other two
    ''' section handlers follow the same pattern.
    ''' </summary>
    Private Sub chkTriggers_Click(sender As Object, e As EventArgs) Handles chkTriggers.Click
        If chkTriggers.Checked Then
            TabPage1.Parent = tabs
            tabs.SelectedTab = TabPage1
        Else
            TabPage1.Parent = Nothing
            tabs.SelectedIndex = 0
        End If
        btnOk.Enabled = tabs.TabCount > 0
    End Sub

    Private Sub chkWorkFlowTask_Click(sender As Object, e As EventArgs) Handles chkWorkFlowTask.Click
        If chkWorkFlowTask.Checked Then
            TabPage2.Parent = tabs
            tabs.SelectedTab = TabPage2
        Else
            TabPage2.Parent = Nothing
            tabs.SelectedIndex = 0
        End If
        btnOk.Enabled = tabs.TabCount > 0
    End Sub

    Private Sub chkAdvanced_Click(sender As Object, e As EventArgs) Handles chkAdvanced.Click
        If chkAdvanced.Checked Then
            TabPage3.Parent = tabs
            tabs.SelectedTab = TabPage3
        Else
            TabPage3.Parent = Nothing
            tabs.SelectedIndex = 0
        End If
        btnOk.Enabled = tabs.TabCount > 0
    End Sub

    ''' <summary>
    ''' VBA excludes the hide and menu flags, so checking it clears and locks them.
    ''' </summary>
    Private Sub chkAppVBA_Click(sender As Object, e As EventArgs) Handles chkAppVBA.Click
        chkAppHide.Enabled = Not chkAppVBA.Checked
        chkAppMenu.Enabled = Not chkAppVBA.Checked
        If chkAppVBA.Checked Then
            chkAppHide.Checked = False
            chkAppMenu.Checked = False
        End If
    End Sub
End Class
End Namespace
