using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using CLDBCommon;

public partial class cESM
{
    /// <summary>
    /// Writes the pictures and attachments (ES_Pic, by the numbers the fields hold) of records rcIds into dir.
    /// fieldIds: per table id of rtts "rtfId:dependRtfIds:prefix,..."; a file is named by the values of the
    /// fields dependRtfIds ("_"-joined ids, "0" none: its stored name), with prefix 1 after the field's name first.
    /// unzip: a .zip file is unpacked into a folder of its name instead.
    /// </summary>
    public bool PicLinkToLocal(ESRtTables rtts, string rcIds, Dictionary<int, string> fieldIds, string dir, bool unzip)
    {
        try
        {
            string[] ids = rcIds.Split(',');
            foreach (ESRtTable t in rtts)
            {
                if (!fieldIds.ContainsKey(t.Id)) continue;
                string sql = "select * from [" + (string.IsNullOrEmpty(t.RealName) ? t.Name : t.RealName) + "] where RcId in (" + string.Join(",", ids.Select(i => "?")) + ")";
                using (IESRecordset rs = m_oDba.ExecQuery(sql, DBHelper.InPars(ids, 1)))
                    for (; !rs.eof; rs.MoveNext())
                        foreach (string spec in fieldIds[t.Id].Split(','))
                        {
                            string[] p = spec.Split(':');
                            ESRtField f = t.Fields.ItemById(Convert.ToInt32(p[0]));
                            string name = p[1] == "0" ? "" : string.Join("_", p[1].Split('_').Select(d => rs.get_fieldsText(t.Fields.ItemById(Convert.ToInt32(d)).Name)));
                            if (name != "" && p[2] == "1") name = f.Name + "_" + name;
                            foreach (string no in rs.get_fieldsText(f.Name).Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
                                if (!PicToDir(no.Trim(), name, dir, unzip)) return false;
                        }
            }
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>
    /// Writes the pictures and linked files of record rcId of template rtId (ES_Pic, by the numbers its fields hold) into dir, each
    /// in a folder of its number under its stored name, for the form to show in their cells; whether it has any.
    /// </summary>
    private bool PicsToKK(string rtId, string rcId, string dir)
    {
        List<string> nos = _Pics(rtId, rcId, false).Concat(_Pics(rtId, rcId, true)).Distinct().ToList();
        foreach (string no in nos)
            if (!PicToDir(no, "", Directory.CreateDirectory(Path.Combine(dir, no)).FullName, false)) throw new Exception(ErrDescription);
        return nos.Count > 0;
    }

    private bool PicToDir(string picNo, string name, string dir, bool unzip)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select p.FileName,p.Data,p.FolderId,coalesce(f.Path,'') as Path from ES_Pic p left join ES_NFSFolder f on f.FolderId=p.FolderId where p.PicNo=?",
            ESUserRepo.Pars("PicNo", ESDataTypes.ESDtString, picNo)))
        {
            if (rs.eof) { SetErr("图片/附件不存在: " + picNo, -1, CESEnum_ErrType.Customed); return false; }
            string stored = rs.get_fieldsText("FileName"), ext = Path.GetExtension(stored);
            if (name == "") name = stored == "" ? picNo : Path.GetFileNameWithoutExtension(stored);
            string file = Path.Combine(dir, name + ext);
            if (File.Exists(file) || Directory.Exists(Path.Combine(dir, name))) file = Path.Combine(dir, name + "_" + picNo + ext);
            // one moved to the file store (cESM.SavePicOrLinkToNFS) is its file there
            File.WriteAllBytes(file, rs.get_fieldsInt("FolderId") != 0 ? File.ReadAllBytes(Path.Combine(rs.get_fieldsText("Path"), picNo + ext)) : (byte[])rs.get_fields("Data"));
            if (unzip && ext.Equals(".zip", StringComparison.OrdinalIgnoreCase))
            {
                System.IO.Compression.ZipFile.ExtractToDirectory(file, Path.Combine(dir, Path.GetFileNameWithoutExtension(file)));
                File.Delete(file);
            }
            return true;
        }
    }
}
