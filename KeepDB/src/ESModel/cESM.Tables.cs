using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>What the tables designer (frmDgn_Tables, frmAdm_RegFdsTable) asks of the model.</summary>
public partial class cESM
{
    /// <summary>Keeps table t in ES_Dt (registered of an external data source, Created; or defined on a template, not yet created)
    /// with its fields and its designers' rights (Acl); oldName: the name it was kept under, "" when new. t.Id and the fields' ids come back set.</summary>
    public bool saveRegFldsTable(ESDBTable t, string oldName)
    {
        const ESDataTypes S = ESDataTypes.ESDtString, I = ESDataTypes.ESDtInt4;
        try
        {
            if (Convert.ToInt32(Scalar("select count(*) from ES_Dt where DtName=? and DtId<>?", ESUserRepo.Pars("DtName", S, t.Name, "DtId", I, t.Id))) > 0)
            { SetErr("数据表 " + t.Name + " 已存在"); return false; }
            cESParams p = ESUserRepo.Pars("DtName", S, t.Name, "RealName", S, t.RealName, "DsId", I, t.DsId, "Catalog", S, t.Catalog, "Schem", S, t.Schem, "LinkName", S, t.LinkName,
                "IsView", I, t.IsView ? 1 : 0, "CanMap", I, t.CanMap ? 1 : 0, "Acl", S, t.Acl, "Created", I, t.Created ? 1 : 0, "DtId", I, t.Id);
            if (t.Id != 0)
            {
                if (!_Exec("update ES_Dt set DtName=?,RealName=?,DsId=?,Catalog=?,Schem=?,LinkName=?,IsView=?,CanMap=?,Acl=?,Created=? where DtId=?", p)) return false;
            }
            else
            {
                if (!_Exec("insert into ES_Dt (DtName,RealName,DsId,Catalog,Schem,LinkName,IsView,CanMap,Acl,Created,CreTime) values (?,?,?,?,?,?,?,?,?,?,now())", p)) return false;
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
                "PicType", S, f.PicType ?? "", "DdId", I, f.DdId, "DtId", I, dtId, "FldId", I, f.Id);
            if (f.Id != 0)
            {
                if (!_Exec("update ES_DtFld set No=?,FldName=?,RealName=?,BaseType=?,DataType=?,InnerType=?,L=?,IsPk=?,NotNull=?,IsVirtual=?,Expr=?,PicType=?,DdId=? where DtId=? and FldId=?", p)) return false;
            }
            else
            {
                if (!_Exec("insert into ES_DtFld (No,FldName,RealName,BaseType,DataType,InnerType,L,IsPk,NotNull,IsVirtual,Expr,PicType,DdId,DtId,FldId) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,null)", p)) return false;
                f.Id = Convert.ToInt32(Scalar("select FldId from ES_DtFld where DtId=? and FldName=?", ESUserRepo.Pars("DtId", I, dtId, "FldName", S, f.Name)));
            }
        }
        return true;
    }

    /// <summary>Keeps what the table designer edits of placed table t: its data table's name (the real table renamed
    /// with it when it stands), and on the template its alias, sheet, order, hidden, extension and required.</summary>
    public bool SaveTabInfo(ESRtTable t)
    {
        const ESDataTypes S = ESDataTypes.ESDtString, I = ESDataTypes.ESDtInt4;
        try
        {
            if (Convert.ToInt32(Scalar("select count(*) from ES_Dt where DtName=? and DtId<>?", ESUserRepo.Pars("DtName", S, t.Name, "DtId", I, t.DtId))) > 0)
            { SetErr("数据表 " + t.Name + " 已存在"); return false; }
            string old = Convert.ToString(Scalar("select RealName from ES_Dt where DtId=?", ESUserRepo.Pars("DtId", I, t.DtId)));
            if (t.Created && old != "" && old != t.RealName && !_Exec("alter table [" + old + "] rename to [" + t.RealName + "]", null)) return false;
            return _Exec("update ES_Dt set DtName=?,RealName=? where DtId=?", ESUserRepo.Pars("DtName", S, t.Name, "RealName", S, t.RealName, "DtId", I, t.DtId))
                && _Exec("update ES_Rtt set Alias=?,SheetId=?,SheetName=?,Num=?,Hidden=?,ExtDownward=?,ExtRightward=?,Required=? where RttId=?", ESUserRepo.Pars("Alias", S, t.Alias,
                    "SheetId", I, t.SheetId, "SheetName", S, t.SheetName, "Num", I, t.Num, "Hidden", I, t.Hidden ? 1 : 0, "ExtDownward", I, t.ExtDownward ? 1 : 0,
                    "ExtRightward", I, t.ExtRightward ? 1 : 0, "Required", I, t.Required ? 1 : 0, "RttId", I, t.Id));
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>SaveTabInfo for each table, in one transaction.</summary>
    public bool SaveTabsInfo(ESRtTables ts)
    {
        bool intran = false;
        try
        {
            BeginTrans(ref intran);
            foreach (ESRtTable t in ts) if (!SaveTabInfo(t)) return false;
            return CommitTrans(ref intran);
        }
        finally { EndTrans(intran); }
    }

    /// <summary>After t's real table was made or dropped: the templates that place it take a new version, so the
    /// forms open with the table's new state.</summary>
    public bool RefreshSpecAfterCreateAndUnCreate(ESRtTable t)
    {
        return _Exec("update ES_Tmp set Ver=Ver+1 where RtId in (select RtId from ES_Rtt where DtId=?)", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, t.DtId));
    }
}
