' Command handlers for the uo_SM control, run from its toolbar, tree pop-up menu and grid pop-up
' menu. Most handlers branch on m_oState.NodType (the kind of tree node selected) or read the
' current grid row through grd.Text with the column indices m_oState.Id and m_oState.Name.
' Repository-backed commands share one shape: create the repository, Connect(g_newConnState), call
' a method that returns False on failure, and turn that failure into Err.Raise with the
' repository's ErrNumber and ErrDescription so the On Error handler reports it through EchoError.
' The search commands first fill the shared filters m_oFilter or m_oImFilter, then create a result
' node if needed and select or refresh it.
Imports ESBasic
Imports ESBasic.ObjectManagement
Imports ESBasic.Security
Imports ESCom
Imports ESCom.Pub
Imports ESCom.Data
Imports ESCom.ObjectModel
Imports ESFramework.Desktop.UI
Imports MetroFramework.Drawing
Imports Ocx11
Imports System.ComponentModel
Imports System.ComponentModel.Design
Namespace FenvaVex
Partial Public Class uo_SM
    Inherits Uo_BaseControl

#Region "private"
    '选定节点的数据结构

    '部门数据

#End Region


#Region "删除角色"
    ''' <summary>
    ''' key is a comma-separated list of role group ids and name is only used in the prompt. Ids are
    ''' deleted in list order. The first failed delete raises, so the later ids are not attempted
    ''' and RefreshGrid is skipped.
    ''' </summary>
    Private Sub DeleteRoleGroup(ByVal key As String, ByVal name As String)

        Dim oRoleGrp As New ESRoleGroupRepo, tmpArr() As String, i As Integer

        On Error GoTo Err_

        ' The "@" in the resource template is replaced with name. Only a No answer cancels, and it
        ' does so before any connection is opened.
        If EchoMsg(ErrorControl.GetErrMsg(LoadResString("R57741", "确定要删除 @ ?"), name), QuestionStyle).Equals(Windows.Forms.DialogResult.No) Then Exit Sub

        ' For example, "12,15" gives two ids. An empty key gives one empty string, which makes
        ' CLng fail and sends control to Err_.
        tmpArr = Split(key, ",")
        oRoleGrp.Connect(g_newConnState)
        For i = 0 To tmpArr.Length - 1

            If Not oRoleGrp.Delete(CLng(tmpArr(i))) Then
                Err.Raise(oRoleGrp.ErrNumber, , oRoleGrp.ErrDescription)
            End If
        Next


        RefreshGrid()

' Both normal completion and the error path (through Resume Exit_) end here, so the repository
' reference is released either way.
Exit_:
        oRoleGrp = Nothing

        Exit Sub
Err_:

        EchoError(Err.Number, Err.Description)

        Resume Exit_

    End Sub
#End Region

#Region "删除用户"
    ''' <summary>
    ''' One id is removed with Delete and several with Delete_n. The grid is reloaded only when
    ''' strNew is non-empty after the delete, so a cancelled prompt leaves the grid alone.
    ''' </summary>
    Private Sub DeleteUser(ByVal key As String, ByVal name As String)

        Dim oUsers As New ESUserRepo, strArr() As Object, strNew As String, strWarn As String

        On Error GoTo ErrHandler

        strNew = ""
        strWarn = ""
        oUsers.Connect(g_newConnState)

        ' The repository's own warning for this key list is fetched before the user is asked. When
        ' it is non-empty it replaces the default confirmation text in both branches.
        Dim warnInfo As String = oUsers.GetMessageBeforeDelete(key)
        strArr = Split(key, ",")

        ' UBound of 0 means the key held exactly one id. For example, "7,9" gives UBound 1, and
        ' the multi-user prompt then shows 2 as the count.
        If UBound(strArr) = 0 Then

            If String.IsNullOrEmpty(warnInfo) Then
                warnInfo = ErrorControl.GetErrMsg(LoadResString("R57741", "确定要删除 @ ?"), name)
            End If

            '单个用户删除
            If EchoMsg(warnInfo, QuestionStyle).Equals(Windows.Forms.DialogResult.Yes) Then
                If Not oUsers.Delete(CLng(key)) Then
                    Err.Raise(oUsers.ErrNumber, , oUsers.ErrDescription)
                End If
                ' In the single-user path strNew is set only after a successful delete. It is the
                ' flag that triggers the refresh below.
                strNew = key
            End If
        Else
            If String.IsNullOrEmpty(warnInfo) Then
                warnInfo = ErrorControl.GetErrMsg(LoadResString("R57747", "确实要删除选中的 @ 个用户?"), UBound(strArr) + 1)
            End If
            '多个用户删除
            If EchoMsg(warnInfo, QuestionStyle).Equals(Windows.Forms.DialogResult.Yes) Then
                ' strNew and strWarn are passed to Delete_n. A non-empty strWarn after a
                ' successful call is shown through the R50205 template as an information message
                ' rather than as an error.
                If Not oUsers.Delete_n(key, strNew, strWarn) Then
                    Err.Raise(oUsers.ErrNumber, , oUsers.ErrDescription)
                Else
                    If strWarn <> "" Then
                        EchoMsg(ErrorControl.GetErrMsg(LoadResString("R50205"), strWarn), False)
                    End If
                End If

            End If

        End If

        If strNew <> "" Then
            RefreshGrid()
        End If

ErrExit:
        oUsers = Nothing

        Exit Sub
' This handler has no Resume, so after reporting the error the sub ends directly without running
' the ErrExit lines.
ErrHandler:
        EchoError(Err.Number, Err.Description, Me.Parent.Text)
    End Sub

#End Region

#Region "菜单命令处理函数"

    ''' <summary>
    ''' Dispatches the import to the selected node type. Node types other than Dept, Role and User
    ''' import nothing but still run the user reload below.
    ''' </summary>
    Private Sub ImportItems()

        Select Case m_oState.NodType
            Case SMTvType.Dept
                Dim frmCesDept1 As New frmAdm_ImportDept
                ' RefreshForm is run only when the import dialog returns Cancel. An OK result
                ' leaves the tree as it is.
                If frmCesDept1.ShowAndReturn("") = Windows.Forms.DialogResult.Cancel Then
                    RefreshForm()
                End If
            Case SMTvType.Role
                ImportRole()
            Case SMTvType.User
                ImportUser()
        End Select

        '刷新用户
        If m_oState.NodType <> SMTvType.User Then
            Dim oUsers As New ESUserRepo
            oUsers.Connect(g_newConnState)
            goUser = oUsers.GetOne(g_newConnState.loginInfo.userId)
            g_newConnState.loginInfo.chargeDeptId = goUser.ChargeDeptIds
            g_newConnState.loginInfo.isAdmin = goUser.IsAdministrator
            g_newConnState.loginInfo.isDeptAdmin = goUser.IsDeptAdmin
        End If
    End Sub

    Private Sub ImportDept()
        ' The department data is rebuilt before the grid is redrawn, and both happen only when the
        ' import reports success.
        If CesControl.ImportDept() Then
            InitDept()
            RefreshGrid()
        End If
    End Sub

    Private Sub ImportRole()
        ' Unlike ImportDept, the grid is refreshed whatever the import returns.
        CesControl.ImportRole()
        RefreshGrid()
    End Sub

    Private Sub ImportUser()
        CesControl.ImportUser()
        RefreshGrid()
    End Sub

    Private Sub tPopInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopInfo.Click

        Dim frmCesHome1 As New frmAdm_HomeInfo, str As String = ""
        ' str starts empty and is passed to the dialog. After OK, its value becomes the current
        ' tree node's caption.
        If frmCesHome1.ShowAndReturn(str) = Windows.Forms.DialogResult.OK Then
            tv.CurrentNode.Text = str
        End If
    End Sub

    Private Sub tPopProp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopProp.Click
        TreePropItem()
    End Sub

    ''' <summary>
    ''' Dept and Org nodes share the department property dialog. A Role node opens EditRoleClass
    ''' with 0 and the node key as an Integer. Any other node type does nothing.
    ''' </summary>
    Private Sub TreePropItem()

        Select Case m_oState.NodType
            Case SMTvType.Dept, SMTvType.Org
                DeptProp(m_oState.ItemKey)
            Case SMTvType.NFSFolder
                NFSFolderProp(m_oState.ItemKey)
            Case SMTvType.Role
                EditRoleClass(0, CInt(m_oState.ItemKey))
        End Select
    End Sub

    Private Sub tPopDomain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopDomain.Click
        If ImportDomainUser() Then RefreshGrid()
    End Sub

    Private Sub tPopLDAP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopLDAP.Click
        If ImportLDAPUser() Then RefreshGrid()
    End Sub

    Private Sub tPopDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopDel.Click
        '删除节点
        Select Case m_oState.NodType
            Case SMTvType.Dept
                DeleteDept(m_oState.ItemKey, tv.CurrentNode.Text)
            Case SMTvType.NFSFolder
                DeleteNFSFolder(m_oState.ItemKey, tv.CurrentNode.Text)
            Case SMTvType.Role
                DeleteRoleClass()
        End Select
    End Sub

    ''' <summary>
    ''' 部门维护
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mPopManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopManage.Click
        ' The id column of the current grid row is used as the key into m_oDepts.
        Dim sel As String = grd.Text(grd.CurrentRowIndex, m_oState.Id)
        ManageDept(sel)
    End Sub

    Private Sub ManageDept(ByVal no As String)
        ' The department is looked up in m_oDepts by the key string, and its Id and Name are
        ' passed on to CMControl.
        Dim dept As ESDept = m_oDepts(no)
        CMControl.ManageDept(dept.Id, dept.Name)
    End Sub


    ''' <summary>
    ''' 部门维护
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tPopManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopManage.Click
        ManageDept(m_oState.ItemKey)
    End Sub

    Private Sub tPopAuth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopAuth.Click
        NFSAuth_tv()
    End Sub

    Private Sub mPopClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopClear.Click
        ClearPwd()
    End Sub

    ''' <summary>
    ''' Clears the password of every selected grid row, in selection order. The first failure raises
    ''' and stops the loop. With no rows selected the loop does nothing and the success message is
    ''' still shown.
    ''' </summary>
    Private Sub ClearPwd()
        Dim oUsers As New ESUserRepo, oRow As DataGridViewSelectedRowCollection, nId As Integer, i As Integer

        On Error GoTo Err_

        oUsers.Connect(g_newConnState)

        oRow = grd.SelectedRows

        For i = 0 To oRow.Count - 1

            ' Cells is addressed with m_oState.Id - 1, one less than the index that grd.Text is
            ' given elsewhere for the same id column.
            nId = oRow(i).Cells(m_oState.Id - 1).Value

            If Not oUsers.ClearPwd(nId) Then
                Err.Raise(oUsers.ErrNumber, , oUsers.ErrDescription)
            End If
        Next


        ' The message is reached only after every selected row has been cleared without error.
        EchoMsg(LoadResString(50162), LoadResString(50051))
Exit_:
        oUsers = Nothing
        Exit Sub
Err_:
        EchoError(Err.Number, Err.Description, Me.Parent.Text)

        Resume Exit_


    End Sub

    ''' <summary>
    ''' 管理员跟班
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mPopWork_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopWork.Click

        ' The id and name of the current row are handed over. CInt fails through to the caller if
        ' the id cell is not numeric.
        HandOverJob(CInt(grd.Text(grd.CurrentRowIndex, m_oState.Id)), grd.Text(grd.CurrentRowIndex, m_oState.Name))
    End Sub
    Private Sub mPopDesign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopDesign.Click
        HandoverDesign(CInt(grd.Text(grd.CurrentRowIndex, m_oState.Id)), grd.Text(grd.CurrentRowIndex, m_oState.Name))
    End Sub
    Private Sub mPopSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopSetting.Click
        SafeSetting()
    End Sub

    Private Sub SafeSetting()
        CMControl.SafeSetting(CInt(grd.Text(grd.CurrentRowIndex, m_oState.Id)))
    End Sub

    Private Sub mPopStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopStop.Click
        StopSess()
    End Sub

    ''' <summary>
    ''' Ends the sessions of the selected rows. The row whose id equals the caller's own session id
    ''' is never terminated; it only sets bSelf. Ended ids are collected in strNew through
    ''' AppItemToList.
    ''' </summary>
    Private Sub StopSess()
        Dim i As Integer, nCount As Integer, bSelf As Boolean, strKey As String, strNew As String
        strNew = ""
        ' The selected-row count is taken once before the loop, and SelectedRows(i) is indexed
        ' from 0 up to that count.
        nCount = grd.Rows.GetRowCount(DataGridViewElementStates.Selected)
        On Error GoTo Err_

        For i = 0 To nCount - 1

            If grd.Text(grd.SelectedRows(i).Index, m_oState.Id) = g_newConnState.loginInfo.sesId Then

                bSelf = True
            Else
                strKey = grd.Text(grd.SelectedRows(i).Index, m_oState.Id)

                ' A failed termination raises at once. Resume Exit_ then skips the broadcast and
                ' refresh below, even for sessions already ended earlier in the loop.
                If Not g_oEMnew.TerminateSession(strKey) Then
                    Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
                End If
                AppItemToList(strKey, strNew)
            End If
        Next

        ' Selecting one's own session is reported after the loop, so the other selected sessions
        ' are still processed.
        If bSelf Then
            EchoMsg(LoadResString(50062))
        End If

        If strNew <> "" Then
            '发消息
            SendESMsg(CESEnum_IMesop.cesIMsg_ReShowAll, "", "", "", "", "", strNew)

            RefreshNode_()
        End If

Exit_:
        Exit Sub
Err_:

        EchoError(Err.Number, Err.Description)

        Resume Exit_

    End Sub
    Private Sub mPopUlock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopUlock.Click
        UnLockUser()
    End Sub

    ''' <summary>
    ''' Unlocks the user in the current grid row.
    ''' </summary>
    Private Sub UnLockUser()
        Dim oUsers As New ESUserRepo

        On Error GoTo Err_

        oUsers.Connect(g_newConnState)
        If Not oUsers.UnlockUser(CInt(grd.Text(grd.CurrentRowIndex, m_oState.Id))) Then
            Err.Raise(oUsers.ErrNumber, , oUsers.ErrDescription)
        End If

        ' After a successful unlock, column 7 of the current row is blanked in place instead of
        ' reloading the grid.
        grd.Text(grd.CurrentRowIndex, 7) = ""
        EchoMsg(LoadResString(50146), LoadResString(50050))

Exit_:
        oUsers = Nothing
        Exit Sub

Err_:
        EchoError(Err.Number, Err.Description, Me.Parent.Text)
        Resume Exit_

    End Sub


    ''' <summary>
    ''' Routes the search by node type. Unlike tPopSearchLog_Click, it does not handle LogResult or
    ''' the IM node types.
    ''' </summary>
    Private Sub tbFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_oState.NodType = SMTvType.Log Or m_oState.NodType = SMTvType.LogToday Or _
            m_oState.NodType = SMTvType.LogWeek Or m_oState.NodType = SMTvType.LogMonth Then
            SearchLog()
        ElseIf m_oState.NodType = SMTvType.MailSodToday Or m_oState.NodType = SMTvType.MailSodWeek Or _
            m_oState.NodType = SMTvType.MailSodMonth Or m_oState.NodType = SMTvType.MailSearch Or _
            m_oState.NodType = SMTvType.MailSod Then

            SearchMail()
        End If
    End Sub

    Private Sub tbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRefresh.Click
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the tree and passes InitTree the name of the node that was current, or an empty
    ''' string when none is selected. On Error Resume Next means any failure during the rebuild is
    ''' ignored without a message.
    ''' </summary>
    Private Sub RefreshForm()

        Dim key As String = ""
        On Error Resume Next

        If tv.CurrentNode Is Nothing = False Then
            key = tv.CurrentNode.Name
        End If

        InitTree(key)

    End Sub

    Private Sub mPopExc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPopExc.Click
        Excute()
    End Sub

    Private Sub tPopSearchLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopSearch.Click

        If m_oState.NodType = SMTvType.Log Or m_oState.NodType = SMTvType.LogToday Or _
                m_oState.NodType = SMTvType.LogWeek Or m_oState.NodType = SMTvType.LogMonth Or _
                m_oState.NodType = SMTvType.LogResult Then
            SearchLog()
        ElseIf m_oState.NodType = SMTvType.MailSodToday Or m_oState.NodType = SMTvType.MailSodWeek Or _
            m_oState.NodType = SMTvType.MailSodMonth Or m_oState.NodType = SMTvType.MailSearch Or _
            m_oState.NodType = SMTvType.MailSod Then
            SearchMail()
        ElseIf m_oState.NodType >= SMTvType.ImWait AndAlso m_oState.NodType <= SMTvType.ImResult Then
            SearchIm()
        End If
    End Sub

    ''' <summary>
    ''' Fills m_oImFilter from the selected IM node: the send state (Wait, Fail or ReceiveFail), the
    ''' target (SMS, message server or client) and a date range. The filter is then opened in
    ''' frmAdm_ImFilter. From ImResult no case matches, so the previous filter values are offered
    ''' again. Any exception is reported through EchoError.
    ''' </summary>
    Private Sub SearchIm()

        Try
            Dim frm As New frmAdm_ImFilter

            With m_oImFilter

                Select Case m_oState.NodType
                    Case SMTvType.ImWait
                        ' A start of 1/1/1900 with an end of Today covers the whole history up to
                        ' today.
                        .StartDate = #1/1/1900#
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.Wait
                        .Target = CESEnum_ImQTarget.MsgSeverBySMS
                    Case SMTvType.ImWaitWx
                        .StartDate = #1/1/1900#
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.Wait
                        .Target = CESEnum_ImQTarget.MsgServer
                    Case SMTvType.ImWaitNormal
                        .StartDate = #1/1/1900#
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.Wait
                        .Target = CESEnum_ImQTarget.Client

                    Case SMTvType.ImFail
                        .StartDate = #1/1/1900#
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.Fail
                        .Target = CESEnum_ImQTarget.MsgSeverBySMS
                    Case SMTvType.ImFailWx
                        .StartDate = #1/1/1900#
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.Fail
                        .Target = CESEnum_ImQTarget.MsgServer
                    Case SMTvType.ImFailNormal
                        .StartDate = #1/1/1900#
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.Fail
                        .Target = CESEnum_ImQTarget.Client
                    Case NodeType.SearchImSendFailedToday
                        .StartDate = Today
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.Fail
                        .Target = CESEnum_ImQTarget.Client
                    Case NodeType.SearchImSendFailedWeek
                        ' "ww" steps back seven days, so a search run on a Wednesday starts on the
                        ' previous Wednesday.
                        .StartDate = DateAdd("ww", -1, Today)
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.Fail
                        .Target = CESEnum_ImQTarget.Client
                    Case NodeType.SearchImSendFailedMonth
                        ' "m" steps back one calendar month. When the earlier month is shorter,
                        ' the day is clamped to its last day: a search run on the 31st starts on
                        ' the 30th if the previous month has 30 days.
                        .StartDate = DateAdd("m", -1, Today)
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.Fail
                        .Target = CESEnum_ImQTarget.Client

                    Case NodeType.SearchImSendSvrFailedToday
                        .StartDate = Today
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.Fail
                        .Target = CESEnum_ImQTarget.MsgServer
                    Case NodeType.SearchImSendSvrFailedWeek
                        .StartDate = DateAdd("ww", -1, Today)
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.Fail
                        .Target = CESEnum_ImQTarget.MsgServer
                    Case NodeType.SearchImSendSvrFailedMonth
                        .StartDate = DateAdd("m", -1, Today)
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.Fail
                        .Target = CESEnum_ImQTarget.MsgServer
                    Case NodeType.SearchImRecFailed
                        .StartDate = #1/1/1900#
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.ReceiveFail
                        .Target = CESEnum_ImQTarget.MsgSeverBySMS
                    Case NodeType.SearchImRecSvrFailed
                        .StartDate = #1/1/1900#
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.ReceiveFail
                        .Target = CESEnum_ImQTarget.MsgServer
                    Case NodeType.SearchImRecCliFailed
                        .StartDate = #1/1/1900#
                        .EndDate = Today
                        .State = CESEnum_ImQSendState.ReceiveFail
                        .Target = CESEnum_ImQTarget.Client
                End Select
            End With

            If frm.ShowAndReturn(m_oImFilter) = Windows.Forms.DialogResult.OK Then

                ' The result node is created on first use under the Im node.
                If tv.GetNode(TvNodeKey.NodeKey(SMTvType.ImResult)) Is Nothing Then
                    tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImResult), LoadResString(50129), TvNodeKey.NodeKey(SMTvType.Im), SMKey.NodeIcon(SMTvType.ImResult))
                End If

                ' Selecting a node that is already current would not change the selection, so in
                ' that case the grid is reloaded directly.
                If tv.CurrentNode.Name <> tv.GetNode(TvNodeKey.NodeKey(SMTvType.ImResult)).Name Then
                    tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(SMTvType.ImResult))
                Else
                    RefreshGrid()
                End If
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text)
        End Try

    End Sub

    ''' <summary>
    ''' 检索日志
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SearchLog()

        On Error GoTo Err_

        ''CESType_FilterLog
        With m_oFilter

            ' From LogResult, or any node type not listed, the dates stay as set by the previous
            ' search.
            Select Case m_oState.NodType
                Case SMTvType.Log
                    .startDate = #1/1/1900#
                    .endDate = Today
                Case SMTvType.LogToday

                    .startDate = Today
                    .endDate = Today
                Case SMTvType.LogWeek

                    .startDate = DateAdd("ww", -1, Today)
                    .endDate = Today
                Case SMTvType.LogMonth
                    .startDate = DateAdd("m", -1, Today)
                    .endDate = Today
            End Select

        End With


        ' The result node is shown only when CMControl.SearchLog returns True. It is created under
        ' the Log node if it does not exist yet.
        If CMControl.SearchLog(m_oFilter) Then
            If tv.GetNode(TvNodeKey.NodeKey(SMTvType.LogResult)) Is Nothing Then
                tv.AddNode(TvNodeKey.NodeKey(SMTvType.LogResult), LoadResString(50129), TvNodeKey.NodeKey(SMTvType.Log), SMKey.NodeIcon(SMTvType.LogResult))
            End If

            If tv.CurrentNode.Name <> tv.GetNode(TvNodeKey.NodeKey(SMTvType.LogResult)).Name Then
                tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(SMTvType.LogResult))
            Else
                RefreshGrid()
            End If
        End If
Exit_:
        Exit Sub
Err_:
        EchoError(Err.Number, Err.Description, Me.Parent.Text)
        Resume Exit_

    End Sub

    ''' <summary>
    ''' Loads one page of log rows matching filter into UoData. nTotal receives the total row count
    ''' used for paging.
    ''' </summary>
    Private Sub ShowGrid_SearchLog(ByVal filter As CESType_FilterLog, ByVal pageIndex As Integer, _
                               ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As SortOrder)

        Dim oLog As New ESLogRepo, rs As CLDBCommon.IESRecordset, tm As DataTable, nTotal As Integer

        On Error GoTo Err_
        uoGrd.Visible = False
        oLog.Connect(g_newConnState)

        rs = oLog.GetAll(filter, nTotal, pageSize, pageIndex, sortName, sortMode)
        If rs Is Nothing Then
            Err.Raise(oLog.ErrNumber, , oLog.ErrDescription)
        End If
        ' A pageSize of 0 means no paging, so the total is the number of rows actually returned.
        If pageSize = 0 Then
            nTotal = rs.rowCount
        End If
        Dim _rowNum As String = ""

        ' Row numbering, and with it sorting, is switched on only when the first returned field is
        ' _rowNum. ShowData is then passed "1" instead of an empty string.
        If rs.fieldName(0) = "_rowNum" Then '=需要设置行号才设置排序
            _rowNum = "1"
        End If

        tm = TransData.TransRs(rs)

        ' If the recordset cannot be converted to a DataTable, nothing is shown and no error is
        ' raised.
        If tm Is Nothing = False Then
            UoData.ShowData(tm, _rowNum, sortName, sortMode, , pageSize, nTotal, pageIndex)
        End If

Exit_:
        oLog = Nothing
        rs = Nothing
        Exit Sub
Err_:
        EchoError(Err.Number, Err.Description, Me.Parent.Text)
        Resume Exit_


    End Sub


    Private Sub tPopSaveLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopSaveLog.Click
        SaveLog()
    End Sub

    Private Sub SaveLog()
        Dim oLog As New ESLogRepo

        On Error GoTo Err_

        oLog.Connect(g_newConnState)

        ' Only .txt files are offered, and the file name is cleared so the previous choice is not
        ' reused.
        SaveFileDlg.Filter = "*.txt|*.txt"
        SaveFileDlg.FileName = ""
        If SaveFileDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not oLog.SaveLog(SaveFileDlg.FileName) Then
                Err.Raise(oLog.ErrNumber, , oLog.ErrDescription)
            End If
        Else
            ' Cancelling the dialog leaves at once without calling the repository.
            Exit Sub
        End If

Exit_:
        oLog = Nothing

        Exit Sub
Err_:
        EchoError(Err.Number, Err.Description, Me.Parent.Text)
        Resume Exit_


    End Sub

    Private Sub tPopClearLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tPopClearLog.Click
        ClearLog()
    End Sub

    Private Sub tbOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbOption.Click

        On Error GoTo Err_
        ' MenuChanged starts True and is passed to SetSysOption. Its value after the call decides
        ' whether the banner tab is updated at the end. A False result from SetSysOption skips all
        ' of the view refresh.
        Dim MenuChanged As Boolean = True
        If Not SetSysOption(MenuChanged) Then
            Exit Sub
        End If

        '角色组支持模式改变时重置菜单
        If g_oHome.AllowRoleGrp Then
            If tv.GetNode(TvNodeKey.NodeKey(SMTvType.RoleGroup)) Is Nothing Then
                tv.AddNode(TvNodeKey.NodeKey(SMTvType.RoleGroup), LoadResString(50004), TvNodeKey.NodeKey(SMTvType.Role), SMKey.NodeIcon(SMTvType.RoleGroup))

            End If
        Else
            If tv.GetNode(TvNodeKey.NodeKey(SMTvType.RoleGroup)) Is Nothing = False Then
                tv.Remove(TvNodeKey.NodeKey(SMTvType.RoleGroup))
            End If
        End If

        InitDept()

        m_oMenuState.bDomain = g_oHome.DomainUser
        m_oMenuState.bNew = True
        m_oMenuState.bImport = True

        m_oMenuState.bLDAP = True
        TreeMenuState()
        ' The current node is marked checked again by its name. If no node with that name is
        ' found, tv.Nodes(1) is checked instead.
        Dim key As String = tv.CurrentNode.Name
        If tv.GetNode(key) IsNot Nothing Then
            tv.GetNode(key).Checked = True
        Else
            tv.Nodes(1).Checked = True
        End If

        If m_oState.NodType = SMTvType.User Then
            RefreshNode_(key)
        End If

        ' The NFS branch is removed and rebuilt on every options save. It is reloaded by key only
        ' when it is the current node type.
        tv.Remove(TvNodeKey.NodeKey(SMTvType.NFS))
        InitNFS()
        If m_oState.NodType = SMTvType.NFS Then
            RefreshNode_(TvNodeKey.NodeKey(SMTvType.NFS))
        End If

        If Not MenuChanged Then Exit Sub


        Dim bannerId As Integer = 0
        Dim repo As New cESBannerRepo
        repo.Connect(g_newConnState)
        ' The current user's banners are scanned for the first built-in banner whose BuiltInId is
        ' 7. Its tab is opened when UseBI is on and removed when it is off.
        Dim listBanner As cESBanners = repo.GetAll(1, goUser.Id)
        For Each banner As cESBanner In listBanner
            If banner.BuiltIn AndAlso banner.BuiltInId = 7 Then
                bannerId = banner.BannerId
                Exit For
            End If
        Next

        ' When no matching banner is found, bannerId stays 0 and the tabs are left alone.
        If bannerId > 0 Then
            '调整个性工具的初始化
            If g_oHome.UseBI Then
                g_fCaxMain.ShowUoData("Banner", bannerId)
            Else
                g_fCaxMain.RemoveTabPage(bannerId.ToString)
            End If
        End If

Exit_:
        Exit Sub
Err_:
        EchoError(Err.Number, Err.Description, Me.Parent.Text)
        Resume Exit_


    End Sub

    Private Sub mOpProp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mOpProp.Click
        PropItem()
    End Sub

    Private Sub mOpDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mOpDel.Click
        DeleteItem()
    End Sub

    ''' <summary>
    ''' 部门维护
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub mOpManage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mOpManage.Click
        Dim sel As String = String.Empty
        ' "t" takes the selected tree item's key and "g" takes the current grid row's id, falling
        ' back to the tree key when the grid is empty. Any other m_sOpType leaves sel empty, and
        ' ManageDept is still called with it.
        Select Case m_sOpType
            Case "t"
                sel = m_oState.ItemKey
            Case "g"
                If grd.RowCount > 0 Then
                    sel = grd.Text(grd.CurrentRowIndex, m_oState.Id)
                Else
                    '没有子节点时，删除按钮时第一个按钮
                    sel = m_oState.ItemKey
                End If
        End Select

        ManageDept(sel)
    End Sub
#End Region


End Class
End Namespace
