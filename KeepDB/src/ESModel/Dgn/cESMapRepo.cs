using System;
using System.Collections.Generic;
using System.Xml.Linq;
using CLDBCommon;

/// <summary>A box of a navigation map: it opens a template ("Tmp"), a custom query ("Qry") or another map ("Map").</summary>
public class cESMapItem
{
    public int ItemId;
    public string ToType = "Tmp";
    public int ObjId;
    public string Text = "";
}

public partial class cESMap
{
    /// <summary>The map's boxes, kept in MapXml as &lt;map&gt;&lt;item id toType objId text/&gt;...&lt;/map&gt;.</summary>
    public List<cESMapItem> Items
    {
        get
        {
            List<cESMapItem> l = new List<cESMapItem>();
            if (string.IsNullOrEmpty(MapXml)) return l;
            foreach (XElement e in XElement.Parse(MapXml).Elements("item"))
                l.Add(new cESMapItem { ItemId = (int)e.Attribute("id"), ToType = (string)e.Attribute("toType"), ObjId = (int)e.Attribute("objId"), Text = (string)e.Attribute("text") });
            return l;
        }
        set
        {
            XElement m = new XElement("map");
            int n = 0;
            foreach (cESMapItem i in value)
                m.Add(new XElement("item", new XAttribute("id", i.ItemId = ++n), new XAttribute("toType", i.ToType), new XAttribute("objId", i.ObjId), new XAttribute("text", i.Text ?? "")));
            MapXml = m.ToString();
        }
    }
}

public partial class cESMapRepo
{
    /// <summary>Saves map m: a new one (MapId 0) is made by this session's user and gets its id; its name is unique among maps.</summary>
    public bool Save(cESMap m)
    {
        cESParams k = ESUserRepo.Pars("Name", ESDataTypes.ESDtString, m.MapName, "ObjId", ESDataTypes.ESDtInt4, m.MapId);
        try
        {
            if (Convert.ToInt32(_Scalar("select count(*) from ES_Obj where ObjType=5 and Name=? and ObjId<>?", k)) > 0) { SetErr("导航图" + m.MapName + "已存在", CESEnum_ErrType.Customed); return false; }
            bool intran = false;
            BeginTrans(ref intran);
            bool ok;
            if (m.MapId == 0)
            {
                ok = _Exec("insert into ES_Obj (ObjType,Name,ClassId,CreUid,CreTime) values (5,?,?,?,?)", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, m.MapName, "ClassId", ESDataTypes.ESDtInt4, m.ClassId,
                    "CreUid", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.userId, "CreTime", ESDataTypes.esDateTime, DateTime.Now));
                if (ok) m.MapId = Convert.ToInt32(_Scalar("select ObjId from ES_Obj where ObjType=5 and Name=?", k));
            }
            else
                ok = _Exec("update ES_Obj set Name=?,ClassId=?,UpdUid=?,UpdTime=? where ObjType=5 and ObjId=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, m.MapName, "ClassId", ESDataTypes.ESDtInt4, m.ClassId,
                    "UpdUid", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.userId, "UpdTime", ESDataTypes.esDateTime, DateTime.Now, "ObjId", ESDataTypes.ESDtInt4, m.MapId));
            cESParams p = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, m.MapId, "MapXml", ESDataTypes.ESDtString, m.MapXml ?? "");
            ok = ok && _Exec("delete from ES_Map where ObjId=?", p) && _Exec("insert into ES_Map (ObjId,MapXml) values (?,?)", p) && CommitTrans(ref intran);
            EndTrans(intran);
            return ok;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}
