Namespace FenvaVex
''' <summary>
''' Every member has an explicit value, 0 to 82 with no gaps; some names share a value. Reordering lines therefore changes no
''' number, but a new member needs a value not yet taken.
''' </summary>
Public Enum SMTvType
    Org = 0

    ''' <summary>
    ''' 内部部门
    ''' </summary>
    ''' <remarks></remarks>
    Dept = 1

    ''' <summary>
    ''' 外部部门
    ''' </summary>
    ''' <remarks></remarks>
    OuterDept = 2

    ''' <summary>
    ''' 全局角色
    ''' </summary>
    ''' <remarks></remarks>
    Role = 3

    ''' <summary>
    ''' 局部角色
    ''' </summary>
    ''' <remarks></remarks>
    RoleGroup = 4

    User = 5

    ''' <summary>
    ''' 部门岗位人员
    ''' </summary>
    ''' <remarks></remarks>
    UserDept = 6

    Security = 7

    Sess = 8

    ''' <summary>
    ''' 消息
    ''' </summary>
    ''' <remarks></remarks>
    Sms = 9

    ''' <summary>
    ''' 待发送消息
    ''' </summary>
    ''' <remarks></remarks>
    SmsWait = 10

    ''' <summary>
    ''' 发送成功消息
    ''' </summary>
    ''' <remarks></remarks>
    SmsSucc = 11

    ''' <summary>
    ''' 发送失败消息
    ''' </summary>
    ''' <remarks></remarks>
    SmsFail = 12

    ''' <summary>
    ''' 接收的消息
    ''' </summary>
    ''' <remarks></remarks>
    SmsRecv = 13

    ''' <summary>
    ''' 电子邮件
    ''' </summary>
    ''' <remarks></remarks>
    Email = 14

    EmailWait = 15

    EmailSucc = 16

    EmailFail = 17

    EmailToday = 18

    EmailWeek = 19

    EmailMonth = 20

    EmailResult = 21

    NFS = 22

    ''' <summary>
    ''' 我的文件
    ''' </summary>
    ''' <remarks></remarks>
    NFSUser = 23

    ''' <summary>
    ''' 系统文件
    ''' </summary>
    ''' <remarks></remarks>
    NFSSystem = 24

    NFSFolder = 25

    ''' <summary>
    ''' 任务
    ''' </summary>
    ''' <remarks></remarks>
    Task = 26

    ''' <summary>
    ''' 任务回收站
    ''' </summary>
    ''' <remarks></remarks>
    TaskDel = 27

    ''' <summary>
    ''' 自动任务
    ''' </summary>
    ''' <remarks></remarks>
    TaskAuto = 28

    ''' <summary>
    ''' 日志
    ''' </summary>
    ''' <remarks></remarks>
    Log = 29

    ''' <summary>
    ''' LogToday to LogResult follow Log in the same Today, Week, Month, Result order used after the
    ''' Email members.
    ''' </summary>
    LogToday = 30

    LogWeek = 31

    LogMonth = 32

    LogResult = 33

    ''' <summary>
    ''' 用户注册
    ''' </summary>
    ''' <remarks></remarks>
    RegUser = 34

    RegUserWait = 35

    RegUserPassed = 36

    RegUserRejected = 37

    ''' <summary>
    ''' 即时消息
    ''' </summary>
    ''' <remarks></remarks>
    Im = 38

    ''' <summary>
    ''' Im (38) through ImResult (54) form one contiguous block, with Wait, Succ and Fail each
    ''' followed by Normal and Wx variants.
    ''' </summary>
    ImWait = 39

    ImWaitNormal = 40

    ImWaitWx = 41

    ImSucc = 42

    ImSuccNormal = 43

    ImSuccNormalToday = 44

    ImSuccNormalWeek = 45

    ImSuccNormalMonth = 46

    ImSuccWx = 47

    ImSuccWxToday = 48

    ImSuccWxWeek = 49

    ImSuccWxMonth = 50

    ImFail = 51

    ImFailNormal = 52

    ImFailWx = 53

    ImResult = 54
    ' Names the tree code also uses: the same node as the member they equal (the mail nodes are
    ' added by the ranges MailWait..MailFail and MailSodToday..MailSodMonth), or nodes of their own.
    MailWait = EmailWait
    MailFail = EmailFail
    MailSod = EmailSucc
    MailSodToday = EmailToday
    MailSodWeek = EmailWeek
    MailSodMonth = EmailMonth
    MailSearch = EmailResult
    MailWaitSend = EmailWait
    MailSuccSend = EmailSucc
    LogSearch = LogResult
    ImSearch = ImResult
    Company = Org
    NFSFolderUser = NFSUser
    NFSFolderSysData = NFSSystem
    UserReg = RegUser
    UserState1 = 55
    UserState2 = 56
    UserState3 = 57
    MailHSend = 58
    TodayEmail = 59
    WeekEmail = 60
    MonthEmail = 61
    AllEMail = 62
    OutSysSms = 63
    OutSysSmsSendSucc = 64
    OutSysSmsSendFail = 65
    OutSysSmsRecordSucc = 66
    OutSysSmsReceived = 67
    OutSysEMailSendSucc = 68
    OutSysEMailSendFail = 69
    OutSysEMailReceivedNotResend = 70
    RoleClass = 71
    Company_OnlyRead = 72
    DeptGroup = 73
    NetAuthUser = 74
    SnapTemplate = 75
    NFSTemplate = 76
    DelTaskLog = TaskDel
    AutoTask = TaskAuto
    NewLogItem = 77
    Scene = 78
    Project = 79
    Proce = 80
    Page = 81
    NA = 82
End Enum
End Namespace
