using CLDBCommon;
using Xunit;

/// <summary>Area F: the rules of the index and standard repositories the designer's dialogs rest on.</summary>
[Collection("db")]
public class TablesDesignRepoTests
{
    // B17: a table has one clustered index; a new index takes the first free IX_table_n.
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

    // B16: an edited standard keeps its id, and is refused another standard's name.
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
}
