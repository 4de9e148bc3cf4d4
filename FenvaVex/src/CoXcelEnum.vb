' Integer code sets for window kinds, cell control kinds, input-method modes, line styles, a fill
' pattern, shape types, conditional-format types and operators, and tri-state flags. Every member
' carries an explicit value, so moving lines changes no number. Many members also carry a trailing
' comment with the value in two-digit hexadecimal. The sets are independent of one another, except
' that one line style takes its value from XlLineStyle, and the tri-state set keeps two different
' true values.
Namespace FenvaVex
#Region "CoXcelEnum"
''' <summary>
''' Values 1, 3, 4 and 5 are used and 2 is left free; CESInfo at -4129 lies far outside that run.
''' </summary>
Public Enum CESWindowType                       'Pane Type
    CESWorkbook = 1                             '01
    CESClipboard = 3                            '03
    CESChartInPlace = 4                         '04
    CESChartAsWindow = 5                         '05
    ''' <summary>
    ''' This is the only member here without a trailing value comment, and the only negative value
    ''' in this set.
    ''' </summary>
    CESInfo = -4129
End Enum
''' <summary>
''' Hidden (-3) and read-only (-1) take negative values and 0 is the general kind; 1, 2, 7 and 8
''' have no member.
''' </summary>
Public Enum CESxlEnum_ctlType
    eXlHidden = -3
    eXlReadOnly = -1
    eXlGeneral = 0
    eXlDropDown = 3
    eXlTree = 4
    eXlListSel = 5
    eXlDynamic = 6
    eXlInfoCollection = 9  '矩阵sheet列+单个单元格值
    eXlPic = 10  '图片
    eXlLink = 11  '文档或图片合集
    eXlDate = 12  '日期
    eXlSignature = 13  ' 签名域
End Enum

''' <summary>
''' The values run 0 to 10 without gaps, and the trailing comments give each in hexadecimal, such as
''' 0A for 10.
''' </summary>
Public Enum CESIMEMode
    CESIMEModeNoControl = 0                                                     '00
    CESIMEModeOn = 1                                                            '01
    CESIMEModeOff = 2                                                           '02
    CESIMEModeDisable = 3                                                       '03
    CESIMEModeHiragana = 4                                                      '04
    CESIMEModeKatakana = 5                                                      '05
    CESIMEModeKatakanaHalf = 6                                                  '06
    CESIMEModeAlphaFull = 7                                                     '07
    CESIMEModeAlpha = 8                                                         '08
    CESIMEModeHangulFull = 9                                                    '09
    CESIMEModeHangul = 10                                                       '0A
End Enum ' -> End CESIMEMode

''' <summary>
''' Every value equals the like-named XlLineStyle member: CESDash and xlDash are both -4115, for
''' example. An integer therefore carries over between the two sets unchanged.
''' </summary>
Public Enum CESLineStyle
    CESLineStyleNone = -4142
    CESDouble = -4119
    CESDot = -4118
    CESDash = -4115
    ''' <summary>
    ''' This value is taken from XlLineStyle.xlContinuous, which is 1, so changing that member
    ''' changes this one.
    ''' </summary>
    CESContinuous = XlLineStyle.xlContinuous                                                      '01
    CESDashDot = 4                                                              '04
    CESDashDotDot = 5                                                           '05
    CESSlantDashDot = 13                                                        '0D
End Enum ' -> End CESLineStyle

''' <summary>
''' Holds a single pattern code, 14.
''' </summary>
Public Enum CESPattern
    CESPatternLightUp = 14                                                      '0E
End Enum ' -> End CESPattern

''' <summary>
''' Mixed is -2, and the rest run 1 to 24 without gaps.
''' </summary>
Public Enum CESShapeType
    CESShapeTypeMixed = -2                                                      '-02
    CESAutoShape = 1                                                            '01
    CESCallout = 2                                                              '02
    CESChart = 3                                                                '03
    CESComment = 4                                                              '04
    CESFreeform = 5                                                             '05
    CESGroup = 6                                                                '06
    CESEmbeddedOLEObject = 7                                                    '07
    CESFormControl = 8                                                          '08
    CESLine = 9                                                                 '09
    CESLinkedOLEObject = 10                                                     '0A
    CESLinkedPicture = 11                                                       '0B
    CESOLEControlObject = 12                                                    '0C
    CESPicture = 13                                                             '0D
    CESPlaceholder = 14                                                         '0E
    CESTextEffect = 15                                                          '0F
    CESMedia = 16                                                               '10
    CESTextBox = 17                                                             '11
    CESScriptAnchor = 18                                                        '12
    CESTable = 19                                                               '13
    CESCanvas = 20                                                               '14
    CESDiagram = 21                                                             '15
    CESInk = 22                                                                 '16
    CESInkComment = 23                                                          '17
    CESIndependentControl = 24                                                  '18
End Enum ' -> End CESShapeType

''' <summary>
''' Values 7, 14 and 15 have no member, so a loop from 1 to 17 meets three numbers that match no
''' name here.
''' </summary>
Public Enum CESFormatConditionType
    CESCellValue = 1                                                            '01
    CESExpression = 2                                                           '02
    CESColorScale = 3                                                           '03
    CESDatabar = 4                                                              '04
    CESTop10 = 5                                                                '05
    CESIconSets = 6                                                             '06
    CESUniqueValues = 8                                                         '>08
    CESTextString = 9                                                           '>09
    CESBlanksCondition = 10                                                     '>0A
    CESTimePeriod = 11                                                          '>0B
    CESAboveAverageCondition = 12                                               '>0C
    CESNoBlanksCondition = 13                                                   '>0D
    CESErrorsCondition = 16                                                     '>10
    CESNoErrorsCondition = 17                                                   '>11
End Enum ' -> End CESFormatConditionType

''' <summary>
''' Comparison operators run 1 to 8 without gaps, with the two range tests first.
''' </summary>
Public Enum CESFormatConditionOperator
    CESBetween = 1                                                              '01
    CESNotBetween = 2                                                           '02
    CESEqual = 3                                                                '03
    CESNotEqual = 4                                                             '04
    CESGreater = 5                                                              '05
    CESLess = 6                                                                 '06
    CESGreaterEqual = 7                                                         '07
    CESLessEqual = 8                                                            '08
End Enum ' -> End CESFormatConditionOperator

''' <summary>
''' Two true values coexist: CESTrue is -1, the number Visual Basic's True converts to, while
''' CESCTrue is 1. CESFalse is 0, as False converts.
''' </summary>
Public Enum CESTriState
    CESCTrue = 1                                                                '01
    CESFalse = 0                                                                '00
    CESTriStateMixed = -2                                                       '-02
    CESTriStateToggle = -3                                                      '-03
    ''' <summary>
    ''' Declared last but given -1, so declaration order does not follow numeric order here.
    ''' </summary>
    CESTrue = -1                                                                '-01
End Enum ' -> End CESTriState
#End Region
End Namespace
