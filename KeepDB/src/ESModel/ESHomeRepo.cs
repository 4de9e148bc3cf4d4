using System;
using CLDBCommon;

/// <summary>
/// The application's home settings (ES_Home, one row).
/// </summary>
public class ESHomeRepo : ESRepoBase
{
    public ESHome GetOne() { return GetOne(false); }

    public ESHome GetOne(bool full, bool other) { return GetOne(full); }

    public ESHome GetOne(bool full)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select * from ES_Home where Id=1"))
            {
                if (rs.eof)
                {
                    SetErr("应用设置不存在", CESEnum_ErrType.Customed);
                    return null;
                }
                ESHome h = ESModelRow.Fill(new ESHome(), rs);
                string ui = rs.get_fieldsText("UiOptionJson");
                if (ui != "") h.UiOption = Newtonsoft.Json.JsonConvert.DeserializeObject<CESType_UiOption>(ui);
                return h;
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    public bool SetAppTitle(string title)
    {
        return _Exec("update ES_Home set AppTitle=? where Id=1", ESUserRepo.Pars("AppTitle", ESDataTypes.ESDtString, title ?? ""));
    }

    /// <summary>Stores the password policy: wrong passwords before locking, days a password is valid, the admin's extra password.</summary>
    public bool SetPwdPolicy(int errLimit, int validDays, bool multiPwd)
    {
        return _Exec("update ES_Home set PwdErrLimit=?,PwdValidDays=?,MultiPwd=? where Id=1", ESUserRepo.Pars("PwdErrLimit", ESDataTypes.ESDtInt4, errLimit,
            "PwdValidDays", ESDataTypes.ESDtInt4, validDays, "MultiPwd", ESDataTypes.ESDtInt4, multiPwd ? 1 : 0));
    }

    private const string cstSaveCols = "AppTitle,UseBI,BIUrl,AllowOuter,AllowRoleGrp,DomainUser,NFSEnable,SaveFileInNFS,SmsVerify,UseFingerPrint,ResetPwd,HasAppTitle,AppWindowCaption,"
        + "AppBackgroundImage,AttLimit,DirectSql,EnableUserAutoTask,HideEditbox,HideGridline,HideHead,MenuStyle,NFSMenuEnable,Security,SmsValidPeriod,TencentCloudId,TencentCloudKey,"
        + "WfConExec,WorkSectionPromptStyle,LDEnable,LDHost,LDPort,LDBaseDN,LDBindDN,LDPasswd,LDUidFirst,LDLoginNameProp,LDFilter";

    /// <summary>
    /// Stores the settings; with updateUsers the users' own look (menu style, hidden head, grid
    /// lines and edit box) becomes the application's for everyone.
    /// </summary>
    public bool Save(ESHome h, bool updateUsers)
    {
        cESParams ps = new cESParams();
        string set = "";
        foreach (string c in cstSaveCols.Split(','))
        {
            object v = typeof(ESHome).GetField(c).GetValue(h);
            if (v is bool) v = (bool)v ? 1 : 0;
            if (v is Enum || v is short) v = Convert.ToInt32(v);
            ps.SetValue(-1, c, v, v is int ? ESDataTypes.ESDtInt4 : ESDataTypes.ESDtString, v == null);
            set += (set == "" ? "" : ",") + c + "=?";
        }
        ps.SetValue(-1, "UiOptionJson", Newtonsoft.Json.JsonConvert.SerializeObject(h.UiOption), ESDataTypes.ESDtString, false);
        if (!_Exec("update ES_Home set " + set + ",UiOptionJson=? where Id=1", ps)) return false;
        if (!updateUsers) return true;
        foreach (string c in "MenuStyle,HideHead,HideGridline,HideEditbox".Split(','))
            if (!_Exec("replace into ES_UserOption (UserId,OptName,OptValue) select UserId,?,? from ES_User",
                ESUserRepo.Pars("OptName", ESDataTypes.ESDtString, c, "OptValue", ESDataTypes.ESDtString, Convert.ToString(Convert.ToInt32(typeof(ESHome).GetField(c).GetValue(h)))))) return false;
        return true;
    }
}
