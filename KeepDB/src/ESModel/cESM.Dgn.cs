using System;
using CLDBCommon;

/// <summary>What the designer tab (Uo_Design) asks of the model.</summary>
public partial class cESM
{
    /// <summary>The runtime id (RtId) of object objId of type objType (ES_Obj); "" with the error set when none.</summary>
    public string GetRtId(object objId, CESEnum_objType objType)
    {
        try
        {
            object rt = Scalar("select RtId from ES_Obj where ObjId=? and ObjType=?",
                ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, Convert.ToInt32(objId), "ObjType", ESDataTypes.ESDtInt4, (int)objType));
            if (rt == null || rt is DBNull || Convert.ToString(rt) == "") { SetErr("对象不存在: " + objId); return ""; }
            return Convert.ToString(rt);
        }
        catch (Exception ex) { SetErr(ex); return ""; }
    }

    /// <summary>Deletes the records of template rtId: their rows in its tables (as the workbench deletes a record), its work items,
    /// cases and recent-use entries. inBatch: the batch delete, which names the template (rtName) in its error.</summary>
    public bool DelTmpData(string rtId, bool inBatch, string rtName)
    {
        cESParams p = P("RtId", rtId);
        string ids = "";
        try { using (IESRecordset rs = m_oDba.ExecQuery("select RcId from ES_RepCase where RtId=?", p)) for (; !rs.eof; rs.MoveNext()) ids += rs.get_fieldsText(0) + ","; }
        catch (Exception ex) { SetErr(ex); ids = null; }
        if (ids != null && CaseDelete(ids, rtId, false, "") && _Exec("delete from ES_WorkItem where RtId=?", p) && _Exec("delete from ES_RepCase where RtId=?", p)
            && _Exec("delete from ES_URecent where ObjId=?", P("ObjId", rtId))) return true;
        if (inBatch) SetErr(rtName + ": " + ErrDescription);
        return false;
    }

    /// <summary>Where tables (bTab) or fields are used, objIds "x:DtId" (or "x:FldId") a comma-separated list:
    /// refTypeName, rtName, objName, UserName, DtName. Nothing with the error set on failure.</summary>
    public IESRecordset getRefInfo(string objIds, bool bTab)
    {
        try
        {
            System.Collections.Generic.List<object> ps = new System.Collections.Generic.List<object>();
            string marks = "";
            foreach (string o in (objIds ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string id = o.Substring(o.IndexOf(':') + 1).Trim();
                ps.AddRange(new object[] { "Id", ESDataTypes.ESDtString, id });
                marks += (marks == "" ? "?" : ",?");
            }
            if (marks == "") marks = "''";
            string sql = bTab
                ? "select '模板' as refTypeName,o.Name as rtName,d.DtName as objName,u.UserName,d.DtName from ES_Rtt r join ES_Obj o on o.RtId=r.RtId and o.ObjType=1 join ES_Dt d on d.DtId=r.DtId left join ES_User u on u.UserId=o.CreUid where r.DtId in (" + marks + ")"
                  + " union all select '查询',o.Name,s.DtName,u.UserName,s.DtName from ES_QrySubTab s join ES_Obj o on o.ObjId=s.ObjId left join ES_User u on u.UserId=o.CreUid where s.DtId in (" + marks + ")"
                : "select '模板' as refTypeName,o.Name as rtName,fl.FldName as objName,u.UserName,d.DtName from ES_Rtf f join ES_Obj o on o.RtId=f.RtId and o.ObjType=1 join ES_DtFld fl on fl.FldId=f.FldId join ES_Dt d on d.DtId=fl.DtId left join ES_User u on u.UserId=o.CreUid where f.FldId in (" + marks + ")";
            if (bTab) ps.AddRange(ps.ToArray());
            return m_oDba.ExecQuery(sql, ESUserRepo.Pars(ps.ToArray()));
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>The queries that use the views (ES_View): refTypeName, rtName, objName, UserName, DtName.</summary>
    public IESRecordset getRefInfo2()
    {
        try
        {
            return m_oDba.ExecQuery("select '查询' as refTypeName,o.Name as rtName,o.Name as objName,u.UserName,v.Name as DtName from ES_QrySubTab s join ES_View v on v.Name=s.DtName join ES_Obj o on o.ObjId=s.ObjId left join ES_User u on u.UserId=o.CreUid order by v.Name,o.Name");
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }
}
