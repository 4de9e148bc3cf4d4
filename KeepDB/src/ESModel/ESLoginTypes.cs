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
    /// <summary>The page the mobile client opens with.</summary>
    public CESEnum_MbFirstPage MbFirstPage = CESEnum_MbFirstPage.CESMbFirstPageWork;
    /// <summary>Lists show page by page, PageSize rows a page.</summary>
    public bool MultiPage = true;
    public int PageSize = 50;
    public bool ShowTodo = true;
    public bool ShowDoing = true;
    public CESEnum_ShowDoneWi ShowDoneWi = CESEnum_ShowDoneWi.ALL;
    /// <summary>With ShowDoneWi.ShowByMap: the done work of the last WiDateNum WiDateUnit.</summary>
    public int WiDateNum = 1;
    public int WiDateUnit = 2;
    public bool ShowRecentUse = true;
    public int RecentUseNum = 10;
    /// <summary>The to-do list's default order: field and direction.</summary>
    public string TodoOrderBy = "";
    public string TodoOrd = "";
    public bool TimeOnWork;
    public bool TimeOnReport;
    /// <summary>A query-only template opens a new form when clicked.</summary>
    public bool QryAutoFill;
    /// <summary>Pickers pop up by themselves: date, tree/list, picture.</summary>
    public bool UseDateObj = true;
    public bool UseTreeObj = true;
    public bool UsePicObj;
    /// <summary>Where Enter moves: 0 down, 1 right.</summary>
    public int MoveDirect;
    /// <summary>The hidden fields of the user's data lists.</summary>
    public string DataOption = "";
    public string ShowField = "";
    /// <summary>The banner the main window opens on (0: the first).</summary>
    public int FirstBanner;
    /// <summary>The home page: its title, main and side areas (CESEnum_UserContentType and object id).</summary>
    public bool ShowHome;
    public bool ShowTitle;
    public string PrimaryTitle = "";
    public int PrimaryContentType;
    public int PrimaryContent;
    public bool ShowAssistant;
    public string AssistantTitle = "";
    public int AssistantContentType;
    public int AssistantContent;
    /// <summary>The template (RtId) a new form is opened on after sign-in ("": none).</summary>
    public string NewTmp = "";
    /// <summary>",rtId,rtId," of the templates on the quick fill toolbar, and whether the Web shows it.</summary>
    public string QuickTmps = "";
    public bool QuickFillInWeb;
}

/// <summary>Which done work items the workbench shows.</summary>
public enum CESEnum_ShowDoneWi
{
    ALL = 0,
    NONE = 1,
    ShowByMap = 2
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
    /// <summary>May manage every workflow's items (delete, stop, take back): the administrator's right (ES_User.IsAdmin), read with the user.</summary>
    public bool IsProcAdmin;
    public bool IsNoticeAdmin;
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
    public bool IsDBAdmin;
    public bool IsAuthAdmin;
    public bool BuiltIn;
    public int OrdNum;
    public string DispName = "";
    public string DeptNo = "";
    public string DeptName = "";
    public int OrgId;
    public string DeptFullName = "";
    public string FirstName = "";
    public string LastName = "";
    /// <summary>Set only to change the password (stored hashed).</summary>
    public string Pwd;
    /// <summary>The addresses the user may sign in from; "" any.</summary>
    public string IpList = "";
    public bool CheckGeneral = true;
    public bool CheckLoginFp;
    public bool CheckFpOnly;
    public bool IsOuter;
    public bool SynLogin = true;
    public bool ExitOnNewLogin;
    public bool NoAgent;
    public bool SmsVerify;
    public string WxAccount = "";
    public string WxUserId = "";
    public string DingUserId = "";
    public bool UseOtpAuth;
    public string OtpTokenId = "";
    /// <summary>0 database, 1 domain (AD), 2 local, 3 LDAP.</summary>
    public int UType;
    public string Domain = "";
    public string LdDn = "";
    public string RoleNames = "";
    /// <summary>The user's rights on the design objects (ESUserRepo.GetUserAuth).</summary>
    public System.Collections.Generic.List<UserAuth> AuthList;
    public CESType_UserMgr UserMgr = new CESType_UserMgr();
    public CESType_UserOuterInfo OuterInfo = new CESType_UserOuterInfo();
    public CESType_UserAddProp AddProp = new CESType_UserAddProp();
    public ESUserRoles Roles = new ESUserRoles();
    public CESType_UserOption Options = new CESType_UserOption();
    /// <summary>The user's id in the ESSystem database when the account is linked there (0: not linked).</summary>
    public int LinkId;
    /// <summary>The templates the user filled or designed last and the shortcuts, as "ids|names" ("1,2|A,B", ES_URecent), as the workbench and the add-in read them.</summary>
    public string RecentFillTmps = "", RecentDgnTmps = "", ShortCuts = "";

    /// <summary>Puts template rtId first in the recent list of type (fill, design), keeping max entries; other types (a query's) go in neither.</summary>
    public void AddRecentTmp(Enum_URecType type, string rtId, string rtName, int max = 10)
    {
        if (type == Enum_URecType.tmp1BaseRecentRt) RecentDgnTmps = EditRecent(RecentDgnTmps, rtId, rtName, max);
        else if (type == Enum_URecType.URecType_fill_template) RecentFillTmps = EditRecent(RecentFillTmps, rtId, rtName, max);
    }

    /// <summary>Takes the deleted template rtId off the recent lists.</summary>
    public void DeleteRecentTmp(string rtId, string rtName)
    {
        RecentDgnTmps = EditRecent(RecentDgnTmps, rtId, null, 0);
        RecentFillTmps = EditRecent(RecentFillTmps, rtId, null, 0);
    }

    /// <summary>The list "ids|names" without rtId, and with it first (named rtName) unless rtName is null.</summary>
    private static string EditRecent(string list, string rtId, string rtName, int max)
    {
        string[] parts = list.Split(new[] { '|' }, 2);
        System.Collections.Generic.List<string> ids = new System.Collections.Generic.List<string>(parts[0].Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries));
        System.Collections.Generic.List<string> names = new System.Collections.Generic.List<string>(parts.Length > 1 ? parts[1].Split(',') : new string[0]);
        int i = ids.IndexOf(rtId);
        if (i >= 0) { ids.RemoveAt(i); if (i < names.Count) names.RemoveAt(i); }
        if (rtName != null) { ids.Insert(0, rtId); names.Insert(0, rtName); }
        if (max > 0 && ids.Count > max) { ids.RemoveRange(max, ids.Count - max); if (names.Count > max) names.RemoveRange(max, names.Count - max); }
        return ids.Count == 0 ? "" : string.Join(",", ids) + "|" + string.Join(",", names);
    }
    public int ErrNumber;
    public string ErrDescription = "";
}

/// <summary>
/// The application's home settings (ES_Home).
/// </summary>
public class ESHome
{
    /// <summary>The BI server's address (BIUrl of ES_Home); no BI server runs here.</summary>
    public string GetBIUrl(string server) { return BIUrl; }
    public string AppTitle = "";
    /// <summary>The account of the OCR service that reads pictures into fields ("": none).</summary>
    public string TencentCloudId = "", TencentCloudKey = "";
    public bool MultiPwd;
    public bool UseOtpAuth;
    public bool UseBI;
    public string BIUrl = "";
    /// <summary>Wrong passwords before the user is locked; 0: never.</summary>
    public int PwdErrLimit;
    /// <summary>Days a password stays valid; 0: forever.</summary>
    public int PwdValidDays;
    public bool AllowOuter;
    public bool AllowRoleGrp;
    public bool DomainUser;
    public bool NFSEnable;
    public bool SaveFileInNFS;
    public bool SmsVerify;
    public bool UseFingerPrint;
    public bool UseSms;
    public bool UseSmtp;
    public bool ResetPwd;
    public bool HasAppTitle;
    public string AppWindowCaption = "";
    public string AppBackgroundImage = "";
    /// <summary>The largest attachment: a number and its unit ("10MB"); "" no limit.</summary>
    public string AttLimit = "";
    public bool DirectSql;
    public bool EnableUserAutoTask;
    public bool HideEditbox;
    public bool HideGridline;
    public bool HideHead;
    public CESEnum_MenuStyle MenuStyle;
    public bool NFSMenuEnable = true;
    public bool Security;
    /// <summary>Minutes an SMS verification code stays valid.</summary>
    public int SmsValidPeriod = 5;
    public bool WfConExec;
    /// <summary>A form being opened shows a wait message.</summary>
    public bool FillCaseOpenPrompt;
    /// <summary>The look of editable and locked cells (an XML of cellstyle elements).</summary>
    public string WorkSectionPromptStyle = "";
    /// <summary>The directory server users sign in with (LDAP).</summary>
    public bool LDEnable;
    public string LDHost = "";
    public short LDPort;
    public string LDBaseDN = "";
    public string LDBindDN = "";
    public string LDPasswd = "";
    public bool LDUidFirst;
    public string LDLoginNameProp = "cn";
    public string LDFilter = "";

    /// <summary>
    /// The entries of the directory server (LDHost:LDPort under LDBaseDN, bound as LDBindDN) that filter (else
    /// LDFilter, else every person) finds, as &lt;users&gt;&lt;user DN=".." attribute="value" .../&gt;&lt;/users&gt;;
    /// err "1" and "" when the server cannot be reached.
    /// </summary>
    public string GetUsersFromLDSNew(ref string err, string filter)
    {
        err = "";
        string f = !string.IsNullOrEmpty(filter) ? filter : !string.IsNullOrEmpty(LDFilter) ? LDFilter : "objectClass=person";
        try
        {
            using (var root = new System.DirectoryServices.DirectoryEntry("LDAP://" + LDHost + ":" + LDPort + "/" + LDBaseDN, LDBindDN, LDPasswd, System.DirectoryServices.AuthenticationTypes.None))
            using (var s = new System.DirectoryServices.DirectorySearcher(root, f.StartsWith("(") ? f : "(" + f + ")"))
            {
                var users = new System.Xml.Linq.XElement("users");
                foreach (System.DirectoryServices.SearchResult r in s.FindAll())
                {
                    var u = new System.Xml.Linq.XElement("user", new System.Xml.Linq.XAttribute("DN", r.Path.Substring(r.Path.LastIndexOf('/') + 1)));
                    foreach (string p in r.Properties.PropertyNames)
                        if (r.Properties[p].Count > 0) u.SetAttributeValue(p.ToLowerInvariant(), Convert.ToString(r.Properties[p][0]));
                    users.Add(u);
                }
                return users.Nodes().GetEnumerator().MoveNext() ? users.ToString() : "";
            }
        }
        catch (Exception)
        {
            err = "1";
            return "";
        }
    }
    public CESType_UiOption UiOption = new CESType_UiOption();
}

public enum CESEnum_MenuStyle
{
    cstStyleExplorer = 0,
    cstStyleXP = 1,
    emsPercision = cstStyleExplorer,
    emsEasyUse = cstStyleXP,
    /// <summary>The add-in's task pane: its ribbon tab stays hidden.</summary>
    TaskFilePane = 2
}

/// <summary>What a home page panel shows.</summary>
public enum CESEnum_UserContentType
{
    ctNone = 0,
    ctObject = 1,
    ctUrl = 2,
    ctWcm = 3
}

/// <summary>The users' home page: the main panel and the assistant one (kept as JSON in ES_Home.UiOption).</summary>
public class CESType_UiOption
{
    public string PrimaryTitle = "";
    public CESEnum_UserContentType PrimaryContentType;
    public string PrimaryContent = "";
    public bool AdminDisplayAssistant;
    public string AssistantTitle = "";
    public CESEnum_UserContentType AssistantContentType;
    public string AssistantContent = "";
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
public partial class cESBanner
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
