' Builds a navigation tree of system-management nodes and fills the grid according to the node the
' user selects. InitTree adds each branch only when the logged-in user's role flags, the login
' feature level and the home settings allow it. Department nodes are added last, under both the
' Org and User roots. Selecting a node runs tv_AfterSelect, which splits the node key into a type
' and an id and stores them in m_oState. RefreshGrid then dispatches on that type to a ShowGrid_
' routine. Init must run before any selection because m_oState is created there, and InitTree ends
' by forcing a selection.
Imports Ocx11

Namespace FenvaVex
Partial Public Class uo_SM
    Inherits Uo_BaseControl

#Region "1. 声明..."
    Friend WithEvents tPopChgPwd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPopRollback As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents uoGrd As Uo_BorderGrid

    Private WithEvents imgTvSys As ImageList
    Private WithEvents imgTvSysBlack18 As ImageList
    Private WithEvents imgTvSysBlue18 As ImageList

    ''' <summary>
    ''' Holds the selected node's key, type and item id, written by tv_AfterSelect and read by
    ''' RefreshGrid; it stays Nothing until Init runs.
    ''' </summary>
    Private m_oState As DesignNodeInfo
    Private m_oDepts As ESDepts
    Private m_oMenuState As SMMenuState
    ''' <summary>
    ''' Set to True only while RefreshGrid's Select Case is filling the grid, then set back to
    ''' False.
    ''' </summary>
    Private m_bShowData As Boolean
    ''' <summary>
    ''' The filter objects are passed only to the search-result nodes (LogSearch, MailSearch,
    ''' ImSearch), so their contents persist between refreshes of those nodes.
    ''' </summary>
    Private m_oFilter As New CESType_FilterLog
    Private m_oMailFilter As New CESType_mailFilter
    Private m_oImFilter As New CESType_ImFilter

    Private m_sOpType As String
    Private m_oX As CES_NFS.NFS_Cmd = New CES_NFS.NFS_CmdClass()
    Private m_bNFSLoginOk As Boolean = False


    ''' <summary>
    ''' When above zero, RefreshGrid looks for a row with this value after refilling the grid,
    ''' selects it and resets the field to 0, so the reselection happens once.
    ''' </summary>
    Private m_iId As Integer
    ''' <summary>
    ''' Hidden at the start of every RefreshGrid and shown again only for department, role, role
    ''' group and user nodes.
    ''' </summary>
    Dim m_uoSearch As New SearchBoxControl()

    Private m_iErrNum As Integer = 0
    Private m_sErrMsg As String = ""

    Private WithEvents grd As MyGrid

#End Region

#Region "2. 初始化"
    Public Sub New()
        InitializeComponent()
        ' Must follow InitializeComponent, since uoGrd is created there and grd aliases its inner
        ' grid for the event handlers and the ShowGrid_ routines.
        grd = uoGrd.grd
        UoData.PageOnTop = True
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        m_oState = New DesignNodeInfo()
        ' m_oState is created before InitTree because InitTree ends by selecting a node, which
        ' runs tv_AfterSelect and writes into m_oState.
        InitTree()
    End Sub

    Private Sub InitTree(Optional ByVal key As String = "")
        tv.Clear()

        '非管理员
        If Not goUser.IsAdministrator And Not goUser.IsDesigner And Not goUser.IsAuthAdmin And Not goUser.IsDeptAdmin _
            And g_newConnState.loginInfo.chargeDeptId = "" Then
            ' Reached only when the user has none of the four role flags and no charge department;
            ' tv stays empty and the final node selection is skipped too.
            Exit Sub
        End If

        '组织
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.Org), LoadResString(50002), "", SMKey.NodeIcon(SMTvType.Org), "")

        '权限角色
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.Role), LoadResString(50003), "", SMKey.NodeIcon(SMTvType.Role), "")

        '未配置角色分组则不显示
        If g_oHome.AllowRoleGrp = True Then tv.AddNode(TvNodeKey.NodeKey(SMTvType.RoleGroup), LoadResString(50004), TvNodeKey.NodeKey(SMTvType.Role), SMKey.NodeIcon(SMTvType.RoleGroup), "")

        '权限角色 角色分类
        AddRoleClass()

        '人员
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.User), LoadResString(50005), "", SMKey.NodeIcon(SMTvType.User), "")

        '未改密用户
        If g_newConnState.loginInfo.feature > 0 Then
            ' Only administrators, or department admins who have a charge department, see the
            ' registered-user branch, and only when the custom setting enables it.
            If goUser.IsAdministrator OrElse (goUser.IsDeptAdmin AndAlso Not String.IsNullOrEmpty(g_newConnState.loginInfo.chargeDeptId)) Then
                If SettingXmlHelper.m_customSetting.RegUserEnabled Then
                    InitRegUser()
                End If
            End If
        End If


        '安全
        If goUser.IsAdministrator Then

            '任务
            InitTask()

            '权限策略
            tv.AddNode(TvNodeKey.NodeKey(SMTvType.Security), LoadResString(50018), "", SMKey.NodeIcon(SMTvType.Security), "")

            '日志
            InitLog()

            '在线会话
            tv.AddNode(TvNodeKey.NodeKey(SMTvType.Sess), LoadResString(50023), "", SMKey.NodeIcon(SMTvType.Sess), "")

            ' Sms and mail branches require a positive feature level on top of the administrator
            ' check; InitIm runs for every administrator and does its own setting check.
            If g_newConnState.loginInfo.feature > 0 Then
                InitSms()
                InitMail()
            End If

            InitIm()

            If g_newConnState.loginInfo.feature > 0 Then
                InitNFS()
            End If

        End If

        ' Runs for every user who passes the initial gate and comes after the other roots, because
        ' it attaches department nodes under the Org and User roots added earlier.
        InitDept()

        ' With the default empty key, or a key that no longer exists after rebuilding, selection
        ' falls back to the first root, which is always the Org node at this point.
        Dim oNode As TreeNode = tv.GetNode(key)
        If oNode Is Nothing Then oNode = tv.Nodes(0)
        ' Clearing the selection first makes the next assignment raise AfterSelect even when oNode
        ' is the node already selected, so the grid is always refilled after a rebuild.
        tv.SelectedNode = Nothing
        tv.SelectedNode = oNode
        oNode = Nothing
    End Sub

    Private Sub AddRoleClass()
        ' A failure while loading or adding classes is reported through EchoError, and any classes
        ' not yet added are left out of the tree.
        Try
            Dim sRoleClass As New ESRoleClasses()
            Dim sItem As ESRoleClassItem
            sRoleClass = SimpleQry.GetRoleClasses()
            For i As Integer = 0 To sRoleClass.Count - 1
                sItem = sRoleClass(i)
                RoleClass_AddToTree(sItem.Id, sItem.Name, sItem.SuperId)
                sItem = Nothing
            Next
        Catch ex As Exception
            EchoError(ex)
        End Try

    End Sub

    Private Sub RoleClass_AddToTree(ByVal classId As Integer, ByVal name As String, ByVal superId As Integer)
        Dim superNode As String

        ' Class nodes are keyed with SMTvType.Role plus the class id, the same type as the role
        ' root. A class with superId 0 hangs under the role root. For example, class 5 with
        ' superId 2 hangs under NodeKey(Role, 2), so parents must be added before their children.
        Dim node As String = TvNodeKey.NodeKey(SMTvType.Role, classId)
        If superId = 0 Then
            superNode = TvNodeKey.NodeKey(SMTvType.Role)
        Else
            superNode = TvNodeKey.NodeKey(SMTvType.Role, superId)
        End If

        tv.AddNode(node, name, superNode, DesignKey.NodeIcon(0), "")
    End Sub


    Private Sub InitRegUser()
        Dim oSub() As String
        ReDim oSub(2)
        oSub(0) = LoadResString(50223)
        oSub(1) = LoadResString(50224)
        oSub(2) = LoadResString(50225)

        Dim i As Integer
        Dim Key As String
        Key = TvNodeKey.NodeKey(SMTvType.UserReg)
        tv.AddNode(Key, LoadResString(50222), "", "", "")
        ' The loop relies on UserState1..UserState3 being three consecutive enum values; for
        ' example, UserState2 maps to oSub(1). A gap would index past oSub.
        For i = SMTvType.UserState1 To SMTvType.UserState3
            tv.AddNode(TvNodeKey.NodeKey(i), oSub(i - SMTvType.UserState1), Key, "", "")
        Next
    End Sub

    Private Sub InitDept()
        ' -1 is passed unless the user has no charge department and outer departments are not
        ' allowed, in which case 0 is passed to GetDepts.
        Dim lFeature As Integer = -1
        Dim sDeptId As String = ""
        Try
            sDeptId = g_newConnState.loginInfo.chargeDeptId
            If sDeptId = "" And g_oHome.AllowOuter = False Then
                lFeature = 0
            End If

            m_oDepts = SimpleQry.GetDepts(sDeptId, lFeature)
            ' Existing department and department-user children are removed from the Org and User
            ' roots first, so calling InitDept again does not add duplicates there.
            Dept_DeleteToTree()
            '3.【循环】给树加结点
            For i As Integer = 0 To m_oDepts.Count - 1
                Dim oDept As ESDept = m_oDepts(i)
                Dept_AddToTree(oDept.No, oDept.Name, oDept.SuperNo, oDept.IsOuter)
                oDept = Nothing
            Next
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Parent.Text)
        End Try

    End Sub

    ''' <summary>
    ''' Adds each department twice: once as a Dept or OuterDept node in the organisation branch, and
    ''' once as a UserDept node in the user branch.
    ''' </summary>
    Private Sub Dept_AddToTree(ByVal no As String, ByVal name As String, ByVal superNo As String, ByVal isOuter As Boolean)
        Dim new1, new2, new3 As SMTvType
        new1 = SMTvType.Dept
        new2 = SMTvType.Org
        new3 = SMTvType.User
        If isOuter Then new1 = SMTvType.OuterDept

        Dim superKey As String
        Dim superKeyNum As String
        superKeyNum = superNo

        '部门+人员的情况
        If superNo <> "" Then
            new2 = new1
            new3 = SMTvType.UserDept
        End If

        superKey = TvNodeKey.NodeKey(CType(new2, Integer), superKeyNum)


        ' When the parent key is not in tv yet, the node falls back to a root. This happens when
        ' the parent comes later in m_oDepts, or when an outer department's parent is an ordinary
        ' department.
        If tv.GetNode(superKey) Is Nothing Then superKey = TvNodeKey.NodeKey(SMTvType.Org)
        tv.AddNode(TvNodeKey.NodeKey(CType(new1, Integer), no), name, superKey, SMKey.NodeIcon(new1), "")

        superKey = TvNodeKey.NodeKey(CType(new3, Integer), superKeyNum)
        ' The same fallback applies in the user branch: a missing UserDept parent puts the node
        ' directly under the User root.
        If tv.GetNode(superKey) Is Nothing Then superKey = TvNodeKey.NodeKey(SMTvType.User)
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.UserDept, no), name, superKey, SMKey.NodeIcon(SMTvType.UserDept), "")

        '恢复初时标识
        new1 = SMTvType.Org
        new2 = SMTvType.Org
        new3 = SMTvType.Org
    End Sub

    ' 仅删除最顶部用户与部门的key值,其它与机构同时出现的部门和用户不再做处理
    Private Sub Dept_DeleteToTree()
        Dim sTvNodeKey As String
        sTvNodeKey = TvNodeKey.NodeKey(SMTvType.Org)
        tv.RemoveChild(sTvNodeKey)
        sTvNodeKey = TvNodeKey.NodeKey(SMTvType.User)
        tv.RemoveChild(sTvNodeKey)
    End Sub

    ' 短信 (初始化)
    Private Sub InitSms()
        ' The loop fills s(i - SmsWait), so SmsWait..SmsRecv must be four consecutive values
        ' matching s(0)..s(3).
        If Not g_oHome.UseSms Then Exit Sub
        Dim s(3) As String
        s(0) = LoadResString(50025)
        s(1) = LoadResString(50026)
        s(2) = LoadResString(50027)
        s(3) = LoadResString(50028)

        Dim i As Integer
        Dim key As String
        key = TvNodeKey.NodeKey(SMTvType.Sms)
        tv.AddNode(key, LoadResString(50024), "", SMKey.NodeIcon(SMTvType.Sms), "")
        For i = SMTvType.SmsWait To SMTvType.SmsRecv
            tv.AddNode(TvNodeKey.NodeKey(i), s(i - SMTvType.SmsWait), key, SMKey.NodeIcon(i), "")
        Next
    End Sub

    ' Email (初始化)
    Private Sub InitMail()
        If Not g_oHome.UseSmtp Then Exit Sub
        Dim s() As String
        ReDim s(2)
        s(0) = LoadResString(50025)
        s(1) = LoadResString(50030)   ' 成功
        s(2) = LoadResString(50027)   ' 失败

        Dim i As Integer
        Dim key As String
        key = TvNodeKey.NodeKey(SMTvType.Email)
        tv.AddNode(key, LoadResString(50029), "", SMKey.NodeIcon(SMTvType.Email), "")
        ' Three consecutive values MailWait..MailFail map to s(0)..s(2).
        For i = SMTvType.MailWait To SMTvType.MailFail
            tv.AddNode(TvNodeKey.NodeKey(i), s(i - SMTvType.MailWait), key, SMKey.NodeIcon(i), "")
        Next

        ' 成功  [内容包括: 今天/本周/本月]
        ReDim s(2)
        s(0) = LoadResString(50020)   ' 今天
        s(1) = LoadResString(50021)   ' 本周
        s(2) = LoadResString(50022)   ' 本月
        ' The period nodes are added under the MailSod key; this method creates that node only if
        ' MailSod lies within the MailWait..MailFail range of the loop above.
        key = TvNodeKey.NodeKey(SMTvType.MailSod)
        For i = SMTvType.MailSodToday To SMTvType.MailSodMonth
            tv.AddNode(TvNodeKey.NodeKey(i), s(i - SMTvType.MailSodToday), key, SMKey.NodeIcon(i), "")
        Next
    End Sub

    ' im (初始化)
    Private Sub InitIm()

        ' Reads the IM setting from the repository on every tree build; when IM is off, none of
        ' the message branch is added.
        Dim oSettingRepo = New ESSysSettingRepo()
        oSettingRepo.Connect(g_newConnState)
        Dim oSetting = oSettingRepo.GetIm()
        If Not oSetting.UseIm Then Exit Sub
        '消息 8340
        Dim key As String
        Dim keyP As String
        key = TvNodeKey.NodeKey(SMTvType.Im)
        tv.AddNode(key, LoadResString(50286, "消息"), "", SMKey.NodeIcon(SMTvType.Im), "")

        '未发送消息 
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImWait), LoadResString(50025), key, SMKey.NodeIcon(SMTvType.ImWait), "")
        '已发送消息
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImSucc), LoadResString(50030), key, SMKey.NodeIcon(SMTvType.ImSucc), "")
        '发送失败消息 8340
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImFail), LoadResString(50027), key, SMKey.NodeIcon(SMTvType.ImFail), "")

        '未发送消息节点 微信消息节点
        keyP = TvNodeKey.NodeKey(SMTvType.ImWait)
        ' Each status node gets a Normal child, and a second child only when the feature level is
        ' positive. Parents are always added before their children.
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImWaitNormal), LoadResString(50287, "普通消息"), keyP, SMKey.NodeIcon(SMTvType.ImWaitNormal), "")
        If g_newConnState.loginInfo.feature > 0 Then '微信
            tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImWaitWx), LoadResString(50288, "微信"), keyP, SMKey.NodeIcon(SMTvType.ImWaitWx), "")
        End If

        '已发送消息节点 微信消息节点 微信发送
        keyP = TvNodeKey.NodeKey(SMTvType.ImSucc)
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImSuccNormal), LoadResString(50287, "普通消息"), keyP, SMKey.NodeIcon(SMTvType.ImSuccNormal), "")
        If g_newConnState.loginInfo.feature > 0 Then '微信
            tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImSuccWx), LoadResString(50288, "微信"), keyP, SMKey.NodeIcon(SMTvType.ImSuccWx), "")
        End If

        '发送失败消息节点 微信消息节点 微信发送 8340
        keyP = TvNodeKey.NodeKey(SMTvType.ImFail)
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImFailNormal), LoadResString(50287, "普通消息"), keyP, SMKey.NodeIcon(SMTvType.ImFailNormal), "")
        If g_newConnState.loginInfo.feature > 0 Then '微信
            tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImFailWx), LoadResString(50288, "微信"), keyP, SMKey.NodeIcon(SMTvType.ImFailWx), "")
        End If

        '已发送普通消息节点 内容包括: 今天/本周/本月
        keyP = TvNodeKey.NodeKey(SMTvType.ImSuccNormal)
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImSuccNormalToday), LoadResString(50020), keyP, SMKey.NodeIcon(SMTvType.ImSuccNormalToday), "")   ' 今天
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImSuccNormalWeek), LoadResString(50021), keyP, SMKey.NodeIcon(SMTvType.ImSuccNormalWeek), "")      ' 本周
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImSuccNormalMonth), LoadResString(50022), keyP, SMKey.NodeIcon(SMTvType.ImSuccNormalMonth), "")   ' 本月

        ' The today/week/month children of ImSuccWx are added under the same feature check that
        ' created ImSuccWx itself, so their parent always exists.
        If g_newConnState.loginInfo.feature > 0 Then
            '已发送微信消息节点 内容包括: 今天/本周/本月
            keyP = TvNodeKey.NodeKey(SMTvType.ImSuccWx)
            tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImSuccWxToday), LoadResString(50020), keyP, SMKey.NodeIcon(SMTvType.ImSuccWxToday), "")   ' 今天
            tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImSuccWxWeek), LoadResString(50021), keyP, SMKey.NodeIcon(SMTvType.ImSuccWxWeek), "")      ' 本周
            tv.AddNode(TvNodeKey.NodeKey(SMTvType.ImSuccWxMonth), LoadResString(50022), keyP, SMKey.NodeIcon(SMTvType.ImSuccWxMonth), "")   ' 本月
        End If
    End Sub

    ' NFS相关 （初始化）
    Private Sub InitNFS()
        If Not g_oHome.NFSEnable Then Exit Sub
        ' Any error below jumps to L1, which reports it and resumes at L0; the NFS branch is left
        ' with whatever nodes were added before the failure.
        On Error GoTo L1
        Dim Key, KeyFolder, KeySys As String
        Dim sPath As String
        Dim i As Integer
        Dim oFolder As cNFSFolder
        Dim oFolders As cNFSFolders

        Key = TvNodeKey.NodeKey(SMTvType.NFS)
        KeyFolder = TvNodeKey.NodeKey(SMTvType.NFSFolderUser)
        KeySys = TvNodeKey.NodeKey(SMTvType.NFSFolderSysData)
        tv.AddNode(Key, LoadResString(50191), "", SMKey.NodeIcon(SMTvType.NFS), "")
        tv.AddNode(KeyFolder, LoadResString(50228), Key, SMKey.NodeIcon(SMTvType.NFS), "")
        tv.AddNode(KeySys, LoadResString(50229), Key, SMKey.NodeIcon(SMTvType.NFS), "")

        Dim oRepo As New NFSFolderRepo()
        oRepo.Connect(g_newConnState)
        oFolders = oRepo.GetAll()

        For i = 0 To oFolders.Count - 1
            oFolder = oFolders(i)
            ' Folder fields are joined with "|" into one string that becomes the node id, so code
            ' that splits the key later depends on this exact ten-field order.
            sPath = oFolder.Ip & "|" & oFolder.Port & "|" & oFolder.WinUser & "|" & oFolder.WinUserPwd & "|" & oFolder.ServerId & "|" & oFolder.Path & "|" & oFolder.FolderId & "|" & oFolder.Path & "|" & oFolder.FolderName & "|" & oFolder.UseFor
            ' UseFor 0 goes under the user-storage node; any other value goes under the
            ' system-data node.
            If oFolder.UseFor = 0 Then
                '用户存储
                tv.AddNode(TvNodeKey.NodeKey(SMTvType.NFSFolder, sPath), oFolder.FolderName, KeyFolder, SMKey.NodeIcon(SMTvType.NFSFolder), "")
                ' Gives each user-storage folder a child whose key appends "|..." and whose text
                ' is "...", so the folder has an entry beneath it from the start.
                tv.AddNode(TvNodeKey.NodeKey(SMTvType.NFSFolder, sPath & "|..."), "...", TvNodeKey.NodeKey(SMTvType.NFSFolder, sPath), SMKey.NodeIcon(SMTvType.NFSFolder), "")
            Else
                '系统存储
                If oFolder.DftAttSpace Then
                    tv.AddNode(TvNodeKey.NodeKey(SMTvType.NFSFolder, sPath), oFolder.FolderName & "(*)", KeySys, SMKey.NodeIcon(SMTvType.NFSFolder), "")
                Else
                    tv.AddNode(TvNodeKey.NodeKey(SMTvType.NFSFolder, sPath), oFolder.FolderName, KeySys, SMKey.NodeIcon(SMTvType.NFSFolder), "")
                End If
            End If
        Next

        '保存文件设计选项
        If g_oHome.NFSEnable Then
            ' When files are not saved in NFS, the system-data node and every folder just added
            ' under it are removed.
            If Not g_oHome.SaveFileInNFS Then
                tv.Remove(KeySys)
            End If
        Else
            If tv.Nodes(Key) IsNot Nothing Then tv.Remove(Key)
        End If
L0:
        oFolders = Nothing
        oFolder = Nothing
        Exit Sub
L1:
        EchoError(Err.Number, Err.Description)
        Resume L0
    End Sub

    ' 日志 (初始化)
    Private Sub InitLog()
        Dim s() As String
        ReDim s(2)
        s(0) = LoadResString(50020)   ' 今天
        s(1) = LoadResString(50021)   ' 本周
        s(2) = LoadResString(50022)   ' 本月

        Dim i As Integer
        Dim key As String
        key = TvNodeKey.NodeKey(SMTvType.Log)
        tv.AddNode(key, LoadResString(50019), "", SMKey.NodeIcon(SMTvType.Log), "")
        ' LogToday..LogMonth must be consecutive enum values for the s(i - LogToday) indexing to
        ' hit s(0)..s(2).
        For i = SMTvType.LogToday To SMTvType.LogMonth
            tv.AddNode(TvNodeKey.NodeKey(i), s(i - SMTvType.LogToday), key, SMKey.NodeIcon(i), "")
        Next
    End Sub

    '2014.09.11 add 任务 (初始化)
    Private Sub InitTask()
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.Task), LoadResString(50164), "", SMKey.NodeIcon(SMTvType.Task), "")
        '删除任务数据
        tv.AddNode(TvNodeKey.NodeKey(SMTvType.TaskDel), LoadResString(50047), TvNodeKey.NodeKey(SMTvType.Task), SMKey.NodeIcon(SMTvType.TaskDel), "")
        '自动学习训练
        If g_newConnState.loginInfo.feature > 0 Then
            ' The automatic task node appears only with a positive feature level; the TaskDel node
            ' is always added.
            tv.AddNode(TvNodeKey.NodeKey(SMTvType.TaskAuto), LoadResString("R58514"), TvNodeKey.NodeKey(SMTvType.Task), SMKey.NodeIcon(SMTvType.TaskAuto), "")
        End If
    End Sub
#End Region
#Region "4. 结点单击"
    ' 结点选中,声明节点类型, 为显示记录做好准备
    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        ' Remembers whether a wait cursor was already active, so this handler restores the cursor
        ' only if it set the cursor itself.
        Dim useWaite As Boolean = Me.UseWaitCursor
        If Not useWaite Then WaitCursor()
        m_sOpType = "t"
        m_oState.Init()
        ' State from the previous node is cleared before the new key is parsed, so the menu state
        ' and grid columns never mix two node types.
        grd.ClearCols()

        m_oMenuState.Init()

        Dim id, key As String
        Dim oType As SMTvType

        key = e.Node.Name
        id = String.Empty
        TvNodeKey.SplitNodeKey(key, oType, id)
        With m_oState
            '记录选中节点:  节点主名称
            .NodKey = key
            '记录选中节点:  节点类型
            .NodType = oType
            '记录选中节点:  节点主关键字数据(可以是部门编号(字符型数据), 也可以是映射数据的 userid)
            '对于没有映射数据库值(int)的节点, 此值为0
            .ItemKey = id
        End With
        ' Menu items are updated from the freshly stored node state before the grid loads.
        MenuStateChanged()

        ' Only the log, mail-success and IM ranges are paged. The test relies on each range being
        ' contiguous in the enum, from Log to LogSearch, MailSod to MailSearch and ImWait to
        ' ImSearch. These nodes take the user's page options; every other type is refreshed with
        ' pageSize 0.
        If (oType >= SMTvType.Log AndAlso oType <= SMTvType.LogSearch) OrElse (oType >= SMTvType.MailSod AndAlso oType <= SMTvType.MailSearch) OrElse (oType >= SMTvType.ImWait AndAlso oType <= SMTvType.ImSearch) Then
            ' "日志" 子节点需要 进入 UoDate. 以便显示 行数据, 切换页面大小...
            UoData.SetPageInfo(g_oUserOpt.MultiPage, g_oUserOpt.PageSize)
            RefreshGrid(1, ShowData.PageSize(), "", Windows.Forms.SortOrder.None)
        Else
            ' 可能是叶节点
            RefreshGrid(1, 0, "", Windows.Forms.SortOrder.None)
        End If

        If Not useWaite Then ApplyCursor()
    End Sub

    ' 显示网格数据的总入口
    Private Sub RefreshGrid(Optional ByVal pageIndex As Integer = 1, Optional ByVal pageSize As Integer = 0, Optional ByVal sortName As String = "", Optional ByVal sortMode As SortOrder = Windows.Forms.SortOrder.None)
        grd.ChkMultiSelect = False
        uoGrd.Visible = True
        m_bShowData = True

        m_uoSearch.Visible = False
        Select Case m_oState.NodType
            Case SMTvType.Dept, SMTvType.OuterDept     ' 部门
                m_uoSearch.Visible = True
                ShowGrid_dept()

            Case SMTvType.Role     ' 权限角色
                m_uoSearch.Visible = True
                ShowGrid_role()
            Case SMTvType.RoleGroup     ' 权限角色分组
                m_uoSearch.Visible = True
                ShowGrid_roleGroup()
            Case SMTvType.User     ' 组织成员
                m_uoSearch.Visible = True
                ShowGrid_user("")
            Case SMTvType.UserDept     ' 部门成员
                m_uoSearch.Visible = True
                ShowGrid_user(m_oState.ItemKey)

            Case SMTvType.TaskDel     '删除任务数据
                ShowGrid_delTaskData()
            Case SMTvType.TaskAuto     '自动学习训练
                ShowGrid_AutoTaskData()
            Case SMTvType.Security    ' 安全
                ShowGrid_security()
            Case SMTvType.Sess    ' 在线会话
                ShowGrid_Sess()
            Case SMTvType.SmsWait   ' 未发送消息
                ShowGrid_Sms(CESEnum_SmState.Baned)
            Case SMTvType.SmsSucc   ' 已提交消息
                ShowGrid_Sms(CESEnum_SmState.submited)
            Case SMTvType.Log    ' 日志
                ShowGrid_Log(SMTvType.Log, pageIndex, pageSize, sortName, sortMode)
            Case SMTvType.LogToday    ' 今天
                ShowGrid_Log(SMTvType.LogToday, pageIndex, pageSize, sortName, sortMode)
            Case SMTvType.LogWeek     '  本周
                ShowGrid_Log(SMTvType.LogWeek, pageIndex, pageSize, sortName, sortMode)
            Case SMTvType.LogMonth     ' 本月
                ShowGrid_Log(SMTvType.LogMonth, pageIndex, pageSize, sortName, sortMode)
            Case SMTvType.LogSearch     '查询日志结果
                ShowGrid_SearchLog(m_oFilter, pageIndex, pageSize, sortName, sortMode)
            Case SMTvType.SmsFail   ' 发送失败消息
                ShowGrid_Sms(CESEnum_SmState.failed)
            Case SMTvType.SmsRecv    ' 接收消息
                ShowGrid_smsRecv()
            Case SMTvType.MailWait     ' 等待发送邮件
                ShowGrid_Mail(CESEnum_mailState.Wait, pageIndex, pageSize, sortName, sortMode)
            Case SMTvType.MailFail     ' 失败
                ShowGrid_Mail(CESEnum_mailState.failed, pageIndex, pageSize, sortName, sortMode)

            ' MailSod and its three period children all call ShowGrid_Mail with identical
            ' arguments from this Select.
            Case SMTvType.MailSod     ' 成功  --->  总括(今天 + 近1周 + 近1月)
                ShowGrid_Mail(CESEnum_mailState.Succ, pageIndex, pageSize, sortName, sortMode)
            Case SMTvType.MailSodToday     '成功  ---> 今天
                ShowGrid_Mail(CESEnum_mailState.Succ, pageIndex, pageSize, sortName, sortMode)
            Case SMTvType.MailSodWeek     '成功  --->  本周
                ShowGrid_Mail(CESEnum_mailState.Succ, pageIndex, pageSize, sortName, sortMode)
            Case SMTvType.MailSodMonth     '成功  --->  本月
                ShowGrid_Mail(CESEnum_mailState.Succ, pageIndex, pageSize, sortName, sortMode)
            Case SMTvType.MailSearch     '邮件查询结果
                ShowGrid_SearchMail(CESEnum_mailState.Succ, m_oMailFilter, pageIndex, pageSize, sortName, sortMode)
            Case SMTvType.NFS
                ShowGrid_NFSFolder()
            Case SMTvType.NFSFolderUser
                ShowGrid_NFSFolder_UserOrSys(False)
            Case SMTvType.NFSFolderSysData
                ShowGrid_NFSFolder_UserOrSys(True)
            Case SMTvType.NFSFolder
                ShowGrid_NFSSubFolder()
            Case SMTvType.UserState1 ' ("未改密用户")
                ShowGrid_ApproveUser(CESEnum_UserRegState.setSucc)
            Case SMTvType.UserState2 ' ("用户已激活")
                ShowGrid_ApproveUser(CESEnum_UserRegState.active)
            Case SMTvType.UserState3 '("已过期用户")
                ShowGrid_ApproveUser(CESEnum_UserRegState.expired)
            ' Every IM node except the search result goes to one routine, which receives the exact
            ' node type to tell them apart.
            Case SMTvType.ImWait, SMTvType.ImWaitNormal, SMTvType.ImWaitWx, SMTvType.ImSucc, SMTvType.ImSuccNormal, SMTvType.ImSuccWx, SMTvType.ImSuccNormalToday, SMTvType.ImSuccNormalWeek, SMTvType.ImSuccNormalMonth, SMTvType.ImSuccWxToday, SMTvType.ImSuccWxWeek, SMTvType.ImSuccWxMonth, SMTvType.ImFail, SMTvType.ImFailNormal, SMTvType.ImFailWx ' 消息-->
                ShowGrid_Im(m_oState.NodType, pageIndex, pageSize, sortName, sortMode)
            Case SMTvType.ImSearch  '已发送消息查询结果
                ShowGrid_SearchIm(m_oImFilter, pageIndex, pageSize, sortName, sortMode)
        End Select
        m_bShowData = False

        ' After an add, the row whose value equals m_iId is reselected. For node types 1 and 2,
        ' the column index m_oState.Id is reduced by one before searching.
        If m_iId > 0 Then
            Dim r As Integer
            '提示：  组织编号是 1, 数据库映射是 0
            If m_oState.NodType = 1 Or m_oState.NodType = 2 Then      '组织编号是 1
                r = grd.FindRow(m_oState.Id - 1, m_iId)
            Else    ' 1.【添加记录】后者，不是组织编号也不是人员编号，直接匹配记录id
                r = grd.FindRow(m_oState.Id, m_iId)
            End If
            ' FindRow returns a negative value when nothing matches, in which case the selection
            ' is left alone; m_iId is cleared either way.
            If r >= 0 Then grd.SelectedRow(r)
            m_iId = 0
        Else    ' 2.因为网格刚建, 可能是 selected row 没有进行数据填充,因此填充一下
            ' Without a pending id, the row/column change handler runs once for cell 0,0 so that
            ' dependent state reflects the newly built grid.
            RowColChanged(0, 0)
        End If
        ' Column widths are fitted last, after the data and any selection are in place.
        grd.AutoResizeColumns()
    End Sub


#End Region
End Class
End Namespace
