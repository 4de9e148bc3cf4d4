using System;
using System.Collections.Generic;
using System.Security.Cryptography;
using System.Text;
using System.Reflection;
using CLDBCommon;

/// <summary>
/// The users of the application (ES_User, ES_UserOption).
/// </summary>
public partial class ESUserRepo : ESRepoBase
{
    internal const string cstUserCols = "UserId as Id,UserLogin as Login,UserName as Name,Email,MobilePhone,DeptId,IsAdmin as IsAdministrator,IsAdmin as IsProcAdmin,IsDeptAdmin,ChargeDeptIds,AccState,PwdNoChange,IsDesigner,IsDBAdmin,IsAuthAdmin,BuiltIn,OrdNum,DispName,"
        + "FirstName,LastName,IpList,CheckGeneral,CheckLoginFp,CheckFpOnly,IsOuter,SynLogin,ExitOnNewLogin,NoAgent,SmsVerify,WxAccount,WxUserId,DingUserId,UseOtpAuth,OtpTokenId,UType,Domain,LdDn,"
        + "(select DeptNo from ES_Dept d where d.DeptId=ES_User.DeptId) as DeptNo,(select DeptName from ES_Dept d where d.DeptId=ES_User.DeptId) as DeptName";

    /// <summary>The stored form of a password: lower-case hex SHA-256 of its UTF-8 bytes.</summary>
    public static string HashPwd(string pwd)
    {
        using (SHA256 sha = SHA256.Create())
        {
            StringBuilder sb = new StringBuilder();
            foreach (byte b in sha.ComputeHash(Encoding.UTF8.GetBytes(pwd ?? "")))
                sb.Append(b.ToString("x2"));
            return sb.ToString();
        }
    }

    internal static cESParams Pars(params object[] nameTypeValue)
    {
        cESParams ps = new cESParams();
        for (int i = 0; i + 2 < nameTypeValue.Length; i += 3)
            ps.SetValue(-1, (string)nameTypeValue[i], nameTypeValue[i + 2], (ESDataTypes)nameTypeValue[i + 1], nameTypeValue[i + 2] == null);
        return ps;
    }

    /// <summary>
    /// The user with this id, with the options when getOption is set and the recent templates when getRecent
    /// is; Nothing and the error when there is none.
    /// </summary>
    public ESUser GetOne(int id, object dba = null, bool getRoles = true, bool getOption = true, bool getAddProp = true, bool getRecent = false, object other = null)
    {
        ESUser u = _GetOne("UserId=?", Pars("UserId", ESDataTypes.ESDtInt4, id), getOption);
        if (u != null && (!_GetMore(u, getRoles, getAddProp) || getRecent && !RefreshUiCustom(u))) return null;
        return u;
    }

    /// <summary>The user found by key: a login name for CESEnum_KeyName.Login, else an id.</summary>
    public ESUser GetOne(string key, CESEnum_KeyName keyName, object dba, bool getRoles, bool getOption, bool getAddProp, bool getRecent, string other)
    {
        if (keyName == CESEnum_KeyName.Login)
            return _GetOne("UserLogin=?", Pars("Login", ESDataTypes.ESDtString, key), getOption);
        return _GetOne("UserId=?", Pars("UserId", ESDataTypes.ESDtInt4, Convert.ToInt32(key)), getOption);
    }

    private ESUser _GetOne(string where, cESParams ps, bool getOption)
    {
        try
        {
            ESUser u = null;
            using (IESRecordset rs = m_oDba.ExecQuery("select " + cstUserCols + " from ES_User where " + where, ps))
            {
                if (rs.eof)
                {
                    SetErr("用户不存在", CESEnum_ErrType.Customed);
                    return null;
                }
                u = ESModelRow.Fill(new ESUser(), rs);
            }
            if (getOption)
            {
                using (IESRecordset rs = m_oDba.ExecQuery("select OptName,OptValue from ES_UserOption where UserId=?", Pars("UserId", ESDataTypes.ESDtInt4, u.Id)))
                {
                    for (; !rs.eof; rs.MoveNext())
                        ESModelRow.SetByName(u.Options, rs.get_fieldsText("OptName"), rs.get_fieldsText("OptValue"));
                }
            }
            return u;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>Sets the extra password of the user with this login name (CheckAddPwd).</summary>
    public bool SetAddPwd(string login, string pwd)
    {
        return _Exec("update ES_User set AddPwd=? where UserLogin=?", Pars("AddPwd", ESDataTypes.ESDtString, HashPwd(pwd), "Login", ESDataTypes.ESDtString, login));
    }

    /// <summary>True when pwd is the extra password of the user with this login name.</summary>
    public bool CheckAddPwd(string login, string pwd)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select AddPwd from ES_User where UserLogin=?", Pars("Login", ESDataTypes.ESDtString, login)))
            {
                if (!rs.eof && rs.get_fieldsText("AddPwd") == HashPwd(pwd)) return true;
            }
            SetErr("附加密码错误", CESEnum_ErrType.Customed);
            return false;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    public bool SetLoginTime(int userId)
    {
        return _Exec("update ES_User set LastLoginTime=? where UserId=?", Pars("LastLoginTime", ESDataTypes.esDateTime, DateTime.Now, "UserId", ESDataTypes.ESDtInt4, userId));
    }

    /// <summary>mustChg: the user has to set a new password before working (first login).</summary>
    public bool CheckMustChgPwd(int userId, ref bool mustChg)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select MustChgPwd from ES_User where UserId=?", Pars("UserId", ESDataTypes.ESDtInt4, userId)))
            {
                if (rs.eof)
                {
                    SetErr("用户不存在", -1, CESEnum_ErrType.Customed);
                    return false;
                }
                mustChg = rs.get_fieldsInt("MustChgPwd") != 0;
            }
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>
    /// Sets the password of the user with this login name; the old one must match unless
    /// noCheckOld. The new password counts from now and clears the must-change mark and the reset code.
    /// </summary>
    public bool ChgPwd(string oldPwd, string newPwd, string login, IDBAccessor dba, bool noCheckOld)
    {
        try
        {
            if (!noCheckOld)
            {
                using (IESRecordset rs = m_oDba.ExecQuery("select Pwd from ES_User where UserLogin=?", Pars("Login", ESDataTypes.ESDtString, login)))
                {
                    if (rs.eof || rs.get_fieldsText("Pwd") != HashPwd(oldPwd))
                    {
                        SetErr("原密码错误", -1, CESEnum_ErrType.Customed);
                        return false;
                    }
                }
            }
            return _Exec("update ES_User set Pwd=?,PwdTime=?,MustChgPwd=0,PwdErrTimes=0,VerCode='' where UserLogin=?",
                Pars("Pwd", ESDataTypes.ESDtString, HashPwd(newPwd), "PwdTime", ESDataTypes.esDateTime, DateTime.Now, "Login", ESDataTypes.ESDtString, login));
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>",id,id," of the banners this user hides.</summary>
    public string GetHiddenBanners(int userId)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select HiddenBanners from ES_User where UserId=?", Pars("UserId", ESDataTypes.ESDtInt4, userId)))
                return rs.eof ? "" : rs.get_fieldsText("HiddenBanners");
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return "";
        }
    }

    /// <summary>The user's options: the stored ones over the defaults.</summary>
    public CESType_UserOption GetOption(int userId)
    {
        ESUser u = _GetOne("UserId=?", Pars("UserId", ESDataTypes.ESDtInt4, userId), true);
        return u == null ? null : u.Options;
    }

    /// <summary>Stores every option of opt for the user, one ES_UserOption row each.</summary>
    public bool SetOption(CESType_UserOption opt, int userId)
    {
        bool inTran = false;
        try
        {
            BeginTrans(ref inTran);
            _Exec("delete from ES_UserOption where UserId=?", Pars("UserId", ESDataTypes.ESDtInt4, userId));
            foreach (FieldInfo f in typeof(CESType_UserOption).GetFields())
            {
                object v = f.GetValue(opt);
                string text = v is bool ? ((bool)v ? "1" : "0") : v is Enum ? Convert.ToInt32(v).ToString() : Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture);
                if (!_Exec("insert into ES_UserOption (UserId,OptName,OptValue) values (?,?,?)",
                    Pars("UserId", ESDataTypes.ESDtInt4, userId, "OptName", ESDataTypes.ESDtString, f.Name, "OptValue", ESDataTypes.ESDtString, text ?? "")))
                    return false;
            }
            return CommitTrans(ref inTran);
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
        finally
        {
            EndTrans(inTran);
        }
    }

    /// <summary>
    /// A new six-digit code for the user with this login name, valid for minutes; smsOk comes back
    /// false when the application sends no SMS (ES_Home.UseSms).
    /// </summary>
    public bool SetVerCode(string login, int minutes, ref string verCode, ref bool smsOk)
    {
        try
        {
            byte[] b = new byte[4];
            using (RandomNumberGenerator rng = RandomNumberGenerator.Create()) rng.GetBytes(b);
            string code = (BitConverter.ToUInt32(b, 0) % 1000000).ToString("000000");
            using (IESRecordset rs = m_oDba.ExecQuery("select UseSms from ES_Home where Id=1"))
                smsOk = smsOk && !rs.eof && rs.get_fieldsInt("UseSms") != 0;
            if (!_GetLogin(login)) return false;
            if (!_Exec("update ES_User set VerCode=?,VerCodeTime=? where UserLogin=?",
                Pars("VerCode", ESDataTypes.ESDtString, code, "VerCodeTime", ESDataTypes.esDateTime, DateTime.Now.AddMinutes(minutes), "Login", ESDataTypes.ESDtString, login)))
                return false;
            verCode = code;
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>
    /// Mails the code to the user's e-mail address when the application sends mail
    /// (ES_Home.UseSmtp); false, with the reason, when it can't. other: not used by the client.
    /// </summary>
    public bool ResetPwd(string login, string verCode, bool other)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select UseSmtp from ES_Home where Id=1"))
            {
                if (rs.eof || rs.get_fieldsInt("UseSmtp") == 0)
                {
                    SetErr("系统未启用邮件", CESEnum_ErrType.Customed);
                    return false;
                }
            }
            using (IESRecordset rs = m_oDba.ExecQuery("select Email from ES_User where UserLogin=?", Pars("Login", ESDataTypes.ESDtString, login)))
            {
                if (rs.eof || rs.get_fieldsText("Email") == "")
                {
                    SetErr("您没有设置邮箱，无法发送验证码", CESEnum_ErrType.Customed);
                    return false;
                }
                ESMessenger.Outbox.SendMail(rs.get_fieldsText("Email"), "验证码", "您的验证码是 " + verCode);
            }
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>Sends the code by SMS to "name,id,mobile"; throws when it can't be sent.</summary>
    public void SendVerCode(string recipient, string verCode, int minutes)
    {
        string[] p = recipient.Split(',');
        try
        {
            ESMessenger.Outbox.SendSms(p[p.Length - 1], "您的验证码是 " + verCode + "，" + minutes + " 分钟内有效");
        }
        catch (Exception ex)
        {
            SetErr(ex);
            throw;
        }
    }

    /// <summary>
    /// True when code is the user's code and still valid (setting the password uses it up); otherwise rtn tells
    /// a wrong or an expired code, 0 another error.
    /// </summary>
    public bool VerifyCode(string login, string code, ref CESEnum_LoginErrResult rtn)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select VerCode,VerCodeTime from ES_User where UserLogin=?", Pars("Login", ESDataTypes.ESDtString, login)))
            {
                if (rs.eof)
                {
                    SetErr("用户不存在", CESEnum_ErrType.Customed);
                    return false;
                }
                if (rs.get_fieldsText("VerCode") == "" || rs.get_fieldsText("VerCode") != (code ?? "").Trim())
                {
                    rtn = CESEnum_LoginErrResult.ERR_VERCODEWRONG;
                    return false;
                }
                if (Convert.ToDateTime(rs.get_fields("VerCodeTime")) < DateTime.Now)
                {
                    rtn = CESEnum_LoginErrResult.ERR_VERCODEEXPIRED;
                    return false;
                }
            }
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    private bool _GetLogin(string login)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select UserId from ES_User where UserLogin=?", Pars("Login", ESDataTypes.ESDtString, login)))
        {
            if (!rs.eof) return true;
        }
        SetErr("用户不存在", CESEnum_ErrType.Customed);
        return false;
    }

    /// <summary>Reads the user's recent templates again (ES_URecent, newest first) and the shortcuts: the quick fill toolbar's templates (option QuickTmps).</summary>
    public bool RefreshUiCustom(ESUser u)
    {
        try
        {
            u.RecentFillTmps = u.RecentDgnTmps = "";
            using (IESRecordset rs = m_oDba.ExecQuery("select RecType,ObjId,ObjName from ES_URecent where UserId=? order by UseTime", Pars("UserId", ESDataTypes.ESDtInt4, u.Id)))
                for (; !rs.eof; rs.MoveNext())
                    u.AddRecentTmp((Enum_URecType)rs.get_fieldsInt("RecType"), rs.get_fieldsText("ObjId"), rs.get_fieldsText("ObjName"), u.Options.RecentUseNum);
            List<string> ids = new List<string>(), names = new List<string>();
            foreach (string rtId in u.Options.QuickTmps.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
                using (IESRecordset rs = m_oDba.ExecQuery("select o.Name from ES_Tmp m join ES_Obj o on o.ObjId=m.ObjId where m.RtId=?", Pars("RtId", ESDataTypes.ESDtString, rtId)))
                    if (!rs.eof) { ids.Add(rtId); names.Add(rs.get_fieldsText("Name")); }
            u.ShortCuts = ids.Count == 0 ? "" : string.Join(",", ids) + "|" + string.Join(",", names);
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}
