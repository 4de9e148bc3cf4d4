Namespace FenvaVex
''' <summary>
''' 设置提醒类型，默认为不提醒
''' </summary>
''' <remarks></remarks>
Public Enum CESEnum_SetPromptStyleType
    ''' <summary>
    ''' 不提醒
    ''' </summary>
    ''' <remarks></remarks>
    No = -1 ''默认为不提醒
    ''' <summary>
    ''' 密钥变化时提醒，密钥序列号为空或首次赋值时不提醒
    ''' </summary>
    ''' <remarks></remarks>
    ByLockChange = 0
    ''' <summary>
    ''' Prompt every time; values run -1, 0, 1 and No stays the default.
    ''' </summary>
    Always = 1
End Enum
End Namespace
