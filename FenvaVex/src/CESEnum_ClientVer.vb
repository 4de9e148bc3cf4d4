' Client editions, numbered unknown 0, professional 1, enterprise 2.
Namespace FenvaVex
Public Enum CESEnum_ClientVer
    CESCVUnknown = 0
    CESCVProfessional = 1
    CESCVEnterprise = 2
End Enum
End Namespace
