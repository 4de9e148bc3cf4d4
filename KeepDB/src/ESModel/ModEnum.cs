using CLDBCommon;

/// <summary>The names of the system columns the data tables carry (ExcelServerRCID ...), as the client asks them.</summary>
public static class ModEnum
{
    public static string SysFldName(CESEnum_SysFld fld) { return SqlHelper.SysFldName(fld); }
}
