Namespace FenvaVex
''' <summary>
''' The main window: one tab per banner of the application, the menu of BaseMainForm with the
''' user's own items (the applications under ChangeApp, the password under Setting).
''' </summary>
Public Class Frm_CAXMain
    Inherits BaseMainForm

    Private Const cstAppMenu As String = "App_"
    Private Const cstChgPwdMenu As String = "ChgPwd"
    Private Const cstOptionMenu As String = "SysOption"
    Private Const cstOptionMbMenu As String = "SysOptionMb"
    Private Const cstStoreMenu As String = "StoreBuyList"
    Private Const cstUserInfoMenu As String = "ChgUserInfo"
    ''' <summary>The application the next login dialog offers (switch application).</summary>
    Private m_sNextApp As String = ""

    Private Sub Frm_CAXMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadUserDefine()
    End Sub

    ''' <summary>
    ''' What depends on the signed-in user: title, status, tabs and the user's menu items.
    ''' </summary>
    Private Sub LoadUserDefine()
        Me.Text = IIf(g_oHome IsNot Nothing AndAlso g_oHome.AppTitle <> "", g_oHome.AppTitle, g_newConnState.loginInfo.appName)
        lblTitle.Text = Me.Text
        status.Items("lblLogin").Text = g_newConnState.loginInfo.userName & " @ " & g_newConnState.loginInfo.appName
        Dim repo As New cESBannerRepo
        repo.Connect(g_newConnState, "", "")
        Dim banners As cESBanners = repo.GetAll(1, g_newConnState.loginInfo.userId)
        If banners Is Nothing Then
            ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text, True, 0)
        Else
            For Each banner As cESBanner In banners
                ' The system-management tab is for administrators only; BI and the file store only when
                ' the home settings use them.
                If banner.BuiltInId = CaxMainTabPageName.SystemTabPage AndAlso Not g_newConnState.loginInfo.isAdmin Then Continue For
                If banner.BuiltInId = CaxMainTabPageName.BITabPage AndAlso Not g_oHome.UseBI Then Continue For
                If banner.BuiltInId = CaxMainTabPageName.NFSTabPage AndAlso Not g_oHome.NFSEnable Then Continue For
                AddTabPage(banner.BannerId.ToString, banner.BannerName, "", banner.BuiltInId)
            Next
        End If
        AddMenu(cstOptionMenu, LoadResString("R37601", "个人设置"), "Setting")
        AddMenu(cstOptionMbMenu, LoadResString("R62200", "移动端个性化设置"), "Setting")
        AddMenu(cstChgPwdMenu, LoadResString("R3004", "修改密码"), "Setting")
        AddMenu(cstUserInfoMenu, "个人信息", "Setting")
        Dim sys As New ESSysSettingRepo
        sys.Connect(g_newConnState, "", "")
        Dim apps As List(Of String) = sys.GetAppNames()
        If apps IsNot Nothing Then
            For Each app As String In apps
                AddMenu(cstAppMenu & app, app, "ChangeApp")
            Next
        End If
        AddMenu(cstStoreMenu, LoadResString("R61800", "应用列表"), "ChangeApp")
        ' Adding the first page selects it, which makes its control; where that raised no
        ' selection change the page is still empty and gets it here.
        If tabMain.TabCount > 0 AndAlso tabMain.TabPages(0).Controls.Count = 0 Then TabPageFirstSelect(tabMain.TabPages(0).Name, CInt(tabMain.TabPages(0).Tag))
        ' The personal options: the banner the window opens on, the form a new record opens on.
        If tabMain.TabPages(g_oUserOpt.FirstBanner.ToString) IsNot Nothing Then tabMain.SelectedTab = tabMain.TabPages(g_oUserOpt.FirstBanner.ToString)
        If g_oUserOpt.NewTmp <> "" Then CesControl.NewCase(g_oUserOpt.NewTmp, False, "", Nothing, 0, False)
    End Sub

    ''' <summary>
    ''' The tab's user control is made on its first selection: Uo_Navigation, uo_SM, Uo_Design,
    ''' uo_Data, Uo_NFS, uo_DMS, Uo_QZBI by builtInId (CaxMainTabPageName), uo_Data for a banner of
    ''' the user's own; each is joined here as it comes into the build.
    ''' </summary>
    Protected Overrides Sub TabPageFirstSelect(name As String, builtInId As Integer)
        Dim uo As Uo_BaseControl = Nothing
        Select Case builtInId
            Case CaxMainTabPageName.NavigationTabPage
                uo = New Uo_Navigation
            Case CaxMainTabPageName.SystemTabPage
                uo = New uo_SM
            Case CaxMainTabPageName.DesignTabPage
                uo = New Uo_Design
            Case CaxMainTabPageName.NFSTabPage
                uo = New Uo_NFS
            Case CaxMainTabPageName.DMSTabPage
                uo = New uo_DMS
            Case CaxMainTabPageName.BreifLogTabPage
                uo = New uo_Data
            Case 0
                uo = New uo_Data With {.BannerId = CInt(Val(name))}
            Case CaxMainTabPageName.BITabPage
                ' The BI page's browser needs Internet Explorer (Uo_QZBI reads its version); without it the page stays empty.
                Try
                    uo = New Uo_QZBI
                Catch ex As Exception
                    ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
                End Try
        End Select
        ' A map shown in the workbench (uo_Data re-raises its double-click) opens its items as 导航's maps do.
        If TypeOf uo Is uo_Data Then AddHandler CType(uo, uo_Data).eventDoubleClick, AddressOf Uo_Navigation.Map_EventDoubleClick
        If uo IsNot Nothing Then
            ' A page made again (RemoveTabPageFirstSelect: the workbench after 新建模板) gives up its control, as RemovePage does.
            If tabMain.TabPages(name).Controls.Count > 0 Then UOOnTabPage(name).RemoveUserDefine() : UOOnTabPage(name).Dispose()
            SetTabPageUO(name, uo)
            uo.InitAll()
        End If
        MyBase.TabPageFirstSelect(name, builtInId)
    End Sub

    Protected Overrides Sub OnClickMenu(name As String)
        If name = cstChgPwdMenu Then
            Dim f As New frmChgPwd
            f.ShowAndReturn(g_newConnState.loginInfo.userId)
        ElseIf name = cstUserInfoMenu Then
            Dim f As New frmSys_ChgUserInfo
            f.ShowAndReturn()
        ElseIf name = cstOptionMenu Then
            Dim f As New frmSys_Option
            f.ShowAndReturn()
        ElseIf name = cstOptionMbMenu Then
            Dim f As New frmSys_OptionMb
            f.ShowAndReturn()
        ElseIf name = cstStoreMenu Then
            Call New frmPub_StoreBuyList().ShowAndReturn()
        ElseIf name.StartsWith(cstAppMenu) Then
            m_sNextApp = name.Substring(cstAppMenu.Length)
            ReLogin_()
        End If
    End Sub

    ''' <summary>The tab of a banner, added when missing, and selected.</summary>
    Public Sub ShowUoData(kind As String, bannerId As Integer)
        If tabMain.TabPages(bannerId.ToString) Is Nothing Then
            Dim repo As New cESBannerRepo
            repo.Connect(g_newConnState, "", "")
            Dim banners As cESBanners = repo.GetAll(1)
            If banners Is Nothing Then Exit Sub
            Dim banner As cESBanner = banners.Find(Function(b) b.BannerId = bannerId)
            If banner Is Nothing Then Exit Sub
            AddTabPage(bannerId.ToString, banner.BannerName, "", banner.BuiltInId)
        End If
        tabMain.SelectedTab = tabMain.TabPages(bannerId.ToString)
    End Sub

    ''' <summary>The banner of the selected tab, 0 without one.</summary>
    Public Function BannerId() As Integer
        If tabMain.SelectedTab Is Nothing Then Return 0
        Return Val(tabMain.SelectedTab.Name)
    End Function

    Public Function HasNFS() As Boolean
        Return FindBuiltIn(CaxMainTabPageName.NFSTabPage) IsNot Nothing
    End Function

    Private Function FindBuiltIn(builtInId As CaxMainTabPageName) As TabPage
        For Each page As TabPage In tabMain.TabPages
            If CInt(page.Tag) = builtInId Then Return page
        Next
        Return Nothing
    End Function

    ''' <summary>The workbench is made again on its next selection.</summary>
    Public Sub RefreshWorkBench()
        Dim page As TabPage = FindBuiltIn(CaxMainTabPageName.BreifLogTabPage)
        If page IsNot Nothing Then RemoveTabPageFirstSelect(page.Name)
    End Sub

    ''' <summary>
    ''' From the add-in: the list of the banner's tab (else the workbench's) is read again with the
    ''' record selected, and the workbench brought forward when active.
    ''' </summary>
    Public Sub RefreshWorkBench(bookType As Integer, bannerId As Integer, rcId As String, wiId As String, active As Boolean)
        Dim uo As uo_Data = BannerData(bannerId)
        If uo IsNot Nothing Then uo.RefreshGrid(rcId, wiId)
        If active Then WorkBench("", 0)
    End Sub

    ''' <summary>The list of the banner's tab, else the workbench's; Nothing before it is made.</summary>
    Private Function BannerData(bannerId As Integer) As uo_Data
        Dim page As TabPage = If(tabMain.TabPages(bannerId.ToString), FindBuiltIn(CaxMainTabPageName.BreifLogTabPage))
        Return If(page Is Nothing, Nothing, page.Controls.OfType(Of uo_Data).FirstOrDefault())
    End Function

    ''' <summary>From the add-in: the workbench tab comes forward.</summary>
    Public Sub WorkBench(tmpName As String, nodeType As Integer)
        Dim page As TabPage = FindBuiltIn(CaxMainTabPageName.BreifLogTabPage)
        If page IsNot Nothing Then tabMain.SelectedTab = page
        Activate()
    End Sub

    ''' <summary>The workbench comes forward with an object's node (itmType and id as its tree has them) or map shown.</summary>
    Public Sub ShowInWorkBench(objType As CESEnum_objType, itmType As String, id As String)
        WorkBench("", 0)
        Dim uo As uo_Data = BannerData(0)
        ' Queued: a workbench made just now builds its tree from the queue (uo_Data.Init).
        If uo IsNot Nothing Then uo.BeginInvoke(Sub() uo.RefreshNode(objType, itmType, id))
    End Sub

    ''' <summary>Whether the banner's list has records before and after the open one (its current row).</summary>
    Public Sub CasePurview(bannerId As Integer, ByRef prevCase As Boolean, ByRef nextCase As Boolean)
        prevCase = False
        nextCase = False
        Dim uo As uo_Data = BannerData(bannerId)
        If uo IsNot Nothing Then uo.CasePurview(prevCase, nextCase)
    End Sub

    ''' <summary>Opens the record after the open one in the banner's list.</summary>
    Public Sub NextPage(bannerId As Integer, caseReadonly As Boolean)
        Dim uo As uo_Data = BannerData(bannerId)
        If uo IsNot Nothing Then uo.OpenCaseAt(1, caseReadonly)
    End Sub

    ''' <summary>Opens the record before the open one in the banner's list.</summary>
    Public Sub PrevPage(bannerId As Integer, caseReadonly As Boolean)
        Dim uo As uo_Data = BannerData(bannerId)
        If uo IsNot Nothing Then uo.OpenCaseAt(-1, caseReadonly)
    End Sub

    ''' <summary>The next work item of the banner's to-do list after oldWiId ("" when none).</summary>
    Public Sub DoNextWi(bannerId As Integer, oldWiId As String, ByRef rcId As String, ByRef wiId As String)
        rcId = ""
        wiId = ""
        Dim uo As uo_Data = BannerData(bannerId)
        If uo IsNot Nothing Then uo.NextWi(oldWiId, rcId, wiId)
    End Sub

    Public Sub RefreshDMSData()
        Dim page As TabPage = FindBuiltIn(CaxMainTabPageName.DMSTabPage)
        If page IsNot Nothing Then RemoveTabPageFirstSelect(page.Name)
    End Sub

    Public Sub InvokeShowDesignTmp()
        Dim page As TabPage = FindBuiltIn(CaxMainTabPageName.DesignTabPage)
        If page IsNot Nothing Then Me.Invoke(Sub() tabMain.SelectedTab = page)
    End Sub

    ''' <summary>From the add-in (NFS_OpenDisk): the file store's tab comes forward at the folder of remotePath.</summary>
    Public Sub ShowNFS(remotePath As String)
        Dim page As TabPage = FindBuiltIn(CaxMainTabPageName.NFSTabPage)
        If page Is Nothing Then Exit Sub
        tabMain.SelectedTab = page
        Dim uo As Uo_NFS = page.Controls.OfType(Of Uo_NFS).FirstOrDefault()
        If uo IsNot Nothing Then uo.ShowPath(remotePath)
        Activate()
    End Sub

    ''' <summary>
    ''' Logs out, clears the user's tabs and menus and signs in again through the login dialog; the
    ''' window closes when that sign-in is cancelled.
    ''' </summary>
    Public Sub ReLogin_()
        If Not ModUIPubDef.LogOut(Me.Handle.ToInt32, False) Then Exit Sub
        RemoveUserDefineForReLogin()
        frmPub_Login.NextApp = m_sNextApp
        m_sNextApp = ""
        If LoginBase(False, "", 0, "", "", "", False, 0, True) Then
            ' The add-in (Excel stays up) takes the new session as at its first sign-in.
            If m_oESClient10Operator IsNot Nothing Then m_oESClient10Operator.UpdateGlobalVariable()
            LoadUserDefine()
        Else
            Close()
        End If
    End Sub

    ''' <summary>Logs out and closes the window.</summary>
    Public Sub LoginOut()
        If ModUIPubDef.LogOut(Me.Handle.ToInt32, True) Then Close()
    End Sub

    Private Sub Relogin_Click(sender As Object, e As EventArgs) Handles Relogin.Click
        ReLogin_()
    End Sub

    Private Sub Logout_Click(sender As Object, e As EventArgs) Handles Logout.Click
        LoginOut()
    End Sub

    Private Sub Help_Click(sender As Object, e As EventArgs) Handles Help.Click
        EchoMsg(Me.Text & vbCrLf & g_newConnState.loginInfo.userName & vbCrLf & Application.ProductVersion)
    End Sub
End Class
End Namespace
