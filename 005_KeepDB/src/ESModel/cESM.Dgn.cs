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

    /// <summary>Deletes the records of template rtId: its work items and cases. inBatch: the batch delete, which names
    /// the template (rtName) in its error.</summary>
    public bool DelTmpData(string rtId, bool inBatch, string rtName)
    {
        cESParams p = P("RtId", rtId);
        if (_Exec("delete from ES_WorkItem where RtId=?", p) && _Exec("delete from ES_RepCase where RtId=?", p)) return true;
        if (inBatch) SetErr(rtName + ": " + ErrDescription);
        return false;
    }
}
