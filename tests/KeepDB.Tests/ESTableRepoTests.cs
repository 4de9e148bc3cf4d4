using CLDBCommon;
using Xunit;

[Collection("db")]
public class ESTableRepoTests
{
    // The designer reads a template's tables: the seeded Staff on template 1 with its four fields
    // in cell order, found by index, name and id.
    [Fact]
    public void RtTableRepo_ReadsTheTemplatesTablesWithFields()
    {
        ESRtTableRepo r = new ESRtTableRepo();
        r.Connect(Db.State());
        ESRtTables ts = r.GetAll("1", true, false, false);
        Assert.True(ts != null, r.ErrDescription);
        ESRtTable t = ts["Staff"];
        Assert.Same(t, ts[0]);
        Assert.True(t.Created);
        Assert.Equal(new[] { "StaffNo", "StaffName", "BirthDate", "Salary" }, new[] { t.Fields[0].Name, t.Fields[1].Name, t.Fields[2].Name, t.Fields[3].Name });
        Assert.Equal("B3", ts.FindFld(2).DataRng);
        string overlap = "";
        Assert.False(ts.FldsOverlap(ref overlap));
        Assert.Single(r.GetAll(new CESType_FilterRtTable { RtId = "1", ExcludeHidden = true, CreatedOnly = true }, false));
    }

    // The tables of every template (the insert-detail picker's list) come with their template's name (its 模板名).
    [Fact]
    public void GetAll_ReadsEachTablesTemplateName()
    {
        ESRtTableRepo r = new ESRtTableRepo();
        r.Connect(Db.State());
        Assert.Equal("员工登记", r.GetAllForDesigner(0, false, false)["Staff"].RtName);
    }

    // Create makes the real table from the field definitions and marks it created; a table a
    // template places, and a data type a field uses, can't be deleted.
    [Fact]
    public void Create_MakesTheRealTable_DeleteRefusesAPlacedTable()
    {
        ESDBTableRepo dr = new ESDBTableRepo();
        dr.Connect(Db.State());
        ESDBTable sup = dr.GetOne("Supplier", true);
        Assert.False(sup.Created);
        ESRtTableRepo r = new ESRtTableRepo();
        r.Connect(Db.State());
        ESRtTable t = new ESRtTable { DtId = sup.Id, Name = sup.Name };
        Assert.True(r.Create(t), r.ErrDescription);
        try
        {
            Assert.True(dr.GetOne(sup.Id).Created);
            IDBAccessor dba = Db.Dba();
            Db.Exec(dba, "insert into Supplier (SupplierName, Phone) values ('ACME', '123')");
            using (IESRecordset rs = dba.ExecQuery("select RcId, SupplierName from Supplier"))
                Assert.Equal("ACME", rs.get_fieldsText("SupplierName"));
        }
        finally
        {
            Assert.True(r.UnCreateTable(t), r.ErrDescription);
        }
        Assert.False(dr.GetOne(sup.Id).Created);

        Assert.False(dr.Delete(dr.GetOne("Staff", false).Id));
        Assert.Contains("Staff", dr.ErrDescription);
        Assert.True(dr.CheckDtExist("Staff"));

        ESDataDomainRepo dd = new ESDataDomainRepo();
        dd.Connect(Db.State());
        Assert.False(dd.Delete("字符"));
        Assert.Contains("Staff.StaffName", dd.ErrDescription);
    }

    // A field changed in the designer from 字符 to 日期 (Supplier.Phone, placed on template 2) keeps the type, and
    // Create makes a date column of it. Create makes the column of the field's type (SupplierName 整数: int, not float).
    [Fact]
    public void SaveFlds_KeepsTheTypeCreateMakes()
    {
        ESRtTableRepo r = new ESRtTableRepo();
        r.Connect(Db.State());
        Assert.True(r.PlaceFields("2", 2, 1, "Sheet1", new[] { new object[] { 6, 3, 2, 3, 2, "B3" }, new object[] { 5, 2, 2, 2, 2, "B2" } }) > 0, r.ErrDescription);
        ESRtTable t = r.GetAll("2", true)["Supplier"];
        ESRtField phone = t.Fields["Phone"];
        phone.DdId = 4;
        phone.InnerType = "datetime";
        phone.BaseType = CESEnum_BaseType.esBaseTypeDate;
        phone.L = 0;
        ESRtField name = t.Fields["SupplierName"];
        name.DdId = 2;
        name.InnerType = "int";
        name.BaseType = CESEnum_BaseType.esBaseTypeNum;
        name.L = 0;
        Assert.True(r.SaveFlds(t) && r.Create(t), r.ErrDescription);
        try
        {
            using (IESRecordset rs = Db.Dba().ExecQuery("select DATA_TYPE from information_schema.COLUMNS where TABLE_SCHEMA='ESApp' and TABLE_NAME='Supplier' and COLUMN_NAME='Phone'"))
                Assert.Equal("datetime", rs.get_fieldsText(0));
            using (IESRecordset rs = Db.Dba().ExecQuery("select DATA_TYPE from information_schema.COLUMNS where TABLE_SCHEMA='ESApp' and TABLE_NAME='Supplier' and COLUMN_NAME='SupplierName'"))
                Assert.Equal("int", rs.get_fieldsText(0));
            Assert.Equal(4, r.GetAll("2", true)["Supplier"].Fields["Phone"].DdId);
        }
        finally
        {
            phone.DdId = 1;
            phone.InnerType = "nvarchar(100)";
            phone.BaseType = CESEnum_BaseType.esBaseTypeString;
            phone.L = 30;
            name.DdId = 1;
            name.InnerType = "nvarchar(100)";
            name.BaseType = CESEnum_BaseType.esBaseTypeString;
            name.L = 100;
            Assert.True(r.UnCreateTable(t) && r.SaveFlds(t) && r.Delete(t), r.ErrDescription);
        }
    }
}
