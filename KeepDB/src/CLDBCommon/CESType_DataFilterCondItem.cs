namespace CLDBCommon
{
    /// <summary>
    /// One condition of a data filter: table, field, operator and value(s).
    /// </summary>
    public class CESType_DataFilterCondItem
    {
        public string op = "";
        public string TName = "";
        public string FName = "";
        public string TRealName = "";
        public string v = "";
        public string v1 = "";
        public CesEnum_FilterDateType DateValueType = CesEnum_FilterDateType.CesNoDateType;
        public CESEnum_BaseType BaseType = CESEnum_BaseType.esBaseTypeString;
    }
}
