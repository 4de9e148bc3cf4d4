using System;
using System.IO;
using CLDBCommon;
using Xunit;

[Collection("db")]
public class ESLogRepoTests
{
    private static ESLogRepo Repo()
    {
        ESLogRepo r = new ESLogRepo();
        r.Connect(Db.State());
        Assert.True(r.ClearLog(), r.ErrInfo);
        return r;
    }

    // Add two operation logs, find one with a filter, save the log to a tab-separated file,
    // append it to another, clear it.
    [Fact]
    public void OperationLog_AddGetAllSaveClear()
    {
        ESLogRepo r = Repo();
        Assert.True(r.Add(new ESLogItem("Login", "signed in")), r.ErrInfo);
        Assert.True(r.Add(new ESLogItem("Export", "exported a case")), r.ErrInfo);

        int rowCount = 0;
        CESType_FilterLog filter = new CESType_FilterLog() { Desc = "export", startDate = DateTime.Today };
        using (IESRecordset rs = r.GetAll(filter, ref rowCount, 10, 1))
        {
            Assert.Equal(1, rowCount);
            Assert.Equal("Export", rs.get_fieldsText("ES_Log_FuncName"));
            Assert.Equal("Administrator", rs.get_fieldsText("ES_Log_UserName"));
            Assert.Equal("ExcelClient", rs.get_fieldsText("ES_Log_AppName"));
            Assert.Equal("PC1", rs.get_fieldsText("ES_Log_Computer"));
        }

        string file = Path.GetTempFileName();
        string all = Path.GetTempFileName();
        File.WriteAllText(all, "");
        Assert.True(r.SaveLog(file), r.ErrInfo);
        string[] lines = File.ReadAllLines(file);
        Assert.Equal(3, lines.Length);
        Assert.StartsWith("ES_Log_OpTime\tES_Log_UserName\t", lines[0]);
        Assert.Contains("\tPC1\tExcelClient\tLogin\tsigned in\t", string.Join("\n", lines));

        Assert.True(r.SaveAllLog(all, "ESApp"), r.ErrInfo);
        Assert.True(r.SaveAllLog(all, "ESApp"), r.ErrInfo);
        lines = File.ReadAllLines(all);
        Assert.Equal(4, lines.Length);
        Assert.All(lines, l => Assert.StartsWith("ESApp\t", l));

        Assert.True(r.ClearLog(), r.ErrInfo);
        rowCount = -1;
        r.GetAll(new CESType_FilterLog(), ref rowCount);
        Assert.Equal(0, rowCount);
    }

    // Add on the caller's accessor joins its transaction: a rollback takes the log entry back.
    [Fact]
    public void Add_JoinsTheCallersTransaction()
    {
        ESLogRepo r = Repo();
        IDBAccessor dba = Db.Dba("ESApp");
        dba.BeginTrans();
        Assert.True(r.Add(new ESLogItem("Save", "rolled back"), dba), r.ErrInfo);
        Assert.True(dba.inTrans);
        dba.RollbackTrans();
        dba.BeginTrans();
        Assert.True(r.Add(new ESLogItem("Save", "committed"), dba), r.ErrInfo);
        dba.CommitTrans();

        int rowCount = 0;
        IESRecordset rs = r.GetAll(new CESType_FilterLog(), ref rowCount);
        Assert.Equal(1, rowCount);
        Assert.Equal("committed", rs.get_fieldsText("ES_Log_OpDesc"));
    }

    // The id and name lists filter with in; emptyRcId keeps the entries without a record id.
    [Fact]
    public void GetAll_FiltersByListsAndEmptyRcId()
    {
        ESLogRepo r = Repo();
        ESLogItem a = new ESLogItem("Open", "a case") { RcId = "R1" };
        Assert.True(r.Add(a), r.ErrInfo);
        Assert.True(r.Add(new ESLogItem("Open", "no case")), r.ErrInfo);
        Assert.True(r.Add(new ESLogItem("Open", "other") { RcId = "R2" }), r.ErrInfo);

        int rowCount = 0;
        r.GetAll(new CESType_FilterLog() { rcIds = "R1,R2" }, ref rowCount);
        Assert.Equal(2, rowCount);
        IESRecordset rs = r.GetAll(new CESType_FilterLog() { emptyRcId = true, userIds = "1" }, ref rowCount);
        Assert.Equal(1, rowCount);
        Assert.Equal("no case", rs.get_fieldsText("ES_Log_OpDesc"));
    }

    // A backup that cannot be written stops the clearing: the log stays.
    [Fact]
    public void ClearLog_KeepsTheLogWhenTheBackupFails()
    {
        ESLogRepo r = Repo();
        Assert.True(r.Add(new ESLogItem("Open", "kept")), r.ErrInfo);

        Assert.False(r.ClearLog(true, Path.Combine(Path.GetTempPath(), "no-such-dir", "log.txt")));
        int rowCount = 0;
        r.GetAll(new CESType_FilterLog(), ref rowCount);
        Assert.Equal(1, rowCount);
    }
}

[Collection("db")]
public class ESSysLogRepoTests
{
    private static ESSysLogRepo Repo()
    {
        ESSysLogRepo r = new ESSysLogRepo();
        r.Connect(Db.State());
        return r;
    }

    // Add system logs, list them, save them, clear them (with a backup), read a task's history.
    [Fact]
    public void SystemLog_AddGetAllClearSaveTaskHis()
    {
        ESSysLogRepo r = Repo();
        Assert.True(r.ClearSysLog(), r.ErrInfo);
        ESLogItem log = new ESLogItem("Backup", "nightly backup done");
        Assert.True(r.Add(log), r.ErrInfo);
        Assert.False(string.IsNullOrEmpty(log.LogId));
        Assert.True(r.Add(new ESLogItem("Restore", "restored")), r.ErrInfo);

        int rowCount = 0;
        IESRecordset rs = r.GetAll(new CESType_FilterSysLog() { Desc = "backup", StartDate = DateTime.Today, EndDate = DateTime.Today }, ref rowCount);
        Assert.Equal(1, rowCount);
        Assert.Equal("Backup", rs.get_fieldsText("FuncName"));
        r.GetAll(new CESType_FilterSysLog(), ref rowCount);
        Assert.Equal(3, rowCount);

        string bak = Path.GetTempFileName();
        Assert.True(r.ClearSysLog(true, bak), r.ErrInfo);
        Assert.Contains("\tBackup\tnightly backup done", File.ReadAllText(bak));
        r.GetAll(new CESType_FilterSysLog(), ref rowCount);
        Assert.Equal(1, rowCount);

        string file = Path.GetTempFileName();
        Assert.True(r.SaveSysLog(file), r.ErrInfo);
        Assert.Single(File.ReadAllLines(file));
        r.GetAll(new CESType_FilterSysLog(), ref rowCount);
        Assert.Equal(2, rowCount);

        IDBAccessor dba = Db.Dba("ESSystem");
        try
        {
            Db.Exec(dba, "delete from ES_TaskSche where TaskId=77");
            foreach (string[] run in new[] { new[] { "2026-01-01 01:00", "ESApp", "first" }, new[] { "2026-01-02 01:00", "ESApp", "second" }, new[] { "2026-01-03 01:00", "Other", "elsewhere" } })
            {
                cESParams cols = new cESParams();
                DBHelper.SetCol(ref cols, "TaskId", 77, ESDataTypes.DB_INT);
                DBHelper.SetCol(ref cols, "PTime", DateTime.Parse(run[0]), ESDataTypes.DB_DATETIME);
                DBHelper.SetCol(ref cols, "Db", run[1]);
                DBHelper.SetCol(ref cols, "Msg", run[2]);
                dba.InsertTable("ES_TaskSche", cols);
            }
        }
        finally
        {
            dba.Close();
        }
        rs = r.GetTaskHis(77);
        Assert.Equal(2, rs.rowCount);
        Assert.Equal("second", rs.get_fieldsText("Msg"));
    }

    // A backup that cannot be written stops the clearing: the system log's one entry stays.
    [Fact]
    public void ClearSysLog_KeepsTheLogWhenTheBackupFails()
    {
        ESSysLogRepo r = Repo();
        IDBAccessor dba = Db.Dba("ESSystem");
        try { Db.Exec(dba, "delete from ES_SysLog"); } finally { dba.Close(); }
        Assert.True(r.Add(new ESLogItem("Backup", "kept")), r.ErrInfo);

        Assert.False(r.ClearSysLog(true, Path.Combine(Path.GetTempPath(), "no-such-dir", "syslog.txt")));
        int rowCount = 0;
        r.GetAll(new CESType_FilterSysLog() { Desc = "kept" }, ref rowCount);
        Assert.Equal(1, rowCount);
    }
}
