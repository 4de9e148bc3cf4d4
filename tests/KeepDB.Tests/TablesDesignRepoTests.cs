using CLDBCommon;
using Xunit;

/// <summary>The rules of the index and standard repositories the designer's dialogs rest on.</summary>
[Collection("db")]
public class TablesDesignRepoTests
{
    // A table has one clustered index; a new index takes the first free IX_table_n.
    [Fact]
    public void Indexes_OneClusteredAndFreeNames()
    {
        ESDBIndexs l = new ESDBIndexs();
        l.Add(new ESDBIndex { Name = "IX_Staff_1", IsClustered = true });
        l.Add(new ESDBIndex { Name = "IX_Staff_3" });
        Assert.Equal("IX_Staff_2", l.GetIdxName("Staff"));
        Assert.True(l.CheckClustered("IX_Staff_1"));
        Assert.False(l.CheckClustered("IX_Staff_3"));
        l["IX_Staff_1"].IsDelete = true;
        Assert.True(l.CheckClustered("IX_Staff_3"));
    }

    // An edited standard keeps its id, and is refused another standard's name.
    [Fact]
    public void StdUpdate_KeepsIdRefusesTakenName()
    {
        ESStdDropdownRepo r = new ESStdDropdownRepo();
        r.Connect(Db.State());
        Db.Exec(Db.Dba(), "delete from ES_Std where StdId>5 and BuiltIn=0");
        ESStdDropdown d = new ESStdDropdown { Name = "T16尺码", Def = "S\nM", ClassId = 1 };
        Assert.True(r.Add(d), r.ErrDescription);
        d.Def = "S\nM\nL";
        Assert.True(r.Update(d), r.ErrDescription);
        Assert.Equal("S\nM\nL", r.GetOne(d.Id).Def);
        d.Name = "性别";
        Assert.False(r.Update(d));
        Assert.Equal("T16尺码", r.GetOne(d.Id).Name);
        Assert.True(r.Delete(d.Id));
    }

    // A view over a table of an external source (ES_Dt.DsId) names the table under the source's database.
    [Fact]
    public void View_OverAnExternalTableNamesItsDatabase()
    {
        IDBAccessor dba = Db.Dba();
        Db.Exec(dba, "insert into ES_DataSource (DsName,Db) values ('T43src','ESSystem')");
        Db.Exec(dba, "insert into ES_Dt (DtName,RealName,DsId,Created) select 'T43src_App','ES_Application',DsId,1 from ES_DataSource where DsName='T43src'");
        ESDBViewRepo r = new ESDBViewRepo();
        r.Connect(Db.State());
        ESDBView v = new ESDBView { Name = "v_T43src", BaseTables = "T43src_App" };
        v.Fields.Add(new ESDBField { No = 1, Name = "AppName", RealName = "AppName", Expr = "T43src_App.AppName" });
        try
        {
            Assert.True(r.Save(v, "admin"), r.ErrDescription);
            using (IESRecordset rs = dba.ExecQuery("select AppName from v_T43src"))
                Assert.Equal("ESApp", rs.get_fieldsText(0));
        }
        finally
        {
            if (v.Id != 0) r.Delete(v.Id);
            Db.Exec(dba, "delete from ES_Dt where DtName='T43src_App'");
            Db.Exec(dba, "delete from ES_DataSource where DsName='T43src'");
        }
    }
}
