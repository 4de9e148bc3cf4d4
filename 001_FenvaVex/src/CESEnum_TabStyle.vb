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
End Enum
End Namespace
