' Applies one set of chosen settings to every rule in a comma-separated id list, through a modal
' dialog. The caller passes the ids, whether workflow tasks exist, and the task list to
' ShowAndReturn; Load reads these values. Three checkboxes attach or detach the tab pages for
' triggers, workflow tasks and advanced options. On OK, each rule is loaded from the repository,
' given the settings of the attached sections only, and saved back.
Namespace FenvaVex
Public Class frmDgn_RuleUpd1Batch

  Private m_sRuleIds As String = ""
  Private m_bHasWf As Boolean = False
  Private m_oWfTasks As cWfTasks

  ''' <summary>
  ''' The fields must be set before ShowDialog, because the Load handler reads them while the dialog
  ''' opens.
  ''' </summary>
  Public Overloads Function ShowAndReturn(ruleIds As String, hasWf As Boolean, wfTasks As cWfTasks) As DialogResult
    m_sRuleIds = ruleIds
    m_bHasWf = hasWf
    m_oWfTasks = wfTasks

    Return Me.ShowDialog()
  End Function

  Private Sub frmDgn_RuleUpd1Batch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ' All three pages start detached, so the tab control starts empty and nothing is applied until
    ' a section checkbox attaches its page.
    TabPage1.Parent = Nothing
    TabPage2.Parent = Nothing
    TabPage3.Parent = Nothing
    If m_bHasWf Then
      chkWorkFlowTask.Enabled = True
      ' The task grid is filled only when workflow tasks exist; otherwise the task checkbox stays
      ' disabled and the grid is never read.
      ModUiExpFunc.SetForm_RuleTasks("", m_oWfTasks, grd)
    Else
      chkWorkFlowTask.Enabled = False
    End If
    ' Called once so the checkboxes that depend on an option match the options' initial state.
    _optOp_3_Click(Nothing, Nothing)
    btnOk.Enabled = False
  End Sub

  Private Sub chkTriggers_Click(sender As Object, e As EventArgs) Handles chkTriggers.Click
    If chkTriggers.Checked Then
      TabPage1.Parent = tabs
      tabs.SelectedTab = TabPage1
    Else
      TabPage1.Parent = Nothing
      tabs.SelectedIndex = 0
    End If
    ' OK is enabled only while at least one page is attached; unchecking the last of the three
    ' checkboxes leaves zero pages and disables it.
    btnOk.Enabled = tabs.TabPages.Count > 0
  End Sub
  Private Sub chkWorkFlowTask_Click(sender As Object, e As EventArgs) Handles chkWorkFlowTask.Click
    If chkWorkFlowTask.Checked Then
      TabPage2.Parent = tabs
      tabs.SelectedTab = TabPage2
    Else
      TabPage2.Parent = Nothing
      tabs.SelectedIndex = 0
    End If
    btnOk.Enabled = tabs.TabPages.Count > 0
  End Sub
  Private Sub chkAdvanced_Click(sender As Object, e As EventArgs) Handles chkAdvanced.Click
    If chkAdvanced.Checked Then
      TabPage3.Parent = tabs
      tabs.SelectedTab = TabPage3
    Else
      TabPage3.Parent = Nothing
      tabs.SelectedIndex = 0
    End If
    btnOk.Enabled = tabs.TabPages.Count > 0
  End Sub

  ''' <summary>
  ''' Handles changes to both options, and also clears any dependent checkbox whose option is no
  ''' longer selected.
  ''' </summary>
  Private Sub _optOp_3_Click(sender As Object, e As EventArgs) Handles _optOp_3.CheckedChanged, _optOp_2.CheckedChanged
    chkAppHide.Enabled = _optOp_3.Checked
    chkAppMenu.Enabled = _optOp_3.Checked
    chkAppVBA.Enabled = _optOp_3.Checked
    chkOpUpd.Enabled = _optOp_2.Checked
    If Not _optOp_3.Checked Then
      chkAppHide.Checked = False
      chkAppMenu.Checked = False
      chkAppVBA.Checked = False
    End If
    If Not _optOp_2.Checked Then
      chkOpUpd.Checked = False
    End If
  End Sub

  Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
    Try
      Dim oRule As New cRuleUpd()
      Dim rRepo As New cRuleUpdRepo()
      rRepo.Connect(ModUIPubDef.g_newConnState)
      ' For example, "12,15" yields two ids, and each is fetched, changed and updated in turn.
      Dim oRules = Split(m_sRuleIds, ",")
      For i = 0 To oRules.Length - 1
        oRule = rRepo.GetOne(oRules(i))
        ' Stops at the first failure; rules already updated earlier in the loop stay updated.
        If rRepo.ErrNumber <> 0 Then
          Call EchoError(rRepo.ErrNumber, rRepo.ErrDescription, Me.Text)
          Return
        End If
        ' True only for the first rule (i = 0), so the task confirmation appears once for the
        ' whole batch.
        If Not SetProperty(oRule, i = 0) Then
          Return
        End If
        If Not rRepo.Update(oRule) Then
          Call EchoError(rRepo.ErrNumber, oRule.ErrDescription, Me.Text)
          Return
        End If
      Next
      '成功返回
      Me.DialogResult = DialogResult.OK
      Me.Close()
    Catch ex As Exception
      EchoError(ex)
    End Try
  End Sub
  ''' <summary>
  ''' Only sections whose checkbox is checked change the rule. Returning False aborts the whole
  ''' batch.
  ''' </summary>
  Private Function SetProperty(ByRef rule As cRuleUpd, Optional ByVal bAsk As Boolean = True) As Boolean
    Dim sTemp As String
    Dim sOp As String = ""
    Dim sTids As String
    Dim sTnames As String
    '应用时机
    If chkTriggers.Checked Then
      ' Each selected timing appends its code; for example, option 2 with chkOpUpd checked adds
      ' codes 2 and 3 to sOp.
      If _optOp_1.Checked Then
        AppItemToList(1, sOp) '每次保存
      End If
      If _optOp_2.Checked Then
        AppItemToList(2, sOp) '删除时
        If chkOpUpd.CheckState = CheckState.Checked Then
          AppItemToList(3, sOp) '删除时：含修改保存前（含办理保存之前）
        End If
      End If
      If _optOp_3.Checked Then
        AppItemToList(4, sOp) '手动应用
      End If
      ' Empty means no timing option was selected, so the batch stops on the trigger tab.
      If String.IsNullOrEmpty(sOp) Then
        Call EchoMsg(LoadResString("R39933", "请选择应用时机"))
        tabs.SelectTab(TabPage1)
        Return False
      End If
      rule.Op = sOp
      rule.MakeDesc()
      rule.AppHide = chkAppHide.Checked
      rule.AppMenu = chkAppMenu.Checked
      rule.AppVBA = chkAppVBA.Checked
    End If

    '工作流任务
    sTids = ""
    sTnames = ""
    sTemp = ""
    If chkWorkFlowTask.Checked Then
      sTemp = GetRuleProp_Tids(grd, sTids, sTnames)
      ' A non-empty sTnames is shown for confirmation on the first rule; answering No stops the
      ' batch on the task tab.
      If Not String.IsNullOrEmpty(sTnames) AndAlso bAsk Then
        If MsgBox(sTnames, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, LoadResString("R14")) = MsgBoxResult.No Then
          tabs.SelectedTab = TabPage2
          Return False
        End If
      End If
      rule.WftIds = sTemp
      rule.WftNames = sTids
    End If

    '高级
    If chkAdvanced.Checked Then
      rule.UseIsNull = chkUseIsNull.Checked
      rule.UpdTmpCase = chkUpdTmpCase.Checked
      rule.UpdWfHisData = chkUpdWfHisData.Checked
      rule.NotTriggerWi = ChkNotTriggerWi.Checked
    End If
    Return True
  End Function

  Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' A checked VBA option clears hide and menu and disables them; they are enabled only when VBA is
  ''' unchecked and option 3 is selected.
  ''' </summary>
  Private Sub chkAppVBA_CheckedChanged(sender As Object, e As EventArgs) Handles chkAppVBA.CheckedChanged
    chkAppHide.Enabled = Not chkAppVBA.Checked AndAlso _optOp_3.Checked
    chkAppMenu.Enabled = Not chkAppVBA.Checked AndAlso _optOp_3.Checked
    If chkAppVBA.Checked Then
      chkAppHide.Checked = False
      chkAppMenu.Checked = False
    End If
  End Sub
End Class
End Namespace
