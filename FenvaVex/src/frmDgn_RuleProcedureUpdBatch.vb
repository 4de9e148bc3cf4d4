' A modal dialog applies the same edits to a batch of rule procedures. ShowAndReturn stores a
' comma-separated id list and workflow task data, then shows the form. The triggers, workflow task
' and advanced check boxes each attach or detach one tab page, and OK is enabled only while at
' least one page is shown. On OK, each id is loaded, only the groups whose check box is checked
' are overwritten, and the rule is saved through the repository.
Imports ESCore

Namespace FenvaVex
Public Class frmDgn_RuleProcedureUpdBatch
    ''' <summary>
    ''' Comma-separated rule ids, split in btnOk_Click; an empty string splits into one empty id.
    ''' </summary>
    Dim m_sRuleIds As String

    '等待设置的工作流任务对象 否则可能取不到数据
    Private m_bHasWf As String
    ''' <summary>
    ''' Only read in Load, and only when m_bHasWf is set, to fill the workflow grid.
    ''' </summary>
    Private m_oWfTasks As cWfTasks

    ''' <summary>
    ''' The fields are set before ShowDialog so that Load can read them. The result is OK only after
    ''' every rule has been saved; Close without a result on a modal form gives Cancel.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal ruleIds As String, ByVal hasWf As Boolean, ByVal wfTasks As cWfTasks) As DialogResult
        Me.m_sRuleIds = ruleIds

        Me.m_bHasWf = hasWf
        Me.m_oWfTasks = wfTasks

        Return Me.ShowDialog()
    End Function

    Private Sub frmDgn_RuleWebApiWriterBatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Detaching the pages leaves tabs empty, so nothing is edited until a group check box puts
        ' its page back.
        TabPage1.Parent = Nothing
        TabPage2.Parent = Nothing
        TabPage3.Parent = Nothing

        If m_bHasWf Then
            SetForm_RuleTasks("", m_oWfTasks, grd)
        Else
            ' Without workflow data the workflow group can never be chosen, so WftIds and WftNames
            ' are left as loaded.
            chkWorkFlowTask.Enabled = False
        End If

        ' Called directly so the three app check boxes match the initial state of _optOp_3.
        _optOp_3_Click(Nothing, Nothing)
        ' No tab page is attached yet, so there is nothing to apply.
        btnOk.Enabled = False
    End Sub


    Private Sub _optOp_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optOp_3.CheckedChanged
        chkAppHide.Enabled = _optOp_3.Checked
        chkAppMenu.Enabled = _optOp_3.Checked
        chkAppVBA.Enabled = _optOp_3.Checked

        ' Clearing keeps the boxes in line with btnOk_Click, which writes False for all three when
        ' _optOp_3 is off.
        If Not _optOp_3.Checked Then
            chkAppHide.Checked = False
            chkAppMenu.Checked = False
            chkAppVBA.Checked = False
        End If
    End Sub

    Private Sub _optOp_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optOp_2.CheckedChanged
        ' SetRuleOp reads chkOpUpd only under _optOp_2, so it is disabled and cleared otherwise.
        Me.chkOpUpd.Enabled = _optOp_2.Checked
        If Not _optOp_2.Checked Then
            chkOpUpd.Checked = False
        End If
    End Sub

    Private Sub _optOp_0_CheckedChanged(sender As Object, e As EventArgs) Handles _optOp_0.CheckedChanged
        ' _optOp_0 and _optOp_1 exclude each other, though both may be off. The Checked guard
        ' stops the handlers from looping, because unchecking the partner fires its handler, which
        ' then does nothing.
        If _optOp_0.Checked Then _optOp_1.Checked = Not _optOp_0.Checked
    End Sub
    Private Sub _optOp_1_CheckedChanged(sender As Object, e As EventArgs) Handles _optOp_1.CheckedChanged
        If _optOp_1.Checked Then _optOp_0.Checked = Not _optOp_1.Checked
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Op is rebuilt from scratch in a fixed order whatever order the options were clicked in. For
    ''' example, with _optOp_1, _optOp_2 and chkOpUpd checked, the codes 1, 2 and 3 are added in
    ''' that order. Op stays empty if nothing is checked.
    ''' </summary>
    Private Sub SetRuleOp(ByRef rule As cRuleProcedure)
        Dim sOp As String

        sOp = ""
        If _optOp_0.Checked Then Call AppItemToList(0, sOp, ",", False)
        If _optOp_1.Checked Then Call AppItemToList(1, sOp, ",", False)

        If _optOp_3.Checked Then Call AppItemToList(4, sOp, ",", False)

        If _optOp_2.Checked Then
            Call AppItemToList(2, sOp, ",", False)
            '2. 删除时（撤销或重做时）
            If Me.chkOpUpd.CheckState = CheckState.Checked Then
                Call AppItemToList(3, sOp, ",", False)
            End If
        End If

        If _optOp_5.Checked Then Call AppItemToList(6, sOp, ",", False)
        If _optOp_6.Checked Then Call AppItemToList(7, sOp, ",", False)

        If _optOp_9.Checked Then Call AppItemToList(9, sOp, ",", False)

        rule.Op = sOp
    End Sub
    
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim aRuleIds() As String
        Dim oRepo As cRuleProceduresRepo
        Dim oRule As cRuleProcedure

        Dim i As Integer
        Dim num As String
        Dim wfIds As String
        Dim wfNames As String
        Try
            oRule = New cRuleProcedure
            oRepo = New cRuleProceduresRepo

            ' There is no rollback here. If a later rule fails, rules saved
            ' in earlier passes stay updated.
            aRuleIds = m_sRuleIds.Split(",")
            For i = 0 To aRuleIds.Length - 1
                ' Each rule gets a new repository and connection.
                oRepo = New cRuleProceduresRepo
                oRepo.Connect(g_newConnState, "", "")
                oRule = oRepo.GetOne(aRuleIds(i))
                If oRepo.ErrNumber <> 0 Then
                    EchoError(oRepo.ErrNumber, oRepo.ErrDescription, "", True, 0)
                    Exit Sub
                End If

                '应用时机
                If chkTriggers.Checked Then
                    Call SetRuleOp(oRule)
                    ' The options are the same for every rule, so this fails on the first id,
                    ' before anything is saved.
                    If String.IsNullOrEmpty(oRule.Op) Then
                        EchoMsg(LoadResString("R39933", "请选择应用时机"))
                        tabs.SelectTab(TabPage1)
                        Exit Sub
                    End If

                    ' Runs after Op is set so that the description is built from the new value.
                    Call oRule.MakeDesc()

                    If _optOp_3.Checked Then
                        oRule.AppHide = chkAppHide.Checked
                        oRule.AppMenu = chkAppMenu.Checked
                        oRule.AppVBA = chkAppVBA.Checked
                    Else
                        oRule.AppHide = False
                        oRule.AppMenu = False
                        oRule.AppVBA = False
                    End If
                End If

                If chkWorkFlowTask.Checked Then
                    wfNames = ""
                    wfIds = ""
                    num = ""
                    If m_bHasWf Then
                        ' This confirmation is asked only on the first rule, before anything is saved.
                        wfIds = GetRuleProp_Tids(grd, wfNames, num)
                        ' A non-empty num is asked as a yes/no question with No as the default,
                        ' and No cancels the whole batch.
                        If Len(num) > 0 AndAlso i = 0 Then
                            If MsgBox(num, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, LoadResString("R14")) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                    Else
                        wfIds = ""
                        wfNames = ""
                    End If

                    oRule.WftIds = wfIds
                    oRule.WftNames = wfNames
                End If

                If chkAdvanced.Checked Then
                    oRule.UseIsNull = chkUseIsNull.Checked
                    oRule.DistinctFromSelf = chkDistinctFromSelf.Checked
                End If

                ' Fields of groups that are not checked keep the values loaded by GetOne.
                oRepo.Update(oRule, Nothing, "", "")
                If oRepo.ErrNumber <> 0 Then
                    EchoError(oRepo.ErrNumber, oRepo.ErrDescription, "", True, 0)
                    Exit Sub
                End If
            Next
            ' Reached only when every id has been loaded and saved without error.
            DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' The dialog stays open after an exception, and rules saved before it remain updated.
            EchoError(-1, ex.Message, "", True, 0)
        End Try
    End Sub

    Private Sub chkTriggers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTriggers.Click
        If chkTriggers.Checked Then
            TabPage1.Parent = tabs
            tabs.SelectedTab = TabPage1
        Else
            TabPage1.Parent = Nothing
            ' Index 0 shows whichever page is still attached first.
            tabs.SelectedIndex = 0
        End If
        ' The same enable rule is used by all three group check boxes.
        btnOk.Enabled = tabs.TabCount > 0
    End Sub

    Private Sub chkWorkFlowTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWorkFlowTask.Click
        If chkWorkFlowTask.Checked Then
            TabPage2.Parent = tabs
            tabs.SelectedTab = TabPage2
        Else
            TabPage2.Parent = Nothing
            tabs.SelectedIndex = 0
        End If
        btnOk.Enabled = tabs.TabCount > 0
    End Sub

    Private Sub chkAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvanced.Click
        If chkAdvanced.Checked Then
            TabPage3.Parent = tabs
            tabs.SelectedTab = TabPage3
        Else
            TabPage3.Parent = Nothing
            tabs.SelectedIndex = 0
        End If
        btnOk.Enabled = tabs.TabCount > 0
    End Sub

    Private Sub chkAppVBA_Click(sender As Object, e As EventArgs) Handles chkAppVBA.Click
        ' VBA is exclusive with hide and menu: checking it clears and locks those two.
        chkAppHide.Enabled = Not chkAppVBA.Checked
        chkAppMenu.Enabled = Not chkAppVBA.Checked
        If chkAppVBA.Checked Then
            chkAppHide.Checked = False
            chkAppMenu.Checked = False
        End If
    End Sub
End Class
End Namespace
