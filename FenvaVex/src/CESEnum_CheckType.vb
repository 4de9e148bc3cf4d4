Namespace FenvaVex
''' <summary>
''' csNull is 0, so an unset check type reads as csNull.
''' </summary>
Public Enum CESEnum_CheckType
    csNull = 0 '空
    csUserAdd = 1 '新增用户
    csEnAccount = 2 '启用账号
    csModifyPwd = 3 '修改密码
    csModifyEmail = 4 ''修改Email
End Enum
End Namespace
