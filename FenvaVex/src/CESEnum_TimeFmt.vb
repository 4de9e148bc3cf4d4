Namespace FenvaVex
''' <summary>
''' DateOrTime is 0 and the default; the others follow in order.
''' </summary>
Public Enum CESEnum_TimeFmt
    DateOrTime
    PureDate
    PureTime
    DateTime
    YearMonth
    ' Names the forms also use for the same formats.
    ESC_TF_Date = PureDate
    cDateFmt = PureDate
    cTimeFmt = PureTime
    cDateTimeFmt = DateTime
    cYearMonthFmt = YearMonth
End Enum
End Namespace
