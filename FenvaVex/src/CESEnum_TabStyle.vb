Namespace FenvaVex
''' <summary>
''' Tab风格
''' </summary>
''' <remarks></remarks>
Public Enum CESEnum_TabStyle
    ''' <summary>
    ''' Numbering starts at 1, so 0 is not a valid tab style.
    ''' </summary>
    simple = 1
    byRow = 2
    byCol = 3
    cross = 4
    ' Names the forms also use: the style they equal, or a style of their own.
    singular = simple
    EStyle_Master = simple
    TabStyle_Default = simple
    g_coESTabStyleStandart = simple
    MultiRecord = byRow
    TabDetail = byRow
    Eas = cross
    CES_MultipleTbStyle = cross
    eFreeType = simple
    EXTAB_STYLE_LINE = 6
    EXTAB_STYLE_LISTVALUE = 7
    EXTAB_STYLE_LISTCLASS = 8
    EXTAB_STYLE_MAP = 9
    TabTree = 10
    esCAXTab = 11
    workerTab = 12
    EditableInfoTab = 13
    CESEnum_TabStyle_DLG = 14
End Enum
End Namespace
