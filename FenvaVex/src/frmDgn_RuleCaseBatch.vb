' A modal dialog applies one set of chosen settings to a batch of existing rules, either new-case
' rules or delete-case (RuleMap) rules. ShowAndReturn stores the caller's comma-separated ids,
' workflow flag, task list and rule type in fields, and the Load handler and the OK handler read
' them later. Three check boxes each attach or detach one tab page, and only the attached sections
' are written to the rules. On OK each id is loaded through the matching repository, changed and
' updated in turn, and the first error stops the loop while earlier rules stay saved.
Namespace FenvaVex
Public Class frmDgn_RuleCaseBatch
    Private m_sRuleIds As String
    Private m_bHasWf As String
    Private m_oWfTasks As cWfTasks

    Private m_iRuleType As Enum_RuleType

    ''' <summary>
    ''' The fields must be set before ShowDialog because the Load handler reads them. The result is
    ''' OK only when every listed rule was updated, since only the end of btnOk_Click sets
    ''' DialogResult.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal ruleIds As String, ByVal hasWf As Boolean, ByVal wfTasks As cWfTasks, ByVal ruleType As Enum_RuleType) As System.Windows.Forms.DialogResult
        m_sRuleIds = ruleIds
        m_bHasWf = hasWf
        m_oWfTasks = wfTasks

        m_iRuleType = ruleType

        Return Me.ShowDialog()
    End Function

    Private Sub frmDgn_RuleCaseBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        TabPage1.Parent = Nothing
        TabPage2.Parent = Nothing
        TabPage3.Parent = Nothing

        ' Only these two rule types set a caption and the DistinctFromSelf box. Any other type
        ' keeps the designer's values.
        If m_iRuleType = Enum_RuleType.RuleMap Then
            Me.Text = LoadResString("R24833", "批量设置回写-删除表单公式")
            chkDistinctFromSelf.Visible = False
        ElseIf m_iRuleType = Enum_RuleType.RuleNewCase Then
            Me.Text = LoadResString("R24834", "批量设置回写-新建表单公式")
            chkDistinctFromSelf.Visible = True
            chkDistinctFromSelf.Checked = True
        End If

        If m_bHasWf Then
            ' With workflow, _optOp_0 is hidden below, so the delete option takes its place at
            ' (19, 19).
            _optOp_2.Location = New Point(19, 19)
        End If

        If m_bHasWf Then
            SetForm_RuleTasks("", m_oWfTasks, grd)

            '工作流相关
            _optOp_0.Visible = False
            _optOp_1.Text = LoadResString("R24831", "办理保存时")
            _optOp_2.Text = LoadResString("R24832", "撤销重做时")

            ' A checked state on the now hidden _optOp_0 is moved to _optOp_1. Otherwise SetRuleOp
            ' would still add the New operation from an option the user cannot see.
            If _optOp_0.Checked Then
                _optOp_1.Checked = True
            End If

        Else
            ' Without workflow the task section can never be attached, so its tab page cannot
            ' appear.
            chkWorkFlowTask.Enabled = False
        End If

        ' Called directly because CheckedChanged does not fire for the initial state. This syncs
        ' the three App sub-options with _optOp_3 from the start.
        _optOp_3_Click(Nothing, Nothing)
        btnOk.Enabled = False
    End Sub


    ''' <summary>
    ''' This handles CheckedChanged despite its name. Turning _optOp_3 off disables and clears the
    ''' sub-options, and clearing chkAppVBA also runs chkAppVBA_CheckedChanged.
    ''' </summary>
    Private Sub _optOp_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optOp_3.CheckedChanged
        chkAppHide.Enabled = _optOp_3.Checked
        chkAppMenu.Enabled = _optOp_3.Checked
        chkAppVBA.Enabled = _optOp_3.Checked
        If Not _optOp_3.Checked Then
            chkAppHide.Checked = False
            chkAppMenu.Checked = False
            chkAppVBA.Checked = False
        End If
    End Sub

    Private Sub _optOp_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optOp_0.CheckedChanged
        ' This handler and the next keep _optOp_0 and _optOp_1 mutually exclusive. _optOp_2 and
        ' _optOp_3 are not coupled to them here.
        If _optOp_0.Checked Then
            _optOp_1.Checked = False
        End If
    End Sub

    Private Sub _optOp_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optOp_1.CheckedChanged
        If _optOp_1.Checked Then
            _optOp_0.Checked = False
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each checked option is passed to AppItemToList with a comma separator, in the fixed order
    ''' New, Edit, App, Del, whatever order the user clicked them in. If none is checked, Op ends up
    ''' empty, and btnOk_Click rejects that.
    ''' </summary>
    Private Sub SetRuleOp(ByRef rule As cRuleBase)
        Dim sOp As String

        sOp = ""
        If _optOp_0.Checked Then
            Call AppItemToList(Enum_RuleOp.RuleOpNew, sOp, ",", False)
        End If
        If _optOp_1.Checked Then
            Call AppItemToList(Enum_RuleOp.RuleOpEdit, sOp, ",", False)
        End If
        If _optOp_3.Checked Then
            Call AppItemToList(Enum_RuleOp.RuleOpApp, sOp, ",", False)
        End If
        If _optOp_2.Checked Then
            Call AppItemToList(Enum_RuleOp.RuleOpDel, sOp, ",", False)
        End If
        rule.Op = sOp


    End Sub


    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim arr_ruleId() As String
        Dim oRule As cRuleBase
        Dim oRepo As cRuleBaseRepo
        Dim i As Integer
        Dim sWfNames As String
        Dim sWfTasks As String


        Dim sError As String
        Try
            oRule = New cRuleBase
            oRepo = New cRuleBaseRepo
            ' For example, "12,15" gives two passes with ids "12" and "15".
            arr_ruleId = m_sRuleIds.Split(","c)
            For i = 0 To arr_ruleId.Length - 1
                If m_iRuleType = Enum_RuleType.RuleNewCase Then
                    ' A new repository is created and connected for each rule. The same object
                    ' then performs the Update, so its ErrNumber covers both the load and the
                    ' save.
                    oRepo = New cRuleNewCaseRepo
                    oRepo.Connect(g_newConnState, "", "")

                    oRule = CType(oRepo, cRuleNewCaseRepo).GetOne(arr_ruleId(i), False)

                ElseIf m_iRuleType = Enum_RuleType.RuleMap Then
                    oRepo = New cRuleDelCaseRepo
                    oRepo.Connect(g_newConnState, "", "")

                    oRule = CType(oRepo, cRuleDelCaseRepo).GetOne(arr_ruleId(i))
                End If
                If oRepo.ErrNumber <> 0 Then
                    Call EchoError(oRepo.ErrNumber, oRepo.ErrDescription, "", True, 0)
                    ' Returning leaves the dialog open. Rules updated in earlier passes stay
                    ' saved.
                    Exit Sub
                End If

                If chkTriggers.Checked Then
                    SetRuleOp(oRule)
                    ' The options are the same for every rule, so this check fails on the first
                    ' pass, before anything is updated.
                    If String.IsNullOrEmpty(oRule.Op) Then
                        Call EchoMsg(LoadResString("R39933", "请选择应用时机"))
                        tabs.SelectTab(TabPage1)
                        Exit Sub
                    End If

                    If m_iRuleType = Enum_RuleType.RuleNewCase Then
                        ' This runs after SetRuleOp, so MakeDesc sees the new Op.
                        CType(oRule, cRuleNewCase).MakeDesc()
                    ElseIf m_iRuleType = Enum_RuleType.RuleMap Then
                        CType(oRule, cRuleDelCase).MakeDesc()
                    End If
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
                    sWfNames = ""
                    sWfTasks = ""
                    sError = ""
                    If m_bHasWf Then
                        ' The grid is read again on every pass and gives the same ids, names and
                        ' warning each time.
                        sWfTasks = GetRuleProp_Tids(grd, sWfNames, sError)
                        If Len(sError) > 0 AndAlso i = 0 Then
                            ' The same grid warning is asked on the first rule only, before anything
                            ' is saved. The default is No, which aborts.
                            If MsgBox(sError, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, LoadResString("R14")) = MsgBoxResult.No Then
                                Exit Sub
                            End If
                        End If
                    Else
                        ' In this branch the workflow section is being written, so any existing
                        ' task ids and names on the rule are replaced with empty values.
                        sWfTasks = ""
                        sWfNames = ""
                    End If
                    oRule.WftIds = sWfTasks
                    oRule.WftNames = sWfNames
                End If

                If chkAdvanced.Checked Then
                    ' DistinctFromSelf exists only on new-case rules, so RuleMap rules get only
                    ' UseIsNull.
                    oRule.UseIsNull = chkUseIsNull.Checked
                    If m_iRuleType = Enum_RuleType.RuleNewCase Then
                        CType(oRule, cRuleNewCase).DistinctFromSelf = chkDistinctFromSelf.Checked
                    End If
                End If

                If m_iRuleType = Enum_RuleType.RuleNewCase Then
                    ' The rule is saved with the same repository that loaded it.
                    CType(oRepo, cRuleNewCaseRepo).Update(oRule, Nothing, "", "")
                ElseIf m_iRuleType = Enum_RuleType.RuleMap Then
                    CType(oRepo, cRuleDelCaseRepo).Update(oRule, Nothing, "", "")
                End If
                If oRepo.ErrNumber <> 0 Then
                    Call EchoError(oRepo.ErrNumber, oRepo.ErrDescription, "", True, 0)
                    Exit Sub
                End If

            Next

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' Exceptions are reported with number -1 and leave the dialog open. Rules updated
            ' before the failure stay saved.
            Call EchoError(-1, ex.Message, "", True, 0)
        End Try
    End Sub

    Private Sub chkTriggers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTriggers.Click
        ' This handler and the next two follow the same pattern: checking a box attaches its page
        ' and selects it, and unchecking detaches the page and selects the first remaining one.
        If chkTriggers.Checked Then
            TabPage1.Parent = tabs
            tabs.SelectedTab = TabPage1
        Else
            TabPage1.Parent = Nothing
            tabs.SelectedIndex = 0
        End If
        ' OK is enabled only while at least one section is attached, because with none there would
        ' be nothing to write.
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

    Private Sub chkAppVBA_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkAppVBA.CheckedChanged
        ' VBA excludes Hide and Menu. They are re-enabled only while _optOp_3 is still checked.
        chkAppHide.Enabled = Not chkAppVBA.Checked AndAlso _optOp_3.Checked
        chkAppMenu.Enabled = Not chkAppVBA.Checked AndAlso _optOp_3.Checked
        If chkAppVBA.Checked Then
            chkAppHide.Checked = False
            chkAppMenu.Checked = False
        End If
    End Sub
End Class
End Namespace
