Imports CLDBCommon
Imports ExcelHost

''' <summary>
''' The add-in as the Excel host stand-in loads it: startup and ribbon (J1), shutdown (J2), login
''' and logout from the ribbon against the ES database (J3).
''' </summary>
<Collection("addin")>
Public Class AddinJobTests
    Implements IDisposable

    Private Const cLogin As String = "t_xladdin"
    Private ReadOnly m_oHost As AddinHost

    Public Sub New()
        Exec("delete from ES_User where UserLogin=?", cLogin)
        Exec("insert into ES_User (UserId,UserLogin,UserName,Pwd,PwdTime) values (9911,?,'T',?,?)", cLogin, ESUserRepo.HashPwd("pw1"), DateTime.Now)
        m_oHost = New AddinHost(New Microsoft.Office.Interop.Excel.Application(), "ESClient10.EsExcelAddIn", AppDomain.CurrentDomain.BaseDirectory)
        m_oHost.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_oHost.Stop()
        Exec("delete from ES_User where UserLogin=?", cLogin)
    End Sub

    Private Shared Function App() As CESTypeConnState
        Return New CESTypeConnState() With {.db = "ESApp"}
    End Function

    Friend Shared Sub Exec(ByVal sql As String, ByVal ParamArray vals() As Object)
        Dim ps As New cESParams()
        For Each v In vals
            ps.SetValue(-1, "p", v, IIf(TypeOf v Is DateTime, ESDataTypes.esDateTime, ESDataTypes.ESDtString))
        Next
        DBHelper.CreateDba(App(), "").ExecSql(sql, ps)
    End Sub

    Private Shared Function SessionOpen(ByVal sesId As String) As Boolean
        Dim ps As New cESParams()
        ps.SetValue(-1, "p", sesId, ESDataTypes.ESDtString)
        Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select 1 from ES_Session where SesId=? and EndTime is null", ps)
            Return Not rs.eof
        End Using
    End Function

    Private Function Shown(ByVal id As String) As Boolean
        Return m_oHost.Visible(m_oHost.Item(id))
    End Function

    ''' <summary>Fills the login dialog once it is open and confirms it.</summary>
    Private Shared Function AnswerLogin(ByVal uid As String, ByVal pwd As String) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms("frmLogin")
                               If f Is Nothing Then Return
                               t.Stop()
                               f.Controls("txtApp").Text = "ESApp"
                               f.Controls("txtUid").Text = uid
                               f.Controls("txtPwd").Text = pwd
                               CType(f.Controls("btnOK"), Button).PerformClick()
                           End Sub
        t.Start()
        Return t
    End Function

    <Fact>
    Public Sub StartupGivesTheRibbonAndItsLoggedOutState()
        Assert.Same(m_oHost.Addin, m_oHost.ComAddIn.Object)
        Assert.True(m_oHost.Call("Connected"))
        Assert.Equal("login_Click", m_oHost.Item("Menu_1").Attr("onAction"))
        Assert.Equal("Login", m_oHost.Label(m_oHost.Item("Menu_1")))
        Assert.True(Shown("Menu_1"))
        Assert.False(Shown("Menu_2"))
        Assert.False(Shown("TopMenu_3"))
    End Sub

    <Fact>
    Public Sub ShutdownReleasesTheAddin()
        Dim addin = m_oHost.Addin
        m_oHost.Stop()
        Assert.False(addin.Connected())
        Assert.Null(m_oHost.ComAddIn.Object)
        Assert.Equal(New CESTypeConnState, modESXlMain.g_newConnState)
        Assert.Null(modESXlMain.g_oXlMain)
    End Sub

    <Fact>
    Public Sub LoginFromTheRibbonShowsTheLoggedInStateAndLogoutReversesIt()
        AnswerLogin(cLogin, "pw1")
        m_oHost.Click(m_oHost.Item("Menu_1"))
        Dim sesId As String = modESXlMain.g_newConnState.loginInfo.sesId
        Assert.True(SessionOpen(sesId))
        ' the forms' books go to <workDir>\<sesId>\<kk>: a work folder of this machine, not one relative to Excel's
        Assert.True(IO.Path.IsPathRooted(modESXlMain.g_newConnState.loginInfo.workDir))
        Assert.False(Shown("Menu_1"))
        Assert.True(Shown("Menu_2"))
        Assert.True(Shown("TopMenu_3"))

        m_oHost.Click(m_oHost.Item("Menu_2"))
        Assert.False(SessionOpen(sesId))
        Assert.True(Shown("Menu_1"))
        Assert.False(Shown("Menu_2"))
        Assert.False(Shown("TopMenu_3"))
    End Sub

    <Fact>
    Public Sub WrongPasswordLeavesTheRibbonLoggedOut()
        Assert.False(m_oHost.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "bad"))
        Assert.False(m_oHost.Call("checkUserLogin", "127.0.0.1", DBSettings.Port, "ESApp", cLogin))
        Assert.True(Shown("Menu_1"))
        Assert.False(Shown("Menu_2"))
    End Sub

    <Fact>
    Public Sub ShutdownEndsTheSession()
        Assert.True(m_oHost.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
        Dim sesId As String = modESXlMain.g_newConnState.loginInfo.sesId
        Assert.True(SessionOpen(sesId))
        m_oHost.Stop()
        Assert.False(SessionOpen(sesId))
    End Sub
End Class
