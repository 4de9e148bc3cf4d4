' Event handlers for the workflow task dialog keep its controls' enabled, visible and checked
' states consistent, load the list of target tasks from m_oRepo, and convert save-prompt text
' between its displayed and stored forms. They share m_oWfTask, m_bAutoCommit, m_iTaskType and
' m_arrSysVar with the rest of the class. Several handlers call each other directly, so one change
' spreads in a fixed order: the read-only handler rebuilds the tab pages, then refreshes
' auto-submit, then send-back. ChangeScopeEnabled is the single place that derives the scope
' controls from the auth-type checkboxes.
Imports FrameWork
Imports FrameWork.Consts
Imports FrameWork.Constants
Imports System.Windows.Forms
Namespace FenvaVex
Partial Friend Class frmDgn_wfTask
	Inherits BaseDialogForm
	
	Private WithEvents cmdMessage6 As MetroFramework.Controls.MetroButton
	Private WithEvents LblMessage6 As MetroFramework.Controls.MetroLabel
	Private WithEvents txtMessage6 As MetroFramework.Controls.MetroTextBox
	Private WithEvents chkIfMsg6 As MetroFramework.Controls.MetroCheckBox
	Private WithEvents p8 As System.Windows.Forms.TabPage
	Private WithEvents GroupBox2 As Ocx11.MyGroupBox
	Private WithEvents chkSubmitByMail As MetroFramework.Controls.MetroCheckBox
	Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
	Private WithEvents cmdDefault2 As MetroFramework.Controls.MetroButton
	Private WithEvents cmdDefault3 As MetroFramework.Controls.MetroButton
	Private WithEvents cmdDefault4 As MetroFramework.Controls.MetroButton
	Private WithEvents cmdDefault5 As MetroFramework.Controls.MetroButton
	Private WithEvents cmdDefault6 As MetroFramework.Controls.MetroButton
	Private WithEvents chkOtherVisible As MetroFramework.Controls.MetroCheckBox
	Private WithEvents chkAll As MetroFramework.Controls.MetroCheckBox
	Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
	Private WithEvents btnSelectProc As MetroFramework.Controls.MetroButton
	Private WithEvents txtTransProc As MetroFramework.Controls.MetroTextBox
	Private WithEvents rdoSelectTask As MetroFramework.Controls.MetroRadioButton
	Private WithEvents rdoStarter As MetroFramework.Controls.MetroRadioButton
	Private WithEvents rdoSender As MetroFramework.Controls.MetroRadioButton
    Private WithEvents btnSelectUser As MetroFramework.Controls.MetroButton
    Private WithEvents txtUserName As MetroFramework.Controls.MetroTextBox
	''' <summary>
	''' Fourth auth-type checkbox; ChangeScopeEnabled uses it to gate btnSelectUser and txtUserName.
	''' </summary>
	Private WithEvents _chkAuthType_3 As MetroFramework.Controls.MetroCheckBox

    Private Sub cboAuthType_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboAuthType.SelectedIndexChanged
        ' A URL auth type disables all four auth-type checkboxes, so ChangeScopeEnabled then turns
        ' off every scope control, since each one also requires its checkbox to be enabled.
        _chkAuthType_0.Enabled = Not (cboAuthType.ItemData = cesAuthType_Url)
        _chkAuthType_1.Enabled = Not (cboAuthType.ItemData = cesAuthType_Url)
        _chkAuthType_2.Enabled = Not (cboAuthType.ItemData = cesAuthType_Url)
        _chkAuthType_3.Enabled = Not (cboAuthType.ItemData = cesAuthType_Url)

        Call ChangeScopeEnabled()
    End Sub

    Private Sub _cboDlUnit_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles _cboDlUnit_1.SelectedIndexChanged
        Dim iItemData As Integer
        Dim Index As Integer

        ' For the first unit combo the value is its SelectedIndex, while for the second it is the
        ' item's ItemData.
        If sender.Equals(_cboDlUnit_0) Then
            Index = 0
            iItemData = _cboDlUnit_0.SelectedIndex
        Else
            iItemData = _cboDlUnit_1.ItemData
            Index = 1
        End If

        ' Both extra combos are hidden first, so any value other than 3 or 4 from the second combo
        ' leaves both hidden.
        Me.cboDlDay.Visible = False
        Me.cboDlWk.Visible = False

        If Index = 1 Then
            If iItemData = 4 Then
                Me.cboDlDay.Visible = True
                Me.cboDlDay.BringToFront()
            End If
            If iItemData = 3 Then
                Me.cboDlWk.Visible = True
                Me.cboDlWk.BringToFront()
            End If
        End If
    End Sub


    Private Sub InitTasks(ByRef pId As Integer)
        Dim vTasks() As String
        Dim i As Integer
        Dim i2 As Integer
        Dim iId As Integer
        Dim sTask As String
        Dim sTasks As String

        Call Me.cboTransTask.Clear()

        ' The repository returns records separated by "|", each written "id:name"; for
        ' "5:Approve|7:Review" the combo gets items 5 "Approve" and 7 "Review".
        sTasks = m_oRepo.GetAllTasks(pId)
        ' When no tasks exist, a blank item with data -1 is added instead; the empty split element
        ' that follows is skipped by the check below.
        If sTasks = "" Then
            Call Me.cboTransTask.AddItem(-1, " ", True)
        End If

        vTasks = Split(sTasks, "|")

        i2 = UBound(vTasks)
        For i = 0 To i2
            sTask = vTasks(i)
            If sTask <> "" Then
                ' CInt raises an error if the part before ":" is not numeric.
                iId = CInt(Split(sTask, ":")(0))
                Call Me.cboTransTask.AddItem(iId, Split(sTask, ":")(1), True)
            End If
        Next

        ' Resetting ItemData to -1 leaves the combo on the blank placeholder when one was added.
        Me.cboTransTask.ItemData = -1
    End Sub

    Private Sub cboTransTask_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboTransTask.SelectedIndexChanged
        Dim sRtId As String

        ' An empty or unknown route id leaves RtIdNew unchanged and does not rebuild the fields.
        If Me.cboTransTask.Text = "" Then Exit Sub
        sRtId = m_oRepo.GetTaskRtId(Me.cboTransTask.ItemData)
        If sRtId = "" Then
            Exit Sub
        End If

        ' RtIdNew is set before InitDTFlds so the task and its fields refer to the same route.
        m_oWfTask.RtIdNew = sRtId
        Call InitDTFlds(sRtId)
    End Sub

    Private Sub chkAuthType_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles chkAuthType.CheckStateChanged
        Call ChangeScopeEnabled()
    End Sub

    Private Sub ChangeScopeEnabled()
        ' Each scope control is usable only while its checkbox is both ticked and enabled, so a
        ' disabled checkbox always disables its dependent controls.
        cmdSelectJob.Enabled = _chkAuthType_0.CheckState And _chkAuthType_0.Enabled
        txtRoleNames.Enabled = cmdSelectJob.Enabled

        cboActorType.Enabled = _chkAuthType_1.CheckState And _chkAuthType_1.Enabled
        '_chkAuthType_1
        _chkRelation_0.Enabled = cboActorType.Enabled
        _chkRelation_1.Enabled = cboActorType.Enabled
        _chkRelation_2.Enabled = cboActorType.Enabled
        _chkRelation_3.Enabled = cboActorType.Enabled

        CboMean.Enabled = _chkAuthType_2.CheckState And _chkAuthType_2.Enabled

        cboFlds.Enabled = CboMean.Enabled
        Label5.Enabled = CboMean.Enabled
        Label7.Enabled = CboMean.Enabled
        cmdFlds.Enabled = CboMean.Enabled

        btnSelectUser.Enabled = _chkAuthType_3.Checked And _chkAuthType_3.Enabled
        txtUserName.Enabled = btnSelectUser.Enabled
    End Sub

    Private Sub chkAutoSubmit_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles chkAutoSubmit.CheckStateChanged
        ' Requiring Enabled as well as Checked means auto-commit is cleared whenever other
        ' handlers disable this checkbox.
        m_bAutoCommit = (chkAutoSubmit.Enabled And chkAutoSubmit.Checked)
        '自动提交字段列隐藏
        grdFlds.Columns(7).Width = IIf(m_bAutoCommit, 120, 0)
        grdFlds.Columns(7).Visible = m_bAutoCommit
    End Sub

	Private Sub chkReadOnly_CheckedChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles chkReadOnly.CheckedChanged
		
		' Send-back is offered only when the task type is not 2 and read-only mode is not in
		' effect.
		chkSendBack.Enabled = (Not m_iTaskType = 2) And (Not (chkReadOnly.Enabled And chkReadOnly.Checked))
		
		chkBackData.Enabled = chkSendBack.Enabled And chkReadOnly.Enabled
		
		' Turning on read-only forces the first flag option.
		If chkReadOnly.Checked Then _optFlag_0.Checked = True
		
		' Tab pages P3, P4 and P6 are reinserted in order after the nearest existing page (P3
		' after P2, P1 or P0; P4 after P3; P6 after P5 or P4). The Contains checks stop a page
		' from being added twice.
		If chkSendBack.Enabled Then
			If SSTab1.TabPages.Contains(P3) = False Then
				If SSTab1.TabPages.Contains(P2) Then
					SSTab1.TabPages.Insert(SSTab1.TabPages.IndexOf(P2) + 1, P3)
				ElseIf SSTab1.TabPages.Contains(P1) Then 
					SSTab1.TabPages.Insert(SSTab1.TabPages.IndexOf(P1) + 1, P3)
				Else
					SSTab1.TabPages.Insert(SSTab1.TabPages.IndexOf(P0) + 1, P3)
				End If
			End If
			If SSTab1.TabPages.Contains(P4) = False Then
				SSTab1.TabPages.Insert(SSTab1.TabPages.IndexOf(P3) + 1, P4)
			End If
			If SSTab1.TabPages.Contains(P6) = False Then
				If SSTab1.TabPages.Contains(P5) Then
					SSTab1.TabPages.Insert(SSTab1.TabPages.IndexOf(P5) + 1, P6)
				Else
					SSTab1.TabPages.Insert(SSTab1.TabPages.IndexOf(P4) + 1, P6)
				End If
			End If
		Else
			SSTab1.TabPages.Remove(P3)
			SSTab1.TabPages.Remove(P4)
			SSTab1.TabPages.Remove(P6)
		End If
		
		' Auto-submit depends on P3 being present, so it must be set after the tab pages are
		' rebuilt.
		chkAutoSubmit.Enabled = SSTab1.TabPages.Contains(P3) And (Not _optDlType_0.Checked)
		' The column-count guard ensures column 7 exists before the auto-submit handler resizes
		' it.
		If grdFlds.ColumnCount > 7 Then Call chkAutoSubmit_CheckStateChanged(chkAutoSubmit, New System.EventArgs)
		chkCommitByData.Enabled = chkSendBack.Enabled
		chkTempSave.Enabled = (Not chkReadOnly.Checked) And (Not m_iTaskType = 2)
		
		' Changing Enabled does not raise CheckedChanged, so the send-back handler is called
		' directly to refresh its dependent controls.
		Call chkSendBack_CheckedChanged(chkSendBack, New System.EventArgs)
		
	End Sub
	
	Private Sub chkRemind_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles chkRemind.CheckStateChanged
		_txtRemind_0.Enabled = chkRemind.Checked
		_cboRemind_0.Enabled = _txtRemind_0.Enabled
		_cboRemind_0.Enabled = _txtRemind_0.Enabled
		_cboRemind_1.Enabled = _txtRemind_0.Enabled
		
		Call ChangeRemind()
	End Sub
	
	Private Sub chkSaveCaption_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles chkSaveCaption.CheckStateChanged
		txtSaveCaption.Enabled = chkSaveCaption.Checked
	End Sub
	
	Private Sub chkSavePrompt_CheckStateChanged(eventSender As System.Object, eventArgs As System.EventArgs) Handles chkSavePrompt.CheckStateChanged
		cmdSelPrompt.Enabled = chkSavePrompt.Checked
		txtSavePrompt.Enabled = chkSavePrompt.Checked
	End Sub
	
	Private Sub chkSendBack_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkSendBack.CheckedChanged
		' Saving returned data requires an active send-back and a task type other than 1, and it
		' is cleared whenever send-back is unchecked.
		chkSaveRetData.Enabled = (chkSendBack.Enabled And chkSendBack.Checked) And (Not cboTaskType.ItemData = 1)
		
		If chkSendBack.Checked = False Then
			chkSaveRetData.Checked = False
		End If
		
		rdoSender.Enabled = chkSendBack.Enabled And chkSendBack.Checked
		rdoStarter.Enabled = (chkSendBack.Enabled And chkSendBack.Checked) And (Not cboTaskType.ItemData = 1)
		
		' For task type 1, rdoStarter is disabled above, so the sender option is selected whenever
		' it is available.
		If cboTaskType.ItemData = 1 Then
			If rdoSender.Enabled = True Then
				rdoSender.Checked = True
			End If
		End If
		
		' With send-back on and a stored ReturnType of 0, the sender option is forced every time
		' this handler runs.
		If chkSendBack.Checked = True And m_oWfTask.ReturnType = 0 Then
			rdoSender.Checked = True
		End If
	End Sub
	
	Private Sub cmdMultiFill_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdMultiFill.Click
		
	End Sub
	
	Private Sub cmdSelectJob_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdSelectJob.Click
		Dim tmpRoles As cWftRoles
		Dim sNames As String = ""
		
		' Roles and their displayed names are written back only when the editor returns True;
		' otherwise the task keeps its existing roles.
		tmpRoles = m_oWfTask.Auth.Roles
		If ModMain_new.EditTaskAuths(tmpRoles, sNames) Then
			m_oWfTask.Auth.Roles = tmpRoles
			txtRoleNames.Text = sNames
		End If
		tmpRoles = Nothing
	End Sub

	'获取保存提示信息；
    '数据库保存时，替换{登录名}等为变量{vLastMask}
    Private Function GetSavePrompt(savePrompt As String, Optional disp As Boolean = False) As String
		Dim arrSave As String()
		Dim sSave As String = "" '完整信息，
		
		Dim i As Integer
		
		' An empty prompt returns an empty string in both directions.
		If savePrompt = "" Then Return sSave
		
		' Display mode splits the text on LF and rejoins the lines with CRLF, then turns each
		' stored token such as {vLastMask} into "{" plus the matching entry of m_arrSysVar plus
		' "}". Storage mode only does the reverse token replacement and leaves line breaks as
		' entered, so displaying and then storing a prompt restores the tokens.
		If disp Then
			arrSave = Split(savePrompt, vbLf)
			For i = 0 To UBound(arrSave)
				Call PubFunc.AppItemToList(arrSave(i), sSave, vbCrLf, True)
			Next 
			
			'处理-替换附加只读系统变量，以免误解 '2011.3.27
            sSave = Replace(sSave, "{vLastMask}", "{" & m_arrSysVar(0) & "}")
            sSave = Replace(sSave, "{vCurMask}", "{" & m_arrSysVar(1) & "}")
            sSave = Replace(sSave, "{vNextMask}", "{" & m_arrSysVar(2) & "}")
            sSave = Replace(sSave, "{vNextUser}", "{" & m_arrSysVar(3) & "}")
		Else
			sSave = savePrompt
			
			'处理-替换附加只读系统变量，以免误解 '2011.3.27
            sSave = Replace(sSave, "{" & m_arrSysVar(0) & "}", "{vLastMask}")
            sSave = Replace(sSave, "{" & m_arrSysVar(1) & "}", "{vCurMask}")
            sSave = Replace(sSave, "{" & m_arrSysVar(2) & "}", "{vNextMask}")
            sSave = Replace(sSave, "{" & m_arrSysVar(3) & "}", "{vNextUser}")
		End If
		
		GetSavePrompt = sSave
		
	End Function
	
End Class
End Namespace
