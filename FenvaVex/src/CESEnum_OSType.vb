' Operating system versions numbered 0 to 12 in declaration order, OSUnknown first.
Namespace FenvaVex
Public Enum CESEnum_OSType
    OSUnknown
    OSWin95
    OSWin98
    OSWinMe
    OSNT351
    OSNT40
    OSWin2000
    OSWinxp
    OSWin2003
    OSVista
    OSWin7
    OSWin2008
    OSWin2008R2
End Enum
End Namespace
