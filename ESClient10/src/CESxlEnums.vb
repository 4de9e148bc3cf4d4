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

''' <summary>
''' The add-in's file formats of a template or form; xls is 0, as xlOperator.saveBook takes it.
''' </summary>
Public Enum CESEnum_fileFormat
    fmUnknow = -1
    xls = 0
    xlsx = 1
    xlsm = 2
    xlsb = 3
    ModelDoc = 4
    ff_Xls = xls
    Z_fmt_Xls = xls
    [default] = xlsx
    DefaultFileFormat = xlsx
    XlsmFileFormat = xlsm
    XlsbFileFormat = xlsb
End Enum

''' <summary>
''' How a field's cells are filled: hidden, read-only (-1), typed, or through a picker; the pickers
''' from ctlTreeFrom to ctlMultiTreeAll pop up over the cell. The numbers are the client's
''' (CESxlEnum_ctlType in FenvaVex).
''' </summary>
Public Enum CESxlEnum_ctlType
    ctlHidden = -3
    ctlReadOnly = -1
    ctlGeneral = 0
    CTRL_TYPE_MANUAL_SELECT = 3
    ctlTreeFrom = 4
    CTRL_TYPE_TREE_VIEWER_DN = 4
    CTRL_TYPE_LIST_VIEWER_DN = 5
    ctlPopBox = 6
    ctlHierarchy = 7
    ctlFldstd = 8
    CTRL_TYPE_INFO_Collection = 9
    ctlMultiTreeAll = 9
    ctlPicture = 10
    ctlAddLink = 11
    ctlTimePop = 12
    CTRL_TYPE_SIGN = 13
    CTRL_TYPE_OCR = 14
End Enum

''' <summary>The add-in's other names of field control types (CESxlEnum_ctlType's values) and a button field.</summary>
Public Enum CESEnum_CtrlType
    tmpPic = CESxlEnum_ctlType.ctlPicture
End Enum

Public Enum CESEnum_CtlType
    BB_CTRLTYPE_SIGN = CESxlEnum_ctlType.CTRL_TYPE_SIGN
End Enum

Public Enum CESEnum_CellType
    Btn = 15
End Enum

''' <summary>What the add-in runs in (AppInstance.Host): Excel, WPS, or the mobile client.</summary>
Public Enum CESEnum_AppHost
    AppHostExcel = 0
    AppHostWps = 1
    AppHostMobile = 2
End Enum
