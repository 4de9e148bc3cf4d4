using System;
using CLDBCommon;
using Xunit;

// The client's sign-in (ESUserConnRepo.GetInitConn) against the ES database of KeepDB/db.
public class ESModelLoginTests : IDisposable
{
    private const string Login = "t_login";

    public ESModelLoginTests()
    {
        Exec("delete from ES_User where UserLogin=?", Login);
        Exec("insert into ES_User (UserId,UserLogin,UserName,Pwd,PwdTime) values (9901,?,'T',?,?)", Login, ESUserRepo.HashPwd("pw1"), DateTime.Now);
    }

    public void Dispose()
    {
        Exec("delete from ES_User where UserLogin=?", Login);
        Exec("delete from ES_AgentSet where UserId=9901");
        Exec("update ES_Home set PwdValidDays=0,UseFingerPrint=0 where Id=1");
    }

    private static CESTypeConnState App()
    {
        return new CESTypeConnState() { db = "ESApp" };
    }

    private static void Exec(string sql, params object[] vals)
    {
        cESParams ps = new cESParams();
        foreach (object v in vals) ps.SetValue(-1, "p", v, v is DateTime ? ESDataTypes.esDateTime : ESDataTypes.ESDtString);
        DBHelper.CreateDba(App(), "").ExecSql(ref sql, ps);
    }

    private static bool SignIn(string pwd, CESTypeConnRet ret, ref CESTypeConnState st, string newPwd = "", int fpUid = 0)
    {
        CESTypeConnApplyInfo a = new CESTypeConnApplyInfo() { server = DBSettings.Server, port = DBSettings.Port, db = "ESApp", loginName = Login, pwd = pwd, AppNo = 1, uidMatchedByFp = fpUid };
        a.changePwd = newPwd != "";
        a.newPwd = newPwd;
        return new ESUserConnRepo().GetInitConn(a, ret, ref st);
    }

    [Fact]
    public void RightPasswordOpensASession()
    {
        CESTypeConnState st = default(CESTypeConnState);
        Assert.True(SignIn("pw1", new CESTypeConnRet(), ref st));
        Assert.True(st.loginInfo.loginOk);
        Assert.Equal(9901, st.loginInfo.userId);
        cESM m = new cESM();
        m.Connect(st);
        Assert.True(m.TerminateSession(st.loginInfo.sesId));
    }

    [Fact]
    public void WrongPasswordsAreCountedThenLockTheUser()
    {
        CESTypeConnState st = default(CESTypeConnState);
        CESTypeConnRet ret = new CESTypeConnRet();
        ESUserConnRepo repo = new ESUserConnRepo();
        for (int i = 1; i <= 4; i++)
        {
            Assert.False(SignIn("bad", ret, ref st));
            Assert.Equal(CESEnum_LoginErrResult.kLoginPwdError, ret.loginErrResult);
            Assert.Equal(i, ret.pwdErrTimes);
        }
        Assert.False(SignIn("bad", ret, ref st));
        Assert.Equal(CESEnum_LoginErrResult.kLoginUserLocked, ret.loginErrResult);
        // Locked: even the right password is refused.
        Assert.False(SignIn("pw1", ret, ref st));
        Assert.Equal(CESEnum_LoginErrResult.kLoginUserLocked, ret.loginErrResult);
        Assert.False(st.loginInfo.loginOk);
    }

    [Fact]
    public void ExpiredPasswordMustBeReplaced()
    {
        Exec("update ES_Home set PwdValidDays=30 where Id=1");
        Exec("update ES_User set PwdTime=? where UserLogin=?", DateTime.Now.AddDays(-31), Login);
        CESTypeConnState st = default(CESTypeConnState);
        CESTypeConnRet ret = new CESTypeConnRet();
        Assert.False(SignIn("pw1", ret, ref st));
        Assert.True(ret.pwdExpired);
        Assert.True(SignIn("pw1", ret, ref st, "pw2"));
        Assert.True(SignIn("pw2", new CESTypeConnRet(), ref st));
    }

    [Fact]
    public void FingerprintUserIsAskedForTheFingerAndSignsInByIt()
    {
        Exec("update ES_Home set UseFingerPrint=1 where Id=1");
        Exec("update ES_User set CheckGeneral=0,CheckLoginFp=1,FpTemplate='fp1' where UserLogin=?", Login);
        CESTypeConnState st = default(CESTypeConnState);
        CESTypeConnRet ret = new CESTypeConnRet();
        Assert.False(SignIn("pw1", ret, ref st));
        Assert.Equal(CESEnum_LoginErrResult.FpMatchFailed, ret.loginErrResult);
        Assert.Equal("fp1", ret.fpTemplates);
        Assert.Equal("9901", ret.fpUserIds);
        Assert.True(SignIn("", ret, ref st, "", 9901));
        Assert.Equal(9901, st.loginInfo.userId);
    }

    [Fact]
    public void ExpiredUserIsRefused()
    {
        Exec("update ES_User set ExpireDate=? where UserLogin=?", DateTime.Now.AddDays(-1), Login);
        CESTypeConnState st = default(CESTypeConnState);
        CESTypeConnRet ret = new CESTypeConnRet();
        Assert.False(SignIn("pw1", ret, ref st));
        Assert.Equal(CESEnum_LoginErrResult.kLoginAcctCanNotUse, ret.loginErrResult);
    }

    [Fact]
    public void WorkingOnBehalfNeedsTheAgentSetting()
    {
        CESTypeConnState st = default(CESTypeConnState);
        Assert.True(SignIn("pw1", new CESTypeConnRet(), ref st));
        ESSessionRepo ses = new ESSessionRepo();
        ses.Connect(st);
        Assert.False(ses.OnBehalf(st.loginInfo.sesId, 1));
        Exec("insert into ES_AgentSet (UserId,ClientUserId) values (9901,1)");
        Assert.True(ses.OnBehalf(st.loginInfo.sesId, 1));
    }

    [Fact]
    public void FirstLoginPasswordChangeNeedsTheOldPasswordAndClearsTheMark()
    {
        Exec("update ES_User set MustChgPwd=1 where UserLogin=?", Login);
        CESTypeConnState st = default(CESTypeConnState);
        Assert.True(SignIn("pw1", new CESTypeConnRet(), ref st));
        ESUserRepo users = new ESUserRepo();
        users.Connect(st);
        bool must = false;
        Assert.True(users.CheckMustChgPwd(9901, ref must));
        Assert.True(must);
        Assert.False(users.ChgPwd("bad", "pw3", Login, null, false));
        Assert.True(users.ChgPwd("pw1", "pw3", Login, null, false));
        Assert.True(users.CheckMustChgPwd(9901, ref must));
        Assert.False(must);
        Assert.True(SignIn("pw3", new CESTypeConnRet(), ref st));
    }
}
