using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>What the table designer (frmDgn_Tables) asks of the templates.</summary>
public partial class cTmpRepo
{
    /// <summary>Connects as Connect does; True (a failure throws, as the data layer's connections do).</summary>
    public new bool Connect(CESTypeConnState st, string otherDB = "", string localDbKey = "")
    {
        base.Connect(st, otherDB, localDbKey);
        return true;
    }

    /// <summary>Template rtId (its RtId).</summary>
    public cTmp GetOne(object rtId) { return GetOne(rtId, CESEnum_KeyName.esByRt, false); }

    /// <summary>The sheets of template t.RtId into t.Sheets.</summary>
    public bool GetSheets(cTmp t)
    {
        List<cTmpSheet> l = _List<List<cTmpSheet>, cTmpSheet>("select SheetId,SheetName from ES_TmpSheet where RtId=? order by SheetId", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, t.RtId));
        if (l == null) return false;
        t.Sheets = l;
        return true;
    }

    /// <summary>The search fields (IsFindFld) of template rtId's made tables get a database index each (IX_ESF_rtfId), and
    /// the fields no longer searched lose theirs. mode, devName: the expression variables' codes and names (not used here).</summary>
    public bool RefreshIndexSpec(string rtId, string mode, string devName)
    {
        try
        {
            List<object[]> flds = new List<object[]>();
            using (IESRecordset rs = m_oDba.ExecQuery("select f.RtfId,f.IsFindFld,d.RealName,fl.RealName as Col,fl.InnerType from ES_Rtf f join ES_Rtt r on r.RttId=f.RttId join ES_Dt d on d.DtId=r.DtId"
                + " join ES_DtFld fl on fl.FldId=f.FldId where f.RtId=? and d.Created=1 and d.DsId=0 and fl.IsVirtual=0", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId)))
                for (; !rs.eof; rs.MoveNext())
                    flds.Add(new object[] { rs.get_fieldsText("RtfId"), rs.get_fieldsText("IsFindFld") == "1", rs.get_fieldsText("RealName"), rs.get_fieldsText("Col"), rs.get_fieldsText("InnerType") });
            foreach (object[] f in flds)
            {
                string ix = "[IX_ESF_" + f[0] + "]", tab = "[" + f[2] + "]";
                bool text = ((string)f[4]).ToLowerInvariant().Contains("text");
                if (!_Exec((bool)f[1] && !text ? "create index if not exists " + ix + " on " + tab + " ([" + f[3] + "])" : "drop index if exists " + ix + " on " + tab, null)) return false;
            }
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}
