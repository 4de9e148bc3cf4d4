using System;
using System.Collections.Generic;
using System.IO;
using CLDBCommon;

/// <summary>What a file store folder is for (ES_NFSFolder.UseFor): ES_PUBLIC the system's store, where the records' files go.</summary>
public enum CESType_NFSFolderUseFor
{
    ESNFSFolderUseFor_ES_PUBLIC = 1
}

/// <summary>
/// Where a record's pictures and links lie: their values are numbers of ES_Pic; FolderId 0 keeps the
/// file in Data, else it is the file PicNo (with FileName's extension) in that folder of the system store.
/// </summary>
public partial class cESM
{
    /// <summary>The records of template rtId (comma list) with pictures or links still in the database.</summary>
    public bool GetRcIdsExsitsLinkAndPic(string rtId, ref string rcIds) { return _RcIds(rtId, false, ref rcIds); }

    /// <summary>The records of template rtId (comma list) with pictures or links in the file store.</summary>
    public bool GetRcIdsExsitsLinkAndPicInNFS(string rtId, ref string rcIds) { return _RcIds(rtId, true, ref rcIds); }

    /// <summary>Moves the record's pictures and links from the database into the system store's folder.</summary>
    public bool SavePicOrLinkToNFS(string rtId, string rcId)
    {
        try
        {
            object folderId = null, path = null;
            using (IESRecordset rs = m_oDba.ExecQuery("select FolderId,Path from ES_NFSFolder where UseFor=? order by DftAttSpace desc,FolderId",
                ESUserRepo.Pars("UseFor", ESDataTypes.ESDtInt4, (int)CESType_NFSFolderUseFor.ESNFSFolderUseFor_ES_PUBLIC)))
                if (!rs.eof) { folderId = rs.get_fieldsInt("FolderId"); path = rs.get_fieldsText("Path"); }
            if (folderId == null) { SetErr("没有系统存储目录", -1, CESEnum_ErrType.Customed); return false; }
            foreach (string picNo in _Pics(rtId, rcId, false))
            {
                string fileName = "";
                byte[] data = null;
                using (IESRecordset rs = m_oDba.ExecQuery("select FileName,Data from ES_Pic where PicNo=?", ESUserRepo.Pars("PicNo", ESDataTypes.ESDtString, picNo)))
                {
                    fileName = rs.get_fieldsText("FileName");
                    data = rs.get_fields("Data") as byte[];
                }
                File.WriteAllBytes(Path.Combine((string)path, picNo + Path.GetExtension(fileName)), data ?? new byte[0]);
                if (!_Exec("update ES_Pic set Data=null,FolderId=? where PicNo=?", ESUserRepo.Pars("FolderId", ESDataTypes.ESDtInt4, folderId, "PicNo", ESDataTypes.ESDtString, picNo))) return false;
            }
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>Moves the record's pictures and links from the file store back into the database.</summary>
    public bool SavePicOrLinkToDB(string rtId, string rcId)
    {
        try
        {
            foreach (string picNo in _Pics(rtId, rcId, true))
            {
                string file;
                using (IESRecordset rs = m_oDba.ExecQuery("select p.FileName,f.Path from ES_Pic p join ES_NFSFolder f on f.FolderId=p.FolderId where p.PicNo=?",
                    ESUserRepo.Pars("PicNo", ESDataTypes.ESDtString, picNo)))
                {
                    if (rs.eof) { SetErr("图片所在的目录不存在: " + picNo, -1, CESEnum_ErrType.Customed); return false; }
                    file = Path.Combine(rs.get_fieldsText("Path"), picNo + Path.GetExtension(rs.get_fieldsText("FileName")));
                }
                if (!_Exec("update ES_Pic set Data=?,FolderId=0 where PicNo=?", ESUserRepo.Pars("Data", ESDataTypes.esLongVarBinary, File.ReadAllBytes(file), "PicNo", ESDataTypes.ESDtString, picNo))) return false;
                File.Delete(file);
            }
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    private bool _RcIds(string rtId, bool inNFS, ref string rcIds)
    {
        try
        {
            List<string> l = new List<string>();
            foreach (string[] r in _PicRows(rtId, null, inNFS))
                if (!l.Contains(r[0])) l.Add(r[0]);
            rcIds = string.Join(",", l);
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    private List<string> _Pics(string rtId, string rcId, bool inNFS)
    {
        return _PicRows(rtId, rcId, inNFS).ConvertAll(r => r[1]);
    }

    /// <summary>(RcId, PicNo) of the picture and link fields (BaseType 6, 7) in the created tables of the template; rcId null: every record.</summary>
    private List<string[]> _PicRows(string rtId, string rcId, bool inNFS)
    {
        List<string[]> cols = new List<string[]>(), l = new List<string[]>();
        using (IESRecordset rs = m_oDba.ExecQuery("select d.RealName as Dt,d.DtName,f.RealName as Fld,f.FldName from ES_Rtt r join ES_Dt d on d.DtId=r.DtId join ES_DtFld f on f.DtId=d.DtId"
            + " where r.RtId=? and d.Created=1 and f.BaseType in (6,7)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId)))
            for (; !rs.eof; rs.MoveNext())
                cols.Add(new[] { rs.get_fieldsText("Dt") != "" ? rs.get_fieldsText("Dt") : rs.get_fieldsText("DtName"), rs.get_fieldsText("Fld") != "" ? rs.get_fieldsText("Fld") : rs.get_fieldsText("FldName") });
        foreach (string[] c in cols)
        {
            cESParams ps = rcId == null ? null : ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId);
            using (IESRecordset rs = m_oDba.ExecQuery("select t.RcId,p.PicNo from [" + c[0] + "] t join ES_Pic p on p.PicNo=t.[" + c[1] + "] where p.FolderId" + (inNFS ? "<>0" : "=0")
                + (rcId == null ? "" : " and t.RcId=?") + " order by t.RcId", ps))
                for (; !rs.eof; rs.MoveNext()) l.Add(new[] { rs.get_fieldsText("RcId"), rs.get_fieldsText("PicNo") });
        }
        return l;
    }
}

public partial class cTmpRepo
{
    /// <summary>The templates whose tables have picture or link fields.</summary>
    public cTmps GetAll_ExistPicOrLink()
    {
        return _Tmps(" and exists (select 1 from ES_Rtt r join ES_DtFld f on f.DtId=r.DtId where r.RtId=t.RtId and f.BaseType in (6,7))", null);
    }
}
