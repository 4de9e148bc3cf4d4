''' <summary>
''' Whether locking or unlocking a range gives it the prompt style of its new state: always
''' (EnterNew), only when the lock changed (OnlyCommit); the others leave the style as it is.
''' </summary>
Public Enum CESEnum_SetPromptStyleType
    None = 0
    OnlyCommit = 1
    EnterNew = 2
    Hidden = 3
    SetPromptStyle_Null = 4
End Enum
