using System;
using CLDBCommon;

/// <summary>The repositories of the document store (ES_DmFolder without parent), where forms link files from.</summary>
public class DmRepository : ESRepoBase
{
    public DmRepository(CESTypeConnState st, string otherDB) { Connect(st, otherDB); }

    /// <summary>Whether the document store has a repository.</summary>
    public bool HasRepository()
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*) from ES_DmFolder where ParentFolderId=0"))
                return Convert.ToInt32(rs.get_fields(0)) > 0;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}

/// <summary>Where a field's value links to for one query value: a record of template LinkRtId, opened as the settings say;
/// or (a field's hyperlink, frmDgn_FldHpl) the URL or program LinkToUrl, or a template under the condition OpCond.</summary>
public class ESRtFldLink
{
    public string LinkRtId = "", LinkRtName = "", LinkPara = "", LinkToUrl = "", OpCond = "";
    public bool CheckAuth, CloseOriCase, LinkIgnoreFill;
    public int LinkEditMode;
}
