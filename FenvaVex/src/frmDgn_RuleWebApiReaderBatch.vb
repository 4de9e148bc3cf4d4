' Applies one set of property edits to several web-API reader rules at once. The caller passes a
' comma-separated list of rule ids to ShowAndReturn, which stores it in fields and opens the form
' modally. Ticking a group check box shows that group's tab page. SetProperty writes only the
' ticked groups into each rule; everything else keeps the values loaded from the repository.
' btnOK_Click loads, edits and updates the rules one by one. The condition buttons open a separate
' expression editor for the timed trigger's start and stop conditions.
Imports CLDBCommon

Namespace FenvaVex
Public Class frmDgn_RuleWebApiReaderBatch
    ''' <summary>
    ''' Set only by ShowAndReturn before ShowDialog, because the Load handler and btnOK_Click read
    ''' them; m_sRuleIds is the comma-separated list that btnOK_Click splits.
    ''' </summary>
    Dim m_sRuleIds As String, m_bHasWf As Boolean, m_oWfTasks As cWfTasks
    ''' <summary>
    ''' Passed to the expression editor by the start and stop condition buttons.
    ''' </summary>
    Dim m_sRtId As String

    ''' <summary>
    ''' Returns True only when DialogResult is OK, which btnOK_Click sets after every listed rule
    ''' has been updated; Cancel, closing the window or any failure gives False.
    ''' </summary>
    Public Function ShowAndReturn(ruleIds As String, hasWf As Boolean, wfTasks As cWfTasks, rtId As String) As Boolean
        m_sRuleIds = ruleIds
        m_bHasWf = hasWf
        m_oWfTasks = wfTasks
        m_sRtId = rtId

        Me.ShowDialog()

        ShowAndReturn = (Me.DialogResult = DialogResult.OK)
    End Function

    Private Sub frmDgn_RuleWebApiReaderBatch_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' All four group pages start hidden, so the number of visible tabs always equals the
        ' number of ticked group check boxes.
        tabs.TabPages.Remove(TabPage1)
        tabs.TabPages.Remove(TabPage2)
        tabs.TabPages.Remove(TabPage3)
        tabs.TabPages.Remove(TabPage4)

        ' The workflow group can be chosen only when the caller says the rules have workflow, and
        ' only then is grd filled from the passed tasks.
        If m_bHasWf Then
            chkWorkFlowTask.Enabled = True
            If m_bHasWf Then
                SetForm_RuleTasks("", m_oWfTasks, grd)
            End If
        Else
            chkWorkFlowTask.Enabled = False
        End If

        InitForm_Cbo()
        ' OK stays disabled until at least one group page is shown.
        btnOK.Enabled = False
    End Sub

    Private Sub chkTriggers_CheckStateChanged(sender As Object, e As EventArgs) Handles chkTriggers.CheckStateChanged
        ' Ticking adds the page and selects it; unticking removes it and selects the first
        ' remaining page. OK is enabled while any page remains, so ticking and then unticking this
        ' box alone disables OK again.
        If chkTriggers.Checked Then
            tabs.Controls.Add(TabPage1)
            tabs.SelectedTab = TabPage1
        Else
            tabs.TabPages.Remove(TabPage1)
            tabs.SelectedIndex = 0
        End If
        btnOK.Enabled = Not tabs.TabPages.Count = 0
    End Sub

    Private Sub chkWorkFlowTask_CheckStateChanged(sender As Object, e As EventArgs) Handles chkWorkFlowTask.CheckStateChanged
        If chkWorkFlowTask.Checked Then
            ' Same add and remove scheme as the trigger page, here for the page holding the
            ' workflow task grid grd.
            tabs.Controls.Add(TabPage4)
            tabs.SelectedTab = TabPage4
        Else
            tabs.TabPages.Remove(TabPage4)
            tabs.SelectedIndex = 0
        End If
        btnOK.Enabled = Not tabs.TabPages.Count = 0
    End Sub

    Private Sub chkSelectOptions_CheckStateChanged(sender As Object, e As EventArgs) Handles chkSelectOptions.CheckStateChanged
        If chkSelectOptions.Checked Then
            ' Same scheme for the select-options page (top N and distinct).
            tabs.Controls.Add(TabPage2)
            tabs.SelectedTab = TabPage2
        Else
            tabs.TabPages.Remove(TabPage2)
            tabs.SelectedIndex = 0
        End If
        btnOK.Enabled = Not tabs.TabPages.Count = 0
    End Sub

    Private Sub chkAdvanced_CheckStateChanged(sender As Object, e As EventArgs) Handles chkAdvanced.CheckStateChanged
        If chkAdvanced.Checked Then
            ' Same scheme for the advanced page of lock and null options.
            tabs.Controls.Add(TabPage3)
            tabs.SelectedTab = TabPage3
        Else
            tabs.TabPages.Remove(TabPage3)
            tabs.SelectedIndex = 0
        End If
        btnOK.Enabled = Not tabs.TabPages.Count = 0
    End Sub

    ''强制读取勾选项值保存，

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The Finally clause closes the dialog on every path except a failed form check, which
        ' keeps it open so the input can be corrected.
        ' Rules updated before a failure stay updated, and DialogResult is OK only when the whole
        ' loop finishes.
        Dim bKeepOpen As Boolean = False
        Try
            Dim rule As New cRuleWebApiReader
            Dim repo As New cRuleWebApiReaderRepo
            ' One connection from the global connection state is opened before the loop and reused
            ' for every GetOne and Update.
            repo.Connect(g_newConnState)

            ' Ids are not trimmed, so a list written as "1, 2" passes " 2" to GetOne.
            Dim ids = Split(m_sRuleIds, ",")
            For i = 0 To UBound(ids)
                rule = repo.GetOne(ids(i))
                ' A missing rule becomes an exception carrying the repository's error text, so the
                ' Catch below reports it and Finally closes the form without OK.
                If rule Is Nothing Then Throw New Exception(repo.ErrDescription)

                ' SetProperty reads the same form state for every rule, so its workflow
                ' confirmation prompt is asked on the first rule only.
                If SetProperty(rule, i = 0) = False Then
                    bKeepOpen = True
                    Exit Sub
                End If

                ' On a failed update the rule name and error are shown and the loop stops; Finally
                ' still closes the form, and DialogResult is not OK.
                If repo.Update(rule) = False Then
                    EchoMsg(rule.RuleName & " " & repo.ErrDescription)
                    Exit Sub
                End If

                rule = Nothing
            Next

            DialogResult = System.Windows.Forms.DialogResult.OK
        Catch ex As Exception
            EchoError(ex)
        Finally
            If Not bKeepOpen Then Close()
        End Try
    End Sub

    ''' <summary>
    ''' Copies the controls of each ticked group into rule and leaves unticked groups as loaded. It
    ''' returns False after a message when validation fails or the user declines the workflow
    ''' prompt; btnOK_Click then keeps the form open. A False bAsk skips the prompt.
    ''' </summary>
    Private Function SetProperty(ByRef rule As cRuleWebApiReader, Optional ByVal bAsk As Boolean = True) As Boolean
        Dim op As String, wftNames As String, wftIds As String, json As String
        If chkTriggers.Checked Then
            op = ""
            ' Builds a list of enum values for the ticked triggers, each with a leading comma. For
            ' example, ticking _chkop_0 and _chkop_8 gives ",manualApply,beTimeJudgeStart", and
            ' Mid(op, 2) then drops the first comma.
            op = op & IIf(_chkop_0.Checked, "," & enumRuleOP.enumRule_Change_manualApply, "")
            op = op & IIf(_chkop_1.Checked, "," & enumRuleOP.enumRule_Change_tjOK, "")
            op = op & IIf(_chkop_2.Checked, "," & enumRuleOP.enumRule_Change_openNew, "")
            op = op & IIf(_chkop_3.Checked, "," & enumRuleOP.enumRule_Change_openEdit, "")
            op = op & IIf(_chkop_4.Checked, "," & enumRuleOP.enumRule_Change_openReadOnly, "")
            op = op & IIf(_chkop_5.Checked, "," & enumRuleOP.enumRule_Change_beforeSaveFirst, "")
            op = op & IIf(_chkop_6.Checked, "," & enumRuleOP.enumRule_Change_openReadOnlyAfterSave, "")
            op = op & IIf(_chkop_7.Checked, "," & enumRuleOP.enumRule_Change_beforeSaveEdit, "")
            op = op & IIf(_chkop_8.Checked, "," & enumRuleOP.enumRule_Change_beTimeJudgeStart, "")
            op = op & IIf(_chkop_9.Checked, "," & enumRuleOP.enumRule_Change_TurnOFF, "")

            ' A ticked trigger group with no trigger selected is rejected.
            If op = "" Then
                EchoMsg(LoadResString("R39933"))

                Return False
            End If

            op = Mid(op, 2)
            ' The interval is checked only for the timed trigger (_chkop_8), and the form jumps to
            ' its field so it can be corrected.
            If _chkop_8.Checked = True Then
                If IsNumeric(txtInterval.Text) = False Then
                    EchoMsg(LoadResString("R39998", "间隔时间请输入整数"))
                    tabs.SelectedTab = TabPage1
                    txtInterval.Focus()
                    Return False
                End If
            End If

            With rule
                .Op = op
                .AppHide = chkAppHide.Checked
                .AppMenu = chkAppMenu.Checked

                .AppVBA = chkAppVBA.Checked

                ' Without the timed trigger only the two condition texts are cleared; HInterval,
                ' IntervalUnit and StopCondJudgeAt keep their loaded values.
                If _chkop_8.Checked = True Then
                    .HInterval = Convert.ToInt32(txtInterval.Value)
                    .IntervalUnit = cboInterval.ItemData
                    ' rdoAfterExec means the stop condition is judged at the end of the query; the
                    ' other radio button means at the start.
                    If rdoAfterExec.Checked Then
                        .StopCondJudgeAt = CESEnum_RuleQryStopCondJudgeAt.enumStopCondJudgeAtEndOfQry
                    Else
                        .StopCondJudgeAt = CESEnum_RuleQryStopCondJudgeAt.enumStopCondJudgeAtStartOfQry
                    End If

                    .StopCondText = txtStopCond.Text
                    .StartCondText = txtStartCond.Text
                Else
                    .StopCondText = ""
                    .StartCondText = ""
                End If
            End With
        End If

        If chkWorkFlowTask.Checked Then
            wftNames = ""
            wftIds = ""
            json = ""
            ' GetRuleProp_Tids returns the selected task ids and fills wftNames and json through
            ' its arguments. A non-empty json is shown as a Yes/No question with No as the
            ' default.
            wftIds = GetRuleProp_Tids(grd, wftNames, json)
            If Len(json) > 0 AndAlso bAsk Then
                ' Answering No shows the workflow page and stops the whole batch with the form
                ' still open. Later rules, called with bAsk False, take the same selection without
                ' asking again.
                If MsgBox(json, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, LoadResString("R14")) = vbNo Then
                    tabs.SelectedTab = TabPage4
                    Return False
                End If
            End If

            With rule
                .WftIds = wftIds
                .WftNames = wftNames
            End With
        End If

        If chkSelectOptions.Checked Then
            With rule
                ' Empty or non-numeric text, for example after _optTop_0 clears the box, stores 0.
                .TopN = IIf(IsNumeric(txtTop.Text), txtTop.Text, 0)
                .IsDistinct = chkDistinct.Checked
            End With
        End If

        If chkAdvanced.Checked Then
            With rule
                .UseIsNull = chkUseIsNull.Checked
                .IsDistinctFromSelf = ChkDistinctFromSelf.Checked
                .NotAddRcIdRel = chkNotAddRcIdRel.Checked
                .IsNullLock = chkNullLock.Checked
                .IsUnLock = chkUnLock.Checked
            End With
        End If
        Return True
    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Sets Cancel explicitly so ShowAndReturn returns False.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The three app options depend on _chkop_0; unticking it also clears them, so SetProperty
    ''' writes False for each.
    ''' </summary>
    Private Sub _chkop_0_CheckedChanged(sender As Object, e As EventArgs) Handles _chkop_0.CheckedChanged
        chkAppHide.Enabled = _chkop_0.Checked
        chkAppMenu.Enabled = _chkop_0.Checked
        chkAppVBA.Enabled = _chkop_0.Checked
        If _chkop_0.Checked = False Then
            chkAppMenu.Checked = False
            chkAppHide.Checked = False
            chkAppVBA.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The interval, unit, condition buttons and judge-at radio buttons are usable only while the
    ''' timed trigger is ticked.
    ''' </summary>
    Private Sub _chkop_8_CheckedChanged(sender As Object, e As EventArgs) Handles _chkop_8.CheckedChanged
        txtInterval.Enabled = _chkop_8.Checked
        cboInterval.Enabled = _chkop_8.Checked
        btnStopCond.Enabled = _chkop_8.Checked
        btnStartCond.Enabled = _chkop_8.Checked
        rdoAfterExec.Enabled = _chkop_8.Checked
        rdoBeforeExec.Enabled = _chkop_8.Checked
    End Sub

    Private Sub InitForm_Cbo()
        ' Offers seconds and minutes as interval units, with minutes preselected; SetProperty
        ' reads the choice through ItemData.
        cboInterval.AddItem(CESEnum_TimeUnit.enumTU_S, LoadResString("R39996", "秒"), True)
        cboInterval.AddItem(CESEnum_TimeUnit.enumTU_MIN, LoadResString("R39997", "分钟"), True)
        cboInterval.ItemData = CESEnum_TimeUnit.enumTU_MIN
    End Sub

    Private Sub txtTop_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTop.KeyPress
        ' Lets only digits and backspace through; any other key is replaced by character 0 so
        ' nothing is inserted.
        If Not IsNumeric(e.KeyChar) And Not e.KeyChar = Convert.ToChar(Keys.Back) Then e.KeyChar = Convert.ToChar(0)
    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, and only the one being turned on acts. _optTop_1
    ''' enables the text box; _optTop_0 disables and clears it.
    ''' </summary>
    Private Sub optTop_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles _optTop_0.CheckedChanged, _optTop_1.CheckedChanged
        If eventSender.Checked Then
            txtTop.Enabled = _optTop_1.Checked
            If Not txtTop.Enabled Then txtTop.Text = ""
        End If
    End Sub

    Private Sub chkNotAddRcIdRel_CheckedChanged(sender As Object, e As EventArgs) Handles chkNotAddRcIdRel.CheckedChanged
        ' The warning appears every time the box is ticked.
        If chkNotAddRcIdRel.Checked Then EchoMsg(LoadResString("R59907"))
    End Sub

    ''' <summary>
    ''' chkAppVBA excludes hide and menu: ticking it clears and disables both, and unticking
    ''' re-enables them only while _chkop_0 is ticked.
    ''' </summary>
    Private Sub chkAppVBA_CheckedChanged(sender As Object, e As EventArgs) Handles chkAppVBA.CheckedChanged
        chkAppHide.Enabled = Not chkAppVBA.Checked AndAlso _chkop_0.Checked
        chkAppMenu.Enabled = Not chkAppVBA.Checked AndAlso _chkop_0.Checked
        If chkAppVBA.Checked Then
            chkAppHide.Checked = False
            chkAppMenu.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the expression editor owned by this form for the rule's rt id, and copies s into
    ''' txtStopCond only when the editor returns OK. Errors are reported without closing this form.
    ''' </summary>
    Private Sub btnStopCond_Click(sender As Object, e As EventArgs) Handles btnStopCond.Click
        Dim exp As New frmDgn_Exp
        Dim s As String = ""
        Try
            exp.Owner = Me

            If exp.ShowAndReturn(s, False, Enum_ExpDataType.enumDTCustom, Enum_esExpUseFor.esExpUseForCaxControlCond, Enum_ExpDataType.enumDTCustom, _
                             "", m_sRtId, LoadResString("R2700", "输入表达式") & " - " & LoadResString("R59925", "停止条件"), False, 0, "", "", "", "", False) = DialogResult.OK Then
                txtStopCond.Text = s
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
        exp = Nothing
    End Sub


    ''' <summary>
    ''' Same as the stop condition button, but the result goes to txtStartCond.
    ''' </summary>
    Private Sub btnStartCond_Click(sender As Object, e As EventArgs) Handles btnStartCond.Click
        Dim exp As New frmDgn_Exp
        Dim s As String = ""
        Try
            exp.Owner = Me

            If exp.ShowAndReturn(s, False, Enum_ExpDataType.enumDTCustom, Enum_esExpUseFor.esExpUseForCaxControlCond, Enum_ExpDataType.enumDTCustom, _
                             "", m_sRtId, LoadResString("R2700", "输入表达式") & " - " & LoadResString("R59930", "开始条件"), False, 0, "", "", "", "", False) = DialogResult.OK Then
                txtStartCond.Text = s
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
        exp = Nothing
    End Sub
End Class
End Namespace
