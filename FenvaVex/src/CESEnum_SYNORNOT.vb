' Two-way choice by default numbering: kIsSyn 0, kIsAsyn 1.
Namespace FenvaVex
Public Enum CESEnum_SYNORNOT
    kIsSyn
    kIsAsyn
End Enum
End Namespace
