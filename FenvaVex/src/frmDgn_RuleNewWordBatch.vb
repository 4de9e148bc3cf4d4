' Applies one set of settings to several new-word rules at once; the rules arrive as a
' comma-separated id list. Three section checkboxes attach or detach their tab pages, and OK is
' enabled only while at least one page is attached. On OK each rule is fetched from the
' repository, the ticked sections overwrite its values, and it is saved back. When workflow tasks
' are supplied, they are loaded into the grid at load time and the workflow section becomes
' usable.
Namespace FenvaVex
Public Class frmDgn_RuleNewWordBatch
    Dim m_sRuleIds As String
    Dim m_bHasWf As String '是否有工作流
    Dim m_oWfTasks As cWfTasks
    ''' <summary>
    ''' Load and btnOk_Click read the fields set here, so the dialog must be opened through this
    ''' method rather than by calling ShowDialog directly.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal ruleIds As String, ByVal hasWf As Boolean, ByVal wfTasks As cWfTasks) As DialogResult
        m_sRuleIds = ruleIds
        m_bHasWf = hasWf
        m_oWfTasks = wfTasks

        Return Me.ShowDialog
    End Function

    Private Sub frmDgn_RuleCaseBatch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All three pages start detached, so the tab control is empty and OK stays disabled until
        ' a section is ticked.
        Me.TabPage1.Parent = Nothing
        Me.TabPage2.Parent = Nothing
        Me.TabPage3.Parent = Nothing
        If m_bHasWf Then
            Call SetForm_RuleTasks("", m_oWfTasks, grd)
            ' With a workflow, option 0 is hidden; if it was checked, the choice moves to option 1
            ' so a hidden option never sets the trigger.
            _optOp_0.Visible = False
            _optOp_1.Text = LoadResString("R24831", "办理保存时")
            If _optOp_0.Checked Then _optOp_1.Checked = True
        Else
            Me.chkWorkFlowTask.Enabled = False
        End If
        ' Called directly so the manual-apply checkboxes match option 3's starting state, because
        ' no CheckedChanged event fires for the designer value.
        _optOp_3_CheckedChanged(Nothing, Nothing)
        Me.btnOk.Enabled = False
    End Sub

    Private Sub _optOp_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optOp_3.CheckedChanged
        Me.chkAppHide.Enabled = Me._optOp_3.Checked
        Me.chkAppMenu.Enabled = Me._optOp_3.Checked
        Me.chkAppVBA.Enabled = Me._optOp_3.Checked
        ' Clearing the sub-options here means an unchecked option 3 never leaves stale ticks that
        ' could later be saved.
        If Not Me._optOp_3.Checked Then
            Me.chkAppHide.Checked = False : Me.chkAppMenu.Checked = False : Me.chkAppVBA.Checked = False
        End If
    End Sub

    Private Sub _optOp_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optOp_0.CheckedChanged
        ' Options 0 and 1 clear each other, but option 3 can sit beside either one, so Op may end
        ' up holding two items.
        If Me._optOp_0.Checked Then Me._optOp_1.Checked = False
    End Sub

    Private Sub _optOp_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optOp_1.CheckedChanged
        If Me._optOp_1.Checked Then Me._optOp_0.Checked = False
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub SetRuleOp(ByRef rule As cRuleNewWord)
        ' Op stays empty when no option is checked, and btnOk_Click rejects that case.
        Dim Op As String = ""
        If Me._optOp_0.Checked Then Call AppItemToList(0, Op) '新建保存时
        If Me._optOp_1.Checked Then Call AppItemToList(1, Op)  '每次保存时
        If Me._optOp_3.Checked Then Call AppItemToList(4, Op)  '手动应用时
        rule.Op = Op
    End Sub

    ''' <summary>
    ''' Rules are loaded and saved one at a time, so stopping on an error or an empty trigger choice
    ''' leaves the rules before it already saved; the workflow question is asked on the first rule,
    ''' before any is saved. Sections whose top checkbox is unchecked keep each rule's existing values.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            Dim ruleIds() As String
            Dim rule As New cRuleNewWord
            Dim oRepo As New cRuleNewWordRepo
            Call oRepo.Connect(g_newConnState, "", "")
            ' Ids are split without trimming, so "12,15" gives two GetOne calls, while an empty id
            ' list still yields one empty id.
            ruleIds = m_sRuleIds.Split(",")
            For i As Integer = 0 To ruleIds.Length - 1
                rule = oRepo.GetOne(ruleIds(i))
                If oRepo.ErrNumber Then
                    Call EchoError(oRepo.ErrNumber, oRepo.ErrDescription)
                    Exit Sub
                End If
                If chkTriggers.Checked Then
                    Call SetRuleOp(rule)
                    If String.IsNullOrEmpty(rule.Op) Then
                        Call EchoMsg(LoadResString("R39933", "请选择应用时机"))
                        Me.tabs.SelectTab(Me.TabPage1)
                        Exit Sub
                    End If
                    ' MakeDesc runs only after the new Op is assigned, and only when the trigger
                    ' section applies.
                    rule.MakeDesc()
                    If Me._optOp_3.Checked Then
                        rule.AppHide = Me.chkAppHide.Checked
                        rule.AppMenu = Me.chkAppMenu.Checked
                        rule.AppVBA = Me.chkAppVBA.Checked
                    Else
                        rule.AppHide = False
                        rule.AppMenu = False
                        rule.AppVBA = False
                    End If
                End If

                If chkWorkFlowTask.Checked Then '工作流任务
                    Dim wfTasks As String = ""
                    Dim wfIds As String = ""
                    Dim sFix As String = ""
                    If m_bHasWf Then
                        wfIds = GetRuleProp_Tids(grd, wfTasks, sFix)
                        ' The i = 0 test shows the confirmation once for the whole batch;
                        ' answering No leaves before any rule is saved.
                        If Len(sFix) > 0 AndAlso i = 0 Then
                            If MsgBox(sFix, vbYesNo + vbDefaultButton2, LoadResString("R14")) = vbNo Then Exit Sub
                        End If
                    Else
                        wfIds = ""
                        wfTasks = ""
                    End If
                    rule.WftIds = wfIds
                    rule.WftNames = wfTasks
                End If


                If chkAdvanced.Checked Then
                    rule.UseIsNull = chkUseIsNull.Checked
                    rule.DistinctFromSelf = chkDistinctFromSelf.Checked
                    rule.IfQuickOpen = chkQuickOpen.Checked
                End If
                ' Every rule has at least one section applied here, because OK is disabled while
                ' no page is attached.
                Call oRepo.Update(rule)
                If oRepo.ErrNumber Then
                    Call EchoError(oRepo.ErrNumber, oRepo.ErrDescription)
                    Exit Sub
                End If
            Next
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ' Any exception is reported with code -1 and the dialog stays open without an OK
            ' result, while rules saved earlier remain saved.
            Call EchoError(-1, ex.Message)
        End Try
    End Sub

    Private Sub chkTriggers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTriggers.Click
        If Me.chkTriggers.Checked Then
            ' Re-attaching a page adds it at the end, so the tab order follows the order in which
            ' sections were ticked.
            Me.TabPage1.Parent = Me.tabs
            Me.tabs.SelectedTab = Me.TabPage1
        Else
            Me.TabPage1.Parent = Nothing
            Me.tabs.SelectedIndex = 0
        End If
        ' Each section handler recomputes this, so OK turns off as soon as the last page is
        ' detached.
        Me.btnOk.Enabled = Me.tabs.TabCount > 0
    End Sub
    Private Sub chkWorkFlowTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWorkFlowTask.Click
        If Me.chkWorkFlowTask.Checked Then
            Me.TabPage2.Parent = Me.tabs
            Me.tabs.SelectedTab = Me.TabPage2
        Else
            Me.TabPage2.Parent = Nothing
            Me.tabs.SelectedIndex = 0
        End If
        Me.btnOk.Enabled = Me.tabs.TabCount > 0
    End Sub

    Private Sub chkAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAdvanced.Click
        If Me.chkAdvanced.Checked Then
            Me.TabPage3.Parent = Me.tabs
            Me.tabs.SelectedTab = Me.TabPage3
        Else
            Me.TabPage3.Parent = Nothing
            Me.tabs.SelectedIndex = 0
        End If
        Me.btnOk.Enabled = Me.tabs.TabCount > 0
    End Sub

    Private Sub chkAppVBA_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAppVBA.CheckedChanged
        ' VBA excludes hide and menu: those two stay disabled while VBA is checked or while option
        ' 3 is off, and checking VBA clears them.
        chkAppHide.Enabled = Not chkAppVBA.Checked AndAlso Me._optOp_3.Checked
        chkAppMenu.Enabled = Not chkAppVBA.Checked AndAlso Me._optOp_3.Checked
        If chkAppVBA.Checked Then
            chkAppHide.Checked = False
            chkAppMenu.Checked = False
        End If
    End Sub

End Class
End Namespace
