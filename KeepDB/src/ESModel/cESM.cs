using System;
using CLDBCommon;

/// <summary>
/// The client's session on the application database.
/// </summary>
public partial class cESM : ESRepoBase
{
    /// <summary>
    /// Opens the connection the client works on; false and the error when the database can't be
    /// reached.
    /// </summary>
    public bool OpenLocalDB()
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select 1"))
                return !rs.eof;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    public void CloseLocalDB()
    {
        if (m_oDba != null) m_oDba.Close();
    }

    /// <summary>
    /// Takes the session's state after sign-in: the user's rights and the database kind.
    /// </summary>
    public void GetInitInfo(ref CESTypeConnState st, string tokenDb, string caxAvailable)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select IsAdmin,IsDeptAdmin,ChargeDeptIds from ES_User where UserId=?",
                ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, st.loginInfo.userId)))
            {
                if (rs.eof) return;
                st.loginInfo.isAdmin = rs.get_fieldsInt("IsAdmin") != 0;
                st.loginInfo.isDeptAdmin = rs.get_fieldsInt("IsDeptAdmin") != 0;
                st.loginInfo.chargeDeptId = rs.get_fieldsText("ChargeDeptIds");
            }
            st.dbmsType = m_oDba.DBMSType;
            st.clientInfo.caxAvailable = caxAvailable;
        }
        catch (Exception ex)
        {
            SetErr(ex);
        }
    }

    /// <summary>Ends the session sesId; true when it is ended.</summary>
    public bool TerminateSession(string sesId)
    {
        try
        {
            string sql = "update ES_Session set EndTime=? where SesId=? and EndTime is null";
            m_oDba.ExecSql(ref sql, ESUserRepo.Pars("EndTime", ESDataTypes.esDateTime, DateTime.Now, "SesId", ESDataTypes.ESDtString, sesId ?? ""));
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>
    /// Writes the stored picture picNo (ES_Pic, or its file in the store) to a file of the temp folder and returns its path;
    /// "" and the error when there is none.
    /// </summary>
    public string picToLocal(string picNo, int n = 0)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select p.FileName,p.Data,p.FolderId,coalesce(f.Path,'') as Path from ES_Pic p left join ES_NFSFolder f on f.FolderId=p.FolderId where p.PicNo=?",
                ESUserRepo.Pars("PicNo", ESDataTypes.ESDtString, picNo)))
            {
                if (rs.eof)
                {
                    SetErr("图片不存在: " + picNo, -1, CESEnum_ErrType.Customed);
                    return "";
                }
                string file = System.IO.Path.Combine(System.IO.Path.GetTempPath(), picNo + System.IO.Path.GetExtension(rs.get_fieldsText("FileName")));
                if (rs.get_fieldsInt("FolderId") != 0)
                    System.IO.File.Copy(System.IO.Path.Combine(rs.get_fieldsText("Path"), System.IO.Path.GetFileName(file)), file, true);
                else
                    System.IO.File.WriteAllBytes(file, (byte[])rs.get_fields("Data"));
                SetErr("", 0, CESEnum_ErrType.Customed);
                return file;
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return "";
        }
    }
}

/// <summary>
/// The sizes of grids and splitters the client keeps per user (ES_GridLayout).
/// </summary>
public class ESGridLayout : ESRepoBase
{
    private System.Collections.Generic.Dictionary<string, int> m_hValues = new System.Collections.Generic.Dictionary<string, int>(StringComparer.OrdinalIgnoreCase);

    /// <summary>Width of the tree beside the data; 0: not set.</summary>
    public int treeWidth
    {
        get { return Get("treeWidth"); }
        set { m_hValues["treeWidth"] = value; }
    }

    /// <summary>Height of the main data of the template rtId; 0: not set.</summary>
    public int GetMainHeight(string rtId)
    {
        return Get("MainHeight_" + rtId);
    }

    private int Get(string key)
    {
        int v;
        return m_hValues.TryGetValue(key, out v) ? v : 0;
    }

    public void GetInfo(int userId)
    {
        try
        {
            m_hValues.Clear();
            using (IESRecordset rs = m_oDba.ExecQuery("select LayoutKey,LayoutValue from ES_GridLayout where UserId=?", ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId)))
                for (; !rs.eof; rs.MoveNext()) m_hValues[rs.get_fieldsText("LayoutKey")] = rs.get_fieldsInt("LayoutValue");
        }
        catch (Exception ex)
        {
            SetErr(ex);
        }
    }

    public void Save(int userId)
    {
        try
        {
            string sql = "delete from ES_GridLayout where UserId=?";
            m_oDba.ExecSql(ref sql, ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId));
            foreach (var kv in m_hValues)
            {
                sql = "insert into ES_GridLayout (UserId,LayoutKey,LayoutValue) values (?,?,?)";
                m_oDba.ExecSql(ref sql, ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId, "LayoutKey", ESDataTypes.ESDtString, kv.Key, "LayoutValue", ESDataTypes.ESDtInt4, kv.Value));
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
        }
    }
}

/// <summary>
/// The main window's tabs (ES_Banner).
/// </summary>
public partial class cESBannerRepo : ESListRepoBase
{
    /// <summary>
    /// The banners in order: builtIn 0 only the user-defined ones, else all; with a userId, without
    /// the ones that user hides. Nothing and the error on failure.
    /// </summary>
    public cESBanners GetAll(int builtIn, int userId = 0)
    {
        try
        {
            string hidden = "";
            if (userId > 0)
            {
                ESUserRepo users = new ESUserRepo();
                users.Connect(m_oConnState);
                hidden = users.GetHiddenBanners(userId);
            }
            cESBanners l = new cESBanners();
            // with a userId, a banner of the user's own shows to its maker and to those it lets use it (ES_BOAci)
            string mine = userId > 0 ? " and (BuiltIn=1 or exists (select 1 from ES_Obj o where o.ObjId=BannerId and o.ObjType=8 and o.CreUid=?) or exists (select 1 from ES_BOAci a where a.ObjId=BannerId and a.R=1 and a.UserId in (0,?)))" : "";
            using (IESRecordset rs = m_oDba.ExecQuery("select BannerId,BannerName,BuiltIn,BuiltInId,IsDynamic from ES_Banner where 1=1" + (builtIn == 0 ? " and BuiltIn=0" : "") + mine + " order by OrdNum,BannerId", ESUserRepo.Pars("CreUid", ESDataTypes.ESDtInt4, userId, "UserId", ESDataTypes.ESDtInt4, userId)))
            {
                for (; !rs.eof; rs.MoveNext())
                {
                    cESBanner b = ESModelRow.Fill(new cESBanner(), rs);
                    if (!hidden.Contains("," + b.BannerId + ",")) l.Add(b);
                }
            }
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>Orders the banners as ids lists them ("5,3,9").</summary>
    public bool SetOrder(string ids)
    {
        string[] a = (ids ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
        for (int i = 0; i < a.Length; i++)
            if (!_Exec("update ES_Banner set OrdNum=? where BannerId=?", ESUserRepo.Pars("OrdNum", ESDataTypes.ESDtInt4, i + 1, "BannerId", ESDataTypes.ESDtInt4, int.Parse(a[i].Trim())))) return false;
        return true;
    }

    /// <summary>Deletes the banner bannerId.</summary>
    public bool Delete(int bannerId)
    {
        cESParams p = ESUserRepo.Pars("BannerId", ESDataTypes.ESDtInt4, bannerId);
        return _Exec("delete from ES_BannerItem where BannerId=?", p) && _Exec("delete from ES_Obj where ObjType=8 and ObjId=?", p) && _Exec("delete from ES_Banner where BannerId=?", p);
    }
}
