Imports CLDBCommon
Imports ExcelHost
Imports ESClient10
Imports Microsoft.Office.Interop

''' <summary>
''' A form of the seed template 1 (table Staff on sheet 1: StaffNo B2 and StaffName B3 required,
''' BirthDate B4, Salary B5) saved to the database and read back (J8), as XlCaseBook does it in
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

    ''' <summary>43.8: a required field bound to an auto-id numbered when the form is saved (保存时) is left empty by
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
End Class
