Imports CLDBCommon
Imports Microsoft.Office.Core

''' <summary>
''' What Connect hands on: the add-in's start and end, its login and logout, the ribbon's
''' commands, and the methods macros call, which go to the ESXlMain controller (g_oXlMain).
''' </summary>
Public Class ConnectBase
    ''' <summary>The application the login dialog offers, as last used.</summary>
    Private m_sAppDb As String = ""
    Private m_sUid As String = ""
    ''' <summary>The client's operator (FenvaVexOperator) when a client started Excel; the session is then the client's.</summary>
    Private m_oClient As Object
    Private m_bEventsJoined As Boolean

    Public Function GetXlOperator() As Object
        Return g_oOperator
    End Function

#Region "连接"
    ''' <summary>
    ''' After OnConnection: tells the Excel version apart, starts logged out with the menus to
    ''' match, and makes the controller that runs the menu commands on Excel's thread and the Excel
    ''' operator (which macros get from GetXlOperator).
    ''' </summary>
    Public Sub OnConnect()
        Dim ver As Double = Val(m_oXl.Version)
        g_bEqualOrGreaterExcel2007 = ver >= 12
        g_bEqualOrGreaterExcel2010 = ver >= 14
        g_bEqualOrGreaterExcel2013 = ver >= 15
        g_bEqualOrGreaterExcel2016 = ver >= 16
        g_bIsWps = m_oXl.Caption.ToUpper.Contains("WPS")
        g_bRibbonX = g_bEqualOrGreaterExcel2007
        g_newConnState = New CESTypeConnState
        ' The controller runs the commands on Excel's thread (its synchronization context; plain
        ' calls when the thread has none).
        ' A client that started Excel has its operator running: the controller calls it, the add-in
        ' works in the client's session (InitParams) and hands the client its own operator (SetExcelOpt).
        Try
            m_oClient = WinCom.ComClasses.GetActiveObject("FenvaVex.FenvaVexOperator")
        Catch ex As System.Runtime.InteropServices.COMException
        End Try
        g_oFenvaVexOperator = m_oClient
        ' On its own the controller gets an operator made by the client's ProgId, as Excel makes a
        ' registered class: the steps of a form tell it of Excel's window.
        g_oXlMain = New ESXlMain(If(m_oClient, NewOperator())) With {.SyncContext = If(Threading.SynchronizationContext.Current, New Threading.SynchronizationContext())}
        g_oOperator = New xlOperator()
        AddHandler EsXlUI.CMControl.CloseAfterSave, AddressOf g_oXlMain.CaseCloseAfterSave
        AddHandler EsXlUI.CMControl.ValidTableName, AddressOf Valid_TableName
        LoginStateChanged(False)
        If m_oClient Is Nothing Then Return
        g_oConnectBase = Me
        If ClientSession() Then m_oClient.SetExcelOpt(New ESClient10Operator)
    End Sub

    ''' <summary>A FenvaVexOperator made by its ProgId; Nothing when the client is not registered.</summary>
    Private Shared Function NewOperator() As Object
        Dim t As Type = WinCom.ComClasses.GetTypeFromProgID("FenvaVex.FenvaVexOperator")
        Return If(t Is Nothing, Nothing, Activator.CreateInstance(t))
    End Function

    ''' <summary>
    ''' The client's session (its InitParams) becomes the add-in's: when Excel starts, and again
    ''' after the client signs in anew (ESClient10Operator.UpdateGlobalVariable).
    ''' </summary>
    Friend Function ClientSession() As Boolean
        Dim p As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(m_oClient.InitParams)
        AppInstance.Host = p("xlhost")
        AppInstance.XlFileFormat = p("xlformat")
        Return StartSession(p("conn").ToObject(Of CESTypeConnState)(), True)
    End Function

    ''' <summary>Excel is closing: a session signed in here ends with it; with a client (the session is the client's) the controller checks its books in and tells the client (ESXlMain.CloseExcel).</summary>
    Public Sub closeMe()
        If m_oClient IsNot Nothing Then g_oXlMain.CloseExcel() : Return
        If g_newConnState.loginInfo.loginOk Then logout()
    End Sub

    ''' <summary>Drops the ribbon, the controller and the operator.</summary>
    Public Sub OnDisconnect()
        If g_oEMnew IsNot Nothing Then g_oEMnew.CloseLocalDB()
        g_oEMnew = Nothing
        goUser = Nothing
        RibbonXControl.setRibbonX(Nothing)
        If g_oXlMain IsNot Nothing Then RemoveHandler EsXlUI.CMControl.CloseAfterSave, AddressOf g_oXlMain.CaseCloseAfterSave
        RemoveHandler EsXlUI.CMControl.ValidTableName, AddressOf Valid_TableName
        g_oXlMain = Nothing
        g_oOperator = Nothing
    End Sub
#End Region

#Region "登录"
    ''' <summary>
    ''' From the ribbon (no arguments) the login dialog asks for the server, the application, the
    ''' user and the password; from a macro they are given. On success the session is set up and the
    ''' menus show the logged-in state.
    ''' </summary>
    Public Function login(Optional ByVal fromMacro As Boolean = False, Optional ByVal server As String = "", Optional ByVal port As Integer = 0,
                          Optional ByVal appDb As String = "", Optional ByVal uid As String = "", Optional ByVal pwd As String = "") As Boolean
        If g_newConnState.loginInfo.loginOk Then Return True
        If Not fromMacro Then
            server = DBSettings.Server
            port = 0
            appDb = m_sAppDb
            uid = m_sUid
            If Not frmLogin.Ask(server, port, appDb, uid, pwd) Then Return False
        End If
        If port = 0 Then port = DBSettings.Port

        Dim apply As New CESTypeConnApplyInfo With {.server = server, .port = port, .db = appDb, .loginName = uid, .pwd = pwd,
                                                    .AppNo = 1, .hostname = Environment.MachineName}
        Dim ret As New CESTypeConnRet
        Dim st As CESTypeConnState = Nothing
        Dim oConnRepo As New ESUserConnRepo
        If Not oConnRepo.GetInitConn(apply, ret, st) Then
            If Not fromMacro Then ShowError(oConnRepo.ErrDescription)
            Return False
        End If
        m_sAppDb = appDb
        m_sUid = uid
        ' The work folder, as the client keeps it: Temp beside the program (a form's book goes to <workDir>\<sesId>\<kk>).
        st.loginInfo.workDir = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(ConnectBase).Assembly.Location), "Temp")
        Return StartSession(st, fromMacro)
    End Function

    ''' <summary>
    ''' The session st (signed in here, or the client's) becomes the add-in's: its local database and
    ''' user; a session signed in here ends again when that fails.
    ''' </summary>
    Private Function StartSession(ByVal st As CESTypeConnState, ByVal fromMacro As Boolean) As Boolean
        Dim oEM As New cESM
        oEM.Connect(st, "", "")
        If Not oEM.OpenLocalDB() Then
            If m_oClient Is Nothing Then oEM.TerminateSession(st.loginInfo.sesId)
            If Not fromMacro Then ShowError(oEM.ErrDescription)
            Return False
        End If
        Dim oUserRepo As New ESUserRepo
        oUserRepo.Connect(st, "", "")
        Dim oUser As ESUser = oUserRepo.GetOne(st.loginInfo.userId, Nothing, True, True, True, True, Nothing)
        If oUser Is Nothing Then
            If m_oClient Is Nothing Then oEM.TerminateSession(st.loginInfo.sesId)
            If Not fromMacro Then ShowError(oUserRepo.ErrDescription)
            Return False
        End If

        ' The controller takes the session: settings, options, access rules and its dialogs'.
        g_oXlMain.Init(st, "", st.clientInfo.caxAvailable, AppInstance.Host, AppInstance.XlFileFormat, AppDomain.CurrentDomain.BaseDirectory, False, 0, DirectCast(g_oOperator, xlOperator))
        ' From the first session on, Excel's events go to the controller's handlers (they read its settings).
        If Not m_bEventsJoined Then
            AddHandler m_oXl.WorkbookBeforeSave, AddressOf g_oXlMain.Excel_WorkbookBeforeSave
            AddHandler m_oXl.WorkbookBeforeClose, AddressOf g_oXlMain.Excel_WorkbookBeforeClose
            AddHandler m_oXl.WorkbookActivate, AddressOf g_oXlMain.Excel_WorkbookActivate
            AddHandler m_oXl.SheetActivate, AddressOf g_oXlMain.Excel_SheetActivate
            AddHandler m_oXl.SheetChange, AddressOf g_oXlMain.Excel_SheetChange
            AddHandler m_oXl.SheetSelectionChange, AddressOf g_oXlMain.Excel_SheetSelectionChange
            m_bEventsJoined = True
        End If
        g_newConnState = st
        g_oEMnew = oEM
        goUser = oUser
        LoginStateChanged(True)
        Return True
    End Function

    ''' <summary>Ends the session on the server and shows the menus logged out.</summary>
    Public Sub logout()
        If g_oEMnew IsNot Nothing Then
            ' The client's session is the client's to end.
            If m_oClient Is Nothing Then g_oEMnew.TerminateSession(g_newConnState.loginInfo.sesId)
            g_oEMnew.CloseLocalDB()
        End If
        g_oEMnew = Nothing
        goUser = Nothing
        g_newConnState = New CESTypeConnState
        LoginStateChanged(False)
    End Sub

    ''' <summary>
    ''' A macro takes the login: it logs in when no one is, and gets this object to call on.
    ''' </summary>
    Public Function outerLogin(ByRef connectBase As Object) As Boolean
        If Not login() Then Return False
        connectBase = Me
        Return True
    End Function

    ''' <summary>Whether the session is the given user's on the given server and application.</summary>
    Public Function checkUserLogin(ByVal server As String, ByVal port As Integer, ByVal appDb As String, ByVal uId As String) As Boolean
        With g_newConnState
            Return .loginInfo.loginOk AndAlso .server = server AndAlso .port = port AndAlso
                String.Equals(.loginInfo.appName, appDb, StringComparison.OrdinalIgnoreCase) AndAlso
                String.Equals(.loginInfo.userLogin, uId, StringComparison.OrdinalIgnoreCase)
        End With
    End Function

    ''' <summary>
    ''' The menus of a login state (the design menus for designers; signed in, the user's recent
    ''' templates and quick fill bar), as the Excel operator sets them; the ribbon then asks its
    ''' callbacks again.
    ''' </summary>
    Private Sub LoginStateChanged(ByVal bLogin As Boolean)
        DirectCast(g_oOperator, xlOperator).LoginMenuStateChanged(CustomUIState.TabVisible, CustomUIState.Security, bLogin, bLogin AndAlso g_oXlMain.IsDesigner,
                                                                  If(bLogin, g_oXlMain.TmpLists, ""), If(bLogin, g_oXlMain.CaseLists, ""), If(bLogin, g_oXlMain.ShortCutLists, ""))
        CustomMenu.Invalidate()
    End Sub
#End Region

#Region "菜单"
    ''' <summary>
    ''' A ribbon command by its id "Menu_&lt;CESEnum_MenuPara&gt;": login and logout are the
    ''' add-in's own, the others run in the controller.
    ''' </summary>
    Public Sub buttonClick(ByVal id As String, ByVal tmpName As String, ByVal nodeType As Integer)
        Dim para As CESEnum_MenuPara = CType(CInt(id.Substring("Menu_".Length)), CESEnum_MenuPara)
        Try
            Select Case para
                Case CESEnum_MenuPara.Login
                    login()
                Case CESEnum_MenuPara.Logout
                    ' With a client the session is the client's: the controller has the client sign out (ending Excel with it).
                    If m_oClient Is Nothing Then logout() Else g_oXlMain.ButonClick(para, tmpName, nodeType)
                Case Else
                    g_oXlMain.ButonClick(para, tmpName, nodeType)
            End Select
        Catch ex As Exception
            ShowError(ex)
        End Try
    End Sub

    Public Sub newCaseClick(ByVal id As String)
        Dim node As Xml.XmlElement = CustomUIState.getNode(id)
        g_oXlMain.NewCase(node.GetAttribute("key"), CustomUIState.Label(id), True)
    End Sub

    Public Sub openTmpClick(ByVal id As String)
        Dim node As Xml.XmlElement = CustomUIState.getNode(id)
        g_oXlMain.OpenTmp(node.GetAttribute("key"), CustomUIState.Label(id))
    End Sub

    Public Sub shortCutClick(ByVal id As String)
        Dim node As Xml.XmlElement = CustomUIState.getNode(id)
        g_oXlMain.NewCase(node.GetAttribute("key"), CustomUIState.Label(id), True)
    End Sub

    Public Sub ruleCutClick(ByVal id As String)
        Dim node As Xml.XmlElement = CustomUIState.getNode(id)
        g_oXlMain.RuleCutApply(node.GetAttribute("key"), CustomUIState.Label(id), node.GetAttribute("type"))
    End Sub

    Public Sub grpCutClick(ByVal id As String)
        g_oXlMain.OpGrpApply(CustomUIState.getNode(id).GetAttribute("key"))
    End Sub

    ''' <summary>Excel pastes by itself until the operator takes the paste over.</summary>
    Public Sub onClickPaste(ByVal control As IRibbonControl, ByRef CancelDefault As Boolean)
        If g_oOperator Is Nothing Then Return
        g_oOperator.onClickPaste(control, CancelDefault)
    End Sub

    ''' <summary>The help file beside the add-in.</summary>
    Public Sub ShowHelp()
        Help.ShowHelp(Nothing, IO.Path.ChangeExtension(GetType(ConnectBase).Assembly.Location, ".chm"))
    End Sub

    ''' <summary>The about box; no licence is installed, so it names no licensee, users or number.</summary>
    Public Sub ShowAbout()
        Using f As New frm_AboutMe
            f.ShowAndReturn("", 0, False, 0)
        End Using
    End Sub
#End Region

#Region "宏调用"
    Public Sub PastePicFromClipboard()
        g_oXlMain.PastePicFromClipboard()
    End Sub
    Public Sub OnCtrlV()
        g_oXlMain.OnCtrlV()
    End Sub
    Public Function SaveCase(ByVal beforeClose As Boolean, ByVal noForm As Boolean, ByVal askfillNext As Boolean, ByVal tempSave As Boolean, ByRef errMsg As String) As Boolean
        Return g_oXlMain.SaveCase(beforeClose, noForm, askfillNext, tempSave, errMsg)
    End Function
    Public Sub ExecQuery(ByVal qryList As String)
        g_oXlMain.ExecQuery(qryList)
    End Sub
    Public Sub PopTree(ByVal treeName As String)
        g_oXlMain.PopTree(treeName)
    End Sub
    Public Function NewWordReport(ByVal keyValue As String, ByVal buildWay As Integer) As Boolean
        Return g_oXlMain.NewWordReport(keyValue, buildWay)
    End Function
    Public Sub AddWordParam(ByVal paramName As String, ByVal v As Object)
        g_oXlMain.AddWordParam(paramName, v)
    End Sub
    Public Function NewReport(ByVal keyValue As String, ByVal closePre As Boolean, ByVal buildWay As Integer) As Boolean
        Return g_oXlMain.NewReport(keyValue, closePre, buildWay)
    End Function
    Public Sub AddInitData(ByVal destFieldName As String, ByVal srcField As Object, ByVal isValue As Boolean)
        g_oXlMain.AddInitData(destFieldName, srcField, isValue)
    End Sub
    Public Function ExecUpdate(ByVal uRuleNames As String) As Boolean
        Return g_oXlMain.ExecUpdate(uRuleNames)
    End Function
    ' flag 0 (ESXlMain.InsertRow's 普通行) inserts or deletes rows, colTab columns.
    Public Sub InsertRow(ByVal shIdx As Integer, ByVal base As Integer, ByVal num As Integer)
        g_oXlMain.InsertRow(0, shIdx, base, num)
    End Sub
    Public Sub InsertColumn(ByVal shIdx As Integer, ByVal base As Integer, ByVal num As Integer)
        g_oXlMain.InsertRow(CESEnum_TabStyle.colTab, shIdx, base, num)
    End Sub
    Public Sub DeleteRow(ByVal shIdx As Integer, ByVal base As Integer, ByVal num As Integer)
        g_oXlMain.DeleteRC(0, shIdx, base, num)
    End Sub
    Public Sub DeleteColumn(ByVal shIdx As Integer, ByVal base As Integer, ByVal num As Integer)
        g_oXlMain.DeleteRC(CESEnum_TabStyle.colTab, shIdx, base, num)
    End Sub
    ' execType 1 returns a record set, 2 only executes.
    Public Function ExecProc(ByVal procName As String, ByRef errMsg As String, ByVal ParamArray args() As Object) As Boolean
        Return g_oXlMain.ExecProcedure(procName, Nothing, errMsg, 2, args)
    End Function
    Public Function ExecQryProc(ByVal procName As String, ByRef rs As Object, ByRef errMsg As String, ByVal ParamArray args() As Object) As Boolean
        Return g_oXlMain.ExecProcedure(procName, rs, errMsg, 1, args)
    End Function
    Public Function GetByDBFunction(ByVal funcName As String, ByRef rs As Object, ByRef errMsg As String, ByVal ParamArray args() As Object) As Boolean
        Return g_oXlMain.GetByDBFunction(funcName, rs, errMsg, args)
    End Function
    Public Function GetLockState() As Boolean
        Return g_oXlMain.GetLockState()
    End Function
    Public Function GetFieldAddress(ByVal fieldname As String, ByRef address As String, ByRef r1 As Integer, ByRef c1 As Integer, ByRef r2 As Integer, ByRef c2 As Integer) As Boolean
        Return g_oXlMain.GetFieldAddress(fieldname, address, r1, c1, r2, c2)
    End Function
    Public Sub NFS_OpenDisk(ByRef op As String, ByRef errMsg As String, ByVal remotePath As String)
        g_oXlMain.NFS_OpenDisk(op, errMsg, remotePath)
    End Sub
    Public Function NFS_listRemoteDir(ByVal readable As Boolean, ByVal writeable As Boolean, ByRef errMsg As String) As String
        Return g_oXlMain.NFS_listRemoteDir(readable, writeable, errMsg)
    End Function
    Public Function NFS_uploadFolder(ByVal localFolder As String, ByVal remoteFolder As String, ByRef errInfo As String) As Boolean
        Return g_oXlMain.NFS_uploadFolder(localFolder, remoteFolder, errInfo)
    End Function
    Public Function NFS_uploadFile(ByVal localFile As String, ByVal remoteFolder As String, ByRef errInfo As String) As Boolean
        Return g_oXlMain.NFS_uploadFile(localFile, remoteFolder, errInfo)
    End Function
    Public Function NFS_downloadFolder(ByVal remoteFolder As String, ByVal localFolder As String, ByRef errInfo As String) As Boolean
        Return g_oXlMain.NFS_downloadFolder(remoteFolder, localFolder, errInfo)
    End Function
    Public Function NFS_downloadFile(ByVal remoteFileSpec As String, ByVal localFolder As String, ByVal newFileName As String, ByRef errInfo As String) As Boolean
        Return g_oXlMain.NFS_downloadFile(remoteFileSpec, localFolder, newFileName, errInfo)
    End Function
    Public Function NFS_createRemoteFolder(ByVal remoteFolder As String, ByRef errInfo As String) As Boolean
        Return g_oXlMain.NFS_createRemoteFolder(remoteFolder, errInfo)
    End Function
    Public Function ProtectBook(ByVal fileName As String) As Boolean
        Return g_oXlMain.ProtectBook(fileName)
    End Function
    Public Function UnProtectBook(ByVal fileName As String) As Boolean
        Return g_oXlMain.UnProtectBook(fileName)
    End Function
    Public Function isNotCaseBook(ByVal fileName As String) As Boolean
        Return g_oXlMain.IsNotCaseBook(fileName)
    End Function
    Public Sub dealWi(ByVal rcId As String, ByVal wiId As String)
        g_oXlMain.DealWi(rcId, wiId, -1)
    End Sub
    Public Sub AddLink(ByVal path As String, ByVal sh As Integer, ByVal r As Integer, ByVal c As Integer)
        g_oXlMain.AddLink(path, sh, r, c)
    End Sub
    Public Sub AddPicture(ByVal path As String, ByVal sh As Integer, ByVal r As Integer, ByVal c As Integer)
        g_oXlMain.AddPicture(path, sh, r, c)
    End Sub
    Public Function returnWi(ByRef errMsg As String) As Boolean
        Return g_oXlMain.ReturnWi_VBA(errMsg)
    End Function
    Public Sub PrintReport(ByVal useExcelPrint As Boolean)
        g_oXlMain.PrintReport(useExcelPrint)
    End Sub
    Public Function GetState(ByRef bookType As Integer, ByRef isReadOnly As Boolean) As Boolean
        Return g_oXlMain.GetState(bookType, isReadOnly)
    End Function
    Public Sub SaveLocal(ByVal path As String)
        g_oXlMain.SaveLocal(path)
    End Sub
    Public Sub FormControlEvent(ByVal sheetId As Integer, ByVal shapeName As String)
        g_oXlMain.FormControlEvent(sheetId, shapeName)
    End Sub
    Public Sub ShapeAction(ByVal sheetId As Integer, ByVal shapeName As String)
        g_oXlMain.ShapeAction(sheetId, shapeName)
    End Sub
#End Region
End Class
