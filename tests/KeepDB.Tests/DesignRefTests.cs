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
}
