' Seven system field indexes numbered 0 to 6 in declaration order.
Namespace FenvaVex
Public Enum CESEnum_SysFld
    SysRcId
    SysWiId
    SysRn
    SysCn
    SysRc1
    SysChanged '是否改动,0=没有，1=有
    SysRtId
End Enum
End Namespace
