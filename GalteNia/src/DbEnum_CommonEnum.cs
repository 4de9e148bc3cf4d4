using System;

/* global public enumerations [
20    CESEnum_AclType ＝＝＝ 权限类型
22    CESEnum_AppNo ＝＝＝　 程序类型
21    CESEnum_CompOp ＝＝＝ 比较符号
23    CESEnum_DBTransType ＝＝＝ 数据库事务类型 
24    CESEnum_DsType  ＝＝＝ 数据源类型 
25    CESEnum_CustomErrStart  ＝＝＝错误起始定义 
27    CESEnum_FontClass  ＝＝＝控件字体类型 
28    CESEnum_KeyName  ＝＝＝ 主键类型 
29    CESEnum_LineCap  ＝＝＝ 线的端点类型  
30    CESEnum_LogType  ＝＝＝ 日志类型 
31    CESEnum_PwdType  ＝＝＝ 密码类型 
32    CESEnum_SpecialBaseType  ＝＝＝ 基本类型 
33    CESEnum_StartType  ＝＝＝ 起始类型 
34    CESEnum_OrdType  ＝＝＝ 字段列排序 
35    CESEnum_StdListQryType  ＝＝＝ 模糊查询匹配方式
36    CESEnum_SmState  ＝＝＝ 消息状态
37    CESEnum_SmType  ＝＝＝ 消息类型
38    CESEnum_LoginType  ＝＝＝ 登录方式
39    CESEnum_BaseType  ＝＝＝ AT文法类中使用的数据库字段类型
]
*/

//. 错误起始定义
public enum CESEnum_CustomErrStart
{
    /// <summary>
    /// Several start values collide or overlap. ErrDBUtility and ErrDept are both 1000, so a code
    /// cannot tell them apart by range alone.
    /// </summary>
    ErrDBUtility = 1000,
    ErrBO = 200,
    ErrBOTable = 10100,
    ErrBoSet = 10200,
    ErrBOList = 10400,
    ErrDept = 1000,
    ErrUser = 1100,
    ErrRole = 1200,
    ErrHome = 55600,
    ErrRoleGroup = 55400,
    ErrRoleClass = 60100,
    ErrGlobalSafe = 3000,
    ErrTmpSafe = 33300,
    ErrSession = 55500,
    ErrDataDomain = 4400,
    ErrAutoId = 1500,
    ErrRule = 6300,
    ErrRuleAgent = 37200,
    ErrStdDropdown = 38700,
    ErrStdList = 36000,
    ErrStdTree = 37100,
    ErrRuleQryFillManner = 35600,
    ErrWebApi = 85800,
    ErrStdFormControl = 86100,
    ErrNothing = 0
}
//. 错误起始定义（错误起始定义)

//. 比较符号
public enum CESEnum_CompOp
{
    opEqual = 1,
    opNotEqual = 2,
    opGT = 3,
    opGE = 4,
    opLT = 5,
    opLE = 6,
    opBetween = 7,
    opLike = 8,
    opNotNull = 9,
    opNull = 10,
    opRepeat = 11,
    opCount = 12,
    // the names the list filter (frmPub_Filter) uses: it offers comp_Eq..comp_IsNull without the
    // left/right matches, and the operators up to comp_GtEq, the last comparison, take a value
    comp_Eq = opEqual,
    comp_GtEq = opLE,
    comp_IsNotNull = opNotNull,
    Eq = opEqual,
    comp_IsNull = opNull,
    comp_Like_Left = 13,
    comp_Like_Right = 14
}
//. 比较符号（全局文法)

//. 字段列排序
public enum CESEnum_OrdType
{
    eOrderByNone = 0,
    eOrderByAsc = 1,
    eOrderByDesc = 2,
    None = eOrderByNone,
    cesAsc = eOrderByAsc,
    ASC = eOrderByAsc,
    ciOrder_Descending = eOrderByDesc
}
//. 字段列排序（全局文法)

//. 模糊查询匹配方式
public enum CESEnum_StdListQryType
{
    Like = 0,
    Equal = 1,
}
//. 模糊查询匹配方式(模糊查询匹配方式)

//. 控件字体类型
public enum CESEnum_FontClass
{
    Normal = 1,
    Numerial = 2,
    DateTime = 3,
    Time = 4,
    Custom = 5
}
//. 控件字体（控件字体类型)

// 日期时间格式分类
public enum CESEnum_FontDateTimeType 
{
    Format1=1,
    Format2 = 2,
    Format3 = 3,
    Format4 = 4,
    Format5 = 5,
    Format6 = 6,
    Format7 = 7,
    Format8 = 8,
    Format9 = 9
}


// 时间格式分类
public enum CESEnum_FontTimeType
{
    Format1=1,
    Format2=2,
    Format3=3,
    Format4=4,
    Format5=5,
    Format6=6,
    Format7=7,
    Format8=8
}


//. 主键类型
public enum CESEnum_KeyName
{
    esById = 1,
    esbyname = 2,
    esByNo =3,
    /// <summary>
    /// Members share numbers: esByNo, esbylogin and esByPattern are all 3, and esByAlias and esByRt
    /// are both 4. ToString() and switch cannot tell these pairs apart.
    /// </summary>
    esbylogin=3,
    esByAlias = 4,
    esByRt = 4,
    ESKN_RTTABLEID = esByRt,
    esByPattern = 3,
    esByObjId = 5,
    esByDingUserId = 6,
    esByWxUserId = 7,
    esByWxMiniOpenId = 8,
    Login = esbylogin,
    EId = esById,
    Id = esById,
    cesId = esById,
    cesKeyName_Id = esById,
    RtId = esByRt,
    RT_ID = esByRt
}
//. 主键（主键类型)

//. 线的端点类型
public enum CESEnum_LineCap
{
    None = 0,
    Rhombus = 1
}
//. 线的端点（线的端点类型)

//. 日志类型
public enum CESEnum_LogType
{
    AutoTask = 0,
    UserOperation = 1,
    ErrorOccur = 2,
    Backup = 3,
    UserAction = UserOperation,
    Caseaction = UserOperation
}
//. 日志类型（日志类型)

//. 密码类型
public enum CESEnum_PwdType
{
    /// <summary>
    /// No explicit values: IsMd5 is 0, and the rest count up. Inserting in the middle changes any
    /// stored numbers.
    /// </summary>
    IsMd5,
    IsMd5SM4,//加盐密码
    IsSM3SM4,//加密密码
    IsSM3,//加盐密码(新增)
}
//. 密码类型（密码类型)

//. 基本类型
public enum CESEnum_SpecialBaseType
{
    num = 10,
    autoId = 11,
    str = 20,
    addr = 21,//地址文本20220401
    location=22,//定位文本20220401
    url = 23,
    fp = 24,
    dateortime = 30,
    date = 31,
    time = 32,
    dateandtime = 33,
    pic = 60,
    qrcode = 61,
    signature = 65,
    ocr = 66,
    file = 70,
    files = 71,
    MultiFile = files, eMultiFile = files
}
//. 基本类型（基本类型)

//. AT文法类中使用的数据库字段类型
public enum CESEnum_BaseType
{
    esBaseTypeNum = 1,
    esBaseTypeString = 2,
    esBaseTypeDate = 3,
    esBaseTypePic = 6,
    esBaseTypeLink = 7,
    esBaseTypeNText = 8,
    esBaseTypeFpTmp = 11,
    // the names the CAD data dictionaries' readers (CaxFunc, modCaxFunc) use
    ftNumber = esBaseTypeNum,
    ftChars = esBaseTypeString,
    ftDate = esBaseTypeDate,
    Didb_Integer = esBaseTypeNum,
    Didb_Double = esBaseTypeNum,
    Didb_String = esBaseTypeString,
    // the names the designer's data-type list uses
    cmdbNumber = esBaseTypeNum, cmdbText = esBaseTypeString, cmdbDate = esBaseTypeDate, cmdbPicture = esBaseTypePic,
    cmdbHyperLink = esBaseTypeLink, cmdbInfine = esBaseTypeNText, cmdbFigprint = esBaseTypeFpTmp,
    // the names the client's user properties use
    Number = esBaseTypeNum,
    CES_Double = esBaseTypeNum,
    CES_DateTime = esBaseTypeDate,
    IntType = esBaseTypeNum,
    Long_ = esBaseTypeNum,
    Text = esBaseTypeString,
    ShortStr = esBaseTypeString,
    Phone = esBaseTypeString,
    BigStr = esBaseTypeNText,
    Datetime = esBaseTypeDate,
    DateType = esBaseTypeDate,
    EB_DateTime = esBaseTypeDate,
    EB_Image = esBaseTypePic,
    BT_File = esBaseTypeLink,
    // The add-in's names for them.
    FtCalcRight = esBaseTypeNum, FtString = esBaseTypeLink, BsDttm = esBaseTypeDate,
    Pic = esBaseTypePic, Cbt_Image = esBaseTypePic, controlImage = esBaseTypePic,
    Link = esBaseTypeLink, Cbt_File = esBaseTypeLink, FingerPrint = esBaseTypeFpTmp,
    // the import wizard's (frmAdm_InitData)
    eString = esBaseTypeString,
    // the workbench's names for the picture and file columns
    tPICTURE = esBaseTypePic, B_ESInfo3_Picture = esBaseTypePic, tFILE = esBaseTypeLink, B_ESInfo3_File = esBaseTypeLink, File = esBaseTypeLink,
    // the index designer's names for the types no key can hold
    cesImage = esBaseTypePic, cesLongChar = esBaseTypeNText, cesLongBinary = esBaseTypeFpTmp,
    // the dynamic banner's names for the fields a banner may filter by
    ESBaseString = esBaseTypeString, ESBaseDate = esBaseTypeDate, ESBaseInteger = esBaseTypeNum,
    // the field pickers' name for numbers
    BT_Num = esBaseTypeNum,
    // the registered-table dialog's names: a picture, an attached file, plain and long text
    PicAttach = esBaseTypePic, Appendix = esBaseTypeLink, PlainText = esBaseTypeString, LongText = esBaseTypeNText,
    // the field standard and format dialogs' names; counters, yes/no, diagrams and lists are kinds no data type here has
    BaseType_Oline = esBaseTypePic, PicFile = esBaseTypePic, Numeric = esBaseTypeNum, CESBT_Numeric = esBaseTypeNum, Date = esBaseTypeDate,
    CESBT_DateTime = esBaseTypeDate, MultiOption = esBaseTypeString, CESBT_Counter = 4, CESBT_Boolean = 5, esBaseTypeDiagram = 9, CESEnum_BaseType_List = 10,
    // the formulas' input dialog's names
    CESEnm_DataType_Int = esBaseTypeNum, CESEnm_DataType_DateTime = esBaseTypeDate,
    // the additional properties' names; a measured value is no type of this list
    ESB_Digit = esBaseTypeNum, ESB_Char = esBaseTypeString, ESB_DateTime = esBaseTypeDate,
    ESB_Image = esBaseTypePic, Image = esBaseTypePic, ESB_File = esBaseTypeLink, ESB_MeasurementValue = 12,
    // the form-control standard's names for the kinds its option fields may be
    ciBase_Int = esBaseTypeNum, ciBase_Real = esBaseTypeNum, ciBase_Char = esBaseTypeString, ciBase_Boolean = CESBT_Boolean,
    // the reminders' date fields
    EBT_DateDetail = esBaseTypeDate,
    // the export of the records' pictures and attachments (frmRun_ExportLinkPic)
    TinyLinkPic = esBaseTypePic, TinyLinkAttach = esBaseTypeLink,
    // the WebApi definitions' names (frmAdm_WebApiNew); a binary value as a fingerprint's
    String = esBaseTypeString, eInteger = esBaseTypeNum, ePicture = esBaseTypePic, eText = esBaseTypeNText, Blob = esBaseTypeFpTmp,
    // and the first WebApi dialog's (frmAdm_WebApi): texts, times, numbers
    Const_TypeString = esBaseTypeString, Const_TypeTimestamp = esBaseTypeDate, const_TypeNumber = esBaseTypeNum
}
//. AT文法类中使用的数据库字段类型（数据库字段类型)

//. 消息状态   
public enum CESEnum_SmState
{
    /// <summary>
    /// smAll is 0, so here the "all" filter is also the default value, unlike CESEnum_FWSendState
    /// where All is -1.
    /// </summary>
    smAll = 0,//."None
    smwait = 1,//smWait
    smSucc = 2,//smSucc
    smFail = 3,//smFail
    smRecv = 4,//可接收
    // the names the client's system management uses
    Baned = smwait,
    CESEnum_SmState_ToSend = smwait,
    submited = smSucc,
    sendSucc = smSucc,
    CESEnum_SmState_Sended = smSucc,
    failed = smFail,
    sendFail = smFail,
    Received = smRecv,
    CESEnum_SmState_Sending = 5,
    record = 6,
    Resend = 7
}
//. 消息状态（消息状态)

//. 消息类型
public enum CESEnum_SmType
{
    smWi = 1,
    smDm = 2,
    smQuery = 3,
    smQryRmd = 4,
    smVerify=5//验证码
}
//. 消息类型（消息类型)

//. 登录方式
public  enum CESEnum_LoginType
{
	/// <summary>
	/// logUnknow is -1, so the following members start at 0 with logPC. Reordering changes stored
	/// login types.
	/// </summary>
	logUnknow = -1,
	logPC ,
	logESWeb ,
	logIESWeb ,//'UNUSED_PARA 20120821
	logWx ,
	logIOS,
	logAndroid,
	logWxMp,
	logDing,
	logWxMini,
	logESBI,
    logWpsJsCln,//wps.et
    UidPwd = logPC,
    // the names the client's session list uses
    CESEnum_LoginType_PC = logPC,
    CESEnum_LoginType_Web = logESWeb,
    CESEnum_LoginType_APP = logIESWeb,
    CESEnum_LoginType_Wxqy = logWx,
    CESEnum_LoginType_IOS = logIOS,
    CESEnum_LoginType_Android = logAndroid,
    CESEnum_LoginType_WxGzh = logWxMp,
    CESEnum_LoginType_DingTalk = logDing
}
//. 登录方式（登录方式)

//. 登录错误结果
public enum CESEnum_LoginErrResult
{
    kLoginNoError = 0,
    kLoginError = 1,
    kLoginVersionLower = 2,
    kLoginUserLocked = 3,
    kLoginConn = 4,
    kLoginNeedFp = 5,
    kLoginUsernameBlank = 6,
    kLoginPwdError = 7,
    kLoginPwdExpired = 8,
    kLoginDbVersionError = 9,
    kLoginRdIsZero = 10,
    kLoginUserNotExists = 11,
    kLoginUserLoginedFromOtherIP = 12,
    kLoginIpNotValid = 13,
    kLoginAcctCanNotUse = 14,
    kloginNeedVerCode = 15,
    kloginVerCodeErr = 16,
    kloginVerCodeExpireTime = 17,
    kLoginNeedTransError = 18,
    kLoginLdapUserPwdNoEnc = 19,
    kLoginPwdTypeIsNotSm3 = 20,
    kLoginMacNotValid = 21,
    // The names the client (FenvaVex) uses.
    FpMatchFailed = kLoginNeedFp,
    UidEmpty = kLoginUsernameBlank,
    OtpAuthFailed = kloginNeedVerCode,
    ERR_VERCODEWRONG = kloginVerCodeErr,
    ERR_VERCODEEXPIRED = kloginVerCodeExpireTime,
    PwdAndUidNotMatched = 22,
    OtpSeedEmpty = 23
}
//. 登录错误结果（登录错误结果)


//. 数据源类型
public enum CESEnum_DsType
{
    AppDb,//'"appDb"
    ForeignDB,// '"foreign"
    Apphisdb,// '"apphisdb"  20181007 增加
    // the registered-table dialog's and the designer's names for a database source (frmSys_ds keeps its sources as 0)
    ESDataSource = AppDb, CES_DSTYPE_DBMS = AppDb
}
//. 数据源类型（数据源类型)

//--------------
//.开始节点类型
public enum CESEnum_StartType
{
    stToRec,
    stToMap,
    stToModule
}
//.开始节点类型（开始节点类型)

//XC_流程图#7 旁边标签只有图片的触发条件
public enum CESEnum_PicOrLink
{
	none , //'连接设置为图片设置按钮为可见且禁用; 连接设置为文本链接设置按钮为不可见 
	ePic , //'连接设置为图片设置按钮为可见
	eLink,  //'连接设置为文本链接设置按钮为不可见
	Pic = ePic, PL_PICTURE = ePic, Link = eLink, PL_LINK = eLink  // the add-in's names
}

public enum CESEnum_NodeOpType
{
	opNone = 0, 
	opRtCaseNew,  
	opToBannerItem,  
	opToWeb,  
	opRunApp,
    opToMap //202103增
}

//导航图按钮内置图标ID
public enum CESEnum_BannerBuiltInId
{
	Custom=0,//-自定义（路径）
	Navigation, 
	System, 
	Design, 
	RepCaseData, 
	NFS, 
	DocManage, 
	BI
}

//. 数据库事务类型
public enum CESEnum_DBTransType
{
    NotUseTrans,        //"notUseTrans"
    LocalTrans,         //'"localTrans"
    DistributedTrans    //'"distributedTrans"
}
//. 数据库事务类型（数据库事务类型)



//. 程序类型
public enum CESEnum_AppNo
{
    AdminConsole = 0,   //'"AdminConsole"
    ExcelClient,        //'"ExcelClient"
    Web,                //'"Web"
    WebUpload,          //'"WebUpload"
    SysConsole,         // '"SysConsole"
    Service,            //'"Service"
    QzBI                // '"QzBI"
}
//. 程序类型（程序类型)


//. 客户机类型
public enum CESEnum_ModemType
{
    isGSM,
    isCDMA
}
//. 客户机类型（客户机类型)



public enum CESEnum_IdPartType
{
    FixText=1, //固定文本
    sysVar = 2, //系统变量
    dateVar = 3, //日期控件等
    Num = 4, //数字序列
    thisCaseVar=5, //本表字段
    // the field standard dialog's names
    CESEnum_IdPartType_FixedText = FixText, CESEnum_IdPartType_SystemVariable = sysVar, CESEnum_IdPartType_DateVariable = dateVar,
    CESEnum_IdPartType_SequentialNo = Num, CESEnum_IdPartType_FldValue = thisCaseVar
}

public enum CESEnum_IdSysVar
{
    DeptNo = 1, deptName = 2, DeptDispName = 3, DeptFullName = 4,
    OrgNo = 5, OrgName = 6, OrgDispName = 7, OrgFullName = 8,
    userName = 9, userLogin = 10,
    /// <summary>The last of the organisation variables (the field standard dialog numbers their texts from it).</summary>
    CESEnum_IdSysVar_Year = OrgFullName
}


public enum CESEnum_StdFldOp
{
    sfUnknown,
    sfDropdown,   //下拉框，值可以修改
    sfTreeGrade,  //左侧树(分级)
    sfTreeId,     //左侧树(id)
    sfTreeK,      //左侧树(id)
    sfTreeFk,     //左侧树(id)
    sfTreeDisp,   //左侧树(显示值)
    sfTreeRtn,    //左侧树(存储值)
    sfList,       //带模糊查询框的(标准查找)
    /// <summary>
    /// The explicit 10 makes the next two members 11 and 12. Value 9 (sfList) stays just below it.
    /// </summary>
    sfDropdownOrder=10,  //下拉框，值不可以修改          %:+sfDropdownOrder
    sfFormControl,  // 表单框（单件元器件）   /20190606
    sfFormControlOrder,// 只读表单框（单件元器件）    %:+sfFormControlOrder
}

// 表单框控件类型
public enum CESEnum_StdFormControlType
{
    Checkbox = 0,
    Radiobox = 1,
    // The names the Excel add-in uses.
    StdFormControlType_CheckBox = Checkbox,
    StdFormControlType_OptionButton = Radiobox
}

public enum CESEnum_AclType//ok
{
    /// <summary>
    /// empty (0): no ACL check; the ACL types start at 1.
    /// </summary>
    empty = 0,
    CreDir=1, 
    DownLoadFile, 
    DownLoadFolder, 
    UpLoadFile, 
    UpLoadFolder,
    // the add-in's names for them
    DownFile = DownLoadFile, DownFolder = DownLoadFolder, writeFile = UpLoadFile, createFile = UpLoadFolder
}


//. 数据统计标示
public enum CESEnum_StatisticType
{
    All = 0,
    Sum = 1,
    Average = 2
}
//. 数据统计标识


//. 附加字段控件的类型
public enum CESEnum_AttchFldType
{
    None = 0,
    ComputeFld = 1,
    JoinFld = 2,
    // the names the table designer's dialogs use
    CESEnum_RtTableAttchFld = ComputeFld,
    Join = JoinFld
}
//. 附加字段控件类型

public enum CESEnum_DataFormat_Usefor
{
    Tmp = 0,
    Word = 1,
    Qry = 2,
    Shape=3,
    AttchFld = 4
};

//. 样式类型

//. 系统样式的类型
public enum CESEnum_BGImgLayout
{
    Tile = 1,    //平铺
    Center = 2,  //居中
    Stretch = 3,
    Zoom = 4,
    Fill = 5
}
//. 样式类型（样式类型)


//. 回退输出文件类型
public enum  CESEnum_ExportFileType
{
    WordOrExcelOnly = 0,
    PdfOnly = 1,
    All = 2,
    // The Excel add-in's kinds of export: the book as a spreadsheet, as the report's PDF, as the
    // opinion PDF (which keeps the spreadsheet beside it), or as the local file it is.
    Z_Excel = WordOrExcelOnly,
    Z_Pdf_Report = PdfOnly,
    Z_Pdf_Opinion = 3,
    LocalFile = 4,
    // what a Word template's documents are made as: Word (.docx) or PDF
    doc = WordOrExcelOnly,
    pdf = PdfOnly,
    openxml = 5
}
//. 回退输出文件类型（回退输出文件类型)


//. 报表输出方式
public enum CESEnum_RmdNoticeType
{
    none = 0,
    news = 1,
    email = 2,
    sms = 3
}

    //. 报表输出方式（报表输出方式)


//. 指纹匹配分析的范围的枚举
public enum CESEnum_ScopeOfFpMatch
{
    kUserOnThisSession = 0,
    kUsersCanLoginWithFp = 1,
    kUsersThisWiTodo = 2,
    kUsersInFldScope = 3
}
//. 指纹匹配分析的范围的枚举（指纹匹配分析的范围的枚举)

//. 指纹匹配用户的字段意义的枚举
public enum CESEnum_FldMeanForFpMatch
{
    kMatchUserName, // 用户姓名的字段 "MatchUserName"
    kMatchUserLogin,// 用户登录名的字段 "MatchUserLogin"
    kMatchDeptNo,   // 部门编号的字段 "MatchDeptNo"
    kMatchDeptFullName, // 部门全称  "MatchDeptFullName"
    kMatchRoleName  // 角色名称 "MatchRoleName"
}
//. 指纹匹配用户的字段意义的枚举（指纹匹配用户的字段意义的枚举)

//. 指纹匹配成功后返回数据的类型的枚举
public enum CESEnum_RtnTypeOnFpMatched 
{
    kRtnUserName,       // 返回id对应的字段的值中用户名的字段的值 "MatchedRtnUserName"
    kRtnUserLogin,      // 返回id对应的字段的值中用户登录名的字段的值 "MatchedRtnUserLogin"
    kRtnConst           // 返回一个常数 "MatchedRtnConst"
}
//. 指纹匹配成功后返回数据的类型的枚举（指纹匹配成功后返回数据的类型的枚举)
  
//. 规则中查询的中断条件判断的方式的枚举
public enum CESEnum_RuleQryStopCondJudgeAt
{
    AfterExec = 0,      //指查询完数据库后进行中断条件的判断
    BeforeExec = 1,     //指查询数据库前进行中断条件的判断
    // the stored-procedure formulas' names
    esRQStopCondJudgeAt_AfterExec = AfterExec, esRQStopCondJudgeAt_BeforeExec = BeforeExec,
    csRQSCJA_AfterEachExec = AfterExec, csRQSCJA_BeforeEachExec = BeforeExec,
    enumStopCondJudgeAtEndOfQry = AfterExec, enumStopCondJudgeAtStartOfQry = BeforeExec
}
//. 规则中查询的中断条件判断的方式的枚举（规则中查询的中断条件判断的方式的枚举)

public enum CESEnum_StatisticPos
{
    BelowTable,     //数据统计标识的位置为表下方 "BelowTable"    
    AboveTable      //数据统计标识的位置为表上方 "AboveTable"
}

public enum CESEnum_UserSelState
{
    //..//选择决定
    IsAppointToDef = 0,  //."同事指定到默认值   "appointToDef"
    IsSelectFromApp = 1,   //.可以选择       "selectFromApp"
    IsRemainDef = 2,  //."采用默认值(不可变)
    IsNone = 3  //."不设置
}

public enum CESEnum_JoinType
{
    autoJoin,       //. 系统自动决定: srcEdit置为select，dstEdit置为blank
    mergeJoin,      //. 归并连接(标准JOIN语句)，srcEdit可编辑
    hashJoin,       //. 互相关子查询(IN语句)，srcEdit不可编辑
    loopJoin        //. 循环连接(EXISTS语句)，srcEdit不可编辑
}

    public enum CESEnum_LocType
    {
        other=0,//其它方式
        ESB_Loc_NA = other,
        address=1,//地址
        location=2,//定位字符
        esLoctypeNone = other,
        eNone = other,
        Const_StringEnum = other
    }

// 工作单图片的用途
public enum CESEnum_CasePicUseFor
{
    caseForm = 0,
    addProp = 1
}

// 交叉表标记
public enum CESEnum_CrossTabMark
{
    Data = 0,
    Row = 1,
    Col = 2
}

// 交叉表显示方式
public enum CESEnum_CrossTabShowType
{
    ByDataCount = 0,
    ByRowCol = 1
}

// 移动端首页
public enum CESEnum_MbFirstPage
{
    Work = 0,
    Todo = 1,
    // The names the client (FenvaVex) uses.
    CESMbFirstPageWork = Work,
    CESMbFirstPageTodo = Todo
}

public enum CESEnum_UnitSecType
{
    /// <summary>
    /// Values start at 1, while CESEnum_UnitSecRuleType below starts at 0.
    /// </summary>
    esSecondTime = 1, //- 时间/小时/分钟/秒
    esSecondIrregular, //- 不规则时间
    esRecent //- 最近时间
}
public enum CESEnum_UnitSecRuleType
{
    esSecondWrk = 0, //- 工作时间
    esSecondNatr,//- 自然时间
    esSecondFixTime,//- 在几点
    esSecondTo//- 到几点
}
