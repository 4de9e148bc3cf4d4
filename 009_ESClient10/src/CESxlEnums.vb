''' <summary>The alert style of a cell's validation (Excel's XlDVAlertStyle values).</summary>
Public Enum CESDVAlertStyle
    CESValidAlertStop = 1
    CESValidAlertWarning = 2
    CESValidAlertInformation = 3
End Enum

''' <summary>The comparison of a cell's validation (Excel's XlFormatConditionOperator values).</summary>
Public Enum CESFormatConditionOperator
    CESBetween = 1
    CESNotBetween = 2
    CESEqual = 3
    CESNotEqual = 4
    CESGreater = 5
    CESLess = 6
    CESGreaterEqual = 7
    CESLessEqual = 8
End Enum

''' <summary>The kinds of command bar control the add-in adds (Office's MsoControlType values).</summary>
Public Enum CESControlType
    CESControlButton = 1
    CESControlPopup = 10
End Enum

''' <summary>The keys SafeSendkeys sends.</summary>
Public Enum Enum_SendKeysType
    kEnter
    kEsc
End Enum
