' Edits one web-API reader rule in a modal dialog. ShowAndReturn stores the caller's rule id,
' report template id and workflow inputs. The Load handler then either loads the saved rule and
' its target web API, or starts a new rule bound to the template. Button handlers edit the shared
' m_oRule through sub-dialogs and rebuild its description after each change. OK copies the control
' values into m_oRule, checks that the name is unique, and adds or updates it through the
' repository, while Save As stores a copy under a new name. A target web API must be chosen before
' tables, filters, fill mappings or execution conditions can be edited, and choosing a different
' one clears the existing fill mappings.
Imports ESCore
Imports ESBasic
Imports ESBasic.Constants
Imports ESBasic.Helper
Imports ESBasic.ObjectManagement
Imports CLDBCommon
Imports CLDefine
Imports ClESNfs
Imports ESDm
Imports ESDm.Repository


Namespace FenvaVex
Friend Class frmDgn_RuleWebApiReader
    Inherits BaseDialogForm
#Region "输入、输出参数"

    ''' <summary>
    ''' Empty means a new rule; the Load handler derives m_bIsNew from this. After a successful OK
    ''' it holds the id assigned by the repository.
    ''' </summary>
    Private m_sRuleId As String
    Private m_sRtId As String           '报表模板ID

    ''' <summary>
    ''' When False, InitForm removes the second tab page and OK skips reading workflow task ids from
    ''' the grid.
    ''' </summary>
    Private m_bHasWF As Boolean
    Private m_oWfTasks As cWfTasks '工作流任务
    '------------------------------------------------------------------
    Public Overloads Function ShowAndReturn(Optional ByVal ruleId As String = "", _
                                            Optional ByVal rtId As String = "", _
                                            Optional ByVal rtName As String = "", _
                                            Optional ByVal hasWF As Boolean = False, _
                                            Optional ByRef wfTasks As cWfTasks = Nothing, _
                                            Optional ByRef isSaveAs As Boolean = False, _
                                            Optional ByRef rule As cRuleBase = Nothing) As DialogResult


        m_bHasWF = hasWF
        m_sRtId = rtId
        m_sRuleId = ruleId
        m_oWfTasks = wfTasks


        Dim ret As DialogResult = Me.ShowDialog()

        If ret = Windows.Forms.DialogResult.OK Then
            isSaveAs = m_bIsSaveAs
            rule = m_oRule
        End If

        Return ret

    End Function
#End Region


    ''' <summary>
    ''' Options 1 to 3 (hide, menu, VBA) only mean something while option 0 is checked. Unchecking
    ''' option 0 also clears them so that they are not saved as True.
    ''' </summary>
    Private Sub _chkop_0_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _chkop_0.CheckedChanged

        chkAppHide.Enabled = _chkop_0.Checked
        chkAppMenu.Enabled = _chkop_0.Checked
        chkAppVBA.Enabled = _chkop_0.Checked
        If Not _chkop_0.Checked Then
            chkAppMenu.Checked = False
            chkAppHide.Checked = False
            chkAppVBA.Checked = False
        End If
    End Sub

    Private Sub CmdCancle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancle.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Replaced by the repository's copy in the Load handler when an existing rule is edited. Every
    ''' sub-dialog handler reads and writes this one instance.
    ''' </summary>
    Private m_oRule As New cRuleWebApiReader()

    Private m_oRuleRepo As New cRuleWebApiReaderRepo()

    ''' <summary>
    ''' Refreshed in SetForm and after the detail-table selection, from the rule's current Dts.
    ''' </summary>
    Private m_oDbTabs As ESDBTables

    ''' <summary>
    ''' Set only at the very end of a successful Load. It keeps change handlers from reacting while
    ''' SetForm fills the controls.
    ''' </summary>
    Private m_bFrmLoaded As Boolean = False


    ''' <summary>
    ''' Exit Function leaves the Boolean default, False, so callers stop when no target web API has
    ''' been chosen. The focus moves to the selection button.
    ''' </summary>
    Private Function ValidStdApiName() As Boolean
        If m_oRule.WebApiNameDest = "" Then
            EchoMsg(LoadResString("85706", "请先选择要调用的WebApi"))
            cmdSelApi.Focus()
            Exit Function
        End If
        Return True
    End Function

    ''' <summary>
    ''' The checks run in order: web API, rule name, fill manner, at least one apply option, then
    ''' the interval (only for option 8). Each failure shows a message and leaves the dialog open.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        If Not ValidStdApiName() Then
            Exit Sub
        End If

        Dim sOpList As String = ""
        Dim sWftIds As String
        Dim sWftNames As String
        Dim sPrompt As String
        Dim sUniqueMsg As String

        On Error GoTo errH

        If Trim(txtRuleName.Text) = "" Then
            EchoMsg(LoadResString("R39931")) '"请输入公式的名称！"
            txtRuleName.Focus()
            Exit Sub
        End If

        If m_oRule.FillManner.Count = 0 Then
            EchoMsg(LoadResString("R39932")) '"尚未设置填充方式！"
            cmdSelFld.Focus()
            Exit Sub
        End If

        ' Each checked option adds a leading comma. For example, checking 0, 3 and 8 builds
        ' ",0,3,8", and Substring(1) below turns it into "0,3,8", the format SetOp splits on load.
        sOpList = sOpList + IIf(_chkop_0.Checked, "," & (0), "")
        sOpList = sOpList + IIf(_chkop_1.Checked, "," & (1), "")
        sOpList = sOpList + IIf(_chkop_2.Checked, "," & (2), "")
        sOpList = sOpList + IIf(_chkop_3.Checked, "," & (3), "")
        sOpList = sOpList + IIf(_chkop_4.Checked, "," & (4), "")
        sOpList = sOpList + IIf(_chkop_5.Checked, "," & (5), "")
        sOpList = sOpList + IIf(_chkop_6.Checked, "," & (6), "")
        sOpList = sOpList + IIf(_chkop_7.Checked, "," & (7), "")
        sOpList = sOpList + IIf(_chkop_8.Checked, "," & (8), "")
        sOpList = sOpList + IIf(_chkop_9.Checked, "," & (9), "")

        If sOpList = "" Then
            EchoMsg(LoadResString("R39933")) '"请至少勾选一种应用实际"
            Exit Sub
        End If
        sOpList = sOpList.Substring(1)

        ' Only option 8 uses the interval, so the value is validated only when that option is
        ' checked.
        If _chkop_8.Checked AndAlso Not IsNumeric(txtInterval.Text) Then
            EchoMsg(LoadResString("R39998", "间隔时间请输入整数"))
            tabs.SelectedIndex = 0
            txtInterval.Focus()
            Exit Sub
        End If

        sWftNames = ""
        sWftIds = ""
        sPrompt = ""
        If m_bHasWF Then
            ' GetRuleProp_Tids returns the ids and fills sWftNames and sPrompt by reference. A
            ' non-empty prompt asks the user to confirm, and No returns to the workflow tab, which
            ' exists at index 1 because m_bHasWF is True here.
            sWftIds = GetRuleProp_Tids(grd, sWftNames, sPrompt)
            If Len(sPrompt) > 0 Then
                If MsgBox(sPrompt, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, LoadResString("R14")) = MsgBoxResult.No Then
                    tabs.SelectedIndex = 1
                    Exit Sub
                End If
            End If
        Else
            sWftIds = ""
            sWftNames = ""
        End If




        With m_oRule
            .RuleId = m_sRuleId
            .RuleName = PubFunc.ClearSpecChar(txtRuleName.Text)
            .Op = sOpList

            .IsDistinct = chkDistinct.Checked

            ' When option 8 is off, only the stop and start condition texts are cleared;
            ' HInterval, IntervalUnit and StopCondJudgeAt keep whatever the rule already held.
            If _chkop_8.Checked Then
                .HInterval = Convert.ToInt32(txtInterval.Value)
                .IntervalUnit = CType(cboInterval.ItemData, CESEnum_TimeUnit)
                .StopCondText = txtStopCond.Text
                .StartCondText = txtStartCond.Text

                If rdoAfterExec.Checked Then
                    .StopCondJudgeAt = CESEnum_RuleQryStopCondJudgeAt.AfterExec
                Else
                    .StopCondJudgeAt = CESEnum_RuleQryStopCondJudgeAt.BeforeExec
                End If
            Else
                .StopCondText = ""
                .StartCondText = ""
            End If

            .WftIds = sWftIds
            .WftNames = sWftNames

            .AppHide = chkAppHide.Checked
            .AppMenu = chkAppMenu.Checked
            .AppVBA = chkAppVBA.Checked
            ' Non-numeric or empty text, as left by the "all rows" option, stores 0. SetForm reads
            ' 0 back as "all rows".
            .TopN = IIf(IsNumeric(txtTop.Text), txtTop.Text, 0)
            .UseIsNull = chkUseIsNull.Checked
            .IsDistinctFromSelf = ChkDistinctFromSelf.Checked
            .NotAddRcIdRel = chkNotAddRcIdRel.Checked
            .IsNullLock = chkNullLock.Checked
            .IsUnLock = chkUnLock.Checked
            ' The description is rebuilt from the values just copied. RuleRemark is assigned
            ' afterwards.
            .MakeDesc()

            .RuleRemark = txtRemark.Text
        End With
        sUniqueMsg = ""
        ' The uniqueness check runs on the fully populated rule, so it sees the same id and name
        ' that Add or Update will store.
        If Not m_oRuleRepo.CheckUnique(m_oRule, sUniqueMsg) Then
            EchoMsg(sUniqueMsg)
            txtRuleName.Focus()
            Exit Sub
        End If

        If m_bIsNew Then
            m_oRuleRepo.Add(m_oRule, Nothing)
        Else
            m_oRuleRepo.Update(m_oRule, Nothing, "", "")
        End If
        ' Add gives a new rule its id, so it is copied back here for the caller. On failure
        ' Err.Raise jumps to errH, and the dialog stays open.
        If m_oRuleRepo.ErrNumber = 0 Then
            m_sRuleId = m_oRule.RuleId '新增时取得值
        Else
            Err.Raise(m_oRuleRepo.ErrNumber, , m_oRuleRepo.ErrDescription)
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Exit Sub

errH:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    Private m_bIsSaveAs As Boolean
    Private m_bIsNew As Boolean

    ''' <summary>
    ''' DialogResult is OK only if _SaveAs stored the copy and closed the form, so m_bIsSaveAs is
    ''' True only then.
    ''' </summary>
    Private Sub cmdSaveAs_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSaveAs.Click
        '===另存为=====================================================
        _SaveAs()
        m_bIsSaveAs = Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' Stores a copy of m_oRule as it currently stands, under a new name. Control values that only
    ''' OK copies into the rule, such as the checkboxes and TopN, are not read here.
    ''' </summary>
    Private Sub _SaveAs()
        Dim sPrompt As String
        Dim sOldName As String
        Dim sNewName As String = LoadResString("R40102", "输入新公式的名称：")
        Dim sCaption As String = LoadResString("R14")
        Dim sDefault As String = m_oRule.RuleName & "_1"
        Dim strDefaultVal As String = ""

        Dim bPassword As Boolean = False
        Dim bAllowEmpty As Boolean = False
        Dim bCanCancel As Boolean

        sNewName = PubSelectFunc.InputText(sNewName, sCaption, sDefault, strDefaultVal, bPassword, bAllowEmpty, bCanCancel)

        ' Cancelling or entering an empty name ends silently, and so does re-entering the current
        ' name, because a copy must have a different name.
        If Len(sNewName) = 0 Then Exit Sub

        If sNewName = m_oRule.RuleName Then
            Exit Sub
        End If

        If m_oRule.Op = "" Then
            EchoMsg(LoadResString("R39933")) '"请至少勾选一种应用实际"
            Exit Sub
        End If


        With m_oRule
            ' Clearing the id makes Add create a new record instead of touching the original. If
            ' the name is not unique, the old name is put back so the form still matches the
            ' loaded rule.
            .RuleId = ""
            sOldName = .RuleName
            .RuleName = sNewName

            sPrompt = ""
            If Not m_oRuleRepo.CheckUnique(m_oRule, sPrompt) Then
                EchoMsg(sPrompt)
                .RuleName = sOldName
                Exit Sub
            End If

            If Not m_oRuleRepo.Add(m_oRule, Nothing) Then
                EchoError(m_oRuleRepo.ErrNumber, m_oRuleRepo.ErrDescription, Me.Text, True, 0)
                Exit Sub
            End If

            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End With

    End Sub

    Private Sub frmDgn_RuleWebApiReader_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo errH

        ' Must be computed before InitForm and before loading, because every later step branches
        ' on it.
        m_bIsNew = (Len(m_sRuleId) = 0)

        Me.InitForm()

        m_oRuleRepo.Connect(g_newConnState, "", "")
        ' Both repositories are connected before any GetOne call.
        m_oESWebApiRepo.Connect(g_newConnState, "", "")

        If m_bIsNew Then
            m_oRule.RtId = m_sRtId
        Else
            ' A Nothing result is turned into a raised error, so errH reports the repository's
            ' error text.
            m_oRule = m_oRuleRepo.GetOne(m_sRuleId, False)

            If m_oRule Is Nothing Then
                Err.Raise(m_oRuleRepo.ErrNumber, , m_oRuleRepo.ErrDescription)
            End If

            ' The target web API is needed later by the fill-manner dialog for its response table
            ' names. If it cannot be loaded, Load exits early, so SetForm and the workflow grid
            ' are skipped and m_bFrmLoaded stays False.
            m_oESWebApi = m_oESWebApiRepo.GetOne(m_oRule.WebApiIdDest, True)
            If m_oESWebApi Is Nothing Then
                EchoError(m_oESWebApiRepo.ErrInfo, 0)
                Exit Sub
            End If

        End If

        If Not m_bIsNew Then
            SetForm()
        End If

        If m_bHasWF Then
            ' Runs for new and existing rules. For a new rule, WftNames comes from a fresh
            ' cRuleWebApiReader.
            SetForm_RuleTasks(m_oRule.WftNames, m_oWfTasks, grd)
        End If

        ' Save As needs a stored rule to copy, so it is disabled for a new rule.
        cmdSaveAs.Enabled = Not m_bIsNew

        m_bFrmLoaded = True

        Exit Sub

errH:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub
    ''' <summary>
    ''' 显示公式内容
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetForm()
        ' SetForm is only meant for a loaded rule; an empty id raises an error, which is handled
        ' by the Load handler's errH.
        If m_oRule.RuleId = "" Then
            Err.Raise(-1, , LoadResString("R39940"))
        End If

        With m_oRule

            txtRuleName.Text = .RuleName
            ShowRuleDescription(rtxRule, m_oRule.RuleDesc)

            ' A TopN of zero or less selects the "all rows" option and leaves the count box empty.
            If .TopN <= 0 Then
                _optTop_0.Checked = True
            Else
                _optTop_1.Checked = True
                txtTop.Text = CStr(.TopN)
            End If
            txtTop.Enabled = _optTop_1.Checked

            chkAppHide.Checked = .AppHide
            chkAppMenu.Checked = .AppMenu
            chkDistinct.Checked = .IsDistinct
            chkUseIsNull.Checked = .UseIsNull
            ChkDistinctFromSelf.Checked = .IsDistinctFromSelf
            chkNotAddRcIdRel.Checked = .NotAddRcIdRel
            chkNullLock.Checked = .IsNullLock
            chkUnLock.Checked = .IsUnLock

            txtInterval.Text = CStr(.HInterval)
            cboInterval.ItemData = .IntervalUnit

            txtStopCond.Text = .StopCondText
            rdoAfterExec.Checked = (.StopCondJudgeAt = CESEnum_RuleQryStopCondJudgeAt.AfterExec)
            rdoBeforeExec.Checked = (.StopCondJudgeAt = CESEnum_RuleQryStopCondJudgeAt.BeforeExec)

            txtStartCond.Text = .StartCondText

            m_oDbTabs = GetDBTabs("")
            txtRemark.Text = .RuleRemark
            ' When a remark exists, the remark tab's caption gets a marker so the user can see
            ' there is content without opening it.
            If Not String.IsNullOrEmpty(.RuleRemark) Then TabPage5.Text &= "（" & LoadResString("25858", "有") & "）"
        End With

        ' SetOp must run before chkAppVBA is set. The VBA checkbox's change handler reads
        ' _chkop_0.Checked to decide whether hide and menu stay enabled, so option 0 has to be
        ' restored first.
        SetOp()

        chkAppVBA.Checked = m_oRule.AppVBA
    End Sub

    ''' <summary>
    ''' Reverses the list OK builds. For example, "0,3,8" checks options 0, 3 and 8. Codes outside 0
    ''' to 9 match no case and are ignored. Boxes are only ever checked here, never cleared.
    ''' </summary>
    Private Sub SetOp()
        Dim sOps() As String
        Dim l As Integer
        sOps = Split(m_oRule.Op, ",")
        If Not IsArray(sOps) Then Exit Sub
        For l = 0 To UBound(sOps)
            Select Case CInt(sOps(l))
                Case 0
                    _chkop_0.Checked = True
                Case 1
                    _chkop_1.Checked = True
                Case 2
                    _chkop_2.Checked = True
                Case 3
                    _chkop_3.Checked = True
                Case 4
                    _chkop_4.Checked = True
                Case 5
                    _chkop_5.Checked = True
                Case 6
                    _chkop_6.Checked = True
                Case 7
                    _chkop_7.Checked = True
                Case 8
                    _chkop_8.Checked = True
                Case 9
                    _chkop_9.Checked = True
            End Select
        Next
    End Sub
    ''' <summary>
    ''' 初始化界面
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitForm_Cbo()
        ' Only seconds and minutes are offered. Minutes is the default for new rules, and SetForm
        ' overwrites it with the stored unit.
        cboInterval.AddItem(CESEnum_TimeUnit.TimeUnit_Second, LoadResString("R39996", "秒"), True)
        cboInterval.AddItem(CESEnum_TimeUnit.TimeUnit_Minute, LoadResString("R39997", "分钟"), True)
        cboInterval.ItemData = CESEnum_TimeUnit.TimeUnit_Minute
    End Sub
    ''' <summary>
    ''' 初始化界面
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitForm()
        ' The tab pages are sized before the workflow tab may be removed. Afterwards the remaining
        ' pages shift down, so index 1 no longer refers to the workflow tab.
        Me.InitForm_Tabs()
        Me.InitForm_Cbo()

        If Not m_bHasWF Then
            Me.tabs.TabPages.RemoveAt(1)
        End If
    End Sub
    Private Sub InitForm_Tabs()
        Dim l As Integer
        For l = 0 To Me.tabs.TabCount - 1
            With Me.tabs.TabPages(l)
                .BorderStyle = System.Windows.Forms.BorderStyle.None
                ' Each page is given the tab control's own position and size.
                .SetBounds(Me.tabs.Left, Me.tabs.Top, Me.tabs.Width, Me.tabs.Height)
            End With
        Next
    End Sub

    ''' <summary>
    ''' Both radio buttons raise this event on every toggle. Acting only for the one that became
    ''' checked handles each switch once. Clearing the text when "all rows" is chosen makes OK store
    ''' TopN as 0.
    ''' </summary>
    Private Sub optTop_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optTop_1.CheckedChanged, _optTop_0.CheckedChanged
        If eventSender.Checked Then
            txtTop.Enabled = _optTop_1.Checked
            If Not txtTop.Enabled Then txtTop.Text = ""
        End If
    End Sub

    Private Sub cmdSelTab_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelTab.Click
        '=== 选择提取数据的明细表名称====================
        If Not ValidStdApiName() Then
            Exit Sub
        End If


        ' Dts and JoinCond are handed to the table dialog, and the values it returns are written
        ' back only on OK. sOldDts keeps the previous list for the cleanup below.
        Dim dlgTabs As New frmDgn_TRule_Table
        Dim lRecnum As Integer
        Dim oExp As New cExpressionWrapper
        Dim sLeftTabs As String
        Dim sOldDts As String = ""
        Dim sImp As String
        Dim sNewDts As String = m_oRule.Dts
        sImp = m_oRule.JoinCond

        On Error GoTo errH
        sOldDts = sNewDts
        If dlgTabs.ShowAndReturn(sNewDts, sImp, "", "", True, 0) = Windows.Forms.DialogResult.OK Then
            m_oRule.Dts = sNewDts
            m_oRule.JoinCond = sImp
        End If

        m_oDbTabs = GetDBTabs("")

        ' An empty old list means there was nothing to clean up. SetMinus yields the tables that
        ' were dropped: for example, old "A,B,C" and new "A,C" give "B".
        If sOldDts <> "" And sOldDts <> sNewDts Then
            sLeftTabs = PubFunc.SetMinus(sOldDts, sNewDts, ",")
            If sLeftTabs <> "" Then

                If m_oRule.FilterCond <> "" Then
                    Dim sFilterCond As String = m_oRule.FilterCond
                    oExp.Conn(g_newConnState)
                    oExp.setRt(m_sRtId)
                    ' References to the dropped tables are removed from the filter condition. The
                    ' edited text comes back through sFilterCond, which is then stored on the
                    ' rule.
                    oExp.removeDt(sLeftTabs, sFilterCond, 4)
                    m_oRule.FilterCond = sFilterCond
                End If

                If m_oRule.FillMannerReq.Count > 0 Then
                    ' The loop runs backwards so that RemoveAt does not shift entries that have
                    ' not been checked yet. Each request mapping whose expression uses a dropped
                    ' table is removed.
                    For lRecnum = m_oRule.FillMannerReq.Count - 1 To 0 Step -1
                        With m_oRule.FillMannerReq(lRecnum)
                            If oExp.checkDtInsExp(sLeftTabs, .Expr) Then
                                m_oRule.FillMannerReq.RemoveAt(lRecnum)
                            End If
                        End With
                    Next
                    m_oRule.FillMannerReq.MakeDesc()
                End If
            End If
        End If

        ShowDesc()
exitH:
        dlgTabs = Nothing
        Exit Sub

errH:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume exitH
    End Sub

    ''' <summary>
    ''' The expression dialog edits the rule's filter condition against the selected detail tables
    ''' and report template. On OK only the description is rebuilt, because the form keeps no
    ''' separate copy of the filter.
    ''' </summary>
    Private Sub cmdFilter_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdWhere.Click
        '===设置筛选条件=========================
        If Not ValidStdApiName() Then
            Exit Sub
        End If


        Dim dlgExp As New frmDgn_Exp

        dlgExp.Owner = Me

        On Error GoTo errH
        If dlgExp.ShowAndReturn(
                                m_oRule.FilterCond,
                                False,
                                Enum_ExpDataType.Text,
                                Enum_esExpUseFor.esExp_WebApiReaderFilterCond,
                                Enum_ExpDataType.Text,
                                m_oRule.Dts,
                                m_sRtId,
                                LoadResString("R39941", "筛选条件"),
                                False,
                                0,
                                "",
                                "",
                                "",
                                "",
                                False
                                ) = Windows.Forms.DialogResult.OK Then
            ShowDesc()
        End If

exitH:
        dlgExp = Nothing
        Exit Sub
errH:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume exitH
    End Sub

    Private Sub cmdSelFld_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelFld.Click
        '===选择填充方式=========================

        If Not ValidStdApiName() Then
            Exit Sub
        End If

        Dim dlgFld As New frmDgn_RuleQry_Fld

        dlgFld.Owner = Me

        On Error GoTo errH

        ' The fill-manner dialog is given the current web API's response table names as a comma
        ' list. For an existing rule m_oESWebApi was set in Load, and for a new rule it is set in
        ' cmdSelApi_Click.
        Dim sBtTabs As String
        Dim oTab As ESWebApiTab
        sBtTabs = ""

        For Each oTab In m_oESWebApi.ResponseTabs

            PubFunc.AppItemToList(oTab.TabName, sBtTabs, ",", False)

        Next


        If dlgFld.ShowAndReturn(m_sRtId, m_oRule.FillManner, sBtTabs, "", -1, CESEnum_objType.objType_Report, "") = Windows.Forms.DialogResult.OK Then
            ShowDesc()
        End If

exitH:
        dlgFld = Nothing
        Exit Sub
errH:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume exitH
    End Sub

    ''' <summary>
    ''' Edits the rule's execution condition against its detail tables. As with the filter, OK only
    ''' refreshes the description.
    ''' </summary>
    Private Sub cmdExecCon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExecCon.Click
        '===设置执行条件==============================
        If Not ValidStdApiName() Then
            Exit Sub
        End If

        Dim dlgExp As New frmDgn_Exp

        dlgExp.Owner = Me

        On Error GoTo errH

        If dlgExp.ShowAndReturn(
                               m_oRule.ExecCondition,
                               False,
                               Enum_ExpDataType.Text,
                               Enum_esExpUseFor.esExp_RuleExecLogicExp,
                               Enum_ExpDataType.Text,
                               m_oRule.Dts,
                               m_sRtId,
                               LoadResString("R2700") & " - " & LoadResString("R39942"),
                               False,
                               0,
                               "",
                               "",
                               "",
                               "",
                               False
                               ) = Windows.Forms.DialogResult.OK Then
            ShowDesc()
        End If
exitH:
        dlgExp = Nothing
        Exit Sub

errH:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume exitH
    End Sub

    ''' <summary>
    ''' Called after every edit so the rich-text summary always matches the rule as it is now.
    ''' </summary>
    Private Sub ShowDesc()
        m_oRule.MakeDesc()
        ShowRuleDescription(rtxRule, m_oRule.RuleDesc)
    End Sub


    Private Sub txtTop_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTop.KeyPress
        ' Only digits and backspace (character 8) get through; any other key is replaced with
        ' character 0, which the text box ignores.
        If Not IsNumeric(e.KeyChar) And e.KeyChar <> Convert.ToChar(8) Then
            e.KeyChar = Convert.ToChar(0)
        End If
    End Sub

    ''' <summary>
    ''' Option 8 is the only option that uses the interval, the unit, and the stop and start
    ''' conditions, so their controls are enabled together with it.
    ''' </summary>
    Private Sub _chkop_8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _chkop_8.CheckedChanged
        txtInterval.Enabled = _chkop_8.Checked
        cboInterval.Enabled = _chkop_8.Checked

        btnStopCond.Enabled = _chkop_8.Checked

        rdoAfterExec.Enabled = _chkop_8.Checked
        rdoBeforeExec.Enabled = _chkop_8.Checked

        btnStartCond.Enabled = _chkop_8.Checked
    End Sub

    ''' <summary>
    ''' Returns an empty collection when neither dtNames nor the rule's Dts names any table. A
    ''' Nothing result from the repository is raised as an error for the caller's handler.
    ''' </summary>
    Private Function GetDBTabs(Optional ByVal dtNames As String = "") As ESDBTables
        Dim oTabs As New ESDBTables

        Dim sql As New ESDBTableRepo
        sql.Connect(g_newConnState, "", "")

        Dim sTmp As String = IIf(Len(dtNames) > 0, dtNames, m_oRule.Dts)
        If Len(sTmp) > 0 Then
            Dim oSf As New CESType_FilterTable
            oSf.dtNames = sTmp

            oTabs = sql.GetAll(oSf, False, False)
            If oTabs Is Nothing Then
                Err.Raise(sql.ErrNumber, , sql.ErrDescription)
            End If
        End If

        Return oTabs
    End Function

    Private Sub chkNotAddRcIdRel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNotAddRcIdRel.CheckedChanged
        ' m_bFrmLoaded keeps this message from appearing while SetForm restores a saved rule that
        ' has this box checked.
        If chkNotAddRcIdRel.Checked AndAlso m_bFrmLoaded Then
            EchoMsg(LoadResString("R59907"))
        End If
    End Sub

    ''' <summary>
    ''' Hide and menu are available only when VBA is off and option 0 is on. Checking VBA also
    ''' clears both, so all three are never saved together.
    ''' </summary>
    Private Sub chkAppVBA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAppVBA.CheckedChanged
        chkAppHide.Enabled = Not chkAppVBA.Checked AndAlso _chkop_0.Checked
        chkAppMenu.Enabled = Not chkAppVBA.Checked AndAlso _chkop_0.Checked

        If (chkAppVBA.Checked) Then
            chkAppHide.Checked = False
            chkAppMenu.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The web API the rule currently targets. The fill-manner handler reads its response tables.
    ''' </summary>
    Private m_oESWebApi As ESWebApi
    Private m_oESWebApiRepo As New ESWebApiRepo

    Private Sub cmdSelApi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelApi.Click
        Dim dlg As New frmDgn_SelectWebApi
        Dim nWebApiIdDest As Integer = m_oRule.WebApiIdDest
        Dim sWebApiNameDest As String
        ' The dialog returns the chosen id and name by reference. Nothing on the rule changes
        ' until that API has been loaded and confirmed to be marked as a data source.
        If dlg.ShowAndReturn(nWebApiIdDest, sWebApiNameDest) = Windows.Forms.DialogResult.OK Then
            Dim oNewWebApi As ESWebApi = m_oESWebApiRepo.GetOne(nWebApiIdDest, True)
            If oNewWebApi Is Nothing Then
                EchoError(m_oESWebApiRepo.ErrInfo, 0)
                Exit Sub
            End If
            If Not oNewWebApi.IsDataSource Then
                EchoError(-1, LoadResString("R85648", "选择的WebApi需勾选存入数据库"), "", True, 0)
                Return
            End If
            m_oESWebApi = oNewWebApi

            Dim sOldWebApiName As String = m_oRule.WebApiNameDest
            m_oRule.WebApiIdDest = nWebApiIdDest
            m_oRule.WebApiNameDest = sWebApiNameDest

            ' Fill mappings refer to the old API's fields, so they are cleared when the API name
            ' changes. The descriptions are rebuilt so the summary no longer lists them.
            If sOldWebApiName <> m_oRule.WebApiNameDest Then '改动接口名称时清除旧数据
                If m_oRule.FillManner.Count > 0 Then
                    m_oRule.FillManner.Clear()
                    m_oRule.FillManner.MakeDesc(True)
                End If
                If m_oRule.FillMannerReq.Count > 0 Then
                    m_oRule.FillMannerReq.Clear()
                    m_oRule.FillMannerReq.MakeDesc()
                End If
            End If

            ShowDesc()
        End If
    End Sub

    Private Sub cmdSetManner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetManner.Click
        If Not ValidStdApiName() Then
            Exit Sub
        End If

        Dim dlg As New frmDgn_RuleWebApi_Fill
        dlg.Owner = Me
        With m_oRule

            ' The request-side fill mappings are edited for the chosen web API, together with the
            ' rule's template and detail tables.
            If dlg.ShowAndReturn(.RtId, .WebApiIdDest, .FillMannerReq, .Dts) = Windows.Forms.DialogResult.OK Then
                ShowDesc()
            End If

        End With
        dlg = Nothing
    End Sub

    Private Sub btnStopCond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopCond.Click
        Dim dlgExp As New frmDgn_Exp
        Try
            dlgExp.Owner = Me

            ' Unlike the filter, this condition is edited with an empty detail-table list.
            ' Try/Catch reports errors in place of On Error.
            If dlgExp.ShowAndReturn(
                                                m_oRule.StopCondText,
                                                False,
                                                Enum_ExpDataType.Text,
                                                Enum_esExpUseFor.esExp_RuleExecLogicExp,
                                                Enum_ExpDataType.Text,
                                                "",
                                                m_sRtId,
                                                LoadResString("R2700", "输入表达式") & " - " & LoadResString("R59925", "停止条件"),
                                                False,
                                                0,
                                                "",
                                                "",
                                                "",
                                                "",
                                                False
                                                ) = Windows.Forms.DialogResult.OK Then

                ' The text box must be synced here because OK copies txtStopCond.Text back into
                ' StopCondText. Without this, OK would restore the old text.
                txtStopCond.Text = m_oRule.StopCondText
                ShowDesc()
            End If

        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)

        End Try

        dlgExp = Nothing
    End Sub

    Private Sub btnStartCond_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartCond.Click
        Dim dlgExp As New frmDgn_Exp
        Try
            dlgExp.Owner = Me

            If dlgExp.ShowAndReturn(
                                                m_oRule.StartCondText,
                                                False,
                                                Enum_ExpDataType.Text,
                                                Enum_esExpUseFor.esExp_RuleExecLogicExp,
                                                Enum_ExpDataType.Text,
                                                "",
                                                m_sRtId,
                                                LoadResString("R2700", "输入表达式") & " - " & LoadResString("R59930", "开始条件"),
                                                False,
                                                0,
                                                "",
                                                "",
                                                "",
                                                "",
                                                False
                                                ) = Windows.Forms.DialogResult.OK Then

                ' The text box is synced for the same reason as the stop condition: OK reads
                ' StartCondText back from txtStartCond.Text.
                txtStartCond.Text = m_oRule.StartCondText
                ShowDesc()
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)

        End Try

        dlgExp = Nothing
    End Sub
End Class
End Namespace
