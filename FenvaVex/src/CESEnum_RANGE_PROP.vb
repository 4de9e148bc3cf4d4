' Range property indexes, kR1 through kLocked numbered 0 to 4.
Namespace FenvaVex
Public Enum CESEnum_RANGE_PROP 'Range's property
    kR1 = 0
    kC1
    kR2
    kC2
    kLocked
End Enum
End Namespace
