using System;
using System.Data;
using CLDBCommon;

/// <summary>
/// Templates as a package (the designer's export file, *.esx, and save-as): per template its ES_Obj/ES_Tmp
/// row with the workbook, options, sheets and the tables and fields it places, these by name, so that an
/// import finds them in the application it goes to. Workflow and rights stay behind: the copy is its maker's.
/// </summary>
public partial class cTmpRepo
{
    private static readonly string[,] s_aPack = {
        { "Tmp", "select t.RtId,o.Name,o.ClassId,t.TmpNo,t.FileFormat,t.TmpFile from ES_Tmp t join ES_Obj o on o.ObjId=t.ObjId where t.RtId=?" },
        { "TmpProp", "select RtId,PropName,PropValue from ES_TmpProp where RtId=?" },
        { "TmpSheet", "select RtId,SheetId,SheetName from ES_TmpSheet where RtId=?" },
        { "Rtt", "select r.*,d.DtName from ES_Rtt r join ES_Dt d on d.DtId=r.DtId where r.RtId=?" },
        { "Rtf", "select f.*,d.DtName,fl.FldName from ES_Rtf f join ES_DtFld fl on fl.FldId=f.FldId join ES_Dt d on d.DtId=fl.DtId where f.RtId=?" } };

    /// <summary>The templates rtIds ("id,id") as one package; Nothing and the error on failure.</summary>
    public DataSet ExportTmps(string rtIds)
    {
        DataSet ds = new DataSet("ESTmps");
        try
        {
            foreach (string rtId in rtIds.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
                for (int i = 0; i < s_aPack.GetLength(0); i++)
                    using (IESRecordset rs = m_oDba.ExecQuery(s_aPack[i, 1], ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId.Trim())))
                    {
                        DataTable t = TransData.TransRs(rs);
                        t.TableName = s_aPack[i, 0];
                        if (ds.Tables.Contains(t.TableName)) ds.Tables[t.TableName].Merge(t); else ds.Tables.Add(t);
                    }
            if (ds.Tables["Tmp"].Rows.Count == 0) { SetErr("模板不存在", CESEnum_ErrType.Customed); return null; }
            return ds;
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>
    /// Makes template rtId of package ds anew under name (in its class), made by this session's user; newRtId
    /// gets its id. Fails, making nothing, when the name is taken or a table or field it places is not here.
    /// </summary>
    public bool ImportTmp(DataSet ds, string rtId, string name, ref string newRtId)
    {
        DataRow tmp = ds.Tables["Tmp"].Select("RtId='" + rtId.Replace("'", "''") + "'")[0];
        bool intran = false;
        try
        {
            BeginTrans(ref intran);
            string id = "";
            if (!Create(name, Convert.ToInt32(tmp["ClassId"]), ref id)) return false;
            bool ok = _Exec("update ES_Tmp set TmpNo=?,FileFormat=?,TmpFile=? where RtId=?", ESUserRepo.Pars("TmpNo", ESDataTypes.ESDtString, Convert.ToString(tmp["TmpNo"]),
                "FileFormat", ESDataTypes.ESDtInt4, tmp["FileFormat"], "TmpFile", ESDataTypes.esLongVarBinary, tmp["TmpFile"] as byte[], "RtId", ESDataTypes.ESDtString, id));
            string of = "RtId='" + rtId.Replace("'", "''") + "'";
            foreach (DataRow r in ds.Tables["TmpProp"].Select(of))
                ok = ok && _Exec("insert into ES_TmpProp (RtId,PropName,PropValue) values (?,?,?)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, id, "PropName", ESDataTypes.ESDtString, r["PropName"], "PropValue", ESDataTypes.ESDtString, r["PropValue"]));
            foreach (DataRow r in ds.Tables["TmpSheet"].Select(of))
                ok = ok && _Exec("insert into ES_TmpSheet (RtId,SheetId,SheetName) values (?,?,?)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, id, "SheetId", ESDataTypes.ESDtInt4, r["SheetId"], "SheetName", ESDataTypes.ESDtString, r["SheetName"]));
            foreach (DataRow rtt in ds.Tables["Rtt"].Select(of))
            {
                object dtId = _Scalar("select DtId from ES_Dt where DtName=?", ESUserRepo.Pars("DtName", ESDataTypes.ESDtString, rtt["DtName"]));
                if (dtId == null) { SetErr("数据表" + rtt["DtName"] + "不存在", CESEnum_ErrType.Customed); return false; }
                ok = ok && _Insert("ES_Rtt", rtt, "RttId,DtName", "RtId", id, "DtId", dtId);
                object rttId = _Scalar("select max(RttId) from ES_Rtt where RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, id));
                foreach (DataRow rtf in ds.Tables["Rtf"].Select(of + " and RttId=" + rtt["RttId"]))
                {
                    object fldId = _Scalar("select FldId from ES_DtFld where DtId=? and FldName=?", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, dtId, "FldName", ESDataTypes.ESDtString, rtf["FldName"]));
                    if (fldId == null) { SetErr("字段" + rtf["DtName"] + "." + rtf["FldName"] + "不存在", CESEnum_ErrType.Customed); return false; }
                    ok = ok && _Insert("ES_Rtf", rtf, "RtfId,DtName,FldName", "RtId", id, "RttId", rttId, "FldId", fldId);
                }
            }
            if (ok) ok = CommitTrans(ref intran);
            if (ok) newRtId = id;
            return ok;
        }
        catch (Exception ex) { SetErr(ex); return false; }
        finally { EndTrans(intran); }
    }

    /// <summary>A copy of template rtId named name; newRtId gets its id.</summary>
    public bool SaveAs(string rtId, string name, ref string newRtId)
    {
        DataSet ds = ExportTmps(rtId);
        return ds != null && ImportTmp(ds, rtId, name, ref newRtId);
    }

    /// <summary>Inserts row r into table, without the columns skip ("a,b"), with the given column values instead of its own.</summary>
    private bool _Insert(string table, DataRow r, string skip, params object[] colValue)
    {
        string cols = "", marks = "";
        cESParams ps = new cESParams();
        foreach (DataColumn c in r.Table.Columns)
        {
            if (Array.IndexOf(skip.Split(','), c.ColumnName) >= 0) continue;
            int k = Array.IndexOf(colValue, c.ColumnName);
            object v = k >= 0 && k % 2 == 0 ? colValue[k + 1] : r[c];
            if (v is DBNull) v = null;
            cols += (cols == "" ? "" : ",") + c.ColumnName;
            marks += (marks == "" ? "" : ",") + "?";
            ps.SetValue(-1, c.ColumnName, v, c.DataType == typeof(int) ? ESDataTypes.DB_INT : c.DataType == typeof(double) ? ESDataTypes.DB_REAL
                : c.DataType == typeof(DateTime) ? ESDataTypes.DB_DATETIME : c.DataType == typeof(byte[]) ? ESDataTypes.DB_BLOB : ESDataTypes.DB_STRING, v == null);
        }
        return _Exec("insert into " + table + " (" + cols + ") values (" + marks + ")", ps);
    }
}
