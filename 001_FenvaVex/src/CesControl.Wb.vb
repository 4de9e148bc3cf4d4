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
        ' Who may fill the template (ES_TmpAcl) may also export, print and import its records.
        Dim ps As New cESParams
        ps.SetValue(-1, "RtId", rtId, ESDataTypes.ESDtString)
        ps.SetValue(-1, "UserId", g_newConnState.loginInfo.userId, ESDataTypes.ESDtInt4)
        Using rs As IESRecordset = DBHelper.CreateDba(g_newConnState, "").ExecQuery("select count(*) from ES_TmpAcl where RtId=? and CanFill=1 and (UserId=0 or UserId=?)", ps)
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

    ''' <summary>Announces record rcId (or edits notice id) with a title; true when one is kept.</summary>
    Public Shared Function EditNotice(ByVal id As String) As Boolean
        Dim title As String = InputBox(LoadResString("R27801", "通知标题"), LoadResString("R27802", "通知"))
        If title.Trim = "" Then Return False
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState, "")
        Dim sql As String = "insert into ES_Notice (RcId,Title,CreTime) values (?,?,?)"
        Dim ps As New cESParams
        ps.SetValue(-1, "RcId", id, ESDataTypes.ESDtString)
        ps.SetValue(-1, "Title", title.Trim, ESDataTypes.ESDtString)
        ps.SetValue(-1, "CreTime", Now, ESDataTypes.DB_DATETIME)
        dba.ExecSql(sql, ps)
        Return True
    End Function

    ''' <summary>Shows the work items of the record of work item wiId (who, which task, state, when).</summary>
    Public Shared Sub ShowwfSchedule(ByVal wiId As String, ByVal n As Integer, ByRef changed As Boolean, ByVal isLocked As Boolean)
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState, "")
        Dim ps As New cESParams
        ps.SetValue(-1, "WiId", wiId, ESDataTypes.ESDtString)
        Dim rs As IESRecordset = dba.ExecQuery("select t.TName,w.State1,w.UserId,w.CreTime,w.DoneBy,w.DoneTime from ES_WorkItem w join ES_WorkItem x on x.RtId=w.RtId and x.RcId=w.RcId join ES_wfTask t on t.TId=w.TId where x.WiId=? order by w.CreTime", ps)
        Dim f As New Form With {.Text = LoadResString("R27803", "流程进度"), .Width = 600, .Height = 300, .StartPosition = FormStartPosition.CenterParent}
        Dim g As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .DataSource = TransData.TransRs(rs)}
        f.Controls.Add(g)
        f.ShowDialog()
        changed = False
    End Sub
End Class
End Namespace
