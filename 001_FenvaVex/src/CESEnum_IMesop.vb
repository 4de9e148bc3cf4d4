Namespace FenvaVex
''' <summary>
''' The operations the client sends to the message service (FrmPub_SendMsg.SendESMsg, the "esop"
''' attribute). Registration, logout and a deleted work item carry the message server's numbers
''' (002's CESEnum_IMesop: esopLogin, esopLogout, esopDelWi, esopRuleMessageApply); the client's own
''' notices follow from 101.
''' </summary>
Public Enum CESEnum_IMesop
    ESIM_Reg = 1
    ESIM_UnReg = 2
    DelWi = 4
    IMESOP_UPDATEAUTORULE = 11
    UpdateTask = 101
    cstMesopSyncLdap = 102
    cesIMsg_ReShowAll = 103
    opRefreshQry = 104
    OpRefreshPropBox = 105
    Op_ReLoadAuTasks = 106
End Enum
End Namespace
