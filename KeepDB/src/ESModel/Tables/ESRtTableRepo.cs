using System;
using System.Collections.Generic;
using System.Text;
using CLDBCommon;

/// <summary>
/// The tables placed on templates (ES_Rtt, ES_Rtf; read through the views ES_v_RTTS and es_v_rtfs)
/// and the creation of their real tables (ES_Dt.Created).
/// </summary>
public partial class ESRtTableRepo : ESListRepoBase
{
    private const string cstRttCols = "RttId as Id,RtId,(select o.Name from ES_Tmp m join ES_Obj o on o.ObjId=m.ObjId where m.RtId=ES_v_RTTS.RtId) as RtName,DtId,DtName as Name,RealName,Alias,SheetId,SheetName,Created,Hidden,Num,Style,Required,ExtDownward,ExtRightward,SysFldOrd,HiddenFlds";
    private const string cstRtfCols = "RtfId as Id,RttId,SheetId,FldId as BaseFldId,DtName,FldName as Name,Alias,BaseType,L,Rf,Cf,Rt,Ct,DataRng,DataFormat,TimeFmt,HeadMark,Hidden,NotNull,Prompt,GrpNo,GrpOrdType,IsFindFld,IsMerge,MergeDependFld,StdId,StdType,StdName,NotNullCond as NNCond,NotNullDistinct";

    /// <summary>Works on the local database db of this machine (the client's local copy).</summary>
    public void ConnectLocal(string db, string key)
    {
        m_oDba = DBHelper.CreateDba2Local(db, key);
        if (m_oDba == null) throw new ESDBException("Cannot connect to the database " + db);
    }

    /// <summary>The tables on template (or Word template) rtId in their order (Num), with their fields when withFlds.</summary>
    public ESRtTables GetAll(string rtId, bool withFlds, bool createdOnly = false, bool excludeHidden = false, bool other = false)
    {
        ESRtTables ts = GetAll(new CESType_FilterRtTable { RtId = rtId, CreatedOnly = createdOnly, ExcludeHidden = excludeHidden }, withFlds, false);
        return ts != null && ts.Count == 0 && !string.IsNullOrEmpty(rtId) ? WordTables(rtId, withFlds, excludeHidden) : ts;
    }

    /// <summary>The tables on the templates of filter.RtId (comma-separated; empty: all templates).</summary>
    public ESRtTables GetAll(CESType_FilterRtTable filter, bool withFlds = true, bool other = false)
    {
        cESParams ps = new cESParams();
        StringBuilder w = new StringBuilder(" where 1=1");
        if (!string.IsNullOrEmpty(filter.RtId))
        {
            string[] ids = filter.RtId.Split(',');
            w.Append(" and RtId in (");
            for (int i = 0; i < ids.Length; i++)
            {
                w.Append(i == 0 ? "?" : ",?");
                ps.SetValue(-1, "RtId" + i, ids[i].Trim(), ESDataTypes.ESDtString);
            }
            w.Append(")");
        }
        if (filter.CreatedOnly) w.Append(" and Created=1");
        if (filter.ExcludeHidden) w.Append(" and Hidden=0");
        try
        {
            ESRtTables ts = new ESRtTables();
            using (IESRecordset rs = m_oDba.ExecQuery("select " + cstRttCols + " from ES_v_RTTS" + w + " order by RtId,Num,RttId", ps))
                for (; !rs.eof; rs.MoveNext())
                    ts.Add(ESModelRow.Fill(new ESRtTable(), rs));
            if (withFlds)
                foreach (ESRtTable t in ts) t.Fields = GetFields(t.Id);
            return ts;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>The tables on template rtId (as GetAll).</summary>
    public ESRtTables GetRtTablesOnRt(string rtId, bool withFlds = true)
    {
        return GetAll(rtId, withFlds);
    }

    /// <summary>The tables on every template, for the designer's pickers.</summary>
    /// <summary>The tables as the filter names them (the dynamic banner's form of the call).</summary>
    public ESRtTables GetAll(CESType_FilterRtTable filter, bool withFlds, bool other, bool other2, bool other3)
    {
        return GetAll(filter, withFlds, other);
    }

    public ESRtTables GetAllForDesigner(int userId, bool createdOnly, bool withFlds)
    {
        return GetAll(new CESType_FilterRtTable { CreatedOnly = createdOnly }, withFlds);
    }

    private ESRtFields GetFields(int rttId)
    {
        ESRtFields fs = new ESRtFields();
        using (IESRecordset rs = m_oDba.ExecQuery("select " + cstRtfCols + " from es_v_rtfs where RttId=? order by Rf,Cf,RtfId", ESUserRepo.Pars("RttId", ESDataTypes.ESDtInt4, rttId)))
            for (; !rs.eof; rs.MoveNext())
            {
                ESRtField f = ESModelRow.Fill(new ESRtField(), rs);
                f.NotNullCond.Cond = rs.get_fieldsText("NNCond");
                f.NotNullCond.Distinct = rs.get_fieldsText("NotNullDistinct") == "1";
                fs.Add(f);
            }
        using (IESRecordset rs = m_oDba.ExecQuery("select f.RtfId,f.Stds,f.Binds,f.LinkType,f.Links,f.NoEdit,f.NoClear,f.Special,f.InputFinger,d.InnerType,d.DdId,d.IsPk,d.IsVirtual"
            + " from ES_Rtf f join ES_DtFld d on d.FldId=f.FldId where f.RttId=?", ESUserRepo.Pars("RttId", ESDataTypes.ESDtInt4, rttId)))
            for (; !rs.eof; rs.MoveNext())
            {
                ESRtField f = fs.ItemById(rs.get_fields("RtfId"));
                ESModelRow.Fill(f, rs);
                f.FldStdList = ESRtFieldRepo.FromJson<ESRtFldStds>(rs.get_fieldsText("Stds"));
                f.FldIdBinds = ESRtFieldRepo.FromJson<ESRtFldStd_BindTos>(rs.get_fieldsText("Binds"));
                f.FldLinks = ESRtFieldRepo.FromJson<ESRtFldLinks>(rs.get_fieldsText("Links"));
                f.HasBindFld = f.FldIdBinds.Exists(b => b.BindRtfId != 0);
                if (f.FldStdList.Count > 0) f.StdMia = f.FldStdList[0].StdMia;
            }
        return fs;
    }

    /// <summary>
    /// Keeps what the table designer edits of t's fields, in their order: the definition in the data
    /// table (ES_DtFld: name, its column's RealName with it, data type, key, not null, not made; the column type follows a changed base type; a created table's
    /// column is renamed with its field) and the place on the template
    /// (ES_Rtf: alias, cells, hidden, search, merge, prompt and the form's flags).
    /// </summary>
    public bool SaveFlds(ESRtTable t)
    {
        const ESDataTypes S = ESDataTypes.ESDtString, I = ESDataTypes.ESDtInt4;
        bool intran = false, renamed = false, saved = false;
        string table = "alter table [" + (string.IsNullOrEmpty(t.RealName) ? t.Name : t.RealName) + "]";
        StringBuilder cols = new StringBuilder(), back = new StringBuilder(); // a created table's columns renamed with their fields (in one alter, so names may be exchanged), and back
        try
        {
            foreach (ESRtField f in t.Fields)
            {
                string col = Convert.ToString(_Scalar("select coalesce(nullif(RealName,''),FldName) from ES_DtFld where FldId=?", ESUserRepo.Pars("FldId", I, f.BaseFldId)));
                if (!t.Created || f.IsVirtual || col == f.Name) continue;
                cols.Append((cols.Length == 0 ? " rename column [" : ",rename column [") + col + "] to [" + f.Name + "]");
                back.Append((back.Length == 0 ? " rename column [" : ",rename column [") + f.Name + "] to [" + col + "]");
            }
            if (cols.Length > 0 && !(renamed = _Exec(table + cols, null))) return false; // first, out of the fields' transaction (in MariaDB an alter commits it): a refused rename stores nothing
            BeginTrans(ref intran);
            int no = 0;
            foreach (ESRtField f in t.Fields) // a name of its id first: a field may take another's old name (ES_DtFld's key DtId, FldName)
                if (!_Exec("update ES_DtFld set FldName=? where FldId=?", ESUserRepo.Pars("FldName", S, "~" + f.BaseFldId, "FldId", I, f.BaseFldId))) return false;
            foreach (ESRtField f in t.Fields)
            {
                if (!_Exec("update ES_DtFld set No=?,FldName=?,RealName=?,InnerType=?,DdId=?,DataType=case when BaseType=? then DataType else ? end,BaseType=?,L=?,IsPk=?,NotNull=?,IsVirtual=? where FldId=?", ESUserRepo.Pars("No", I, ++no,
                    "FldName", S, f.Name, "RealName", S, f.Name, "InnerType", S, f.InnerType, "DdId", I, f.DdId, "OldBase", I, (int)f.BaseType, "DataType", I, (int)DBHelper.BaseType2DataType(f.BaseType), "BaseType", I, (int)f.BaseType, "L", I, f.L, "IsPk", I, f.IsPk ? 1 : 0,
                    "NotNull", I, f.NotNull ? 1 : 0, "IsVirtual", I, f.IsVirtual ? 1 : 0, "FldId", I, f.BaseFldId))) return false;
                if (!_Exec("update ES_Rtf set Alias=?,DataRng=?,Hidden=?,NotNull=?,IsFindFld=?,IsMerge=?,MergeDependFld=?,Prompt=?,NoEdit=?,NoClear=?,Special=?,InputFinger=? where RtfId=?",
                    ESUserRepo.Pars("Alias", S, f.Alias, "DataRng", S, f.DataRng, "Hidden", I, f.Hidden ? 1 : 0, "NotNull", I, f.NotNull ? 1 : 0, "IsFindFld", I, f.IsFindFld ? 1 : 0,
                    "IsMerge", I, f.IsMerge ? 1 : 0, "MergeDependFld", I, f.MergeDependFld, "Prompt", S, f.Prompt, "NoEdit", I, f.NoEdit ? 1 : 0, "NoClear", I, f.NoClear ? 1 : 0,
                    "Special", I, f.Special ? 1 : 0, "InputFinger", I, f.InputFinger ? 1 : 0, "RtfId", I, f.Id))) return false;
            }
            return saved = CommitTrans(ref intran);
        }
        catch (Exception ex) { SetErr(ex); return false; }
        finally
        {
            EndTrans(intran);
            if (renamed && !saved) _Exec(table + back, null); // the fields' rows refused: the columns take their names back
        }
    }

    /// <summary>
    /// Creates the real table of t in the database: the record id RcId (a record of a table by row or by column keeps a row
    /// each of its rows under it), then a column a field (its field definition in ES_DtFld) and the row number ExcelServerRn,
    /// and marks the table created.
    /// </summary>
    public bool Create(ESRtTable t)
    {
        try
        {
            string real = string.IsNullOrEmpty(t.RealName) ? t.Name : t.RealName;
            StringBuilder sb = new StringBuilder("create table [" + real + "] (RcId int not null");
            using (IESRecordset rs = m_oDba.ExecQuery("select FldName,RealName,DataType,InnerType,L,NotNull from ES_DtFld where DtId=? and IsVirtual=0 order by No,FldId", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, t.DtId)))
                for (; !rs.eof; rs.MoveNext())
                {
                    string col = rs.get_fieldsText("RealName");
                    if (col == "") col = rs.get_fieldsText("FldName");
                    string inner = rs.get_fieldsText("InnerType");
                    sb.Append(",[" + col + "] " + (string.IsNullOrEmpty(inner) ? DBHelper.InnerType(m_oConnState.dbmsType, (ESDataTypes)Convert.ToInt32(rs.get_fields("DataType")), Convert.ToInt32(rs.get_fields("L"))) : inner)
                        + (Convert.ToInt32(rs.get_fields("NotNull")) == 1 ? " not null" : " null"));
                }
            sb.Append(",ExcelServerRn int null)");
            if (!_Exec(sb.ToString(), null)) return false;
            if (!_Exec("update ES_Dt set Created=1,CreTime=getdate() where DtId=?", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, t.DtId))) return false;
            t.Created = true;
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>Drops the real table of t (its data goes) and marks the table not created.</summary>
    public bool UnCreateTable(ESRtTable t)
    {
        string real = string.IsNullOrEmpty(t.RealName) ? t.Name : t.RealName;
        if (!_Exec("drop table [" + real + "]", null)) return false;
        if (!_Exec("update ES_Dt set Created=0 where DtId=?", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, t.DtId))) return false;
        t.Created = false;
        return true;
    }

    /// <summary>Takes table t off its template: its fields' places and the table's place.</summary>
    public bool Delete(ESRtTable t)
    {
        cESParams ps = ESUserRepo.Pars("RttId", ESDataTypes.ESDtInt4, t.Id);
        return _Exec("delete from ES_Rtf where RttId=?", ps) && _Exec("delete from ES_Rtt where RttId=?", ps);
    }

    /// <summary>Takes the fields named in fldNames (comma-separated) off table t.</summary>
    public bool DeleteFlds(ESRtTable t, string fldNames)
    {
        foreach (string n in fldNames.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
        {
            ESRtField f = t.Fields[n.Trim()];
            if (f == null) continue;
            if (!_Exec("delete from ES_Rtf where RtfId=?", ESUserRepo.Pars("RtfId", ESDataTypes.ESDtInt4, f.Id))) return false;
            t.Fields.Remove(f);
        }
        return true;
    }

    /// <summary>
    /// Keeps the record order of table t. ordFlds lists up to three "rtfId[:type]" (type 0 when left
    /// out; the system fields are -1 filldate, -2 lstfilldate, -3 printtime); it is kept in SysFldOrd
    /// as "slot:type:name" entries, slot and type counted from 1.
    /// </summary>
    public bool UpdateOrd(ESRtTable t, string ordFlds)
    {
        string[] sys = { "", "filldate", "lstfilldate", "printtime" };
        StringBuilder sb = new StringBuilder();
        string[] items = (ordFlds ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
        for (int i = 0; i < items.Length; i++)
        {
            string[] p = items[i].Split(':');
            int id = Convert.ToInt32(p[0]), type = p.Length > 1 ? Convert.ToInt32(p[1]) : 0;
            ESRtField f = t.Fields.ItemById(id);
            string name = id < 0 && -id < sys.Length ? sys[-id] : (f == null ? id.ToString() : f.Name);
            sb.Append((i == 0 ? "" : ",") + (i + 1) + ":" + (type + 1) + ":" + name);
        }
        if (!_Exec("update ES_Rtt set SysFldOrd=? where RttId=?", ESUserRepo.Pars("SysFldOrd", ESDataTypes.ESDtString, sb.ToString(), "RttId", ESDataTypes.ESDtInt4, t.Id))) return false;
        t.SysFldOrd = sb.ToString();
        return true;
    }

    /// <summary>
    /// Keeps the grouping of table t: grpFlds lists "rtfId[:level]" (level 1 when left out); the
    /// table's other fields are not grouped (GrpNo 0).
    /// </summary>
    public bool UpdateGrp(ESRtTable t, string grpFlds)
    {
        if (!_Exec("update ES_Rtf set GrpNo=0 where RttId=?", ESUserRepo.Pars("RttId", ESDataTypes.ESDtInt4, t.Id))) return false;
        foreach (ESRtField f in t.Fields) f.GrpNo = 0;
        foreach (string g in (grpFlds ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
        {
            string[] p = g.Split(':');
            int id = Convert.ToInt32(p[0]), lev = p.Length > 1 ? Convert.ToInt32(p[1]) : 1;
            if (!_Exec("update ES_Rtf set GrpNo=? where RtfId=? and RttId=?", ESUserRepo.Pars("GrpNo", ESDataTypes.ESDtInt4, lev, "RtfId", ESDataTypes.ESDtInt4, id, "RttId", ESDataTypes.ESDtInt4, t.Id))) return false;
            ESRtField f = t.Fields.ItemById(id);
            if (f != null) f.GrpNo = lev;
        }
        return true;
    }

    /// <summary>
    /// Places fields of table dtId on sheet sheetId of template rtId, each in its cells
    /// (fldId, first row, first column, last row, last column, address); the table is placed first
    /// when it is not yet, in style (CESEnum_TabStyle). Its place (RttId), 0 and the error when a write fails.
    /// </summary>
    public int PlaceFields(string rtId, int dtId, int sheetId, string sheetName, System.Collections.Generic.IList<object[]> cells, int style = 1)
    {
        bool intran = false;
        try
        {
            BeginTrans(ref intran);
            cESParams k = ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "DtId", ESDataTypes.ESDtInt4, dtId);
            object id = RttId(k);
            if (id == null)
            {
                if (!_Exec("insert into ES_Rtt (RtId,DtId,SheetId,SheetName,Style,Num) values (?,?,?,?,?,(select count(*)+1 from ES_Rtt r where r.RtId=?))", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId,
                    "DtId", ESDataTypes.ESDtInt4, dtId, "SheetId", ESDataTypes.ESDtInt4, sheetId, "SheetName", ESDataTypes.ESDtString, sheetName, "Style", ESDataTypes.ESDtInt4, style, "RtId2", ESDataTypes.ESDtString, rtId))) return 0;
                id = RttId(k);
            }
            int rttId = Convert.ToInt32(id);
            foreach (object[] c in cells)
            {
                cESParams f = ESUserRepo.Pars("RttId", ESDataTypes.ESDtInt4, rttId, "FldId", ESDataTypes.ESDtInt4, c[0]);
                if (!_Exec("delete from ES_Rtf where RttId=? and FldId=?", f)) return 0;
                if (!_Exec("insert into ES_Rtf (RttId,RtId,FldId,Rf,Cf,Rt,Ct,DataRng) values (?,?,?,?,?,?,?,?)", ESUserRepo.Pars("RttId", ESDataTypes.ESDtInt4, rttId,
                    "RtId", ESDataTypes.ESDtString, rtId, "FldId", ESDataTypes.ESDtInt4, c[0], "Rf", ESDataTypes.ESDtInt4, c[1], "Cf", ESDataTypes.ESDtInt4, c[2],
                    "Rt", ESDataTypes.ESDtInt4, c[3], "Ct", ESDataTypes.ESDtInt4, c[4], "DataRng", ESDataTypes.ESDtString, c[5]))) return 0;
            }
            return CommitTrans(ref intran) ? rttId : 0;
        }
        catch (Exception ex) { SetErr(ex); return 0; }
        finally { EndTrans(intran); }
    }

    private object RttId(cESParams rtIdDtId)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select RttId from ES_Rtt where RtId=? and DtId=?", rtIdDtId))
            return rs.eof ? null : rs.get_fields(0);
    }
}
