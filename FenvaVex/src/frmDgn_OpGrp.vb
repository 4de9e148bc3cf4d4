' A modal dialog that lists the operation groups stored for the id passed to ShowAndReturn and
' lets the user add, edit or delete them; each group is a name, an ordered list of rules, a
' six-character flag string and a hide flag. ShowAndReturn must set the id and name before
' ShowDialog, since the Load handler builds the grids and then reads groups and rules through the
' repositories with that id. Selecting a row in the group list shows its details read-only. Add
' and Edit switch to edit mode, where the group list panel is hidden and every rule is offered as
' a checkable row. Whether the left panel is collapsed is the only record of the current mode,
' read by SetBtnStatus. Save validates and writes through the repository, then reloads everything
' and returns to view mode.
#Region "Refferences"
Imports WELVEVIK.Code.Utils
#End Region
Namespace FenvaVex
Public Class frmDgn_OpGrp
#Region "Fields"
    ''' <summary>
    ''' Set by ShowAndReturn before the form loads; used as the filter for both the group and the
    ''' rule queries and stamped on each new group.
    ''' </summary>
    Dim m_sRtId As String = ""
    Dim m_sRtName As String = ""
    ''' <summary>
    ''' Every rule available for the id. It serves as the lookup for names and types of a group's
    ''' rules and as the full list offered in edit mode.
    ''' </summary>
    Dim m_oRules As cRules
    Dim m_oOpGrps As List(Of cTmpOpGroup)
    ''' <summary>
    ''' The group shown or being edited. In edit mode this is the very object held in m_oOpGrps, so
    ''' Save changes it in place.
    ''' </summary>
    Dim m_oCurrentGrp As cTmpOpGroup
#End Region

    Public Function ShowAndReturn(rtId As String, rtName As String) As DialogResult
        m_sRtId = rtId
        m_sRtName = rtName
        Return Me.ShowDialog()
    End Function

    ''' <summary>
    ''' The order matters: the grids need their columns before InitData fills them, and
    ''' EditMode(False) puts the form into view mode first. The lock and unlock boxes are hidden,
    ''' but they still hold the loaded flags, so Save writes those two flags back unchanged.
    ''' </summary>
    Private Sub frmDgn_OpGrp_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        chkLock.Visible = False
        chkUnlock.Visible = False
        InitGrd()
        EditMode(False)
        InitData()
    End Sub

    ''' <summary>
    ''' The grid's text accessors seem to count the leading check column, so in grd the name is read
    ''' at 1, the id at 2 and hide at 3. In grdRule the rule id is at 3 and the rule type at 4.
    ''' Zero-width columns hold ids that are kept but not shown.
    ''' </summary>
    Private Sub InitGrd()
        grd.ClearCols()
        With grd
            .AddCol(ResourceControl.LoadResString("R86304", "操作组名称"), 200,
                    Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESString,
                    DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic,
                    False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("id", 0,
                    Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESString,
                    DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic,
                    False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("R86320", "隐藏"), 80,
                    Ocx11.MyGrid.CESEnum_GridColEditStyle.ESCheckbox, Ocx11.MyGrid.CESEnum_GridColDataType.CESString,
                    DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic,
                    False, False, False, "", DataGridViewImageCellLayout.Normal, False, 0)
        End With

        grdRule.ClearCols()
        With grdRule
            .AddCol(ResourceControl.LoadResString("R35086", "公式名称"), 300,
                    Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESString,
                    DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic,
                    False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol(ResourceControl.LoadResString("R36324", "公式类别"), 200,
                    Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESString,
                    DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic,
                    False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("ruleId", 0,
                    Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESString,
                    DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic,
                    False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .AddCol("ruleType", 0,
                    Ocx11.MyGrid.CESEnum_GridColEditStyle.CESEdit, Ocx11.MyGrid.CESEnum_GridColDataType.CESString,
                    DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic,
                    False, True, False, "", DataGridViewImageCellLayout.Normal, False, 0)
            .ChkMultiSelect = True
        End With
    End Sub

    ''' <summary>
    ''' Queries run before the grid is filled so that SetGrdData can pick the first group from fresh
    ''' data. A failed query raises an error that the calling handler reports.
    ''' </summary>
    Private Sub InitData()
        GetOpGrp()
        GetAllRule()
        SetGrdData()
        SetBtnStatus()
    End Sub

    Private Sub SetGrdData()
        Dim i As Integer = 0
        grd.Rows.Clear()
        For Each r As cTmpOpGroup In m_oOpGrps
            grd.Rows.Add()
            ' The hide column takes 1 or 0 for the checkbox, and the cell is made read-only so
            ' hiding can only be changed through the edit panel.
            grd.SetRow(i, r.OpGroupName, r.OpGroupId, IIf(r.Hide, 1, 0))
            grd.CellReadonly(i, 3) = True
            i += 1
        Next
        ' The first group is shown by calling the row-enter handler directly with row 0. With no
        ' groups the detail panel is cleared instead, so no stale group stays on screen.
        If grd.Rows.Count > 0 Then
            grd_RowEnter(grd, New DataGridViewCellEventArgs(2, 0))
        Else
            ShowGrpInfo(Nothing)
        End If
    End Sub

    Private Sub GetOpGrp()
        Dim dao As New cTmpOpGroupRepo()
        dao.Connect(g_newConnState, "", "")
        Dim FilterRule As New CESType_FilterRule
        With FilterRule
            .rtIds = m_sRtId
        End With
        m_oOpGrps = dao.GetAll(m_sRtId, 0)
        If m_oOpGrps Is Nothing Then
            Err.Raise(dao.ErrNumber, , dao.ErrDescription)
        End If
    End Sub

    Private Sub GetAllRule()
        Dim dao As New cRuleBaseRepo()
        dao.Connect(g_newConnState, "", "")
        Dim FilterRule As New CESType_FilterRule
        With FilterRule
            .rtIds = m_sRtId
        End With
        m_oRules = dao.GetAll(FilterRule)
        If m_oRules Is Nothing Then
            Err.Raise(dao.ErrNumber, , dao.ErrDescription)
        End If
    End Sub

    ''' <summary>
    ''' In view mode only the group's own rules are listed, all checked. In edit mode they come
    ''' first, checked and in their stored order, followed by every other available rule unchecked.
    ''' Rule ids not found in m_oRules are skipped. Example: a group has 3 rules and 1 of them is
    ''' missing, so view mode sizes the grid to 3, fills 2 rows and trims it to 2.
    ''' </summary>
    Private Sub ShowGrpInfo(grp As cTmpOpGroup, Optional edit As Boolean = False)
        ' A null group blanks the panel but leaves m_oCurrentGrp as it was.
        If grp Is Nothing Then
            txtName.Text = ""
            grdRule.Rows.Clear()
            SetFormOp("")
            chkHide.Checked = False
            Exit Sub
        End If
        m_oCurrentGrp = grp
        txtName.Text = grp.OpGroupName
        Dim index As Integer = 0
        grdRule.Rows.Clear()
        grdRule.RowCount = IIf(edit, m_oRules.Count, grp.Rules.Count)
        For Each r As cTmpOpGroupRule In grp.Rules
            Dim rt As cRuleBase = m_oRules.Find(Function(it) it.RuleId = r.RuleId)
            If rt Is Nothing Then Continue For
            grdRule.SetRow(index, True, rt.RuleName, GetRuleTypeName(rt.RuleType), rt.RuleId, rt.RuleType)
            index += 1
        Next
        If edit Then
            For Each r As cRuleBase In m_oRules
                Dim had As Boolean = grp.Rules.Exists(Function(it) it.RuleId = r.RuleId)
                If had Then Continue For
                grdRule.SetRow(index, False, r.RuleName, GetRuleTypeName(r.RuleType), r.RuleId, r.RuleType)
                index += 1
            Next

        End If
        If index < grdRule.RowCount Then grdRule.RowCount = index
        SetFormOp(grp.FormOp)
        chkHide.Checked = grp.Hide
    End Sub

    ''' <summary>
    ''' Each flag is one character, with "1" meaning on. Positions 0, 1, 2, 4 and 5 drive the
    ''' checkboxes; position 3 has no box here and is only carried along by Save. An empty value is
    ''' treated as all off.
    ''' </summary>
    Private Sub SetFormOp(op As String)
        If String.IsNullOrEmpty(op) Then op = "000000"
        chkSave.Checked = op.Chars(0) = "1"
        chkTmpSave.Checked = op.Chars(1) = "1"
        chkPrint.Checked = op.Chars(2) = "1"
        chkLock.Checked = op.Chars(4) = "1"
        chkUnlock.Checked = op.Chars(5) = "1"
    End Sub

    Private Sub grd_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles grd.RowEnter
        Try
            Dim id As String = grd.Text(e.RowIndex, 2)
            If String.IsNullOrEmpty(id) Then Exit Sub
            ' The id is compared as text because the grid cell holds a string.
            Dim grp As cTmpOpGroup = m_oOpGrps.Find(Function(it) it.OpGroupId.ToString = id)
            ShowGrpInfo(grp)
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Collapsing Panel1 has to happen before SetBtnStatus, because that method reads the collapsed
    ''' state to decide which buttons to show.
    ''' </summary>
    Private Sub EditMode(edit As Boolean)
        spc.Panel1Collapsed = edit
        grpName.Enabled = edit
        grdRule.Columns(0).ReadOnly = Not edit
        grpOp.Enabled = edit
        chkHide.Enabled = edit
        SetBtnStatus()
    End Sub

    Private Sub SetBtnStatus()
        Dim edit As Boolean = spc.Panel1Collapsed
        btnAdd.Visible = Not edit
        btnEdit.Visible = Not edit
        btnDel.Visible = Not edit
        btnSave.Visible = edit
        btnCancel.Visible = edit
        btnUp.Visible = edit
        btnDown.Visible = edit
        ' Edit and Delete are enabled only when the list has a current row. Add is always
        ' available in view mode.
        If Not edit Then
            btnAdd.Enabled = True
            btnEdit.Enabled = False
            btnDel.Enabled = False
            If grd.Rows.Count > 0 AndAlso grd.CurrentRowIndex >= 0 Then
                btnEdit.Enabled = True
                btnDel.Enabled = True
            End If
        Else
            CheckUpDown()
        End If
    End Sub

    ''' <summary>
    ''' Example: with 5 rule rows, current row 0 allows only Down, and row 4 allows only Up.
    ''' </summary>
    Private Sub CheckUpDown()
        With grdRule
            Dim rowIndex As Integer = .CurrentRowIndex
            If .RowCount <= 0 Then
                btnUp.Enabled = False
                btnDown.Enabled = False
            Else
                btnUp.Enabled = rowIndex > 0
                btnDown.Enabled = rowIndex < .RowCount - 1
            End If
        End With
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Try
            EditMode(True)
            ' A new group has OpGroupId 0, which Save takes as the sign to fill the creation
            ' fields instead of the update fields.
            ShowGrpInfo(New cTmpOpGroup With {.RtId = m_sRtId}, True)
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The name is checked first, then that at least one rule is ticked, then uniqueness through
    ''' the repository; only then is the group written. Each failed check leaves edit mode open so
    ''' the user can correct the input.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            m_oCurrentGrp.OpGroupName = txtName.Text.Trim
            If String.IsNullOrEmpty(m_oCurrentGrp.OpGroupName) Then
                EchoMsg(ResourceControl.LoadResString("R86316", "请输入操作组名称"))
                txtName.Focus()
                Exit Sub
            End If
            If m_oCurrentGrp.OpGroupId = 0 Then
                m_oCurrentGrp.CreTime = Date.Now
                m_oCurrentGrp.CreUid = g_newConnState.loginInfo.userId
                m_oCurrentGrp.CreUName = g_newConnState.loginInfo.userName
            Else
                m_oCurrentGrp.UpdTime = Date.Now
                m_oCurrentGrp.UpdUid = g_newConnState.loginInfo.userId
                m_oCurrentGrp.UpdUName = g_newConnState.loginInfo.userName
            End If
            ' Position 3 of the existing flag string is kept, or "0" for a group with no flags
            ' yet. It seeds a six-character string whose other positions are overwritten from the
            ' checkboxes below.
            Dim op As String = If(String.IsNullOrEmpty(m_oCurrentGrp.FormOp), "0", m_oCurrentGrp.FormOp(3))
            m_oCurrentGrp.FormOp = "000" & op & "00"
            ' The rule list is rebuilt from the ticked rows in grid order, with OrdNo counting up
            ' from 1. This way the Up and Down buttons decide the stored order. Example: ticked
            ' rows 0 and 3 become OrdNo 1 and 2.
            m_oCurrentGrp.Rules = New cTmpOpGroupRules
            Dim id As Integer = 1
            For i As Integer = 0 To grdRule.RowCount - 1
                If grdRule.Checked(i) Then
                    m_oCurrentGrp.Rules.Add(New cTmpOpGroupRule With {.RuleId = grdRule.Text(i, 3),
                                           .RuleType = grdRule.Text(i, 4),
                                           .OrdNo = id,
                                           .UpdTime = Date.Now})
                    id += 1
                End If
            Next
            If m_oCurrentGrp.Rules.Count = 0 Then
                EchoMsg(ResourceControl.LoadResString("R86317", "请选择提数、回写公式"))
                Exit Sub
            End If
            Dim s As Char() = m_oCurrentGrp.FormOp.ToCharArray()
            s(0) = IIf(chkSave.Checked, "1", "0")
            s(1) = IIf(chkTmpSave.Checked, "1", "0")
            s(2) = IIf(chkPrint.Checked, "1", "0")
            s(4) = IIf(chkLock.Checked, "1", "0")
            s(5) = IIf(chkUnlock.Checked, "1", "0")
            m_oCurrentGrp.FormOp = String.Join(",", New String(s))
            m_oCurrentGrp.Hide = chkHide.Checked
            Dim dao As New cTmpOpGroupRepo
            dao.Connect(g_newConnState, "", "")
            ' Uniqueness is checked only after every field is set, so the repository sees the
            ' final name and id.
            If Not dao.CheckUnique(m_oCurrentGrp) Then
                EchoMsg(ResourceControl.LoadResString("R86318", "操作组名称已存在"))
                Exit Sub
            End If
            If Not dao.Save(m_oCurrentGrp) Then
                Err.Raise(dao.ErrNumber, , dao.ErrDescription)
                Exit Sub
            End If
            ' Reloading replaces the cached groups with the stored ones, and only then is view
            ' mode restored, so the buttons reflect the refreshed list.
            InitData()
            EditMode(False)
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        Try
            If grd.CurrentRowIndex = -1 Then Exit Sub

            Dim grpId As Integer = grd.Text(grd.CurrentRowIndex, 2)
            Dim grp As cTmpOpGroup = m_oOpGrps.Find(Function(it) it.OpGroupId = grpId)
            If grp Is Nothing Then
                Exit Sub
            End If
            EditMode(True)
            ShowGrpInfo(grp, True)
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        Try
            If grd.CurrentRowIndex = -1 Then Exit Sub
            ' The name goes into the confirmation text in place of the @ marker.
            Dim name As String = grd.Text(grd.CurrentRowIndex, 1)
            If EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R86319", "是否要删除操作组 @ ?"), name),
                       QuestionStyle(), ResourceControl.LoadResString("14")) <> DialogResult.Yes Then
                Exit Sub
            End If
            Dim grpId As Integer = CInt(grd.Text(grd.CurrentRowIndex, 2))
            Dim dao As New cTmpOpGroupRepo()
            dao.Connect(g_newConnState, "", "")
            If Not dao.Delete(grpId) Then
                Err.Raise(dao.ErrNumber, , dao.ErrDescription)
            End If
            InitData()
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' The group list is reloaded from the database. An aborted or failed save may already have
    ''' changed the cached group object, and reloading throws those changes away.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Try
            EditMode(False)
            InitData()
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' UpRow(-1) and DownRow(-1) move the grid's current row. The buttons are then re-evaluated
    ''' because the current position has changed.
    ''' </summary>
    Private Sub btnUp_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles btnUp.Click
        On Error GoTo L0

        grdRule.UpRow(-1)
        CheckUpDown()
        Exit Sub
L0:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    Private Sub btnDown_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles btnDown.Click
        On Error GoTo L0
        grdRule.DownRow(-1)
        CheckUpDown()
        Exit Sub
L0:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' Maps a rule type to its display text. Any type not listed throws, and the handler that
    ''' started the display reports the error.
    ''' </summary>
    Private Function GetRuleTypeName(ruleType As Integer) As String
        Dim rule As String = ""
        Select Case ruleType
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_GET_DATA
                rule = ResourceControl.LoadResString("R36343", "提数")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_EDIT_DATA
                rule = ResourceControl.LoadResString("R36345", "修改")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_ADD_NEW_FORM
                rule = ResourceControl.LoadResString("R36348", "新建报表")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_ADD_NEW_DETAIL_RECORD
                rule = ResourceControl.LoadResString("R36346", "补充明细")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_DEL_NEW_DETAIL_RECORD
                rule = ResourceControl.LoadResString("R36347", "删除明细")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_ADD_NEW_MESSAGE
                rule = ResourceControl.LoadResString("R36350", "新建短信")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_ADD_NEW_EMAIL
                rule = ResourceControl.LoadResString("R36351", "新建邮件")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_DEL_FORM_RECORD
                rule = ResourceControl.LoadResString("R36349", "删除表单")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_MSG_FORM_RECORD
                rule = ResourceControl.LoadResString("R36354", "新建消息")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_CADREADER_BROWSE
                rule = "CADReader"
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_ADD_NEW_WORD
                rule = ResourceControl.LoadResString("R36362", "新建word")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_API_CALL_QUERY
                rule = ResourceControl.LoadResString("36376", "OpenApi 查询")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_API_CALL_EXEC
                rule = ResourceControl.LoadResString("36377", "OpenApi 调用")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_ES_SET_USER
                rule = ResourceControl.LoadResString("25228", "设置用户")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_DATABASE_QUERY
                rule = ResourceControl.LoadResString("R86900", "存储过程/函数查询")
            Case cRuleBase.CONST_RULE_TYPE.CONST_RULE_GET_DATA_TYPE_DATABASE_EXEC
                rule = ResourceControl.LoadResString("R86901", "执行存储过程/函数")
            Case Else
                Throw New Exception("Unknown type")
        End Select
        Return rule
    End Function

    ''' <summary>
    ''' Keeps the Up and Down buttons in step with the selected rule row while editing.
    ''' </summary>
    Private Sub grdRule_SelectionChanged(sender As Object, e As EventArgs) Handles grdRule.SelectionChanged
        CheckUpDown()
    End Sub
End Class
End Namespace
