using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>
/// A folder of a network file server registered for the application (ES_NFSFolder row), with the
/// server it lies on. UseFor: what it stores (CES_NFSUseFor); DftAttSpace: the default space for
/// attachments; isHostDir: a root folder of the server.
/// </summary>
public class cNFSFolder
{
    public int FolderId;
    public string FolderName = "";
    public string Path = "";
    public int UseFor;
    public int AppID;
    public bool DftAttSpace;
    public bool isHostDir;
    public int ServerID;
    public string ServerName = "";
    public string IP = "";
    public int Port;
    public string WinUser = "";
    /// <summary>The server account's password as stored (encrypted by the caller).</summary>
    public string WinUserPwd = "";
    /// <summary>The password in plain text (WinUserPwd is protected for this machine, as cNFSServer.EncrpytWinUserPwd stores it).</summary>
    public string WinUserPwdDecrypted
    {
        get
        {
            if (string.IsNullOrEmpty(WinUserPwd)) return "";
            return System.Text.Encoding.UTF8.GetString(System.Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(WinUserPwd), null,
                System.Security.Cryptography.DataProtectionScope.LocalMachine));
        }
    }
    /// <summary>The rights of the user GetAcl read them for (one entry; none when the user has none).</summary>
    public List<cNFSFolderAci> Acl = new List<cNFSFolderAci>();
}

public class cNFSFolders : List<cNFSFolder> { }

/// <summary>
/// Rights on a file store folder: a user's (ES_NFSFolderAcl.Rights: 1 list, 2 make folders, 4 create files,
/// 8 change files, 16 download; 32 delete folders, 64 rename folders, 128 delete files), or one entry of the
/// folder's list (ES_NFSFolderAci): to a role (AuthType 0, in the departments DeptIds) or a user (1).
/// </summary>
public class cNFSFolderAci
{
    public bool ListSub, CreDir, CreFile, UpdFile, DownLoadFile, DelDir, RenameDir, DelFile;
    public int AuthId, AuthType, RoleId, UserId, DeptScope;
    public string RoleName = "", UserName = "", DeptIds = "", DeptNames = "";
    public cNFSFolderAci() { }
    public cNFSFolderAci(int rights)
    {
        ListSub = (rights & 1) != 0; CreDir = (rights & 2) != 0; CreFile = (rights & 4) != 0; UpdFile = (rights & 8) != 0; DownLoadFile = (rights & 16) != 0;
        DelDir = (rights & 32) != 0; RenameDir = (rights & 64) != 0; DelFile = (rights & 128) != 0;
    }
    public int Rights
    {
        get
        {
            return (ListSub ? 1 : 0) | (CreDir ? 2 : 0) | (CreFile ? 4 : 0) | (UpdFile ? 8 : 0) | (DownLoadFile ? 16 : 0) | (DelDir ? 32 : 0) | (RenameDir ? 64 : 0) | (DelFile ? 128 : 0);
        }
    }
}

/// <summary>Which registered folders NFSFolderRepo.GetAll lists: UseFor -1 all.</summary>
public class CESType_FolderFilter
{
    public int UseFor = -1;
}

/// <summary>The registered folders (ES_NFSFolder): names and paths unique on a server, paths not nested.</summary>
public class NFSFolderRepo : ESRepoBase
{
    private const string cstCols = "select FolderId,FolderName,Path,UseFor,AppID,DftAttSpace,isHostDir,ServerID,ServerName,IP,Port,WinUser,WinUserPwd from ES_NFSFolder";

    /// <summary>Every folder, by name (useFor, when a number: only folders of that use); Nothing and the error on failure.</summary>
    public cNFSFolders GetAll(object useFor = null)
    {
        if (useFor is CESType_FolderFilter) useFor = ((CESType_FolderFilter)useFor).UseFor < 0 ? null : (object)((CESType_FolderFilter)useFor).UseFor;
        return useFor == null ? _Query(cstCols + " order by FolderName", null)
            : _Query(cstCols + " where UseFor=? order by FolderName", ESUserRepo.Pars("UseFor", ESDataTypes.ESDtInt4, Convert.ToInt32(useFor)));
    }

    /// <summary>The folder with this id (0: of this name, else of this path); with withAcl its list of rights (ES_NFSFolderAci) in Acl; Nothing and the error when there is none.</summary>
    public cNFSFolder GetOne(int folderId, int serverId = 0, string name = "", string path = "", bool withAcl = false)
    {
        cNFSFolders l = folderId != 0 ? _Query(cstCols + " where FolderId=?", ESUserRepo.Pars("FolderId", ESDataTypes.ESDtInt4, folderId))
            : _Query(cstCols + (string.IsNullOrEmpty(name) ? " where Path=?" : " where FolderName=?"), ESUserRepo.Pars("Key", ESDataTypes.ESDtString, string.IsNullOrEmpty(name) ? path ?? "" : name));
        if (l == null) return null;
        if (l.Count == 0) { SetErr("文件夹不存在", -1, CESEnum_ErrType.Customed); return null; }
        if (!withAcl) return l[0];
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select a.AuthId,a.AuthType,a.RoleId,coalesce(r.RoleName,'') as RoleName,a.UserId,coalesce(u.UserName,'') as UserName,a.DeptScope,a.DeptIds,a.DeptNames,a.Rights"
                + " from ES_NFSFolderAci a left join ES_Role r on r.RoleId=a.RoleId left join ES_User u on u.UserId=a.UserId where a.FolderId=? order by a.AuthId", ESUserRepo.Pars("FolderId", ESDataTypes.ESDtInt4, folderId)))
                for (; !rs.eof; rs.MoveNext()) l[0].Acl.Add(ESModelRow.Fill(new cNFSFolderAci(rs.get_fieldsInt("Rights")), rs));
            return l[0];
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>
    /// Keeps folder.Acl as the folder's list of rights, and as ES_NFSFolderAcl each user's rights from it:
    /// a user entry's, and a role entry's for the role's users (in its departments when DeptScope is 1).
    /// </summary>
    public bool SetAcl(cNFSFolder folder)
    {
        bool intran = false;
        try
        {
            BeginTrans(ref intran);
            cESParams pf = ESUserRepo.Pars("FolderId", ESDataTypes.ESDtInt4, folder.FolderId);
            string sql = "delete from ES_NFSFolderAci where FolderId=?";
            m_oDba.ExecSql(ref sql, pf);
            sql = "delete from ES_NFSFolderAcl where FolderId=?";
            m_oDba.ExecSql(ref sql, pf);
            Dictionary<int, int> rights = new Dictionary<int, int>();
            foreach (cNFSFolderAci a in folder.Acl)
            {
                sql = "insert into ES_NFSFolderAci (FolderId,AuthType,RoleId,UserId,DeptScope,DeptIds,DeptNames,Rights) values (?,?,?,?,?,?,?,?)";
                m_oDba.ExecSql(ref sql, ESUserRepo.Pars("FolderId", ESDataTypes.ESDtInt4, folder.FolderId, "AuthType", ESDataTypes.ESDtInt4, a.AuthType,
                    "RoleId", ESDataTypes.ESDtInt4, a.RoleId, "UserId", ESDataTypes.ESDtInt4, a.UserId, "DeptScope", ESDataTypes.ESDtInt4, a.DeptScope,
                    "DeptIds", ESDataTypes.ESDtString, a.DeptIds ?? "", "DeptNames", ESDataTypes.ESDtString, a.DeptNames ?? "", "Rights", ESDataTypes.ESDtInt4, a.Rights));
                List<int> users = new List<int>();
                if (a.AuthType != 0) users.Add(a.UserId);
                else
                    using (IESRecordset rs = m_oDba.ExecQuery("select ur.UserId from ES_v_UserRole ur join ES_User u on u.UserId=ur.UserId where ur.RoleId=? and (?=0 or concat(',',?,',') like concat('%,',u.DeptId,',%'))",
                        ESUserRepo.Pars("RoleId", ESDataTypes.ESDtInt4, a.RoleId, "DeptScope", ESDataTypes.ESDtInt4, a.DeptScope, "DeptIds", ESDataTypes.ESDtString, a.DeptIds ?? "")))
                        for (; !rs.eof; rs.MoveNext()) users.Add(rs.get_fieldsInt(0));
                foreach (int u in users) rights[u] = (rights.ContainsKey(u) ? rights[u] : 0) | a.Rights;
            }
            foreach (KeyValuePair<int, int> r in rights)
            {
                sql = "insert into ES_NFSFolderAcl (FolderId,UserId,Rights) values (?,?,?)";
                m_oDba.ExecSql(ref sql, ESUserRepo.Pars("FolderId", ESDataTypes.ESDtInt4, folder.FolderId, "UserId", ESDataTypes.ESDtInt4, r.Key, "Rights", ESDataTypes.ESDtInt4, r.Value));
            }
            return CommitTrans(ref intran);
        }
        catch (Exception ex)
        {
            EndTrans(intran);
            SetErr(ex);
            return false;
        }
    }

    /// <summary>
    /// Whether the folder path (on this machine: the store's folders are local) may take the system's files:
    /// it must stand, and no other folder (not folderId) may hold it or lie within it.
    /// </summary>
    public bool CheckSystemFiles(string ip, int port, string user, string pwd, string path, int useFor, int folderId)
    {
        SetErr("", CESEnum_ErrType.Customed);
        if (!System.IO.Directory.Exists((path ?? "").Replace('\\', System.IO.Path.DirectorySeparatorChar)))
        {
            SetErr("文件夹路径 " + path + " 不存在", CESEnum_ErrType.Customed);
            return false;
        }
        if (CheckNFSFolderPathCross(ip, path, folderId)) return true;
        if (ErrNumber == 0) SetErr("文件夹路径 " + path + " 与其他文件夹重叠", CESEnum_ErrType.Customed);
        return false;
    }

    /// <summary>
    /// True when no folder on the server has this name (byName) or this path; else false with the
    /// reason in ErrDescription.
    /// </summary>
    public bool CheckUnique(string text, int serverId, bool byName)
    {
        SetErr("", CESEnum_ErrType.Customed);
        cNFSFolders l = _Query(cstCols + " where ServerID=? and " + (byName ? "FolderName" : "Path") + "=?",
            ESUserRepo.Pars("ServerID", ESDataTypes.ESDtInt4, serverId, "Text", ESDataTypes.ESDtString, (text ?? "").Trim()));
        if (l == null) return false;
        if (l.Count == 0) return true;
        SetErr((byName ? "文件夹名称 " : "文件夹路径 ") + text + " 已存在", CESEnum_ErrType.Customed);
        return false;
    }

    /// <summary>
    /// True when no other folder (not folderId) on the address ip has a path that holds this path
    /// or lies within it; false otherwise (ErrNumber stays 0 unless the check itself failed).
    /// </summary>
    public bool CheckNFSFolderPathCross(string ip, string path, int folderId, string a = "", string b = "", int c = 0)
    {
        SetErr("", CESEnum_ErrType.Customed);
        cNFSFolders l = _Query(cstCols + " where IP=? and FolderId<>?", ESUserRepo.Pars("IP", ESDataTypes.ESDtString, ip ?? "", "FolderId", ESDataTypes.ESDtInt4, folderId));
        if (l == null) return false;
        string p = Norm(path);
        return !l.Exists(f => p.StartsWith(Norm(f.Path), StringComparison.OrdinalIgnoreCase) || Norm(f.Path).StartsWith(p, StringComparison.OrdinalIgnoreCase));
    }

    private static string Norm(string path)
    {
        return (path ?? "").Replace('/', '\\').TrimEnd('\\') + "\\";
    }

    /// <summary>False, with the reason, for the application's default attachment space.</summary>
    public bool CanDelete(int folderId)
    {
        cNFSFolder f = GetOne(folderId);
        if (f == null) return false;
        if (f.DftAttSpace) { SetErr("默认附件空间不能删除", CESEnum_ErrType.Customed); return false; }
        return true;
    }

    /// <summary>Makes the folder the one default attachment space.</summary>
    public bool SetDefault(int folderId)
    {
        return _Exec("update ES_NFSFolder set DftAttSpace=case when FolderId=? then 1 else 0 end", ESUserRepo.Pars("FolderId", ESDataTypes.ESDtInt4, folderId));
    }

    /// <summary>Deletes the folder with its rights.</summary>
    public bool Delete(int folderId)
    {
        cESParams p = ESUserRepo.Pars("FolderId", ESDataTypes.ESDtInt4, folderId);
        return _Exec("delete from ES_NFSFolderAci where FolderId=?", p) && _Exec("delete from ES_NFSFolderAcl where FolderId=?", p) && _Exec("delete from ES_NFSFolder where FolderId=?", p);
    }

    /// <summary>Adds the folder (FolderId 0: it gets the next id) or updates it; one default attachment space only.</summary>
    public bool Save(cNFSFolder f)
    {
        bool intran = false;
        try
        {
            BeginTrans(ref intran);
            if (f.FolderId == 0)
            {
                using (IESRecordset rs = m_oDba.ExecQuery("select coalesce(max(FolderId),0)+1 from ES_NFSFolder"))
                    f.FolderId = rs.get_fieldsInt(0);
                Run("insert into ES_NFSFolder (FolderName,Path,UseFor,AppID,DftAttSpace,isHostDir,ServerID,ServerName,IP,Port,WinUser,WinUserPwd,FolderId) values (?,?,?,?,?,?,?,?,?,?,?,?,?)", f);
            }
            else
                Run("update ES_NFSFolder set FolderName=?,Path=?,UseFor=?,AppID=?,DftAttSpace=?,isHostDir=?,ServerID=?,ServerName=?,IP=?,Port=?,WinUser=?,WinUserPwd=? where FolderId=?", f);
            if (f.DftAttSpace)
            {
                string sql = "update ES_NFSFolder set DftAttSpace=0 where FolderId<>?";
                m_oDba.ExecSql(ref sql, ESUserRepo.Pars("FolderId", ESDataTypes.ESDtInt4, f.FolderId));
            }
            return CommitTrans(ref intran);
        }
        catch (Exception ex)
        {
            EndTrans(intran);
            SetErr(ex);
            return false;
        }
    }

    private void Run(string sql, cNFSFolder f)
    {
        m_oDba.ExecSql(ref sql, ESUserRepo.Pars("FolderName", ESDataTypes.ESDtString, (f.FolderName ?? "").Trim(), "Path", ESDataTypes.ESDtString, f.Path ?? "",
            "UseFor", ESDataTypes.ESDtInt4, f.UseFor, "AppID", ESDataTypes.ESDtInt4, f.AppID, "DftAttSpace", ESDataTypes.ESDtInt4, f.DftAttSpace ? 1 : 0,
            "isHostDir", ESDataTypes.ESDtInt4, f.isHostDir ? 1 : 0, "ServerID", ESDataTypes.ESDtInt4, f.ServerID, "ServerName", ESDataTypes.ESDtString, f.ServerName ?? "",
            "IP", ESDataTypes.ESDtString, f.IP ?? "", "Port", ESDataTypes.ESDtInt4, f.Port, "WinUser", ESDataTypes.ESDtString, f.WinUser ?? "",
            "WinUserPwd", ESDataTypes.ESDtString, f.WinUserPwd ?? "", "FolderId", ESDataTypes.ESDtInt4, f.FolderId));
    }

    private cNFSFolders _Query(string sql, cESParams ps)
    {
        try
        {
            cNFSFolders l = new cNFSFolders();
            using (IESRecordset rs = m_oDba.ExecQuery(sql, ps))
                for (; !rs.eof; rs.MoveNext()) l.Add(ESModelRow.Fill(new cNFSFolder(), rs));
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    private int Rights(int folderId, int userId)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select max(Rights) from ES_NFSFolderAcl where FolderId=? and UserId in (0,?)",
            ESUserRepo.Pars("FolderId", ESDataTypes.ESDtInt4, folderId, "UserId", ESDataTypes.ESDtInt4, userId)))
            return rs.eof || rs.get_fields(0) == null ? 0 : Convert.ToInt32(rs.get_fields(0));
    }

    /// <summary>Folder folderName (or the one whose path is path) with user userId's rights in folder.Acl.</summary>
    public bool GetAcl(string path, int serverId, string folderName, int userId, ref cNFSFolder folder)
    {
        folder = GetOne(0, serverId, folderName, folderName == "" ? path : "") ?? new cNFSFolder();
        folder.Acl.Clear();
        if (folder.FolderId != 0) folder.Acl.Add(new cNFSFolderAci(Rights(folder.FolderId, userId)));
        return true;
    }

    /// <summary>
    /// Whether user userId may do aclType in the folder remoteSpec begins with ("folder\sub\file"):
    /// folderName and path get the folder's; false, with the error, when not.
    /// </summary>
    public bool CheckAcl(string remoteSpec, int userId, CESEnum_AclType aclType, ref string folderName, ref string path)
    {
        string name = (remoteSpec ?? "").Replace('/', '\\').Split('\\')[0];
        cNFSFolder f = GetOne(0, 0, name);
        if (f == null) { SetErr("没有此文件目录: " + name, -1, CESEnum_ErrType.Customed); return false; }
        folderName = f.FolderName; path = f.Path;
        if (aclType == CESEnum_AclType.empty) return true;
        cNFSFolderAci a = new cNFSFolderAci(Rights(f.FolderId, userId));
        bool ok = aclType == CESEnum_AclType.CreDir ? a.CreDir : aclType == CESEnum_AclType.UpLoadFile ? a.CreFile || a.UpdFile
            : aclType == CESEnum_AclType.UpLoadFolder ? a.CreDir && a.CreFile : a.DownLoadFile;
        if (!ok) SetErr("没有此文件目录的权限: " + name, -1, CESEnum_ErrType.Customed);
        return ok;
    }

    /// <summary>The folders user userId may read (readable) or write (writeable): &lt;folders&gt;&lt;folder name path/&gt;.</summary>
    public bool NFS_listRemoteDir(int userId, bool readable, bool writeable, ref string data)
    {
        cNFSFolders all = GetAll();
        if (all == null) return false;
        System.Text.StringBuilder sb = new System.Text.StringBuilder("<folders>");
        foreach (cNFSFolder f in all)
        {
            cNFSFolderAci a = new cNFSFolderAci(Rights(f.FolderId, userId));
            if ((readable && !a.ListSub) || (writeable && !(a.CreFile || a.UpdFile))) continue;
            sb.Append("<folder name=\"" + System.Security.SecurityElement.Escape(f.FolderName) + "\" path=\"" + System.Security.SecurityElement.Escape(f.Path) + "\"/>");
        }
        data = sb.Append("</folders>").ToString();
        return true;
    }
}
