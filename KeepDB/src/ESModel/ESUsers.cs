using System;
using System.Collections.Generic;
using CLDBCommon;

public class ESUsers : List<ESUser>
{
    /// <summary>The user named name; Nothing when none.</summary>
    public ESUser Item(string name) { return Find(u => u.Name == name); }
    public ESUser Item(int index) { return this[index]; }
    /// <summary>Adds u under key before position before (from 1); 0 adds it at the end.</summary>
    public void Add(string key, ESUser u, int before) { if (before > 0) Insert(before - 1, u); else Add(u); }
}

/// <summary>
/// The lists of users for system management and the selection dialogs (ES_User with ES_Dept).
/// </summary>
public partial class ESUserRepo
{
    private const string cstListCols = "u.UserId as Id,u.UserLogin as Login,u.UserName as Name,u.DispName,u.Email,u.MobilePhone,u.DeptId,d.DeptNo,d.DeptName,"
        + "u.IsAdmin as IsAdministrator,u.IsDeptAdmin,u.IsDesigner,u.IsAuthAdmin,u.BuiltIn,u.ChargeDeptIds,u.AccState,u.OrdNum";

    /// <summary>
    /// The users holding the role roleName or roleId ("", 0 any), of type uType (-1 any), of the
    /// departments deptIds (ids; "" all; withSubDept also those under them), among inUserIds ("" all),
    /// usable ones only with validOnly, managed by mgrId (0 any).
    /// </summary>
    public ESUsers GetList(string roleName, int roleId, int uType, string deptIds, bool withSubDept, string inUserIds, bool validOnly, int mgrId, bool getAddProp)
    {
        try
        {
            if (withSubDept && !string.IsNullOrEmpty(deptIds))
            {
                ESDepts ds = new ESDeptRepo { dba = m_oDba }.GetList(-1, deptIds);
                if (ds != null) deptIds = string.Join(",", ds.ConvertAll(d => d.Id.ToString()).ToArray());
            }
            string sql = "select " + cstListCols + " from ES_User u left join ES_Dept d on d.DeptId=u.DeptId where (?='' or concat(',',?,',') like concat('%,',u.DeptId,',%'))"
                + " and (?=0 and ?='' or exists(select 1 from ES_v_UserRole ur, ES_Role r where r.RoleId=ur.RoleId and ur.UserId=u.UserId and (r.RoleId=? or r.RoleName=?)))"
                + " and (?<0 or u.UType=?) and (?=0 or u.AccState=0) and (?=0 or u.MgrId=?) and (?='' or concat(',',?,',') like concat('%,',u.UserId,',%')) order by u.OrdNum,u.UserName";
            ESUsers l = new ESUsers();
            using (IESRecordset rs = m_oDba.ExecQuery(sql, Pars("a", ESDataTypes.ESDtString, deptIds ?? "", "b", ESDataTypes.ESDtString, deptIds ?? "",
                "c", ESDataTypes.ESDtInt4, roleId, "d", ESDataTypes.ESDtString, roleName ?? "", "e", ESDataTypes.ESDtInt4, roleId, "f", ESDataTypes.ESDtString, roleName ?? "",
                "g", ESDataTypes.ESDtInt4, uType, "h", ESDataTypes.ESDtInt4, uType, "i", ESDataTypes.ESDtInt4, validOnly ? 1 : 0,
                "j", ESDataTypes.ESDtInt4, mgrId, "k", ESDataTypes.ESDtInt4, mgrId, "l", ESDataTypes.ESDtString, inUserIds ?? "", "m", ESDataTypes.ESDtString, inUserIds ?? "")))
            {
                for (; !rs.eof; rs.MoveNext()) l.Add(ESModelRow.Fill(new ESUser(), rs));
            }
            if (getAddProp)
            {
                Dictionary<int, CESType_UserAddProp> p = GetUsersAddProp(string.Join(",", l.ConvertAll(u => u.Id.ToString()).ToArray()), null);
                if (p == null) return null;
                foreach (ESUser u in l) if (p.ContainsKey(u.Id)) u.AddProp = p[u.Id];
            }
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>
    /// The grid of system management (columns from 1): 1 id, 2 name, 3 login, 4 department,
    /// 5 roles, 6 built in ("" when not), 7 lock state ("" when usable), 8 e-mail, 9 mobile,
    /// 10 WeChat id, 11 department id, 12 order, 13 fingerprint sign-in, 14 fingerprint only.
    /// </summary>
    private IESRecordset _Rs(string where, cESParams ps)
    {
        try
        {
            return m_oDba.ExecQuery("select u.UserId,u.UserName,u.UserLogin,d.DeptName,"
                + "(select group_concat(r.RoleName) from ES_v_UserRole ur, ES_Role r where r.RoleId=ur.RoleId and ur.UserId=u.UserId) as Roles,"
                + "case when u.BuiltIn=1 then '内置' else '' end as BuiltIn,case u.AccState when 1 then '锁定' when 2 then '停用' else '' end as AccState,"
                + "u.Email,u.MobilePhone,u.WxUserId,u.DeptId,u.OrdNum,u.CheckLoginFp,u.CheckFpOnly"
                + " from ES_User u left join ES_Dept d on d.DeptId=u.DeptId where " + where + " order by u.OrdNum,u.UserName", ps);
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>The users of one department.</summary>
    public IESRecordset GetRs(int deptId)
    {
        return _Rs("u.DeptId=?", Pars("DeptId", ESDataTypes.ESDtInt4, deptId));
    }

    /// <summary>The users of these departments and those under them ("" every user).</summary>
    public IESRecordset GetRsInDepts(string deptIds)
    {
        if (string.IsNullOrEmpty(deptIds)) return _Rs("1=1", null);
        ESDepts ds = new ESDeptRepo { dba = m_oDba }.GetList(-1, deptIds);
        if (ds == null) return null;
        return _Rs("concat(',',?,',') like concat('%,',u.DeptId,',%')", Pars("DeptIds", ESDataTypes.ESDtString, string.Join(",", ds.ConvertAll(d => d.Id.ToString()).ToArray())));
    }

    /// <summary>The self-registered users in state regState, of these departments ("" all).</summary>
    public IESRecordset GetRs_reg(CESEnum_UserRegState regState, string deptIds)
    {
        return _Rs("u.RegState=? and (?='' or concat(',',?,',') like concat('%,',u.DeptId,',%'))",
            Pars("RegState", ESDataTypes.ESDtInt4, (int)regState, "a", ESDataTypes.ESDtString, deptIds ?? "", "b", ESDataTypes.ESDtString, deptIds ?? ""));
    }

    /// <summary>Sends approved registered users (ids) back to the registered state.</summary>
    public bool RollbackRegUser(string ids)
    {
        return _Exec("update ES_User set RegState=? where concat(',',?,',') like concat('%,',UserId,',%')",
            Pars("RegState", ESDataTypes.ESDtInt4, (int)CESEnum_UserRegState.UserReg_State_Reg, "Ids", ESDataTypes.ESDtString, ids));
    }

    /// <summary>False, with the clashing login in args, when another user has the login.</summary>
    public bool CheckUnique(ESUser u, ref string args)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select UserId from ES_User where UserLogin=? and UserId<>?",
                Pars("Login", ESDataTypes.ESDtString, u.Login, "UserId", ESDataTypes.ESDtInt4, u.Id)))
            {
                if (rs.eof) return true;
            }
            args = u.Login;
            SetErr("登录名已存在: " + u.Login, -1, CESEnum_ErrType.Customed);
            return false;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>
    /// Adds (Id 0; Id is set) or updates a user; with saveMgr its manager, with saveRoles its
    /// roles, with saveUType its kind, domain and directory name; its outer unit's details and its additional properties. Pwd, when set, becomes
    /// the password (a new user without one has the empty password).
    /// </summary>
    public bool Save(ESUser u, bool saveMgr = false, bool saveOption = false, bool saveRoles = false, object dba = null, object settings = null, bool saveUType = false)
    {
        if (string.IsNullOrEmpty(u.Login) || string.IsNullOrEmpty(u.Name))
        {
            SetErr("登录名和姓名不能为空", -1, CESEnum_ErrType.Customed);
            return false;
        }
        string args = "";
        if (!CheckUnique(u, ref args)) return false;
        bool intran = false;
        try
        {
            BeginTrans(ref intran);
            if (u.Id == 0)
            {
                using (IESRecordset rs = m_oDba.ExecQuery("select coalesce(max(UserId),0)+1 as Id from ES_User"))
                    u.Id = rs.get_fieldsInt("Id");
                if (!_Exec("insert into ES_User (UserId,UserLogin,Pwd) values (?,?,?)", Pars("UserId", ESDataTypes.ESDtInt4, u.Id, "Login", ESDataTypes.ESDtString, u.Login, "Pwd", ESDataTypes.ESDtString, HashPwd("")))) throw new ESDBException(ErrDescription);
            }
            cESParams ps = Pars("UserLogin", ESDataTypes.ESDtString, u.Login, "UserName", ESDataTypes.ESDtString, u.Name, "DispName", ESDataTypes.ESDtString, u.DispName ?? "",
                "FirstName", ESDataTypes.ESDtString, u.FirstName ?? "", "LastName", ESDataTypes.ESDtString, u.LastName ?? "", "Email", ESDataTypes.ESDtString, u.Email ?? "",
                "MobilePhone", ESDataTypes.ESDtString, u.MobilePhone ?? "", "DeptId", ESDataTypes.ESDtInt4, u.DeptId, "AccState", ESDataTypes.ESDtInt4, u.AccState,
                "IpList", ESDataTypes.ESDtString, u.IpList ?? "", "CheckGeneral", ESDataTypes.ESDtInt4, u.CheckGeneral ? 1 : 0, "CheckLoginFp", ESDataTypes.ESDtInt4, u.CheckLoginFp ? 1 : 0,
                "CheckFpOnly", ESDataTypes.ESDtInt4, u.CheckFpOnly ? 1 : 0, "IsOuter", ESDataTypes.ESDtInt4, u.IsOuter ? 1 : 0, "SynLogin", ESDataTypes.ESDtInt4, u.SynLogin ? 1 : 0,
                "ExitOnNewLogin", ESDataTypes.ESDtInt4, u.ExitOnNewLogin ? 1 : 0, "NoAgent", ESDataTypes.ESDtInt4, u.NoAgent ? 1 : 0, "SmsVerify", ESDataTypes.ESDtInt4, u.SmsVerify ? 1 : 0,
                "PwdNoChange", ESDataTypes.ESDtInt4, u.PwdNoChange ? 1 : 0, "WxAccount", ESDataTypes.ESDtString, u.WxAccount ?? "", "WxUserId", ESDataTypes.ESDtString, u.WxUserId ?? "",
                "DingUserId", ESDataTypes.ESDtString, u.DingUserId ?? "", "UseOtpAuth", ESDataTypes.ESDtInt4, u.UseOtpAuth ? 1 : 0, "OtpTokenId", ESDataTypes.ESDtString, u.OtpTokenId ?? "",
                "UserId", ESDataTypes.ESDtInt4, u.Id);
            if (!_Exec("update ES_User set UserLogin=?,UserName=?,DispName=?,FirstName=?,LastName=?,Email=?,MobilePhone=?,DeptId=?,AccState=?,IpList=?,CheckGeneral=?,CheckLoginFp=?,"
                + "CheckFpOnly=?,IsOuter=?,SynLogin=?,ExitOnNewLogin=?,NoAgent=?,SmsVerify=?,PwdNoChange=?,WxAccount=?,WxUserId=?,DingUserId=?,UseOtpAuth=?,OtpTokenId=? where UserId=?", ps))
                throw new ESDBException(ErrDescription);
            cESParams pid = Pars("UserId", ESDataTypes.ESDtInt4, u.Id);
            if (u.Pwd != null && !_Exec("update ES_User set Pwd=?,PwdTime=? where UserId=?", Pars("Pwd", ESDataTypes.ESDtString, HashPwd(u.Pwd), "PwdTime", ESDataTypes.esDateTime, DateTime.Now, "UserId", ESDataTypes.ESDtInt4, u.Id)))
                throw new ESDBException(ErrDescription);
            if (saveMgr && !_Exec("update ES_User set MgrType=?,MgrRoleId=?,MgrDeptId=?,MgrId=? where UserId=?", Pars("MgrType", ESDataTypes.ESDtInt4, (int)u.UserMgr.MgrType,
                "MgrRoleId", ESDataTypes.ESDtInt4, u.UserMgr.RoleId, "MgrDeptId", ESDataTypes.ESDtInt4, u.UserMgr.DeptId, "MgrId", ESDataTypes.ESDtInt4, u.UserMgr.MgrId, "UserId", ESDataTypes.ESDtInt4, u.Id)))
                throw new ESDBException(ErrDescription);
            if (saveUType && !_Exec("update ES_User set UType=?,Domain=?,LdDn=? where UserId=?", Pars("UType", ESDataTypes.ESDtInt4, u.UType,
                "Domain", ESDataTypes.ESDtString, u.Domain ?? "", "LdDn", ESDataTypes.ESDtString, u.LdDn ?? "", "UserId", ESDataTypes.ESDtInt4, u.Id)))
                throw new ESDBException(ErrDescription);
            if (saveRoles)
            {
                if (!_Exec("delete from ES_UserRole where UserId=?", pid)) throw new ESDBException(ErrDescription);
                foreach (ESUserRole r in u.Roles)
                    if (!_Exec("insert into ES_UserRole (UserId,RoleId,DeptScope,DeptIds,DeptNames) values (?,?,?,?,?)", Pars("UserId", ESDataTypes.ESDtInt4, u.Id,
                        "RoleId", ESDataTypes.ESDtInt4, r.RoleId, "DeptScope", ESDataTypes.ESDtInt4, r.DeptScope, "DeptIds", ESDataTypes.ESDtString, r.DeptIds ?? "", "DeptNames", ESDataTypes.ESDtString, r.DeptNames ?? "")))
                        throw new ESDBException(ErrDescription);
            }
            if (u.IsOuter && !_Exec("replace into ES_UserOuter (UserId,Company,Address,Zipcode,Telephone) values (?,?,?,?,?)", Pars("UserId", ESDataTypes.ESDtInt4, u.Id,
                "Company", ESDataTypes.ESDtString, u.OuterInfo.Company ?? "", "Address", ESDataTypes.ESDtString, u.OuterInfo.Address ?? "",
                "Zipcode", ESDataTypes.ESDtString, u.OuterInfo.Zipcode ?? "", "Telephone", ESDataTypes.ESDtString, u.OuterInfo.Telephone ?? "")))
                throw new ESDBException(ErrDescription);
            foreach (System.Collections.DictionaryEntry e in u.AddProp.List)
                if (!_Exec("replace into ES_UserAddProp (UserId,PropName,PropValue) values (?,?,?)", Pars("UserId", ESDataTypes.ESDtInt4, u.Id,
                    "PropName", ESDataTypes.ESDtString, (string)e.Key, "PropValue", ESDataTypes.ESDtString, e.Value == null ? null : Convert.ToString(e.Value))))
                    throw new ESDBException(ErrDescription);
            return CommitTrans(ref intran);
        }
        catch (Exception ex)
        {
            EndTrans(intran);
            if (!(ex is ESDBException)) SetErr(ex);
            if (ErrNumber == 0) SetErr(ErrDescription, -1, CESEnum_ErrType.Customed);
            return false;
        }
    }

    /// <summary>Reads the roles (with names), the outer unit and the additional properties.</summary>
    private bool _GetMore(ESUser u, bool getRoles, bool getAddProp)
    {
        try
        {
            if (getRoles && !GetRoles(u)) return false;
            using (IESRecordset rs = m_oDba.ExecQuery("select Company,Address,Zipcode,Telephone from ES_UserOuter where UserId=?", Pars("UserId", ESDataTypes.ESDtInt4, u.Id)))
                if (!rs.eof) ESModelRow.Fill(u.OuterInfo, rs);
            if (getAddProp)
            {
                u.AddProp.UserId = u.Id;
                using (IESRecordset rs = m_oDba.ExecQuery("select PropName,PropValue from ES_UserAddProp where UserId=?", Pars("UserId", ESDataTypes.ESDtInt4, u.Id)))
                    for (; !rs.eof; rs.MoveNext()) u.AddProp.List[rs.get_fieldsText("PropName")] = rs.get_fieldsText("PropValue");
            }
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>The roles the user holds, with RoleNames.</summary>
    public bool GetRoles(ESUser u)
    {
        try
        {
            u.Roles = new ESUserRoles();
            u.RoleNames = "";
            using (IESRecordset rs = m_oDba.ExecQuery("select ur.UserId,ur.RoleId,ur.DeptScope,ur.DeptIds,ur.DeptNames,r.BuiltIn as RoleBuiltIn,r.RoleName from ES_v_UserRole ur, ES_Role r where r.RoleId=ur.RoleId and ur.UserId=? order by r.RoleName",
                Pars("UserId", ESDataTypes.ESDtInt4, u.Id)))
            {
                for (; !rs.eof; rs.MoveNext())
                {
                    u.Roles.Add(ESModelRow.Fill(new ESUserRole(), rs));
                    u.RoleNames += (u.RoleNames == "" ? "" : ",") + rs.get_fieldsText("RoleName");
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

    /// <summary>The user's manager (UserMgr).</summary>
    public bool GetManager(ESUser u)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select MgrType,MgrRoleId as RoleId,MgrDeptId as DeptId,MgrId from ES_User where UserId=?", Pars("UserId", ESDataTypes.ESDtInt4, u.Id)))
                if (!rs.eof) ESModelRow.Fill(u.UserMgr, rs);
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>The additional properties of these users (ids, comma-separated).</summary>
    public Dictionary<int, CESType_UserAddProp> GetUsersAddProp(string userIds, object settings)
    {
        Dictionary<int, CESType_UserAddProp> d = new Dictionary<int, CESType_UserAddProp>();
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select UserId,PropName,PropValue from ES_UserAddProp where concat(',',?,',') like concat('%,',UserId,',%')", Pars("Ids", ESDataTypes.ESDtString, userIds ?? "")))
            {
                for (; !rs.eof; rs.MoveNext())
                {
                    int id = rs.get_fieldsInt("UserId");
                    if (!d.ContainsKey(id)) d[id] = new CESType_UserAddProp { UserId = id };
                    d[id].List[rs.get_fieldsText("PropName")] = rs.get_fieldsText("PropValue");
                }
            }
            return d;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>Empties the password: the user signs in without one and must set a new one.</summary>
    public bool ClearPwd(int userId)
    {
        return _Exec("update ES_User set Pwd=?,PwdTime=?,MustChgPwd=1,PwdErrTimes=0 where UserId=?",
            Pars("Pwd", ESDataTypes.ESDtString, HashPwd(""), "PwdTime", ESDataTypes.esDateTime, DateTime.Now, "UserId", ESDataTypes.ESDtInt4, userId));
    }

    /// <summary>Lets a user locked by wrong passwords sign in again.</summary>
    public bool UnlockUser(int userId)
    {
        return _Exec("update ES_User set AccState=0,PwdErrTimes=0 where UserId=? and AccState=1", Pars("UserId", ESDataTypes.ESDtInt4, userId));
    }

    /// <summary>A warning to show before the users (ids) are deleted; "" none.</summary>
    public string GetMessageBeforeDelete(string ids)
    {
        return "";
    }

    /// <summary>Deletes a user that is not built in, with its roles and properties.</summary>
    public bool Delete(long userId)
    {
        ESUser u = _GetOne("UserId=?", Pars("UserId", ESDataTypes.ESDtInt4, (int)userId), false);
        if (u == null) return false;
        if (u.BuiltIn)
        {
            SetErr("不能删除内置用户: " + u.Name, -1, CESEnum_ErrType.Customed);
            return false;
        }
        cESParams ps = Pars("UserId", ESDataTypes.ESDtInt4, (int)userId);
        return _Exec("delete from ES_UserRole where UserId=?", ps) && _Exec("delete from ES_UserAddProp where UserId=?", ps)
            && _Exec("delete from ES_UserOuter where UserId=?", ps) && _Exec("delete from ES_User where UserId=?", ps);
    }

    /// <summary>Deletes the users (ids); deleted: those that went, warn: why the others stay.</summary>
    public bool Delete_n(string ids, ref string deleted, ref string warn)
    {
        deleted = "";
        warn = "";
        foreach (string id in ids.Split(','))
        {
            if (Delete(Convert.ToInt64(id))) deleted += (deleted == "" ? "" : ",") + id;
            else warn += (warn == "" ? "" : "\r\n") + ErrDescription;
        }
        return true;
    }

    /// <summary>Stores each user's OrdNum.</summary>
    public bool UpdateOrderNum(ESUsers users)
    {
        foreach (ESUser u in users)
            if (!_Exec("update ES_User set OrdNum=? where UserId=?", Pars("OrdNum", ESDataTypes.ESDtInt4, u.OrdNum, "UserId", ESDataTypes.ESDtInt4, u.Id))) return false;
        return true;
    }

    /// <summary>Lets self-registered users (ids) in: approved, with the password still to be changed.</summary>
    public bool ApproveRegUser(string ids)
    {
        return _Exec("update ES_User set RegState=?,MustChgPwd=1 where RegState=? and concat(',',?,',') like concat('%,',UserId,',%')",
            Pars("RegState", ESDataTypes.ESDtInt4, (int)CESEnum_UserRegState.setSucc, "Reg", ESDataTypes.ESDtInt4, (int)CESEnum_UserRegState.UserReg_State_Reg, "Ids", ESDataTypes.ESDtString, ids));
    }

    /// <summary>Moves the user to another department.</summary>
    public bool ChgDept(int userId, int deptId)
    {
        return _Exec("update ES_User set DeptId=? where UserId=?", Pars("DeptId", ESDataTypes.ESDtInt4, deptId, "UserId", ESDataTypes.ESDtInt4, userId));
    }

    /// <summary>Keeps the user's fingerprint template (matched at sign-in).</summary>
    public bool SaveFpTemplate(int userId, string template)
    {
        return _Exec("update ES_User set FpTemplate=? where UserId=?", Pars("Tpl", ESDataTypes.ESDtString, template, "UserId", ESDataTypes.ESDtInt4, userId));
    }

    /// <summary>The administrators of the department (ids).</summary>
    public string GetDeptAdmins(int deptId)
    {
        string ids = "";
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select UserId from ES_User where IsDeptAdmin=1 and concat(',',ChargeDeptIds,',') like ?", Pars("Dept", ESDataTypes.ESDtString, "%," + deptId + ",%")))
                for (; !rs.eof; rs.MoveNext()) ids += (ids == "" ? "" : ",") + rs.get_fieldsText("UserId");
        }
        catch (Exception ex)
        {
            SetErr(ex);
        }
        return ids;
    }

    /// <summary>Makes the users (ids) the administrators of the department, and no one else.</summary>
    public bool SetDeptAdmins(int deptId, string userIds)
    {
        string d = "," + deptId + ",";
        return _Exec("update ES_User set ChargeDeptIds=trim(both ',' from replace(concat(',',ChargeDeptIds,','),?,',')) where concat(',',ChargeDeptIds,',') like ?",
                Pars("D", ESDataTypes.ESDtString, d, "L", ESDataTypes.ESDtString, "%" + d + "%"))
            && _Exec("update ES_User set ChargeDeptIds=trim(both ',' from concat(ChargeDeptIds,',',?)) where concat(',',?,',') like concat('%,',UserId,',%')",
                Pars("Id", ESDataTypes.ESDtString, deptId.ToString(), "Ids", ESDataTypes.ESDtString, userIds ?? ""))
            && _Exec("update ES_User set IsDeptAdmin=case when ChargeDeptIds='' then 0 else 1 end", null);
    }

    /// <summary>Sets the option name of the users (ids) to value.</summary>
    public bool SetOptionOf(string userIds, string name, string value)
    {
        foreach (string id in userIds.Split(','))
            if (!_Exec("replace into ES_UserOption (UserId,OptName,OptValue) values (?,?,?)", Pars("UserId", ESDataTypes.ESDtInt4, Convert.ToInt32(id),
                "OptName", ESDataTypes.ESDtString, name, "OptValue", ESDataTypes.ESDtString, value))) return false;
        return true;
    }

    /// <summary>Makes toId the owner of the records fromId made.</summary>
    public bool HandOverJob(int fromId, int toId)
    {
        return _Exec("update ES_RepCase set CreUid=? where CreUid=?", Pars("To", ESDataTypes.ESDtInt4, toId, "From", ESDataTypes.ESDtInt4, fromId));
    }

    /// <summary>Makes toId the designer of the templates fromId designs.</summary>
    public bool HandoverDesign(int fromId, int toId)
    {
        return _Exec("update ES_Obj set CreUid=? where CreUid=?", Pars("To", ESDataTypes.ESDtInt4, toId, "From", ESDataTypes.ESDtInt4, fromId));
    }

    /// <summary>The designers and administrators.</summary>
    public ESUsers GetAllDesigner(int userId, int deptId, int orgId)
    {
        ESUsers l = GetList("", 0, -1, "", false, "", false, 0, false);
        if (l != null) l.RemoveAll(u => !u.IsDesigner && !u.IsAdministrator);
        return l;
    }
}

/// <summary>0 the role's own superior, 1 none, 2 a role (in a department), 3 a user.</summary>
public enum CESEnum_MgrType
{
    Belong = 0,
    NoneMgr = 1,
    Role = 2,
    CommonUser = 3
}

/// <summary>A user's manager.</summary>
public class CESType_UserMgr
{
    public CESEnum_MgrType MgrType;
    public int RoleId;
    public int DeptId;
    public int MgrId;
}

/// <summary>The unit of a user from outside (ES_UserOuter).</summary>
public class CESType_UserOuterInfo
{
    public string Company = "";
    public string Address = "";
    public string Zipcode = "";
    public string Telephone = "";
}

/// <summary>A user's additional properties (ES_UserAddProp), by real name without brackets.</summary>
public class CESType_UserAddProp
{
    public int UserId;
    public System.Collections.Hashtable List = new System.Collections.Hashtable(StringComparer.OrdinalIgnoreCase);
}

/// <summary>Self-registered users: registered, approved with the password not yet changed, active, expired.</summary>
public enum CESEnum_UserRegState
{
    UserReg_State_Reg = 1,
    setSucc = 2,
    active = 3,
    expired = 4
}

/// <summary>Users chosen in a selection dialog: their names, comma-separated.</summary>
public class UserSimples
{
    public string UserNames = "";
}
