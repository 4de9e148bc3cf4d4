Namespace FenvaVex
''' <summary>
''' The operations the client sends to the message service (FrmPub_SendMsg.SendESMsg, the "esop"
''' attribute). A notice that is one of the message server's operations carries its number (GalteNia's
''' CESEnum_IMesop): registration esopLogin, logout esopLogout, a deleted work item esopDelWi, a returned one esopUntreadWi, ended
''' sessions esopSesTerminate, a changed schedule (plans, import tasks, the LDAP timing) esopSchChange,
''' rules esopRuleMessageApply; the client's own notices follow from 101.
''' </summary>
Public Enum CESEnum_IMesop
    ESIM_Reg = 1
    ESIM_UnReg = 2
    DelWi = 4
    UpdateTask = 5
    cstMesopSyncLdap = 5
    Op_ReLoadAuTasks = 5
    cesIMsg_ReShowAll = 6
    IMESOP_RETURNWI = 10
    IMESOP_UPDATEAUTORULE = 11
    opRefreshQry = 101
    OpRefreshPropBox = 102
End Enum
End Namespace
