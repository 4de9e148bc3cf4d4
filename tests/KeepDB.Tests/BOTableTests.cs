using System;
using CLDBCommon;
using Xunit;

[Collection("db")]
public class BOTableTests
{
    private static BOTable Dept(IDBAccessor dba)
    {
        BOTable t = new BOTable();
        t.dba = dba;
        t.st = Db.State();
        t.SetTableName("K2Dept");
        t.AddField("DeptId", ESDataTypes.DB_INT, "Dept", "", 0, true);
        t.AddField("Name", ESDataTypes.DB_STRING, "", "", 50);
        t.AddField("ParentId", ESDataTypes.DB_INT, "Parent", selfFk: "DeptId");
        t.AddField("UpdTime", ESDataTypes.DB_DATETIME);
        return t;
    }

    private static int JournalRows(IDBAccessor dba)
    {
        using (IESRecordset rs = dba.ExecQuery("select count(*) from ESSystem.._d_ where TableName='K2Dept'"))
            return rs.get_fieldsInt(0);
    }

    // Create the table, insert a parent and a child, update the child, read it back, refuse to
    // delete the parent the child points at, delete the child into the delete journal.
    [Fact]
    public void Table_CreateInsertUpdateGetDelete()
    {
        IDBAccessor dba = Db.Dba();
        try
        {
            BOTable t = Dept(dba);
            Assert.True(t.Create(true), t.ErrInfo);
            t.SetFldValue("DeptId", 1, 0);
            t.SetFldValue("Name", "Root", 0);
            t.SetFldValue("DeptId", 2, 1);
            t.SetFldValue("Name", "Child", 1);
            t.SetFldValue("ParentId", 1, 1);
            Assert.True(t.Add2DB(), t.ErrInfo);

            t.SetFldValue("Name", "Child2", 1);
            Assert.True(t.Update2DB(1), t.ErrInfo);

            t.ClearValuesAndFilter();
            t.SetFilter("DeptId", 2);
            Assert.True(t.GetOne(), t.ErrInfo);
            Assert.Equal(1, t.RecordNum);
            Assert.Equal("Child2", t.GetFldValue<string>("Name"));
            Assert.Equal(1, t.GetFldValue<int>("ParentId"));
            Assert.True((DateTime.Now - t.GetFldValue<DateTime>("UpdTime")).TotalMinutes < 5);

            int journal = JournalRows(dba);
            t.ClearValuesAndFilter();
            t.SetFilter("DeptId", 1);
            Assert.False(t.Delete());
            Assert.Contains("Parent=1", t.ErrInfo);

            t.SetFilter("DeptId", 2);
            Assert.True(t.Delete(), t.ErrInfo);
            Assert.Equal(journal + 1, JournalRows(dba));
            t.ClearFilter();
            Assert.True(t.GetList(), t.ErrInfo);
            Assert.Equal(1, t.RecordNum);
            Assert.Equal("Root", t.GetFldValue<string>("Name"));
        }
        finally
        {
            dba.Close();
        }
    }

    // Add2DB refuses a second row with the same primary key.
    [Fact]
    public void Add2DB_RefusesDuplicateKey()
    {
        IDBAccessor dba = Db.Dba();
        try
        {
            BOTable t = Dept(dba);
            Assert.True(t.Create(true), t.ErrInfo);
            t.SetFldValue("DeptId", 1);
            t.SetFldValue("Name", "A");
            Assert.True(t.Add2DB(), t.ErrInfo);

            t.ClearValues();
            t.SetFldValue("DeptId", 1);
            t.SetFldValue("Name", "B");
            Assert.False(t.Add2DB());
            Assert.Contains("Dept=1", t.ErrInfo);
        }
        finally
        {
            dba.Close();
        }
    }

    // The uniqueness check reads the record being saved: row 1 alone (row 0 repeating a key), then rows 0 and 1 together.
    [Fact]
    public void Add2DB_ChecksTheKeyOfEachRecordSaved()
    {
        IDBAccessor dba = Db.Dba();
        try
        {
            BOTable t = Dept(dba);
            Assert.True(t.Create(true), t.ErrInfo);
            t.SetFldValue("DeptId", 1);
            t.SetFldValue("Name", "A");
            Assert.True(t.Add2DB(), t.ErrInfo);

            t.ClearValues();
            t.SetFldValue("DeptId", 1, 0);
            t.SetFldValue("DeptId", 2, 1);
            t.SetFldValue("Name", "B", 1);
            Assert.True(t.Add2DB(1), t.ErrInfo);

            t.ClearValues();
            t.SetFldValue("DeptId", 3, 0);
            t.SetFldValue("Name", "C", 0);
            t.SetFldValue("DeptId", 1, 1);
            t.SetFldValue("Name", "D", 1);
            Assert.False(t.Add2DB());
            Assert.Contains("Dept=1", t.ErrInfo);
        }
        finally
        {
            dba.Close();
        }
    }
}
