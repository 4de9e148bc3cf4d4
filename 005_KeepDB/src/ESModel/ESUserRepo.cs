using System;
using System.Security.Cryptography;
using System.Text;
using CLDBCommon;

/// <summary>
/// The users of the application (ES_User, ES_UserOption).
/// </summary>
public partial class ESUserRepo : ESRepoBase
{
    internal const string cstUserCols = "UserId as Id,UserLogin as Login,UserName as Name,Email,MobilePhone,DeptId,IsAdmin as IsAdministrator,IsDeptAdmin,ChargeDeptIds,AccState,PwdNoChange,IsDesigner,IsAuthAdmin,BuiltIn,OrdNum,DispName";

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
    /// The user with this id, with the options when getOption is set; Nothing and the error when
    /// there is none.
    /// </summary>
    public ESUser GetOne(int id) { return GetOne(id, null, false, false, false, false, null); }

    public ESUser GetOne(int id, object dba, bool getRoles, bool getOption, bool getAddProp, bool getRecent, object other)
    {
        return _GetOne("UserId=?", Pars("UserId", ESDataTypes.ESDtInt4, id), getOption);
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
                    SetErr("用户不存在", CESEnum_ErrType.Customed);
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
    /// noCheckOld. The new password counts from now and clears the must-change mark.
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
                        SetErr("原密码错误", CESEnum_ErrType.Customed);
                        return false;
                    }
                }
            }
            return _Exec("update ES_User set Pwd=?,PwdTime=?,MustChgPwd=0,PwdErrTimes=0 where UserLogin=?",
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

    /// <summary>The options of user userId (ES_UserOption).</summary>
    public CESType_UserOption GetOption(int userId)
    {
        CESType_UserOption o = new CESType_UserOption();
        using (IESRecordset rs = m_oDba.ExecQuery("select OptName,OptValue from ES_UserOption where UserId=?", Pars("UserId", ESDataTypes.ESDtInt4, userId)))
            for (; !rs.eof; rs.MoveNext()) ESModelRow.SetByName(o, rs.get_fieldsText("OptName"), rs.get_fieldsText("OptValue"));
        return o;
    }

    /// <summary>Reads the user's recent templates again (ES_URecent, newest first).</summary>
    public bool RefreshUiCustom(ESUser u)
    {
        try
        {
            u.RecentFillTmps = u.RecentDgnTmps = "";
            using (IESRecordset rs = m_oDba.ExecQuery("select RecType,ObjId,ObjName from ES_URecent where UserId=? order by UseTime", Pars("UserId", ESDataTypes.ESDtInt4, u.Id)))
                for (; !rs.eof; rs.MoveNext())
                    u.AddRecentTmp((Enum_URecType)rs.get_fieldsInt("RecType"), rs.get_fieldsText("ObjId"), rs.get_fieldsText("ObjName"), u.Options.RecentUseNum);
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}
