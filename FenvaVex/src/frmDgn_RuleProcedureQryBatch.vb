' Applies one set of property changes to several rule procedures at once in a modal dialog. The
' caller passes comma-separated rule IDs, whether workflow tasks exist, the task set and an ID
' handed on to the expression editor, and ShowAndReturn reports whether the dialog ended with OK.
' Ticking one of three check boxes adds the matching tab page, and only the settings of the ticked
' sections are written. On OK, each rule is loaded from the repository, changed by SetProperty and
' saved back in turn.
Imports CLDBCommon
Imports ESBarcode
Namespace FenvaVex
Public Class frmDgn_RuleProcedureQryBatch

    ''' <summary>
    ''' Comma-separated rule IDs, later split by btnOK_Click into one load-change-save pass per ID.
    ''' </summary>
    Private m_sRuleIds As String
    Private m_bHasWf As Boolean
    Private m_oWfTasks As cWfTasks
    Private m_sRtId As String
    ''' <summary>
    ''' The arguments are stored in fields before ShowDialog because the Load and OK handlers read
    ''' them. The result is True only when btnOK_Click set DialogResult to OK, which happens after
    ''' every rule in the list has been saved.
    ''' </summary>
    Public Function ShowAndReturn(ByVal ruleIds As String, ByVal hasWf As Boolean, ByVal wfTasks As cWfTasks, ByVal rtId As String) As Boolean
        Me.m_sRuleIds = ruleIds
        Me.m_bHasWf = hasWf
        Me.m_oWfTasks = wfTasks
        m_sRtId = rtId
        Me.ShowDialog()
        ShowAndReturn = Me.DialogResult = DialogResult.OK
    End Function
    Private Sub frmDgn_RuleProcedureQryBatch_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        '将细化到属性的，先放到一边，等勾选的时候再一项一项的加上
        Me.tabs.TabPages.Remove(Me.TabPage1)
        Me.tabs.TabPages.Remove(Me.TabPage3)
        Me.tabs.TabPages.Remove(Me.TabPage4)
        If Me.m_bHasWf Then
            '有多个工作流任务的时候，才能让选以下的从工作流任务处取值功能
            Me.chkWorkFlowTask.Enabled = True
            ' Fills the grid with the workflow tasks so that SetProperty can later read the chosen
            ' task IDs back from it.
            If Me.m_bHasWf Then SetForm_RuleTasks("", Me.m_oWfTasks, Me.grd) '填充工作流任务ID
        Else
            Me.chkWorkFlowTask.Enabled = False
        End If
        InitForm_Cbo()

        ' OK starts disabled. Each section check box handler re-enables it whenever the tab
        ' control still holds any page.
        Me.btnOK.Enabled = False
    End Sub
    Private Sub chkTriggers_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTriggers.CheckStateChanged
        If Me.chkTriggers.Checked Then
            '应用时机
            Me.tabs.Controls.Add(Me.TabPage1)
            Me.tabs.SelectedTab = Me.TabPage1
        Else
            Me.tabs.TabPages.Remove(Me.TabPage1)
            ' After a page is removed, the first remaining page is selected.
            Me.tabs.SelectedIndex = 0
        End If
        Me.btnOK.Enabled = Not (Me.tabs.TabPages.Count = 0)
    End Sub
    Private Sub chkWorkFlowTask_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkWorkFlowTask.CheckStateChanged
        If Me.chkWorkFlowTask.Checked Then
            '工作流任务
            Me.tabs.Controls.Add(Me.TabPage4)
            Me.tabs.SelectedTab = Me.TabPage4
        Else
            Me.tabs.TabPages.Remove(Me.TabPage4)
            Me.tabs.SelectedIndex = 0
        End If
        Me.btnOK.Enabled = Not (Me.tabs.TabPages.Count = 0)
    End Sub
    Private Sub chkAdvanced_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAdvanced.CheckStateChanged
        If Me.chkAdvanced.Checked Then
            '高级
            Me.tabs.Controls.Add(Me.TabPage3)
            Me.tabs.SelectedTab = Me.TabPage3
        Else
            Me.tabs.TabPages.Remove(Me.TabPage3)
            Me.tabs.SelectedIndex = 0
        End If
        Me.btnOK.Enabled = Not (Me.tabs.TabPages.Count = 0)
    End Sub
    ''' <summary>
    ''' Runs the batch. If GetOne returns Nothing, an exception is thrown carrying the repository's
    ''' error and is reported in Catch. A failed Update shows the rule name and error, then leaves.
    ''' In both cases the rules already processed stay saved, and DialogResult is not set to OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Dim bKeepOpen As Boolean = False
        Try
            Dim aryRuleIds As Array, rule As New cRuleProcedure, ruleRepo As New cRuleProceduresRepo
            ruleRepo.Connect(g_newConnState, "", "")
            ' For example, "12,15" gives two passes, i = 0 and i = 1. Only the first pass passes
            ' True to SetProperty, so the workflow question is asked at most once per batch.
            aryRuleIds = Split(m_sRuleIds, ",")

            For i As Integer = 0 To UBound(aryRuleIds)
                '先把单个的取出来修改，再存入
                rule = ruleRepo.GetOne(aryRuleIds(i))
                If rule Is Nothing Then Throw New Exception(ruleRepo.ErrDescription)

                ' A False here stops the whole batch. Rules saved earlier in the loop stay saved,
                ' and the dialog stays open so the choices can be corrected.
                If Not SetProperty(rule, i = 0) Then
                    bKeepOpen = True
                    Exit Sub
                End If

                If Not ruleRepo.Update(rule, Nothing, "", "") Then
                    ErrorControl.EchoMsg(rule.RuleName & " " & ruleRepo.ErrDescription)
                    Exit Sub
                End If
                rule = Nothing
            Next i
            ' This point is reached only when the loop finished without an early exit, so OK means
            ' every listed rule was updated.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        Finally
            ' This runs on success, on a save error and on an exception alike; only a validation
            ' stop keeps the dialog open.
            If Not bKeepOpen Then Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Copies the ticked sections onto the rule and returns True. On a validation stop it leaves
    ''' through Exit Function and returns False, the default for Boolean. Sections that are not
    ''' ticked leave the rule's stored values unchanged.
    ''' </summary>
    Private Function SetProperty(ByRef rule As cRuleProcedure, Optional ByVal bAsk As Boolean = True) As Boolean

        If Me.chkTriggers.Checked Then
            Dim strTemp As String = ""

            ' Each ticked timing box appends a comma and its number. For example, boxes 0, 3 and 8
            ' give ",0,3,8", and the Substring below trims this to "0,3,8" for rule.Op.
            strTemp += IIf(Me._chkop_0.Checked, "," & 0, "")                  '手动计算？
            strTemp += IIf(Me._chkop_1.Checked, "," & 1, "")              '筛选条件改变后
            strTemp += IIf(Me._chkop_2.Checked, "," & 2, "")                '新建打开时
            strTemp += IIf(Me._chkop_3.Checked, "," & 3, "")         '修改（或办理）打开时
            strTemp += IIf(Me._chkop_4.Checked, "," & 4, "")                 '查看打开时
            strTemp += IIf(Me._chkop_5.Checked, "," & 5, "")         '保存前（首次保存，用一次保存之前一定算一次存）
            strTemp += IIf(Me._chkop_6.Checked, "," & 6, "")            '暂存后打开时
            strTemp += IIf(Me._chkop_7.Checked, "," & 7, "")     '保存前（非首次保存）
            strTemp += IIf(Me._chkop_8.Checked, "," & 8, "")                    '定时执行
            strTemp += IIf(Me._chkop_9.Checked, "," & 9, "")                '停用

            ' Nothing ticked on the timing page counts as invalid input. The rule is left
            ' unchanged and False is returned.
            If strTemp = "" Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R39933")) '"请至少选择一项应用时机"
                Exit Function
            Else
                strTemp = strTemp.Substring(1)  '去掉第一个","
            End If

            ' The interval is checked only when timed execution (box 8) is ticked, because only
            ' then is it written to the rule.
            If Me._chkop_8.Checked Then
                If Not IsNumeric(Me.txtInterval.Text) Then
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R39998", "间隔时间请输入整数"))
                    Me.tabs.SelectedTab = Me.TabPage1
                    Me.txtInterval.Focus()
                    Exit Function
                End If
            End If

            With rule
                .Op = strTemp
                .AppHide = Me.chkAppHide.Checked '36493  时候隐藏公式定义
                .AppMenu = Me.chkAppMenu.Checked '36735  是灰藏模式选项可供用户选择
                .AppVBA = Me.chkAppVBA.Checked '36494
                ' When timed execution is off, both conditions are cleared, but the stored
                ' interval and unit are left as they were.
                If Me._chkop_8.Checked Then
                    .HInterval = CInt(Me.txtInterval.Value)
                    ' The unit is seconds or minutes, the only two items added by InitForm_Cbo.
                    .IntervalUnit = CInt(Me.cboInterval.ItemData)
                    If Me.rdoAfterExec.Checked = True Then
                        .StopCondJudgeAt = CESEnum_RuleQryStopCondJudgeAt.csRQSCJA_AfterEachExec
                    Else
                        .StopCondJudgeAt = CESEnum_RuleQryStopCondJudgeAt.csRQSCJA_BeforeEachExec
                    End If
                    .StopCondText = Me.txtStopCond.Text
                    .StartCondText = Me.txtStartCond.Text
                Else
                    .StopCondText = ""
                    .StartCondText = ""
                End If
            End With
        End If

        '工作流任务处理
        If Me.chkWorkFlowTask.Checked Then
            '要更新的任务ID们
            Dim wfTaskNames As String = ""
            Dim sWFTIds As String = ""
            Dim strMsg As String = ""
            ' Returns the selected task IDs. The task names and any warning text come back through
            ' the other two arguments.
            sWFTIds = GetRuleProp_Tids(Me.grd, wfTaskNames, strMsg)
            ' If there is a warning but bAsk is False, as on every rule after the first, the
            ' warning is skipped and the tasks are written anyway.
            If Len(strMsg) > 0 AndAlso bAsk Then
                ' Asked on the first rule only. No is the default button. Choosing it returns False
                ' before anything is saved.
                If MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, ResourceControl.LoadResString("R14")) = MsgBoxResult.No Then
                    Me.tabs.SelectedTab = Me.TabPage4
                    Exit Function
                End If
            End If
            ' Overwrites the rule's task IDs and names with the grid selection.
            rule.WftIds = sWFTIds
            rule.WftNames = wfTaskNames
        End If

        '高级
        If Me.chkAdvanced.Checked Then
            ' Both advanced flags are copied as they stand, so an unticked box writes False.
            rule.UseIsNull = Me.chkUseIsNull.Checked
            rule.DistinctFromSelf = Me.chkDistinctFromSelf.Checked
        End If
        Return True
    End Function
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Setting Cancel makes ShowAndReturn return False.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' The hide, menu and VBA options depend on manual calculation (box 0). Unticking box 0 also
    ''' clears them, so no hidden option is written to the rule.
    ''' </summary>
    Private Sub _chkop_0_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _chkop_0.CheckedChanged
        Me.chkAppHide.Enabled = _chkop_0.Checked
        Me.chkAppMenu.Enabled = _chkop_0.Checked
        Me.chkAppVBA.Enabled = _chkop_0.Checked
        If Not Me._chkop_0.Checked Then
            '如果取消手动应用，则上述选项目将被关闭
            Me.chkAppMenu.Checked = False
            Me.chkAppHide.Checked = False
            Me.chkAppVBA.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' The interval, unit, start and stop condition buttons and judge-time choice are usable only
    ''' while timed execution (box 8) is ticked.
    ''' </summary>
    Private Sub _chkop_8_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _chkop_8.CheckedChanged
        Me.txtInterval.Enabled = Me._chkop_8.Checked
        Me.cboInterval.Enabled = Me._chkop_8.Checked
        Me.btnStopCond.Enabled = Me._chkop_8.Checked     '停止条件
        Me.btnStartCond.Enabled = Me._chkop_8.Checked    '开始条件
        Me.rdoAfterExec.Enabled = Me._chkop_8.Checked
        Me.rdoBeforeExec.Enabled = Me._chkop_8.Checked

    End Sub
    ''' <summary>
    ''' Fills the unit list with seconds and minutes and selects minutes as the default.
    ''' </summary>
    Private Sub InitForm_Cbo()

        Me.cboInterval.AddItem(CESEnum_TimeUnit.csSecond, ResourceControl.LoadResString("R39996", "秒"), True)
        Me.cboInterval.AddItem(CESEnum_TimeUnit.csMinute, ResourceControl.LoadResString("R39997", "分钟"), True)
        Me.cboInterval.ItemData = CESEnum_TimeUnit.csMinute

    End Sub
    ''' <summary>
    ''' VBA execution excludes hide and menu. Those two stay enabled only while box 0 is ticked and
    ''' VBA is not, and ticking VBA clears them.
    ''' </summary>
    Private Sub chkAppVBA_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAppVBA.CheckedChanged
        Me.chkAppHide.Enabled = Me._chkop_0.Checked And Not Me.chkAppVBA.Checked
        Me.chkAppMenu.Enabled = Me._chkop_0.Checked And Not Me.chkAppVBA.Checked
        If Me.chkAppVBA.Checked Then
            '如果选择VBA执行，则上述选项目将被关闭
            Me.chkAppHide.Checked = False
            Me.chkAppMenu.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Opens the expression editor for a Boolean stop condition, starting from an empty expression.
    ''' The text box is replaced only when the editor returns OK. Errors are shown and leave the
    ''' current text unchanged.
    ''' </summary>
    Private Sub btnStopCond_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStopCond.Click
        '停止条件
        Dim oExpTx As New frmDgn_Exp
        Try
            Dim strExp As String
            strExp = ""
            oExpTx.Owner = Me
            If oExpTx.ShowAndReturn(strExp, False, Enum_ExpDataType.csBoolean, Enum_esExpUseFor.csESExpUseFor_RuleConds, _
                                    EXP_RULETYPE.csExp_RulePFml, "", m_sRtId, ResourceControl.LoadResString("R2700", "输入表达式") & " - " & ResourceControl.LoadResString("R59925", "停止条件"), _
                                    False, 0, "", "", "", "", False) = DialogResult.OK Then
                Me.txtStopCond.Text = strExp
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
        oExpTx = Nothing
    End Sub
    ''' <summary>
    ''' Same flow as the stop condition button, but with the start condition title, and the result
    ''' goes into txtStartCond.
    ''' </summary>
    Private Sub btnStartCond_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStartCond.Click

        '开始条件
        Dim oExpTx As New frmDgn_Exp

        Try
            Dim strExp As String
            strExp = ""
            oExpTx.Owner = Me
            If oExpTx.ShowAndReturn(strExp, False, Enum_ExpDataType.csBoolean, Enum_esExpUseFor.csESExpUseFor_RuleConds, _
                                    EXP_RULETYPE.csExp_RulePFml, "", m_sRtId, ResourceControl.LoadResString("R2700", "输入表达式") & " - " & ResourceControl.LoadResString("R59930", "开始条件"), _
                                    False, 0, "", "", "", "", False) = DialogResult.OK Then
                Me.txtStartCond.Text = strExp
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
        oExpTx = Nothing
    End Sub
End Class
End Namespace
