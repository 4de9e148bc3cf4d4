namespace KeepDB
{
    /// <summary>
    /// 定义规则类别
    /// </summary>
    public enum Enum_RuleType
    {
        /// <summary>
        /// 案件查询规则
        /// </summary>
        eRuleQry = 0,
        /// <summary>A Word template's query formula (frmDgn_RulesWord).</summary>
        TBL_COL = eRuleQry,

        /// <summary>
        /// 案件规则
        /// </summary>
        eRuleUpd = 1,

        /// <summary>
        /// 新建案件规则
        /// </summary>
        eRuleNewCase = 2,

        /// <summary>
        /// 新增明细规则
        /// </summary>
        eRuleInsDetail = 3,

        /// <summary>
        /// 删除明细规则
        /// </summary>
        eRuleDelDetail = 4,

        /// <summary>
        /// 短信规则
        /// </summary>
        eRuleSms = 5,

        /// <summary>
        /// 邮件规则
        /// </summary>
        eRuleMail = 6,

        /// <summary>
        /// 删除案件规则
        /// </summary>
        eRuleDelCase = 7,

        /// <summary>
        /// 案件查询规则
        /// </summary>
        eRuleQrySimple = 8,

        /// <summary>
        /// CAX读取规则：打开文件
        /// </summary>
        eRuleCaxQry = 9,

        /// <summary>
        /// CAX写入规则：保存文件
        /// </summary>
        eRuleCaxWriter = 10,

        /// <summary>
        /// 消息
        /// </summary>
        eRuleMessage = 11,

        /// <summary>
        /// 创建附件
        /// </summary>
        eRuleNewWord = 12,

        /// <summary>
        /// WebApi请求规则：读取
        /// </summary>
        eRuleWebApiReader = 13,
        /// <summary>
        /// WebApi请求规则：推送
        /// </summary>
        eRuleWebApiWriter = 14,
        /// <summary>
        /// 用户规则：检查、创建、更新、删除
        /// </summary>
        eRuleUser = 15,
        /// <summary>
        /// SQL标量函数规则：取数
        /// </summary>
        eRuleProcedureQry = 16,
        /// <summary>
        /// SQL存储过程规则：执行
        /// </summary>
        eRuleProcedureExec = 17,

        /// <summary>
        /// 简单执行条件
        /// </summary>
        eRuleExecCon = 20,
        /// <summary>
        /// 流程跳转条件
        /// </summary>
        eWiFlowCon = 21,
        /// <summary>
        /// 高级字段权限控制
        /// </summary>
        eWiFldAclAdv = 22,

        /// <summary>
        /// 锁定
        /// </summary>
        eLockExp = 30,

        // The names the client's formula designer uses for the same kinds.
        RTypeDgn = eRuleQry,
        // the stored-procedure fetch formula's names: frmDgn_RuleProcedure gives esDBProxy its fetch page,
        // frmDgn_RuleProcedure_Fld etQuery its fills; the other kind (eRuleProcedureExec) only runs its procedure
        etQuery = eRuleProcedureQry,
        esDBProxy = eRuleProcedureQry,
        RTypeDgn_Put = eRuleUpd,
        RTypeDgn_Switch = eRuleNewCase,
        RTypeDgn_PutDT = eRuleInsDetail,
        RTypeDgn_PutDtDelOneGrp = eRuleDelDetail,
        RTypeDgn_SMS = eRuleSms,
        RTypeDgn_Email = eRuleMail,
        RTypeDgn_Label = eRuleDelCase,
        // The workflow designer's names of the formulas that only read (its read grid).
        Readable = eRuleQry,
        Deadline = eRuleQrySimple,
        RTypeDgn_LookUp = eRuleQrySimple,
        RTypeDgn_CadReader = eRuleCaxQry,
        RTypeDgn_WriteFSO = eRuleCaxWriter,
        RTypeBackwriteFSO = eRuleCaxWriter,
        RTypeDgn_NewMsg = eRuleMessage,
        RTypeDgn_NewWord = eRuleNewWord,
        RTypeDgn_Summary = eRuleUser,
        RuleNewCase = eRuleNewCase,
        RuleMap = eRuleDelCase,
        // The template pickers' names: the template a record is made in / deleted from, the Word
        // template a document is made from (frmDgn_Rule_SelTmp), the other template's detail table
        // whose rows are deleted / appended (frmDgn_Rule_TableOnTmp).
        emTmpNew = eRuleNewCase,
        emTmpDel = eRuleDelCase,
        emTmpAdjustWord = eRuleNewWord,
        ERTT_TableOnTmp = eRuleDelDetail,
        ERTT_TransToTmp = eRuleInsDetail,
        // the kind that writes into a table (DestTab) of the template, as a template's save-as renames it
        ManidulateDt = eRuleUpd
    }
}
