Imports System.IO
Imports CLDBCommon
Imports FenvaVex

''' <summary>
''' A client's notices go through its messaging client to the message server (GalteNia, in
''' this process on a database of its own) and what the server sends on shows at the other client:
''' a sign-in, and the end of its session.
''' </summary>
Public Class IMTests
    <Fact>
    Public Sub NoticeOfOneClientReachesAnother()
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        Dim dba = DBHelper.CreateDba(New CESTypeConnState() With {.db = "ESSystem"}, "")
        For Each sql As String In {"create database if not exists ESImTest", "create table if not exists ESImTest.ES_ImUser like ESSystem.ES_ImUser",
                                   "create table if not exists ESImTest.ES_ImQ like ESSystem.ES_ImQ",
                                   "create table if not exists ESImTest.ES_WxDDApp like ESSystem.ES_WxDDApp", "delete from ESImTest.ES_ImUser"}
            dba.ExecSql(sql)
        Next
        Dim agent As cMsgAgent = Nothing
        Dim ini As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Server.ini"), was As String = If(File.Exists(ini), File.ReadAllText(ini), Nothing)
        File.WriteAllText(ini, String.Join(vbLf,
            "[Database]", "db=ESImTest", "[Test]", "imPort=" & port, "[System]", "FWDisabled=1", "[IM]", "USEIM=1", "IMPORT=" & port))
        Dim t As New Threading.Thread(Sub() agent = New cMsgAgent())
        t.Start()
        t.Join()

        Dim dog As Timer = BridgeTests.AnswerDialogs("")
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' A second client's session: another user signed in to the same application.
        Dim stA As CESTypeConnState = g_newConnState
        g_newConnState.loginInfo.userId = "902"
        g_newConnState.loginInfo.userName = "Second User"
        g_newConnState.loginInfo.sesId = Guid.NewGuid().ToString("N")
        Dim sesB As String = g_newConnState.loginInfo.sesId
        Dim clientB As New FrmPub_SendMsg
        clientB.NotifyLogin()
        g_newConnState = stA

        Dim seen As Boolean = Shown("[12/5] Second User")
        ' Ending B's session (系统管理 → 中断) carries the server's number for it, which GalteNia relays to B.
        CMControl.SendESMsg(CESEnum_IMesop.cesIMsg_ReShowAll, "", "", "", "", "", sesB)
        Dim ended As Boolean = Shown("[6/")
        clientB.Close()
        Assert.True(ModUIPubDef.LogOut(0, True))
        dog.Dispose()
        ' the later tests' sessions are no IM ones: the server runs on, and its notices to them would open their messaging windows
        If was Is Nothing Then File.Delete(ini) Else File.WriteAllText(ini, was)
        Assert.False(BridgeTests.m_bStuck)
        Assert.True(seen)
        Assert.True(ended)
    End Sub

    ''' <summary>Whether a messaging client's window shows text within 15 s.</summary>
    Private Shared Function Shown(ByVal text As String) As Boolean
        Dim until As Date = Now.AddSeconds(15)
        While Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
            If Application.OpenForms.Cast(Of Form).Any(Function(f) f.Text = "ESIMC" AndAlso f.Controls("txtX").Text.Contains(text)) Then Return True
        End While
        Return False
    End Function
End Class
