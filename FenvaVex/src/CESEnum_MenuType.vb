' Two menu kinds by default numbering: General 0, Popup 1.
Namespace FenvaVex
Public Enum CESEnum_MenuType
    General
    Popup
End Enum
End Namespace
