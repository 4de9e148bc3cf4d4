using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>What the tables designer (frmDgn_Tables, frmAdm_RegFdsTable) asks of the model.</summary>
public partial class cESM
{
    /// <summary>Keeps registered table t (of an external data source, Created) in ES_Dt with its fields and its
    /// designers' rights (Acl); oldName: the name it was kept under, "" when new. t.Id and the fields' ids come back set.</summary>
    public bool saveRegFldsTable(ESDBTable t, string oldName)
    {
        const ESDataTypes S = ESDataTypes.ESDtString, I = ESDataTypes.ESDtInt4;
        try
        {
            if (Convert.ToInt32(Scalar("select count(*) from ES_Dt where DtName=? and DtId<>?", ESUserRepo.Pars("DtName", S, t.Name, "DtId", I, t.Id))) > 0)
            { SetErr("数据表 " + t.Name + " 已存在"); return false; }
            cESParams p = ESUserRepo.Pars("DtName", S, t.Name, "RealName", S, t.RealName, "DsId", I, t.DsId, "Catalog", S, t.Catalog, "Schem", S, t.Schem, "LinkName", S, t.LinkName,
                "IsView", I, t.IsView ? 1 : 0, "CanMap", I, t.CanMap ? 1 : 0, "Acl", S, t.Acl, "DtId", I, t.Id);
            if (t.Id != 0)
            {
                if (!_Exec("update ES_Dt set DtName=?,RealName=?,DsId=?,Catalog=?,Schem=?,LinkName=?,IsView=?,CanMap=?,Acl=?,Created=1 where DtId=?", p)) return false;
            }
            else
            {
                if (!_Exec("insert into ES_Dt (DtName,RealName,DsId,Catalog,Schem,LinkName,IsView,CanMap,Acl,Created,CreTime) values (?,?,?,?,?,?,?,?,?,1,now())", p)) return false;
                t.Id = Convert.ToInt32(Scalar("select DtId from ES_Dt where DtName=?", ESUserRepo.Pars("DtName", S, t.Name)));
            }
            return SaveDtFlds(t.Id, t.Fields);
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Keeps the fields of table dtId in their order (No): changes those with an id, adds the others
    /// (their ids come back set) and deletes the table's fields that are no longer among them.</summary>
    private bool SaveDtFlds(int dtId, System.Collections.IEnumerable flds)
    {
        const ESDataTypes S = ESDataTypes.ESDtString, I = ESDataTypes.ESDtInt4;
        string keep = "0";
        foreach (ESDBField f in flds) if (f.Id != 0) keep += "," + f.Id;
        if (!_Exec("delete from ES_DtFld where DtId=? and FldId not in (" + keep + ")", ESUserRepo.Pars("DtId", I, dtId))) return false;
        int no = 0;
        foreach (ESDBField f in flds)
        {
            f.No = ++no;
            cESParams p = ESUserRepo.Pars("No", I, f.No, "FldName", S, f.Name, "RealName", S, f.RealName, "BaseType", I, (int)f.BaseType, "DataType", I, (int)f.DataType,
                "InnerType", S, f.InnerType, "L", I, f.L, "IsPk", I, f.IsPk ? 1 : 0, "NotNull", I, f.NotNull ? 1 : 0, "IsVirtual", I, f.IsVirtual ? 1 : 0, "Expr", S, f.Expr,
                "PicType", S, f.PicType ?? "", "DtId", I, dtId, "FldId", I, f.Id);
            if (f.Id != 0)
            {
                if (!_Exec("update ES_DtFld set No=?,FldName=?,RealName=?,BaseType=?,DataType=?,InnerType=?,L=?,IsPk=?,NotNull=?,IsVirtual=?,Expr=?,PicType=? where DtId=? and FldId=?", p)) return false;
            }
            else
            {
                if (!_Exec("insert into ES_DtFld (No,FldName,RealName,BaseType,DataType,InnerType,L,IsPk,NotNull,IsVirtual,Expr,PicType,DtId,FldId) values (?,?,?,?,?,?,?,?,?,?,?,?,?,null)", p)) return false;
                f.Id = Convert.ToInt32(Scalar("select FldId from ES_DtFld where DtId=? and FldName=?", ESUserRepo.Pars("DtId", I, dtId, "FldName", S, f.Name)));
            }
        }
        return true;
    }
}
