using System.Linq;
using System;
using CLDBCommon;

/// <summary>A data type of the application (ES_DataDomain): a name for an inner column type with its base type.</summary>
public class ESDataDomain
{
    public int Id;
    public string Name = "";
    public CESEnum_BaseType BaseType = CESEnum_BaseType.esBaseTypeString;
    public string InnerType = "";
    public int DataLen;
    /// <summary>A date type's format, as CESEnum_TimeFmt numbers it (1 date, 2 time, 3 date and time, 4 year and month).</summary>
    public int TimeFmt;
    public bool IsIdentity;
    public bool IsSignature;
    /// <summary>A picture type for 2-D bar codes, a type read by OCR.</summary>
    public bool Is2dBarcode, IsOCR;
    public int LocType;
    public int DataDec;
    public string MatchPattern = "";
    public bool PreDefined;
    public string CreUName = "";
    public string UpdUName = "";
    public object UpdTime;
    public bool OtherCanDesign;
    public int FileSizeLimit;
    public string FileExt = "";
}

/// <summary>The data types, by index or by name.</summary>
public class ESDataDomains : ESKeyedList<ESDataDomain>
{
    protected override string KeyOf(ESDataDomain d) { return d.Name; }
    protected override int IdOf(ESDataDomain d) { return d.Id; }

    /// <summary>The first data type of this inner type (as "nvarchar(100)"); Nothing when none.</summary>
    public ESDataDomain GetByInnerType(string innerType)
    {
        return m_lItems.Find(d => string.Equals(d.InnerType, innerType, StringComparison.OrdinalIgnoreCase));
    }
}

/// <summary>The data types (ES_DataDomain) and where fields use them (ES_DtFld.InnerType).</summary>
public class ESDataDomainRepo : ESListRepoBase
{
    /// <summary>Adds d (oldName "") or changes the data type oldName to d; a name another data type holds is refused.</summary>
    public bool Save(ESDataDomain d, string oldName, string userName)
    {
        try
        {
            if (Convert.ToInt32(_Scalar("select count(*) from ES_DataDomain where DdName=? and DdName<>?", ESUserRepo.Pars("DdName", ESDataTypes.ESDtString, d.Name, "Old", ESDataTypes.ESDtString, oldName ?? ""))) > 0)
            { SetErr("数据类型 " + d.Name + " 已存在", CESEnum_ErrType.Customed); return false; }
            if (!string.IsNullOrEmpty(oldName)) d.Id = Convert.ToInt32(_Scalar("select DdId from ES_DataDomain where DdName=?", ESUserRepo.Pars("DdName", ESDataTypes.ESDtString, oldName)));
            else d.Id = Convert.ToInt32(_Scalar("select coalesce(max(DdId),0)+1 from ES_DataDomain", null));
            object[] a = { "DdName", ESDataTypes.ESDtString, d.Name, "BaseType", ESDataTypes.ESDtInt4, (int)d.BaseType, "InnerType", ESDataTypes.ESDtString, d.InnerType,
                "DataLen", ESDataTypes.ESDtInt4, d.DataLen, "DataDec", ESDataTypes.ESDtInt4, d.DataDec, "TimeFmt", ESDataTypes.ESDtInt4, d.TimeFmt, "MatchPattern", ESDataTypes.ESDtString, d.MatchPattern,
                "UpdUName", ESDataTypes.ESDtString, userName, "DdId", ESDataTypes.ESDtInt4, d.Id, "CreUName", ESDataTypes.ESDtString, userName };
            if (!string.IsNullOrEmpty(oldName))
                return _Exec("update ES_DataDomain set DdName=?,BaseType=?,InnerType=?,DataLen=?,DataDec=?,TimeFmt=?,MatchPattern=?,UpdUName=?,UpdTime=now() where DdId=?", ESUserRepo.Pars(a.Take(a.Length - 3).ToArray()));
            return _Exec("insert into ES_DataDomain (DdName,BaseType,InnerType,DataLen,DataDec,TimeFmt,MatchPattern,UpdUName,DdId,CreUName,UpdTime) values (?,?,?,?,?,?,?,?,?,?,now())",
                ESUserRepo.Pars(a));
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>The data types, those whose name contains nameLike when given, in id order.</summary>
    public ESDataDomains GetAll(string nameLike)
    {
        try
        {
            ESDataDomains ds = new ESDataDomains();
            using (IESRecordset rs = m_oDba.ExecQuery("select DdId as Id,DdName as Name,BaseType,InnerType,DataLen,TimeFmt,IsIdentity,IsSignature,Is2dBarcode,LocType,DataDec,MatchPattern,PreDefined,CreUName,UpdUName,UpdTime,OtherCanDesign,FileSizeLimit,FileExt from ES_DataDomain where DdName like ? order by DdId",
                ESUserRepo.Pars("DdName", ESDataTypes.ESDtString, "%" + (nameLike ?? "") + "%")))
                for (; !rs.eof; rs.MoveNext())
                    ds.Add(ESModelRow.Fill(new ESDataDomain(), rs));
            return ds;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>The tables and fields of the data type name, with the templates placing them: RtName ('' for none), DtName, FldName.
    /// A field is of the data type chosen for it (DdId), else of the first data type (lowest id) of its inner type, as the tables designer shows it.</summary>
    public IESRecordset GetRefInfo(string name)
    {
        try
        {
            return m_oDba.ExecQuery("select distinct coalesce(o.Name,'') as RtName,d.DtName,f.FldName from ES_DtFld f join ES_Dt d on d.DtId=f.DtId join ES_DataDomain t on t.DdId=case when f.DdId>0 then f.DdId else (select min(k.DdId) from ES_DataDomain k where k.InnerType=f.InnerType) end"
                + " left join ES_Rtf r on r.FldId=f.FldId left join ES_Tmp m on m.RtId=r.RtId left join ES_Obj o on o.ObjId=m.ObjId where t.DdName=? order by d.DtName,f.FldName,RtName",
                ESUserRepo.Pars("DdName", ESDataTypes.ESDtString, name));
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>Deletes the data type name; refused while a field uses it.</summary>
    public bool Delete(string name)
    {
        IESRecordset rs = GetRefInfo(name);
        if (rs == null) return false;
        using (rs)
            if (!rs.eof)
            {
                SetErr("数据类型" + name + "正被" + rs.get_fieldsText("DtName") + "." + rs.get_fieldsText("FldName") + "使用，不能删除", CESEnum_ErrType.Customed);
                return false;
            }
        return _Exec("delete from ES_DataDomain where DdName=?", ESUserRepo.Pars("DdName", ESDataTypes.ESDtString, name));
    }
}
