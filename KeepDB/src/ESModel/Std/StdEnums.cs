/// <summary>
/// The kinds of data standard (ES_Std.StdType) and of standard class (ES_StdClass.StdType); the
/// further names are the other names the callers give the same kind.
/// </summary>
public enum CESEnum_StdType
{
    StdTable = -2, StdView = -1,
    Unknown = 0, NoStd = 0, stdTypeUnknown = 0, S_all = 0, emAll = 0,
    SysVarible = 1, SysVar = 1, emVirable = 1, emFillStdTypeSysVar = 1,
    AutoId = 2, StdAutoId = 2, EAutoNum = 2, emAutoId = 2, CESEnum_StdType_AutoId = 2, Fstd_Sequence = 2,
    Dropdown = 3, StdDropdown = 3, ESC_ENUMSTDS = 3, EDropList = 3, emDropList = 3, CESEnm_StdType_Dropdown = 3, Dropdown_List = 3, Dict = 3, EST_Fill = 3,
    Tree = 4, StdTree = 4, Group = 4, ESC_PATHMASKSTDS = 4, ETree = 4, emTree = 4, EST_Tree = 4, TreeStd = 4, StdType_Tree = 4, stdTypeTree = 4,
    Link_Tree = 4, PopupTree = 4, CESEnm_StdType_Level = 4, LvStd = 4, CESEnm_StdType_District = 4,
    List = 5, StdList = 5, ESC_ARRAYSTDS = 5, eStd_List = 5, emList = 5, EListSelect = 5, PopupList = 5, stdTypeListView = 5,
    CESEnum_StdType_ListSelect = 5, EST_Field = 5, CESEnm_StdType_ListFill = 5,
    Dynamic = 6, StdType_Pop = 6,
    CollectEquip = 7, MSMap = 7, emDeviceDataCollector = 7, eScanInfoCollection = 7, IDCardReader = 7,
    CESEnum_StdType_IdCardReader = 7, emCollectionTreeStd = 7, CES_Devmodel = 7,
    Sign = 8, Signature = 8, emEsignature = 8, CESEnum_StdType_ESignature = 8, emSignatureTreeStd = 8, CES_Seal = 8,
    BarCode2d = 9, Barcode_2d = 9, StdBarCode = 9, e2DBarcode = 9, StdType_BarCode = 9, CESEnum_StdType_BarCode = 9, CES_Bcode = 9,
    User = 10, StdUser = 10, CESEnm_StdType_UserInfo = 10, User_Define = 10,
    EXYValue = 12,
    SubForm = 11, Standard_SubForm = 11, ciSTFormControl = 11, stdFormControl = 11, CESEnum_StdType_FillForm = 11,
    // the class order dialog's names (frmDgn_StdClassOrder) of the auto-id, drop-down, list and tree kinds
    CES_Ele = 2, CES_Data = 3, CES_Sign = 5, CES_Resource = 4,
    // Fields the system fills and the add-in's other kinds.
    CreateTime = 30, RegTime = 30, ModTime = 31, SavTime = 31, SysUpdTime = 31, SysUpdOperName = 32, Fstd_EntryCount = 33,
    att_Relation = 34, stdApproval = 35, stdOCRFld = 36,
    // the field standard dialog's names: a value the system fills again, standards chosen by condition, no standard
    Repeat = 1, CESEnum_StdType_NumCalc = 1, CompositValue = 6, CESEnum_STDTYPE_STR = 0,
    // the drop-down (its values typed in too) and the standards chosen by condition (their condition column)
    CESEnum_StdType_ListMulti = 3, CESEnum_StdType_ListCalc = 6,
    // the batch dialogs' (frmRun_BatchDealWi): a drop-down's values offered, a system variable (the user's info) filled in
    StdType_Std = 3, StdType_Funcmode = 1,
    // the Word field standard dialog's: no standard chosen yet (it opens the picker at once)
    eStd_Nth_Ntuple = 0
}

/// <summary>What a query field's value links to.</summary>
public enum Enum_LinkType
{
    LT_None = 0, ELT_None = 0, eNoLink = 0, LinkTypeNone = 0,
    LT_fixTemplate = 1, LT_CondTemplate = 2, linkToUrl = 3, Lt_Web = 3, LinkToExe = 4, linkToRt = 5,
    Lt_Specification_QryRt = 5, LinkToExp = 6, Lt_NFS = 7
}

/// <summary>The kinds of a user's recent items (templates filled, templates designed, queries, the sound bar
/// code setting); the designer (Uo_Design, frmDgn_Tables) and the add-in's template opening name the designed ones
/// Template, tmp1BaseRecentRt and Tmp.</summary>
public enum Enum_URecType
{
    URecType_fill_template = 1, Template = 2, Tmp = 2, tmp1BaseRecentRt = 2, QryRec = 3, urt_Qry = 3, CMSoundBarCode = 4
}

/// <summary>What an expression is used for (flags; esExpForAll: every use).</summary>
[System.Flags]
public enum Enum_esExpUseFor
{
    esExpForAll = 0,
    UsedFor_Common = 1, eufCommon = 1, also = 1,
    esExpUseFor_Formula = 2,
    esExpUseFor_MakeBPFld = 4,
    UF_FldDefault = 8,
    ciUseFor_DataCondition = 16, exForSql = 16,
    csESExpUseFor_RuleConds = 32, ES_EXP_RULE_WHERE = 32, esExp_WebApiReaderFilterCond = 32,
    ES_EXPR_EXEC_COND = 64, esExp_RuleExecLogicExp = 64, esExpUseForCaxControlCond = 64,
    VIEWDEFINE = 128, EExpForReadview = 128,
    eReportProduce = 256,
    esExpUseForDataTabCalc = 512, ssefAttchCalc = 512,
    ufDs = 1024, eupForDsValueFill = 1024,
    ufTRSmsQry = 2048
}

/// <summary>The date part of an auto-id (its text is resource 53633 + the value).</summary>
public enum CESEnum_YmdStyle { YYYYMMDD = 0, YYYYMM = 1, YYYY = 2, YYMMDD = 3, YYMM = 4, YY = 5 }

/// <summary>How a tree standard's nodes return: by text only (0), by their code (1) or by a key field (2).</summary>
public enum CESEnum_TreeStyle { TextOnly = 0, Coded = 1, Keyed = 2 }

/// <summary>How an auto-id field gets its number: made by the system, the highest used plus one, or by its expression (bar code).</summary>
public enum CesEnum_AutoIdGen
{
    IdGenMercury = 0, CESEnum_AutoIdGen_AutoGen = 0, IdGenCalcMax = 1, CESEnum_AutoIdGen_InputNewId = 1, IdGenExp = 2, CESEnum_AutoIdGen_BarCode = 2
}

/// <summary>The part of an auto-id that a field of the form fills (CESEnum_IdPartType.thisCaseVar).</summary>
public enum CesEnum_AutoIdGenBindType { IdGenStyleBinded = 5 }
