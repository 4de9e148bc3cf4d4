/*
 * Enumerations for the IM server's message handling: message kinds and operations, send states for
 * HTTP SMS and for queued messages, the sender channel, the session and work-item operation codes,
 * the source a queued message comes from and the client it is sent to.
 */
namespace ES2_Im_Server
{
    //. 消息设计方式
    //. 消息类型
    public enum CESEnum_IMmsgType
    {
        msgGeneral = 0,//. 一般消息  
        msgEsop = 1//. 操作消息  
    }
    //. 消息设计方式（消息类型)

    public enum CESEnum_FWSendState
    {
        /// <summary>
        /// All is -1, outside the three send states 0 to 2, so it never equals a real state.
        /// </summary>
        All = -1,
        Wait = 0,//. 等待HTTP短信发送   "Wait" is the same as esNotDefined
        Succ = 1,//. HTTP短信发送成功
        Fail = 2,
    }

    /// <summary>
    /// The members have no explicit values, so isSmsModem is 0 and isSmsHttpPlatform is 1;
    /// inserting a member before them shifts both.
    /// </summary>
    public enum CESEnum_SmsSenderType
    {
        isSmsModem,
        isSmsHttpPlatform,
    }

    /// <summary>
    /// The numbering starts at 1, so 0 is not a member of this enum.
    /// </summary>
    public enum CESEnum_IMmsgOp
    {
        todo = 1,
        autoCmd = 2
    } //. 消息发送类别（消息操作类型）


    //. 消息状态
    public enum CESEnum_IMesop
    {
        esopNone = 0,
        esopLogin = 1,
        esopLogout = 2,
        esopSubmitWi = 3,
        esopDelWi = 4,
        esopSchChange = 5,
        esopSesTerminate = 6,
        esopServiceStop = 7,
        esopSessionTimeout = 8,
        esopTerminateIP = 9,
        esopUntreadWi = 10,
        esopRuleMessageApply = 11,//规则消息更新
        esopImMsg = 12,
        esopFw = 13,
    }
    //. 消息状态（消息操作类型)

    public enum CESEnum_ImQSendState
    {
        notSend = 0,//. 发送前的状态  
        succ = 1,//. 发送后---成功  
        err = 2//. 发送后---错误  
    }
    //. 消息发送状态（消息状态)

    public enum CESEnum_ImQSourceType
    {
        /// <summary>
        /// SendMsg2Wx in modWebService sends autoCmd, ruleMessageApply, caseFill, regAudit,
        /// smartRmd and autoCommitErr to the reminder method and wfBack, wfTodo and wfDeadLine to
        /// the work-item method; it refuses every other source.
        /// </summary>
        autoCmd = 0,
        ruleMessageApply = 1,

        wfBack = 2,
        wfTodo = 3,
        wfDeadLine = 4,

        afterImLogin = 5,
        afterImLogout = 6,
        onlineUsers = 7,
        imMsg = 8,
        CESE_IST_TASK = 9,  //任务消息: SourceId 为 TaskId

        imAlreadyLogin = 10,
        imLoginSucc = 11,
        imAddContact = 12,
        imRemoveContact = 13,
        imFileWillSend = 14,
        imFileAcceptRec = 15,
        imFileRefuseRec = 16,
        imFileSend = 17,
        imFileCancel = 18,
        imDisconnect = 19,

        caseFill = 20,      //用户在线填报
        regAudit = 21,          //用户注册、实名认证、信息修改审核

        smartRmd = 22,            //智能催办插件  202111增加

        ///警告：由于AutoCommit命令需要隔离，隔离是独立事务提交，因此很可能出现主做残后命令成功提交的情况，这时，指示命令执行后设置的值将会丢失
        ///        建议执行AutoCommitCommnd之后一定要确认当前工作项是否存在！这种情况说方AutoCommit前存在，工命令提交后不存在，说明提交成功了！
        autoCommitErr = 23, //自动提交命令时指示会话命令设置的值丢失
    }
    //. 消息发送的来源  

    public enum CESEnum_ImQTarget
    {
        client = 0,//. to TCP_Im_Client   "client" = App 202008
        app = 1,//. to ES_Im_App   PC端   202008 改
        all = 2
    }
    //. 发送消息的目标（消息类型）


}
