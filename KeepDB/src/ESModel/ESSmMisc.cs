using System;
using System.Collections.Generic;
using System.IO;
using CLDBCommon;

/// <summary>Which commands of system management's menus and toolbar the selected node and row offer (a value: the tab holds one, never made with New).</summary>
public struct SMMenuState
{
    public bool bBatchOptions;
    public bool bChgDept;
    public bool bChgPwd;
    public bool bClassSort;
    public bool bCompanyInfo;
    public bool bDel;
    public bool bDelEmail;
    public bool bDomain;
    public bool bExportToExcel;
    public bool bExportToTxt;
    public bool bGApprove;
    public bool bGAuth;
    public bool bGClear;
    public bool bGDel;
    public bool bGDelAll;
    public bool bGExc;
    public bool bGFpGather;
    public bool bGHandover;
    public bool bGManage;
    public bool bGNFSAuth;
    public bool bGProp;
    public bool bGSetDft;
    public bool bGSetting;
    public bool bGStop;
    public bool bGUnlock;
    public bool bImport;
    public bool bLDAP;
    public bool bMailResend;
    public bool bManage;
    public bool bNFSAuth;
    public bool bNew;
    public bool bNewClass;
    public bool bProp;
    public bool bRePwd;
    public bool bRoolback;
    public bool bSavePicOrLinkInNFS;
    public bool bSearchIm;
    public bool bSearchLog;
    public bool bSearchMail;
    public bool bSendAgain;
    public bool bSetDft;
    public bool bSort;
    public bool bUserAddProp;
    public bool bUserAuth;

    /// <summary>Offers nothing.</summary>
    public void Init()
    {
        bBatchOptions = false;
        bChgDept = false;
        bChgPwd = false;
        bClassSort = false;
        bCompanyInfo = false;
        bDel = false;
        bDelEmail = false;
        bDomain = false;
        bExportToExcel = false;
        bExportToTxt = false;
        bGApprove = false;
        bGAuth = false;
        bGClear = false;
        bGDel = false;
        bGDelAll = false;
        bGExc = false;
        bGFpGather = false;
        bGHandover = false;
        bGManage = false;
        bGNFSAuth = false;
        bGProp = false;
        bGSetDft = false;
        bGSetting = false;
        bGStop = false;
        bGUnlock = false;
        bImport = false;
        bLDAP = false;
        bMailResend = false;
        bManage = false;
        bNFSAuth = false;
        bNew = false;
        bNewClass = false;
        bProp = false;
        bRePwd = false;
        bRoolback = false;
        bSavePicOrLinkInNFS = false;
        bSearchIm = false;
        bSearchLog = false;
        bSearchMail = false;
        bSendAgain = false;
        bSetDft = false;
        bSort = false;
        bUserAddProp = false;
        bUserAuth = false;
    }
}

/// <summary>
/// Column numbers and tree node kinds system management's grids use (node kinds as SMTvType's:
/// Mail 14, Mail_Send 18 ...).
/// </summary>
public enum DesignNodeId
{
    userMan = 1,
    userMan_USER = 2,
    NFS_dl = 1,
    NFS_dl_folder = 2,
    Mail = 14,
    Mail_Send = 18,
    Mail_sendWeek = 19,
    Mail_sendMonth = 20,
    Mail_SearchResult = 21
}

/// <summary>The column of a network file store folder's name.</summary>
public enum CES_NFS_DL_txtA
{
    txtA0 = 2
}

/// <summary>What a network file store folder holds: the users' files or the system's data.</summary>
public enum CfolderUseFor
{
    User = 0,
    System = 1
}

/// <summary>A user additional property (ES_UserAddPropSetting); RealName "[APFn]".</summary>
public class ESUserAddPropSetting
{
    public int Id;
    public string Name = "";
    public string RealName = "";
    public int DataType;
    public CESEnum_BaseType BaseType;
    public string DefaultVal = "";
    /// <summary>Length.</summary>
    public int L;
    public int StdId;
    public string StdName = "";
}

public class ESUserAddPropSettings : List<ESUserAddPropSetting>
{
    public void RemoveById(int id)
    {
        RemoveAll(s => s.Id == id);
    }
}

public class ESUserAddPropSettingRepo : ESRepoBase
{
    public ESUserAddPropSettings GetAll(ref int count)
    {
        ESUserAddPropSettings l = GetAll();
        count = l == null ? 0 : l.Count;
        return l;
    }

    public ESUserAddPropSettings GetAll()
    {
        try
        {
            ESUserAddPropSettings l = new ESUserAddPropSettings();
            using (IESRecordset rs = m_oDba.ExecQuery("select * from ES_UserAddPropSetting order by Id"))
                for (; !rs.eof; rs.MoveNext()) l.Add(ESModelRow.Fill(new ESUserAddPropSetting(), rs));
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }
}

/// <summary>A user's signature image (ES_Signature); SignatureFilePath: where it is read from.</summary>
public class ESSignature
{
    public int SignId;
    public int UserId;
    public string SignDesc = "";
    public string SignatureName = "";
    public string SignatureFilePath = "";
}

public class ESSignatures : List<ESSignature>
{
}

public class ESSignatureRepo : ESRepoBase
{
    /// <summary>The user's signatures, each image written to a file of the temp folder.</summary>
    public ESSignatures GetUserSign(int userId)
    {
        try
        {
            ESSignatures l = new ESSignatures();
            using (IESRecordset rs = m_oDba.ExecQuery("select SignId,UserId,SignDesc,SignatureName,Img from ES_Signature where UserId=? order by SignId", ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId)))
            {
                for (; !rs.eof; rs.MoveNext())
                {
                    ESSignature s = ESModelRow.Fill(new ESSignature(), rs);
                    byte[] img = rs.get_fields("Img") as byte[];
                    if (img != null)
                    {
                        s.SignatureFilePath = Path.Combine(Path.GetTempPath(), "ESSign" + s.SignId + Path.GetExtension(s.SignatureName));
                        File.WriteAllBytes(s.SignatureFilePath, img);
                    }
                    l.Add(s);
                }
            }
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>The first signature of each of the users (ids, comma-separated), by user.</summary>
    public Dictionary<int, ESSignature> GetUserSign(string userIds)
    {
        Dictionary<int, ESSignature> d = new Dictionary<int, ESSignature>();
        foreach (string id in (userIds ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
        {
            ESSignatures l = GetUserSign(Convert.ToInt32(id));
            if (l == null) return null;
            if (l.Count > 0) d[l[0].UserId] = l[0];
        }
        return d;
    }

    /// <summary>Stores the signature with the image of its file; id: the new signature's.</summary>
    public bool Save(ESSignature s, ref int id)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select coalesce(max(SignId),0)+1 as Id from ES_Signature"))
                id = rs.get_fieldsInt("Id");
            s.SignId = id;
            return _Exec("insert into ES_Signature (SignId,UserId,SignDesc,SignatureName,Img) values (?,?,?,?,?)", ESUserRepo.Pars("SignId", ESDataTypes.ESDtInt4, id,
                "UserId", ESDataTypes.ESDtInt4, s.UserId, "SignDesc", ESDataTypes.ESDtString, s.SignDesc ?? "", "SignatureName", ESDataTypes.ESDtString, s.SignatureName ?? "",
                "Img", ESDataTypes.DB_BLOB, File.ReadAllBytes(s.SignatureFilePath)));
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    public bool Delete(string signId)
    {
        return _Exec("delete from ES_Signature where SignId=?", ESUserRepo.Pars("SignId", ESDataTypes.ESDtInt4, Convert.ToInt32(signId)));
    }
}

/// <summary>A list of scheduled tasks of the system database, for system management's grid.</summary>
public abstract class ESTaskRepo : ESRepoBase
{
    public abstract IESRecordset GetAll(int appId);

    protected IESRecordset Query(string sql, int appId)
    {
        try
        {
            return m_oDba.ExecQuery(sql, ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, appId));
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }
}

/// <summary>Tasks that delete old data of a table (ESSystem.ES_DelTask): name, id, table, condition, last run.</summary>
public class ESDelTaskRepo : ESTaskRepo
{
    public override IESRecordset GetAll(int appId)
    {
        return Query("select TaskName,TaskId,TableName,Cond,LastRun from ESSystem.ES_DelTask where AppId=? order by TaskName", appId);
    }

    /// <summary>The task named name: its id, table and condition.</summary>
    public bool GetOne(string name, ref int id, ref string table, ref string cond)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select TaskId,TableName,Cond from ESSystem.ES_DelTask where TaskName=?", ESUserRepo.Pars("TaskName", ESDataTypes.ESDtString, name)))
            {
                if (rs.eof)
                {
                    SetErr("任务不存在: " + name, -1, CESEnum_ErrType.Customed);
                    return false;
                }
                id = rs.get_fieldsInt("TaskId");
                table = rs.get_fieldsText("TableName");
                cond = rs.get_fieldsText("Cond");
                return true;
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>Adds (id 0) or updates a task; name and table must be given.</summary>
    public bool Save(int id, int appId, string name, string table, string cond)
    {
        if (string.IsNullOrEmpty(name) || string.IsNullOrEmpty(table))
        {
            SetErr("任务名称和数据表不能为空", -1, CESEnum_ErrType.Customed);
            return false;
        }
        cESParams ps = ESUserRepo.Pars("TaskName", ESDataTypes.ESDtString, name, "TableName", ESDataTypes.ESDtString, table, "Cond", ESDataTypes.ESDtString, cond ?? "",
            "AppId", ESDataTypes.ESDtInt4, appId, "TaskId", ESDataTypes.ESDtInt4, id);
        if (id != 0) return _Exec("update ESSystem.ES_DelTask set TaskName=?,TableName=?,Cond=?,AppId=? where TaskId=?", ps);
        return _Exec("insert into ESSystem.ES_DelTask (TaskName,TableName,Cond,AppId) values (?,?,?,?)", ps);
    }

    public bool Delete(string taskId)
    {
        return _Exec("delete from ESSystem.ES_DelTask where TaskId=?", ESUserRepo.Pars("TaskId", ESDataTypes.ESDtInt4, Convert.ToInt32(taskId)));
    }
}

/// <summary>An auto-fill plan: which templates a person fills on what schedule (frmRun_AutoFill).</summary>
public class ESAFPlan
{
    public int Id;
    public int AppId;
    public string Name = "";
    public int UserId;
    public string UserName = "";
    public string RtIds = "";
    public string RtNames = "";
    public ESSchedule Schedule = new ESSchedule();
    public int Type;
    public int CreatorId;
    public bool ValidNotNull;
    /// <summary>A template's own plan (frmRun_AutoFillTmp): the users it fills for ("" all who may fill) and 1 to-do reminders, 2 filled in automatically.</summary>
    public string UserIds = "";
    public int FillType = 2;
}

public class ESAFPlans : System.Collections.Generic.List<ESAFPlan>
{
    public ESAFPlan Item(int i) { return this[i]; }
}

/// <summary>Auto-fill plans (ESSystem.ES_AFPlan): id, name, creator, created.</summary>
public class ESAFPlanRepo : ESTaskRepo
{
    public override IESRecordset GetAll(int appId)
    {
        return Query("select PlanId,PlanName,CreUName,CreTime from ESSystem.ES_AFPlan where AppId=? order by PlanId", appId);
    }

    public bool DeleteById(int planId)
    {
        return _Exec("delete from ESSystem.ES_AFPlan where PlanId=?", ESUserRepo.Pars("PlanId", ESDataTypes.ESDtInt4, planId));
    }

    /// <summary>The plan planId, with the name of its person read from the application's database.</summary>
    public ESAFPlan GetOnePlan(int planId)
    {
        try
        {
            ESAFPlan x = new ESAFPlan();
            using (IESRecordset rs = m_oDba.ExecQuery("select PlanId,AppId,PlanName,UserId,RtIds,RtNames,Schedule,PlanType,CreatorId,ValidNotNull,UserIds,FillType from ESSystem.ES_AFPlan where PlanId=?",
                ESUserRepo.Pars("PlanId", ESDataTypes.ESDtInt4, planId)))
            {
                if (rs.eof) { SetErr("计划不存在: " + planId, -1, CESEnum_ErrType.Customed); return null; }
                x.Id = rs.get_fieldsInt("PlanId"); x.AppId = rs.get_fieldsInt("AppId"); x.Name = rs.get_fieldsText("PlanName");
                x.UserId = rs.get_fieldsInt("UserId"); x.RtIds = rs.get_fieldsText("RtIds"); x.RtNames = rs.get_fieldsText("RtNames");
                x.Schedule = Newtonsoft.Json.JsonConvert.DeserializeObject<ESSchedule>(rs.get_fieldsText("Schedule"));
                x.Type = rs.get_fieldsInt("PlanType"); x.CreatorId = rs.get_fieldsInt("CreatorId"); x.ValidNotNull = rs.get_fieldsInt("ValidNotNull") != 0;
                x.UserIds = rs.get_fieldsText("UserIds"); x.FillType = rs.get_fieldsInt("FillType");
            }
            string db = "";
            using (IESRecordset rs = m_oDba.ExecQuery("select Db from ESSystem.ES_Application where AppId=?", ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, x.AppId)))
                if (!rs.eof) db = rs.get_fieldsText("Db");
            if (db != "")
                using (IESRecordset rs = m_oDba.ExecQuery("select UserName from " + db + ".ES_User where UserId=?", ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, x.UserId)))
                    if (!rs.eof) x.UserName = rs.get_fieldsText("UserName");
            return x;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>The plans of application appId that user userId made, of type (PlanType), with their schedules.</summary>
    public ESAFPlans GetListPlan(int appId, int userId, int type)
    {
        try
        {
            ESAFPlans l = new ESAFPlans();
            using (IESRecordset rs = m_oDba.ExecQuery("select PlanId from ESSystem.ES_AFPlan where AppId=? and CreatorId=? and PlanType=? order by PlanId",
                ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, appId, "CreatorId", ESDataTypes.ESDtInt4, userId, "PlanType", ESDataTypes.ESDtInt4, type)))
                for (; !rs.eof; rs.MoveNext()) l.Add(GetOnePlan(rs.get_fieldsInt("PlanId")));
            return l;
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>The plan the template designer keeps for templates rtIds (named tmp_dgn_fill...); a new one for them when there is none.</summary>
    public ESAFPlan GetOneTmpDesignPlan(string rtIds)
    {
        object id = null;
        using (IESRecordset rs = m_oDba.ExecQuery("select PlanId from ESSystem.ES_AFPlan where RtIds=? and PlanName like 'tmp_dgn_fill%'", ESUserRepo.Pars("RtIds", ESDataTypes.ESDtString, rtIds)))
            if (!rs.eof) id = rs.get_fields(0);
        return id == null ? new ESAFPlan { RtIds = rtIds, Name = "tmp_dgn_fill" + rtIds } : GetOnePlan(Convert.ToInt32(id));
    }

    /// <summary>True when no plan has the name; false with ErrNumber 0 when one has (an earlier call's error is cleared).</summary>
    public bool CheckUnique(string name)
    {
        SetErr("", CESEnum_ErrType.Customed);
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select PlanId from ESSystem.ES_AFPlan where PlanName=?", ESUserRepo.Pars("PlanName", ESDataTypes.ESDtString, name)))
                return rs.eof;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>Adds (Id 0, then Id is the new one's) or updates a plan.</summary>
    public bool Save(ESAFPlan x)
    {
        cESParams ps = ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, x.AppId, "PlanName", ESDataTypes.ESDtString, x.Name, "UserId", ESDataTypes.ESDtInt4, x.UserId,
            "RtIds", ESDataTypes.ESDtString, x.RtIds ?? "", "RtNames", ESDataTypes.ESDtString, x.RtNames ?? "",
            "Schedule", ESDataTypes.ESDtString, Newtonsoft.Json.JsonConvert.SerializeObject(x.Schedule), "PlanType", ESDataTypes.ESDtInt4, x.Type,
            "CreatorId", ESDataTypes.ESDtInt4, x.CreatorId, "ValidNotNull", ESDataTypes.ESDtInt4, x.ValidNotNull ? 1 : 0, "UserIds", ESDataTypes.ESDtString, x.UserIds ?? "",
            "FillType", ESDataTypes.ESDtInt4, x.FillType, "PlanId", ESDataTypes.ESDtInt4, x.Id);
        if (x.Id != 0)
            return _Exec("update ESSystem.ES_AFPlan set AppId=?,PlanName=?,UserId=?,RtIds=?,RtNames=?,Schedule=?,PlanType=?,CreatorId=?,ValidNotNull=?,UserIds=?,FillType=? where PlanId=?", ps);
        if (!_Exec("insert into ESSystem.ES_AFPlan (AppId,PlanName,UserId,RtIds,RtNames,Schedule,PlanType,CreatorId,ValidNotNull,UserIds,FillType,CreTime) values (?,?,?,?,?,?,?,?,?,?,?,now())", ps)) return false;
        using (IESRecordset rs = m_oDba.ExecQuery("select max(PlanId) as PlanId from ESSystem.ES_AFPlan where PlanName=?", ESUserRepo.Pars("PlanName", ESDataTypes.ESDtString, x.Name)))
            x.Id = rs.get_fieldsInt("PlanId");
        return true;
    }
}

/// <summary>The kinds of scheduled task: syncing the users (and departments) from the directory server, a template's reminder.</summary>
public enum CESEnum_AutoTaskType
{
    cstAutoTaskSyncLdap = 1,
    cstAutoTaskSyncLdapDept = 2,
    budSyncLdapDept = cstAutoTaskSyncLdapDept,
    ETT_TmpRmd = 3
}

/// <summary>When an application syncs its users from the directory server (ESSystem.ES_SyncLdap).</summary>
public class ESSyncLdap
{
    public int Id;
    public int AppId;
    public CESEnum_AutoTaskType TaskType = CESEnum_AutoTaskType.cstAutoTaskSyncLdap;
    public ESSchedule Schedule = new ESSchedule();
}

public class ESSyncLdapRepo : ESRepoBase
{
    /// <summary>The sync task of the application; one with Id 0 when it has none.</summary>
    public ESSyncLdap GetOne(int appId)
    {
        ESSyncLdap x = new ESSyncLdap { AppId = appId };
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select Id,TaskType,Schedule from ESSystem.ES_SyncLdap where AppId=?", ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, appId)))
            {
                if (rs.eof) return x;
                x.Id = rs.get_fieldsInt("Id");
                x.TaskType = (CESEnum_AutoTaskType)rs.get_fieldsInt("TaskType");
                x.Schedule = Newtonsoft.Json.JsonConvert.DeserializeObject<ESSchedule>(rs.get_fieldsText("Schedule"));
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
        }
        return x;
    }

    public bool Save(ESSyncLdap x)
    {
        string sch = Newtonsoft.Json.JsonConvert.SerializeObject(x.Schedule);
        if (x.Schedule.Description == "")
        {
            SetErr(x.Schedule.ErrDescription, -1, CESEnum_ErrType.Customed);
            return false;
        }
        if (!_Exec("replace into ESSystem.ES_SyncLdap (AppId,TaskType,Schedule) values (?,?,?)", ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, x.AppId,
            "TaskType", ESDataTypes.ESDtInt4, (int)x.TaskType, "Schedule", ESDataTypes.ESDtString, sch))) return false;
        x.Id = GetOne(x.AppId).Id;
        return true;
    }

    public bool Delete(int id)
    {
        return _Exec("delete from ESSystem.ES_SyncLdap where Id=?", ESUserRepo.Pars("Id", ESDataTypes.ESDtInt4, id));
    }
}

/// <summary>The properties of a template's sheet (ES_SheetProp): its watermark; RtId "" the application's.</summary>
public class ESSheetPropRepo : ESRepoBase
{
    public ESWaterMarking GetWaterMarking(string rtId, int sheetId)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select WaterMarking from ES_SheetProp where RtId=? and SheetId=?",
                ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId ?? "", "SheetId", ESDataTypes.ESDtInt4, sheetId)))
            {
                if (rs.eof) return null;
                System.Xml.XmlDocument doc = new System.Xml.XmlDocument();
                doc.LoadXml(rs.get_fieldsText("WaterMarking"));
                ESWaterMarking w = new ESWaterMarking { RtId = rtId ?? "", SheetId = sheetId };
                w.FromXml(doc.DocumentElement, true);
                return w;
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    public bool SaveWaterMarking(ESWaterMarking w)
    {
        return _Exec("replace into ES_SheetProp (RtId,SheetId,WaterMarking) values (?,?,?)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, w.RtId ?? "",
            "SheetId", ESDataTypes.ESDtInt4, w.SheetId, "WaterMarking", ESDataTypes.ESDtString, w.ToXml()));
    }

    public bool DeleteWaterMarking(string rtId, int sheetId)
    {
        return _Exec("delete from ES_SheetProp where RtId=? and SheetId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId ?? "", "SheetId", ESDataTypes.ESDtInt4, sheetId));
    }
}

/// <summary>What a file store folder is registered for.</summary>
public enum CES_NFSUseFor
{
    CES_NFSUseForRec = 0,
    CES_NFSUseForAttach = 1
}

/// <summary>The same UseFor as system management's tree names it: 0 the folders of node 23, 1 the file folders of node 24.</summary>
public enum NFSUseFor
{
    QZ = 0,
    File = 1
}

/// <summary>A file store server (ES_NFSServer): the Windows account its folders are reached with.</summary>
public class cNFSServer
{
    public int ServerID;
    public string ServerName = "";
    public string IP = "";
    public int Port;
    public string WinUser = "";
    public string WinUserPwd = "";

    /// <summary>The password as stored: protected for this machine (DPAPI), base64.</summary>
    public string EncrpytWinUserPwd(string pwd)
    {
        return Convert.ToBase64String(System.Security.Cryptography.ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(pwd ?? ""), null,
            System.Security.Cryptography.DataProtectionScope.LocalMachine));
    }
}

public class cNFSServers : List<cNFSServer>
{
}

public class NFSServerRepo : ESRepoBase
{
    private const string cstSql = "select ServerID,ServerName,IP,Port,WinUser,WinUserPwd from ES_NFSServer";

    public cNFSServers GetAll()
    {
        try
        {
            cNFSServers l = new cNFSServers();
            using (IESRecordset rs = m_oDba.ExecQuery(cstSql + " order by ServerName"))
                for (; !rs.eof; rs.MoveNext()) l.Add(ESModelRow.Fill(new cNFSServer(), rs));
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>The server named name; a new one (ServerID 0) of that name when there is none.</summary>
    public cNFSServer GetOne(string name)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery(cstSql + " where ServerName=?", ESUserRepo.Pars("ServerName", ESDataTypes.ESDtString, name ?? "")))
                return rs.eof ? new cNFSServer { ServerName = name ?? "" } : ESModelRow.Fill(new cNFSServer(), rs);
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>Adds (ServerID 0; it is set) or updates a server; its name must be given.</summary>
    public bool Save(cNFSServer s)
    {
        if (string.IsNullOrEmpty(s.ServerName))
        {
            SetErr("服务器名称不能为空", -1, CESEnum_ErrType.Customed);
            return false;
        }
        if (s.ServerID == 0)
        {
            if (!_Exec("insert into ES_NFSServer (ServerName) values (?)", ESUserRepo.Pars("ServerName", ESDataTypes.ESDtString, s.ServerName))) return false;
            s.ServerID = GetOne(s.ServerName).ServerID;
        }
        return _Exec("update ES_NFSServer set ServerName=?,IP=?,Port=?,WinUser=?,WinUserPwd=? where ServerID=?", ESUserRepo.Pars("ServerName", ESDataTypes.ESDtString, s.ServerName,
            "IP", ESDataTypes.ESDtString, s.IP ?? "", "Port", ESDataTypes.ESDtInt4, s.Port, "WinUser", ESDataTypes.ESDtString, s.WinUser ?? "",
            "WinUserPwd", ESDataTypes.ESDtString, s.WinUserPwd ?? "", "ServerID", ESDataTypes.ESDtInt4, s.ServerID));
    }

    /// <summary>The Windows password (as stored) of every server and its folders.</summary>
    public bool UpdatePwd(string storedPwd)
    {
        cESParams ps = ESUserRepo.Pars("WinUserPwd", ESDataTypes.ESDtString, storedPwd ?? "");
        return _Exec("update ES_NFSServer set WinUserPwd=?", ps) && _Exec("update ES_NFSFolder set WinUserPwd=?", ps);
    }
}

/// <summary>Which requests to the Web API to list: the days and words of the address or the caller.</summary>
public class CESType_FilterWebApiRequestLog
{
    public DateTime startDate = new DateTime(1900, 1, 1);
    public DateTime endDate = new DateTime(1900, 1, 1);
    public string likeStr = "";
}

/// <summary>The requests the application's Web API received (ES_WebApiRequestLog).</summary>
public class ESWebApiRequestLogRepo : ESRepoBase
{
    /// <summary>A page (pageSize 0: all) of the requests, newest first unless sorted by sort.</summary>
    public IESRecordset GetAll(CESType_FilterWebApiRequestLog f, ref int total, int pageSize, int pageIndex, string sort, System.Windows.Forms.SortOrder order)
    {
        DateTime none = new DateTime(1900, 1, 1);
        string where = " where (?=0 or ReqTime>=?) and (?=0 or ReqTime<?) and (?='' or Url like ? or ClientIp like ?)";
        Func<cESParams> ps = () => ESUserRepo.Pars("a", ESDataTypes.ESDtInt4, f.startDate > none ? 1 : 0, "b", ESDataTypes.esDateTime, f.startDate.Date,
            "c", ESDataTypes.ESDtInt4, f.endDate > none ? 1 : 0, "d", ESDataTypes.esDateTime, f.endDate.Date.AddDays(1),
            "e", ESDataTypes.ESDtString, f.likeStr ?? "", "f", ESDataTypes.ESDtString, "%" + f.likeStr + "%", "g", ESDataTypes.ESDtString, "%" + f.likeStr + "%");
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*) as n from ES_WebApiRequestLog" + where, ps()))
                total = rs.get_fieldsInt("n");
            string by = string.IsNullOrEmpty(sort) ? "ReqTime desc" : "[" + sort.Replace("]", "") + "]" + (order == System.Windows.Forms.SortOrder.Descending ? " desc" : "");
            string page = pageSize > 0 ? " limit " + pageSize + " offset " + pageSize * Math.Max(pageIndex - 1, 0) : "";
            return m_oDba.ExecQuery("select LogId,ReqTime,ClientIp,Method,Url,RespCode,ReqBody,RespBody from ES_WebApiRequestLog" + where + " order by " + by + page, ps());
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    public bool ClearLog()
    {
        return _Exec("delete from ES_WebApiRequestLog", null);
    }
}
