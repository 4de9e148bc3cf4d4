''' <summary>
''' The style of a table in a form: one cell, records by row or by column, cross, a tree. The values are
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
    Cross = 4
    Normal = One
    TabStyleOne = One
    SpecialContent = One
    Sty_Text = One
    CommonRow = Row
    RowTab = Row
    ExtVert = Row
    Table = Row
    TB_STYLE_TABLE = Row
    TbStyle_vRecord = Row
    STL_VER_SubKey = Row
    TabStyleTwo = Row
    CommonCol = Col
    colTab = Col
    ExtHoriz = Col
    TbHz = Col
    TbStyle_hList = Col
    TabStyleThree = Col
    ExtBoth = Cross
    TabStyleFour = Cross
    TB_STYLE_TREE = 10
    ' Styles of the add-in's own: a table over several sheets (a sheet a head mark) and a picture table.
    CESTab_Sheets = 14
    Image = 15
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
