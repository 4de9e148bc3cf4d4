Namespace FenvaVex
''' <summary>
''' 顶层菜单
''' </summary>
''' <remarks></remarks>
Public Enum CESEnum_TopMenu
    ''' <summary>
    ''' Values 0 to 3 follow declaration order, so reordering changes each number.
    ''' </summary>
    CommandBar
    Main
    Design
    Reports
End Enum
End Namespace
