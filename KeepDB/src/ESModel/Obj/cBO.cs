using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>
/// The kinds of design objects (ES_Obj.ObjType). The callers name each kind in several ways; the
/// names of one kind share its number (a Word template is 6: the designer reads it so, also as WebPage;
/// cesTranslate: the navigation map a home page shows).
/// </summary>
public enum CESEnum_objType
{
    cesUnknown = 0,
    Tmp = 1, TmPlate = Tmp, ETmpl = Tmp, _TmpType = Tmp, emRuleTmp = Tmp, enumMode = Tmp,
    Query = 2, EQry = Query, _QueryType = Query, emFastQry = Query, enumQry = Query,
    SmsQuery = 3, _SMType = SmsQuery, emSMSQry = SmsQuery,
    Map = 5, emRtMap = Map, cesTranslate = Map,
    TmpWord = 6, EWord = TmpWord, _WordTmpType = TmpWord, emWordTemp = TmpWord, WebPage = TmpWord,
    DashBoard = 7,
    emBannerGroup = 8,
    EWorkFlow = 9,
    EAutoFill = 10, EDropList = 11, EListSelect = 12, ETree = 13, EXYValue = 14,
    ciObj_CRform = 15, ciObj_CustomerSearch = 16,
    cesPackage = 17,
    TBL_COL = 19, objType_Report = 20
}

/// <summary>
/// Which design objects to list: ObjTypes and ObjNames are comma lists (empty: any); UserId 0 any
/// user, else those the user created; rtClassId 0 any class. OpType is kept for the caller.
/// </summary>
public struct CESType_FilterObj
{
    public int OpType;
    public string ObjTypes;
    public string ObjNames;
    public int UserId;
    public int rtClassId;
}

/// <summary>A design object (ES_Obj): a template, a query, a Word template ...</summary>
public class cBO
{
    public int ObjId;
    public CESEnum_objType ObjType;
    public string Name = "";
    public string RtId = "";
    public int ClassId;
    /// <summary>".id.id." of the object's class and the classes above it; empty without a class.</summary>
    public string ClassPath = "";
    public string ClassFullName = "";
    public int CreUid;
    public int BoOrdNum;
    /// <summary>The object's number (a template's TmpNo, a Word template's WordNo, a query's QryNo).</summary>
    public string No = "";
    public string CreUName = "";
    public string UpdUName = "";
    public DateTime UpdTime;
    /// <summary>A template a designer has open (ES_Tmp.CheckOutBy).</summary>
    public bool CheckOut;
    public int Id { get { return ObjId; } }
}

public class cBOs : List<cBO>
{
    public cBO ItemById(int objId) { return Find(o => o.ObjId == objId); }
    public void RemoveById(int objId) { RemoveAll(o => o.ObjId == objId); }
    /// <summary>The object of key "O_" + ObjId (the designer's lists look them up so); null when none.</summary>
    public cBO this[string key] { get { return Find(o => "O_" + o.ObjId == key); } }
}

/// <summary>The design objects (ES_Obj) by filter.</summary>
public class cBORepo : ESListRepoBase
{
    public cBOs GetAll(CESType_FilterObj filter)
    {
        cESParams ps = new cESParams();
        string w = "";
        if (!string.IsNullOrEmpty(filter.ObjTypes)) w += " and o.ObjType in (" + InList(filter.ObjTypes, ps, ESDataTypes.ESDtInt4) + ")";
        if (!string.IsNullOrEmpty(filter.ObjNames)) w += " and o.Name in (" + InList(filter.ObjNames, ps, ESDataTypes.ESDtString) + ")";
        if (filter.UserId > 0) { w += " and o.CreUid=?"; ps.SetValue(-1, "CreUid", filter.UserId, ESDataTypes.ESDtInt4, false); }
        cBOs l = _List<cBOs, cBO>("select o.ObjId,o.ObjType,o.Name,o.RtId,o.ClassId,o.CreUid,o.OrdNum as BoOrdNum,coalesce(t.TmpNo,d.WordNo,q.QryNo,'') as No,"
            + "coalesce(c.UserName,'') as CreUName,coalesce(u.UserName,'') as UpdUName,o.UpdTime,case when coalesce(t.CheckOutBy,'')<>'' then 1 else 0 end as CheckOut from ES_Obj o "
            + "left join ES_Tmp t on t.ObjId=o.ObjId left join ES_TmpWord d on d.ObjId=o.ObjId left join ES_Qry q on q.ObjId=o.ObjId "
            + "left join ES_User c on c.UserId=o.CreUid left join ES_User u on u.UserId=o.UpdUid where 1=1" + w + " order by o.OrdNum,o.ObjId", ps);
        if (l == null) return null;
        ESTmpClassRepo classes = new ESTmpClassRepo();
        classes.dba = m_oDba;
        ESTmpClasss all = classes.GetAll(0);
        if (all == null) { SetErr(classes.ErrDescription); return null; }
        foreach (cBO o in l)
        {
            o.ClassPath = all.PathOf(o.ClassId);
            ESTmpClass c = all.ItemById(o.ClassId);
            o.ClassFullName = c == null ? "" : c.FullName;
        }
        if (filter.rtClassId > 0) l.RemoveAll(o => !o.ClassPath.Contains("." + filter.rtClassId + "."));
        return l;
    }

    public cBOs GetAllForDesigner(CESType_FilterObj filter) { return GetAll(filter); }

    /// <summary>Stores each object's BoOrdNum, the order the lists show them in.</summary>
    public bool UpdateOrder(cBOs objs)
    {
        foreach (cBO o in objs)
            if (!_Exec("update ES_Obj set OrdNum=? where ObjId=?", ESUserRepo.Pars("OrdNum", ESDataTypes.ESDtInt4, o.BoOrdNum, "ObjId", ESDataTypes.ESDtInt4, o.ObjId))) return false;
        return true;
    }

    /// <summary>The users who may use design object objId (a map, a banner): "id,id", 0 everyone (ES_BOAci rows with R).</summary>
    public string GetReaders(int objId)
    {
        cESParams p = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, objId);
        System.Collections.Generic.List<string> l = new System.Collections.Generic.List<string>();
        using (IESRecordset rs = m_oDba.ExecQuery("select UserId from ES_BOAci where ObjId=? and R=1 and RoleId=0 order by UserId", p))
            for (; !rs.eof; rs.MoveNext()) l.Add(rs.get_fieldsText(0));
        return string.Join(",", l.ToArray());
    }

    /// <summary>Lets the users userIds ("id,id", 0 everyone) and no others use design object objId.</summary>
    public bool SetReaders(int objId, string userIds)
    {
        if (!_Exec("delete from ES_BOAci where ObjId=?", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, objId))) return false;
        foreach (string u in (userIds ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            if (!_Exec("insert into ES_BOAci (ObjId,UserId,R) values (?,?,1)", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, objId, "UserId", ESDataTypes.ESDtInt4, int.Parse(u)))) return false;
        return true;
    }

    internal static string InList(string items, cESParams ps, ESDataTypes t)
    {
        string[] a = items.Split(',');
        foreach (string s in a)
            ps.SetValue(-1, "p" + ps.count, t == ESDataTypes.ESDtString ? (object)s.Trim() : Convert.ToInt32(s), t, false);
        return string.Join(",", Array.ConvertAll(a, s => "?"));
    }
}
