' Six filter kinds numbered 0 to 5 in declaration order.
Namespace FenvaVex
Public Enum CesEnum_FilterType
    CesTmp
    CesTodo
    CesDone
    CesView
    CesPopList
    CesFilter
End Enum
End Namespace
