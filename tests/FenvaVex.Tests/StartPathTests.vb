Imports CLDBCommon
Imports FenvaVex

''' <summary>
''' The client's start path (Main's login, the main window, its menu) against the ES database of
''' KeepDB/db, signing in as the seeded administrator.
''' </summary>
Public Class StartPathTests
    Private Const cstPwd As String = "admin123"

    ''' <summary>
    ''' Runs the steps from a timer on the UI thread while act shows its dialogs: each step is tried
    ''' on every tick until it returns True.
    ''' </summary>
    Private Shared Sub WithDialogSteps(ByVal act As Action, ByVal ParamArray steps() As Func(Of Boolean))
        Dim i As Integer = 0
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 If i < steps.Length AndAlso steps(i)() Then i += 1
                             End Sub
        tmr.Start()
        act()
        tmr.Dispose()
        Assert.Equal(steps.Length, i)
    End Sub

    Private Shared Function OpenForm(Of T As Form)() As T
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is T AndAlso frm.Visible Then Return CType(frm, T)
        Next
        Return Nothing
    End Function

    ''' <summary>Fills the login dialog's password and presses its OK button.</summary>
    Private Shared Function LoginWith(ByVal pwd As String) As Func(Of Boolean)
        Return Function()
                   Dim frm = OpenForm(Of frmPub_Login)()
                   If frm Is Nothing OrElse Not frm.Enabled Then Return False
                   frm.Controls.Find("txtServer", True)(0).Text = DBSettings.Server
                   frm.Controls.Find("txtPort", True)(0).Text = DBSettings.Port.ToString()
                   frm.Controls.Find("txtApp", True)(0).Text = "ESApp"
                   frm.Controls.Find("txtUser", True)(0).Text = "admin"
                   frm.Controls.Find("txtPwd", True)(0).Text = pwd
                   ' Clicked after the tick returns, so the timer keeps ticking under the dialogs
                   ' the click opens.
                   Dim ok = CType(frm.Controls.Find("cmdOk", True)(0), Button)
                   frm.BeginInvoke(New Action(AddressOf ok.PerformClick))
                   Return True
               End Function
    End Function

    Private Shared Function SessionEnded(ByVal sesId As String) As Boolean
        Dim dba = DBHelper.CreateDba(New CESTypeConnState() With {.db = "ESApp"}, "")
        Dim ps As New cESParams
        ps.SetValue(-1, "SesId", sesId, ESDataTypes.ESDtString)
        Using rs = dba.ExecQuery("select EndTime from ES_Session where SesId=?", ps)
            Return Not rs.eof AndAlso rs.get_fields("EndTime") IsNot Nothing
        End Using
    End Function

    ''' <summary>The command line's server, port, app, user and password sign in without a dialog.</summary>
    <Fact>
    Public Sub CommandLineSignsInAndSavesLoginInfo()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", cstPwd))
        Assert.True(g_newConnState.loginInfo.loginOk)
        Assert.Equal("admin", goUser.Login)
        Dim doc As New Xml.XmlDocument
        doc.Load(Application.StartupPath & "\LoginInfo.xml")
        Assert.NotNull(doc.SelectSingleNode("/loginInfo/server[@name='" & DBSettings.Server & "']/app[@name='ESApp']/user[@name='admin']"))
        Dim sesId As String = g_newConnState.loginInfo.sesId
        Assert.True(ModUIPubDef.LogOut(0, True))
        Assert.True(SessionEnded(sesId))
    End Sub

    ''' <summary>Log-out reads the settings of ESSystem on a copy of the state: the session stays on the application's database.</summary>
    <Fact>
    Public Sub LogOutKeepsTheApplicationDatabase()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", cstPwd))
        Assert.True(ModUIPubDef.LogOut(0, True))
        Assert.Equal("ESApp", g_newConnState.db)
    End Sub

    ''' <summary>
    ''' The login dialog refuses a wrong password with the server's message and stays open;
    ''' the right password then signs in.
    ''' </summary>
    <Fact>
    Public Sub DialogRefusesWrongPasswordThenSignsIn()
        Dim msg As String = ""
        Dim ok As Boolean
        WithDialogSteps(Sub() ok = ModUIPubDef.LoginBase(),
                        LoginWith("wrong"),
                        Function()
                            Dim frm = OpenForm(Of frmPub_EchoError)()
                            If frm Is Nothing Then Return False
                            msg = frm.Controls.Find("txtDesc", True)(0).Text
                            frm.Close()
                            Return True
                        End Function,
                        LoginWith(cstPwd))
        Assert.Contains("用户名或密码错误", msg)
        Assert.True(ok)
        Assert.True(g_newConnState.loginInfo.loginOk)
        Assert.True(ModUIPubDef.LogOut(0, True))
    End Sub

    ''' <summary>With the administrator's extra password on (MultiPwd), cancelling its input ends the session and the sign-in.</summary>
    <Fact>
    Public Sub CancelledExtraPasswordEndsTheSignIn()
        Dim dba = DBHelper.CreateDba(New CESTypeConnState() With {.db = "ESApp"}, "")
        dba.ExecSql("update ES_Home set MultiPwd=1 where Id=1")
        Try
            Dim ok As Boolean
            ' the input has no cancel button shown: closing it cancels
            WithDialogSteps(Sub() ok = ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", cstPwd),
                            Function()
                                Dim frm = OpenForm(Of FrmPubInput)()
                                If frm Is Nothing Then Return False
                                frm.Close()
                                Return True
                            End Function)
            Assert.False(ok)
            Assert.False(g_newConnState.loginInfo.loginOk)
            Assert.True(SessionEnded(g_newConnState.loginInfo.sesId))
        Finally
            dba.ExecSql("update ES_Home set MultiPwd=0 where Id=1")
        End Try
    End Sub

    ''' <summary>
    ''' The main window has a tab per banner (the system tab for the administrator) and the
    ''' applications under ChangeApp; re-login (from the system tab) signs in anew, log-out ends the
    ''' session and closes it.
    ''' </summary>
    <Fact>
    Public Sub MainWindowTabsMenusReloginAndLogout()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", cstPwd))
        Dim frm As New Frm_CAXMain
        frm.Show()
        Dim tab = CType(frm.Controls.Find("tabMain", True)(0), TabControl)
        Assert.Equal({"1", "4", "3", "2", "6"}, tab.TabPages.Cast(Of TabPage).Select(Function(p) p.Name).ToArray())
        Assert.IsType(Of Uo_Navigation)(tab.TabPages("1").Controls(0))
        Dim menu = CType(frm.Controls.Find("mnuMain", True)(0), MenuStrip)
        Assert.True(CType(menu.Items("ChangeApp"), ToolStripMenuItem).DropDownItems.ContainsKey("App_ESApp"))

        Dim firstSes As String = g_newConnState.loginInfo.sesId
        ' Re-login from a tab other than the first: the tabs and menus are made anew, once.
        tab.SelectedTab = tab.TabPages("2")
        Dim apps As Integer = CType(menu.Items("ChangeApp"), ToolStripMenuItem).DropDownItems.Count
        WithDialogSteps(Sub() CType(menu.Items("Relogin"), ToolStripMenuItem).PerformClick(), LoginWith(cstPwd))
        Assert.True(SessionEnded(firstSes))
        Assert.NotEqual(firstSes, g_newConnState.loginInfo.sesId)
        Assert.Equal(5, tab.TabCount)
        Assert.Equal(apps, CType(menu.Items("ChangeApp"), ToolStripMenuItem).DropDownItems.Count)

        Dim secondSes As String = g_newConnState.loginInfo.sesId
        CType(menu.Items("Logout"), ToolStripMenuItem).PerformClick()
        Assert.True(frm.IsDisposed OrElse Not frm.Visible)
        Assert.False(g_newConnState.loginInfo.loginOk)
        Assert.True(SessionEnded(secondSes))
    End Sub

    ''' <summary>
    ''' 导航 shows the home page of the options (here the application's: its title over a navigation
    ''' map, the assistant beside it); a double-click on the map's template shows it in the workbench.
    ''' </summary>
    <Fact>
    Public Sub NavigationShowsTheHomePageOfTheOptions()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", cstPwd))
        Dim repo As New cESMapRepo
        repo.Connect(g_newConnState)
        Dim map As New cESMap With {.MapName = "N" & (Now.Ticks Mod 100000000), .Items = New List(Of cESMapItem) From {New cESMapItem With {.ToType = "Tmp", .ObjId = 1, .Text = "员工登记"}}}
        Assert.True(repo.Save(map))
        g_oHome.UiOption = New CESType_UiOption With {.PrimaryTitle = "Welcome", .PrimaryContentType = CESEnum_UserContentType.ctObject,
                                                      .PrimaryContent = map.MapId.ToString, .AdminDisplayAssistant = True, .AssistantTitle = "Notes"}
        Dim frm As New Frm_CAXMain
        g_fCaxMain = frm
        frm.Show()
        Dim tab = CType(frm.Controls.Find("tabMain", True)(0), TabControl)
        Dim nav As Control = tab.TabPages("1").Controls(0)
        Dim all As Func(Of Control, IEnumerable(Of Control)) = Nothing
        all = Function(c) c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(all(x)))
        Assert.Equal({"Notes", "Welcome"}, all(nav).OfType(Of Label).Select(Function(l) l.Text).OrderBy(Function(t) t).ToArray())
        Dim lv As ListView = all(nav).OfType(Of ListView).Single()
        Assert.Equal("员工登记", lv.Items(0).Text)
        lv.Items(0).Selected = True
        lv.GetType().GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lv, {EventArgs.Empty})
        For i As Integer = 1 To 20 : Application.DoEvents() : Next
        Assert.Equal("4", tab.SelectedTab.Name)
        Dim tv As Ocx11.MyNewTree = CType(tab.SelectedTab.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
        Assert.Equal(TvNodeKey.NodeKey(CESEnum_DataTvType.TmpRWC, "1"), tv.SelectedNode.Name)
        frm.Close()
        g_fCaxMain = Nothing
        Assert.True(repo.Delete(map.MapId))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A map shown in the workbench whose item is another map: a double-click shows that map there, and its template's double-click opens the template's node, as 导航's maps do.</summary>
    <Fact>
    Public Sub MapInTheWorkbenchOpensItsItems()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", cstPwd))
        Dim repo As New cESMapRepo
        repo.Connect(g_newConnState)
        Dim inner As New cESMap With {.MapName = "I" & (Now.Ticks Mod 100000000), .Items = New List(Of cESMapItem) From {New cESMapItem With {.ToType = "Tmp", .ObjId = 1, .Text = "员工登记"}}}
        Assert.True(repo.Save(inner))
        Dim outer As New cESMap With {.MapName = "O" & (Now.Ticks Mod 100000000), .Items = New List(Of cESMapItem) From {New cESMapItem With {.ToType = "Map", .ObjId = inner.MapId, .Text = "内层"}}}
        Assert.True(repo.Save(outer))
        Dim frm As New Frm_CAXMain
        g_fCaxMain = frm
        frm.Show()
        Dim dblClick = Sub(lv As ListView)
                           lv.Items(0).Selected = True
                           lv.GetType().GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lv, {EventArgs.Empty})
                           For i As Integer = 1 To 20 : Application.DoEvents() : Next
                       End Sub
        Try
            frm.ShowInWorkBench(CESEnum_objType.Map, "", outer.MapId.ToString)
            For i As Integer = 1 To 20 : Application.DoEvents() : Next
            Dim tab = CType(frm.Controls.Find("tabMain", True)(0), TabControl)
            Dim lv As ListView = frm.Controls.Find("UoMap", True)(0).Controls.OfType(Of ListView).Single()
            Assert.Equal("内层", lv.Items(0).Text)
            dblClick(lv)
            Assert.Equal("员工登记", lv.Items(0).Text)
            dblClick(lv)
            Dim tv As Ocx11.MyNewTree = CType(tab.SelectedTab.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
            Assert.Equal(TvNodeKey.NodeKey(CESEnum_DataTvType.TmpRWC, "1"), tv.SelectedNode.Name)
        Finally
            frm.Close()
            g_fCaxMain = Nothing
            repo.Delete(outer.MapId)
            repo.Delete(inner.MapId)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub
End Class
