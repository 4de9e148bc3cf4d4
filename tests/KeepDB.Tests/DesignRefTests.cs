using Xunit;

/// <summary>The designer tab's look-ups: a table's references and an object's runtime id.</summary>
[Collection("db")]
public class DesignRefTests
{
    [Fact]
    public void TableReferencesListTheTemplatesThatPlaceIt()
    {
        cESM m = new cESM();
        m.Connect(Db.State());
        CLDBCommon.IESRecordset rs = m.getRefInfo("0:1", true);
        Assert.False(rs.eof);
        Assert.Equal("员工登记", rs.get_fieldsText("rtName"));
        Assert.Equal("1", m.GetRtId(1, CESEnum_objType.ETmpl));
        Assert.Equal("", m.GetRtId(1, CESEnum_objType.Query));
        Assert.NotEqual("", m.ErrDescription);
    }

    /// <summary>A template deleted (Uo_Design's 删除: cTmpRepo.Delete) takes its tables' places along: 用于模板 names the templates left.</summary>
    [Fact]
    public void DeletedTemplateNoLongerUsesItsTables()
    {
        cTmpRepo t = new cTmpRepo();
        t.Connect(Db.State());
        string rtId = "";
        Assert.True(t.Create("t_用后删", 1, ref rtId), t.ErrDescription);
        ESRtTableRepo r = new ESRtTableRepo();
        r.Connect(Db.State());
        Assert.True(r.PlaceFields(rtId, 1, 1, "Sheet1", new System.Collections.Generic.List<object[]> { new object[] { 1, 2, 2, 2, 2, "B2" } }) > 0, r.ErrDescription);
        Assert.True(t.Delete(rtId), t.ErrDescription);
        ESDBTableRepo d = new ESDBTableRepo();
        d.Connect(Db.State());
        Assert.Equal("员工登记", d.GetAll(new CESType_FilterTable(), false, true)["Staff"].MapByRtNames);
    }
}
