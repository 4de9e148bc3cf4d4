' Edits one stored-procedure or function rule in a modal dialog and saves it through
' cRuleProceduresRepo. ShowAndReturn stores the caller's arguments in fields, and the Load handler
' then reads them to build the tabs and load or create m_oRule. The sub-dialog buttons edit
' m_oRule directly and refresh its description. cmdOk copies the controls into m_oRule, checks
' that it is unique, and adds or updates it. Save As stores a renamed copy as a new rule, and the
' caller learns of this through the isSaveAs output.
#If DbModel Then

Namespace FenvaVex
Friend Class frmDgn_RuleProcedure
    Inherits FenvaVex.BaseDialogForm
#Region "声明全局变量"
    ''' <summary>
    ''' Caller-supplied state. ShowAndReturn sets these before ShowDialog raises Load, and InitForm
    ''' and the Load handler read them there.
    ''' </summary>
    Dim m_sRuleId As String, m_sRtId As String, m_bHasWF As Boolean, m_oWfTasks As cWfTasks, m_bIsSaveAs As Boolean
    Dim m_bIsNew As Boolean, m_iRuleType As Enum_RuleType
    ''' <summary>
    ''' The rule being edited. It is replaced by the repository copy when an existing id is loaded,
    ''' and every sub-dialog edits this object in place.
    ''' </summary>
    Dim m_oRule As New cRuleProcedure
    Dim m_oRuleRepo As New cRuleProceduresRepo, m_oDbTabs As ESDBTables, m_bFrmLoaded As Boolean = False
#End Region

    ''' <summary>
    ''' The ByRef outputs isSaveAs and rule are written only on OK. On Cancel they keep the caller's
    ''' values.
    ''' </summary>
    Public Function ShowAndReturn(Optional ByVal ruleId As String = "", _
        Optional ByVal ruleType As Enum_RuleType = Enum_RuleType.esDBProxy, _
        Optional ByVal rtId As String = "", Optional ByVal rtName As String = "", _
        Optional ByVal hasWF As Boolean = False, Optional ByRef wfTasks As cWfTasks = Nothing, _
        Optional ByRef isSaveAs As Boolean = False, Optional ByRef rule As cRuleBase = Nothing) As DialogResult

        ' These assignments must come before ShowDialog, because the Load handler uses them to
        ' pick tabs, captions and new-versus-existing mode.
        m_bHasWF = hasWF
        m_sRtId = rtId
        m_sRuleId = ruleId
        m_oWfTasks = wfTasks
        m_iRuleType = ruleType

        ShowAndReturn = Me.ShowDialog
        If ShowAndReturn = DialogResult.OK Then
            isSaveAs = m_bIsSaveAs
            rule = m_oRule
        End If
    End Function

    ''' <summary>
    ''' The application options apply only while _chkop_0 is checked. Hide and Menu also stay
    ''' disabled while VBA is checked, matching chkAppVBA_CheckedChanged. Unchecking _chkop_0 clears
    ''' all three so no stale flag is saved.
    ''' </summary>
    Private Sub _chkop_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chkop_0.CheckedChanged
        chkAppHide.Enabled = _chkop_0.Checked AndAlso Not chkAppVBA.Checked
        chkAppMenu.Enabled = _chkop_0.Checked AndAlso Not chkAppVBA.Checked
        chkAppVBA.Enabled = _chkop_0.Checked

        If Not _chkop_0.Checked Then
            chkAppMenu.Checked = False
            chkAppHide.Checked = False
            chkAppVBA.Checked = False
        End If
    End Sub

    Private Sub CmdCancle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancle.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Validates the inputs and encodes the chosen operations as a comma-separated list in
    ''' m_oRule.Op. It then checks uniqueness and saves. Any failure, including a repository error
    ''' re-raised with Err.Raise, lands in ErrHandler, which shows the error and leaves the dialog
    ''' open.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim sOps As String = "", sWftIds As String, sWftNames As String, sMsg As String, sErrMsg As String
        On Error GoTo ErrHandler

        If Trim(txtRuleName.Text) = "" Then
            EchoMsg(ResourceControl.LoadResString("R39931"))
            txtRuleName.Focus()
            Exit Sub
        End If

        ' Proxy rules build the list from the ten check boxes. Each checked box adds a leading
        ' comma and its enum value, and the first comma is then stripped. With only _chkop_0 and
        ' _chkop_8 checked, the result is "<ManualApply>,<SchdExec>".
        If m_oRule.RuleType = Enum_RuleType.esDBProxy Then
            sOps = sOps + IIf(_chkop_0.Checked, "," & CStr(CESEnum_RuleQryOp.esRuleOp_Live_ManualApply), "")
            sOps = sOps + IIf(_chkop_1.Checked, "," & CStr(CESEnum_RuleQryOp.esRuleOp_Live_FiltChanged), "")

            sOps = sOps + IIf(_chkop_2.Checked, "," & CStr(CESEnum_RuleQryOp.esRuleOp_Dead_FirstOpenNew), "")
            sOps = sOps + IIf(_chkop_3.Checked, "," & CStr(CESEnum_RuleQryOp.esRuleOp_Dead_FirstOpenUpd), "")
            sOps = sOps + IIf(_chkop_4.Checked, "," & CStr(CESEnum_RuleQryOp.esRuleOp_Dead_FirstOpenView), "")
            sOps = sOps + IIf(_chkop_5.Checked, "," & CStr(CESEnum_RuleQryOp.esRuleOp_Dead_SaveForFirst), "")
            sOps = sOps + IIf(_chkop_6.Checked, "," & CStr(CESEnum_RuleQryOp.esRuleOp_Dead_AfterTempSave), "")
            sOps = sOps + IIf(_chkop_7.Checked, "," & CStr(CESEnum_RuleQryOp.esRuleOp_Dead_SaveForUpd), "")
            sOps = sOps + IIf(_chkop_8.Checked, "," & CStr(CESEnum_RuleQryOp.esRuleOp_Live_SchdExec), "")

            sOps = sOps + IIf(_chkop_9.Checked, "," & CStr(CESEnum_RuleQryOp.esRuleOp_Disabled), "")

            If sOps <> "" Then sOps = sOps.Substring(1)
        Else
            ' Other rule types use fixed codes, read back by SetOp. For example, _optOp_2 with
            ' chkOpUpd checked yields "2,3". The code "3" can only appear together with "2".
            If _optOp_1.Checked Then AppItemToList("1", sOps, ",", False)

            If _optOp_2.Checked Then
                AppItemToList("2", sOps, ",", False)
                If chkOpUpd.CheckState = CheckState.Checked Then AppItemToList("3", sOps, ",", False)
            End If

            If _optOp_3.Checked Then AppItemToList("4", sOps, ",", False)
            If _optOp_4.Checked Then AppItemToList("5", sOps, ",", False)
            If _optOp_5.Checked Then AppItemToList("6", sOps, ",", False)
            If _optOp_6.Checked Then AppItemToList("7", sOps, ",", False)

            If _optOp_9.Checked Then AppItemToList("9", sOps, ",", False)
        End If

        ' An empty list means no operation was chosen, so the rule is not saved.
        If sOps = "" Then
            EchoMsg(ResourceControl.LoadResString("R39933")) '请选择一项操作！
            Exit Sub
        End If

        ' The interval is validated only when scheduled execution is chosen. The scheduling fields
        ' are ignored otherwise.
        If _chkop_8.Checked Then
            If Not IsNumeric(txtInterval.Text) Then
                EchoMsg(ResourceControl.LoadResString("R39998", "间隔时间请输入整数"))
                tabs.SelectedIndex = 0
                txtInterval.Focus()
                Exit Sub
            End If
        End If

        sWftIds = "" : sWftNames = ""
        sMsg = ""
        If m_bHasWF Then
            ' GetRuleProp_Tids returns the workflow task ids and fills sWftNames and sMsg. A
            ' non-empty sMsg is a yes/no question that defaults to No. Answering No returns the
            ' user to the tasks tab without saving.
            sWftIds = GetRuleProp_Tids(grd, sWftNames, sMsg)
            If Len(sMsg) > 0 Then
                If MsgBox(sMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, ResourceControl.LoadResString("R14")) = MsgBoxResult.No Then
                    tabs.SelectedIndex = 1
                    Exit Sub
                End If
            End If
        Else
            sWftIds = "" : sWftNames = ""
        End If

        With m_oRule '获取编辑后的数据项
            .RuleId = m_sRuleId
            .RuleName = ClearSpecChar(txtRuleName.Text)
            .Op = sOps
            ' When scheduling is off, the stop and start conditions are blanked. HInterval and
            ' IntervalUnit keep their previous values.
            If _chkop_8.Checked Then
                .HInterval = txtInterval.Value
                .IntervalUnit = cboInterval.ItemData
                .StopCondText = txtStopCond.Text
                .StartCondText = txtStartCond.Text
                If rdoAfterExec.Checked Then
                    .StopCondJudgeAt = CESEnum_RuleQryStopCondJudgeAt.esRQStopCondJudgeAt_AfterExec
                Else
                    .StopCondJudgeAt = CESEnum_RuleQryStopCondJudgeAt.esRQStopCondJudgeAt_BeforeExec
                End If
            Else
                .StopCondText = ""
                .StartCondText = ""
            End If
            .WftIds = sWftIds : .WftNames = sWftNames
            ' Proxy rules take the application flags from the first tab's boxes, and other types
            ' from the _upd boxes.
            If m_oRule.RuleType = Enum_RuleType.esDBProxy Then
                .AppHide = chkAppHide.Checked
                .AppMenu = chkAppMenu.Checked
                .AppVBA = chkAppVBA.Checked
            Else
                .AppHide = chkAppHide_upd.Checked
                .AppMenu = chkAppMenu_upd.Checked
                .AppVBA = chkAppVBA_upd.Checked
            End If
            .UseIsNull = chkUseIsNull.Checked
            .DistinctFromSelf = chkDistinctFromSelf.Checked
            ' The description is regenerated after all fields are set, so it reflects the values
            ' being saved.
            .MakeDesc()
            .RuleRemark = txtRemark.Text
        End With

        sErrMsg = ""
        ' On failure, sErrMsg carries the repository's reason and focus returns to the name, since
        ' the name is the field the user can change.
        If Not m_oRuleRepo.CheckUnique(m_oRule, sErrMsg) Then
            EchoMsg(sErrMsg)
            txtRuleName.Focus()
            Exit Sub
        End If

        m_oRule.DbType = CLDBCommon.DBMSTypes.esDbUnknown

        If m_bIsNew Then
            m_oRuleRepo.Add(m_oRule, Nothing, "", "")
        Else
            m_oRuleRepo.Update(m_oRule, Nothing, "", "")
        End If

        ' A successful Add may assign the id, so m_sRuleId is refreshed from the rule object.
        If m_oRuleRepo.ErrNumber = 0 Then
            m_sRuleId = m_oRule.RuleId
        Else
            Err.Raise(m_oRuleRepo.ErrNumber, , m_oRuleRepo.ErrDescription)
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
        Exit Sub

ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' m_bIsSaveAs becomes True only when _SaveAs stored the copy and closed the dialog with OK.
    ''' Every early exit in _SaveAs leaves DialogResult unchanged.
    ''' </summary>
    Private Sub cmdSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveAs.Click
        _SaveAs()
        m_bIsSaveAs = (Me.DialogResult = DialogResult.OK)

    End Sub

    ''' <summary>
    ''' Stores m_oRule as a new rule under a name the user enters. Only m_oRule's current values are
    ''' copied; the form controls are not read here. Leaving the name blank or unchanged, or having
    ''' no operation, ends without saving.
    ''' </summary>
    Private Sub _SaveAs()
        Dim sRuleName As String, sName As String, Sure As Boolean, sPromt As String, sTitle As String
        Dim sMsg As String, sDefault As String, sErrMsg As String

        sPromt = ResourceControl.LoadResString("R40102", "输入新公式的名称：")
        sTitle = ResourceControl.LoadResString("R14")
        sDefault = m_oRule.RuleName & "_1"
        sMsg = ""
        sRuleName = InputText(sPromt, sTitle, sDefault, sMsg, False, False, Sure)
        If Len(sRuleName) = 0 Then Exit Sub
        If sRuleName = m_oRule.RuleName Then Exit Sub
        If m_oRule.Op = "" Then
            EchoMsg(ResourceControl.LoadResString("R39933")) '请选择一项操作！
            Exit Sub
        End If

        ' Clearing the id makes CheckUnique and Add treat the rule as a new record rather than the
        ' one being edited.
        m_oRule.RuleId = ""    '使唯一性检查时使用新id号
        sName = m_oRule.RuleName
        m_oRule.RuleName = sRuleName

        sErrMsg = ""
        If Not m_oRuleRepo.CheckUnique(m_oRule, sErrMsg) Then
            EchoMsg(sErrMsg)
            ' Only the name is put back after a failed uniqueness check, so the user can retry
            ' with another name.
            m_oRule.RuleName = sName
            Exit Sub
        End If

        If Not m_oRuleRepo.Add(m_oRule, Nothing, "", "") Then
            ErrorControl.EchoError(m_oRuleRepo.ErrNumber, m_oRuleRepo.ErrDescription, Me.Text, True, 0)
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Load order matters. The new/existing flag comes from the id passed to ShowAndReturn.
    ''' InitForm uses the rule type before any rule exists. The repository must be connected before
    ''' GetOne.
    ''' </summary>
    Private Sub frmDgn_RuleQry_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrHandler
        m_bIsNew = Len(m_sRuleId) = 0
        InitForm()
        m_oRuleRepo.Connect(g_newConnState, "", "")

        If m_bIsNew Then
            m_oRule.RtId = m_sRtId
            m_oRule.RuleType = m_iRuleType
        Else
            m_oRule = m_oRuleRepo.GetOne(m_sRuleId)
            ' GetOne returning Nothing is turned into the repository's error. ErrHandler then sees
            ' m_oRule as Nothing and closes the dialog with Cancel.
            If m_oRule Is Nothing Then Err.Raise(m_oRuleRepo.ErrNumber, , m_oRuleRepo.ErrDescription)
        End If

        If Not m_bIsNew Then SetForm()
        If m_bHasWF Then SetForm_RuleTasks(m_oRule.WftNames, m_oWfTasks, grd)
        cmdSaveAs.Enabled = Not m_bIsNew '若是新加的则"另存为"失效

        m_bFrmLoaded = True
        ' A new rule opens the procedure-field dialog at once, so the user starts by choosing the
        ' procedure.
        If m_bIsNew Then
            cmdProc_Click(Nothing, Nothing)
        End If

        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        ' Only a failed load closes the form. Other load errors are shown and the dialog stays
        ' open.
        If m_oRule Is Nothing Then
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Copies an existing rule into the controls. It raises an error if the rule has no id, because
    ''' only loaded rules should reach it.
    ''' </summary>
    Private Sub SetForm()
        If m_oRule.RuleId = "" Then
            Err.Raise(-1, , ResourceControl.LoadResString("R39940")) '---NO_TRANS---公式定义的 id 为空
        End If

        With m_oRule
            txtRuleName.Text = .RuleName

            ShowRuleDescription(rtxRule, m_oRule.RuleDesc)

            ' Only proxy rules restore the first-tab flags and scheduling fields. For other types,
            ' SetOp restores the _upd flags when code "4" is present.
            If m_oRule.RuleType = Enum_RuleType.esDBProxy Then  '隐藏公式定义,显示为快捷按钮
                chkAppHide.Checked = .AppHide
                chkAppMenu.Checked = .AppMenu
                chkAppVBA.Checked = .AppVBA
                txtInterval.Text = CStr(.HInterval)
                cboInterval.ItemData = .IntervalUnit
                txtStopCond.Text = .StopCondText
                txtStartCond.Text = .StartCondText
                rdoAfterExec.Checked = (.StopCondJudgeAt = CESEnum_RuleQryStopCondJudgeAt.esRQStopCondJudgeAt_AfterExec)
                rdoBeforeExec.Checked = (.StopCondJudgeAt = CESEnum_RuleQryStopCondJudgeAt.esRQStopCondJudgeAt_BeforeExec)
            End If
            chkUseIsNull.Checked = .UseIsNull
            chkDistinctFromSelf.Checked = .DistinctFromSelf
            m_oDbTabs = GetDBTabs()
            txtRemark.Text = .RuleRemark '显示备注文本
            ' The remarks tab caption gets a marker appended when a remark exists, so the remark
            ' is noticed without opening the tab.
            If Not String.IsNullOrEmpty(.RuleRemark) Then
                TabPage5.Text = TabPage5.Text & "（" + ResourceControl.LoadResString("25858", "有") + "）"
            End If
        End With

        SetOp()
    End Sub

    ''' <summary>
    ''' Reverses the Op encoding from cmdOk_Click. For proxy rules, each numeric item checks the
    ''' matching _chkop_ box, so "0,8" checks _chkop_0 and _chkop_8. For other types, each code
    ''' selects its option, and "3" is honoured only alongside "2".
    ''' </summary>
    Private Sub SetOp()
        Dim vOp() As String, i As Integer
        If m_oRule.RuleType = Enum_RuleType.esDBProxy Then
            '应用实际-----使用哪种操作方式--------数据库过程值
            vOp = Split(m_oRule.Op, ",")
            If Not IsArray(vOp) Then Exit Sub
            For i = 0 To UBound(vOp)
                Select Case CInt(vOp(i))
                    Case 0 : _chkop_0.Checked = True
                    Case 1 : _chkop_1.Checked = True
                    Case 2 : _chkop_2.Checked = True
                    Case 3 : _chkop_3.Checked = True
                    Case 4 : _chkop_4.Checked = True
                    Case 5 : _chkop_5.Checked = True
                    Case 6 : _chkop_6.Checked = True
                    Case 7 : _chkop_7.Checked = True
                    Case 8 : _chkop_8.Checked = True
                    Case 9 : _chkop_9.Checked = True
                End Select
            Next
        Else
            ' chkOpUpd is disabled first and re-enabled only when code "2" is present, matching
            ' optOp_CheckedChanged.
            chkOpUpd.Enabled = False
            If ItemExists("1", m_oRule.Op, ",") Then _optOp_1.Checked = True
            If ItemExists("2", m_oRule.Op, ",") Then
                _optOp_2.Checked = True
                chkOpUpd.Enabled = True
                chkOpUpd.Checked = ItemExists("3", m_oRule.Op, ",")
            End If
            If ItemExists("4", m_oRule.Op, ",") Then
                _optOp_3.Checked = True
                chkAppHide_upd.Checked = m_oRule.AppHide
                chkAppMenu_upd.Checked = m_oRule.AppMenu
                chkAppVBA_upd.Checked = m_oRule.AppVBA
            End If
            If ItemExists("5", m_oRule.Op, ",") Then _optOp_4.Checked = True
            If ItemExists("6", m_oRule.Op, ",") Then _optOp_5.Checked = True
            If ItemExists("7", m_oRule.Op, ",") Then _optOp_6.Checked = True
            If ItemExists("9", m_oRule.Op, ",") Then _optOp_9.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Minutes is the default unit. For existing proxy rules, SetForm overwrites it with the stored
    ''' unit.
    ''' </summary>
    Private Sub InitForm_Cbo()
        cboInterval.AddItem(CESEnum_TimeUnit.esTimeUnit_Second, ResourceControl.LoadResString("R39996", "秒"), True)
        cboInterval.AddItem(CESEnum_TimeUnit.esTimeUnit_Minute, ResourceControl.LoadResString("R39997", "分钟"), True)
        cboInterval.ItemData = CESEnum_TimeUnit.esTimeUnit_Minute
    End Sub
    ''' <summary>
    ''' Removes the tab that does not apply to the rule type and sets the caption. The workflow tab
    ''' is kept only when workflow tasks were supplied. InitForm_Tabs runs first, so every page,
    ''' including those removed, is sized.
    ''' </summary>
    Private Sub InitForm()
        InitForm_Tabs()
        InitForm_Cbo()

        '如果是表间公式，则要隐藏掉 公式应用
        If m_iRuleType = Enum_RuleType.esDBProxy Then   '隐藏掉“公式应用”
            tabs.TabPages.Remove(TabPage2)
            Me.Text = ResourceControl.LoadResString("R86900", "存储过程/函数查询")
        Else
            tabs.TabPages.Remove(TabPage1)
            Me.Text = ResourceControl.LoadResString("R86901", "执行存储过程/函数")
        End If

        If Not m_bHasWF Then tabs.TabPages.Remove(TabPage4)
    End Sub

    ''' <summary>
    ''' Stretches each tab page to the tab control's bounds and removes its border.
    ''' </summary>
    Private Sub InitForm_Tabs()
        Dim n As Integer
        With tabs
            For n = 0 To (.TabCount - 1)
                With .TabPages(n)
                    .BorderStyle = BorderStyle.None
                    .SetBounds(tabs.Left, tabs.Top, tabs.Width, tabs.Height)
                End With
            Next
        End With
    End Sub

    ''' <summary>
    ''' Lets the user change the rule's tables and join conditions. When the table list changed from
    ''' a non-empty one, the tables SetMinus gives for the old list against the new one are stripped
    ''' from the filter expression. This keeps the filter from naming tables the rule no longer
    ''' uses.
    ''' </summary>
    Private Sub cmdSelTab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelTab.Click
        Dim frm As New frmDgn_TRule_Table
        Dim expWrapper As New cExpressionWrapper
        Dim sNewTab As String
        Dim dtsNameOld As String = ""
        Dim JoinCondsMap_New As String
        Dim dts As String = m_oRule.Dts
        JoinCondsMap_New = m_oRule.JoinCond

        On Error GoTo ErrHandler

        dtsNameOld = dts
        If frm.ShowAndReturn(dts, JoinCondsMap_New, "", "", True, 0) = DialogResult.OK Then
            m_oRule.Dts = dts
            m_oRule.JoinCond = JoinCondsMap_New
        End If

        ' The table cache is refreshed even if the table dialog was cancelled.
        m_oDbTabs = GetDBTabs()
        If Not dtsNameOld = "" And Not dtsNameOld = dts Then
            sNewTab = SetMinus(dtsNameOld, dts, ",")
            If sNewTab <> "" Then
                If m_oRule.FilterCond <> "" Then
                    '要删除筛选条件中涉及到的数据表
                    Dim sFltExp As String
                    sFltExp = m_oRule.FilterCond
                    expWrapper.Conn(g_newConnState)
                    expWrapper.setRt(m_sRtId)
                    expWrapper.removeDt(sNewTab, sFltExp, 4)
                    m_oRule.FilterCond = sFltExp
                End If
            End If
        End If
        ShowDesc()

ExitHandler:
        frm = Nothing
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub
    ''' <summary>
    ''' rt refers to the same object as m_oRule, so the expression dialog edits the rule's filter
    ''' condition directly. It is limited to the rule's tables and report template.
    ''' </summary>
    Private Sub cmdFilter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFilter.Click
        Dim frm As New frmDgn_Exp, rt As cRuleBase

        frm.Owner = Me
        On Error GoTo ErrHandler

        rt = m_oRule
        If frm.ShowAndReturn(rt.FilterCond, False, 4, 3, 4, m_oRule.Dts, m_sRtId, ResourceControl.LoadResString("R39941"), False, 0, "", "", "", "", False) = DialogResult.OK Then
            ShowDesc()
        End If

ExitHandler:
        frm = Nothing
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Opens the procedure-field dialog on m_oRule itself. On OK, only the description needs
    ''' refreshing.
    ''' </summary>
    Private Sub cmdProc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProc.Click
        Dim frm As New frmDgn_RuleProcedure_Fld

        frm.Owner = Me
        On Error GoTo ErrHandler
        If frm.ShowAndReturn(m_oRule) = DialogResult.OK Then
            ShowDesc()
        End If

ExitHandler:
        frm = Nothing
        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Regenerates the rule description and shows it in rtxRule. Every editor calls this after
    ''' changing m_oRule.
    ''' </summary>
    Private Sub ShowDesc()
        m_oRule.MakeDesc()
        ShowRuleDescription(rtxRule, m_oRule.RuleDesc)
    End Sub

    ''' <summary>
    ''' All scheduling inputs follow _chkop_8, and cmdOk_Click reads them only while it is checked.
    ''' </summary>
    Private Sub _chkop_8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chkop_8.CheckedChanged
        txtInterval.Enabled = _chkop_8.Checked
        cboInterval.Enabled = _chkop_8.Checked
        btnStopCond.Enabled = _chkop_8.Checked
        btnStartCond.Enabled = _chkop_8.Checked
        rdoAfterExec.Enabled = _chkop_8.Checked
        rdoBeforeExec.Enabled = _chkop_8.Checked
    End Sub

    ''' <summary>
    ''' Loads table metadata for dtNames, or for the rule's tables when dtNames is empty. With no
    ''' table names, it returns an empty collection without querying. A Nothing result from the
    ''' repository is raised as its error.
    ''' </summary>
    Private Function GetDBTabs(Optional ByVal dtNames As String = "") As ESDBTables
        Dim dbTabs As New ESDBTables
        Dim tabRepo As New ESDBTableRepo
        Dim sDtNames As String
        Dim dbsFlt As CESType_FilterTable

        tabRepo.Connect(g_newConnState, "", "")
        sDtNames = IIf(Len(dtNames) > 0, dtNames, m_oRule.Dts)
        If Len(sDtNames) > 0 Then
            dbsFlt = New CESType_FilterTable
            dbsFlt.dtNames = sDtNames

            dbTabs = tabRepo.GetAll(dbsFlt, False, False)
            If dbTabs Is Nothing Then Err.Raise(tabRepo.ErrNumber, , tabRepo.ErrDescription)
        End If

        GetDBTabs = dbTabs
    End Function

    ''' <summary>
    ''' VBA excludes Hide and Menu. Checking it clears and disables both, and they are re-enabled
    ''' only while _chkop_0 is also checked.
    ''' </summary>
    Private Sub chkAppVBA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAppVBA.CheckedChanged
        chkAppHide.Enabled = Not chkAppVBA.Checked AndAlso _chkop_0.Checked
        chkAppMenu.Enabled = Not chkAppVBA.Checked AndAlso _chkop_0.Checked

        If chkAppVBA.Checked Then chkAppHide.Checked = False : chkAppMenu.Checked = False
    End Sub

    ''' <summary>
    ''' On OK, the text box is synced with the edited StopCondText. cmdOk_Click copies
    ''' txtStopCond.Text back into the rule, so without the sync the edit would be overwritten on
    ''' save.
    ''' </summary>
    Private Sub btnStopCond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopCond.Click
        Dim frm As New frmDgn_Exp

        Try
            frm.Owner = Me
            If frm.ShowAndReturn(m_oRule.StopCondText, False, 4, 8, 4, "", m_sRtId, ResourceControl.LoadResString("R2700", "输入表达式") & " - " & ResourceControl.LoadResString("R59925", "停止条件"), False, 0, "", "", "", "", False) = DialogResult.OK Then
                txtStopCond.Text = m_oRule.StopCondText
                ShowDesc()
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
        frm = Nothing
    End Sub


    '缺省应用
    Private Sub optOp_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optOp_1.CheckedChanged, _optOp_2.CheckedChanged, _optOp_3.CheckedChanged
        On Error GoTo ErrHandler

        chkOpUpd.Enabled = _optOp_2.Checked
        If eventSender.Name = "_optOp_3" Then
            chkAppHide_upd.Enabled = _optOp_3.Checked
            chkAppMenu_upd.Enabled = _optOp_3.Checked
            chkAppVBA_upd.Enabled = _optOp_3.Checked
            If Not _optOp_3.Checked Then chkAppHide_upd.Checked = False : chkAppMenu_upd.Checked = False : chkAppVBA_upd.Checked = False
        End If

        ShowDesc()

        Exit Sub
ErrHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' Same exclusion as chkAppVBA, applied to the _upd flags under _optOp_3.
    ''' </summary>
    Private Sub chkAppVBA_upd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAppVBA_upd.CheckedChanged
        chkAppHide_upd.Enabled = Not chkAppVBA_upd.Checked AndAlso _optOp_3.Checked
        chkAppMenu_upd.Enabled = Not chkAppVBA_upd.Checked AndAlso _optOp_3.Checked

        If chkAppVBA_upd.Checked Then chkAppHide_upd.Checked = False : chkAppMenu_upd.Checked = False
    End Sub

    ''' <summary>
    ''' Mirrors btnStopCond_Click for the start condition. The text box sync matters for the same
    ''' reason.
    ''' </summary>
    Private Sub btnStartCond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartCond.Click
        Dim frm As New frmDgn_Exp

        Try
            frm.Owner = Me
            If frm.ShowAndReturn(m_oRule.StartCondText, False, 4, 8, 4, "", m_sRtId, ResourceControl.LoadResString("R2700", "输入表达式") & " - " & ResourceControl.LoadResString("R59930", "开始条件"), False, 0, "", "", "", "", False) = DialogResult.OK Then
                txtStartCond.Text = m_oRule.StartCondText
                ShowDesc()
            End If
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Edits the rule's execution condition in place. No text box mirrors it, so only the
    ''' description is refreshed.
    ''' </summary>
    Private Sub cmdExecCon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExecCon.Click
        Dim frm As frmDgn_Exp

        Try
            frm = New frmDgn_Exp
            frm.Owner = Me
            If frm.ShowAndReturn(m_oRule.ExecCond, False, 4, 8, 4, "", m_sRtId, ResourceControl.LoadResString("R2700") & " - " & ResourceControl.LoadResString("R39942"), False, 0, "", "", "", "", False) = DialogResult.OK Then
                ShowDesc()
            End If
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

End Class
End Namespace

#End If
