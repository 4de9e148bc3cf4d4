/// <summary>The enums the client names through CESEnum (CESEnum.TabStyle ...).</summary>
public static class CESEnum
{
    /// <summary>A placed table's style (ESRtTable.Style): Normal is the one-record table.</summary>
    public enum TabStyle { Normal = 1, Row = 2, Col = 3 }
}
