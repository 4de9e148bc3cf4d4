Imports CLDBCommon

Namespace FenvaVex
''' <summary>What the workbench asks of the add-in side: a template's tables, marking a record open, importing data.</summary>
Partial Public Class CesControl
    ''' <summary>The created tables of template rtId with their fields, the main table first; bExport/bPrint/bInitData for who may fill it.</summary>
    Public Shared Function GetTabs_new_(ByVal rtId As String, Optional ByVal tId As Integer = 0) As ESRtTables
        Dim oRepo As New ESRtTableRepo
        oRepo.Connect(g_newConnState, "", "")
        Dim tabs As ESRtTables = oRepo.GetAll(rtId, True, True)
        If tabs Is Nothing Then Throw New Exception(oRepo.ErrDescription)
        ' Who may fill the template (ES_v_TmpAcl) may also export, print and import its records.
        Dim ps As New cESParams
        ps.SetValue(-1, "RtId", rtId, ESDataTypes.ESDtString)
        ps.SetValue(-1, "UserId", g_newConnState.loginInfo.userId, ESDataTypes.ESDtInt4)
        Using rs As IESRecordset = DBHelper.CreateDba(g_newConnState, "").ExecQuery("select count(*) from ES_v_TmpAcl where RtId=? and CanFill=1 and (UserId=0 or UserId=?)", ps)
            tabs.bExport = CInt(rs.fields(0)) > 0
        End Using
        tabs.bPrint = tabs.bExport
        tabs.bInitData = tabs.bExport
        Return tabs
    End Function

    ''' <summary>Marks record rcId as being edited by this session; false, said when showErr, when another has it.</summary>
    Public Shared Function MarkOpen(ByVal rcId As String, ByVal wiId As String, ByVal isReadOnly As Boolean, ByVal showErr As Boolean, ByVal ifReadOnly As Boolean, ByVal b2 As Boolean) As Boolean
        If g_oEMnew.MarkOpen(rcId, wiId, isReadOnly, ifReadOnly) Then Return True
        If showErr Then EchoError(g_oEMnew.ErrNumber, g_oEMnew.ErrDescription, "", True, 0)
        Return False
    End Function

    ''' <summary>Imports data from workbooks into template rtId's tables (frmAdm_InitData).</summary>
    Public Shared Sub InitData(ByVal rtId As String, ByVal name As String)
        Call New frmAdm_InitData().ShowAndReturn(rtId, name)
    End Sub
End Class

Partial Public Class CMControl
    ''' <summary>Asks for a data filter on the fields of the tables (or query) obj (frmDat_DataFilter); False on cancel.</summary>
    Public Shared Function DataFilter(ByVal rtId As String, ByRef filter As String, ByVal type As CESEnum_DataTvType, ByVal obj As Object) As Boolean
        Return PubSelectFunc.DataFilter(rtId, filter, type, obj)
    End Function

    ''' <summary>The documents related to record rcId (frmDm_DocRelaRepCase); caller gets the CAD caller of a drawing opened there.</summary>
    Public Shared Sub CaseRelaDocs(ByVal rcId As String, ByVal name As String, ByRef caller As Object)
        Call New frmDm_DocRelaRepCase().ShowAndReturn(rcId, name, caller)
    End Sub

    ''' <summary>Changes the title of notice id (its title shown), or with id "" announces a new one (of record rcId); true when one is kept.</summary>
    Public Shared Function EditNotice(ByVal id As String, Optional ByVal rcId As String = "") As Boolean
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState, "")
        Dim ps As New cESParams, title As String = ""
        ps.SetValue(-1, "Id", id, ESDataTypes.ESDtString)
        If id <> "" Then
            Using rs As IESRecordset = dba.ExecQuery("select Title from ES_Notice where Id=?", ps)
                If Not rs.eof Then title = CStr(rs.fields(0))
            End Using
        End If
        title = InputBox(LoadResString("R27801", "通知标题"), LoadResString("R27802", "通知"), title)
        If title.Trim = "" Then Return False
        Dim sql As String = If(id <> "", "update ES_Notice set Title=? where Id=?", "insert into ES_Notice (Title,RcId,CreTime) values (?,?,?)")
        ps = New cESParams
        ps.SetValue(-1, "Title", title.Trim, ESDataTypes.ESDtString)
        ps.SetValue(-1, "Id", If(id <> "", id, rcId), ESDataTypes.ESDtString)
        If id = "" Then ps.SetValue(-1, "CreTime", Now, ESDataTypes.DB_DATETIME)
        dba.ExecSql(sql, ps)
        Return True
    End Function

    ''' <summary>Shows the work items of the record of work item wiId: task, user, state and times by name, read-only (the record locked, isLocked, or not), so nothing is changed.</summary>
    Public Shared Sub ShowwfSchedule(ByVal wiId As String, ByVal n As Integer, ByRef changed As Boolean, ByVal isLocked As Boolean)
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState, "")
        Dim ps As New cESParams
        ps.SetValue(-1, "All", LoadResString("R27804", "所有人"), ESDataTypes.ESDtString)
        ps.SetValue(-1, "S0", LoadResString("R27805", "待办"), ESDataTypes.ESDtString)
        ps.SetValue(-1, "S1", LoadResString("R27806", "已接收"), ESDataTypes.ESDtString)
        ps.SetValue(-1, "S2", LoadResString("R27807", "已办"), ESDataTypes.ESDtString)
        ps.SetValue(-1, "WiId", wiId, ESDataTypes.ESDtString)
        Dim rs As IESRecordset = dba.ExecQuery("select t.TName as [任务],coalesce(d.UserName,u.UserName,?) as [用户],case w.State1 when 0 then ? when 1 then ? else ? end as [状态],w.CreTime as [接收时间],w.DoneTime as [完成时间]" _
            & " from ES_WorkItem w join ES_WorkItem x on x.RtId=w.RtId and x.RcId=w.RcId join ES_wfTask t on t.TId=w.TId" _
            & " left join ES_User u on u.UserId=w.UserId left join ES_User d on d.UserId=w.DoneBy where x.WiId=? order by w.CreTime,w.WiId", ps)
        Dim f As New frmPub_DataGrid
        f.SetHeader(LoadResString("R27803", "流程进度"))
        f.SetDataSource(TransData.TransRs(rs))
        f.Grid.ReadOnly = True
        f.ShowDialog()
        changed = False
    End Sub
End Class
End Namespace
