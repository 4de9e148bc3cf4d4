''' <summary>
''' The style of a table in a form: one cell, records by row or by column, cross. The values are
''' the client's (FenvaVex.CESEnum_TabStyle); the add-in's files name them as below.
''' </summary>
Public Enum CESEnum_TabStyle
    One = 1
    Row = 2
    Col = 3
    SingleCell = One
    SingleRowCells = Row
    SingleColumnCells = Col
    CESTab_Row = Row
    CESTab_COL = Col
    CESTabStyle_Row = Row
    CESTabStyle_Col = Col
    ESES_ByRow = Row
    ESES_ByCol = Col
    TBS_ROW = Row
    TBS_COLUMN = Col
    box_redRow = Row
    box_redCol = Col
    ESES_Outline = 5
    ESES_Dtl = 6
End Enum

''' <summary>The date and time formats a field's cells take.</summary>
Public Enum CESEnum_TimeFmt
    DateOrTime
    yyyyMMdd
    HHmmss
    yyyyMMddHHmm
    MMdd = 5
End Enum
