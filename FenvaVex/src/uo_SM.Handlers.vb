' Holds the event handlers and helper actions of the uo_SM control, which pairs a node tree (tv)
' with a record grid (grd). Tree clicks and grid clicks record which side was used last in
' m_sOpType, and mOpNFSAuth_Click later reads it to choose between the selected node and the
' current grid row. MenuStateChanged turns the node type and the user's administrator flag into
' m_oMenuState flags and then calls TreeMenuState to show them. Each grid row entry goes through
' RowColChanged for the row menus. The ShowGrid_ routines build a filter for the node and load the
' grid. The menu handlers read the current row through the m_oState.Id and m_oState.Name column
' indexes, call a repository, report failures with EchoError and refresh the view.
Namespace FenvaVex
Partial Public Class uo_SM
    Inherits Uo_BaseControl

    ' The members of uo_SM its other pieces call and its handlers.

    Private Sub uo_SM_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The search control is given the grid before it is hosted in the grid toolbar.
        m_uoSearch.Grid = grd
        tbGrd.Items.Add(New ToolStripControlHost(m_uoSearch))
    End Sub

    ''' <summary>
    ''' Paging and sort requests from the data view are passed on unchanged, so the grid reloads
    ''' with the same page, page size and sort.
    ''' </summary>
    Private Sub UoData_PageIndexChangedWithOrderBy(ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As SortOrder) Handles UoData.PageIndexChangedWithOrderBy
        RefreshGrid(pageIndex, pageSize, sortName, sortMode)
    End Sub

    Private Sub grd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles grd.Click
        ' "g" records that the grid was used last. mOpNFSAuth_Click reads this value to act on the
        ' grid row rather than the tree node.
        m_sOpType = "g"
    End Sub

    Private Sub grd_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grd.RowEnter
        ' Each row entry recomputes the row menus. RowColChanged exits early while m_bShowData is
        ' True, so rows entered during loading change nothing.
        RowColChanged(e.RowIndex, e.ColumnIndex)
    End Sub

    ''' <summary>A right click selects the node under the mouse before the tree's menu opens.</summary>
    Private Sub tv_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles tv.MouseDown
        ' m_sOpType is set for every mouse button, before the right-button test, so any click on
        ' the tree makes later shared commands act on the node.
        m_sOpType = "t"
        If e.Button <> MouseButtons.Right Then Exit Sub
        Dim n As TreeNode = tv.GetNodeAt(e.X, e.Y)
        ' The node is reselected only when another node lies under the pointer. A click on empty
        ' space, or on the node already selected, leaves the selection as it is.
        If n IsNot Nothing AndAlso n IsNot tv.SelectedNode Then tv.SelectedNode = n
    End Sub

    ''' <summary>The commands the selected node offers, then the tree's and the grid's menus.</summary>
    Private Sub MenuStateChanged()
        ' Only the flags named in the matching case are set. Every other flag keeps whatever value
        ' m_oMenuState already held.
        Dim t As SMTvType = m_oState.NodType
        Dim admin As Boolean = goUser.IsAdministrator
        With m_oMenuState
            Select Case t
                Case SMTvType.Org
                    .bCompanyInfo = admin
                    .bNew = True : .bImport = True
                Case SMTvType.Dept, SMTvType.OuterDept
                    .bNew = True : .bImport = True : .bSort = True : .bExportToExcel = True
                    .bProp = True : .bDel = True : .bManage = admin
                Case SMTvType.Role
                    .bNew = admin : .bImport = admin : .bExportToExcel = True : .bNewClass = admin
                    ' At a role node with an empty ItemKey, an administrator gets class sort but
                    ' neither properties nor delete. With a non-empty key it is the reverse:
                    ' bClassSort is False, bProp is True and bDel copies bProp.
                    .bClassSort = admin AndAlso m_oState.ItemKey = ""
                    .bProp = admin AndAlso m_oState.ItemKey <> "" : .bDel = .bProp
                Case SMTvType.RoleGroup
                    .bNew = admin
                Case SMTvType.User, SMTvType.UserDept
                    ' Both node types get New and export, but import appears only for User and
                    ' sort only for UserDept.
                    .bNew = True : .bImport = t = SMTvType.User : .bSort = t = SMTvType.UserDept : .bExportToExcel = True
                    .bUserAddProp = admin : .bDomain = admin AndAlso g_oHome.DomainUser : .bLDAP = admin
                    .bUserAuth = admin
                Case SMTvType.TaskDel, SMTvType.TaskAuto
                    .bNew = True
                ' The "To" ranges match by enum value, so adding a member between the bounds of a
                ' range changes which node types get these commands.
                Case SMTvType.Log To SMTvType.LogResult
                    .bSearchLog = True
                Case SMTvType.MailWait, SMTvType.MailFail, SMTvType.MailSod To SMTvType.MailSearch
                    .bSearchMail = True : .bDelEmail = True : .bExportToTxt = True
                Case SMTvType.ImWait To SMTvType.ImResult
                    .bSearchIm = True
                Case SMTvType.SmsWait To SMTvType.SmsRecv
                    .bExportToTxt = True : .bExportToExcel = True
                Case SMTvType.NFS
                    .bNew = admin : .bChgPwd = admin
                Case SMTvType.NFSFolder
                    .bNFSAuth = admin
            End Select
        End With
        ' TreeMenuState only displays the flags, so it must run after every assignment above.
        TreeMenuState()
    End Sub

    ''' <summary>The operation log of today, this week, this month or all of it.</summary>
    Private Sub ShowGrid_Log(ByVal tp As SMTvType, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As SortOrder)
        Dim f As New CESType_FilterLog
        Select Case tp
            ' The plain Log node sets no start date. LogWeek, for example, starts one week before
            ' today and ends today.
            Case SMTvType.LogToday : f.startDate = Today
            Case SMTvType.LogWeek : f.startDate = DateAdd(DateInterval.WeekOfYear, -1, Today)
            Case SMTvType.LogMonth : f.startDate = DateAdd(DateInterval.Month, -1, Today)
        End Select
        ' Every log node except the plain Log node ends at today. The plain Log node sets neither
        ' date on the filter.
        If tp <> SMTvType.Log Then f.endDate = Today
        ShowGrid_SearchLog(f, pageIndex, pageSize, sortName, sortMode)
    End Sub

    Private Sub ClearLog()
        Try
            ' Yes saves the log to a file and then clears it, No clears it without saving, and
            ' Cancel leaves it untouched.
            Dim ret As DialogResult = EchoMsg(LoadResString("R50290", "清除前保存日志吗?"), MessageBoxButtons.YesNoCancel, Me.Parent.Text)
            If ret = DialogResult.Cancel Then Exit Sub
            Dim oLog As New ESLogRepo
            oLog.Connect(g_newConnState)
            Dim sFile As String = ""
            If ret = DialogResult.Yes Then
                SaveFileDlg.Filter = "*.txt|*.txt"
                SaveFileDlg.FileName = ""
                ' Cancelling the save dialog stops the whole operation, so the log is never
                ' cleared after the user chose to save but picked no file.
                If SaveFileDlg.ShowDialog() <> DialogResult.OK Then Exit Sub
                sFile = SaveFileDlg.FileName
            End If
            ' The first argument is True only when a file was chosen. A failure is raised as an
            ' exception so that the Catch below reports it.
            If Not oLog.ClearLog(sFile <> "", sFile) Then Err.Raise(oLog.ErrNumber, , oLog.ErrDescription)
            ' After clearing, the grid is reloaded from page 1 with no sort.
            RefreshGrid(1, ShowData.PageSize(), "", SortOrder.None)
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Parent.Text)
        End Try
    End Sub

    ''' <summary>The messages of the node: waiting, sent (today, this week, this month) or failed.</summary>
    Private Sub ShowGrid_Im(ByVal tp As SMTvType, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As SortOrder)
        Dim f As New CESType_ImFilter
        Select Case tp
            ' Three separate selections fill the filter's state, target and start date. For
            ' example, ImFailWx gives state Fail, target MsgServer and no start date.
            Case SMTvType.ImWait, SMTvType.ImWaitNormal, SMTvType.ImWaitWx : f.State = CESEnum_ImQSendState.Wait
            Case SMTvType.ImFail, SMTvType.ImFailNormal, SMTvType.ImFailWx : f.State = CESEnum_ImQSendState.Fail
            Case Else : f.State = CESEnum_ImQSendState.Succ
        End Select
        Select Case tp
            Case SMTvType.ImWaitWx, SMTvType.ImSuccWx To SMTvType.ImSuccWxMonth, SMTvType.ImFailWx : f.Target = CESEnum_ImQTarget.MsgServer
            Case Else : f.Target = CESEnum_ImQTarget.Client
        End Select
        Select Case tp
            Case SMTvType.ImSuccNormalToday, SMTvType.ImSuccWxToday : f.StartDate = Today
            Case SMTvType.ImSuccNormalWeek, SMTvType.ImSuccWxWeek : f.StartDate = DateAdd(DateInterval.WeekOfYear, -1, Today)
            Case SMTvType.ImSuccNormalMonth, SMTvType.ImSuccWxMonth : f.StartDate = DateAdd(DateInterval.Month, -1, Today)
        End Select
        ' No end date is set, so the dated nodes run from their start date with no upper limit on
        ' the filter.
        ShowGrid_SearchIm(f, pageIndex, pageSize, sortName, sortMode)
    End Sub

    Private Sub ShowGrid_SearchIm(ByVal filter As CESType_ImFilter, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As SortOrder)
        Try
            uoGrd.Visible = False
            Dim q As New ESImQ
            q.Connect(g_newConnState, "", "")
            Dim rs As CLDBCommon.IESRecordset = q.GetAll(filter, g_newConnState.loginInfo.appId)
            ' A Nothing recordset means failure. The repository's error number and text are raised
            ' so the Catch shows them.
            If rs Is Nothing Then Err.Raise(q.ErrNumber, , q.ErrDescription)
            UoData.ShowData(TransData.TransRs(rs), "1", sortName, sortMode, "", 0, rs.rowCount, 1)
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Parent.Text)
        End Try
    End Sub

    ''' <summary>The data-delete tasks: name, then id (column 2, which DeleteDelTaskData reads).</summary>
    Private Sub ShowGrid_delTaskData()
        ShowGrid_Tasks(New ESDelTaskRepo)
    End Sub

    Private Sub ShowGrid_AutoTaskData()
        ShowGrid_Tasks(New ESAFPlanRepo)
    End Sub

    Private Sub ShowGrid_Tasks(ByVal repo As ESTaskRepo)
        Try
            Dim st As CESTypeConnState = g_newConnState
            st.db = "ESSystem"
            repo.Connect(st)
            Dim rs As CLDBCommon.IESRecordset = repo.GetAll(g_newConnState.loginInfo.appId)
            If rs Is Nothing Then Err.Raise(repo.ErrNumber, , repo.ErrDescription)
            grd.SetDataSource(TransData.TransRs(rs), "")
            ' These column indexes must match the recordset's column order: the name is in column
            ' 1 and the id in column 2. Later handlers read grd.Text(row, m_oState.Id) and
            ' grd.Text(row, m_oState.Name) through them.
            m_oState.Id = 2
            m_oState.Name = 1
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Parent.Text)
        End Try
    End Sub

    ''' <summary>Deletes the selected short messages.</summary>
    Private Sub DeleteSm()
        Try
            Dim ids As String = ""
            For i As Integer = 0 To grd.RowCount - 1
                ' Only checked rows count. Their column 1 values are gathered into ids by
                ' AppItemToList.
                If grd.Checked(i) Then AppItemToList(grd.Text(i, 1), ids)
            Next
            ' When no row is checked, the method returns without asking the user or deleting
            ' anything.
            If ids = "" Then Exit Sub
            If EchoMsg(ErrorControl.GetErrMsg(LoadResString("R57741", "确定要删除 @ ?"), ids), QuestionStyle) <> DialogResult.Yes Then Exit Sub
            Dim st As CESTypeConnState = g_newConnState
            st.db = "ESSystem"
            Dim q As New ESSmsQ
            q.Connect(st)
            If Not q.Delete(ids) Then Err.Raise(q.ErrNumber, , q.ErrDescription)
            RefreshGrid()
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Parent.Text)
        End Try
    End Sub

    ''' <summary>Ends the selected sessions (the operator's own stays).</summary>
    Private Sub Excute()
        StopSess()
    End Sub

    ''' <summary>Hands the user's work items over to another user.</summary>
    Private Sub HandOverJob(ByVal userId As Integer, ByVal userName As String)
        Dim f As New frmAdm_HandOverJob_Batch
        ' The grid is refreshed only when the handover dialog returns OK.
        If f.ShowAndReturn(CStr(userId), userName) = DialogResult.OK Then RefreshGrid()
    End Sub

    ''' <summary>Hands the templates the user designs over to another designer.</summary>
    Private Sub HandoverDesign(ByVal userId As Integer, ByVal userName As String)
        Dim ids As String = "", names As String = ""
        ' A cancelled or empty selection stops here. CInt below requires ids to hold a single
        ' number.
        If Not PubSelectFunc.SelectUsers(ids, names, , , , "", 0, CStr(userId), False) OrElse ids = "" Then Exit Sub
        Dim repo As New ESUserRepo
        repo.Connect(g_newConnState)
        If Not repo.HandoverDesign(userId, CInt(ids)) Then
            EchoError(repo.ErrNumber, repo.ErrDescription, Me.Parent.Text)
        Else
            EchoMsg(ErrorControl.GetErrMsg(LoadResString("R50163", "已移交给 @"), names))
        End If
    End Sub

    Private Function ImportDomainUser() As Boolean
        Dim sDomain As String = "", sServer As String = "", sUser As String = "", sPwd As String = ""
        ' The domain, server and account entered in the first dialog are passed to the second.
        ' Cancelling the first dialog returns False.
        If New frmConnDomain().ShowAndReturn(sDomain, sServer, sUser, sPwd) <> DialogResult.OK Then Return False
        Return New frmUsrDomain().ShowAndReturn(sDomain, sServer, sUser, sPwd) = DialogResult.OK
    End Function

    Private Function ImportLDAPUser() As Boolean
        Return New frmAdm_ImportLDUsers().ShowDialog() = DialogResult.OK
    End Function

    ''' <summary>Signs in to the file store once a session (its folders are this machine's).</summary>
    Private Sub LoginNFS_()
        m_bNFSLoginOk = True
    End Sub

    ''' <summary>The rights on the selected file store folder.</summary>
    Private Sub NFSAuth_tv()
        ' The item key is split on "|", and its seventh field (index 6) is the folder id. For
        ' example, "a|b|c|d|e|f|12" opens folder 12. A key with fewer fields does nothing.
        Dim a() As String = Split(m_oState.ItemKey, "|")
        If UBound(a) >= 6 Then NFSAuth(CInt(a(6)))
    End Sub

    Private Sub NFSAuth(ByVal folderId As Integer)
        Dim repo As New NFSFolderRepo
        repo.Connect(g_newConnState)
        Dim folder As cNFSFolder = repo.GetOne(folderId)
        If folder Is Nothing Then
            EchoError(repo.ErrNumber, repo.ErrDescription, Me.Parent.Text)
            Exit Sub
        End If
        Dim f As New frmNFS_FolderAuth
        f.SetAuth(folder)
    End Sub

    Private Sub SendESMsg(ByVal esop As CESEnum_IMesop, ByVal subject As String, ByVal body As String, ByVal rcId As String, ByVal wiId As String, ByVal backWis As String, ByVal stopSesIds As String)
        ' The message is sent only when the IM form exists. Otherwise the call does nothing and
        ' raises no error.
        If ModMain_CBase.m_fIM IsNot Nothing Then ModMain_CBase.m_fIM.SendESMsg(esop, subject, body, rcId, wiId, backWis, stopSesIds)
    End Sub

    ''' <summary>The system options; menuChanged: whether the menus are to be built again.</summary>
    Private Function SetSysOption(ByRef menuChanged As Boolean) As Boolean
        ' menuChanged is never assigned here, so it keeps the value the caller passed in.
        Dim f As New frmAdm_SysOption
        If f.ShowDialog() <> DialogResult.OK Then Return False
        Dim repo As New ESHomeRepo
        repo.Connect(g_newConnState)
        Dim oHome As ESHome = repo.GetOne(True)
        ' g_oHome is replaced only when the settings reload succeeds. Otherwise the old settings
        ' stay.
        If oHome IsNot Nothing Then g_oHome = oHome
        Return True
    End Function

    Private Sub Del_All()
        DeleteItem()
    End Sub

    ''' <summary>Deletes the short messages of the node (waiting, sent, failed, received) that the filter asked for picks.</summary>
    Private Sub Del_ByFilter()
        Dim f As cCESType_FilterSmQ = Nothing
        ' The short message state is derived by offset: NodType minus SmsWait plus smwait. SmsWait
        ' therefore maps to smwait, and the later SMS node types must follow the same order as the
        ' states.
        If New FrmPub_SmsFilter().ShowAndReturn(CShort(m_oState.NodType - SMTvType.SmsWait + CESEnum_SmState.smwait), f) <> DialogResult.OK Then Exit Sub
        Dim q As New ESSmsQ
        q.Connect(g_newConnState)
        ' The grid is refreshed even when the delete failed.
        If Not q.Delete(f, g_newConnState.loginInfo.appId) Then EchoError(q.ErrNumber, q.ErrDescription, Me.Parent.Text)
        RefreshGrid()
    End Sub

    ''' <summary>The Admin's additional password, which the sign-in asks for when the password policy's MultiPwd is on.</summary>
    Private Sub mOpRePwd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOpRePwd.Click, mPopRePwd.Click
        Dim sPwd As String = ""
        If Not CMControl.ChgPwdWhenLogin(sPwd) Then Exit Sub
        Dim repo As New ESUserRepo
        repo.Connect(g_newConnState)
        ' Column 3 of the current row identifies the user whose additional password is set.
        If Not repo.SetAddPwd(grd.Text(grd.CurrentRowIndex, 3), sPwd) Then EchoError(repo.ErrNumber, repo.ErrDescription, Me.Parent.Text)
    End Sub

    Private Sub mOpClearPwd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOpClearPwd.Click
        ClearPwd()
    End Sub

    Private Sub mOpULock_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOpULock.Click
        UnLockUser()
    End Sub

    Private Sub mOpWork_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOpWork.Click
        ' The id is read from the m_oState.Id column and converted with CInt, so a non-numeric
        ' cell throws.
        HandOverJob(CInt(grd.Text(grd.CurrentRowIndex, m_oState.Id)), grd.Text(grd.CurrentRowIndex, m_oState.Name))
    End Sub

    Private Sub mOpDesign_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOpDesign.Click
        HandoverDesign(CInt(grd.Text(grd.CurrentRowIndex, m_oState.Id)), grd.Text(grd.CurrentRowIndex, m_oState.Name))
    End Sub

    Private Sub mOpSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOpSetting.Click
        SafeSetting()
    End Sub

    Private Sub mOpStop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOpStop.Click
        StopSess()
    End Sub

    Private Sub mOpExc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOpExc.Click
        Excute()
    End Sub

    Private Sub mOpRoleAuth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOpRoleAuth.Click, mPopRoleAuth.Click, mPopRGAuth.Click
        CMControl.RoleAuth(CInt(grd.Text(grd.CurrentRowIndex, m_oState.Id)), grd.Text(grd.CurrentRowIndex, m_oState.Name))
    End Sub

    Private Sub mOpNFSAuth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOpNFSAuth.Click, mPopNFSAuth.Click, tPopNFSAuth.Click
        ' The tree node is used when the tree was clicked last or when the grid is empty.
        ' Otherwise the current row's folder id is used.
        If m_sOpType = "t" OrElse grd.RowCount = 0 Then
            NFSAuth_tv()
        Else
            NFSAuth(CInt(grd.Text(grd.CurrentRowIndex, m_oState.Id)))
        End If
    End Sub

    ''' <summary>Approves the selected self-registered users.</summary>
    Private Sub mOpApprove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOpApprove.Click, mPopApprove.Click, tbApprove.Click
        Dim ids As String = ""
        For i As Integer = 0 To grd.RowCount - 1
            ' Approval uses selected rows, unlike DeleteSm, which uses checked rows. Column 1
            ' supplies the ids.
            If grd.Rows(i).Selected Then AppItemToList(grd.Text(i, 1), ids)
        Next
        If ids = "" Then Exit Sub
        Dim repo As New ESUserRepo
        repo.Connect(g_newConnState)
        If Not repo.ApproveRegUser(ids) Then EchoError(repo.ErrNumber, repo.ErrDescription, Me.Parent.Text)
        RefreshGrid()
    End Sub

    ''' <summary>Makes the selected system folder the default store of attachments.</summary>
    Private Sub mOpSetDft_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mOpSetDft.Click, mPopSetDft.Click, tPopSetDft.Click
        Dim repo As New NFSFolderRepo
        repo.Connect(g_newConnState)
        If Not repo.SetDefault(CInt(grd.Text(grd.CurrentRowIndex, m_oState.Id))) Then EchoError(repo.ErrNumber, repo.ErrDescription, Me.Parent.Text)
        ' RefreshForm is called here rather than RefreshGrid.
        RefreshForm()
    End Sub

    ''' <summary>Moves the selected users to another department.</summary>
    Private Sub mPopChgDept_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopChgDept.Click
        Dim deptId As String = "", dept As String = ""
        If Not PubSelectFunc.SelectDept(deptId, dept, False) OrElse deptId = "" Then Exit Sub
        Dim repo As New ESUserRepo
        repo.Connect(g_newConnState)
        For Each r As DataGridViewRow In grd.SelectedRows
            ' The loop stops at the first failure. Rows processed before it have already moved,
            ' and the grid is refreshed in either case.
            If Not repo.ChgDept(CInt(grd.Text(r.Index, m_oState.Id)), CInt(deptId)) Then
                EchoError(repo.ErrNumber, repo.ErrDescription, Me.Parent.Text)
                Exit For
            End If
        Next
        RefreshGrid()
    End Sub

    Private Sub mPopDelAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopDelAll.Click, tPopDelEmail.Click
        Del_All()
    End Sub

    Private Sub mPopDelFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopDelFilter.Click
        Del_ByFilter()
    End Sub

    ''' <summary>Takes a finger of the selected user on the reader and keeps it as the user's template.</summary>
    Private Sub mPopFpGather_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mPopFpGather.Click
        Dim fp As String = ""
        ' The user's name from the Name column is passed as text to the capture call. When no
        ' features are gathered, nothing is saved.
        If Not New ESFpCore.EsFpCore().GatherFpFeatures(LoadResString("R50292", "请按手指"), grd.Text(grd.CurrentRowIndex, m_oState.Name), fp, 10) Then
            EchoMsg(LoadResString("R50293", "未采集到指纹"))
            Exit Sub
        End If
        Dim repo As New ESUserRepo
        repo.Connect(g_newConnState)
        ' The captured feature string is stored for the user whose id is in the m_oState.Id column
        ' of the current row.
        If Not repo.SaveFpTemplate(CInt(grd.Text(grd.CurrentRowIndex, m_oState.Id)), fp) Then EchoError(repo.ErrNumber, repo.ErrDescription, Me.Parent.Text)
    End Sub

    Private Sub tbSendAgain_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbSendAgain.Click
        Resend()
    End Sub
End Class
End Namespace
