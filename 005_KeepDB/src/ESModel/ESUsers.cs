using System;
using System.Collections.Generic;
using CLDBCommon;

public class ESUsers : List<ESUser>
{
}

/// <summary>
/// The lists of users for system management and the selection dialogs (ES_User with ES_Dept).
/// </summary>
public partial class ESUserRepo
{
    private const string cstListCols = "u.UserId as Id,u.UserLogin as Login,u.UserName as Name,u.DispName,u.Email,u.MobilePhone,u.DeptId,d.DeptNo,d.DeptName,"
        + "u.IsAdmin as IsAdministrator,u.IsDeptAdmin,u.IsDesigner,u.IsAuthAdmin,u.BuiltIn,u.ChargeDeptIds,u.AccState,u.OrdNum";

    /// <summary>
    /// The users of these departments (ids, comma-separated; "" all; with includeSubDept also those
    /// under them) holding roleId (0 any), in state accState (-1 any), without exceptIds.
    /// </summary>
    public ESUsers GetList(string deptIds, int roleId, int accState, string exceptIds, bool includeSubDept, string userIds, bool getRoles, int uType, bool getAddProp)
    {
        try
        {
            if (includeSubDept && !string.IsNullOrEmpty(deptIds))
            {
                ESDepts ds = new ESDeptRepo { dba = m_oDba }.GetList(-1, deptIds);
                if (ds != null) deptIds = string.Join(",", ds.ConvertAll(d => d.Id.ToString()).ToArray());
            }
            string sql = "select " + cstListCols + " from ES_User u left join ES_Dept d on d.DeptId=u.DeptId where (?='' or concat(',',?,',') like concat('%,',u.DeptId,',%'))"
                + " and (?=0 or exists(select 1 from ES_UserRole r where r.UserId=u.UserId and r.RoleId=?)) and (?<0 or u.AccState=?)"
                + " and concat(',',?,',') not like concat('%,',u.UserId,',%') and (?='' or concat(',',?,',') like concat('%,',u.UserId,',%')) order by u.OrdNum,u.UserName";
            ESUsers l = new ESUsers();
            using (IESRecordset rs = m_oDba.ExecQuery(sql, Pars("a", ESDataTypes.ESDtString, deptIds ?? "", "b", ESDataTypes.ESDtString, deptIds ?? "",
                "c", ESDataTypes.ESDtInt4, roleId, "d", ESDataTypes.ESDtInt4, roleId, "e", ESDataTypes.ESDtInt4, accState, "f", ESDataTypes.ESDtInt4, accState,
                "g", ESDataTypes.ESDtString, exceptIds ?? "", "h", ESDataTypes.ESDtString, userIds ?? "", "i", ESDataTypes.ESDtString, userIds ?? "")))
            {
                for (; !rs.eof; rs.MoveNext()) l.Add(ESModelRow.Fill(new ESUser(), rs));
            }
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>The designers and administrators.</summary>
    public ESUsers GetAllDesigner(int userId, int deptId, int orgId)
    {
        ESUsers l = GetList("", 0, -1, "", false, "", false, 0, false);
        if (l != null) l.RemoveAll(u => !u.IsDesigner && !u.IsAdministrator);
        return l;
    }
}

/// <summary>Users chosen in a selection dialog: their names, comma-separated.</summary>
public class UserSimples
{
    public string UserNames = "";
}
