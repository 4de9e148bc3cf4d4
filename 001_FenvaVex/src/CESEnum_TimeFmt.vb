Namespace FenvaVex
''' <summary>
''' DateOrTime is 0 and the default; the others follow in order.
''' </summary>
Public Enum CESEnum_TimeFmt
    DateOrTime
    PureDate
    PureTime
    DateTime
End Enum
End Namespace
