using System.Collections.Generic;

/// <summary>A designer's rights on a registered table: extract (Qry), write back (Rewrite), map (Map), each 1 or 0.</summary>
public class CESType_DtDesignerACI
{
    public int UserId;
    public int Qry;
    public int Rewrite;
    public int Map;
}

/// <summary>
/// The designers' rights on a table, kept in ES_Dt.Acl as ",u,u,r,u,m,u,": the designers who may use it,
/// then after r those who may write back and after m those who may map (so Acl like '%,u,%' finds its designers).
/// </summary>
public class ESDtDesignerAcl : List<CESType_DtDesignerACI>
{
    public CESType_DtDesignerACI Item(int index) { return this[index]; }

    public static implicit operator string(ESDtDesignerAcl acl)
    {
        string q = ",", r = "r,", m = "m,";
        foreach (CESType_DtDesignerACI a in acl)
        {
            q += a.UserId + ",";
            if (a.Rewrite != 0) r += a.UserId + ",";
            if (a.Map != 0) m += a.UserId + ",";
        }
        return acl.Count == 0 ? "" : q + r + m;
    }

    public static implicit operator ESDtDesignerAcl(string s)
    {
        ESDtDesignerAcl acl = new ESDtDesignerAcl();
        string part = "";
        foreach (string t in (s ?? "").Split(','))
        {
            int id;
            if (t == "r" || t == "m") part = t;
            else if (int.TryParse(t, out id))
            {
                CESType_DtDesignerACI a = acl.Find(x => x.UserId == id);
                if (a == null) acl.Add(a = new CESType_DtDesignerACI { UserId = id, Qry = 1 });
                if (part == "r") a.Rewrite = 1;
                if (part == "m") a.Map = 1;
            }
        }
        return acl;
    }
}
