Imports CLDBCommon
Imports ExcelHost
Imports ESClient10
Imports Microsoft.Office.Interop

''' <summary>
''' A form of the seed template 1 (table Staff on sheet 1: StaffNo B2 and StaffName B3 required,
''' BirthDate B4, Salary B5) saved to the database and read back, as XlCaseBook does it in
''' the host's workbook.
''' </summary>
<Collection("addin")>
Public Class XlCaseBookTests
    Implements IDisposable

    Private ReadOnly m_oHost As AddinHost
    Private ReadOnly m_oBook As Excel.Workbook

    Public Sub New()
        m_oHost = New AddinHost(New Excel.Application(), "ESClient10.EsExcelAddIn", AppDomain.CurrentDomain.BaseDirectory)
        m_oHost.Start()
        g_newConnState = New CESTypeConnState() With {.db = "ESApp"}
        g_newConnState.loginInfo.workDir = IO.Path.GetTempPath()
        g_newConnState.loginInfo.sesId = "t_xlcase"
        g_newConnState.loginInfo.userId = 9937
        m_oBook = m_oHost.App.Workbooks.Add()
        m_oBook.SaveAs(IO.Path.Combine(IO.Path.GetTempPath(), "t_xlcase.xlsx"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_oHost.Stop()
    End Sub

    Private Function NewForm(ByVal rcId As String, ByVal isNew As Boolean) As XlCaseBook
        Dim bk As New XlCaseBook With {.RtId = "1", .FullName = m_oBook.FullName, .RcId = rcId, .IsNew = isNew}
        bk.Init(g_newConnState.db, Nothing)
        Assert.True(bk.InitTables_(), bk.ErrDescription)
        Return bk
    End Function

    <Fact>
    Public Sub SavedFormReadsBackFromTheDatabase()
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        Dim bk As XlCaseBook = NewForm(DBHelper.GetSysId_s(g_newConnState, CESEnum_SysId.SysIdRcId), True)
        sh.Range("B2").Value = "S01" : sh.Range("B3").Value = "Ann" : sh.Range("B4").Value = "1990-05-01" : sh.Range("B5").Value = 1200
        Assert.True(bk.PreSave_gen(False))
        Assert.True(bk.Save(False, "", ""), bk.ErrDescription)
        ' the record's creator is the user who saved it
        Dim ps As New cESParams()
        ps.SetValue(-1, "RcId", bk.RcId, ESDataTypes.ESDtString)
        Using rs As IESRecordset = DBHelper.CreateDba(g_newConnState).ExecQuery("select CreUid from ES_RepCase where RcId=?", ps)
            Assert.Equal(9937, rs.get_fieldsInt("CreUid"))
        End Using

        sh.Range("B2:B5").ClearContents()
        NewForm(bk.RcId, False).ShowDataOnOpenCase_()
        Assert.Equal("Ann", CStr(sh.Range("B3").Value2))
        Assert.Equal(1200.0, CDbl(sh.Range("B5").Value2))
        ' a date comes back as a date (the cell shows it as one), not as its serial number 32994
        Assert.Equal(#5/1/1990#, sh.Range("B4").Value)
    End Sub

    <Fact>
    Public Sub EmptyRequiredFieldStopsTheSave()
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        Dim bk As XlCaseBook = NewForm("0", True)
        sh.Range("B2").Value = "S02"
        Assert.False(bk.PreSave_gen(False))
        Assert.Equal(24557, bk.ErrNumber)
    End Sub

    ''' <summary>A required field bound to an auto-id numbered when the form is saved (保存时) is left empty by
    ''' the check before the save and gets its number in the save.</summary>
    <Fact>
    Public Sub AutoIdNumberedAtSaveFillsTheRequiredField()
        Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
        Dim std As New ESStdAutoId With {.Name = "T43保存时", .Pattern = "SV-###"}, repo As New ESStdAutoIdRepo
        repo.Connect(g_newConnState)
        Assert.True(repo.Add(std), repo.ErrDescription)
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState)
        Dim ps As New cESParams()
        ps.SetValue(-1, "Stds", "[{""StdId"":" & std.Id & ",""StdType"":2,""AutoIdGen"":1}]", ESDataTypes.ESDtString)
        dba.ExecSql("update ES_Rtf set Stds=? where RtfId=1", ps)
        Dim bk As XlCaseBook = Nothing
        Try
            bk = NewForm(DBHelper.GetSysId_s(g_newConnState, CESEnum_SysId.SysIdRcId), True)
            sh.Range("B3").Value = "Bea"
            Assert.True(bk.PreSave_gen(False), bk.ErrDescription)
            Assert.True(bk.Save(False, "", ""), bk.ErrDescription)
            Assert.Equal("SV-001", CStr(sh.Range("B2").Value2))
        Finally
            dba.ExecSql("update ES_Rtf set Stds=NULL where RtfId=1")
            Dim k As New cESParams()
            k.SetValue(-1, "StdId", std.Id, ESDataTypes.ESDtInt4)
            dba.ExecSql("delete from ES_StdAutoIdOrder where StdId=?", k)
            dba.ExecSql("delete from ES_StdAutoIdMax where StdId=?", k)
            repo.Delete(std.Id)
            If bk IsNot Nothing Then
                Dim r As New cESParams()
                r.SetValue(-1, "RcId", bk.RcId, ESDataTypes.ESDtString)
                dba.ExecSql("delete from Staff where RcId=?", r)
                dba.ExecSql("delete from ES_RepCase where RcId=?", r)
            End If
        End Try
    End Sub

    ''' <summary>A stored-procedure formula of template 1 as frmDgn_RuleProcedure and its _Fld store it: procedure proc, its first
    ''' parameter the form's StaffNo, its output parameters filling the fields fills names (RtfIds, in their order).</summary>
    Private Shared Function ProcRule(ByVal repo As cRuleProceduresRepo, ByVal name As String, ByVal kind As KeepDB.Enum_RuleType, ByVal proc As String,
                                     ByVal ParamArray fills() As Integer) As cRuleProcedure
        Dim p As New cRuleProcedure With {.RtId = "1", .RuleName = name, .RuleType = kind, .Op = "0"}
        Assert.True(repo.GetSqlObjectInfo(proc, p), repo.ErrDescription)
        p.ParamSet(0).InputExpr = "员工.StaffNo"
        For i As Integer = 0 To fills.Length - 1
            p.ParamSet(i + 1).FillItem.RtfIdDest = fills(i)
        Next
        For Each o As cRuleProcedure In repo.GetList(New CESType_FilterRule With {.rtIds = "1", .Names = name}) : repo.Delete(o.RuleId) : Next
        Assert.True(repo.Add(p), repo.ErrDescription)
        Return p
    End Function

    ''' <summary>A stored-procedure fetch formula fills the form (its procedure takes the form's StaffNo, its output
    ''' parameters fill StaffName and Salary); one whose procedure fails stops with the database's message.</summary>
    <Fact>
    Public Sub ProcedureRuleFillsTheFormAndAFailingOneGivesTheDatabasesMessage()
        Assert.True(m_oHost.Call("login", "127.0.0.1", 0, "ESApp", "admin", "admin123"))
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState), repo As New cRuleProceduresRepo
        repo.Connect(g_newConnState)
        dba.ExecSql("create or replace procedure t_p48get(IN no VARCHAR(20), OUT nm VARCHAR(50), OUT sal DOUBLE) select StaffName, Salary into nm, sal from Staff where StaffNo=no")
        dba.ExecSql("create or replace procedure t_p48bad(IN no VARCHAR(20)) signal sqlstate '45000' set message_text='t48 工号不存在'")
        Dim rules As New List(Of cRuleProcedure)
        Try
            rules.Add(ProcRule(repo, "t_p48取", KeepDB.Enum_RuleType.eRuleProcedureQry, "t_p48get", 2, 4))
            rules.Add(ProcRule(repo, "t_p48错", KeepDB.Enum_RuleType.eRuleProcedureQry, "t_p48bad"))
            Dim sh As Excel.Worksheet = m_oBook.Worksheets(1)
            Dim bk As XlCaseBook = NewForm("0", True)
            bk.InitForRule()
            sh.Range("B2").Value = "S003"
            Assert.True(bk.Rule_Apply("t_p48取", True))
            Assert.Equal("王五", CStr(sh.Range("B3").Value2))
            Assert.Equal(7200.0, CDbl(sh.Range("B5").Value2))
            Assert.Contains("t48 工号不存在", Assert.ThrowsAny(Of Exception)(Sub() bk.Rule_Apply("t_p48错", True)).Message)
        Finally
            For Each r As cRuleProcedure In rules : repo.Delete(r.RuleId) : Next
            dba.ExecSql("drop procedure if exists t_p48get")
            dba.ExecSql("drop procedure if exists t_p48bad")
        End Try
    End Sub

    ''' <summary>A stored-procedure run formula (执行存储过程) calls its procedure with the form's values: the row it writes is there.</summary>
    <Fact>
    Public Sub ProcedureRunRuleWritesWithTheFormsValues()
        Assert.True(m_oHost.Call("login", "127.0.0.1", 0, "ESApp", "admin", "admin123"))
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState), repo As New cRuleProceduresRepo
        repo.Connect(g_newConnState)
        dba.ExecSql("create table if not exists t_p48log (no varchar(20))")
        dba.ExecSql("create or replace procedure t_p48put(IN no VARCHAR(20)) insert into t_p48log values (no)")
        Dim rule As cRuleProcedure = Nothing
        Try
            rule = ProcRule(repo, "t_p48写", KeepDB.Enum_RuleType.eRuleProcedureExec, "t_p48put")
            Dim bk As XlCaseBook = NewForm("0", True)
            bk.InitForRule()
            CType(m_oBook.Worksheets(1), Excel.Worksheet).Range("B2").Value = "S048"
            Assert.True(bk.Rule_Apply("t_p48写", True))
            Using rs As IESRecordset = dba.ExecQuery("select group_concat(no) from t_p48log")
                Assert.Equal("S048", rs.get_fieldsText(0))
            End Using
        Finally
            If rule IsNot Nothing Then repo.Delete(rule.RuleId)
            dba.ExecSql("drop procedure if exists t_p48put")
            dba.ExecSql("drop table if exists t_p48log")
        End Try
    End Sub
End Class
