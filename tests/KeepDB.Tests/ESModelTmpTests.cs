using System;
using CLDBCommon;
using Xunit;

// The templates, workflow and queries of 52-templates-workflows-queries.sql through their repositories.
[Collection("db")]
public class ESModelTmpTests
{
    private static T Repo<T>() where T : ESRepoBase, new()
    {
        T r = new T();
        r.Connect(Db.State());
        return r;
    }

    [Fact]
    public void TmpRepo_ListsTheTemplatesOfAClass()
    {
        cTmpRepo r = Repo<cTmpRepo>();
        cTmps l = r.GetAll("", 1);
        Assert.True(l != null, r.ErrDescription);
        Assert.Equal(new[] { "员工登记", "供应商登记" }, l.ConvertAll(t => t.Name).ToArray());
        Assert.Equal(".1.", l[0].Path);
        Assert.Equal("人事", l[0].ClassFullName);
        Assert.Empty(r.GetAll("", 99));
        Assert.Single(r.GetAll_WithWorkflow());
        Assert.False(Repo<ESTmpClassRepo>().DeleteItem(1));
    }

    [Fact]
    public void WorkflowRepo_ReadsTheTasks()
    {
        cWorkflowRepo r = Repo<cWorkflowRepo>();
        cWorkflow wf = r.GetOne("1", true, false, false);
        Assert.True(wf != null, r.ErrDescription);
        Assert.Equal(new[] { "填写", "审批" }, wf.Tasks.ConvertAll(t => t.TName).ToArray());
        Assert.Equal("1:填写|2:审批", r.GetAllTasks(wf.PId));
        Assert.Equal("审批,2", r.GetWfTasks("1", 1));
        Assert.Equal("1", r.GetTaskRtId(2));
        Assert.False(r.HasWorkflow("2"));
        Assert.Equal(new[] { "StaffNo", "StaffName", "BirthDate", "Salary" }, r.GetDtFlds("1").ConvertAll(d => d.RtfNameTo).ToArray());
    }

    [Fact]
    public void QryRepo_CopyKeepsTheFieldsAndNamesMustBeUnique()
    {
        ESQryRepo r = Repo<ESQryRepo>();
        cESQry q = r.GetOne("员工查询", true, 0, false);
        Assert.True(q != null, r.ErrDescription);
        q.No = "Q99";
        Assert.True(r.CopyNew(q, "t_员工查询2"), r.ErrDescription);
        try
        {
            string msg = "";
            Assert.False(r.CheckUnique("t_员工查询2", "", ref msg));
            cESQry c = r.GetOne("t_员工查询2", true, 0, false);
            Assert.Equal(new[] { "StaffNo", "StaffName" }, c.Flds.ConvertAll(f => f.FldName).ToArray());
            Assert.Equal(1, c.Ds.DtId);
            // saved under a taken name: refused with a number the designer raises (frmDgn_QryNew's Err.Raise)
            Assert.False(r.CopyNew(c, "员工查询"));
            Assert.Equal(-1, r.ErrNumber);
        }
        finally
        {
            Assert.True(r.Delete(q), r.ErrDescription);
        }
    }

    /// <summary>A query shows in the workbench to those its rights (查阅) name: a user (dgn), a role he holds, everyone.</summary>
    [Fact]
    public void MenuRepo_ListsAQueryToThoseItsRightsName()
    {
        IDBAccessor dba = Db.Dba();
        Db.Exec(dba, "replace into ES_Role (RoleId,RoleName) values (9054,'t_54角色')");
        Db.Exec(dba, "replace into ES_UserRole (UserId,RoleId) values (931,9054)");
        ESQryRepo r = Repo<ESQryRepo>();
        cESQry q = r.GetOne("员工查询", true, 0, false);
        Assert.True(r.CopyNew(q, "t_54用户") && r.CopyNew(q, "t_54角色"), r.ErrDescription);
        cESQry byUser = r.GetOne("t_54用户", false, 0, false), byRole = r.GetOne("t_54角色", false, 0, false);
        try
        {
            byUser.Acl = new cBOAcl { new cBOAci { UserId = 931, R = true } };
            byRole.Acl = new cBOAcl { new cBOAci { RoleId = 9054, R = true } };
            Assert.True(r.UpdateAcl(byUser) && r.UpdateAcl(byRole), r.ErrDescription);
            Func<int, string> qrys = u => string.Join(",", Repo<cMenuRepo>().GetAll(u, 0).FindAll(m => m.ItmType == "V").ConvertAll(m => m.Name)) + ",";
            string dgn = qrys(931), admin = qrys(1);
            Assert.True(dgn.Contains("员工查询,") && dgn.Contains("t_54用户,") && dgn.Contains("t_54角色,"), dgn);
            Assert.True(admin.Contains("员工查询,") && !admin.Contains("t_54"), admin);
        }
        finally
        {
            Assert.True(r.Delete(byUser) && r.Delete(byRole), r.ErrDescription);
            Db.Exec(dba, "delete from ES_UserRole where RoleId=9054");
            Db.Exec(dba, "delete from ES_Role where RoleId=9054");
        }
    }

    /// <summary>A query and a template given to 所有人员 (role 1) reach a user who was given no role (dgn): every user holds it.</summary>
    [Fact]
    public void MenuRepo_ListsToEveryUserWhatIsGivenToAllStaff()
    {
        ESQryRepo r = Repo<ESQryRepo>();
        Assert.True(r.CopyNew(r.GetOne("员工查询", true, 0, false), "t_58所有人员"), r.ErrDescription);
        cESQry q = r.GetOne("t_58所有人员", false, 0, false);
        cTmpRepo t = Repo<cTmpRepo>();
        cTmp tmp = new cTmp();
        Assert.True(t.GetAcl(tmp, "供应商登记"), t.ErrDescription);
        cBOAcl acl = tmp.Acl;
        try
        {
            q.Acl = new cBOAcl { new cBOAci { RoleId = 1, R = true } };
            tmp.Acl = new cBOAcl { new cBOAci { RoleId = 1, C = true, R = true } };
            Assert.True(r.UpdateAcl(q) && t.SaveAcl(tmp, 1), r.ErrDescription + t.ErrDescription);
            string dgn = string.Join(",", Repo<cMenuRepo>().GetAll(931, 0).ConvertAll(m => m.Name)) + ",";
            Assert.True(dgn.Contains("t_58所有人员,") && dgn.Contains("供应商登记,"), dgn);
            // a user made afterwards holds it too
            Db.Exec(Db.Dba(), "insert into ES_User (UserId,UserLogin,UserName) values (9958,'t58new','t58')");
            string later = string.Join(",", Repo<cMenuRepo>().GetAll(9958, 0).ConvertAll(m => m.Name)) + ",";
            Assert.True(later.Contains("t_58所有人员,") && later.Contains("供应商登记,"), later);
        }
        finally
        {
            Db.Exec(Db.Dba(), "delete from ES_User where UserId=9958");
            tmp.Acl = acl;
            Assert.True(t.SaveAcl(tmp, 1) && r.Delete(q), t.ErrDescription + r.ErrDescription);
        }
    }

    /// <summary>A template given to a role reaches a user (dgn) given the role afterwards, and leaves him once it is taken away.</summary>
    [Fact]
    public void MenuRepo_ListsATemplateToThoseWhoHoldItsRoleNow()
    {
        IDBAccessor dba = Db.Dba();
        Db.Exec(dba, "replace into ES_Role (RoleId,RoleName) values (9063,'t_63角色')");
        cTmpRepo t = Repo<cTmpRepo>();
        cTmp tmp = new cTmp();
        Assert.True(t.GetAcl(tmp, "供应商登记"), t.ErrDescription);
        cBOAcl acl = tmp.Acl;
        Func<bool> offered = () => Repo<cMenuRepo>().GetAll(931, 0).Exists(m => m.Name == "供应商登记");
        try
        {
            tmp.Acl = new cBOAcl { new cBOAci { RoleId = 9063, C = true, R = true } };
            Assert.True(t.SaveAcl(tmp, 1), t.ErrDescription);
            Assert.False(offered());
            Db.Exec(dba, "insert into ES_UserRole (UserId,RoleId) values (931,9063)");
            Assert.True(offered());
            Db.Exec(dba, "delete from ES_UserRole where RoleId=9063");
            Assert.False(offered());
        }
        finally
        {
            Db.Exec(dba, "delete from ES_UserRole where RoleId=9063");
            Db.Exec(dba, "delete from ES_Role where RoleId=9063");
            tmp.Acl = acl;
            Assert.True(t.SaveAcl(tmp, 1), t.ErrDescription);
        }
    }

    [Fact]
    public void RepCaseRepo_OpenLockFreesALockedRecordAndLocksAFreeOne()
    {
        IDBAccessor dba = Db.Dba();
        Db.Exec(dba, "delete from ES_RepCase where RcId='t_rc1'");
        Db.Exec(dba, "insert into ES_RepCase (RcId,RtId,CheckOutBy,LockState) values ('t_rc1','2','admin',1)");
        cRepCaseRepo r = Repo<cRepCaseRepo>();
        string who = "";
        Assert.True(r.HasCheckoutRC("2", ref who));
        Assert.Equal("admin", who);
        Assert.True(r.OpenLock("t_rc1", -1, -1), r.ErrDescription);
        Assert.False(r.HasCheckoutRC("2", ref who));
        using (IESRecordset rs = dba.ExecQuery("select LockState from ES_RepCase where RcId='t_rc1'"))
            Assert.Equal(0, rs.get_fieldsInt(0));
        Assert.True(r.OpenLock("t_rc1", 0, 0), r.ErrDescription);
        using (IESRecordset rs = dba.ExecQuery("select LockState from ES_RepCase where RcId='t_rc1'"))
            Assert.Equal(1, rs.get_fieldsInt(0));
        Db.Exec(dba, "delete from ES_RepCase where RcId='t_rc1'");
    }
}
