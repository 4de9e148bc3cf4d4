Namespace FenvaVex
''' <summary>
''' 0 means the dates are set by the user; 1 to 7 name preset periods.
''' </summary>
Public Enum CesEnum_FilterDateType
    ' a date and time the user enters (the filters' default)
    DateAndTime = -1
    CesUserDefined = 0
    '开始日期定义
    CesToday = 1
    CesYesterday = 2
    CesWeek = 3
    CesMonth = 4
    CesQuarter = 5
    CesYear = 6
    CesTomorrow = 7
End Enum
End Namespace
