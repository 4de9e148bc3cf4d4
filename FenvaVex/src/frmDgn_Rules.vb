' Lists, adds, edits, deletes, reorders, batch-edits and test-runs the rules attached to one
' report template, whose id is stored by ShowAndReturn before the form loads. Load reads workflow
' and messaging settings once, then loads every rule from the repository into the in-memory XML
' element m_oRulesRoot. It also builds the grid columns and a category tree whose labels carry
' rule counts, and fills the grid by simulating selection of the root node. Selecting a tree node
' filters m_oRulesRoot by the "f" type attribute into the grid, whose hidden columns carry each
' rule's id and type back to the editors. An edit either patches one cached element and its grid
' row or reruns Load, and any saved change sets m_bSaveOccured so that closing increments the
' template version.
Imports CLDBCommon


Namespace FenvaVex
''' <summary>
''' Each grid row mirrors one "r" element under m_oRulesRoot. Any method that changes a rule has to
''' keep the repository, that element and the grid row in step, because tree counts and the ordering
''' check read only the element.
''' </summary>
Friend Class frmDgn_Rules
    Inherits BaseDialogForm
    ''' <summary>
    ''' Grid column indexes, in the same order as the columns created in InitForm_Grd. Name starts
    ''' at 1, so Id is 5 and Type is 7, the same indexes the click handlers use as literal numbers.
    ''' </summary>
    Private Enum CESEnum_GT
        Name = 1
        TypeName
        Action
        Task
        Id
        Desc
        Type
        AppOrd
    End Enum
    ''' <summary>
    ''' Keys of tree nodes that group several rule types. They are negative, so after the "K" prefix
    ''' they never clash with the non-negative type numbers used as keys for the other nodes.
    ''' GetRuleTypeList shows what each group selects.
    ''' </summary>
    Private Enum CESEnum_TN
        NodAll = -1
        NodGet = -2
        NodBack = -3
    End Enum

    ''' <summary>
    ''' Template id the rules belong to; used as the filter or owner in every repository call, so it
    ''' must be set before Load runs.
    ''' </summary>
    Private m_sRtId As String
    Private m_sRtName As String
    ''' <summary>
    ''' Passed unchanged to the query-rule editor in GetFbyRuleType.
    ''' </summary>
    Private m_sSupportsIds As String
    ''' <summary>
    ''' Cache of the template's rules: an "rs" element with one "r" child per rule, carrying n
    ''' (name), t (type name), a (action names), i (id), d (description), f (numeric type), k (task
    ''' names) and s (application order). Tree counts, grid filling and CheckCanOrder read only
    ''' this.
    ''' </summary>
    Private m_oRulesRoot As System.Xml.XmlElement
    'V2.0
    Private m_oRules As New cRules
    Private m_oRepo As New cRuleBaseRepo
    ''' <summary>
    ''' Guards InitPubVar, so workflow and messaging settings are read on the first Load only; later
    ''' reloads rebuild just the data and the controls.
    ''' </summary>
    Private m_bLoaded As Boolean
    Private m_bHasWf As Boolean
    ''' <summary>
    ''' Tasks the current user may operate. It stays Nothing when the template has no workflow and
    ''' is handed unchanged to every editor dialog.
    ''' </summary>
    Private m_oWfTasks As cWfTasks

    'V3.4
    Private m_oWfRepo As New cWorkflowRepo
    ''' <summary>
    ''' Copied from g_oHome at the first load. Together with m_bEmailOpen it decides whether the SMS
    ''' and email tree nodes appear and whether Add is enabled on them.
    ''' </summary>
    Private m_bSMSOpen As Boolean
    Private m_bEmailOpen As Boolean
    ''' <summary>
    ''' True when the rows under the current tree filter may be reordered; set by CheckCanOrder and
    ''' read by CheckCmd.
    ''' </summary>
    Private m_bCanOrder As Boolean
    ''' <summary>
    ''' Marks a row move that is not yet saved. cmdOk is enabled exactly while this is True, and
    ''' tv_AfterSelect offers to save before the grid is refilled.
    ''' </summary>
    Private m_bMove As Boolean

    ''' <summary>
    ''' Set after any successful add, edit, delete, reorder or batch change; FormClosing then
    ''' increments the template version.
    ''' </summary>
    Private m_bSaveOccured As Boolean
    ''' <summary>
    ''' Adds a rule. On a grouping node, or with no node selected (treated as -1, the all node), the
    ''' type picker is shown first and anything but OK ends the handler. On a single-type node the
    ''' matching editor opens directly. If the editor confirms, the whole form is reloaded so the
    ''' new rule reaches the cache, the tree counts and the grid.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        On Error GoTo err_Renamed
        Dim oFrm As New frmDgn_RuleType
        Dim ruleType As Integer
        If Me.tv.SelectedNode Is Nothing Then
            ruleType = -1
        Else
            ' Node names are "K" followed by the key, so Mid from position 2 yields the number:
            ' "K-3" gives -3 (NodBack) and "K4" gives type 4.
            ruleType = CShort(Mid(Me.tv.SelectedNode.Name, 2))
        End If

        If ruleType = CESEnum_TN.NodAll Or ruleType = CESEnum_TN.NodBack Or ruleType = CESEnum_TN.NodGet Then
            'V2.0
            'V3.4
            Select Case oFrm.ShowAndReturn(ruleType, Me.m_bSMSOpen, Me.m_bEmailOpen)
                Case Windows.Forms.DialogResult.OK
                Case Else
                    GoTo exit_Renamed
            End Select
        End If

        If Me.GetFbyRuleType(ruleType) Then
            Me.m_bSaveOccured = True
            ' A full reload is used here, since the new rule's id and attributes are known only to
            ' the repository.
            Me.frmDgn_Rules_Load(Me, New System.EventArgs())
        End If
exit_Renamed:
        oFrm = Nothing
        Exit Sub
err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume exit_Renamed
    End Sub
    'V3.3
    Private Sub CmdCancle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdCancle.Click
        ' Closing through Cancel does not undo rules already saved; FormClosing still increments
        ' the version when m_bSaveOccured is set.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Deletes rules after a confirmation. Each checked row that has an id is deleted from the
    ''' repository, its "r" element is removed from the cache, and the row is removed from the grid.
    ''' The current row is deleted instead only when no row is checked. The exit path recomputes
    ''' ordering and button states, and it runs after an error too.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDel.Click
        On Error GoTo err_Renamed
        Dim nodeRule As System.Xml.XmlElement
        Dim sID As String
        Dim ruleType As Integer
        Dim oRuleBase As New cRuleBase
        Dim oRepo As New cRuleBaseRepo
        Dim i As Integer
        Dim bChkedone As Boolean
        Dim sMsg As String
        ' With an empty grid nothing can be deleted, and no confirmation is shown.
        If Me.grd.RowCount < 1 Then GoTo exit_Renamed

        sMsg = ResourceControl.LoadResString("R36335")
        ' Cancel leaves through Exit Sub and skips the state refresh at exit_Renamed, since
        ' nothing has changed.
        If MsgBox(sMsg, MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, ResourceControl.LoadResString("R36335")) = MsgBoxResult.Cancel Then Exit Sub

        bChkedone = False
        oRepo.Connect(g_newConnState, "", "")

        ' Walks from the last row to the first, so RemoveAt(i) only shifts rows already visited.
        ' Example: with rows 1 and 3 checked, row 3 goes first and row 1 keeps its index.
        For i = Me.grd.RowCount - 1 To 0 Step -1
            If Me.grd.Checked(i) Then
                bChkedone = True
                sID = Me.grd.Text(i, 5)
                ' A checked row without an id is skipped, yet it still counts as checked, so the
                ' current-row fallback below is not taken.
                If sID = "" Then
                    GoTo Continue_Renamed
                End If
                ' Column 7 holds the numeric type and column 1 the name; the repository receives
                ' id, name, type and template id.
                ruleType = Me.grd.Text(i, 7)
                oRuleBase = New cRuleBase
                oRuleBase.RuleId = sID
                oRuleBase.RuleName = Me.grd.Text(i, 1)
                oRuleBase.RuleType = ruleType
                oRuleBase.RtId = Me.m_sRtId
                oRepo.Delete(oRuleBase)

                ' The cached element is found by its "i" attribute; removing it makes the tree
                ' counts, which are computed from the cache, drop the deleted rule.
                nodeRule = CType(Me.m_oRulesRoot.SelectSingleNode("r[@i='" + sID + "']"), System.Xml.XmlElement)

                Me.m_oRulesRoot.RemoveChild(nodeRule)

                Me.grd.Rows.RemoveAt(i)
            End If
Continue_Renamed:
        Next

        ' Fallback when nothing was checked: the row under the cursor goes through the same three
        ' removals.
        If Not bChkedone Then
            sID = Me.grd.Text(Me.grd.CurrentRowIndex, 5)
            If sID = "" Then
                GoTo exit_Renamed
            End If
            ruleType = Me.grd.Text(Me.grd.CurrentRowIndex, 7)
            oRuleBase = New cRuleBase
            oRuleBase.RuleId = sID
            oRuleBase.RuleName = Me.grd.Text(Me.grd.CurrentRowIndex, 1)
            oRuleBase.RuleType = ruleType
            oRuleBase.RtId = Me.m_sRtId
            oRepo.Delete(oRuleBase)

            nodeRule = CType(Me.m_oRulesRoot.SelectSingleNode("r[@i='" + sID + "']"), System.Xml.XmlElement)

            Me.m_oRulesRoot.RemoveChild(nodeRule)

            Me.grd.Rows.RemoveAt(Me.grd.CurrentRowIndex)

        End If

        ' Only the labels are recomputed, not the tree itself, so the selected node and the
        ' expansion stay as they are.
        RefreshTreeRuleCount()

        Me.m_bSaveOccured = True

exit_Renamed:
        'V2.0
        Me.CheckCanOrder()
        Me.CheckState()
        Exit Sub
err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume exit_Renamed
    End Sub

    ''' <summary>
    ''' Rewrites the "(count)" suffix of tree node labels from the cache. Each key is a tree key and
    ''' its value the base label. The Nothing check skips keys with no node in the tree, such as 5
    ''' or 6 when InitForm_Tree left them out. Only the keys listed here are relabelled.
    ''' </summary>
    Private Sub RefreshTreeRuleCount()
        Dim nodeRoot As System.Windows.Forms.TreeNode
        Dim sRootPrefix As String = "K"
        Dim f As Dictionary(Of Integer, String)
        f = New Dictionary(Of Integer, String)
        f.Add(CESEnum_TN.NodAll, ResourceControl.LoadResString(36342))
        f.Add(CESEnum_TN.NodGet, ResourceControl.LoadResString(36343))
        ' Key 0 reuses the NodGet label, and key 9 has a fixed label.
        f.Add(0, ResourceControl.LoadResString(36343))
        f.Add(9, "CAD Reader")
        f.Add(CESEnum_TN.NodBack, ResourceControl.LoadResString(36344))
        f.Add(1, ResourceControl.LoadResString(36345))
        f.Add(3, ResourceControl.LoadResString(36346))
        f.Add(4, ResourceControl.LoadResString(36347))
        f.Add(2, ResourceControl.LoadResString(36348))
        f.Add(7, ResourceControl.LoadResString(36349))
        f.Add(5, ResourceControl.LoadResString(36350))
        f.Add(6, ResourceControl.LoadResString(36351))
        f.Add(11, ResourceControl.LoadResString(36354, "新建消息"))
        f.Add(12, ResourceControl.LoadResString(36362, "新建word"))
        Dim o As KeyValuePair(Of Integer, String)
        For Each o In f
            nodeRoot = Me.tv.GetNode(sRootPrefix & CStr(o.Key))
            If nodeRoot IsNot Nothing Then
                ' Example: with three cached rules having f=4, node "K4" shows its base label
                ' followed by "(3)".
                nodeRoot.Text = o.Value & "(" & GetRuleNum(o.Key) & ")"
            End If
        Next
    End Sub
    ''' <summary>
    ''' Saves the grid's row order as the rule order; with no pending move it only disables the
    ''' button. The ids in column 5 are joined in display order, so rows with ids 12, 7 and 9 give
    ''' "12,7,9". A failed SetRuleOrder is raised with the repository's error.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Dim i As Integer
        Dim sIds As String = ""
        On Error GoTo err_Renamed

        If Not m_bMove Then
            Me.cmdOk.Enabled = False
            Exit Sub
        End If

        With Me.grd
            For i = 0 To .RowCount - 1
                If Len(sIds) > 0 Then sIds = sIds & ","
                sIds = sIds & .Text(i, 5)
            Next i
        End With
        ' Only the rows currently shown are sent. CheckCanOrder permits ordering only on filters
        ' whose rows all belong to one group.
        If Not Me.m_oRepo.SetRuleOrder(sIds) Then
            Err.Raise(Me.m_oRepo.ErrNumber, , Me.m_oRepo.ErrDescription)
        End If
        Me.m_bSaveOccured = True

        ' Rebuilds m_oRulesRoot so its order and "s" values follow the repository; the grid keeps
        ' the rows just saved and the tree is not touched.
        InitForm_Data()
        m_bMove = False
        Me.cmdOk.Enabled = False
        'V3.1


        Exit Sub
err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' Moves the selected rows up one place in the grid only. Nothing is written until cmdOk, and
    ''' m_bMove makes CheckState enable that button.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        On Error GoTo err_Renamed
        Me.grd.UpSelectedRows()

        m_bMove = True
        CheckState()
        'V3.1


        Exit Sub
err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' Moves the selected rows down one place in the grid only; as with cmdUp, the order is stored
    ''' only when cmdOk is pressed.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        On Error GoTo err_Renamed
        With Me.grd
            .DownSelectedRows()
        End With

        m_bMove = True
        CheckState()
        'V3.1

        Exit Sub
err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' Opens the editor matching the rule type and returns True when it closes with OK. ruleId is
    ''' empty for a new rule. Through the ByRef isSaveAs and oRuleDotNet the editors report a
    ''' save-as and hand back the resulting rule object, which cmdUpd_Click uses to patch the cache.
    ''' RTypeDgn_WriteFSO opens nothing, and any unlisted type raises an error whose text ends with
    ''' the type number.
    ''' </summary>
    Private Function GetFbyRuleType(ByVal ruleType As Enum_RuleType, Optional ByVal ruleId As String = "", Optional ByRef isSaveAs As Boolean = False, Optional ByRef oRuleDotNet As cRuleBase = Nothing) As Boolean

        Select Case ruleType
            Case Enum_RuleType.RTypeDgn
                Dim o As New frmDgn_RuleQry
                ' RTypeDgn and RTypeDgn_CadReader share this editor; the seventh argument (False
                ' here, True below) is the only difference between them.
                Return o.ShowAndReturn(ruleId, Me.m_sRtId, m_sRtName, Me.m_bHasWf, Me.m_oWfTasks, Me.m_sSupportsIds, False, isSaveAs, oRuleDotNet, , "") = System.Windows.Forms.DialogResult.OK

            Case Enum_RuleType.RTypeDgn_CadReader
                Dim o As New frmDgn_RuleQry
                Return o.ShowAndReturn(ruleId, Me.m_sRtId, m_sRtName, Me.m_bHasWf, Me.m_oWfTasks, Me.m_sSupportsIds, True, isSaveAs, oRuleDotNet, , "") = System.Windows.Forms.DialogResult.OK

            Case Enum_RuleType.RTypeDgn_Put
                Dim oFrmUpd As New frmDgn_RuleUpd
                Return oFrmUpd.ShowAndReturn(ruleId, Me.m_sRtId, Me.m_bHasWf, Me.m_oWfTasks, isSaveAs, oRuleDotNet) = System.Windows.Forms.DialogResult.OK

            ' Two detail types share one editor, which receives ruleType to tell them apart; the
            ' same holds for the Switch/Label pair and for SMS, email and new-message rules.
            Case Enum_RuleType.RTypeDgn_PutDtDelOneGrp, Enum_RuleType.RTypeDgn_PutDT
                Dim oFrmUpd As New frmDgn_RuleDet
                Return oFrmUpd.ShowAndReturn(ruleId, Me.m_sRtId, m_sRtName, Me.m_bHasWf, Me.m_oWfTasks, ruleType, isSaveAs, oRuleDotNet) = System.Windows.Forms.DialogResult.OK
            Case Enum_RuleType.RTypeDgn_Switch, Enum_RuleType.RTypeDgn_Label
                Dim oFrmUpd As New frmDgn_RuleCase
                Return oFrmUpd.ShowAndReturn(ruleId, Me.m_sRtId, m_sRtName, m_bHasWf, ruleType, Me.m_oWfTasks, isSaveAs, oRuleDotNet) = System.Windows.Forms.DialogResult.OK


            Case Enum_RuleType.RTypeDgn_SMS, Enum_RuleType.RTypeDgn_Email, Enum_RuleType.RTypeDgn_NewMsg
                Dim oFrmUpd As New frmDgn_RuleInsSysDT
                Return oFrmUpd.ShowAndReturn(ruleId, Me.m_sRtId, Me.m_bHasWf, Me.m_oWfTasks, ruleType, isSaveAs, oRuleDotNet) = System.Windows.Forms.DialogResult.OK
            Case Enum_RuleType.RTypeDgn_NewWord
                Dim oFrmUpd As New frmDgn_RuleNewWord
                Return oFrmUpd.ShowAndReturn(ruleId, Me.m_sRtId, m_sRtName, Me.m_bHasWf, Me.m_oWfTasks, isSaveAs, oRuleDotNet) = System.Windows.Forms.DialogResult.OK

            Case Enum_RuleType.eRuleWebApiReader
                Return New frmDgn_RuleWebApiReader().ShowAndReturn(ruleId, Me.m_sRtId, m_sRtName, Me.m_bHasWf, Me.m_oWfTasks, isSaveAs, oRuleDotNet) = System.Windows.Forms.DialogResult.OK
            Case Enum_RuleType.eRuleWebApiWriter
                Return New frmDgn_RuleWebApiWriter().ShowAndReturn(ruleId, Me.m_sRtId, Me.m_bHasWf, Me.m_oWfTasks, isSaveAs, oRuleDotNet) = System.Windows.Forms.DialogResult.OK
            Case Enum_RuleType.eRuleProcedureQry, Enum_RuleType.eRuleProcedureExec
                Return New frmDgn_RuleProcedure().ShowAndReturn(ruleId, ruleType, Me.m_sRtId, m_sRtName, Me.m_bHasWf, Me.m_oWfTasks, isSaveAs, oRuleDotNet) = System.Windows.Forms.DialogResult.OK
            ' Empty branch: the function returns its default value False, so the caller does
            ' nothing.
            Case Enum_RuleType.RTypeDgn_WriteFSO
            Case Else
                Err.Raise(-1, , ResourceControl.LoadResString("R36337", "暂缺 ") & ruleType)
        End Select
    End Function
    ''' <summary>
    ''' Edits the current row's rule and ignores rows with an empty name or id. After OK there are
    ''' two outcomes. A save-as created a new rule, so the whole form reloads. Otherwise the
    ''' existing "r" element is rewritten from the returned rule object and only that grid row is
    ''' refreshed, which keeps the filter and the position.
    ''' </summary>
    Private Sub cmdUpd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpd.Click
        If Me.grd.CurrentRowIndex < 0 Or Me.grd.Text(Me.grd.CurrentRowIndex, 1) = "" Then Exit Sub

        Dim nodeRule As System.Xml.XmlElement
        Dim ruleType As Enum_RuleType
        Dim sID As String
        Dim oRuleBase As cRuleBase = Nothing
        Dim bChkedone As Boolean
        Dim bSaveAs As Boolean
        sID = ""
        On Error GoTo err_Renamed
        ' Column 7 holds the numeric type ("f"), which picks the editor in GetFbyRuleType.
        ruleType = CInt(Me.grd.Text(Me.grd.CurrentRowIndex, 7))
        sID = Me.grd.Text(Me.grd.CurrentRowIndex, 5)
        If sID = "" Then
            Exit Sub
        End If

        bChkedone = False
        bSaveAs = False
        If Me.GetFbyRuleType(ruleType, sID, bSaveAs, oRuleBase) Then
            Me.m_bSaveOccured = True
            If bSaveAs Then
                Me.frmDgn_Rules_Load(Me, New System.EventArgs())
            Else
                nodeRule = CType(Me.m_oRulesRoot.SelectSingleNode("r[@i='" + sID + "']"), System.Xml.XmlElement)

                ' Every type, listed or not, gets the same SetNode_new refresh.
                Select Case ruleType
                    Case Enum_RuleType.RTypeBackwriteFSO, Enum_RuleType.RTypeDgn, Enum_RuleType.RTypeDgn_LookUp, Enum_RuleType.RTypeDgn_PutDT, Enum_RuleType.RTypeDgn_Switch, Enum_RuleType.RTypeDgn_Summary, Enum_RuleType.RTypeDgn_SMS, Enum_RuleType.RTypeDgn_Email, Enum_RuleType.RTypeDgn_Put, Enum_RuleType.RTypeDgn_CadReader, Enum_RuleType.RTypeDgn_NewMsg, Enum_RuleType.RTypeDgn_NewWord
                        Me.SetNode_new(nodeRule, oRuleBase)
                    Case Else
                        Me.SetNode_new(nodeRule, oRuleBase)
                End Select
                ' The current row index is still valid here because the grid has not been
                ' refilled.
                SetGrid1Row(Me.grd.CurrentRowIndex, nodeRule)
                CheckState()
            End If
        End If
exit_Renamed:
        Exit Sub
err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume exit_Renamed
    End Sub

    ''' <summary>
    ''' Runs on first show and is also called directly to reload after adds, save-as and some batch
    ''' edits. InitForm rebuilds the cache, columns, tree and search box. The root node's
    ''' AfterSelect is then simulated so the grid lists all rules and the buttons are set. On an
    ''' error the save button is disabled.
    ''' </summary>
    Private Sub frmDgn_Rules_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo err_Renamed
        ' Workflow and messaging settings are read only once per form instance; reloads skip this
        ' step.
        If Not m_bLoaded Then
            InitPubVar()
            m_bLoaded = True
        End If
        Call InitForm()
        tv_AfterSelect(Me.tv, New System.Windows.Forms.TreeViewEventArgs(Me.tv.Nodes.Item(0)))
        Exit Sub
err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Me.cmdOk.Enabled = False
    End Sub

    ''' <summary>
    ''' Reads SMS and email availability and whether the template has a workflow. Operable tasks are
    ''' fetched only when there is a workflow, and a Nothing result becomes an error with the
    ''' workflow repository's number and text. m_sRtId must already be set.
    ''' </summary>
    Private Sub InitPubVar()
        m_bSMSOpen = g_oHome.UseSms
        m_bEmailOpen = g_oHome.UseSmtp
        m_oWfRepo.Connect(g_newConnState, "", "")
        m_bHasWf = m_oWfRepo.HasWorkflow(m_sRtId)
        If m_bHasWf Then
            m_oWfTasks = m_oWfRepo.GetWftsUserCanOperator(Me.m_sRtId)
            If m_oWfTasks Is Nothing Then
                Err.Raise(m_oWfRepo.ErrNumber, , m_oWfRepo.ErrDescription)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the cache must be filled before the tree, whose labels count cached rules,
    ''' and the grid must have its columns before the search box is bound to it.
    ''' </summary>
    Private Sub InitForm()
        InitForm_Data()
        InitForm_Grd()
        InitForm_Tree()
        InitForm_SearchBox()

    End Sub
    ''' <summary>
    ''' Creates eight columns in the order of CESEnum_GT. The id, desc, type and apporder columns
    ''' have width 0, so they are hidden but still readable through grd.Text.
    ''' </summary>
    Private Sub InitForm_Grd()
        Dim oGrid As Ocx11.MyGrid

        ' Columns are cleared first because InitForm runs again on every reload.
        grd.ClearCols()
        oGrid = grd

        With oGrid
            .AddCol(ResourceControl.LoadResString("R36338"), 100, , , System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R36339"), 100, , , System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R36340"), 150, , , System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R36341"), 100, , , System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol("id", 0, , , System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol("desc", 0, , , System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol("type", 0, , , System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
            .AddCol("apporder", 0, , , System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal)
        End With
        oGrid = Nothing
    End Sub
    ''' <summary>
    ''' Builds the category tree. The root K-1 (all rules) has the children K0 and K-3. Under K-3
    ''' hang types 1, 3, 4, 2 and 7, types 5 and 6 when allowed, type 11, and type 12 when allowed.
    ''' The WebApi and stored-procedure types hang directly under the root. Every label ends with
    ''' the number of cached rules for its key.
    ''' </summary>
    Private Sub InitForm_Tree()
        Dim nodeRoot As String
        Dim nodeId As String
        Dim sRootPrefix As String
        sRootPrefix = "K"


        ' Cleared on reload, so the same keys are not added a second time.
        If Me.tv.Nodes.Count > 0 Then Me.tv.Clear()

        With Me.tv
            nodeRoot = sRootPrefix & CStr(CESEnum_TN.NodAll)
            .AddNode(nodeRoot, ResourceControl.LoadResString("R36342") & "(" & GetRuleNum() & ")", "", "", "", False, False, False, Nothing)

            nodeId = sRootPrefix & CStr(0)
            .AddNode(nodeId, ResourceControl.LoadResString("R36343") & "(" & GetRuleNum(CStr(0)) & ")", nodeRoot, "", "", False, False, False, Nothing)
            nodeId = sRootPrefix & CStr(CESEnum_TN.NodBack)
            .AddNode(nodeId, ResourceControl.LoadResString("R36344") & "(" & GetRuleNum(CStr(CESEnum_TN.NodBack)) & ")", nodeRoot, "", "", False, False, False, Nothing)

            ' From here on nodeRoot names the K-3 node, so the types below become its children,
            ' and K-3 is the node expanded at the end.
            nodeRoot = sRootPrefix & CStr(CESEnum_TN.NodBack)
            nodeId = sRootPrefix & CStr(1)
            .AddNode(nodeId, ResourceControl.LoadResString("R36345") & "(" & GetRuleNum(CStr(1)) & ")", nodeRoot, "", "", False, False, False, Nothing)
            nodeId = sRootPrefix & CStr(3)
            .AddNode(nodeId, ResourceControl.LoadResString("R36346") & "(" & GetRuleNum(CStr(3)) & ")", nodeRoot, "", "", False, False, False, Nothing)
            nodeId = sRootPrefix & CStr(4)
            .AddNode(nodeId, ResourceControl.LoadResString("R36347") & "(" & GetRuleNum(CStr(4)) & ")", nodeRoot, "", "", False, False, False, Nothing)
            nodeId = sRootPrefix & CStr(2)
            .AddNode(nodeId, ResourceControl.LoadResString("R36348") & "(" & GetRuleNum(CStr(2)) & ")", nodeRoot, "", "", False, False, False, Nothing)
            nodeId = sRootPrefix & CStr(7)
            .AddNode(nodeId, ResourceControl.LoadResString("R36349") & "(" & GetRuleNum(CStr(7)) & ")", nodeRoot, "", "", False, False, False, Nothing)


            ' The SMS node appears when SMS is enabled or when type 5 rules already exist, so
            ' existing rules stay reachable; CheckState disables Add on it while SMS is off. The
            ' email node at 6 follows the same rule.
            If Me.m_bSMSOpen Or Me.GetRuleNum(CStr(5)) > 0 Then
                nodeId = sRootPrefix & CStr(5)
                .AddNode(nodeId, ResourceControl.LoadResString("R36350") & "(" & GetRuleNum(CStr(5)) & ")", nodeRoot, "", "", False, False, False, Nothing)
            End If
            If Me.m_bEmailOpen Or Me.GetRuleNum(CStr(6)) > 0 Then
                nodeId = sRootPrefix & CStr(6)
                .AddNode(nodeId, ResourceControl.LoadResString("R36351") & "(" & GetRuleNum(CStr(6)) & ")", nodeRoot, "", "", False, False, False, Nothing)
            End If

            nodeId = sRootPrefix & CStr(11)
            .AddNode(nodeId, ResourceControl.LoadResString("R36354", "新建消息") & "(" & GetRuleNum(CStr(11)) & ")", nodeRoot, "", "", False, False, False, Nothing)

            ' The type 12 node is added only when the login's feature level is above 3.
            If g_newConnState.loginInfo.feature > 3 Then
                nodeId = sRootPrefix & CStr(12)
                .AddNode(nodeId, ResourceControl.LoadResString("R36362", "新建word") & "(" & GetRuleNum(CStr(12)) & ")", nodeRoot, "", "", False, False, False, Nothing)
            End If
            ' WebApi formulas (read into the form, send the form) and stored-procedure ones (a query fills the form, a call only runs it)
            For Each t As Integer In New Integer() {Enum_RuleType.eRuleWebApiReader, Enum_RuleType.eRuleWebApiWriter, Enum_RuleType.eRuleProcedureQry, Enum_RuleType.eRuleProcedureExec}
                ' Attached to the root key explicitly, because nodeRoot now names the K-3 node.
                ' Labels come from GetRuleTypeName.
                .AddNode(sRootPrefix & CStr(t), GetRuleTypeName(t) & "(" & GetRuleNum(CStr(t)) & ")", sRootPrefix & CStr(CESEnum_TN.NodAll), "", "", False, False, False, Nothing)
            Next
            .Nodes.Item(0).Expand()
            .GetNode(nodeRoot).Expand()
        End With

    End Sub
    'V2.0
    Private Sub InitForm_Data()
        ' Reloads all rules of the template from the repository and rebuilds m_oRulesRoot inside a
        ' new XmlDocument, one "r" element per rule in the repository's order. GetAll returns
        ' Nothing on failure, which is raised with the repository's error. The grid and the tree
        ' are not touched.
        Dim node As System.Xml.XmlElement
        Dim i As Integer
        Dim docXML As New System.Xml.XmlDocument
        Dim f As CESType_FilterRule
        Me.m_oRulesRoot = docXML.CreateElement("rs")
        Me.m_oRepo.Connect(g_newConnState, "", "")
        f = New CESType_FilterRule
        f.rtIds = Me.m_sRtId
        If Me.m_oRules.Count > 0 Then Me.m_oRules.Clear()
        Me.m_oRules = m_oRepo.GetAll(f)
        If Me.m_oRules Is Nothing Then
            Err.Raise(Me.m_oRepo.ErrNumber, , Me.m_oRepo.ErrDescription)
        End If
        For i = 0 To Me.m_oRules.Count - 1
            node = docXML.CreateElement("r")
            Me.m_oRulesRoot.AppendChild(node)
            SetNode_new(node, m_oRules.Item(i))

        Next
    End Sub
    ''' <summary>
    ''' Binds the search box to the grid; FillGrid resets it each time it refills the rows.
    ''' </summary>
    Private Sub InitForm_SearchBox()
        SearchBox.Grid = Me.grd
    End Sub

    Private Sub ResetSearchBox()
        SearchBox.Reset()
    End Sub

    ''' <summary>
    ''' Writes one rule into its cache element. Op is a comma list of action codes, each turned into
    ''' a display name. For RTypeDgn, code 8 has its own string and any other code n loads "R" plus
    ''' 36303+n, so 2 gives R36305. For other types, 4 gives R36303, 5 gives R36304 and any other n
    ''' gives "R" plus 36311+n, so 1 gives R36312.
    ''' </summary>
    Private Sub SetNode_new(ByRef oNode As System.Xml.XmlElement, ByRef rule As cRuleBase)
        Dim s() As String
        Dim i As Integer
        Dim sTus As String


        sTus = ""
        With rule
            s = Split(.Op, ",")
            For i = 0 To UBound(s)
                If .RuleType = Enum_RuleType.RTypeDgn Then
                    If s(i) = 8 Then
                        sTus = sTus & "," & ResourceControl.LoadResString("R39994", "定时执行")
                    Else
                        sTus = sTus & "," & ResourceControl.LoadResString("R" & (36303 + CInt(s(i))))
                    End If
                Else
                    If s(i) = 4 Then
                        sTus = sTus & "," & ResourceControl.LoadResString("R36303")
                    ElseIf s(i) = 5 Then
                        sTus = sTus & "," & ResourceControl.LoadResString("R36304")
                    Else
                        sTus = sTus & "," & ResourceControl.LoadResString("R" & (36311 + CInt(s(i))))
                    End If
                End If

            Next i

            ' Each name was appended after a comma; Mid from position 2 drops the first comma, so
            ' ",A,B" becomes "A,B".
            If Len(sTus) > 0 Then sTus = Mid(sTus, 2)


            oNode.SetAttribute("n", .RuleName)
            oNode.SetAttribute("t", GetRuleTypeName(.RuleType))
            oNode.SetAttribute("a", sTus)
            oNode.SetAttribute("i", .RuleId)
            oNode.SetAttribute("d", .RuleDesc)
            'V2.0
            oNode.SetAttribute("f", CStr(.RuleType))
            ' "k" receives the rule's WftNames and ends up in grid column 4.
            oNode.SetAttribute("k", .WftNames)
            oNode.SetAttribute("s", .AppOrder)
        End With

    End Sub

    'V2.0
    Private Function GetRuleTypeName(ByVal ruleType As Integer) As String
        ' Display name for a numeric type. Types 0 to 7 map to consecutive resources "R" plus
        ' 36315+type, so 3 gives R36318. The other known types have their own resource with
        ' fallback text, and CadReader has a fixed text. Any other value throws, which makes
        ' SetNode_new and InitForm_Tree fail for that rule.
        Dim tmp As String
        tmp = ""
        Select Case ruleType
            Case 0, 1, 2, 3, 4, 5, 6, 7
                tmp = ResourceControl.LoadResString("R" & (36315 + ruleType))
            Case Enum_RuleType.RTypeDgn_NewMsg
                tmp = ResourceControl.LoadResString("R36355", "回写(新建消息)")
            Case Enum_RuleType.RTypeDgn_CadReader
                tmp = "CADReader"
            Case Enum_RuleType.RTypeDgn_NewWord
                tmp = ResourceControl.LoadResString("R36363", "回写(新建word)")
            Case Enum_RuleType.eRuleWebApiReader
                tmp = ResourceControl.LoadResString("36376", "OpenApi 查询")
            Case Enum_RuleType.eRuleWebApiWriter
                tmp = ResourceControl.LoadResString("36377", "OpenApi 调用")
            Case Enum_RuleType.eRuleProcedureQry
                tmp = ResourceControl.LoadResString("R86900", "存储过程/函数查询")
            Case Enum_RuleType.eRuleProcedureExec
                tmp = ResourceControl.LoadResString("R86901", "执行存储过程/函数")
            Case Else
                Throw New Exception("Unknown type")
        End Select
        GetRuleTypeName = tmp
    End Function
    ''' <summary>
    ''' Counts cached rules for a tree key through GetRuleTypeList; an empty flag counts them all.
    ''' It returns 0 when the cache is not built yet, and 0 after an error, which is shown to the
    ''' user.
    ''' </summary>
    Private Function GetRuleNum(Optional ByVal sFlag As String = "") As Short
        Dim myNodes As System.Xml.XmlNodeList
        ' Before InitForm_Data has run the function exits with its default value 0.
        If m_oRulesRoot Is Nothing Then Exit Function

        On Error GoTo err_Renamed
        myNodes = GetRuleTypeList(sFlag)
        If myNodes Is Nothing Then
            GetRuleNum = 0
        Else
            GetRuleNum = myNodes.Count
        End If
exit_Renamed:
        myNodes = Nothing
        Exit Function
err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume exit_Renamed
    End Function
    ''' <summary>
    ''' Up and Down are enabled only when the filter allows ordering and the grid has rows: Up when
    ''' the current row is not the first, Down when it is not the last. Example: with 3 rows and row
    ''' 2 current, Up is on and Down is off.
    ''' </summary>
    Private Sub CheckCmd()
        'V2.0
        'V3.1
        Dim i As Integer
        If Not Me.m_bCanOrder Then
            Me.cmdUp.Enabled = False
            Me.cmdDown.Enabled = False
            Exit Sub
        End If

        With Me.grd
            i = Me.grd.CurrentRowIndex
            If .RowCount <= 0 Then
                Me.cmdUp.Enabled = False
                Me.cmdDown.Enabled = False
            Else
                Me.cmdUp.Enabled = (i > 0)
                Me.cmdDown.Enabled = (i < .RowCount - 1)
            End If
        End With
    End Sub
    ''' <summary>
    ''' Decides whether the listed rows may be reordered. On the fetch or write-back node the answer
    ''' is always yes. On the all node it is yes only with two or more rules that all share one
    ''' group: either none has f 0 or 9, or all have. The type 0 node also allows it; other type
    ''' nodes or no selection leave it False. Example: rules with f 0 and f 3 together on the all
    ''' node give False.
    ''' </summary>
    Private Sub CheckCanOrder()
        Me.m_bCanOrder = False
        If Me.tv.SelectedNode Is Nothing Then Exit Sub

        Select Case Mid(Me.tv.SelectedNode.Name, 2)
            Case CStr(CESEnum_TN.NodGet), CStr(CESEnum_TN.NodBack)
                Me.m_bCanOrder = True
            Case CStr(CESEnum_TN.NodAll)
                If Me.m_oRulesRoot.ChildNodes.Count <= 1 Then Exit Sub

                If Me.m_oRulesRoot.SelectSingleNode("r[@f=0 or @f = 9]") Is Nothing Then
                    Me.m_bCanOrder = True
                    Exit Sub
                End If
                If Me.m_oRulesRoot.SelectSingleNode("r[@f!=0 and @f!=9]") Is Nothing Then
                    Me.m_bCanOrder = True
                    Exit Sub
                End If

            ' The key is text such as "0"; comparing it with 0 matches the node K0.
            Case 0
                Me.m_bCanOrder = True
        End Select
    End Sub
    'V2.0
    Private Sub frmDgn_Rules_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' If anything was saved, the template version is incremented before the form closes. If
        ' that fails, the error is shown and closing is cancelled, so the form stays open and the
        ' next close attempt tries again.
        Dim oTmp As New cTmpRepo
        If Me.m_bSaveOccured Then
            oTmp.Connect(g_newConnState, "", "")
            If Not oTmp.IncrementVer(m_sRtId) Then
                ErrorControl.EchoError(oTmp.ErrNumber, oTmp.ErrDescription, Me.Text, True, 0)
                eventArgs.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Edits the row only when Update is enabled; CheckState runs first so the button state
    ''' reflects the clicked row.
    ''' </summary>
    Private Sub grd_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick
        On Error GoTo err_Renamed
        CheckState()
        If Me.cmdUpd.Enabled Then
            cmdUpd_Click(Me.cmdUpd, New System.EventArgs())
            Exit Sub
        End If

        Exit Sub
err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub
    ''' <summary>
    ''' Keeps the buttons and the description box in step with the current row.
    ''' </summary>
    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        On Error GoTo err_Renamed
        CheckState()

        Exit Sub
err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)

    End Sub
    ''' <summary>
    ''' Refills the grid for the chosen node. A pending reorder is offered for saving first, because
    ''' refilling the grid discards the moved rows; either way the pending flag is cleared. Key "-1"
    ''' shows all rules under a fixed caption, and every other key, grouping keys included, goes to
    ''' FillGrid as text.
    ''' </summary>
    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        Dim sff As String
        On Error GoTo err_Renamed
        If Me.cmdOk.Enabled Then
            If MsgBox(ResourceControl.LoadResString("R36352"), MsgBoxStyle.YesNo, ResourceControl.LoadResString("R14")) = MsgBoxResult.Yes Then Me.cmdOk_Click(Me.cmdOk, New System.EventArgs())
            Me.cmdOk.Enabled = False
            Me.m_bMove = False
        End If

        Me.lblType.Text = e.Node.Text & ":"
        sff = Mid(e.Node.Name, 2)

        Select Case sff
            Case CStr(-1)
                FillGrid()
                Me.lblType.Text = ResourceControl.LoadResString("R36353")
            Case Else
                FillGrid(sff)
        End Select
        CheckCanOrder()
        CheckState()


        Exit Sub
err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)


    End Sub
    Private Function GetRuleTypeList(Optional ByVal sFlag As String = "") As System.Xml.XmlNodeList
        If sFlag = "" OrElse sFlag = CType(CESEnum_TN.NodAll, String) Then
            GetRuleTypeList = Me.m_oRulesRoot.ChildNodes
        Else
            If sFlag = CType(CESEnum_TN.NodGet, String) Then
                GetRuleTypeList = Me.m_oRulesRoot.SelectNodes("r[@f = 0 or @f = 9]")
            ElseIf sFlag = CType(CESEnum_TN.NodBack, String) Then
                GetRuleTypeList = Me.m_oRulesRoot.SelectNodes("r[@f != 0 and @f != 9]")
            Else
                GetRuleTypeList = Me.m_oRulesRoot.SelectNodes("r[@f=" & sFlag & "]")
            End If
        End If
    End Function
    'V1.6
    Private Sub FillGrid(Optional ByVal sFlag As String = "")
        ' Fills the grid from the cache for a tree key. The search box is reset first, then the
        ' row count is set to 0 and then to the match count, discarding old rows. Each row is
        ' written by SetGrid1Row in cache order, and with no matches the grid stays empty.
        Dim rows As System.Xml.XmlNodeList
        Dim i As Integer
        Dim oNode As System.Xml.XmlElement

        If m_oRulesRoot Is Nothing Then Exit Sub

        On Error GoTo err_Renamed

        Call ResetSearchBox()


        rows = GetRuleTypeList(sFlag)
        If rows Is Nothing Then GoTo exit_Renamed

        i = rows.Count
        With Me.grd
            .RowCount = 0
            .RowCount = i
            If i = 0 Then GoTo exit_Renamed
            With Me.grd
                ' The upper bound i - 1 is evaluated once, before i is reused as the loop counter,
                ' so every matched row is visited.
                For i = 0 To i - 1
                    oNode = CType(rows.Item(i), System.Xml.XmlElement)
                    SetGrid1Row(i, oNode)

                Next i
            End With
        End With

exit_Renamed:
        oNode = Nothing
        rows = Nothing
        Exit Sub
err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume exit_Renamed
    End Sub

    ''' <summary>
    ''' Copies one cache element into grid row i. The hidden columns 5 and 7 (id and numeric type)
    ''' are what the edit, delete, order and execute handlers read back; column 8 is not filled
    ''' here.
    ''' </summary>
    Private Sub SetGrid1Row(ByVal i As Integer, ByRef oNode As System.Xml.XmlElement)
        With Me.grd
            .Text(i, 1) = oNode.GetAttribute("n")
            .Text(i, 2) = oNode.GetAttribute("t")
            .Text(i, 3) = oNode.GetAttribute("a")
            .Text(i, 5) = oNode.GetAttribute("i")
            .Text(i, 6) = oNode.GetAttribute("d")
            .Text(i, 7) = oNode.GetAttribute("f")
            .Text(i, 4) = oNode.GetAttribute("k")
        End With
    End Sub
    'V2.0
    Private Sub CheckState()
        'V4.4
        Dim ruleType As Integer
        If Not Me.tv.SelectedNode Is Nothing Then
            ' On a grouping node the key is negative, so the Add check below falls to Case Else.
            ruleType = Mid(Me.tv.SelectedNode.Name, 2)
        End If
        Call CheckCmd()
        With Me.grd
            If Me.grd.RowCount > 0 Then
                cmdUpdateBatch.Visible = Me.grd.ChkMultiSelect
                Me.cmdUpd.Enabled = (.Text(.CurrentRowIndex, 1) <> "")
                Me.cmdDel.Enabled = (.Text(.CurrentRowIndex, 1) <> "")
                ' The description box shows the hidden column 6 ("d") of the current row.
                ShowRuleDescription(Me.txtRule, .Text(.CurrentRowIndex, 6))
                Me.cmdExec.Enabled = (.Text(.CurrentRowIndex, 7) = "0")
            Else
                cmdUpdateBatch.Visible = False
                Me.cmdUpd.Enabled = False
                Me.cmdDel.Enabled = False
                Me.txtRule.Text = ""
                Me.cmdExec.Enabled = False
            End If
        End With
        Select Case ruleType
            Case 5
                Me.cmdAdd.Enabled = Me.m_bSMSOpen
            Case 6
                Me.cmdAdd.Enabled = Me.m_bEmailOpen
            Case Else
                Me.cmdAdd.Enabled = True
        End Select
        'V5.0
        Me.cmdOk.Enabled = Me.m_bMove
    End Sub
    ''' <summary>
    ''' Stores the template id, name and supported ids before showing the form, because Load and
    ''' every handler read them. In modal use the result is returned after the form closes.
    ''' Otherwise the form is shown modeless and owned by the Excel window through its handle, and
    ''' the return value is whatever DialogResult holds at that moment.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal rtId As String, ByVal rtName As String, ByVal supportsIds As String, Optional ByVal modal As Boolean = True) As System.Windows.Forms.DialogResult
        m_sRtId = rtId
        m_sRtName = rtName
        m_sSupportsIds = supportsIds
        If modal Then
            MyBase.ShowAndReturn()
            ShowAndReturn = Me.DialogResult
        Else
            Me.Show(New WindowWrapper(CType(AppInstance.ExcelAppHwnd, System.IntPtr)))
            ShowAndReturn = Me.DialogResult
        End If
    End Function

    ''' <summary>
    ''' Batch-edits the checked rules, which must all share one type. The first checked row sets
    ''' curType, and a later row of a different type shows a message and stops. With nothing
    ''' checked, curType stays -1 and sIds stays empty, so the "select rules" message is shown. The
    ''' Summary and WriteFSO types do nothing.
    ''' </summary>
    Private Sub cmdUpdateBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdateBatch.Click
        Try
            Dim curType As Integer = -1
            For i As Integer = 0 To grd.RowCount - 1
                If grd.Checked(i) Then
                    If curType = -1 Then
                        curType = grd.Text(i, CESEnum_GT.Type)
                    Else
                        If curType <> grd.Text(i, CESEnum_GT.Type) Then
                            ErrorControl.EchoMsg(ResourceControl.LoadResString("R36361", "批量修改表间公式时，所选的表间公式必须同类型"))
                            Exit Sub
                        End If
                    End If
                End If
            Next
            Dim sIds As String = ""
            For i As Integer = 0 To grd.RowCount - 1
                If grd.Checked(i) Then
                    ' Only the ids of checked rows are joined, as a comma list handed to the
                    ' type's batch dialog.
                    sIds = PubFunc.AppItemToList(grd.Text(i, CESEnum_GT.Id), sIds, ",", False)
                End If
            Next
            If sIds = "" Then
                ErrorControl.EchoMsg(ResourceControl.LoadResString("R36357", "请选择要批量修改的表间公式"))
                Exit Sub
            End If
            Select Case curType
                Case Enum_RuleType.RTypeDgn, Enum_RuleType.RTypeDgn_CadReader
                    Me.RuleQryBatchUpdate(sIds)
                Case Enum_RuleType.RTypeDgn_Put
                    RuleUpd(sIds)
                Case Enum_RuleType.RTypeDgn_PutDT, Enum_RuleType.RTypeDgn_PutDtDelOneGrp
                    RuleInsDetail(sIds, curType)
                Case Enum_RuleType.RTypeDgn_Switch, Enum_RuleType.RTypeDgn_Label
                    RuleNewCase(sIds, curType)
                Case Enum_RuleType.RTypeDgn_SMS, Enum_RuleType.RTypeDgn_Email, Enum_RuleType.RTypeDgn_NewMsg
                    RuleInsSysDTBatch(sIds, curType)
                Case Enum_RuleType.RTypeDgn_NewWord
                    RuleNewWord(sIds)
                Case Enum_RuleType.eRuleWebApiReader
                    ' The WebApi reader and procedure query batch dialogs return a Boolean, while
                    ' the writer and exec ones return a DialogResult; all four reload the whole
                    ' form after success.
                    If New frmDgn_RuleWebApiReaderBatch().ShowAndReturn(sIds, m_bHasWf, m_oWfTasks, m_sRtId) Then Me.m_bSaveOccured = True : Me.frmDgn_Rules_Load(Me, New System.EventArgs())
                Case Enum_RuleType.eRuleWebApiWriter
                    If New frmDgn_RuleWebApiWriterBatch().ShowAndReturn(sIds, m_bHasWf, m_oWfTasks) = System.Windows.Forms.DialogResult.OK Then Me.m_bSaveOccured = True : Me.frmDgn_Rules_Load(Me, New System.EventArgs())
                Case Enum_RuleType.eRuleProcedureQry
                    If New frmDgn_RuleProcedureQryBatch().ShowAndReturn(sIds, m_bHasWf, m_oWfTasks, m_sRtId) Then Me.m_bSaveOccured = True : Me.frmDgn_Rules_Load(Me, New System.EventArgs())
                Case Enum_RuleType.eRuleProcedureExec
                    If New frmDgn_RuleProcedureUpdBatch().ShowAndReturn(sIds, m_bHasWf, m_oWfTasks) = System.Windows.Forms.DialogResult.OK Then Me.m_bSaveOccured = True : Me.frmDgn_Rules_Load(Me, New System.EventArgs())
                Case Enum_RuleType.RTypeDgn_Summary
                Case Enum_RuleType.RTypeDgn_WriteFSO
            End Select
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' After the batch dialog confirms, only the affected rules are read again by id and their
    ''' cache elements rewritten; then the grid is refilled for the current node. The tree labels
    ''' are left unchanged. The other batch helpers below follow the same pattern.
    ''' </summary>
    Private Sub RuleQryBatchUpdate(ByVal ruleIds As String)
        Dim oFrm As New frmDgn_RuleUpdBatch
        If oFrm.ShowAndReturn(ruleIds, Me.m_bHasWf, Me.m_oWfTasks) Then
            Me.m_bSaveOccured = True

            Dim sel As System.Xml.XmlElement = Nothing

            Dim oRules As cRuleQrys
            Dim oRule As cRuleQry

            oRules = SimpleQry.GetRuleQrys(ruleIds)
            For Each oRule In oRules
                sel = CType(Me.m_oRulesRoot.SelectSingleNode("r[@i='" + oRule.RuleId + "']"), System.Xml.XmlElement)
                Me.SetNode_new(sel, oRule)
            Next
            RefreshGrid()
        End If
    End Sub
    ''' <summary>
    ''' Refills the grid for the tree's current node, using the empty key (all rules) when there is
    ''' none, and then recomputes ordering and button state.
    ''' </summary>
    Private Sub RefreshGrid()
        Dim ruleType As String = ""
        If Me.tv.CurrentNode Is Nothing Then
            ruleType = ""
        Else
            ruleType = Mid(Me.tv.CurrentNode.Name, 2)
        End If
        FillGrid(ruleType)
        CheckCanOrder()
        CheckState()
    End Sub

    ''' <summary>
    ''' Batch refresh for RTypeDgn_Put rules, re-read through GetRuleUpds.
    ''' </summary>
    Private Sub RuleUpd(ByVal ruleIds As String)
        Dim oFrm As New frmDgn_RuleUpd1Batch
        If oFrm.ShowAndReturn(ruleIds, Me.m_bHasWf, Me.m_oWfTasks) = Windows.Forms.DialogResult.OK Then

            Me.m_bSaveOccured = True

            Dim sel As System.Xml.XmlElement = Nothing

            Dim oRules As cRuleUpds
            Dim oRule As cRuleUpd

            oRules = SimpleQry.GetRuleUpds(ruleIds)
            For Each oRule In oRules
                sel = CType(Me.m_oRulesRoot.SelectSingleNode("r[@i='" + oRule.RuleId + "']"), System.Xml.XmlElement)
                Me.SetNode_new(sel, oRule)
            Next
            RefreshGrid()
        End If
    End Sub

    ''' <summary>
    ''' PutDT and PutDtDelOneGrp share one batch dialog but are re-read through different queries;
    ''' any other type only refills the grid.
    ''' </summary>
    Private Sub RuleInsDetail(ByVal ruleIds As String, ByVal ruleType As Enum_RuleType)
        Dim oFrm As New frmDgn_RuleDetBatch
        Dim searchResult = oFrm.ShowAndReturn(ruleIds, Me.m_bHasWf, Me.m_oWfTasks, ruleType)
        If searchResult = Windows.Forms.DialogResult.OK Then
            Me.m_bSaveOccured = True

            Dim sel As System.Xml.XmlElement = Nothing

            If ruleType = Enum_RuleType.RTypeDgn_PutDtDelOneGrp Then
                Dim oRules = SimpleQry.GetRuleDelDetails(ruleIds)
                For Each oRule In oRules
                    sel = CType(Me.m_oRulesRoot.SelectSingleNode("r[@i='" + oRule.RuleId + "']"), System.Xml.XmlElement)
                    Me.SetNode_new(sel, oRule)
                Next
            ElseIf ruleType = Enum_RuleType.RTypeDgn_PutDT Then
                Dim oRules = SimpleQry.GetRuleInsDetails(ruleIds)
                For Each oRule In oRules
                    sel = CType(Me.m_oRulesRoot.SelectSingleNode("r[@i='" + oRule.RuleId + "']"), System.Xml.XmlElement)
                    Me.SetNode_new(sel, oRule)
                Next
            End If

            RefreshGrid()
        End If
    End Sub
    ''' <summary>
    ''' Switch and Label rules share one batch dialog; Switch rules are re-read through
    ''' GetRuleNewCases and Label rules through GetRuleDelCases.
    ''' </summary>
    Private Sub RuleNewCase(ByVal ruleIds As String, ByVal ruleType As Enum_RuleType)
        Dim oFrm As New frmDgn_RuleCaseBatch
        Dim searchResult = oFrm.ShowAndReturn(ruleIds, Me.m_bHasWf, Me.m_oWfTasks, ruleType)
        If searchResult = Windows.Forms.DialogResult.OK Then
            Me.m_bSaveOccured = True
            Dim sel As System.Xml.XmlElement = Nothing

            If ruleType = Enum_RuleType.RTypeDgn_Switch Then
                Dim oRules = SimpleQry.GetRuleNewCases(ruleIds)
                For Each oRule In oRules
                    sel = CType(Me.m_oRulesRoot.SelectSingleNode("r[@i='" + oRule.RuleId + "']"), System.Xml.XmlElement)
                    Me.SetNode_new(sel, oRule)
                Next
            ElseIf ruleType = Enum_RuleType.RTypeDgn_Label Then
                Dim oRules = SimpleQry.GetRuleDelCases(ruleIds)
                For Each oRule In oRules
                    sel = CType(Me.m_oRulesRoot.SelectSingleNode("r[@i='" + oRule.RuleId + "']"), System.Xml.XmlElement)
                    Me.SetNode_new(sel, oRule)
                Next
            End If

            RefreshGrid()
        End If
    End Sub

    ''' <summary>
    ''' SMS, email and new-message rules are all re-read through GetRuleInsDTs.
    ''' </summary>
    Private Sub RuleInsSysDTBatch(ByVal ruleIds As String, ByVal ruleType As Enum_RuleType)
        Dim oFrm As New frmDgn_RuleInsSysDTBatch
        Dim searchResult = oFrm.ShowAndReturn(ruleIds, Me.m_bHasWf, Me.m_oWfTasks, ruleType)
        If searchResult = Windows.Forms.DialogResult.OK Then
            Me.m_bSaveOccured = True
            Dim sel As System.Xml.XmlElement = Nothing

            Dim oRules = SimpleQry.GetRuleInsDTs(ruleIds)
            For Each oRule In oRules
                sel = CType(Me.m_oRulesRoot.SelectSingleNode("r[@i='" + oRule.RuleId + "']"), System.Xml.XmlElement)
                Me.SetNode_new(sel, oRule)
            Next

            RefreshGrid()
        End If
    End Sub

    ''' <summary>
    ''' Batch refresh for RTypeDgn_NewWord rules, re-read through GetRuleNewWords.
    ''' </summary>
    Private Sub RuleNewWord(ByVal ruleIds As String)
        Dim oFrm As New frmDgn_RuleNewWordBatch
        Dim searchResult = oFrm.ShowAndReturn(ruleIds, Me.m_bHasWf, Me.m_oWfTasks)
        If searchResult = Windows.Forms.DialogResult.OK Then
            Me.m_bSaveOccured = True

            Dim sel As System.Xml.XmlElement = Nothing

            Dim oRules = SimpleQry.GetRuleNewWords(ruleIds)
            For Each oRule In oRules
                sel = CType(Me.m_oRulesRoot.SelectSingleNode("r[@i='" + oRule.RuleId + "']"), System.Xml.XmlElement)
                Me.SetNode_new(sel, oRule)
            Next
            RefreshGrid()
        End If
    End Sub

    ''' <summary>
    ''' Test-runs the current fetch rule, which has type 0 since Execute is enabled only then,
    ''' against the current database and shows the result rows. Fields used by the execution
    ''' condition and by the rule, plus its input variables, are collected and prompted for.
    ''' Report-field values go to local temporary tables via Data2Local and the rest to the agent's
    ''' InputVar. If a condition exists and is not met, a message is shown and nothing runs.
    ''' </summary>
    Private Sub cmdExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExec.Click
        Try
            Dim oRuleRepo As New cRuleQryRepo
            oRuleRepo.Connect(g_newConnState, "", "")
            Dim oRule = oRuleRepo.GetOne(Me.grd.Text(Me.grd.CurrentRowIndex, 5))
            If oRule Is Nothing Then
                ErrorControl.EchoError(oRuleRepo.ErrNumber, oRuleRepo.ErrDescription, "", True, 0)
                Exit Sub
            End If

            Dim oRtTableRepo = New ESRtTableRepo
            oRtTableRepo.Connect(g_newConnState, "", "")
            '将执行标志设为true，因为执行是执行当前数据库的数据
            Dim oRtts = oRtTableRepo.GetRtTablesOnRt(Me.m_sRtId, True)
            If oRtts Is Nothing Then
                ErrorControl.EchoError(oRtTableRepo.ErrNumber, oRtTableRepo.ErrDescription, "", True, 0)
                Exit Sub
            End If
            Dim now = DateTime.Now
            ' The tick count is the key of this run and is passed unchanged to InitForApp,
            ' Data2Local, AnswerIsTrue and ApplySimple, so every step uses the same key.
            Dim kk = CStr(now.Ticks)
            Dim oRuleAgent As New cRuleAgent
            oRuleAgent.Connect(g_newConnState, "", "", "")
            oRuleAgent.InitForApp(Me.m_sRtId, g_newConnState.loginInfo.userId, "", kk, "", oRtts, Nothing)

            Dim sInputs As String = ""
            Dim sInputValues As String = ""

            If Len(oRule.ExecConSpec) > 0 Then
                Dim xrf = oRuleAgent.getRepVar(oRule.ExecConSpec)
                GetInputFlds(xrf, oRtts, sInputs)
            End If

            Dim xs = oRuleAgent.getRepVar(oRule.RuleSpec)
            GetInputFlds(xs, oRtts, sInputs)

            ' Sorting puts the captions of one table next to each other in the list given to the
            ' input dialog.
            If Not String.IsNullOrEmpty(sInputs) Then
                Dim aTmp() = sInputs.Split(New Char() {","c})
                Array.Sort(Of String)(aTmp)
                sInputs = ""
                For Each s In aTmp
                    PubFunc.AppItemToList(s, sInputs, ",", False)
                Next
            End If

            Dim vars = oRuleAgent.getInputVar(oRule.RuleSpec)
            If Len(vars) > 0 Then PubFunc.AppItemToList(vars, sInputs, ",", False)
            If Not String.IsNullOrEmpty(sInputs) Then
                Dim frm As New frmRun_RuleInput
                ' Cancelling the input dialog ends the run before anything is written.
                If Not frm.ShowAndReturn(sInputs, sInputValues, m_sRtId) = Windows.Forms.DialogResult.OK Then Exit Sub
            End If

            Dim sLocalInputVal = ""
            Dim sServerInputVal = ""
            Dim localPrefix = ResourceControl.LoadResString("R36366", "本报表")
            If Not String.IsNullOrEmpty(sInputValues) Then
                Dim aTmp2 = sInputValues.Split(New Char() {","c})
                For Each v In aTmp2
                    Dim arr = v.Split(New Char() {","c})
                    ' Names starting with the R36366 prefix and a dot, the prefix GetInputFlds
                    ' puts in front of every caption, are report fields and go to the list for
                    ' Data2Local; all other names are input variables for the agent.
                    If arr(0).StartsWith(localPrefix & ".") Then
                        PubFunc.AppItemToList(v, sServerInputVal, ",", False)
                    Else
                        PubFunc.AppItemToList(v, sLocalInputVal, ",", False)
                    End If
                Next
                oRuleAgent.InputVar = sLocalInputVal
            End If
            ' Called even when no values were entered; Data2Local returns at once for an empty
            ' list.
            Data2Local(sServerInputVal, kk, oRtts)


            Dim bConOK = True
            If Len(oRule.ExecConSpec) > 0 Then
                If Not oRuleAgent.AnswerIsTrue(oRule.ExecConSpec, Me.m_sRtId, "", kk, "") Then

                    ' A False answer with ErrNumber 0 means the condition was evaluated and is not
                    ' met; a non-zero number means the evaluation itself failed.
                    If oRuleAgent.ErrNumber <> 0 Then
                        ErrorControl.EchoError(oRuleAgent.ErrNumber, oRuleAgent.ErrDescription, "", True, 0)
                        Exit Sub
                    Else
                        ErrorControl.EchoMsg(ResourceControl.LoadResString("R36367", "不满足执行条件"))
                        Exit Sub
                    End If
                End If
            End If
            Dim oRs = oRuleAgent.ApplySimple(oRule.RuleSpec, CESRunRuleType.Execute, 1, "", "", Me.m_sRtId, kk, oRtts)
            If oRuleAgent.ErrNumber <> 0 Then
                ErrorControl.EchoError(oRuleAgent.ErrNumber, oRuleAgent.ErrDescription, "", True, 0)
            Else
                Dim sFields = ""
                Dim item As ESRuleQry_FillItem
                For Each item In oRule.FillManner
                    ' A fill item's field becomes a result column unless it combines a positive
                    ' HeadMark with the NoHead op: HeadMark 2 with NoHead is left out, while
                    ' HeadMark 0 with NoHead is kept.
                    If item.HeadMark <= 0 OrElse item.Op <> Enum_RuleFillOp.NoHead Then
                        PubFunc.AppItemToList(item.FldName, sFields, ",", False)
                    End If
                Next

                Dim dt = TransData.TransRs(oRs, "", Nothing, 0, 0)

                Dim ofrmDt As New frmPub_DataGrid
                ofrmDt.SetHeader(ResourceControl.LoadResString("R36368", "执行结果"))
                ofrmDt.SetDataSource(dt, "")
                ofrmDt.SetColNames(sFields, ",")
                ofrmDt.ShowDialog()

            End If

        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Adds "prefix.Table.Field:BaseType" entries to sInputs for every field named in an XML
    ''' variable description; an empty string adds nothing. Root children without children list
    ''' fields in "fid" as comma-separated "table|field" pairs. The field part loses its first
    ''' character, so "3|F12" gives table 3, field 12. Root children with children list fields as
    ''' elements with a positive "id", taking table and field names from their "name" attributes.
    ''' </summary>
    Private Sub GetInputFlds(ByVal xml As String, ByVal rtts As ESRtTables, ByRef sInputs As String)

        If Len(xml) = 0 Then Exit Sub

        Dim docXml As System.Xml.XmlDocument

        docXml = New Xml.XmlDocument
        docXml.LoadXml(xml)

        Dim s() As String
        Dim s2() As String
        Dim nField As Integer
        Dim nodeF As System.Xml.XmlElement
        Dim o1 As ESRtField
        Dim o2 As ESRtTable
        Dim nodeT As System.Xml.XmlElement
        Dim fld As String
        Dim fldCaption As String
        Dim tbl As String
        Dim localPrefix = ResourceControl.LoadResString("R36366", "本报表")
        For Each nodeT In docXml.DocumentElement.ChildNodes
            If Not nodeT.HasChildNodes Then
                s = Split(nodeT.GetAttribute("fid"), ",")
                Dim flds As String
                For Each flds In s
                    s2 = Split(flds, "|")
                    tbl = s2(0)
                    fld = s2(1)
                    o2 = rtts.ItemById(CInt(tbl))
                    o1 = o2.Fields.ItemById(CInt(fld.Substring(1)))
                    fldCaption = localPrefix & "." & o2.Name & "." & o1.Name

                    nField = o1.BaseType
                    PubFunc.AppItemToList(fldCaption & ":" & CStr(nField), sInputs, ",", False)

                Next

            Else
                For Each nodeF In nodeT.ChildNodes
                    If CDbl(nodeF.GetAttribute("id")) > 0 Then

                        fldCaption = localPrefix & "." & nodeT.GetAttribute("name") & "." & nodeF.GetAttribute("name")

                        nField = rtts.FindFld(CInt(nodeF.GetAttribute("id"))).BaseType
                        PubFunc.AppItemToList(fldCaption & ":" & CStr(nField), sInputs, ",", False)

                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes report-field inputs into local temporary tables for run kk, one
    ''' "prefix.Table.Field:value" entry at a time. Only the first colon splits, so values may
    ''' contain colons, and names without exactly three dot-separated parts are skipped. Consecutive
    ''' fields of one table (and of one HeadMark for multiple-table style) form a single row.
    ''' Example: A.f1, A.f2, B.f3 insert one row with two fields into A's table and one row into
    ''' B's.
    ''' </summary>
    Private Sub Data2Local(ByVal sInputVals As String, ByVal kk As String, ByVal rtts As ESRtTables)
        If String.IsNullOrEmpty(sInputVals) Then Exit Sub
        ' RefreshTmp runs on the template before any row is inserted.
        g_oEMnew.RefreshTmp(Me.m_sRtId)

        Dim s1() = sInputVals.Split(New Char() {","c})
        Dim s2() As String
        Dim sTb As String
        Dim sFld As String
        Dim v As Object
        Dim s As String
        Dim ii As Integer
        Dim nCol As Integer
        Dim oCls As New cESParams
        Dim oRtt As ESRtTable = Nothing
        Dim oRttOld As ESRtTable = Nothing
        Dim oRfOld As ESRtField = Nothing
        ' Every insert goes through this one connection, and all of them are committed together at
        ' the end.
        Dim cc = DBHelper.CreateDba2Local(g_oEMnew.localConn, "")
        Dim o As String
        Dim sOK As String = ""
        Dim bAppend As Boolean
        Dim oRf As ESRtField = Nothing
        For ii = 0 To UBound(s1)
            s2 = s1(ii).Split(New Char() {":"c})
            o = s2(0)
            v = s1(ii).Split(New Char() {":"c}, 2)(1)

            s2 = o.Split(New Char() {"."c})
            If s2.Length <> 3 Then Continue For

            sTb = s2(1)
            sFld = s2(2)
            oRtt = rtts.Item(sTb)
            oRf = oRtt.Fields.Item(sFld)

            If ii <> 0 Then
                ' A row is flushed when the table, or for multiple-table style the HeadMark,
                ' differs from the previous entry. Its target is "T" plus the table id, with "_"
                ' and the HeadMark added for that style. The first entry (ii = 0) only starts a
                ' row.
                If sTb <> sOK OrElse (oRttOld.Style = CESEnum_TabStyle.CES_MultipleTbStyle AndAlso oRf.HeadMark <> oRfOld.HeadMark) Then
                    s = CStr(IIf(oRttOld.Style = CESEnum_TabStyle.CES_MultipleTbStyle, "T" & oRttOld.Id & "_" & oRfOld.HeadMark, "T" & oRttOld.Id))
                    DBHelper.SetCol(oCls, "kk", kk, ESDataTypes.CLng, False, Nothing, False, nCol)
                    cc.InsertTable(s, oCls, Nothing, Nothing, Nothing)

                    oCls = New cESParams
                    nCol = 0
                End If
            End If

            bAppend = True
            ' _GetV normalises v and reports through bAppend, which starts True, whether the value
            ' counts as null; zeroIsNull False keeps a zero as a real value. The flag then goes to
            ' SetColObject.
            _GetV(v, oRf.BaseType, bAppend, False, oRf.TimeFmt)

            ' Column names are "F" followed by the field id, and each value is typed by DbType_
            ' from the field's base type.
            DBHelper.SetColObject(oCls, "F" & oRf.Id, v, DbType_(oRf.BaseType), bAppend, Nothing, False, nCol)
            sOK = sTb
            nCol += 1
            oRttOld = oRtt
            oRfOld = oRf
        Next
        ' The last collected row is inserted here, since the loop only flushes a row when the
        ' table changes.
        DBHelper.SetCol(oCls, "kk", kk, ESDataTypes.CLng, False, Nothing, False, nCol)
        s = CStr(IIf(oRtt.Style = CESEnum_TabStyle.CES_MultipleTbStyle, "T" & oRtt.Id & "_" & oRf.HeadMark, "T" & oRtt.Id))
        cc.InsertTable(s, oCls, Nothing, Nothing, Nothing)


        cc.CommitTrans()

    End Sub

    ''' <summary>
    ''' Maps a base type to a column type: doubles become CSng, date/times CDate, and every other
    ''' base type CVarChar.
    ''' </summary>
    Private Function DbType_(ByVal bt As CESEnum_BaseType) As ESDataTypes

        If bt = CESEnum_BaseType.CES_Double Then
            DbType_ = ESDataTypes.CSng
        ElseIf bt = CESEnum_BaseType.CES_DateTime Then
            DbType_ = ESDataTypes.CDate
        Else
            DbType_ = ESDataTypes.CVarChar
        End If
    End Function

    ''' <summary>
    ''' Normalises a cell value and, only when bIsNull comes in True, decides whether it is null,
    ''' clearing bIsNull for real values. Error values and a lone non-breaking space become "", and
    ''' DBNull or Nothing keep bIsNull True. A double counts when it is numeric and non-zero, or
    ''' zero with zeroIsNull False; non-numeric text stays null. Other types count when non-empty,
    ''' except "0" while zeroIsNull is True.
    ''' </summary>
    Friend Sub _GetV(ByRef v As Object, ByVal bt As CESEnum_BaseType, Optional ByRef bIsNull As Boolean = False, Optional ByVal zeroIsNull As Boolean = True, Optional ByVal timeFmt As CESEnum_TimeFmt = CESEnum_TimeFmt.DateOrTime)
        If IsError(v) Then v = ""
        If CStr(v) = ChrW(160) Then v = ""
        If bIsNull Then
            If Not IsDBNull(v) AndAlso Not IsNothing(v) Then
                If bt = CESEnum_BaseType.CES_Double Then
                    If IsNumeric(v) Then
                        If v <> 0 Then
                            bIsNull = False
                        ElseIf Not zeroIsNull Then
                            bIsNull = False
                        End If
                    End If
                ElseIf bt = CESEnum_BaseType.CES_DateTime Then
                    Dim isD As Boolean
                    ' A blank or "0" date is null. A date value needs an OLE Automation number
                    ' above 0, and a plain number counts if F_NumToDate turns it into a date under
                    ' timeFmt. A null date also sets v to Nothing.
                    If Trim(CStr(v)) = "" Or v = "0" Then
                        isD = False
                    Else
                        If IsDate(v) Then
                            If CDate(v).ToOADate <= 0 Then
                                isD = False
                            Else
                                isD = True
                            End If

                        ElseIf IsNumeric(v) Then
                            v = F_NumToDate(v, 0, timeFmt)
                            If v IsNot Nothing AndAlso CStr(v).Length > 0 AndAlso IsDate(CDate(v)) Then
                                isD = True
                            Else
                                isD = False
                            End If
                        Else
                            isD = False
                        End If
                    End If
                    If isD Then
                        bIsNull = False
                    Else
                        v = Nothing
                        bIsNull = True
                    End If
                Else
                    If Len(v) > 0 Then
                        ' Example: v = "0" with zeroIsNull True gives bIsNull True, while "abc"
                        ' gives False.
                        bIsNull = zeroIsNull And (CStr(v) = "0")
                    End If
                End If

            End If
        End If
    End Sub

End Class
End Namespace
