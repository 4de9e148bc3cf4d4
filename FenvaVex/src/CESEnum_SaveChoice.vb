' Save, cancel and close choices numbered 1 to 3, nested in a module.
Namespace FenvaVex
Module Enum_ESCBase
    Public Enum CESEnum_SaveChoice
        '保存
        eChoiceSave = 1
        '取消操作,中止
        eChoiceCancel = 2
        '直接关闭,不保存
        eChoiceClose = 3
    End Enum
End Module
End Namespace
