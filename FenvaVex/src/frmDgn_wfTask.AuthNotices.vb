' Fills and reads the parts of the task dialog for who may do the task, its deadline and
' reminders, the template's fields, the data handed to another workflow, and its six messages. The
' Init routines build combos and grids. The Edit routines copy m_oWfTask into the controls, and
' AddDeadLine copies the deadline controls back. InitFld and InitDataTran both rebuild m_oWftFlds
' from the repository's data-transfer fields, and InitAuth and EditAuth read that list for field
' names, so one of them must run before those. The other handlers keep controls consistent with
' each other.
Namespace FenvaVex
' The members of frmDgn_wfTask its other pieces call and no given piece holds: who does the task,
' the deadline, the fields, the data it hands on, and its messages.
Partial Friend Class frmDgn_wfTask
    Inherits BaseDialogForm

    ''' <summary>
    ''' Holds the URL auth type as an Integer, so it goes into AddItem like the CInt values beside
    ''' it.
    ''' </summary>
    Private Const cesAuthType_Url As Integer = CESEnum_wfAuthType.cesAuthType_Url

#Region "  Who does the task"
    Private Sub InitAuth()
        cboAuthType.Clear()
        ' Item ids are the enum values, so EditAuth can select an item straight from Auth.AuthType
        ' through ItemData.
        cboAuthType.AddItem(CInt(CESEnum_wfAuthType.wfAuthNone), LoadResString("R35010", "不限定执行人"), True)
        cboAuthType.AddItem(CInt(CESEnum_wfAuthType.wfAuthScope), LoadResString("R35011", "限定执行人"), True)
        cboAuthType.AddItem(cesAuthType_Url, LoadResString("R35012", "由链接执行"), True)
        cboAuthType.ItemData = CInt(CESEnum_wfAuthType.wfAuthNone)
        cboActorType.Clear()
        ' Actor 0 is the sender and 1 the initiator, matching the ActorType that EditAuth puts
        ' into ItemData.
        cboActorType.AddItem(0, LoadResString("R35013", "发送人"), True)
        cboActorType.AddItem(1, LoadResString("R35014", "发起人"), True)
        cboActorType.ItemData = 0
        CboMean.Clear()
        CboMean.AddItem(0, LoadResString("R35015", "用户"), True)
        CboMean.AddItem(1, LoadResString("R35016", "部门"), True)
        CboMean.AddItem(2, LoadResString("R35017", "角色"), True)
        CboMean.ItemData = 0
        cboFlds.Clear()
        ' Item 0 is a blank entry, so the combo can show "no field".
        cboFlds.AddItem(0, " ", True)
        For Each f As CESType_wftFld In m_oWftFlds
            ' Each field is listed as table.field and keyed by its RtfId, so m_oWftFlds must
            ' already be filled.
            cboFlds.AddItem(f.RtfId, f.DtName & "." & f.RtfName, True)
        Next
        cboFlds.ItemData = 0
        ' txtFlds is shown only when EditAuth finds a scope with several fields.
        txtFlds.Visible = False
        ChangeScopeEnabled()
    End Sub

    Private Sub EditAuth()
        With m_oWfTask.Auth
            cboAuthType.ItemData = CInt(.AuthType)
            chkExceptCom.CheckState = .ExceptCom
            txtRoleNames.Text = ""
            ' A task can hold several scopes, and each one ticks its own box and fills its own
            ' controls.
            For Each s As CESType_wftAuthScope In .Scopes
                Select Case s.ScopeType
                    Case CESEnum_wfScopeType.wfScopeRole
                        _chkAuthType_0.Checked = True
                        txtRoleNames.Text = s.RoleDisp
                    Case CESEnum_wfScopeType.wfScopeRelation
                        _chkAuthType_1.Checked = True
                        cboActorType.ItemData = s.ActorType
                        ' Relation is a comma list such as "0,2", which ticks _chkRelation_0 and
                        ' _chkRelation_2. Values other than 0 to 3 are skipped.
                        For Each r As String In Split(s.Relation, ",")
                            If r = "0" Then _chkRelation_0.Checked = True
                            If r = "1" Then _chkRelation_1.Checked = True
                            If r = "2" Then _chkRelation_2.Checked = True
                            If r = "3" Then _chkRelation_3.Checked = True
                        Next
                    Case CESEnum_wfScopeType.wfScopeRtf
                        _chkAuthType_2.Checked = True
                        CboMean.ItemData = s.RtfMeaning
                        ' With several ids, for example "12,15", their table.field names go into
                        ' the read-only txtFlds, which replaces the combo. Ids missing from
                        ' m_oWftFlds are dropped.
                        If InStr(s.RtfIds, ",") > 0 Then
                            Dim names As String = ""
                            For Each id As String In Split(s.RtfIds, ",")
                                If m_oWftFlds.ContainsId(CInt(id)) Then AppItemToList(m_oWftFlds.ItemById(CInt(id)).DtName & "." & m_oWftFlds.ItemById(CInt(id)).RtfName, names, ",")
                            Next
                            txtFlds.Text = names
                            txtFlds.Visible = True
                            cboFlds.Visible = False
                        ElseIf s.RtfIds <> "" Then
                            ' A single id is selected in the combo. An empty RtfIds leaves the
                            ' blank item.
                            cboFlds.ItemData = CInt(s.RtfIds)
                        End If
                    Case CESEnum_wfScopeType.wfScopeUser
                        _chkAuthType_3.Checked = True
                        ' Kept so btnSelectUser opens the picker with these users already chosen.
                        m_sUserIds = s.UserIds
                        txtUserName.Text = UserNames(s.UserIds)
                End Select
            Next
        End With
        ' Runs after every scope box is ticked, so the enabled state matches all of them at once.
        ChangeScopeEnabled()
    End Sub

    ''' <summary>The names of the users ids (comma-separated), comma-separated.</summary>
    Private Function UserNames(ByVal ids As String) As String
        Dim s As String = ""
        Dim repo As New ESUserRepo
        repo.Connect(ModUIPubDef.g_newConnState, "", "")
        For Each id As String In Split(ids, ",")
            ' Parts that are not numbers are skipped, and so are users GetOne cannot find. For
            ' example, "3,x,7" looks up only 3 and 7, one repository call each.
            If IsNumeric(id) Then
                Dim u As ESUser = repo.GetOne(CInt(id), Nothing, False, False, False)
                If u IsNot Nothing Then AppItemToList(u.Name, s, ",")
            End If
        Next
        Return s
    End Function

    Private Sub _chkAuthType_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chkAuthType_3.CheckedChanged
        ChangeScopeEnabled()
    End Sub

    Private Sub btnSelectUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectUser.Click
        Dim ids As String = m_sUserIds
        Dim names As String = ""
        ' On cancel, both the kept ids and the shown names stay as they were.
        If PubSelectFunc.SelectUsers(ids, names) Then
            m_sUserIds = ids
            txtUserName.Text = names
        End If
    End Sub
#End Region

#Region "  Deadline"
    Private Sub EditDeadLine()
        With m_oWfTask
            Select Case .DlType
                Case CESEnum_wfdlType.cesDefDead : _optDlType_0.Checked = True
                Case CESEnum_wfdlType.cesDayDead : _optDlType_1.Checked = True
                Case CESEnum_wfdlType.cesBizTimeDead : _optDlType_2.Checked = True
                Case CESEnum_wfdlType.cesNaᅢveTimeDead : _optDlType_3.Checked = True
                Case CESEnum_wfdlType.cesFldDead : _optDlType_4.Checked = True
            End Select
            ' Only the boxes for the stored deadline type are filled. The other types' boxes keep
            ' whatever they held.
            If .DlType = CESEnum_wfdlType.cesDayDead Then _txtDlNum_0.Text = .DlNum : _cboDlUnit_0.ItemData = .DlUnit
            If .DlType = CESEnum_wfdlType.cesNaᅢveTimeDead Then
                _txtDlNum_1.Text = .DlNum
                _cboDlUnit_1.ItemData = .DlUnit
                cboDlDay.ItemData = .DlDay
                cboDlWk.ItemData = .DlWk
            End If
            ' The day picker gets the date part of DlTime and the time picker the full value.
            ' AddDeadLine joins them back.
            If .DlType = CESEnum_wfdlType.cesBizTimeDead Then dtDlDay.Value = .DlTime.Date : dtDlTime.Value = .DlTime
            If .DlType = CESEnum_wfdlType.cesFldDead Then cboDlFld.ItemData = .DlFld
            chkRemind.Checked = .IfRemind
            If .IfRemind Then
                _txtRemind_0.Text = .RemindNum
                _cboRemind_0.ItemData = .RemindUnit
                ' Exactly one of the two reminder options ends up checked, decided by whether a
                ' second reminder count exists.
                _optRemind_1.Checked = (.Remind1Num > 0)
                _optRemind_0.Checked = (.Remind1Num <= 0)
                If .Remind1Num > 0 Then _txtRemind_1.Text = .Remind1Num : _cboRemind_1.ItemData = .Remind1Unit
            End If
            ' A simple collaborative task checks _optFlag_1, a sequential one checks _optFlag_2,
            ' and any other Flag falls back to _optFlag_0.
            Select Case .Flag
                Case CESEnum_wftaskCoManner.wfTaskCollaborativeSimple : _optFlag_1.Checked = True
                Case CESEnum_wftaskCoManner.wfTaskCollaborativeSequence : _optFlag_2.Checked = True
                Case Else : _optFlag_0.Checked = True
            End Select
        End With
    End Sub

    Private Sub AddDeadLine()
        With m_oWfTask
            ' The options are tested in the order 1, 2, 3, 4. With none of them checked, the type
            ' is cesDefDead.
            .DlType = IIf(_optDlType_1.Checked, CESEnum_wfdlType.cesDayDead, IIf(_optDlType_2.Checked, CESEnum_wfdlType.cesBizTimeDead,
                IIf(_optDlType_3.Checked, CESEnum_wfdlType.cesNaᅢveTimeDead, IIf(_optDlType_4.Checked, CESEnum_wfdlType.cesFldDead, CESEnum_wfdlType.cesDefDead))))
            ' Every field is cleared first, so values of a type no longer chosen are not saved.
            ' DlTime is not reset here.
            .DlNum = 0 : .DlUnit = 0 : .DlDay = 0 : .DlWk = 0 : .DlFld = ""
            Select Case .DlType
                Case CESEnum_wfdlType.cesDayDead
                    ' The number box text goes through PubFunc.ClearSpecChar before CInt.
                    .DlNum = CInt(PubFunc.ClearSpecChar(_txtDlNum_0.Text)) : .DlUnit = _cboDlUnit_0.ItemData
                Case CESEnum_wfdlType.cesNaᅢveTimeDead
                    .DlNum = CInt(PubFunc.ClearSpecChar(_txtDlNum_1.Text)) : .DlUnit = _cboDlUnit_1.ItemData
                    .DlDay = Val(cboDlDay.ItemData) : .DlWk = Val(cboDlWk.ItemData)
                Case CESEnum_wfdlType.cesBizTimeDead
                    ' Takes the day from dtDlDay and the time of day from dtDlTime.
                    .DlTime = dtDlDay.Value.Date.Add(dtDlTime.Value.TimeOfDay)
                Case CESEnum_wfdlType.cesFldDead
                    ' Stored as a string because cboDlFld is keyed by CStr(RtfIdTo) in InitFld.
                    .DlFld = CStr(cboDlFld.ItemData)
            End Select
            .IfRemind = chkRemind.Checked
            ' Val reads only a leading number, so "3天" gives 3 and text starting with a letter
            ' gives 0. The unit is stored even when reminders are off.
            .RemindNum = IIf(.IfRemind, Val(_txtRemind_0.Text), 0) : .RemindUnit = Val(_cboRemind_0.ItemData)
            ' A second reminder counts only when reminders are on and _optRemind_1 is chosen.
            ' Otherwise its count is 0.
            .Remind1Num = IIf(.IfRemind And _optRemind_1.Checked, Val(_txtRemind_1.Text), 0) : .Remind1Unit = Val(_cboRemind_1.ItemData)
        End With
    End Sub
#End Region

#Region "  Fields"
    ''' <summary>The fields of the template (es_v_rtfs) with what the task may do with each (grdFlds).</summary>
    Private Sub InitFld()
        With grdFlds
            ' SetRow in the loop below fills cells by position, so the order of these columns must
            ' match its argument order. The zero-width columns carry ids and types without showing
            ' them.
            .ClearCols()
            .AddCol(LoadResString("R35080", "表"), 100)
            .AddCol("RtfId", 0)
            .AddCol(LoadResString("R35081", "字段"), 120)
            .AddCol(LoadResString("R35082", "可编辑"), 60, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox)
            .AddCol(LoadResString("R35083", "隐藏"), 60, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox)
            .AddCol(LoadResString("R35084", "删除数据"), 60, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox)
            .AddCol(LoadResString("R35085", "退回时清空"), 70, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox)
            .AddCol(LoadResString("R35079", "自动提交数据"), 0)
            .AddCol("type", 0)
            .RowCount = 0
        End With
        cboDlFld.Clear()
        Dim dts As cWftDataTrans = m_oRepo.GetDtFlds(m_sRtId)
        ' On failure the error is shown and the grid stays empty. m_oWftFlds keeps its earlier
        ' contents, since it is cleared only after this check.
        If dts Is Nothing Then EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription) : Exit Sub
        grdFlds.RowCount = dts.Count
        m_oWftFlds.Clear()
        For i As Integer = 0 To dts.Count - 1
            Dim d As CESType_wftDataTran = dts.Item(i)
            ' Fields the task has no settings for get a fresh CESType_wftFld, so their row shows
            ' the defaults.
            Dim f As CESType_wftFld = m_oWfTask.Flds.ItemById(d.RtfIdTo)
            If f Is Nothing Then f = New CESType_wftFld
            grdFlds.SetRow(i, d.DtName, d.RtfIdTo, d.RtfNameTo, f.Editable, f.Hidden, f.DelData, f.ClearAtBack, f.AutoCommitData, d.BaseType)
            ' m_oWftFlds is rebuilt with only id, name and table. InitAuth and EditAuth need no
            ' more than that.
            m_oWftFlds.Add(New CESType_wftFld With {.RtfId = d.RtfIdTo, .RtfName = d.RtfNameTo, .DtName = d.DtName})
            cboDlFld.AddItem(CStr(d.RtfIdTo), d.DtName & "." & d.RtfNameTo, True)
        Next
    End Sub
#End Region

#Region "  Data handed on (data-transfer task)"
    Private Sub InitDataTran()
        With grdTrans
            .ClearCols()
            ' Counted from 1, these columns line up with the numbers used with grdTrans.Text
            ' below: 1 is 源字段, 6 is 索引 and 7 is RtfIdFrom.
            .AddCol(LoadResString("R35098", "源字段"), 160, Ocx11.MyGrid.CESEnum_GridColEditStyle.CES_ButtonEDIT)
            .AddCol("", 30)
            .AddCol(LoadResString("R35080", "表"), 100)
            .AddCol(LoadResString("R35099", "目标字段"), 120)
            .AddCol("RtfIdTo", 0)
            .AddCol(LoadResString("R35100", "索引"), 50, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox)
            .AddCol("RtfIdFrom", 0)
            .RowCount = 0
        End With
        cboTab.Clear()
        ' Cleared before the fetch, so a failed fetch leaves the field list empty, unlike in
        ' InitFld.
        m_oWftFlds.Clear()
        Dim tabs As New List(Of String)
        Dim dts As cWftDataTrans = m_oRepo.GetDtFlds(m_sRtId)
        If dts Is Nothing Then Exit Sub
        For Each d As CESType_wftDataTran In dts
            m_oWftFlds.Add(New CESType_wftFld With {.RtfId = d.RtfIdTo, .RtfName = d.RtfNameTo, .DtName = d.DtName})
            ' Each table enters cboTab once. For example, fields from tables A, A and B give the
            ' items A and B.
            If Not tabs.Contains(d.DtName) Then tabs.Add(d.DtName) : cboTab.AddItem(d.DtName, d.DtName, False)
        Next
    End Sub

    ''' <summary>The workflow and task data go to (PIdNew, TIdNew) with the fields they take.</summary>
    Private Sub EditProc()
        ' GetTaskRtId turns the target task TIdNew into the key GetOne takes. If nothing is found,
        ' the boxes stay empty.
        Dim wf As cWorkflow = m_oRepo.GetOne(m_oRepo.GetTaskRtId(m_oWfTask.TIdNew), False, False, False)
        If wf Is Nothing Then Exit Sub
        txtTransProc.Text = wf.Name
        txtTransProc.Tag = wf.PId
        ' cboTransTask must be filled for this PId before TIdNew can be selected in it.
        InitTasks(wf.PId)
        cboTransTask.ItemData = m_oWfTask.TIdNew
        chkQuickOpen.Checked = m_oWfTask.QuickOpen
    End Sub

    ''' <summary>Picks the template (so the workflow) whose task the data go to.</summary>
    Private Sub btnSelectProc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectProc.Click
        Dim repo As New cTmpRepo
        repo.Connect(ModUIPubDef.g_newConnState, "", "")
        Dim ids As String = "", names As String = ""
        Dim frm As New frmDgn_TmpSelect
        ' frmDgn_TmpSelect runs with multi False, so ids holds at most one template RtId. Cancel
        ' or an empty pick changes nothing.
        If frm.ShowAndReturn(repo.GetAll_WithWorkflow(), "", ids, names, False) <> DialogResult.OK OrElse ids = "" Then Exit Sub
        Dim wf As cWorkflow = m_oRepo.GetOne(ids, False, False, False)
        If wf Is Nothing Then EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription) : Exit Sub
        txtTransProc.Text = wf.Name
        txtTransProc.Tag = wf.PId
        ' The task combo is refilled for the new workflow, but no task is chosen in it.
        InitTasks(wf.PId)
    End Sub

    Private Sub cboTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTab.SelectedIndexChanged
        cboCol.Clear()
        For Each f As CESType_wftFld In m_oWftFlds
            ' Lists only the fields of the table chosen in cboTab, keyed by RtfId.
            If f.DtName = cboTab.Text Then cboCol.AddItem(f.RtfId, f.RtfName, True)
        Next
    End Sub

    ''' <summary>The chosen source field goes to the current row of grdTrans.</summary>
    Private Sub cboCol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCol.SelectedIndexChanged
        ' Needs a current row and a chosen field. Otherwise the grid is left alone.
        If grdTrans.CurrentRow Is Nothing OrElse cboCol.Text = "" Then Exit Sub
        ' Column 1 gets the "table.field" text and column 7 the source field id.
        grdTrans.Text(grdTrans.CurrentRow.Index, 1) = cboTab.Text & "." & cboCol.Text
        grdTrans.Text(grdTrans.CurrentRow.Index, 7) = CStr(cboCol.ItemData)
    End Sub

    Private Sub grdTrans_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grdTrans.popup
        ' The button in the source column puts the field currently chosen in cboCol into the row.
        cboCol_SelectedIndexChanged(sender, EventArgs.Empty)
    End Sub

    Private Sub grdTrans_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdTrans.popClear
        grdTrans.Text(rowIndex, 1) = ""
        ' Clearing leaves an empty source and an id of "0".
        grdTrans.Text(rowIndex, 7) = "0"
    End Sub

    ''' <summary>Checks or clears the index mark of every row.</summary>
    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click
        For r As Integer = 0 To grdTrans.RowCount - 1
            ' CStr of a Boolean writes "True" or "False" into the index column of every row.
            grdTrans.Text(r, 6) = CStr(chkAll.Checked)
        Next
    End Sub

    Private Sub chkSaveRetData_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSaveRetData.CheckedChanged
        ' Keeping the returned data and chkBackData cannot both be set: ticking chkSaveRetData
        ' disables chkBackData.
        chkBackData.Enabled = Not chkSaveRetData.Checked
    End Sub

    ''' <summary>A countersigned task may not be saved halfway (ValidInput says so too).</summary>
    Private Sub chkTempSave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTempSave.CheckedChanged
        ' Turning on temporary saving while _optFlag_1 is chosen moves the task back to
        ' _optFlag_0.
        If chkTempSave.Checked AndAlso _optFlag_1.Checked Then _optFlag_0.Checked = True
    End Sub

    Private Sub cboTaskType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTaskType.SelectedIndexChanged
        ' Send-off tasks take no executor settings, so the whole auth frame is disabled for them.
        FrmAuths.Enabled = (cboTaskType.ItemData <> CESEnum_wfTaskType.ceSendOff)
    End Sub
#End Region

#Region "  Messages"
    ''' <summary>The tree of the six messages (N1..N6) and each message's settings of the task.</summary>
    Private Sub InitNotices()
        ' Message i uses array index i-1. There are only three title boxes, so only messages 1 to
        ' 3 have titles.
        Dim chks() As MetroFramework.Controls.MetroCheckBox = {chkIfMsg1, chkIfMsg2, chkIfMsg3, chkIfMsg4, chkIfMsg5, chkIfMsg6}
        Dim msgs() As MetroFramework.Controls.MetroTextBox = {txtMessage1, txtMessage2, txtMessage3, txtMessage4, txtMessage5, txtMessage6}
        Dim titles() As MetroFramework.Controls.MetroTextBox = {txtTitle1, txtTitle2, txtTitle3}
        tv.Nodes.Clear()
        For i As Integer = 1 To 6
            ' Message names come from resources R35101 to R35106, with Choose picking the default
            ' text. For example, i = 4 gives R35104, defaulting to 超期.
            m_arrNotices(i) = LoadResString("R" & (35100 + i), Choose(i, "开始", "完成", "退回", "超期", "延期", "催办"))
            tv.Nodes.Add("N" & i, m_arrNotices(i))
            ' All boxes are cleared before the task's messages tick their own.
            chks(i - 1).Checked = False
        Next
        For Each n As CESType_wftNotice In m_oWfTask.Notices
            Dim i As Integer = n.NoticeType
            ' Messages with a type outside 1 to 6 are skipped.
            If i < 1 OrElse i > 6 Then Continue For
            chks(i - 1).Checked = True
            msgs(i - 1).Text = NoticeDesc2Spec(n.NoticeSpec, False)
            If i <= 3 Then titles(i - 1).Text = NoticeDesc2Spec(n.NoticeTitle, False)
        Next
        For i As Integer = 1 To 6
            ' Labels are set only after every box is final. A ticked message shows, for example,
            ' "完成 √".
            tv.Nodes("N" & i).Text = m_arrNotices(i) & IIf(chks(i - 1).Checked, " √", "")
        Next
        ShowNotice(1)
    End Sub

    Private Sub ShowNotice(ByVal i As Integer)
        Dim pnls() As Panel = {panelMessage1, panelMessage2, panelMessage3, panelMessage4, panelMessage5, panelMessage6}
        For j As Integer = 0 To 5
            ' Only panel i stays visible, so the tree works like tabs.
            pnls(j).Visible = (j = i - 1)
        Next
        pnls(i - 1).BringToFront()
        Dim todo() As Panel = {PanelTodo1, PanelTodo2, PanelTodo3, PanelTodo4, PanelTodo5, PanelTodo6}
        Dim chks() As MetroFramework.Controls.MetroCheckBox = {chkIfMsg1, chkIfMsg2, chkIfMsg3, chkIfMsg4, chkIfMsg5, chkIfMsg6}
        todo(i - 1).Enabled = chks(i - 1).Checked
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        ' Nodes are named N1 to N6. Substring(1) turns "N4" into 4.
        If e.Node IsNot Nothing AndAlso e.Node.Name.StartsWith("N") Then ShowNotice(CInt(e.Node.Name.Substring(1)))
    End Sub

    Private Sub MsgChecked(ByVal i As Integer, ByVal chk As MetroFramework.Controls.MetroCheckBox, ByVal todo As Panel)
        todo.Enabled = chk.Checked
        ' Guards against calls made before InitNotices has built the tree.
        If tv.Nodes("N" & i) Is Nothing Then Exit Sub
        tv.Nodes("N" & i).Text = m_arrNotices(i) & IIf(chk.Checked, " √", "")
    End Sub

    Private Sub chkIfMsg2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfMsg2.CheckedChanged
        MsgChecked(2, chkIfMsg2, PanelTodo2)
    End Sub
    Private Sub chkIfMsg3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfMsg3.CheckedChanged
        MsgChecked(3, chkIfMsg3, PanelTodo3)
    End Sub
    Private Sub chkIfMsg4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfMsg4.CheckedChanged
        MsgChecked(4, chkIfMsg4, PanelTodo4)
    End Sub
    Private Sub chkIfMsg5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfMsg5.CheckedChanged
        MsgChecked(5, chkIfMsg5, PanelTodo5)
    End Sub
    Private Sub chkIfMsg6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIfMsg6.CheckedChanged
        MsgChecked(6, chkIfMsg6, PanelTodo6)
    End Sub

    ''' <summary>Puts a system variable (frmDgn_SelSysVar) at the caret of box.</summary>
    Private Sub InsertSysVar(ByVal box As MetroFramework.Controls.MetroTextBox)
        Dim s As String = ""
        Dim frm As New frmDgn_SelSysVar()
        frm.ShowAndReturn(s)
        If s = "" Then Exit Sub
        Dim i As Integer = box.SelectionStart
        ' Inserts s at the caret without replacing any selection. For example, text "abcd" with
        ' the caret at 2 and s "X" gives "abXcd".
        box.Text = Strings.Left(box.Text, i) & s & Mid(box.Text, i + 1)
    End Sub

    Private Sub cmdMessage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMessage1.Click
        InsertSysVar(txtMessage1)
    End Sub
    Private Sub cmdMessage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMessage2.Click
        InsertSysVar(txtMessage2)
    End Sub
    Private Sub cmdMessage3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMessage3.Click
        InsertSysVar(txtMessage3)
    End Sub
    Private Sub cmdMessage4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMessage4.Click
        InsertSysVar(txtMessage4)
    End Sub
    Private Sub cmdMessage5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMessage5.Click
        InsertSysVar(txtMessage5)
    End Sub
    Private Sub cmdMessage6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMessage6.Click
        InsertSysVar(txtMessage6)
    End Sub
    Private Sub cmdTitle1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTitle1.Click
        InsertSysVar(txtTitle1)
    End Sub
    Private Sub cmdTitle2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTitle2.Click
        InsertSysVar(txtTitle2)
    End Sub
    Private Sub cmdTitle3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTitle3.Click
        InsertSysVar(txtTitle3)
    End Sub

    ''' <summary>The default text of message i: the task's name and the form's title.</summary>
    Private Sub SetDefault(ByVal i As Integer, ByVal box As MetroFramework.Controls.MetroTextBox)
        ' Uses the task name as currently typed. For example, message 1 for task 审批 becomes "开始:
        ' 审批 [表单标题]".
        box.Text = m_arrNotices(i) & ": " & txtTaskName.Text & " " & LoadResString("R35107", "[表单标题]")
    End Sub
    Private Sub cmdDefault1_Click(ByVal sender As Object, ByVal e As EventArgs)
        SetDefault(1, txtMessage1)
    End Sub
    Private Sub cmdDefault2_Click(ByVal sender As Object, ByVal e As EventArgs)
        SetDefault(2, txtMessage2)
    End Sub
    Private Sub cmdDefault3_Click(ByVal sender As Object, ByVal e As EventArgs)
        SetDefault(3, txtMessage3)
    End Sub
    Private Sub cmdDefault4_Click(ByVal sender As Object, ByVal e As EventArgs)
        SetDefault(4, txtMessage4)
    End Sub
    Private Sub cmdDefault5_Click(ByVal sender As Object, ByVal e As EventArgs)
        SetDefault(5, txtMessage5)
    End Sub
    Private Sub cmdDefault6_Click(ByVal sender As Object, ByVal e As EventArgs)
        SetDefault(6, txtMessage6)
    End Sub
#End Region

End Class
End Namespace
