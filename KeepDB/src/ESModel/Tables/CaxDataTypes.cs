/// <summary>The data type ("dt") of a field in a CAD program's data dictionary (dd/tabs/tab/flds/fld).</summary>
public enum CESEnum_CAXDataType
{
    CAXDD_DATATYPE_BOOL = 1,
    CAXDD_DATATYPE_INTEGER = 2,
    CAXDD_DATATYPE_REAL = 3,
    CAXDD_DATATYPE_DATE = 4,
    CAXDD_DATATYPE_ENUM = 5,
    CAXDD_DATATYPE_REFINT = 6
}

/// <summary>The field types of a data dictionary in its VB spelling (modCaxFunc's reading of "dt").</summary>
public enum DDEnum_DataTypeEnum
{
    VB_VARCHAR = 0,
    VB_CHAR = 1,
    VB_INTEGER = 2,
    VB_DATETIME = 4,
    VB_MULTI_TEXT = 5,
    VB_Flow = 6
}
