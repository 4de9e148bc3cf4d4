' Edits one rule of the cWfRuleWebApiWriter kind in a modal dialog: the caller passes a rule id,
' the Load handler either loads that rule from a cRuleWebApiWriterRepo or starts a new one, and
' the user picks the target Web API, tables, fill manner, conditions and application timing. Every
' handler edits the single shared m_oRuleApi and calls ShowDesc to rebuild its description from
' the current controls. The OK button validates, copies the form fields into the rule, checks
' uniqueness and then adds or updates it. Save As stores the in-memory rule again under a new
' name. The caller's values must be set in ShowAndReturn before ShowDialog, because Load reads
' them.
Imports CLDBCommon
Imports ESCaxController
Imports ESCore3
Imports ESCore3.EventLog

Namespace FenvaVex
Friend Class frmDgn_RuleWebApiWriter
    Inherits BaseDialogForm


#Region "公共接口，用于弹出对话框"

    ''' <summary>
    ''' Stores the caller's arguments in fields, shows the dialog modally and writes isSaveAs and
    ''' rule back only when the result is OK. On Cancel both ByRef outputs keep the caller's values.
    ''' </summary>
    Public Function ShowAndReturn(Optional ByVal ruleId As String = "",
                                  Optional ByVal rtId As String = "",
                                  Optional ByVal hasWF As Boolean = False,
                                  Optional ByRef wfTasks As cWfTasks = Nothing,
                                  Optional ByRef isSaveAs As Boolean = False,
                                  Optional ByRef rule As cRuleWebApiWriter = Nothing) As DialogResult
        m_bHasWF = hasWF
        m_sRtId = rtId
        m_sRuleId = ruleId
        Me.m_oWfTasks = wfTasks

        ' ShowDialog raises Load, which reads m_sRuleId, m_sRtId, m_bHasWF and m_oWfTasks, so
        ' those fields must already be assigned at this point.
        Dim ret As DialogResult = Me.ShowDialog()
        If ret = DialogResult.OK Then
            isSaveAs = m_bIsSaveAs
            rule = m_oRuleApi
        End If
        Return ret
    End Function

#End Region

    Private Sub CmdCancle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancle.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Rebuilds the Op list from the timing option buttons, using the "," separator. The codes do
    ''' not match the control suffixes: _optOp_3 gives 4, _optOp_4 gives 5, _optOp_5 gives 6 and
    ''' _optOp_6 gives 7. Code 3 is added only when _optOp_2 is checked and chkOpUpd is ticked. For
    ''' example, _optOp_0 plus _optOp_2 with chkOpUpd ticked append 0, 2 and 3, in that order.
    ''' </summary>
    Private Sub SetRuleOp()
        Dim strOp As String
        strOp = ""
        If _optOp_0.Checked Then AppItemToList(CStr(0), strOp, ",", False)
        If _optOp_1.Checked Then AppItemToList(CStr(1), strOp, ",", False)
        If _optOp_3.Checked Then AppItemToList(CStr(4), strOp, ",", False)
        If _optOp_4.Checked Then AppItemToList(CStr(5), strOp, ",", False)
        If _optOp_2.Checked Then
            AppItemToList(CStr(2), strOp, ",", False)
            If Me.chkOpUpd.CheckState = CheckState.Checked Then AppItemToList(CStr(3), strOp, ",", False)
        End If

        If _optOp_5.Checked Then AppItemToList(CStr(6), strOp, ",", False)
        If _optOp_6.Checked Then AppItemToList(CStr(7), strOp, ",", False)
        If _optOp_9.Checked Then AppItemToList(CStr(9), strOp, ",", False)

        ' Op is replaced outright on every call, so it always mirrors the current controls and
        ' never the previously stored value.
        m_oRuleApi.Op = strOp

    End Sub
    ''' <summary>
    ''' Validates in a fixed order: name, chosen Web API, at least one fill-manner entry, a timing
    ''' option, then workflow tasks. Any failure exits with the dialog still open. Only after that
    ''' are the form fields copied into the rule, the uniqueness check run and the rule added or
    ''' updated.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        '保存

        Try

            If Trim(txtRuleName.Text) = "" Then
                EchoMsg(ResourceControl.LoadResString("R24818", "请输入公式名称"))
                txtRuleName.Focus()
                Exit Sub
            End If


            If ValidStdApiName() = False Then Exit Sub

            ' FillManner is filled only through cmdSetManner, and cmdSelApi clears it when the
            ' target API changes.
            If m_oRuleApi.FillManner.Count = 0 Then
                EchoMsg(ResourceControl.LoadResString("85705", "请指定请求数据的填充方式"))
                cmdSetManner.Focus()
                Exit Sub
            End If
            m_oRuleApi.DistinctFromSelf = Me.chkDistinctFromSelf.Checked
            Me.SetRuleOp()
            If String.IsNullOrEmpty(m_oRuleApi.Op) Then
                EchoMsg(ResourceControl.LoadResString("R39933", "请选择应用时机"))
                Me.tabs.SelectTab(Me.TabPage1)
                Exit Sub
            End If
            Dim wft, wftStr, errStr As String
            wftStr = "" : wft = "" : errStr = ""
            If m_bHasWF Then
                ' GetRuleProp_Tids returns the task ids, and it fills wftStr with the names and
                ' errStr with any problem. The default button of the question is No, which jumps
                ' to the tab at index 1. That tab is present only when workflow is enabled,
                ' because InitForm removes it otherwise.
                wft = GetRuleProp_Tids(grd, wftStr, errStr)
                If Len(errStr) > 0 Then
                    If MsgBox(errStr, vbYesNo + vbDefaultButton2, ResourceControl.LoadResString("R14")) = vbNo Then
                        tabs.SelectedIndex = 1
                        Exit Sub
                    End If
                End If
            Else
                wft = ""
                wftStr = ""
            End If

            With Me.m_oRuleApi
                ' m_sRuleId is empty for a new rule, so the id comes from the repository during
                ' _Add.
                .RuleId = m_sRuleId
                .RuleName = ClearSpecChar(txtRuleName.Text)
                .WftIds = wft
                .WftNames = wftStr
                .UseIsNull = chkUseIsNull.Checked
                .AppHide = Me.chkAppHide.Checked
                .AppMenu = Me.chkAppMenu.Checked
                .AppVBA = Me.chkAppVBA.Checked
                .RuleRemark = txtRemark.Text
            End With

            '生成描述
            Me.ShowDesc()

            Dim msg As String = ""
            ' This must run after the fields above are copied, because CheckUnique is given the
            ' rule holding the newly typed name.
            If Not _CheckUnique(Me.m_oRuleApi, msg) Then
                EchoMsg(msg)
                txtRuleName.Focus()
                Exit Sub
            End If
            If m_bIsNew Then
                _Add()
            Else
                _Update()
            End If

            Me.DialogResult = DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ' Errors raised by _Add or _Update through Err.Raise end up here, so the dialog stays
            ' open after a failed save.
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try

    End Sub
    Private Function _CheckUnique(ByVal r As cRuleWebApiWriter, ByRef msg As String) As Boolean
        Return m_oRepoRuleApi.CheckUnique(r, msg)
    End Function

    ''' <summary>
    ''' Replaces the working rule with the stored one. If the repository returns Nothing, the
    ''' repository's own error number and description are raised, which Load's handler then reports.
    ''' </summary>
    Private Sub _GetOne(ByVal ruleId As String)
        m_oRuleApi = m_oRepoRuleApi.GetOne(ruleId, False)
        If m_oRuleApi Is Nothing Then
            With m_oRepoRuleApi
                Err.Raise(.ErrNumber, , .ErrDescription)
            End With
        End If
    End Sub
    ''' <summary>
    ''' The error number and description are read immediately after Add, before any other repository
    ''' call can overwrite them. On success, the id held by the rule after Add is copied into
    ''' m_sRuleId.
    ''' </summary>
    Private Sub _Add()
        Dim suc As Boolean = False
        Dim errNumber As Integer = 0
        Dim errDesc As String = ""

        suc = m_oRepoRuleApi.Add(m_oRuleApi)
        errNumber = m_oRepoRuleApi.ErrNumber
        errDesc = m_oRepoRuleApi.ErrDescription
        If suc Then
            m_sRuleId = m_oRuleApi.RuleId
        Else
            Err.Raise(errNumber, , errDesc)
        End If
    End Sub
    Private Sub _Update()
        Dim suc As Boolean = False
        Dim errNumber As Integer = 0
        Dim errDesc As String = ""

        suc = m_oRepoRuleApi.Update(m_oRuleApi)
        errNumber = m_oRepoRuleApi.ErrNumber
        errDesc = m_oRepoRuleApi.ErrDescription
        If Not suc Then
            Err.Raise(errNumber, , errDesc)
        End If
    End Sub

    '另存为
    Private Sub _SaveAs()
        ' Save As asks for a new name, offering the current name plus "_1", so "Invoice" becomes
        ' "Invoice_1". An empty answer or an unchanged name aborts. The in-memory rule is saved as
        ' it stands: only Op is kept in step with the form by ShowDesc, while the name, remark and
        ' checkboxes are copied only by cmdOk.
        Dim strMsg As String = ResourceControl.LoadResString("R40102", "输入新公式的名称：")
        Dim strTitle As String = ResourceControl.LoadResString("R14")
        Dim strDefault As String = m_oRuleApi.RuleName + "_1"
        Dim strNothing As String = ""
        Dim RowModal As Boolean = False
        Dim CheckDefaultValue As Boolean = False
        Dim bCanced As Boolean = False
        Dim sNewName As String = PubSelectFunc.InputText(strMsg, strTitle, strDefault, strNothing, RowModal, CheckDefaultValue, bCanced)
        If Len(sNewName) = 0 Then Exit Sub

        If sNewName = m_oRuleApi.RuleName Then Exit Sub

        If String.IsNullOrEmpty(Me.m_oRuleApi.Op) Then
            EchoMsg(ResourceControl.LoadResString("R39933", "请选择应用时机"))
            Me.tabs.SelectTab(Me.TabPage1)
            Exit Sub
        End If

        ' The id is cleared so the copy does not carry the source rule's id. The old name is kept
        ' so it can be restored if the new one is rejected.
        m_oRuleApi.RuleId = ""
        Dim oldName As String = m_oRuleApi.RuleName
        m_oRuleApi.RuleName = sNewName

        Dim suc As Boolean = False
        Dim errNumber As Integer = 0
        Dim errDesc As String = ""

        suc = _SaveAs_Api(sNewName, oldName, errNumber, errDesc)

        If Not suc Then
            ErrorControl.EchoError(errNumber, errDesc, Me.Text, True, 0)
            Exit Sub
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If

    End Sub
    ''' <summary>
    ''' Checks the new name for uniqueness and, if it is rejected, puts the old name back and
    ''' returns False. In that case errNumber and errDesc are left untouched. Otherwise it returns
    ''' the result of Add along with the repository's error values.
    ''' </summary>
    Private Function _SaveAs_Api(ByVal newName As String, ByVal oldName As String, ByRef errNumber As Integer, ByRef errDesc As String) As Boolean
        Dim suc As Boolean
        Dim msg As String = ""

        If m_oRepoRuleApi.CheckUnique(m_oRuleApi, msg) = False Then
            EchoMsg(msg)
            m_oRuleApi.RuleName = oldName
            Exit Function
        End If

        suc = m_oRepoRuleApi.Add(m_oRuleApi)
        errNumber = m_oRepoRuleApi.ErrNumber
        errDesc = m_oRepoRuleApi.ErrDescription
        Return suc
    End Function
    Private Sub cmdSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveAs.Click
        _SaveAs()
        ' m_bIsSaveAs becomes True only when _SaveAs succeeded and set DialogResult to OK.
        ' ShowAndReturn then passes it to the caller.
        m_bIsSaveAs = (Me.DialogResult = DialogResult.OK)
    End Sub


    ''' <summary>
    ''' Requires a target API first. The fill dialog receives the rule's table type, API id, fill
    ''' manner and tables, and the description is redrawn only when that dialog returns OK.
    ''' </summary>
    Private Sub cmdSetManner_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetManner.Click
        If ValidStdApiName() = False Then Exit Sub

        Dim f As New frmDgn_RuleWebApi_Fill
        f.Owner = Me
        With Me.m_oRuleApi
            If f.ShowAndReturn(.RtId, .WebApiIdDest, .FillManner, .Dts) = DialogResult.OK Then
                Me.ShowDesc()
            End If
        End With
        f = Nothing
    End Sub
    Private m_sRuleId As String
    Private m_sRtId As String
    Private m_bHasWF As Boolean
    Private m_oWfTasks As cWfTasks
    Private m_bIsSaveAs As Boolean
    Private m_bIsNew As Boolean
    Private m_oRepoRuleApi As New cRuleWebApiWriterRepo
    ''' <summary>
    ''' The working rule shared by all handlers. Load creates it and, for an existing rule, replaces
    ''' it with the stored one.
    ''' </summary>
    Private m_oRuleApi As cRuleWebApiWriter

    ''' <summary>
    ''' While this is True, ShowDesc does nothing. Setting option buttons during Load fires
    ''' CheckedChanged handlers, which would otherwise call SetRuleOp and overwrite Op from
    ''' half-initialised controls.
    ''' </summary>
    Private m_bFormLoading As Boolean
    Dim m_oESWebApiRepo As New ESWebApiRepo
    Private m_oDbTabs As ESDBTables
    ''' <summary>
    ''' Runs in this order: set flags, trim the tabs, create the rule, connect both repositories,
    ''' then either stamp the table type on the new rule or load the existing one. After that it
    ''' fills the controls and the workflow grid, and enables Save As only for existing rules.
    ''' </summary>
    Private Sub frmDgn_RuleWebApiWriter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            m_bFormLoading = True
            ' Len of an empty or Nothing string is 0, so both an omitted and a blank ruleId mean a
            ' new rule.
            m_bIsNew = (Len(m_sRuleId) = 0)
            ' 窗体初始化
            Me.InitForm()

            m_oRuleApi = New cRuleWebApiWriter
            Me.chkDistinctFromSelf.Visible = True
            Me.chkDistinctFromSelf.Checked = True
            With m_oRepoRuleApi
                .Connect(g_newConnState, "", "")
            End With
            m_oESWebApiRepo.Connect(g_newConnState, "", "")
            If m_bIsNew = True Then
                '新建
                m_oRuleApi.RtId = m_sRtId
            Else
                _GetOne(m_sRuleId)
            End If


            If m_bIsNew = False Then Me.SetForm()

            If m_bHasWF Then
                Call ModUiExpFunc.SetForm_RuleTasks(Me.m_oRuleApi.WftNames, Me.m_oWfTasks, grd)
            End If

            cmdSaveAs.Enabled = (Not m_bIsNew)

            m_bFormLoading = False
        Catch ex As Exception
            ' Setting DialogResult to Cancel inside Load closes the modal dialog, so ShowAndReturn
            ' returns Cancel after a failed load.
            EchoError(Err.Number, Err.Description, Me.Text, True, 0)
            Me.DialogResult = DialogResult.Cancel
        End Try

    End Sub

    ''' <summary>
    ''' Copies the loaded rule into the controls. It raises an error if the rule has no id. When a
    ''' remark exists, a resource text in full-width brackets is appended to the remark tab's title.
    ''' </summary>
    Private Sub SetForm()
        If m_oRuleApi.RuleId = "" Then Err.Raise(-1, , ResourceControl.LoadResString("R24821"))
        With Me.m_oRuleApi
            txtRuleName.Text = .RuleName
            ModUiExpFunc.ShowRuleDescription(rtxRule, .RuleDesc)


            chkUseIsNull.Checked = .UseIsNull

            txtRemark.Text = .RuleRemark
            If Not String.IsNullOrEmpty(.RuleRemark) Then
                TabPage4.Text &= "（" & ResourceControl.LoadResString("25858", "有") & "）"
            End If

        End With
        chkDistinctFromSelf.Checked = m_oRuleApi.DistinctFromSelf


        SetFormOp()
    End Sub
    ''' <summary>
    ''' Does the reverse of SetRuleOp. chkOpUpd is disabled first and enabled only when code 2 is
    ''' present, and code 3 is honoured only in that case.
    ''' </summary>
    Private Sub SetFormOp()
        '应用时机 
        chkOpUpd.Enabled = False
        '应用时机
        If ItemExists(CStr(0), m_oRuleApi.Op, ",") Then _optOp_0.Checked = True
        If ItemExists(CStr(1), m_oRuleApi.Op, ",") Then _optOp_1.Checked = True
        If ItemExists(CStr(5), m_oRuleApi.Op, ",") Then _optOp_4.Checked = True
        If ItemExists(CStr(2), m_oRuleApi.Op, ",") Then
            _optOp_2.Checked = True
            chkOpUpd.Enabled = True
            chkOpUpd.Checked = ItemExists(CStr(3), m_oRuleApi.Op, ",")
        End If

        ' The AppHide, AppMenu and AppVBA flags are loaded only when code 4 (_optOp_3) is present.
        ' Otherwise those checkboxes keep their designer state.
        If ItemExists(CStr(4), m_oRuleApi.Op, ",") Then
            _optOp_3.Checked = True
            chkAppHide.Checked = m_oRuleApi.AppHide
            chkAppMenu.Checked = m_oRuleApi.AppMenu
            chkAppVBA.Checked = m_oRuleApi.AppVBA
        End If

        If ItemExists(CStr(6), m_oRuleApi.Op, ",") Then _optOp_5.Checked = True
        If ItemExists(CStr(7), m_oRuleApi.Op, ",") Then _optOp_6.Checked = True

        If ItemExists(CStr(9), m_oRuleApi.Op, ",") Then _optOp_9.Checked = True
    End Sub
    ''' <summary>
    ''' Removes the tab at index 1 when there is no workflow, so the task grid is unreachable in
    ''' that case.
    ''' </summary>
    Private Sub InitForm()
        '选项卡
        Call InitForm_Tabs()
        If m_bHasWF = False Then Me.tabs.TabPages.RemoveAt(1)
    End Sub
    Private Sub InitForm_Tabs()
        TabPage1.Select()
    End Sub
    ''' <summary>
    ''' Shared by _optOp_2 and _optOp_3. chkOpUpd follows _optOp_2 on either event, but the App
    ''' checkboxes change only on _optOp_3's event. They are cleared when _optOp_3 is unchecked, so
    ''' they cannot stay ticked without it.
    ''' </summary>
    Private Sub _optOp_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optOp_3.CheckedChanged, _optOp_2.CheckedChanged
        chkOpUpd.Enabled = _optOp_2.Checked
        If sender.Name = "_optOp_3" Then
            chkAppHide.Enabled = _optOp_3.Checked
            chkAppMenu.Enabled = _optOp_3.Checked
            chkAppVBA.Enabled = _optOp_3.Checked
            If _optOp_3.Checked = False Then
                chkAppMenu.Checked = False
                chkAppHide.Checked = False
                chkAppVBA.Checked = False
            End If
        End If

        ShowDesc()
    End Sub

    ''' <summary>
    ''' Makes _optOp_0 and _optOp_1 exclusive. Unchecking the other button fires its own handler, so
    ''' ShowDesc runs twice.
    ''' </summary>
    Private Sub _optOp_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optOp_0.CheckedChanged
        If _optOp_0.Checked = True Then
            _optOp_1.Checked = False
        End If

        ShowDesc()
    End Sub

    Private Sub _optOp_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _optOp_1.CheckedChanged
        If _optOp_1.Checked = True Then
            _optOp_0.Checked = False
        End If

        ShowDesc()
    End Sub
    ''' <summary>
    ''' Picks the target Web API. The comparison is by name: when the name changes, any existing
    ''' fill-manner entries are cleared and their description is rebuilt. For example, switching
    ''' APIs with three entries leaves zero, and cmdOk will then demand a fill manner again.
    ''' </summary>
    Private Sub cmdSelApi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelApi.Click
        Dim frm As New frmDgn_SelectWebApi
        Dim id As Integer = m_oRuleApi.WebApiIdDest
        Dim name As String
        If frm.ShowAndReturn(id, name) = DialogResult.OK Then
            Dim old As String = m_oRuleApi.WebApiNameDest
            m_oRuleApi.WebApiIdDest = id
            m_oRuleApi.WebApiNameDest = name
            If old <> m_oRuleApi.WebApiNameDest Then
                If m_oRuleApi.FillManner.Count > 0 Then
                    m_oRuleApi.FillManner.Clear()
                    m_oRuleApi.FillManner.MakeDesc()
                End If
            End If
            ShowDesc()
        End If
    End Sub

    ''' <summary>
    ''' Edits FilterCond in the expression dialog over the rule's tables, and redraws the
    ''' description only on OK.
    ''' </summary>
    Private Sub cmdWhere_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWhere.Click
        Dim f As frmDgn_Exp
        Try
            If ValidStdApiName() = False Then Exit Sub

            f = New frmDgn_Exp
            f.Owner = Me
            If f.ShowAndReturn(Me.m_oRuleApi.FilterCond,
                                False,
                                Enum_ExpDataType.ES_STRING,
                                Enum_esExpUseFor.ES_EXP_RULE_WHERE,
                                Enum_ExpDataType.ES_STRING,
                                Me.m_oRuleApi.Dts,
                                m_sRtId,
                                ResourceControl.LoadResString("2700") + " - " + ResourceControl.LoadResString("R24822"),
                                False, 0, "", "", "", "", False) = DialogResult.OK Then
                Me.ShowDesc()
            End If

        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Edits ExecCond the same way, but redraws the description for any result other than None,
    ''' including Cancel.
    ''' </summary>
    Private Sub cmdCond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCond.Click
        Dim f As frmDgn_Exp
        Try
            If ValidStdApiName() = False Then Exit Sub

            f = New frmDgn_Exp
            f.Owner = Me
            With Me.m_oRuleApi
                If f.ShowAndReturn(.ExecCond,
                                   False,
                                   Enum_ExpDataType.ES_STRING,
                                   Enum_esExpUseFor.ES_EXPR_EXEC_COND,
                                   Enum_ExpDataType.ES_STRING,
                                   Me.m_oRuleApi.Dts,
                                   m_sRtId,
                                   ResourceControl.LoadResString("2700") + " - " + ResourceControl.LoadResString("R25426"),
                                   False, 0, "", "", "", "", False) <> DialogResult.None Then
                    Me.ShowDesc()
                End If
            End With

        Catch ex As Exception
            ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Skipped during Load. Otherwise it rebuilds Op from the controls before MakeDesc, so the
    ''' description always reflects the current timing options.
    ''' </summary>
    Private Sub ShowDesc()
        If m_bFormLoading Then Exit Sub

        Me.SetRuleOp()
        Me.m_oRuleApi.MakeDesc()
        ShowRuleDescription(rtxRule, m_oRuleApi.RuleDesc)
    End Sub

    ''' <summary>
    ''' Returns True only when a target API name is set. With an empty name it shows a message,
    ''' focuses cmdSelApi and returns the default False.
    ''' </summary>
    Private Function ValidStdApiName() As Boolean
        If Me.m_oRuleApi.WebApiNameDest = "" Then
            EchoMsg(ResourceControl.LoadResString("85706", "请先选择要调用的WebApi"))
            cmdSelApi.Focus()
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' VBA excludes the hide and menu options. Ticking it clears and disables both, and they are
    ''' enabled only while VBA is unticked and _optOp_3 is checked.
    ''' </summary>
    Private Sub chkAppVBA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAppVBA.CheckedChanged
        chkAppHide.Enabled = Not chkAppVBA.Checked AndAlso _optOp_3.Checked
        chkAppMenu.Enabled = Not chkAppVBA.Checked AndAlso _optOp_3.Checked
        If chkAppVBA.Checked Then
            chkAppHide.Checked = False
            chkAppMenu.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Edits the rule's tables and join condition. When an earlier non-empty table list changes,
    ''' the dropped tables are taken from SetMinus of the old list against the new one. References
    ''' to them are then removed from FilterCond, and fill entries whose expressions use them are
    ''' deleted. A first selection, starting from an empty list, triggers no cleanup.
    ''' </summary>
    Private Sub cmdSelTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelTab.Click
        Const FILTER_IDX As Integer = 4
        Try

            Dim f As New frmDgn_TRule_Table
            Dim oExpHelper As New cExpressionWrapper
            Dim oldDts As String = "", dt As String, joinCond As String, newDt As String
            With m_oRuleApi
                dt = .Dts
                joinCond = .JoinCond
                oldDts = dt
            End With
            If f.ShowAndReturn(dt, joinCond, "", "", True, 0) = DialogResult.OK Then
                With m_oRuleApi
                    .Dts = dt
                    .JoinCond = joinCond
                End With
            End If
            ' Runs whether or not the table dialog returned OK.
            m_oDbTabs = Me.GetDBTabs("")

            '处理报表数据源改变后，筛选条件和对象、填充项，描述的改变
            Dim dtDel As String
            If oldDts <> "" And oldDts <> dt Then
                dtDel = SetMinus(oldDts, dt, ",")

                If dtDel <> "" Then
                    If m_oRuleApi.FilterCond <> "" Then
                        newDt = m_oRuleApi.FilterCond
                        oExpHelper.Conn(g_newConnState)
                        oExpHelper.setRt(m_sRtId)
                        oExpHelper.removeDt(dtDel, newDt, FILTER_IDX)
                        m_oRuleApi.FilterCond = newDt
                    End If

                    If m_oRuleApi.FillManner.Count > 0 Then
                        ' Iterates backwards so that RemoveAt does not shift the indices of
                        ' entries still to be checked.
                        For i As Integer = m_oRuleApi.FillManner.Count - 1 To 0 Step -1
                            With m_oRuleApi.FillManner.Item(i)
                                If oExpHelper.checkDtInsExp(dtDel, .Expr) Then m_oRuleApi.FillManner.RemoveAt(i)
                            End With
                        Next i

                        m_oRuleApi.FillManner.MakeDesc()
                    End If
                End If
            End If

            Me.ShowDesc()
        Catch ex As Exception
            ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Loads table definitions for dtNames or, when that is empty, for the rule's Dts. If both are
    ''' empty it returns an empty collection without querying. A Nothing result from the repository
    ''' is raised as that repository's error.
    ''' </summary>
    Private Function GetDBTabs(Optional ByVal dtNames As String = "") As ESDBTables
        Dim tabs As New ESDBTables
        Dim repoTabs As New ESDBTableRepo
        repoTabs.Connect(g_newConnState, "", "")

        Dim dtnames2 As String = IIf(Len(dtNames) > 0, dtNames, m_oRuleApi.Dts)
        If Len(dtnames2) > 0 Then
            Dim filter As New CESType_FilterTable
            filter.dtNames = dtnames2
            tabs = repoTabs.GetAll(filter, False, False)
            If tabs Is Nothing Then
                Err.Raise(repoTabs.ErrNumber, , repoTabs.ErrDescription)
            End If
        End If

        Return tabs
    End Function
End Class
End Namespace
