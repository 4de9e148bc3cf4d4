using System;
using CLDBCommon;
using Xunit;

// System management's model: departments, users and roles against the ES database of KeepDB/db.
[Collection("db")]
public class ESModelSMTests : IDisposable
{
    private readonly ESDeptRepo m_oDepts = new ESDeptRepo();
    private readonly ESUserRepo m_oUsers = new ESUserRepo();

    public ESModelSMTests()
    {
        m_oDepts.Connect(Db.State());
        m_oUsers.Connect(Db.State());
        Dispose();
    }

    public void Dispose()
    {
        Db.Exec(Db.Dba(), "delete from ES_User where UserLogin in ('t_sm1','t_sm2')");
        Db.Exec(Db.Dba(), "delete from ES_Dept where DeptNo in ('T1','T11')");
    }

    private ESDept Dept(string no, string superNo)
    {
        ESDept d = new ESDept { No = no, Name = "部门" + no, SuperNo = superNo };
        Assert.True(m_oDepts.Save(d), m_oDepts.ErrDescription);
        return d;
    }

    [Fact]
    public void DepartmentsListParentsFirstAndUnderTheirRoot()
    {
        Dept("T11", "T1");
        ESDept top = Dept("T1", "_root");
        ESDepts l = m_oDepts.GetList(-1, top.Id.ToString());
        Assert.Equal(new[] { "T1", "T11" }, l.ConvertAll(d => d.No).ToArray());
        Assert.False(m_oDepts.Save(new ESDept { No = "T1", Name = "x", SuperNo = "_root" }));
    }

    [Fact]
    public void ADepartmentWithUsersOrDepartmentsUnderItStays()
    {
        ESDept top = Dept("T1", "_root");
        Dept("T11", "T1");
        Assert.False(m_oDepts.Delete("T1"));
        ESUser u = new ESUser { Login = "t_sm1", Name = "甲", DeptId = m_oDepts.GetOne("T11").Id, Pwd = "p1" };
        Assert.True(m_oUsers.Save(u, false, false, false), m_oUsers.ErrDescription);
        Assert.False(m_oDepts.Delete("T11"));
        Assert.True(m_oUsers.Delete(u.Id));
        Assert.True(m_oDepts.Delete("T11"));
        Assert.False(m_oDepts.Delete("_root"));
    }

    [Fact]
    public void UsersKeepTheirLoginOwnAndTheBuiltInOneStays()
    {
        ESUser u1 = new ESUser { Login = "t_sm1", Name = "甲", DeptId = 1 };
        Assert.True(m_oUsers.Save(u1, false, false, false));
        Assert.False(m_oUsers.Save(new ESUser { Login = "t_sm1", Name = "乙", DeptId = 1 }, false, false, false));
        Assert.False(m_oUsers.Delete(1));
        Db.Exec(Db.Dba(), "update ES_User set AccState=1 where UserLogin='t_sm1'");
        Assert.True(m_oUsers.UnlockUser(u1.Id));
        Assert.Equal(0, m_oUsers.GetOne(u1.Id).AccState);
    }
}

[Collection("db")]
public class ESLoginLogTests
{
    [Fact]
    public void TheSignInLogListsTheSessionsOfTheUsersAndDays()
    {
        ESSessionRepo s = new ESSessionRepo();
        s.Connect(Db.State());
        string sesId = s.Add(1, 1, "PC-T", "10.0.0.9");
        ESLoginLogRepo r = new ESLoginLogRepo();
        r.Connect(Db.State());
        int n = 0;
        CESType_FilterLoginLog f = new CESType_FilterLoginLog { startDate = DateTime.Today, endDate = DateTime.Today, userIds = "1" };
        bool found = false;
        using (IESRecordset rs = r.GetAll(f, ref n))
            for (; !rs.eof; rs.MoveNext()) found |= rs.get_fieldsText("Computer") == "PC-T";
        Assert.True(found);
        f.startDate = f.endDate = DateTime.Today.AddDays(-400);
        using (IESRecordset rs = r.GetAll(f, ref n))
            Assert.True(rs.eof);
        Db.Exec(Db.Dba(), "delete from ES_Session where SesId='" + sesId + "'");
    }

    [Fact]
    public void RoleGroupNamesAreUnique()
    {
        ESRoleGroupRepo r = new ESRoleGroupRepo();
        r.Connect(Db.State());
        Db.Exec(Db.Dba(), "delete from ES_RoleGroup where GroupName='t_grp'");
        ESRoleGroup g = new ESRoleGroup { Name = "t_grp", RoleIds = "1" };
        Assert.True(r.Save(g), r.ErrDescription);
        Assert.True(r.Save(g), r.ErrDescription);
        Assert.False(r.Save(new ESRoleGroup { Name = "t_grp" }));
        Assert.Contains("t_grp", r.ErrDescription);
        Assert.True(r.Delete(g.Id));
    }
}
