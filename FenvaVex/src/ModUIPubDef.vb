' Starts the client and runs its login session: Main parses the command line, sets the UI culture
' and edition, starts a background resource-loading thread, then logs in, and runs the maximized
' main form only when login succeeded. Login goes LoginThreadFunc → LoginBase → BaseLogin, which
' either shows the login dialog or calls Login directly with the command-line values. Login
' retries the server connection request through fingerprint, one-time-code and expired-password
' steps, then opens the local database, checks extra factors and records the login in an XML file
' beside the executable. Every step reads and writes the module-wide g_newConnState, and most
' failures after a session exists end it with TerminateSession and clear loginOk. LogOut undoes
' this: it saves the layout, ends the session, closes the messaging forms and resets the globals.
Imports CLDBCommon
Imports CLDBCommon.CConstDefine
Imports CAPobj
Imports ESCommonClass
Imports CAPDBA
Imports System.Threading
Imports System.Reflection
Imports ESUtil
Imports ESCLConst
Imports ESDataRepo

Imports ESInterface
Imports ESDataRepository

Imports ESBaseData.BaseData
Imports ESDM.DM
Imports ESDataIO.DataIO
Imports ESBaseControl.BaseControl
Imports ESESDefine.ESBaseConstNew
Imports ESCal.Cal
Imports ESForms.Form
Imports ESCaxObjAdp.CaxObjectAdaptor
Imports ESIntegratedAnalysis.IA
Imports ESMbCore12
Imports ESDBAdapter
Imports System.Runtime.InteropServices
Imports ESUIComponent.PubSelFunc
Imports System.DirectoryServices
Namespace FenvaVex
Module ModUIPubDef

    ''' <summary>
    ''' Set once by GetEdition from a resource string; IsEN reads it.
    ''' </summary>
    Public g_iEdition As CESEnum_edition
    Public g_oGridLayout As New ESGridLayout
    ''' <summary>
    ''' Filled by BaseLogin after a successful login and cleared by ResetInfo; AfterLogin_ and
    ''' LogOut read its Id.
    ''' </summary>
    Public goUser As ESUser
    ''' <summary>
    ''' Created in Login after the connection loop, and reconnected there once the token has been
    ''' merged; LogOut uses it to end the session and to close the local database.
    ''' </summary>
    Public g_oEMnew As cESM
    Public g_oHome As ESHome
    Public g_oAclRule As CESType_AclRule
    Public g_oUserOpt As CESType_UserOption
    Public g_fCaxMain As Frm_CAXMain
    ''' <summary>
    ''' Started by Main to run modDM.NewAllObj alongside the login dialogs; Main does not wait for
    ''' it.
    ''' </summary>
    Public m_thLoadDMResource As Thread
    ''' <summary>
    ''' Carries the server's count of failed password attempts from one Login call to the next; each
    ''' call sends it as connApply.errTimes.
    ''' </summary>
    Private m_iPwdErrTimes As Integer = 0
    Public g_sCmdLoginActionXml As String
    Public g_sPwd As String
    Public g_sServer As String
    Public g_ImLogin As IMSYS.frmPub_Login
    Public Const cstBuiltIn As Integer = 2
    ''' <summary>
    ''' Shared connection and login state that the repositories connect with; Login fills it and
    ''' loginInfo.loginOk decides whether Main opens the main form.
    ''' </summary>
    Public g_newConnState As CESTypeConnState

    Public g_sLanguage As String
    <StructLayout(LayoutKind.Sequential)>
    Public Structure tyCommandArgs
        Public bWithPara As Boolean
        Public sServer As String
        Public iPort As Integer
        Public sApp As String
        Public sUID As String
        Public sPwd As String
        Public bNoAuth As Boolean
        Public iAppType As Integer
        Public sAppName As String
        Public iUserVerifyLevel As Integer
    End Structure

    ''' <summary>
    ''' 版本
    ''' </summary>
    Public Enum CESEnum_edition
        Cn = 1
        En = 2
        Tw = 3
    End Enum
    ''' <summary>
    ''' Self is 0, Excel 1 and Wps 2, which is why LoginThreadFunc treats an iAppType of 1 or 2 as
    ''' one of the first two host applications.
    ''' </summary>
    Public Enum CESEnum_AppType
        Self
        Excel
        Wps
        Cad
        Proe
        SldWork
    End Enum
    <STAThread>
    Sub Main()
        Try
            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)
            Dim sArgs() As String
            Dim tsd1 As tyCommandArgs
            ' Element 0 is the executable path, so a length of 1 means no arguments were given.
            sArgs = System.Environment.GetCommandLineArgs()
            Dim j As Integer = 0
            ' When exactly one argument was given, it is read as a comma-separated list:
            ' "srv,8080,app" becomes {exe, "srv", "8080", "app"}, which the code below then
            ' handles like separate arguments.
            If sArgs.Length > 1 AndAlso sArgs.Length < 3 Then
                sArgs = Split(sArgs(0) + "," + sArgs(1), ",")
            End If
            tsd1 = New tyCommandArgs
            tsd1.bWithPara = False
            tsd1.sServer = ""
            tsd1.iPort = 0
            tsd1.sApp = ""
            tsd1.sUID = ""
            tsd1.sPwd = ""
            tsd1.bNoAuth = False
            tsd1.iAppType = 0
            tsd1.sAppName = ""

            If sArgs.Length > 1 Then
                If sArgs.Length < 3 Then
                    ' Still only one token after the comma split, which is too few to parse, so a
                    ' message is shown and the program ends.
                    EchoMsg(LoadResString("R39601"))
                    Exit Sub
                Else
                    If sArgs.Length < 4 Then
                        ' With three elements, only the app type and app name are taken; no server
                        ' is set and bWithPara stays False, so the login dialog is shown.
                        tsd1.iAppType = sArgs(1)
                        tsd1.sAppName = sArgs(2)
                    Else
                        ' A numeric first argument means the app type and name come first, and j =
                        ' 2 moves every later index. For example, {exe, "1", "Book", "srv",
                        ' "8080", "app", "u"} gives server "srv", port 8080, app "app" and user
                        ' "u".
                        If IsNumeric(sArgs(1)) Then
                            tsd1.iAppType = sArgs(1)
                            tsd1.sAppName = sArgs(2)
                            j = 2
                        End If
                        tsd1.sServer = sArgs(1 + j)
                        If sArgs(0).Length > 0 And IsNumeric(sArgs(2 + j)) Then
                            tsd1.iPort = CInt(sArgs(2 + j))
                        End If
                        tsd1.sApp = sArgs(3 + j)
                        If sArgs.Length > 4 + j Then
                            tsd1.sUID = sArgs(4 + j)
                        End If
                        If sArgs.Length > 5 + j Then
                            tsd1.sPwd = sArgs(5 + j)
                        Else
                            ' A password is required for authentication; with no password token,
                            ' bNoAuth is set and passed on to the server as noAuthFromCmd.
                            tsd1.bNoAuth = True
                        End If
                        ' Only "0" or "1" is accepted as a verify level; any other token, or none
                        ' at all, gives 0.
                        If sArgs.Length > 6 + j AndAlso (sArgs(6 + j) = "0" OrElse sArgs(6 + j) = "1") Then
                            tsd1.iUserVerifyLevel = CInt(sArgs(6 + j))
                        Else
                            tsd1.iUserVerifyLevel = 0
                        End If
                        tsd1.bWithPara = True
                        If sArgs.Length > 7 + j Then
                            g_sCmdLoginActionXml = sArgs(7 + j)
                        End If
                    End If
                End If
            End If


            g_sLanguage = SettingXmlHelper.GetLanguage()
            ' Only the three supported language codes are kept; anything else falls back to the OS
            ' culture name.
            If g_sLanguage <> "zh-cn" AndAlso g_sLanguage <> "en" AndAlso g_sLanguage <> "zh-tw" Then
                g_sLanguage = System.Globalization.CultureInfo.CurrentCulture.ToString()
            End If
            ' GetCultureInfo throws for a name it does not know, and the outer Catch then shows
            ' the message and ends Main.
            Threading.Thread.CurrentThread.CurrentUICulture = System.Globalization.CultureInfo.GetCultureInfo(g_sLanguage)
            GetEdition()
            '加载动态库一定要在语言分支后面，否则语言更新了，动态库里的资源不会更新
            m_thLoadDMResource = New Thread(New ThreadStart(AddressOf modDM.NewAllObj))
            m_thLoadDMResource.Start()

            ' Runs synchronously on this STA thread, so the login dialogs are modal before any
            ' main form exists.
            LoginThreadFunc(tsd1)

            ' The result of LoginThreadFunc is ignored; only loginOk in the shared state decides
            ' whether the application starts.
            If Not g_newConnState.loginInfo.loginOk Then Exit Sub
            g_fCaxMain = New Frm_CAXMain()
            g_fCaxMain.WindowState = FormWindowState.Maximized
            ' Scale factor relative to 96 DPI; a form at 144 DPI gives 1.5.
            ResourceControl.m_fDpi = MetroFramework.DpiHelper.GetDpi(g_fCaxMain).X / 96
            Application.Run(g_fCaxMain)
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Runs on normal exit, on exceptions, and on an early Exit Sub, so the main form is
            ' always disposed and the global cleared.
            If g_fCaxMain IsNot Nothing Then
                g_fCaxMain.Dispose()
            End If
            g_fCaxMain = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Each LoadUO_ sub builds one control and keeps no reference to it, so only the constructor's
    ''' effects remain.
    ''' </summary>
    Private Sub LoadUO_1()
        Dim uo1 As Uo_BaseControl = New Uo_Navigation
    End Sub
    Private Sub LoadUO_2()
        Dim uo1 As Uo_BaseControl = New uo_SM
    End Sub
    Private Sub LoadUO_3()
        Dim uo1 As Uo_BaseControl = New Uo_Design
    End Sub
    Private Sub LoadUO_4()
        Dim uo1 As Uo_BaseControl = New uo_Data
    End Sub
    Private Sub LoadUO_5()
        Dim uo1 As Uo_BaseControl = New Uo_NFS
    End Sub
    Private Sub LoadUO_6()
        Dim uo1 As Uo_BaseControl = New uo_DMS
    End Sub
    ''' <summary>
    ''' Values 0–2 match the Windows process DPI awareness levels that SetProcessDpiAwareness
    ''' accepts.
    ''' </summary>
    Private Enum DpiAwareness As Integer
        None = 0
        SystemAware = 1
        PerMonitorAware = 2
    End Enum
    <DllImport("Shcore.dll")>
    Public Function SetProcessDpiAwareness(ByVal PROCESS_DPI_AWARENESS As Integer) As Integer
    End Function

    ''' <summary>
    ''' Performs the login and then, for app types 1 and 2, asks CesControl for the named
    ''' application's info; that second step is skipped when login fails.
    ''' </summary>
    Private Sub LoginThreadFunc(ByVal commandArgs As tyCommandArgs)
        Try


            With commandArgs
                If Not LoginBase(.bWithPara, .sServer, .iPort, .sApp, .sUID, .sPwd, .bNoAuth, .iUserVerifyLevel, False) Then Exit Sub
            End With

            With commandArgs
                If .iAppType > 0 AndAlso .iAppType <= 2 Then
                    CesControl.GetAppInfo(.sAppName)
                End If
            End With
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True only when login succeeded and the user record was loaded. A False result can
    ''' mean the user cancelled, login failed, the user record could not be read, or an updater was
    ''' launched.
    ''' </summary>
    Public Function BaseLogin(Optional withPara As Boolean = False, Optional server As String = "", Optional port As Integer = 0, Optional appDb As String = "", Optional uid As String = "", Optional pwd As String = "", Optional noAuth As Boolean = False, Optional userVerifyLevel As Integer = 0, Optional reLogin As Boolean = False) As Boolean
        Dim frmLogin As frmPub_Login
        Dim endProc As Boolean = False
        Dim updCmd As String
        SettingXmlHelper.GetUiSetting()
        If Not withPara Then
            frmLogin = New frmPub_Login()
            ' The dialog reports through endProc whether the program should end for an upgrade.
            frmLogin.ShowAndReturn(endProc, reLogin)
            frmLogin = Nothing
        Else
            Dim strCalogin As String = ""
            Dim bIsCert As Boolean = False
            ' When certificate login is set up, the command-line uid and pwd go through
            ' GetCALoginInfo together with strCalogin and bIsCert, and those values are then
            ' handed to Login.
            If CACheck.Instance.Load AndAlso CACheck.Instance.HasCALogin Then
                frmPub_Login.GetCALoginInfo(pwd, uid, strCalogin, bIsCert)
            End If
            If Not Login(server, port, appDb, uid, pwd, False, False, True, noAuth, endProc,, strCalogin, bIsCert, userVerifyLevel:=userVerifyLevel) Then Return False
        End If
        If endProc Then
            ' Each value is quoted with QuoteArg so that values with spaces stay single arguments.
            ' The trailing " 2" is passed to the updater unquoted.
            updCmd = QuoteArg(Convert.ToString(g_newConnState.server)) & " " _
                                     & QuoteArg(Convert.ToString(g_newConnState.port)) & " " _
                                     & QuoteArg(Convert.ToString(g_newConnState.clientInfo.version)) & " 2"
            Dim updInfo As New ProcessStartInfo(Application.StartupPath & "\ESAutoUpg.exe", updCmd)
            updInfo.UseShellExecute = False
            Process.Start(updInfo)
            ' Returns False after starting the updater, so the caller treats this as a login that
            ' did not complete.
            Return False
        End If
        If g_newConnState.loginInfo.loginOk Then
            '登录成功读取关键的用户属性
            Dim oUserRepo = New ESUserRepo()
            oUserRepo.Connect(g_newConnState, "", "")
            ' Loads the full user record for the logged-in id; a missing record stops the login
            ' here, before AfterLogin_ runs.
            goUser = oUserRepo.GetOne(g_newConnState.loginInfo.userId, Nothing, True, True, True, True, Nothing)
            If goUser Is Nothing Then
                ErrorControl.EchoError(oUserRepo.ErrNumber, oUserRepo.ErrDescription, "", True, 0)
                Return False
            End If

            g_oUserOpt = goUser.Options
            '读规则表，记录该用户对规则表的操作权限: the designer's dialogs read it, also those the add-in opens before the 设计 tab
            Dim oGlobalSafe As New ESGlobalSafeRepo
            oGlobalSafe.Connect(g_newConnState, "", "")
            g_oAclRule = oGlobalSafe.GetAclRule
            ' A failed rule read is only reported; login carries on with g_oAclRule set to
            ' Nothing.
            If g_oAclRule Is Nothing Then ErrorControl.EchoError(oGlobalSafe.ErrNumber, oGlobalSafe.ErrDescription, "", True, 0)

            g_newConnState.loginInfo.appNo = 1

            ' Runs only when loginOk is set, after goUser and g_oUserOpt exist, because
            ' AfterLogin_ reads both.
            AfterLogin_()
        End If

        Return g_newConnState.loginInfo.loginOk
    End Function

    ''' <summary>
    ''' 获取当前版本信息
    ''' </summary>
    Private Sub GetEdition()
        ' The edition comes from resource 1000, compared in lower case: "en" gives En, "zh-tw"
        ' gives Tw, and any other value, such as "zh-cn", gives Cn.
        Dim str = ResourceControl.LoadResString(1000)
        Dim str1 = LCase(str)
        If str1 = "en" Then
            g_iEdition = CESEnum_edition.En
        ElseIf str1 = "zh-tw" Then
            g_iEdition = CESEnum_edition.Tw
        Else
            g_iEdition = CESEnum_edition.Cn
        End If
    End Sub

    ''' <summary>
    ''' Connects to the server, resolves every challenge, then builds the session. It returns True
    ''' on success, and also after a client/server version mismatch, where endProc tells the caller
    ''' whether to start the updater. Callers must pass endProc by reference to see that flag.
    ''' </summary>
    Public Function Login(server As String, port As Integer, appDb As String, uId As String, pwd As String,
              savePwd As Boolean, logAsAgent As Boolean, noPrompt As Boolean, noAuth As Boolean, ByRef endProc As Boolean,
              Optional imgLogin As System.Drawing.Image = Nothing,
                          Optional loginAddtional As String = "",
                          Optional noSaveLoginNameIntoLocal As Boolean = False,
                          Optional frmLogin As frmPub_Login = Nothing,
                          Optional userVerifyLevel As Integer = 0,
                          Optional autoLogin As Boolean = False) As Boolean
        Dim bOk As Boolean = False
        Try
            Dim lFpSeq As Long
            Dim sFpMchSid As String
            Dim succ As Boolean = False
            Dim sNewPwd As String = ""
            Dim oConnRepo As New ESUserConnRepo
            Dim tskConnApply As Task
            Dim connApply As New CESTypeConnApplyInfo
            Dim connRet As New CESTypeConnRet
            Dim oFPCore2 As ESFpCore.EsFpCore
            Dim dlgResult As DialogResult
            Dim asConnParams() As String
            Dim otpAuthCode As CoESDBAdapterLib.ESOtpAuth
            Dim iRet As Integer
            Dim frm_Verify As FrmPub_Verify
            Dim sLoginPwd As String
            Dim bIsPwdAdded As Boolean
            Dim bOtpInput As Boolean

            Dim sPwdOtp As String

            ' Request fields set here carry across retries; the loop changes only uidMatchedByFp,
            ' verCode, newPwd and changePwd before it resends.
            connApply.AppNo = 1
            connApply.changePwd = False
            connApply.clnVersion = GetReg("version")
            connApply.db = appDb
            connApply.errTimes = m_iPwdErrTimes
            connApply.hostname = ""
            connApply.ipAddr = ""
            connApply.loginAddtional = loginAddtional
            connApply.loginName = uId
            connApply.loginType = CESEnum_LoginType.UidPwd
            connApply.mustUpgrade = False
            connApply.newPwd = ""
            connApply.noAuthFromCmd = noAuth
            connApply.openId = ""
            connApply.port = port
            connApply.pwd = pwd
            connApply.server = server
            connApply.uidMatchedByFp = 0
            connApply.userVerifyLevel = userVerifyLevel
            connApply.verCode = ""
            ' Each pass sends connApply again. A challenge that is resolved jumps to
            ' L_ConnToServer, the end of the loop body, so the request is retried with the new
            ' data until it succeeds or a branch jumps to L_Exit.
            Do While Not succ

                If frmLogin IsNot Nothing Then
                    frmLogin.WaitStart()
                End If
                ' The request runs on a worker task while this thread blocks in Wait; the lambda
                ' writes succ, which the loop condition then reads.
                tskConnApply = Task.Factory.StartNew(Sub() succ = oConnRepo.GetInitConn(connApply, connRet, g_newConnState))

                tskConnApply.Wait()
                If frmLogin IsNot Nothing Then
                    frmLogin.WaitEnd()
                End If
                If Not succ Then
                    If oConnRepo.ErrNumber = 24607 Then    '客户端版本不一致
                        If connRet.bit <> 32 Then
                            ErrorControl.EchoMsg(ErrorControl.GetErrMsg(LoadResString(52472, "客户端和服务端版本不一致，服务端版本号是 @，服务端是 @ 位，客户端是 @ 位，不能自动升级，请使用 @ 位补丁包进行客户端升级。"), g_newConnState.clientInfo.version, connRet.bit, 32, 32))
                        Else
                            Dim result = ErrorControl.EchoMsg(ErrMsg(52447, g_newConnState.clientInfo.version), ErrorControl.QuestionStyle, "")
                            If result.Equals(DialogResult.Yes) Then
                                endProc = True
                            End If
                        End If
                        ' A version mismatch counts as handled: bOk is True and control skips all
                        ' session setup, so only the login details are saved.
                        bOk = True
                        GoTo L_SaveLoginInfo
                    Else
                        ' Cleared before each failure is handled, so a fingerprint match from an
                        ' earlier pass is not sent again unless a new match is found.
                        connApply.uidMatchedByFp = 0
                        If connRet.loginErrResult = CESEnum_LoginErrResult.FpMatchFailed Then

                            oFPCore2 = New ESFpCore.EsFpCore
                            asConnParams = Split(connRet.fpTemplates, ",")
                            If oFPCore2.GatherAndMatchFpFeatures("", "", asConnParams, lFpSeq, 0) Then
                                ' lFpSeq indexes the matched template, and the same position in
                                ' fpUserIds gives the user id. For example, fpUserIds "7,12,30"
                                ' with lFpSeq 1 gives 12.
                                sFpMchSid = Split(connRet.fpUserIds, ",")(lFpSeq)
                                connApply.uidMatchedByFp = CInt(sFpMchSid)
                                GoTo L_ConnToServer
                            End If

                        End If

                        If connRet.loginErrResult = CESEnum_LoginErrResult.OtpAuthFailed OrElse connRet.loginErrResult = CESEnum_LoginErrResult.OtpSeedEmpty Then
                            If connRet.loginErrResult = CESEnum_LoginErrResult.OtpSeedEmpty Then
                                ErrorControl.EchoError(oConnRepo.ErrNumber, oConnRepo.ErrDescription, "", True, 0)
                            End If

                            frm_Verify = New FrmPub_Verify
                            ' The verify dialog fills connApply.verCode. OK with a code retries
                            ' the request; OK with an empty code falls through to the checks
                            ' below; Cancel ends the login with False.
                            dlgResult = frm_Verify.ShowAndReturn(imgLogin, connApply.verCode)
                            If dlgResult = DialogResult.OK Then
                                If connApply.verCode = "" Then
                                    GoTo L_CheckSaveLoginInfos
                                Else
                                    GoTo L_ConnToServer
                                End If
                            Else
                                bOk = False
                                GoTo L_Exit
                            End If
                        End If
L_CheckSaveLoginInfos:
                        If connRet.loginErrResult = CESEnum_LoginErrResult.UidEmpty Then
                            ErrorControl.EchoError(oConnRepo.ErrNumber, LoadResString("R52470", "请输入用户名"), "", True, 0)
                            bOk = False
                            GoTo L_Exit
                        End If
                        ' Wrong user or password: a wrapper connection is opened only to report
                        ' any error it raises, and the login returns False either way.
                        If connRet.loginErrResult = CESEnum_LoginErrResult.PwdAndUidNotMatched Then


                            Dim oDbTool1 As New CoESDBWrapperLib.cESDBWrapperReg
                            If Not oDbTool1.NewConn(g_newConnState.server, g_newConnState.port, g_newConnState.db, g_newConnState.token, g_newConnState.isLocal, g_newConnState.isWeb, g_sLanguage) Then
                                ErrorControl.EchoError(oDbTool1.errNumber, oDbTool1.errDescription, "", True, 0)
                                bOk = False
                                GoTo L_Exit
                            End If
                            bOk = False
                            GoTo L_Exit
                        End If


                        ' Stored so that the next Login call sends the server's updated count of
                        ' failed attempts.
                        m_iPwdErrTimes = connRet.pwdErrTimes
                        If connRet.pwdExpired Then
                            If Not ErrorControl.EchoMsg(LoadResString(52427), MessageBoxButtons.OKCancel, "").Equals(DialogResult.OK) Then
                                GoTo L_Exit
                            End If

                            ' The new password is sent on the next pass with changePwd set; it is
                            ' also kept in sNewPwd so that it can be saved later.
                            If Not CMControl.ChgPwdWhenLogin(connApply.newPwd) Then GoTo L_Exit
                            sNewPwd = connApply.newPwd

                            connApply.changePwd = True
                        Else
                            ErrorControl.EchoError(oConnRepo.ErrNumber, oConnRepo.ErrDescription, "", True, 0)
                            '登录失败，用户名或密码无效
                            GoTo L_Exit
                        End If
                    End If
                End If
L_ConnToServer:
            Loop
            ' From here on, the server has accepted the login and g_newConnState holds the
            ' session, so later failures must end it through TerminateSession.
            g_newConnState.loginInfo.appName = appDb
            '删除Temp下的所有最后登录时创建的临时文件夹


            MakeWorkDir()

            g_newConnState.loginInfo.feature = 0

            g_oEMnew = New cESM
            g_oEMnew.Connect(g_newConnState, "", "")

            ' The local database must open before the wrapper and home repositories are used; if
            ' it does not, the new session is ended.
            If Not g_oEMnew.OpenLocalDB() Then
                TerminateSession()
                g_newConnState.loginInfo.loginOk = False
                MsgBox(g_oEMnew.ErrDescription)
                bOk = False
                GoTo L_Exit
            End If

            Dim oDbTool As New CoESDBWrapperLib.cESDBWrapperReg
            If Not oDbTool.SetConnInfoForOff(g_newConnState.server, g_newConnState.port, g_newConnState.db, g_newConnState.token, g_newConnState.isLocal, g_newConnState.isWeb, g_sLanguage, g_newConnState.loginInfo.sesId, connApply.clnVersion) Then
                ErrorControl.EchoError(oDbTool.errNumber, oDbTool.errDescription, "", True, 0)
                TerminateSession()
                g_newConnState.loginInfo.loginOk = False


                GoTo L_Exit
            End If

            Dim oHomeRepo = New ESHomeRepo()
            oHomeRepo.Connect(g_newConnState, "", "")

            Dim oHome As ESHome = oHomeRepo.GetOne(False)
            If oHome Is Nothing Then
                '登录失败
                TerminateSession()
                g_newConnState.loginInfo.loginOk = False
                ErrorControl.EchoError(oHomeRepo.ErrNumber, oHomeRepo.ErrDescription, "", True, 0)
                GoTo L_Exit
            End If
            ' A second factor is asked for only when both the home settings and the server
            ' response require it; any nonzero result from OtpAuth fails the login and shows that
            ' code.
            If oHome.UseOtpAuth AndAlso connRet.useOTPAuth Then
                bOtpInput = False
                sPwdOtp = InputText(LoadResString(52430), "", "", "", True, True, bOtpInput)
                otpAuthCode = New CoESDBAdapterLib.ESOtpAuth
                iRet = otpAuthCode.OtpAuth(g_newConnState.server, g_newConnState.port, uId, sPwdOtp, "")
                If iRet <> 0 Then
                    TerminateSession()
                    g_newConnState.loginInfo.loginOk = False
                    ErrorControl.EchoError(52429, ErrMsg(52429, iRet), "", True, 0)
                    GoTo L_Exit
                End If
            End If
            Dim oUserRepo = New ESUserRepo()
            oUserRepo.Connect(g_newConnState, "", "")
            ' The extra admin password is checked only for the login name ADMIN, compared in upper
            ' case. Cancelling the prompt ends the session just like a wrong password.
            If oHome.MultiPwd AndAlso g_newConnState.loginInfo.userName.ToUpper.Equals("ADMIN") Then
                bIsPwdAdded = False
                sLoginPwd = InputText(ResourceControl.LoadResString(52434), ResourceControl.LoadResString(52435), "", "", True, True, bIsPwdAdded)

                If bIsPwdAdded Then
                    If Not oUserRepo.CheckAddPwd(uId, sLoginPwd) Then
                        TerminateSession()
                        g_newConnState.loginInfo.loginOk = False
                        EchoMsg(ResourceControl.LoadResString(52436), False)

                        GoTo L_Exit
                    End If
                Else
                    TerminateSession()
                    g_newConnState.loginInfo.loginOk = False
                    GoTo L_Exit
                End If
            End If

            If logAsAgent Then
                SelectClientUser()
            End If

            ' May set connApply.changePwd and sNewPwd when the server demands a new password; a
            ' False result means an error or a cancelled dialog.
            If Not ChgPwdOnFstLogin(connApply.changePwd, sNewPwd) Then
                TerminateSession()
                g_newConnState.loginInfo.loginOk = False
                GoTo L_Exit
            End If

            If Not oUserRepo.SetLoginTime(g_newConnState.loginInfo.userId) Then
                ' The raised error is handled by the Catch, which reports it and ends the session.
                Err.Raise(oUserRepo.ErrNumber, , oUserRepo.ErrDescription)
            End If

            '---这3行代码很重要-- 即需要将Token和DB合并并返回，方便下面连接本地数据库


            Dim sTmp = g_newConnState.token & g_newConnState.db
            ' The token is cleared only after its value has been merged with the database name in
            ' sTmp, which GetInitInfo receives. cESM and the home repository then reconnect so
            ' that they see the updated state.
            g_newConnState.token = ""

            g_oEMnew.GetInitInfo(g_newConnState, sTmp, g_newConnState.clientInfo.caxAvailable)
            g_oEMnew.Connect(g_newConnState, "", "")

            oHomeRepo.Connect(g_newConnState, "", "")
            ' This second read passes True and keeps the result in g_oHome; the earlier read
            ' passed False and was only used for the OTP and admin-password checks.
            g_oHome = oHomeRepo.GetOne(True)
            If g_oHome Is Nothing Then
                '登录失败
                TerminateSession()
                g_newConnState.loginInfo.loginOk = False
                ErrorControl.EchoError(oHomeRepo.ErrNumber, oHomeRepo.ErrDescription, "", True, 0)
                GoTo L_Exit
            End If

            bOk = True
            ' After a password change, the new password is the one saved to LoginInfo.xml.
            If connApply.changePwd Then connApply.pwd = sNewPwd

            AddLoginLog()
            If g_newConnState.loginInfo.loginOk Then
                If g_newConnState.dbmsType = 0 Then
                    g_newConnState.dbMajorVersion = CLDBCommon.DBHelper.GetSqlServerVer(g_newConnState)
                End If
            End If

' Reached after a full login or a version mismatch; failures that jump to L_Exit or raise an
' exception save nothing.
L_SaveLoginInfo:
            Dim uId1 As String = uId
            If noSaveLoginNameIntoLocal Then uId1 = ""
            ' With savePwd False, the stored password is empty; with noSaveLoginNameIntoLocal, the
            ' entry is written under an empty user name.
            SaveLoginInfo(server, port, appDb, uId1, connApply.pwd, savePwd, autoLogin)
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, "", True, 0)
            TerminateSession()
            g_newConnState.loginInfo.loginOk = False
        End Try

L_Exit:
        Return bOk
    End Function
    ''' <summary>
    ''' Updates LoginInfo.xml in the startup folder, whose tree is loginInfo/server/app/user. The
    ''' matching server, app and user nodes are moved to the end of their parent, so the most recent
    ''' login is always last. Because of On Error Resume Next, a failing step is skipped and the
    ''' rest still runs.
    ''' </summary>
    Private Sub SaveLoginInfo(server As String, port As Integer, appDb As String, uId As String, pwd As String, savePwd As Boolean, autoLogin As Boolean)
        Dim appElmt As Xml.XmlElement
        Dim userElmt As Xml.XmlElement
        Dim srvElmt As Xml.XmlElement
        Dim root As Xml.XmlElement = Nothing
        Dim docTmp As New Xml.XmlDocument
        Dim sFilePath As String
        On Error Resume Next


        sFilePath = Application.StartupPath & "\LoginInfo.xml"

        If My.Computer.FileSystem.FileExists(sFilePath) Then
            docTmp.Load(sFilePath)
            root = docTmp.DocumentElement
        End If
        ' A missing file, or one that failed to load, leaves root as Nothing, so a fresh root
        ' element is built that is not yet attached to the document.
        If root Is Nothing Then
            root = docTmp.CreateElement("loginInfo")
        End If

        ' translate lowers A–Z in the stored name so it can be compared with the lowered argument.
        ' A login to "srv1" therefore finds an entry saved as "SRV1" and rewrites its name as
        ' "srv1".
        srvElmt = root.SelectSingleNode(".//server[translate(@name,'ABCDEFGHIJKLMNOPQRSTUVWXYZ','abcdefghijklmnopqrstuvwxyz')=" & XPathLiteral(server.ToLower()) & "]")
        If srvElmt Is Nothing Then
            srvElmt = docTmp.CreateElement("server")
        Else
            root.RemoveChild(srvElmt)
        End If
        With srvElmt
            .SetAttribute("name", server)
            .SetAttribute("port", port.ToString())
        End With
        root.AppendChild(srvElmt)

        appElmt = srvElmt.SelectSingleNode(".//app[translate(@name,'ABCDEFGHIJKLMNOPQRSTUVWXYZ','abcdefghijklmnopqrstuvwxyz')=" & XPathLiteral(appDb.ToLower()) & "]")
        If appElmt Is Nothing Then
            appElmt = docTmp.CreateElement("app")
        Else
            srvElmt.RemoveChild(appElmt)
        End If
        With appElmt
            .SetAttribute("name", appDb)
        End With
        srvElmt.AppendChild(appElmt)

        userElmt = appElmt.SelectSingleNode(".//user[translate(@name,'ABCDEFGHIJKLMNOPQRSTUVWXYZ','abcdefghijklmnopqrstuvwxyz')=" & XPathLiteral(uId.ToLower()) & "]")
        If userElmt Is Nothing Then
            userElmt = docTmp.CreateElement("user")
        Else
            appElmt.RemoveChild(userElmt)
        End If
        With userElmt
            .SetAttribute("name", uId)
            If savePwd Then
                .SetAttribute("withPwd", 1)
                .SetAttribute("pwd", EncryptMessage(pwd, "<LOGIN_INFO_KEY>"))
            Else
                .SetAttribute("withPwd", 0)
                .SetAttribute("pwd", "")
            End If
            If autoLogin Then
                .SetAttribute("autologin", 1)
            Else
                .SetAttribute("autologin", 0)
            End If
        End With
        appElmt.AppendChild(userElmt)


        ' A root built from scratch is not part of docTmp, so the document is still empty; loading
        ' the root's XML makes it the document element before saving.
        If docTmp.OuterXml.Length = 0 Then
            docTmp.LoadXml(root.OuterXml)
        End If
        docTmp.Save(sFilePath)

        docTmp = Nothing
        root = Nothing
        srvElmt = Nothing
        appElmt = Nothing
        userElmt = Nothing

    End Sub
    ''' <summary>s as an XPath string literal, whatever quotes it holds.</summary>
    Friend Function XPathLiteral(s As String) As String
        ' Picks a quote style that the value does not contain. "ab" becomes 'ab', and O'Neil
        ' becomes "O'Neil". A value with both kinds of quote, such as a'b"c, becomes
        ' concat('a',"'",'b"c').
        If Not s.Contains("'") Then Return "'" & s & "'"
        If Not s.Contains("""") Then Return """" & s & """"
        Return "concat('" & s.Replace("'", "',""'"",'") & "')"
    End Function
    Private Sub AddLoginLog()
        Dim action As Integer
        On Error Resume Next

        ' The title comes from resource 24547 and the message template from the next resource,
        ' 24548.
        action = 24547
        g_newConnState.loginInfo.appNo = 1
        ' When working as an agent, the logged name is agentName, which SelectClientUser sets to
        ' the person who actually signed in.
        LogAction(g_newConnState, LoadResString(action), ErrorControl.GetErrMsg(LoadResString(action + 1), IIf(g_newConnState.loginInfo.workAsAgent, g_newConnState.loginInfo.agentName, g_newConnState.loginInfo.userName)), "", "", "", CESEnum_LogType.UserAction)
    End Sub
    ''' <summary>
    ''' Lets the signed-in user act for another user. Once the server accepts OnBehalf, the original
    ''' identity moves into the agent fields and the chosen user becomes the current user. An error
    ''' before that point leaves loginInfo unchanged.
    ''' </summary>
    Private Sub SelectClientUser()
        Dim frmSelUser As frmPub_SelectClientUser
        Dim agentId As Integer = 0
        Dim OSesBuz As ESSessionRepo
        Dim oUser As ESUser
        Dim oUserRepo As ESUserRepo

        On Error GoTo ErrHand
        frmSelUser = New frmPub_SelectClientUser
        frmSelUser.ShowAndReturn(g_newConnState.loginInfo.userId, agentId)
        frmSelUser = Nothing
        ' Zero means no user was chosen; a message is shown and the login goes on under the user's
        ' own identity.
        If agentId = 0 Then
            EchoMsg(LoadResString(52426))
            Exit Sub
        End If

        oUserRepo = New ESUserRepo
        oUserRepo.Connect(g_newConnState, "", "")


        oUser = oUserRepo.GetOne(agentId, Nothing, False, False, False, False, Nothing)
        If oUser Is Nothing Then
            Err.Raise(oUserRepo.ErrNumber, , oUserRepo.ErrDescription)
        End If

        OSesBuz = New ESSessionRepo
        OSesBuz.Connect(g_newConnState)
        If Not OSesBuz.OnBehalf(g_newConnState.loginInfo.sesId, agentId) Then
            Err.Raise(OSesBuz.ErrNumber, , OSesBuz.ErrDescription)
        End If
        OSesBuz = Nothing
        g_newConnState.loginInfo.agentId = g_newConnState.loginInfo.userId
        g_newConnState.loginInfo.agentLogin = g_newConnState.loginInfo.userLogin
        g_newConnState.loginInfo.agentName = g_newConnState.loginInfo.userName

        g_newConnState.loginInfo.userId = agentId
        g_newConnState.loginInfo.userLogin = oUser.Login
        g_newConnState.loginInfo.userName = oUser.Name
        g_newConnState.loginInfo.workAsAgent = True
        oUser = Nothing
        Exit Sub
ErrHand:
        ErrorControl.EchoError(Err.Number, Err.Description, "", True, 0)
    End Sub

    ''' <summary>
    ''' Uses a new cESM connected with the current state, so it works whether or not g_oEMnew exists
    ''' or has opened its local database.
    ''' </summary>
    Private Sub TerminateSession()
        Dim OEMnew As cESM
        OEMnew = New cESM
        OEMnew.Connect(g_newConnState, "", "")
        OEMnew.TerminateSession(g_newConnState.loginInfo.sesId)
        OEMnew = Nothing
    End Sub

    ''' <summary>
    '''  登录到系统, 当登录成功后返回true, 否则返回false
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LoginBase(Optional withPara As Boolean = False, Optional server As String = "", Optional port As Integer = 0, Optional appDb As String = "", Optional uid As String = "", Optional pwd As String = "", Optional noAuth As Boolean = False, Optional userVerifyLevel As Integer = 0, Optional reLogin As Boolean = False) As Boolean

        If Not BaseLogin(withPara, server, port, appDb, uid, pwd, noAuth, userVerifyLevel, reLogin) Then Return False


        Return True
    End Function

    ''' <summary>
    ''' The per-session folder is Temp\&lt;sesId&gt; under the startup path. Any existing folder
    ''' with that name is deleted with its contents and then created again, so each login starts
    ''' with an empty folder. DeleteTmpDir removes the same path.
    ''' </summary>
    Private Sub MakeWorkDir()
        g_newConnState.loginInfo.workDir = GetTempPath()
        If Not System.IO.Directory.Exists(g_newConnState.loginInfo.workDir) Then
            System.IO.Directory.CreateDirectory(g_newConnState.loginInfo.workDir)
        End If
        Dim workDirLogin = g_newConnState.loginInfo.workDir & "\" & g_newConnState.loginInfo.sesId
        If System.IO.Directory.Exists(workDirLogin) Then
            System.IO.Directory.Delete(workDirLogin, True)
        End If
        System.IO.Directory.CreateDirectory(workDirLogin)
    End Sub
    ''' <summary>
    ''' Runs once BaseLogin has loaded goUser and its options. A grid-layout error stops the sub
    ''' early, which skips the messaging form, the loginInfo fields copied from goUser, the IP
    ''' repair and the instant-messaging connection.
    ''' </summary>
    Private Sub AfterLogin_()

        g_oGridLayout.Connect(g_newConnState, "", "")
        g_oGridLayout.GetInfo(goUser.Id)
        If g_oGridLayout.ErrNumber <> 0 Then
            ErrorControl.EchoError(g_oGridLayout.ErrNumber, g_oGridLayout.ErrDescription, "", True, 0)
            Exit Sub
        End If

        g_oUserOpt.PwdNoChange = goUser.PwdNoChange

        Try


            ' A failure creating or notifying the messaging form is only shown and does not stop
            ' the login.
            ModMain_CBase.m_fIM = New FrmPub_SendMsg
            ModMain_CBase.m_fIM.NotifyLogin()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        g_newConnState.loginInfo.userLogin = goUser.Login
        g_newConnState.loginInfo.isAdmin = goUser.IsAdministrator
        g_newConnState.loginInfo.chargeDeptId = goUser.ChargeDeptIds
        g_newConnState.loginInfo.isDeptAdmin = goUser.IsDeptAdmin

        '修正xml文件中的IP错误
        SettingXmlHelper.RepairIpErrorInXmlFile()
        ImConnnect()

    End Sub
    ''' <summary>
    ''' Connects instant messaging only when the settings exist and both UseIm and EnableETalk are
    ''' on. On failure g_ImLogin is reset to Nothing, so LogOut has nothing to close.
    ''' </summary>
    Public Sub ImConnnect()
        Dim oSysSettingRepo = New ESSysSettingRepo()
        oSysSettingRepo.Connect(g_newConnState, "", "")
        Dim oImSetting = oSysSettingRepo.GetIm()
        If oImSetting Is Nothing Then Return
        If Not oImSetting.UseIm Then Return
        If Not oImSetting.EnableETalk Then Return
        g_ImLogin = New IMSYS.frmPub_Login()
        If Not g_ImLogin.StartByClient(g_newConnState, g_sServer, g_sPwd) Then
            g_ImLogin = Nothing
            Return
        End If

    End Sub

    ''' <summary>
    ''' 加载不依赖于登录才能使用的资源
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadResourcesNotDependLogined()
    End Sub

    ''' <summary>
    ''' Returns False and changes nothing when CesControl.CheckBookOpen refuses. If
    ''' CesControl.LogOut fails after the session has ended, it returns False without running
    ''' ResetInfo. Only a full pass returns True.
    ''' </summary>
    Public Function LogOut(hwnd As Integer, destroyExcel As Boolean) As Boolean

        If g_newConnState.loginInfo.loginOk Then
            If Not CesControl.CheckBookOpen(hwnd) Then Exit Function

            g_oGridLayout.Connect(g_newConnState, "", "")
            ' Saved while the session is still valid, because the session is ended just below.
            g_oGridLayout.Save(goUser.Id)


            ReadSettings()
        End If

        If g_newConnState.loginInfo.loginOk Then
            If Not g_oEMnew.TerminateSession(g_newConnState.loginInfo.sesId) Then
                ErrorControl.EchoError(g_oEMnew.ErrNumber, g_oEMnew.ErrDescription, "", False, 0)
            End If
            g_newConnState.loginInfo.loginOk = False
            ' The local database is closed only when the user's WaQuicken option is set.
            If g_oUserOpt.WaQuicken Then
                g_oEMnew.CloseLocalDB()
            End If


            If ModMain_CBase.m_fIM IsNot Nothing Then
                ModMain_CBase.m_fIM.NotifyLogout()
                ModMain_CBase.m_fIM.Close()
                ModMain_CBase.m_fIM = Nothing
            End If

            If g_ImLogin IsNot Nothing Then
                Try
                    g_ImLogin.CloseForm()
                    g_ImLogin = Nothing
                Catch ex As Exception
                End Try
            End If
        End If
        If Not CesControl.LogOut(destroyExcel) Then
            Exit Function
        End If


        ResetInfo()
        LogOut = True
    End Function

    Public Sub DeleteTmpDir()
        Dim workDirLogin As String
        workDirLogin = g_newConnState.loginInfo.workDir & "\" & g_newConnState.loginInfo.sesId
        If My.Computer.FileSystem.DirectoryExists(workDirLogin) Then
            My.Computer.FileSystem.DeleteDirectory(workDirLogin, FileIO.DeleteDirectoryOption.DeleteAllContents)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the cached login images and temporary files, then deletes the form icon when the
    ''' system settings read from the ESSystem database have no custom icon. Errors are reported
    ''' without stopping the logout.
    ''' </summary>
    Private Sub ReadSettings()
        Try

            Call DeleteLoginImg()

            Dim oSysSet As cESSysSetting
            Dim oSysSettingRepo As ESSysSettingRepo = New ESSysSettingRepo
            Dim oConnState As CESTypeConnState = g_newConnState
            oConnState.db = "ESSystem"

            oSysSettingRepo.Connect(oConnState, "", "")
            oSysSet = oSysSettingRepo.GetOption(True)
            If oSysSet Is Nothing Then Exit Sub

            If oSysSet.CustomIcon Is Nothing OrElse (oSysSet.CustomIcon IsNot Nothing AndAlso oSysSet.CustomIcon.Length = 0) Then
                Try
                    If IO.File.Exists(GetFormIcon()) Then
                        IO.File.Delete(GetFormIcon())
                    End If
                Catch ex As Exception

                End Try
            End If

        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, "ReadSettings", False, 0)
        End Try

    End Sub

    ''' <summary>
    ''' Deletes every file in the startup folder that matches any of the six name patterns. The
    ''' first exception ends the whole sweep silently, so the files left in later patterns stay.
    ''' </summary>
    Private Sub DeleteLoginImg()
        Dim aryFiles() As String
        Dim file1 As String
        Dim file2 As String
        Dim file3 As String
        Dim file4 As String
        Dim fileTmp As String
        Try


            aryFiles = IO.Directory.GetFiles(Application.StartupPath, "LoginImage*")
            If aryFiles IsNot Nothing AndAlso aryFiles.Length > 0 Then
                For Each file1 In aryFiles
                    If IO.File.Exists(file1) Then
                        IO.File.Delete(file1)
                    End If
                Next
            End If

            aryFiles = IO.Directory.GetFiles(Application.StartupPath, "loginHeaderImage*")
            If aryFiles IsNot Nothing AndAlso aryFiles.Length > 0 Then
                For Each file2 In aryFiles
                    If IO.File.Exists(file2) Then
                        IO.File.Delete(file2)
                    End If
                Next
            End If

            aryFiles = IO.Directory.GetFiles(Application.StartupPath, "formIcon.*")
            If aryFiles IsNot Nothing AndAlso aryFiles.Length > 0 Then
                For Each file3 In aryFiles
                    If IO.File.Exists(file3) Then
                        IO.File.Delete(file3)
                    End If
                Next
            End If

            aryFiles = IO.Directory.GetFiles(Application.StartupPath, "AppBackgroundImage*")
            If aryFiles IsNot Nothing AndAlso aryFiles.Length > 0 Then
                For Each file4 In aryFiles
                    If IO.File.Exists(file4) Then
                        IO.File.Delete(file4)
                    End If
                Next
            End If


            aryFiles = IO.Directory.GetFiles(Application.StartupPath, "XlsFile_*")
            If aryFiles IsNot Nothing AndAlso aryFiles.Length > 0 Then
                For Each fileTmp In aryFiles
                    If IO.File.Exists(fileTmp) Then
                        IO.File.Delete(fileTmp)
                    End If
                Next
            End If

            aryFiles = IO.Directory.GetFiles(Application.StartupPath, "TmpFile_*")
            If aryFiles IsNot Nothing AndAlso aryFiles.Length > 0 Then
                For Each fileTmp In aryFiles
                    If IO.File.Exists(fileTmp) Then
                        IO.File.Delete(fileTmp)
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Function GetFormIcon() As String
        Return Application.StartupPath & "\formicon.ico"
    End Function

    ''' <summary>
    ''' A new ESGridLayout replaces the old one so that the next login can use it without a null
    ''' check. Two collect-and-finalize rounds let objects freed by finalizers in the first round be
    ''' reclaimed in the second.
    ''' </summary>
    Private Sub ResetInfo()
        goUser = Nothing
        g_oHome = Nothing
        g_oGridLayout = Nothing
        g_oGridLayout = New ESGridLayout
        g_oEMnew = Nothing
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    Public Sub ShowTemp()
        Dim frmtmp As Frm_showTemp
        frmtmp = New Frm_showTemp()
        frmtmp.ShowDialog()
        frmtmp = Nothing
    End Sub

    Public Function GetTempPath() As String
        Return Application.StartupPath & "\Temp"
    End Function
    ''' <summary>
    ''' Returns True when no change is required or the user entered a new password; it returns False
    ''' if the check fails or the dialog is cancelled. bChgPwd is only ever set to True here, so a
    ''' change already requested by the expired-password step stays in place.
    ''' </summary>
    Private Function ChgPwdOnFstLogin(ByRef bChgPwd As Boolean, ByRef sNewPwd As String) As Boolean
        Try
            Dim frmtmp As frmChgPwd
            Dim oUserRepo As ESUserRepo
            Dim sNewPwd1 As String
            Dim bMustChgPwd As Boolean

            frmtmp = New frmChgPwd
            sNewPwd1 = ""
            bMustChgPwd = False
            oUserRepo = New ESUserRepo
            oUserRepo.Connect(g_newConnState, "", "")
            If Not oUserRepo.CheckMustChgPwd(g_newConnState.loginInfo.userId, bMustChgPwd) Then Err.Raise(oUserRepo.ErrNumber, , oUserRepo.ErrDescription)
            If bMustChgPwd Then
                ErrorControl.EchoMsg(LoadResString("R52461"))
                If frmtmp.ShowAndReturn(g_newConnState.loginInfo.userId, sNewPwd1) <> DialogResult.OK Then Exit Function
                bChgPwd = True
                sNewPwd = sNewPwd1
            End If

            ChgPwdOnFstLogin = True
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, "", True, 0)
        End Try
    End Function

    Public Function IsEN() As Boolean
        Return g_iEdition = CESEnum_edition.En
    End Function

    ''' <summary>
    ''' Quotes an argument so that the standard Windows command-line parser reads it as a single
    ''' argument. A value such as 1.2, with no space, tab or quote, is returned unchanged, and an
    ''' empty value becomes "".
    ''' </summary>
    Private Function QuoteArg(arg As String) As String
        If arg Is Nothing Then arg = ""
        If arg.Length > 0 AndAlso arg.IndexOfAny(New Char() {" "c, ControlChars.Tab, """"c}) < 0 Then Return arg
        Dim sb As New System.Text.StringBuilder("""")
        Dim backslashes As Integer = 0
        For Each c As Char In arg
            ' Backslashes are counted rather than written, because how many to write depends on
            ' what follows them.
            If c = "\"c Then
                backslashes += 1
            ElseIf c = """"c Then
                ' Backslashes before a quote are doubled and one more is added to escape the quote
                ' itself: a\"b becomes "a\\\"b".
                sb.Append("\"c, backslashes * 2 + 1)
                backslashes = 0
                sb.Append(c)
            Else
                sb.Append("\"c, backslashes)
                backslashes = 0
                sb.Append(c)
            End If
        Next
        ' Trailing backslashes are doubled so they do not escape the closing quote: C:\a b\
        ' becomes "C:\a b\\".
        sb.Append("\"c, backslashes * 2)
        sb.Append(""""c)
        Return sb.ToString()
    End Function

    Public Sub RunCmd(cmd As String, Optional hide As Boolean = True)
        Dim p = New Process()
        p.StartInfo.FileName = "cmd.exe"
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardInput = True
        p.StartInfo.RedirectStandardOutput = False
        p.StartInfo.RedirectStandardError = True
        p.StartInfo.CreateNoWindow = hide
        p.Start()
        p.BeginErrorReadLine()
        ' Appending &exit makes cmd.exe exit after the command, so WaitForExit returns once the
        ' command has finished.
        p.StandardInput.WriteLine(cmd & "&exit")
        p.StandardInput.AutoFlush = True
        p.WaitForExit()
        p.Close()
    End Sub
End Module
End Namespace
