using CLDBCommon;

/// <summary>The data filters users keep for a template's node in the workbench (ES_DataFilter).</summary>
public class cDataFilterRepo : ESRepoBase
{
    /// <summary>The condition of the data filter id; "" when there is none.</summary>
    public string GetFilters(int id)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select Filter from ES_DataFilter where Id=?", ESUserRepo.Pars("Id", ESDataTypes.ESDtInt4, id)))
                return rs.eof ? "" : rs.get_fieldsText(0);
        }
        catch (System.Exception ex) { SetErr(ex); return ""; }
    }
}
