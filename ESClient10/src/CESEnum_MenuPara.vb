''' <summary>
''' The menu commands; a ribbon or menu control of a command has the id "Menu_" &amp; its value.
''' The values up to FillSign are the client's (FenvaVex.CESEnum_MenuPara); the add-in's own
''' commands follow.
''' </summary>
Public Enum CESEnum_MenuPara
    SesId
    Login
    Logout
    Setting
    ChgPwd
    SettingAgent = 6
    SettingAutoTask
    Help
    About
    TmpNew
    TmpOpenPop
    TmpOpen
    Std
    Qry
    SmsQry
    TmpNotice
    Bulletin
    Esadmin
    TmpProp
    TmpAuth
    Fld
    FldSingle
    FldMulti
    Table
    Rule
    SmsFill
    Workflow
    WorkflowRemove
    PrtProp
    TmpSave
    TmpSaveAs
    TmpClose
    MyWork
    CaseNew
    FillSelect
    CaseSave
    CaseSaveAs
    CaseClose
    ApplyRule
    Log
    FillInsRow
    FillDelRow
    FillInsColumn
    FillDelColumn
    FillLink
    FillPicture
    FillDate
    FillPopup
    FillPrevPage
    FillNextPage
    FillTempSave
    FillUntreadWI
    FillPrint
    NFSUI
    FillMerge
    FillUnMerge
    FillLinkSaveAs
    FillRelatedDocs
    ShowPic
    GatherFingerprint
    SaveLocal
    CaseEdit = 63
    CaseRedo
    DeletePic
    FillSign
    OperationGroup
    CaseCopyNew
    Unprotect
    AttachAction
    AttachActionFld
    AllActions
    FldProp
    SrcFileAdd
    Save
    Retransmit
    Print
End Enum

''' <summary>
''' 顶层菜单; the menu node of each has the id "TopMenu_" &amp; its value.
''' </summary>
Public Enum CESEnum_TopMenu
    CommandBar
    Main
    Design
    Reports
End Enum

''' <summary>
''' The kind of the active workbook.
''' </summary>
Public Enum CESEnum_BookType
    BkGeneral
    BkTmp
    BkCase
End Enum

''' <summary>
''' Excel's built-in menus and buttons by their command bar control id.
''' </summary>
Public Enum CESEnum_ExlMenu
    bPrint = 2521
    bPrintT = 4
    PrintPreview = 109
    Paste = 22
    Paste_t = 6002
    PasteSpecial = 755
    PasteValues = 370
    PasteFormulas = 5837
    PasteNoBorders = 5838
    PasteTranspose = 5839
    PasteLink = 5840
    TabFile = 30002
    TabEdit = 30003
    TabView = 30004
    TabInsert = 30005
    TabFormat = 30006
    TabTool = 30007
    TabData = 30011
    TabWindow = 30009
    TabHelp = 30010
    TabGraph = 30022
End Enum
