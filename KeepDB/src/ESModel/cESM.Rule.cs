using System.Collections.Generic;
using CLDBCommon;

/// <summary>The session's side of running formulas: the form's local tables.</summary>
public partial class cESM
{
    /// <summary>
    /// Makes template rtId's local tables, where a form's values wait (by its key kk) while its
    /// formulas run: T&lt;RttId&gt; (T&lt;RttId&gt;_&lt;HeadMark&gt; for a cross table), with a column
    /// F&lt;RtfId&gt; a field and the row's number ExcelServerRn (a table by row or by column keeps a row each of the
    /// form's rows); fields added to the template since are added.
    /// </summary>
    public bool RefreshTmp(string rtId)
    {
        ESRtTableRepo repo = new ESRtTableRepo();
        repo.Connect(m_oConnState);
        ESRtTables rtts = repo.GetRtTablesOnRt(rtId, true);
        if (rtts == null) { SetErr(repo.ErrDescription, -1, CESEnum_ErrType.Customed); return false; }
        foreach (ESRtTable t in rtts)
            foreach (ESRtField f in t.Fields)
            {
                string tab = "T" + t.Id + (t.Style == 4 ? "_" + f.HeadMark : "");
                string col = f.BaseType == CESEnum_BaseType.esBaseTypeNum ? "double" : f.BaseType == CESEnum_BaseType.esBaseTypeDate ? "datetime" : "text";
                if (!_Exec("create table if not exists " + tab + " (kk varchar(50) not null, key (kk))", null)
                    || !_Exec("alter table " + tab + " add column if not exists ExcelServerRn int null", null)
                    || !_Exec("alter table " + tab + " add column if not exists F" + f.Id + " " + col + " null", null)) return false;
            }
        return true;
    }

    /// <summary>The key getUserInfo gives the user's property under, for a user-information standard's BuiltInId (1 name, 2 login, 3 department).</summary>
    public string getUserInfoKey(int builtInId)
    {
        return builtInId == 2 ? "UserLogin" : builtInId == 3 ? "DeptId" : "UserName";
    }
}
