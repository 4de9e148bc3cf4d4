' Exposes the ES data-model session to the Excel add-in. Init stores the connection state and
' loads the home settings, user, user options and ACL rule into globals, then hands them to
' EsXlUI.CMControl; the read-only properties below only read those globals, so they need Init to
' have run first. ExecProcedure and GetByDBFunction run server calls through g_oEMnew and copy
' each result into a disconnected ADODB.Recordset with TransAdoRs. The NFS methods first call
' GetNFSCmd_ to log in one shared NFS_Cmd, then NFS_GetRemoteDir_, which resolves a remote spec
' and leaves its folder and ACL in m_oNFSFolder for the caller to check before listing or
' uploading.
Imports ADODB
Imports CLDBCommon
Imports Newtonsoft.Json.Linq
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml

Partial Public Class ESXlMain

#Region "变量声明"


'支持sync的上下文
Private _SyncContext As System.Threading.SynchronizationContext

''' <summary>
''' 
''' </summary>
''' <param name="docType"></param>
''' <param name="tableNames">以半角逗号分隔的表名</param>
''' <param name="localDbFileName"></param>
''' <remarks></remarks>
Public Shared Sub GetCAXData(ByVal caxCaller As Object, ByVal docType As Integer, ByVal tableNames As String, ByRef localDbFileName As String)
    ' This Shared Sub reads m_oFenvaVexOperator, which the constructor assigns and OnDisconnect
    ' sets to Nothing. A call made after disconnect therefore has no operator to forward to.
    m_oFenvaVexOperator.GetCAXData(caxCaller, docType, tableNames, localDbFileName)
End Sub

''' <summary>
''' m_oNFSCmd is created and logged in lazily by GetNFSCmd_ and then reused for every later NFS
''' call.
''' </summary>
Private m_oXml As New XmlDocument
Private m_oBooks As New XlBooks
Private m_oActBook As XlBook
Private m_oCVbaPub As New CVbaPub
Private m_oNFSCmd As ClESNfs.NFS_Cmd
''' <summary>
''' Replaced on each NFS_GetRemoteDir_ call. The upload and path-check methods read Acl(0) from it
''' right after that call, so they must not read it before the call.
''' </summary>
Private m_oNFSFolder As cNFSFolder


Private m_bShowDialog As Boolean = False

Private m_oExecTimeBySort As New System.Collections.SortedList '定时执行
Private m_iTimerID As Integer
Private m_oTimeDelegate As ModESClient.callBack

Private m_oExecTimingSaveBySort As New System.Collections.SortedList '定时保存
Private m_iTimingSaveID As Integer
Private m_oTimingSaveDelegate As ModESClient.callBack

Private m_sFileName As String = ""
Private m_bActiveBookEventStop As Boolean = False

#End Region

#Region "事件声明"

Public Event onCloseExcel As onCloseExcelEventHandler
Public Event ActCellChange As ActCellChangeEventHandler
#End Region


Public Sub New(ByVal obj As Object)
    ' The operator is stored where the Shared GetCAXData can reach it, so building a new ESXlMain
    ' replaces the operator that every caller uses.
    m_oFenvaVexOperator = obj
End Sub

Public Property SyncContext() As System.Threading.SynchronizationContext
    Get
        Return _SyncContext
    End Get
    Set(ByVal value As System.Threading.SynchronizationContext)
        _SyncContext = value
    End Set
End Property


''' <summary>
''' An unknown rcId returns without any action. The share-doc client calls this through
''' BeginInvoke and never ends the call, so an exception is logged to ces_cax_log.txt here.
''' </summary>
Public Sub ApplyUpdStack(ByVal rcId As String, ByVal rcUpdId As Integer, ByVal updStatckFromOtherClient As String)
    Try
        ' An unknown rcId makes this Nothing and the method returns quietly. The Catch below only
        ' logs, so nothing reaches the BeginInvoke caller.
        Dim bk As XlCaseBook = GetBkByRcId(rcId)
        If bk Is Nothing Then
            Return
        End If
        bk.ApplyUpdStack(rcUpdId, updStatckFromOtherClient)

    Catch ex As Exception
        ESCore3.Public.CesDebug.UnitTest_DEBUG("ApplyUpdStack:" + ex.Message, "ces_cax_log.txt", True, "")
    End Try
End Sub

''' <summary>
''' 初始化ESSrvMain对象
''' </summary>
''' <param name="conn"></param>
''' <remarks></remarks>
Public Sub Init(ByVal conn As CESTypeConnState, ByVal cmdXml As String, ByVal scax As String, ByVal xlhost As Integer, ByVal xlformat As Integer, ByVal appPath As String, ByVal ES2011useDpi As Boolean, ByVal ES2011fDpi As Single, ByVal oOperator As xlOperator)

    ' Set first because every repository below connects with g_newConnState, and later properties
    ' such as WorkDir and DB read it.
    g_newConnState = conn

    ' g_oEMnew opens the local database here. ExecProcedure, GetByDBFunction and the NFS login all
    ' use it later, so they fail if Init has not run.
    g_oEMnew = New cESM()
    g_oEMnew.Connect(g_newConnState, "", "")
    g_oEMnew.OpenLocalDB()

    Dim bo As New ESHomeRepo
    bo.Connect(g_newConnState, "", "")
    ' g_oHome backs HideHead, HideGridline, HideEditBox, Security and TabVisible.
    g_oHome = bo.GetOne(True, False) '系统缺省设置模型 
    Dim boU As New ESUserRepo
    boU.Connect(g_newConnState, "", "")
    ' goUser supplies the values read by StatusBar, CaseLists, ShortCutLists, TmpLists and
    ' IsDesigner.
    goUser = boU.GetOne(g_newConnState.loginInfo.userId, Nothing, True, True, True, True, Nothing) '不锁定 
    g_oUserOpt = boU.GetOption(g_newConnState.loginInfo.userId)
    g_sCmdLoginActionXml = cmdXml

    ' The scax string is stored as-is on the shared client info; it is not parsed here.
    g_newConnState.clientInfo.caxAvailable = scax

    g_oOperator = oOperator

    Dim boG As New ESGlobalSafeRepo()
    boG.Connect(g_newConnState, "", "")
    g_oAclRule = boG.GetAclRule()

    ' Host and file format are set before oProp is built, because oProp copies AppInstance.Host
    ' just below.
    AppInstance.Host = xlhost
    AppInstance.XlFileFormat = xlformat
    EsXlUI.SettingXmlHelper.SetAppPath(appPath)
    Ocx11.SettingXmlHelper.SetAppPath(appPath)
    '预先设置客户端的一些属性
    Dim oProp As New EsXlUI.ESXlProp
    oProp.AppinstanceHost = AppInstance.Host
    oProp.ExcelAppHwnd = AppInstance.ExcelAppHwnd
    oProp.IsWps = g_oOperator.IsWps
    oProp.IsOffice365 = g_bIsOffice365
    ' CMControl receives the connection, the ESM object and the settings loaded above, so this
    ' call must stay last in Init.
    EsXlUI.CMControl.Connect(g_newConnState, oProp, g_oEMnew, goUser, g_oHome, g_oUserOpt, g_oAclRule, ES2011useDpi, ES2011fDpi)
End Sub

''' <summary>
''' 模型插件注销时(Client10插件将使用旧客户端。此事件触发时旧客户端已销毁)
''' </summary>
''' <remarks></remarks>
Public Sub OnDisconnect()

    m_oFenvaVexOperator = Nothing

End Sub

''' <summary>
''' 返回当前打开（ es数据模型文件)文件个数
''' </summary>
''' <remarks></remarks>
Public ReadOnly Property EsBookCount() As Integer
    Get
        Return m_oBooks.Count
    End Get
End Property

'返回WorkDir
Public ReadOnly Property WorkDir() As String
    Get
        ' The session id becomes a subfolder of the login work directory; workDir "C:\w" and sesId
        ' "42" give "C:\w\42".
        Return g_newConnState.loginInfo.workDir & "\" & g_newConnState.loginInfo.sesId
    End Get
End Property

''' <summary>
''' 是否隐藏ESXlAddIn的批注行。Excel文件中可以包含批注行。
''' </summary>
''' <value></value>
''' <remarks>默认缺省系统设置(包括Client11 最终用户化的设置)</remarks>
Public ReadOnly Property HideHead() As Boolean
    Get
        Return g_oHome.HideHead
    End Get

End Property
''' <summary>
''' 是否隐藏 ESXlAddIn的单元格边框线。Excel文件中可以包含边框线。
''' </summary>
''' <value></value>
''' <remarks>默认缺省系统设置(包括Client11 最终用户化的设置)</remarks>
Public ReadOnly Property HideGridline() As Boolean
    Get
        Return g_oHome.HideGridline
    End Get
End Property
''' <summary>
''' 是否隐藏ESXlAddIn工作表上的编辑框。
''' </summary>
''' <value></value>
''' <remarks>默认缺省系统设置(包括Client11 最终用户化的设置)</remarks>
Public ReadOnly Property HideEditBox() As Boolean
    Get
        Return g_oHome.HideEditbox
    End Get
End Property

'移动方向  0-向右 1-向下
Public ReadOnly Property MoveDirect() As Integer
    Get
        Return g_oUserOpt.MoveDirect
    End Get
End Property

'状态栏
Public ReadOnly Property StatusBar() As String
    Get
        ' Joins the user name, a resource string and the database flag, with single spaces between
        ' them.
        StatusBar = goUser.Name & " " & LoadResString("R24503") & " " & g_newConnState.db
    End Get
End Property

'最近使用的Case
'   ESXlAddIn可根据此属性值展示“最近使用的Case列表”。形式一般为每6~8个Case一个分割，然后用省略号展示。
''' <summary>
''' 
''' </summary>
''' <value>逗号分割的String</value>
''' <remarks></remarks>
Public ReadOnly Property CaseLists() As String
    Get
        CaseLists = goUser.RecentFillTmps
    End Get
End Property


'返回ES所用数据库的 “数据库”标志。
''' <summary>
''' 
''' </summary>
''' <value></value>
''' <remarks></remarks>
Public ReadOnly Property DB() As String
    Get
        DB = g_newConnState.db
    End Get
End Property

'返回Client10(ESXlAddIn)是否处于设计者状态。
''' <summary>
''' 是否为Esbuilder
''' </summary>
''' <value></value>
''' <remarks></remarks>
Public ReadOnly Property IsDesigner() As Boolean
    Get
        ' A designer who is working as an agent is reported as not a designer.
        IsDesigner = goUser.IsDesigner AndAlso Not g_newConnState.loginInfo.workAsAgent
    End Get
End Property

'返回ESXlAddIn所连服务器的端口号。
''' <summary>
''' 
''' </summary>
''' <value></value>
''' <remarks></remarks>
Public ReadOnly Property Port() As Integer
    Get
        Port = g_newConnState.port
    End Get
End Property

''' <summary>单元格加密标志</summary>
''' <value></value>
''' <remarks></remarks>
Public ReadOnly Property Security() As Boolean
    Get
        Return g_oHome.Security
    End Get

End Property

''' <summary>服务器域名(在Excel不变的情况下，重新登录人服务器时不变)</summary>
''' <value></value>
''' <remarks></remarks>
Public ReadOnly Property Server() As String
    Get
        Server = g_newConnState.server
    End Get
End Property


'包含是一组用户建立的快捷菜单。每个快捷菜单包含一个快捷名（intCode），一个快捷命令
'   ESXlAddIn可根据此属性值展示“快捷菜单列表”。形式一般为每6~8个Case一个分割，然后用省略号展示。
'   将快捷菜单指定的Case名或模式名转化为相应序号。
'   快捷菜单中包含的Case模式将已知用户相关的ARE中具有相同名称的cmr为准。
''' <summary>
''' 一组快捷菜单。每个快捷菜单包含一个快捷名（intCode），一个快捷命令。
''' </summary>
''' <value></value>
''' <remarks></remarks>
Public ReadOnly Property ShortCutLists() As String
    Get
        ShortCutLists = goUser.ShortCuts
    End Get
End Property


'是否显示菜单选项“显示ESXlAddIn选项卡” '
'	若设置为否，则ESXlAddIn的ESXlAddIn选项卡不能显示，且在xlAddInApp.xlWindowSelecting事件之后不可自动打开。
''' <summary>
'''  "是否显示ESXlAddIn选项卡"菜单选项的checkBox
''' </summary>
''' <value></value>
''' <remarks></remarks>
Public ReadOnly Property TabVisible() As Boolean
    Get
        ' The tab is hidden only when login succeeded and the menu style is TaskFilePane; before a
        ' successful login it is always visible.
        TabVisible = Not (g_newConnState.loginInfo.loginOk AndAlso g_oHome.MenuStyle = CESEnum_MenuStyle.TaskFilePane)
    End Get
End Property



'您最近使用过的Case种类
'   包含一组Case或模式名。每个名字横车与一个数据存储过程发生一个关系。此关系记录根据此存储过程中建立的Case。
''' <summary>
''' 您最近使用过的Case种类线
''' </summary>
''' <value></value>
''' <remarks></remarks>
Public ReadOnly Property TmpLists() As String
    Get
        TmpLists = goUser.RecentDgnTmps
    End Get
End Property


'当前用户户登录名
''' <summary>
''' 当前用户户登录名
''' </summary>
''' <value></value>
''' <remarks></remarks>
Public ReadOnly Property UserLogin() As String
    Get
        UserLogin = g_newConnState.loginInfo.userLogin
    End Get
End Property

''' <summary>
''' 属性：属性用于指示类内部是否已弹出对话框。
'''		属性值是Client11利用此属性控制在客户端ESXlAddIn函数中是否弹出对话框。缺省为False。
''' </summary>
''' <value></value>
''' <remarks></remarks>
Public Property HasShowDialog() As Boolean
    Get
        HasShowDialog = m_bShowDialog
    End Get
    Set(ByVal value As Boolean)
        m_bShowDialog = value
    End Set
End Property

''' <summary>
''' 是否为本地服务器
''' </summary>
''' <value></value>
''' <remarks></remarks>
Public ReadOnly Property IsLocalHost() As Boolean
    Get
        ' Any nonzero isLocal value counts as local.
        IsLocalHost = g_newConnState.isLocal <> 0
    End Get
End Property

'==============
'执行存储过程
'然后把生成的记录集转换为ADO对象，然后返回
'========================
''' <summary>
''' 执行一个存储过程，返回true/false
''' </summary>
''' <param name="procName">存储过程名</param>
''' <param name="rs">输出的记录集</param>
''' <param name="errMsg">错误信息</param>
''' <param name="execType">执行类型1：返回记录集，2：执行</param>
''' <param name="args">参数，按序号传入</param>
''' <returns></returns>
''' <remarks></remarks>
Public Function ExecProcedure(ByVal procName As String, ByRef rs As Object, _
        ByRef errMsg As String, ByVal execType As Integer, ByVal ParamArray args() As Object) As Boolean
    Dim oRs As IESRecordset = Nothing
    Dim aArgs As Object()
    Try
        ReDim aArgs(0)
        If (Not args Is Nothing) Then
            aArgs(0) = args
        Else
            aArgs = Nothing
        End If
        ' On failure errMsg takes g_oEMnew.ErrDescription, and Exit Try goes through Finally to
        ' the final Return False.
        If Not g_oEMnew.ExecProcedure(procName, execType, oRs, args) Then
            errMsg = g_oEMnew.ErrDescription
            Exit Try
        End If

        ' Only execType 1 converts the result into rs; any other type returns True and leaves rs
        ' unchanged.
        If execType = 1 Then
            rs = TransAdoRs(oRs)
        End If
        Return True
    Catch ex As Exception
        errMsg = ex.Message
    Finally
        oRs = Nothing
    End Try
    Return False
End Function
''' <summary>
''' Copies an IESRecordset into a new ADODB.Recordset with no connection. It first appends one
''' nullable field per source column, then adds one row per source row. Any error is rethrown as an
''' Exception carrying Err.Description, and the public callers turn that into errMsg.
''' </summary>
Private Shared Function TransAdoRs(ByVal rs As IESRecordset) As ADODB.Recordset
    Dim adoRs As New ADODB.Recordset
    Dim vField As Object
    Dim i, j, iFieldCount, newScal As Integer

    On Error GoTo Catch_Ex
    iFieldCount = rs.fieldCount - 1
    For i = 0 To iFieldCount
        '向Ado Recordset插入列信息
        Dim vName As String = rs.fieldName(i)
        ' A column with no name gets a position-based name; an unnamed third column becomes
        ' "col2".
        If String.IsNullOrEmpty(vName) Then vName = "col" & i
        adoRs.Fields.Append(vName, AdoRsType(rs.fieldType(i)), 0, FieldAttributeEnum.adFldIsNullable)
        If adoRs.Fields(i).Type = DataTypeEnum.adDecimal Then
            adoRs.Fields(i).NumericScale = rs.fieldScale(i)
            ' A decimal column that reports scale 0 is scanned over every row to find its widest
            ' fractional part. For example, values "1.5" and "2.125" give scale 3. A value whose
            ' "." sits at index 0 is not counted.
            If adoRs.Fields(i).NumericScale = 0 Then
                newScal = 0
                While Not rs.eof
                    vField = rs.fields(i)
                    If vField.ToString.IndexOf(".") > 0 Then
                        newScal = Math.Max(newScal, vField.ToString.Split(".")(1).Length)
                    End If
                    rs.MoveNext()
                End While
                If newScal > 0 AndAlso adoRs.Fields(i).NumericScale < newScal Then adoRs.Fields(i).NumericScale = newScal

                ' The scan consumed the source, so it rewinds here before the next column and
                ' before the row copy below.
                rs.MoveFirst()
            End If
            ' Every decimal column gets precision 28, whatever its scale.
            adoRs.Fields(i).Precision = 28
        End If
    Next
    With adoRs
        .CursorType = CursorTypeEnum.adOpenDynamic
        .LockType = LockTypeEnum.adLockOptimistic
        .ActiveConnection = Nothing
    End With

    ' Open with no ActiveConnection creates an in-memory recordset from the fields appended above,
    ' so it works without a database link.
    adoRs.Open()
    '完成插入列信息，开始循环插入值
    While Not rs.eof '循环所有行
        adoRs.AddNew()
        For i = 0 To iFieldCount '循环所有列
            vField = rs.fields(i)
            ' A missing value is stored as DBNull so the GetType check below does not fail.
            If vField Is Nothing Then vField = DBNull.Value

            If Not vField.GetType.Equals(GetType(System.DBNull)) Then
                '时间类型数据
                If rs.fieldType(i) = ESDataTypes.esdtDate Then
                    vField = rs.fields(i)
                    If IsDate(vField) Then
                        ' A valid date is written as a "General Date" string into the adDate
                        ' field.
                        vField = Format(vField, "General Date")
                    Else
                        vField = DBNull.Value '日期不正确，置空
                        ' For an unparseable date, Continue For skips the assignment, so that
                        ' field is left unset on the new row.
                        Continue For
                    End If
                End If
            End If
            adoRs.Fields(i).Value = vField
        Next
        rs.MoveNext()
    End While
    ' An empty source returns the recordset without MoveFirst; otherwise the cursor is placed on
    ' the first row.
    If rs.rowCount > 0 Then
        adoRs.MoveFirst()
    End If
    Return adoRs
Catch_Ex:
    Throw New Exception(Err.Description)
End Function

''' <summary>
''' Maps ES column types to ADO types. Integer, date and decimal map to their ADO equivalents;
''' string and any other type become adBSTR.
''' </summary>
Private Shared Function AdoRsType(ByVal baseType As ESDataTypes) As DataTypeEnum
    If baseType = ESDataTypes.esdtInteger Then
        AdoRsType = DataTypeEnum.adInteger
    ElseIf baseType = ESDataTypes.esdtDate Then
        AdoRsType = DataTypeEnum.adDate
    ElseIf baseType = ESDataTypes.esdtString Then
        AdoRsType = DataTypeEnum.adBSTR
    ElseIf baseType = ESDataTypes.esdtDecimal Then
        AdoRsType = DataTypeEnum.adDecimal
    Else
        AdoRsType = DataTypeEnum.adBSTR
    End If
End Function

Public Function GetByDBFunction(ByVal funcName As String, _
                                ByRef rs As Object, _
                                ByRef errMsg As String, _
                                ByVal ParamArray args() As Object) As Boolean
    Dim oRs As IESRecordset = Nothing
    Dim aArgs As Object()
    Try
        ReDim aArgs(0)
        If (Not args Is Nothing) Then
            aArgs(0) = args
        Else
            aArgs = Nothing
        End If
        ' Works like ExecProcedure, but the result is always converted into rs because a function
        ' call always returns rows.
        If Not g_oEMnew.getByDBFunction(funcName, oRs, args) Then
            errMsg = g_oEMnew.ErrDescription
            Exit Try
        End If
        rs = TransAdoRs(oRs)
        Return True
    Catch ex As Exception
        errMsg = ex.Message
    Finally
        oRs = Nothing
    End Try
    Return False
End Function


''' <summary>
''' 打开与指定操作系统目录，该目录已预先通过定义客户端“可操作的文件目录规则”。打开的用户可上传、下载、删除、重命名、编辑、创建和改变目录下、可进入的Unix文件目录内的任何文件等操作。
''' </summary>
''' <param name="op"></param>
''' <param name="errMsg"></param>
''' <param name="remotePath">
'''   描述NFS映射的操作系统目录。
'''  　目录必须是unix路径名。（UNIX的操作系统所径名中，目录之间的隔离符号为“/”。WINDOWS为“\”)
''' </param>
''' <remarks>
'''  (1) 目录名必须以主机域名开始。主机域名之后为主机IP地址及目录名。
'''　	（2) 设置NFS映射目录的操作系统路径名
'''　	目录必须是unix路径名 (3) ES操作系统目录
''' </remarks>
Public Sub NFS_OpenDisk(Optional ByRef op As String = "", _
                        Optional ByRef errMsg As String = "", _
                        Optional ByVal remotePath As String = "")
    ' A failed check has already shown its message in Excel, so this just returns without opening
    ' anything.
    If Not CheckNfsPathExists(remotePath) Then
        Exit Sub
    End If
    m_oFenvaVexOperator.ShowNFS(remotePath)

End Sub
''' <summary>
''' Returns True when the user may list the NFS folder named by path and, if path names an item
''' below that folder, that item exists as a subfolder or file. Failures show an error message and
''' return False.
''' </summary>
Private Function CheckNfsPathExists(ByVal path As String) As Boolean

    ' Trailing "\" are removed first, so "host\dir\" is checked as "host\dir", and a path of only
    ' backslashes counts as empty.
    path = path.TrimEnd("\")
    If String.IsNullOrEmpty(path) Then Return False
    Try
        GetNFSCmd_()
        Dim chostName As String = ""
        Dim cport As Integer
        Dim rootDir As String = ""
        Dim sWinUser As String = ""
        Dim sWinUserPwd As String = ""
        Dim hostDir As String = ""
        Dim remoteSpec As String
        remoteSpec = path

        ' The spec passed to the ACL lookup is cut at the last ":" if one appears after the first
        ' character, otherwise at the first "\". For example, "tmp\sub\a.txt" gives "tmp".
        If remoteSpec.IndexOf(":") > 0 Then
            remoteSpec = remoteSpec.Substring(0, remoteSpec.LastIndexOf(":"))
        ElseIf remoteSpec.IndexOf("\") > 0 Then
            remoteSpec = remoteSpec.Substring(0, remoteSpec.IndexOf("\"))
        End If
        NFS_GetRemoteDir_(remoteSpec, chostName, cport, sWinUser, sWinUserPwd, rootDir, hostDir, CESEnum_AclType.empty)
        ' Listing rights are required even when only one file is being checked.
        If Not m_oNFSFolder.Acl(0).ListSub Then
            EchoMsgInExcel(ErrorControl.GetErrMsg(LoadResString("24569", "对远程目录 @ 无操作权限"), path), MessageBoxIcon.Error)
            Return False
        End If

        Dim sPath As String, remoteFilename As String = "", sHostDir As String
        sHostDir = hostDir
        sPath = path
        ' A path with no "\" after its first character names the mapped folder itself, which
        ' already passed the ACL lookup, so it counts as existing.
        If path.IndexOf("\") > 0 Then
            sPath = System.IO.Path.GetDirectoryName(path)
            ' The remote directory is the root from NFS_GetRemoteDir_ plus the rest of the local
            ' directory after the spec. For example, "tmp\sub\a.txt" gives rootDir & "\sub", with
            ' remoteFilename "a.txt".
            sPath = rootDir & sPath.Substring(remoteSpec.Length)
            remoteFilename = System.IO.Path.GetFileName(path)
        Else
            Return True
        End If
        Dim bExists As Boolean = False
        Dim strDirInfo As String = Nothing
        strDirInfo = m_oNFSCmd.Dir(chostName, _
                                            cport, sWinUser, sWinUserPwd, sPath)
        If Not String.IsNullOrEmpty(strDirInfo) Then
            Dim xdoc As New System.Xml.XmlDocument
            xdoc.LoadXml(strDirInfo)
            ' The name is looked up among folders first; the file listing is requested only when
            ' no folder matches.
            If xdoc.SelectSingleNode("directory_list/folder[@name=""" & remoteFilename & """]") Is Nothing Then
                strDirInfo = m_oNFSCmd.ListFile(chostName, _
                             cport, sWinUser, sWinUserPwd, sPath)
                xdoc = New System.Xml.XmlDocument
                xdoc.LoadXml(strDirInfo)
                If Not xdoc.SelectSingleNode("directory_list/file[@name=""" & remoteFilename & """]") Is Nothing Then
                    bExists = True
                End If
            Else
                bExists = True
            End If
        End If
        If Not bExists Then
            EchoMsgInExcel(ErrorControl.GetErrMsg(LoadResString("24588", "文件@不存在"), path), MessageBoxIcon.Error)
            Return False
        End If
        Return True

    Catch ex As Exception
        ErrorControl.EchoMsg(AppInstance.ExcelAppHwnd, ex.Message)
        Return False
    End Try
End Function

''' <summary>
''' Asks NFSFolderRepo for the current user's NFS folders, filtered by the readable and writeable
''' flags. A repository failure returns "" and sets errMsg; an exception shows the error and returns
''' "" but leaves errMsg unchanged.
''' </summary>
Public Function NFS_listRemoteDir(ByVal readable As Boolean, ByVal writeable As Boolean, Optional ByRef errMsg As String = "") As String
    Try

        Dim bo As New NFSFolderRepo
        bo.Connect(g_newConnState, "", "")
        Dim data As String = ""
        If Not bo.NFS_listRemoteDir(g_newConnState.loginInfo.userId, readable, writeable, data) Then
            NFS_listRemoteDir = ""
            errMsg = bo.ErrDescription
            Exit Function
        End If
        Return data
    Catch ex As Exception
        NFS_listRemoteDir = ""
        ErrorControl.EchoError(ex, -1, "", 0)
    End Try
End Function

''' <summary>
''' 上载与指定目录绑定的 NFS 映射目录的所有内容。excel中暂不实现
''' </summary>
''' <param name="localFolder">要上载的 本地目录。</param>
''' <param name="remoteFolder">要上载的 远程目录。 （主机域名/系统 IP地址/目录名[\;…]） folder 为远程主机系统上被 NFS 映射的目录。</param>
''' <param name="errInfo"></param>
''' <returns></returns>
''' <remarks>"<path> 若为绝对路径，则 folder 为从机目录树中一直到 <path> 的一个节点。 若为相对路径，则 folder 为从机目录树中一直到当前目录的一个节点, ES操作系统中，如果当前目录指向此节点。否则出错 /NFS/tmp"</remarks>
Public Function NFS_uploadFolder(ByVal localFolder As String, ByVal remoteFolder As String, Optional ByRef errInfo As String = "") As Boolean
    ' Each Exit Function below returns False with errInfo describing why; True comes only from a
    ' successful upload.
    errInfo = ""
    If localFolder = "" Then
        errInfo = LoadResString(24559)
        Exit Function
    End If

    If remoteFolder = "" Then
        errInfo = LoadResString(24560)
        Exit Function
    End If

    Dim sHostDir As String = "", hostName As String = "", portNum As Integer, winUser As String = "", winUserPwd As String = ""
    Dim remotePathName As String = "", password As String = "", username As String = ""
    GetNFSCmd_()
    ' Any NFS_GetRemoteDir_ failure is raised rather than reported in errInfo, so it reaches this
    ' method's caller as an exception.
    NFS_GetRemoteDir_(remoteFolder, hostName, portNum, winUser, winUserPwd, remotePathName, sHostDir, CESEnum_AclType.createFile)


    '获取指定主机系统的NFS映像目录的访问权限
    If Not (m_oNFSFolder.Acl(0).CreDir AndAlso m_oNFSFolder.Acl(0).CreFile AndAlso m_oNFSFolder.Acl(0).UpdFile) Then
        errInfo = ErrorControl.ErrMsg(24558, sHostDir)
        Exit Function

    End If
    If Not m_oNFSCmd.UploadFolder(hostName, portNum, winUser, winUserPwd, localFolder, remotePathName, False, 0) Then

        errInfo = m_oNFSCmd.ErrDesc
    Else
        Return True
    End If
End Function

''' <summary>
''' 获取与指定主机系统上配置的NFS映像目录的访问权限。NFS_GetRemoteDir函数将检查folder是否位于某个NFS映像目录下。
''' </summary>
''' <param name="remoteSpec"></param>
''' <param name="server"></param>
''' <param name="port"></param>
''' <param name="winUser"></param>
''' <param name="winUserPwd"></param>
''' <param name="path"></param>
''' <param name="hostDir"></param>
''' <param name="aclType"></param>
''' <remarks></remarks>
Private Sub NFS_GetRemoteDir_(ByVal remoteSpec As String,
                              ByRef server As String, _
                            ByRef port As Integer, _
                            ByRef winUser As String, _
                            ByRef winUserPwd As String, _
                            ByRef path As String, _
                            Optional ByRef hostDir As String = "", _
                            Optional ByVal aclType As CESEnum_AclType = CESEnum_AclType.empty)

    server = ""
    port = 0
    path = ""
    hostDir = ""

    If remoteSpec = "" Then
        RaiseError(24568, "NFS_GetRemoteDir")
    End If

    Dim sFolderName As String = "", sPath As String = ""

    Dim bo As New NFSFolderRepo()
    bo.Connect(g_newConnState, "", "")

    If Not bo.CheckAcl(remoteSpec, g_newConnState.loginInfo.userId, aclType, sFolderName, sPath) Then
        Err.Raise(bo.ErrNumber, , bo.ErrDescription)
    End If

    m_oNFSFolder = New cNFSFolder
    ' The folder name and path are read back from the loaded folder, so the values from CheckAcl
    ' are replaced here.
    bo.GetAcl(sPath, 0, sFolderName, g_newConnState.loginInfo.userId, m_oNFSFolder)
    sFolderName = m_oNFSFolder.FolderName
    sPath = m_oNFSFolder.Path
    ' A FolderId of 0 means no folder was loaded, and the method raises.
    If m_oNFSFolder.FolderId = 0 Then
        RaiseError(24569, "NFS_GetRemoteDir", sFolderName)
    End If

    server = m_oNFSFolder.Ip
    ' A folder with no IP or no ACL entries also raises, so callers can read Acl(0) afterwards.
    If server = "" Or m_oNFSFolder.Acl.Count = 0 Then
        RaiseError(24569, "NFS_GetRemoteDir", remoteSpec)
    End If

    port = m_oNFSFolder.Port
    winUser = m_oNFSFolder.WinUser
    winUserPwd = m_oNFSFolder.WinUserPwd
    ' The remote path is the folder's own path plus whatever in remoteSpec follows the folder
    ' name. For example, folder "tmp" with path "/data/tmp" and spec "tmp\sub" gives
    ' "/data/tmp\sub". One trailing "\" is then removed.
    path = sPath & Right(remoteSpec, Len(remoteSpec) - Len(sFolderName))
    If path <> "" Then
        If Right(path, 1) = "\" Then
            path = Left(path, Len(path) - 1)
        End If
    End If
    hostDir = sFolderName

End Sub

Private Sub GetNFSCmd_()
    ' The login happens only once per instance; every later call reuses the connected command
    ' object.
    If m_oNFSCmd Is Nothing Then
        m_oNFSCmd = New ClESNfs.NFS_Cmd
        Dim sServer As String
        If g_newConnState.server = "" Then
            ' When the connection has no server name, the application's company-name setting is
            ' used as the host instead.
            sServer = My.Application.Info.CompanyName
        Else
            sServer = g_newConnState.server
        End If
        ' Logs in as "system" with the password from g_oEMnew, so Init must have run before any
        ' NFS call.
        m_oNFSCmd.LogIn(sServer, _
                g_newConnState.port, g_newConnState.getProxyInfo(), _
                "", "system", g_oEMnew.GetSysPwd())

    End If
End Sub

''' <summary>
''' 上载与指定目录绑定的 用户ftp目录下的文件到ES文件  xls/xlsx，excel不实现
''' </summary>
''' <param name="localFile">要上载的 本地文件。</param>
''' <param name="remoteFolder">目标ES目录名 </param>
''' <param name="errInfo"></param>
''' <returns></returns>
''' <remarks>NFS_uploadFile("files.txt","/NFS/tmp")</remarks>
Public Function NFS_uploadFile(ByVal localFile As String, ByVal remoteFolder As String, Optional ByRef errInfo As String = "") As Boolean
    errInfo = ""
    If localFile = "" Then
        errInfo = LoadResString(24561)
        Exit Function
    End If
    If remoteFolder = "" Then
        errInfo = LoadResString(24560)
        Exit Function
    End If

    Dim sHostDir As String = "", hostName As String = "", portNum As Integer, winUser As String = "", winUserPwd As String = ""
    Dim remotePathName As String = "", password As String = "", username As String = ""
    GetNFSCmd_()
    ' The ACL lookup here asks for write-file rights, while the folder upload asks for create-file
    ' rights.
    NFS_GetRemoteDir_(remoteFolder, hostName, portNum, winUser, winUserPwd, remotePathName, sHostDir, CESEnum_AclType.writeFile)


    '获取指定主机系统的NFS映像目录的访问权限
    If Not (m_oNFSFolder.Acl(0).CreFile OrElse m_oNFSFolder.Acl(0).UpdFile) Then
        errInfo = ErrorControl.ErrMsg(24571, sHostDir)
        Exit Function
    End If
    ' A failed upload returns False with the command's ErrDesc in errInfo; success returns True.
    If Not m_oNFSCmd.Upload(hostName, portNum, winUser, winUserPwd, localFile, remotePathName, False, Nothing) Then
        errInfo = m_oNFSCmd.ErrDesc
    Else
        Return True
    End If


End Function



End Class
