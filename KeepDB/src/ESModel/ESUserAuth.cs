using System;
using System.Collections.Generic;
using CLDBCommon;

namespace ESCore.CSEnumeratedType
{
    /// <summary>Where a user signs in (ES_User.UType): the database, a Windows domain, this machine, a directory server.</summary>
    public enum CESEnum_UserType
    {
        Type_DB = 0, ESEnum_ActiveDirectoryUser = 1, Type_Local = 2, Type_LDAP = 3
    }

    /// <summary>What ESUserRepo.GetOne finds a user by.</summary>
    public enum CESEnum_UserFilterType
    {
        User_Id = 0, User_Login = 1
    }
}

/// <summary>The kinds of design objects (ES_Obj.ObjType) a user's rights list shows.</summary>
public enum ESEnumObjType
{
    ObjType_Filter = 1, ObjType_MultiApp = 4, ObjType_DocType = 5, ObjType_PeiFang = 6, ObjType_PicType = 7, ObjType_OrderType = 8
}

/// <summary>A user's rights on one design object: from the user, the user's roles and everyone (ES_BOAci).</summary>
public class UserAuth
{
    public int ObjId;
    public int ObjType;
    public string ObjName = "";
    public bool C, U, D, R, Export, Prt, CanLock, CanUnlock, SaveLocal, CanWatchWfProc, CreateWord;
}

public partial class ESUserRepo
{
    /// <summary>The user with this login (or id), without roles and options; Nothing and the error when none.</summary>
    public ESUser GetOne(string key, ESCore.CSEnumeratedType.CESEnum_UserFilterType by)
    {
        return GetOne(key, by == ESCore.CSEnumeratedType.CESEnum_UserFilterType.User_Login ? CESEnum_KeyName.Login : CESEnum_KeyName.Id, null, false, false, false, false, "");
    }

    /// <summary>User userId with AuthList: the rights given to the user, to a role the user holds or to everyone, by object.</summary>
    public ESUser GetUserAuth(int userId)
    {
        ESUser u = GetOne(userId, null, false, false, false);
        if (u == null) return null;
        try
        {
            u.AuthList = new List<UserAuth>();
            using (IESRecordset rs = m_oDba.ExecQuery("select o.ObjId,o.ObjType,o.Name,max(a.C),max(a.U),max(a.D),max(a.R),max(a.Export),max(a.Prt),max(a.CanLock),max(a.CanUnlock),"
                + "max(a.SaveLocal),max(a.CanWatchWfProc) from ES_BOAci a join ES_Obj o on o.ObjId=a.ObjId where a.UserId=? or (a.RoleId=0 and a.UserId=0)"
                + " or a.RoleId in (select RoleId from ES_v_UserRole where UserId=?) group by o.ObjId,o.ObjType,o.Name order by o.ObjType,o.Name",
                Pars("UserId", ESDataTypes.ESDtInt4, userId, "UserId2", ESDataTypes.ESDtInt4, userId)))
                for (; !rs.eof; rs.MoveNext())
                {
                    Func<int, bool> b = i => rs.get_fieldsInt(i) != 0;
                    u.AuthList.Add(new UserAuth { ObjId = rs.get_fieldsInt(0), ObjType = rs.get_fieldsInt(1), ObjName = rs.get_fieldsText(2), C = b(3), U = b(4), D = b(5),
                        R = b(6), CreateWord = b(6), Export = b(7), Prt = b(8), CanLock = b(9), CanUnlock = b(10), SaveLocal = b(11), CanWatchWfProc = b(12) });
                }
            return u;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }
}
