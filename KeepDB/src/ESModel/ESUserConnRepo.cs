using System;
using CLDBCommon;

/// <summary>
/// Signs a client in: checks the application, the client version, the user and the password, and
/// opens the session.
/// </summary>
public class ESUserConnRepo : ESRepoBase
{
    /// <summary>ErrNumber of a client whose version differs from the server's.</summary>
    public const int cstErrVersion = 24607;

    /// <summary>
    /// On success st describes the new session (loginInfo.loginOk set) and true is returned. On
    /// failure ret.loginErrResult tells why, ret.pwdErrTimes counts the wrong passwords in a row
    /// (the user is locked when it reaches ES_Home.PwdErrLimit), ret.pwdExpired asks for a new
    /// password: sent again with apply.changePwd and apply.newPwd, it replaces the old one;
    /// FpMatchFailed asks for a finger matching ret.fpTemplates, sent again as apply.uidMatchedByFp.
    /// </summary>
    public bool GetInitConn(CESTypeConnApplyInfo apply, CESTypeConnRet ret, ref CESTypeConnState st)
    {
        ret.loginErrResult = CESEnum_LoginErrResult.kLoginNoError;
        ret.pwdExpired = false;
        ret.pwdErrTimes = apply.errTimes;
        ret.fpTemplates = ret.fpUserIds = "";
        st.loginInfo.loginOk = false;
        st.server = apply.server;
        st.port = apply.port;
        // The server and port the client signs in to are those of the database server (MariaDB
        // stands in for the ES server); the account stays the configured one.
        if (!string.IsNullOrEmpty(apply.server)) st.dbServer = apply.server;
        if (apply.port > 0) st.dbPort = apply.port;
        st.loginInfo.appNo = apply.AppNo;
        if (string.IsNullOrEmpty(st.clientInfo.computerName)) st.clientInfo.computerName = Environment.MachineName;
        if (string.IsNullOrEmpty(st.clientInfo.ip)) st.clientInfo.ip = "127.0.0.1";
        st.loginInfo.loginType = (int)apply.loginType;
        try
        {
            ESSysSettingRepo sys = new ESSysSettingRepo();
            sys.Connect(st);
            string dbName = "";
            int appId = 0;
            if (!sys.GetApp(apply.db, ref dbName, ref appId))
                return _Fail(ret, CESEnum_LoginErrResult.kLoginError, sys.ErrDescription);
            cESSysSetting opt = sys.GetOption(false);
            if (opt == null)
                return _Fail(ret, CESEnum_LoginErrResult.kLoginError, sys.ErrDescription);
            if (opt.ClientVersion != "" && !string.IsNullOrEmpty(apply.clnVersion) && opt.ClientVersion != apply.clnVersion)
            {
                st.clientInfo.version = opt.ClientVersion;
                ret.bit = IntPtr.Size * 8;
                ret.loginErrResult = CESEnum_LoginErrResult.kLoginVersionLower;
                SetErr("客户端和服务端版本不一致", cstErrVersion, CESEnum_ErrType.Customed);
                return false;
            }

            st.db = dbName;
            st.loginInfo.appId = appId;
            st.loginInfo.appName = apply.db;
            Connect(st);
            ESHomeRepo homeRepo = new ESHomeRepo();
            homeRepo.Connect(st);
            ESHome home = homeRepo.GetOne(false);
            if (home == null)
                return _Fail(ret, CESEnum_LoginErrResult.kLoginError, homeRepo.ErrDescription);

            // Without a name the finger names the user: the client matches it against the templates of
            // the users who sign in by fingerprint only, and sends the matched user's id.
            bool byFp = string.IsNullOrEmpty(apply.loginName);
            if (byFp && apply.uidMatchedByFp == 0)
            {
                if (home.UseFingerPrint)
                    using (IESRecordset fps = m_oDba.ExecQuery("select UserId,FpTemplate from ES_User where CheckFpOnly=1 and FpTemplate<>''"))
                        for (; !fps.eof; fps.MoveNext())
                        {
                            ret.fpUserIds += (ret.fpUserIds == "" ? "" : ",") + fps.get_fieldsText("UserId");
                            ret.fpTemplates += (ret.fpTemplates == "" ? "" : ",") + fps.get_fieldsText("FpTemplate");
                        }
                return ret.fpUserIds == "" ? _Fail(ret, CESEnum_LoginErrResult.UidEmpty, "请输入用户名") : _Fail(ret, CESEnum_LoginErrResult.FpMatchFailed, "指纹不匹配");
            }
            IESRecordset rs = m_oDba.ExecQuery("select UserId,UserLogin,UserName,Pwd,AccState,ExpireDate,PwdErrTimes,PwdNoChange,PwdTime,CheckGeneral,CheckLoginFp,CheckFpOnly,FpTemplate from ES_User where "
                + (byFp ? "CheckFpOnly=1 and UserId=?" : "UserLogin=?"), byFp ? ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, apply.uidMatchedByFp) : ESUserRepo.Pars("Login", ESDataTypes.ESDtString, apply.loginName));
            if (rs.eof)
                return _Fail(ret, CESEnum_LoginErrResult.kLoginUserNotExists, "用户名或密码错误");
            int userId = rs.get_fieldsInt("UserId");
            string userName = rs.get_fieldsText("UserName");
            int errTimes = rs.get_fieldsInt("PwdErrTimes");
            object expire = rs.get_fields("ExpireDate");
            object pwdTime = rs.get_fields("PwdTime");
            bool pwdNoChange = rs.get_fieldsInt("PwdNoChange") != 0;
            int accState = rs.get_fieldsInt("AccState");
            string pwd = rs.get_fieldsText("Pwd"), login = rs.get_fieldsText("UserLogin"), fpTemplate = rs.get_fieldsText("FpTemplate");
            bool fpOn = home.UseFingerPrint && (rs.get_fieldsInt("CheckLoginFp") != 0 || rs.get_fieldsInt("CheckFpOnly") != 0);
            bool general = rs.get_fieldsInt("CheckGeneral") != 0;
            rs.Close();

            if (accState == 1)
                return _Fail(ret, CESEnum_LoginErrResult.kLoginUserLocked, "密码连续错误次数过多，用户已被锁定，请联系管理员解锁");
            if (accState != 0)
                return _Fail(ret, CESEnum_LoginErrResult.kLoginAcctCanNotUse, "用户已停用");
            if (expire is DateTime && (DateTime)expire < DateTime.Now)
                return _Fail(ret, CESEnum_LoginErrResult.kLoginAcctCanNotUse, "用户已过期");

            // A user who signs in by fingerprint: a finger the client matched to the user stands for the
            // password; without it the client is asked for one, unless the password is allowed and right.
            bool fpOk = fpOn && apply.uidMatchedByFp == userId;
            if (fpOn && !fpOk && !(general && pwd == ESUserRepo.HashPwd(apply.pwd)))
            {
                ret.fpTemplates = fpTemplate;
                ret.fpUserIds = userId.ToString();
                return _Fail(ret, CESEnum_LoginErrResult.FpMatchFailed, "指纹不匹配");
            }
            if (!fpOk && pwd != ESUserRepo.HashPwd(apply.pwd))
            {
                errTimes++;
                bool lockNow = home.PwdErrLimit > 0 && errTimes >= home.PwdErrLimit;
                _Exec("update ES_User set PwdErrTimes=?,AccState=? where UserId=?", ESUserRepo.Pars("PwdErrTimes", ESDataTypes.ESDtInt4, errTimes,
                    "AccState", ESDataTypes.ESDtInt4, lockNow ? 1 : 0, "UserId", ESDataTypes.ESDtInt4, userId));
                ret.pwdErrTimes = errTimes;
                if (lockNow)
                    return _Fail(ret, CESEnum_LoginErrResult.kLoginUserLocked, "密码连续错误 " + errTimes + " 次，用户已被锁定，请联系管理员解锁");
                return _Fail(ret, CESEnum_LoginErrResult.kLoginPwdError, "用户名或密码错误" +
                    (home.PwdErrLimit > 0 ? "，已连续错误 " + errTimes + " 次，再错 " + (home.PwdErrLimit - errTimes) + " 次将锁定用户" : ""));
            }

            if (apply.changePwd)
            {
                if (string.IsNullOrEmpty(apply.newPwd))
                    return _Fail(ret, CESEnum_LoginErrResult.kLoginError, "请输入新密码");
                if (!_Exec("update ES_User set Pwd=?,PwdTime=?,MustChgPwd=0 where UserId=?", ESUserRepo.Pars("Pwd", ESDataTypes.ESDtString, ESUserRepo.HashPwd(apply.newPwd),
                    "PwdTime", ESDataTypes.esDateTime, DateTime.Now, "UserId", ESDataTypes.ESDtInt4, userId)))
                    return false;
            }
            else if (home.PwdValidDays > 0 && !pwdNoChange && (!(pwdTime is DateTime) || ((DateTime)pwdTime).AddDays(home.PwdValidDays) < DateTime.Now))
            {
                ret.pwdExpired = true;
                return _Fail(ret, CESEnum_LoginErrResult.kLoginPwdExpired, "密码已过期");
            }

            ret.pwdErrTimes = 0;
            if (!_Exec("update ES_User set PwdErrTimes=0 where UserId=?", ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId)))
                return false;
            ESSessionRepo sesRepo = new ESSessionRepo();
            sesRepo.Connect(st);
            string sesId = sesRepo.Add(userId, apply.AppNo, st.clientInfo.computerName, st.clientInfo.ip);
            if (sesId == "")
                return _Fail(ret, CESEnum_LoginErrResult.kLoginError, sesRepo.ErrDescription);

            st.loginInfo.sesId = sesId;
            st.loginInfo.userId = userId;
            st.loginInfo.userLogin = login;
            st.loginInfo.userName = userName;
            st.loginInfo.workAsAgent = false;
            st.loginInfo.agentId = 0;
            st.loginInfo.agentLogin = "";
            st.loginInfo.agentName = "";
            st.dbmsType = m_oDba.DBMSType;
            st.loginInfo.loginOk = true;
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            if (ret.loginErrResult == CESEnum_LoginErrResult.kLoginNoError)
                ret.loginErrResult = CESEnum_LoginErrResult.kLoginConn;
            return false;
        }
    }

    private bool _Fail(CESTypeConnRet ret, CESEnum_LoginErrResult why, string msg)
    {
        ret.loginErrResult = why;
        SetErr(msg, CESEnum_ErrType.Customed);
        return false;
    }
}
