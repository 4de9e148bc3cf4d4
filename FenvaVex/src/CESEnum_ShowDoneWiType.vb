' Three display modes, all, none or filtered, numbered 0 to 2.
Namespace FenvaVex
Public Enum CESEnum_ShowDoneWiType
    CesShowDoneWiAll
    CesShowDoneWiNo
    CesShowDoneWiFilter
End Enum
End Namespace
