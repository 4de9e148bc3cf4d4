using System;

/// <summary>
/// What the client sends to sign in (ESUserConnRepo.GetInitConn).
/// </summary>
public class CESTypeConnApplyInfo
{
    public int AppNo;
    public bool changePwd;
    public string clnVersion = "";
    public string db = "";
    public int errTimes;
    public string hostname = "";
    public string ipAddr = "";
    public string loginAddtional = "";
    public string loginName = "";
    public CESEnum_LoginType loginType = CESEnum_LoginType.UidPwd;
    public bool mustUpgrade;
    public string newPwd = "";
    public bool noAuthFromCmd;
    public string openId = "";
    public int port;
    public string pwd = "";
    public string server = "";
    public int uidMatchedByFp;
    public int userVerifyLevel;
    public string verCode = "";
}

/// <summary>
/// What the server answers to a sign-in besides the connection state.
/// </summary>
public class CESTypeConnRet
{
    /// <summary>The server's bitness, for the upgrade offer on a version mismatch.</summary>
    public int bit;
    public string fpTemplates = "";
    public string fpUserIds = "";
    public CESEnum_LoginErrResult loginErrResult = CESEnum_LoginErrResult.kLoginNoError;
    /// <summary>Wrong passwords in a row so far.</summary>
    public int pwdErrTimes;
    public bool pwdExpired;
    public bool useOTPAuth;
}

/// <summary>
/// The user's own options, kept one row per option in ES_UserOption (OptName = field name).
/// </summary>
public class CESType_UserOption
{
    public bool PwdNoChange;
    /// <summary>Work with the local database cache.</summary>
    public bool WaQuicken;
    /// <summary>How many recent templates the lists keep.</summary>
    public int RecentUseNum = 10;
    /// <summary>Pick dates, trees and pictures in their pop-up windows; move the cursor on after Enter.</summary>
    public bool UseDateObj = true, UseTreeObj = true, UsePicObj = true, MoveDirect;
}

/// <summary>
/// The access rules of the application.
/// </summary>
public class CESType_AclRule
{
    /// <summary>The administrator may design every object.</summary>
    public bool AdminDesignAll;
    public bool AdminDesignAllView;
    public bool ExcludeAdmin;
    public bool RWHasDesignAuth;
    /// <summary>Who may design: 0 administrators, 1 designers, 2 a department's (DgnDeptSet) designers.</summary>
    public int DgnScope;
    public int DgnDeptSet;
    /// <summary>Who may be given fill rights: 0 anyone; else RWDeptSet 1 the granter's department, 2 his organisation; RWRoleSet 1 his role only.</summary>
    public int RWScope;
    public int RWDeptSet;
    public int RWRoleSet;
}

public class ESUser
{
    public int Id;
    public string Login = "";
    public string Name = "";
    public string Email = "";
    public string MobilePhone = "";
    public int DeptId;
    public bool IsAdministrator;
    public bool IsDeptAdmin;
    public string ChargeDeptIds = "";
    /// <summary>0 usable, 1 locked, 2 disabled.</summary>
    public int AccState;
    public bool PwdNoChange;
    public bool IsDesigner;
    public bool IsAuthAdmin;
    public bool BuiltIn;
    public int OrdNum;
    public string DispName = "";
    public string DeptNo = "";
    public string DeptName = "";
    public int OrgId;
    public ESUserRoles Roles = new ESUserRoles();
    public CESType_UserOption Options = new CESType_UserOption();
    /// <summary>The user's id in the ESSystem database when the account is linked there (0: not linked).</summary>
    public int LinkId;
    /// <summary>The templates the user filled or designed last and the shortcuts, as "rtId,name|rtId,name" (ES_URecent).</summary>
    public string RecentFillTmps = "", RecentDgnTmps = "", ShortCuts = "";

    /// <summary>Puts template rtId first in the recent list of type (fill, design), keeping max entries.</summary>
    public void AddRecentTmp(Enum_URecType type, string rtId, string rtName, int max = 10)
    {
        string list = type == Enum_URecType.tmp1BaseRecentRt ? RecentDgnTmps : RecentFillTmps;
        System.Collections.Generic.List<string> items = new System.Collections.Generic.List<string>(list.Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries));
        items.RemoveAll(i => i.Split(',')[0] == rtId);
        items.Insert(0, rtId + "," + rtName);
        if (max > 0 && items.Count > max) items.RemoveRange(max, items.Count - max);
        if (type == Enum_URecType.tmp1BaseRecentRt) RecentDgnTmps = string.Join("|", items); else RecentFillTmps = string.Join("|", items);
    }
    public int ErrNumber;
    public string ErrDescription = "";
}

/// <summary>
/// The application's home settings (ES_Home).
/// </summary>
public class ESHome
{
    public string AppTitle = "";
    public bool MultiPwd;
    public bool UseOtpAuth;
    public bool UseBI;
    public string BIUrl = "";
    /// <summary>Wrong passwords before the user is locked; 0: never.</summary>
    public int PwdErrLimit;
    /// <summary>Days a password stays valid; 0: forever.</summary>
    public int PwdValidDays;
}

/// <summary>
/// System-wide settings (ESSystem.ES_SysSetting).
/// </summary>
public class cESSysSetting
{
    public string ClientVersion = "";
    public byte[] CustomIcon;
}

/// <summary>
/// The instant-messaging part of the system settings.
/// </summary>
public class cESImSetting
{
    public bool UseIm;
    public bool EnableETalk;
}

/// <summary>
/// One tab of the main window (栏目).
/// </summary>
public class cESBanner
{
    public int BannerId;
    public string BannerName = "";
    public bool BuiltIn;
    /// <summary>CESEnum_BannerBuiltInId of a built-in banner, else 0.</summary>
    public int BuiltInId;
    public bool IsDynamic;
}

public class cESBanners : System.Collections.Generic.List<cESBanner>
{
}
