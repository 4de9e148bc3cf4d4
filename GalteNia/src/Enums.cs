/// <summary>
/// Declares five enumerations, each member given an explicit integer value, so a member's number
/// stays the same whatever order the members are listed in.
/// </summary>
public enum Enum_ExpDataType
{
    esDTypeNone = 0,
    esDTypeNum = 1,
    esDTypeString = 2,
    esDTypeDate = 3,
    esDTypeLogic = 4,
    esDTypeVar = 5,
    esDTypePic = 6,
    esDTypeLink = 7,
    esDTypeNText = 8,
    esDTypeComplex = 9,
    esDTypeComplex_Char = 10,
    esDTypeFpTmp = 11,
    esDTypeBoolean = 12
}

/// <summary>
/// Numbering starts at 1, so default(Enum_ParamType), which is 0, matches no named member.
/// </summary>
public enum Enum_ParamType
{
    esParamRcId = 1,
    esParamTaskName = 2,
    esParamToday = 3,
    esParamNow = 4,
    esParamUser = 5,
    esParamInputVar = 6,
    esParamRtfId = 7,
    esParamUserId = 8,
    esParamAppId = 9,
    esParamWebApiBody = 10,
    esParamProcParams = 11
}

/// <summary>
/// Values jump from 17 to 20 and from 22 to 30, so 18, 19 and 23–29 have no name, though casting
/// those integers still yields an Enum_RuleType value.
/// </summary>
public enum Enum_RuleType
{
    eRuleQry = 0,
    eRuleUpd = 1,
    eRuleNewCase = 2,
    eRuleInsDetail = 3,
    eRuleDelDetail = 4,
    eRuleSms = 5,
    eRuleMail = 6,
    eRuleDelCase = 7,
    eRuleQrySimple = 8,
    eRuleCaxQry = 9,
    eRuleCaxWriter = 10,
    eRuleMessage = 11,
    eRuleNewWord = 12,
    eRuleWebApiReader = 13,
    eRuleWebApiWriter = 14,
    eRuleUser = 15,
    eRuleProcedureQry = 16,
    eRuleProcedureExec = 17,
    eRuleExecCon = 20,
    eWiFlowCon = 21,
    eWiFldAclAdv = 22,
    eLockExp = 30
}

/// <summary>
/// P holds 0, so an unassigned field of this type reads as P.
/// </summary>
public enum Enum_SqlObjectType
{
    P = 0,
    FN = 1,
    TF = 2,
    IF = 3
}

/// <summary>
/// Numbering starts at 3, so 0, 1 and 2, including the default value, match no named member.
/// </summary>
public enum Enum_TmpAcl
{
    eAciC = 3,
    eAciU = 4,
    eAciD = 5,
    eAciR = 6,
    eAciPrt = 7,
    eAciSaveLocal = 8,
    eAciExport = 9,
    eAciW = 10,
    eAciOper = 11,
    eAciDgn = 12,
    eAciUnlock = 13
}
