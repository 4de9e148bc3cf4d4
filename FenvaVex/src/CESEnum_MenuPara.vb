' Menu command codes numbered from 0 in declaration order; at two points an explicit value
' restarts the count.
Namespace FenvaVex
Public Enum CESEnum_MenuPara
    SesId
    Login
    Logout
    Setting
    ChgPwd
    ''' <summary>
    ''' The explicit 6 leaves 5 unused, and the members after it count on from 7.
    ''' </summary>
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
    ''' <summary>
    ''' SaveLocal is 61, so the explicit 63 leaves 62 unused; CaseRedo is 64 and FillSign 66.
    ''' </summary>
    CaseEdit = 63
    CaseRedo
    DeletePic
    FillSign
End Enum
End Namespace
