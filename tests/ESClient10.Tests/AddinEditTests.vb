Imports CLDBCommon
Imports ExcelHost
Imports Microsoft.Office.Interop

''' <summary>A form saved again, and 修改 on the bar of a form opened read-only, on 供应商登记 given T69明细 (A8:B10).</summary>
Partial Public Class AddinJobTests
    ''' <summary>A new form of 供应商登记 (FillSelect) with rows ("品名,数量") from A8 down, saved; the record's id.</summary>
    Private Shared Function NewItems(ByVal host As AddinHost, ByVal ParamArray rows() As String) As String
        host.Click(host.Item("Menu_35"))
        Dim sh As Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1)
        For i As Integer = 0 To rows.Length - 1
            sh.Range("A" & 8 + i).Value = rows(i).Split(","c)(0) : sh.Range("B" & 8 + i).Value = rows(i).Split(","c)(1)
        Next
        Assert.True(host.Call("SaveCase", False, False, False, False, ""))
        Return Query("select max(RcId) from ES_RepCase where RtId='2'", "")
    End Function

    ''' <summary>The first value sql reads with its parameter p.</summary>
    Private Shared Function Query(ByVal sql As String, ByVal p As String) As String
        Dim ps As New cESParams()
        If p <> "" Then ps.SetValue(-1, "p", p, ESDataTypes.ESDtString)
        Using rs = DBHelper.CreateDba(App(), "").ExecQuery(sql, ps)
            Return rs.get_fieldsText(0)
        End Using
    End Function

    Private Shared Function ItemsOf(ByVal rcId As String) As String
        Return Query("select group_concat(concat(ExcelServerRn,':',品名,':',数量) order by ExcelServerRn) from T69明细 where RcId=?", rcId)
    End Function

    Private Shared Sub DropRecord(ByVal rcId As String)
        Exec("delete from ES_WorkItem where RcId=?", rcId)
        Exec("delete from ES_RepCase where RcId=?", rcId)
    End Sub

    ''' <summary>A new form of a template without a workflow stays editable after its save: 插入行 adds a row, and saved
    ''' again it stores the change.</summary>
    <Fact>
    Public Sub NewFormSavedAgainStoresTheChange()
        PlaceItems("2")
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, rcId As String = ""
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = AnswerRows("供应商登记")
            rcId = NewItems(host, "螺丝,3")
            Dim sh As Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1)
            sh.Range("B8").Value = "5"
            sh.Range("A9").Select() : host.Click(host.Item("Menu_41"))
            sh.Range("A11").Value = "垫圈" : sh.Range("B11").Value = "4"
            Assert.True(host.Call("SaveCase", False, False, False, False, ""))
            Assert.Equal("1:螺丝:5,2:垫圈:4", ItemsOf(rcId))
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropRecord(rcId)
            DropItems()
        End Try
    End Sub

    ''' <summary>重新保存 of the workbench (the operator's ResaveCase) opens a closed record, saves it again and tells so.</summary>
    <Fact>
    Public Sub ResaveTellsTheRecordWasSaved()
        PlaceItems("2")
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, rcId As String = "", ok As Boolean
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = AnswerRows("供应商登记")
            rcId = NewItems(host, "螺丝,3")
            host.App.ActiveWorkbook.Close(False)
            Call New ESClient10.ESClient10Operator().ResaveCase(rcId, ok)
            Assert.True(ok)
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropRecord(rcId)
            DropItems()
        End Try
    End Sub

    ''' <summary>修改 on the bar of a form opened read-only as 查看 opens it (with the right to update): a free record opens
    ''' again for editing, nothing asked; one locked by 加锁 asks R27736 first and, answered 是, is unlocked. Each saves its change.</summary>
    <Fact>
    Public Sub EditFromTheBarOpensAViewedFormForEditing()
        PlaceItems("2")
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, rcId As String = "", asked As New List(Of String)
        Const cLocked As String = "表单已锁定，是否先解锁再打开修改？"
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", "admin", "admin123"))   ' a designer of 供应商登记: may unlock
            t = AnswerRows("供应商登记", asked)
            rcId = NewItems(host, "螺丝,3")
            host.App.ActiveWorkbook.Close(False)
            Dim lock As New cRepCaseRepo
            lock.Connect(App())
            For Each n As String In {"5", "7"}
                If n = "7" Then Assert.True(lock.OpenLock(rcId, 0, 0))   ' as the workbench's 加锁 locks it
                Call New ESClient10.ESClient10Operator().OpenCase(rcId, True, False, Nothing, -1, True)
                Assert.True(host.Visible(host.Item("Menu_63")))
                asked.Clear()
                host.Click(host.Item("Menu_63"))
                Assert.Equal(n = "7", asked.Contains(cLocked))
                Assert.Equal("0", Query("select LockState from ES_RepCase where RcId=?", rcId))
                CType(host.App.ActiveWorkbook.Worksheets(1), Excel.Worksheet).Range("B8").Value = n
                Assert.True(host.Call("SaveCase", False, False, False, False, ""))
                Assert.Equal("1:螺丝:" & n, ItemsOf(rcId))
                host.App.ActiveWorkbook.Close(False)
            Next
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropRecord(rcId)
            DropItems()
        End Try
    End Sub

    ''' <summary>修改 on the bar by a user who may not unlock (no designer of 供应商登记), nothing asked: a free record opens for editing
    ''' checked out by the session, checked in at its close; one locked by 加锁 opens read-only (R24516, 锁定), still locked.</summary>
    <Fact>
    Public Sub EditFromTheBarOfALockedRecordOpensItReadOnly()
        PlaceItems("2")
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, rcId As String = "", asked As New List(Of String)
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = AnswerRows("供应商登记", asked)
            rcId = NewItems(host, "螺丝,3")
            host.App.ActiveWorkbook.Close(False)
            Dim lock As New cRepCaseRepo
            lock.Connect(App())
            For Each locked As Boolean In {False, True}
                If locked Then Assert.True(lock.OpenLock(rcId, 0, 0))
                Call New ESClient10.ESClient10Operator().OpenCase(rcId, True, False, Nothing, -1, True)
                host.Click(host.Item("Menu_63"))
                Assert.Equal(If(locked, "R24516供应商登记 (锁定)", "R24519供应商登记"), host.App.Caption)
                Assert.Equal(If(locked, "", modESXlMain.g_newConnState.loginInfo.sesId), Query("select CheckOutBy from ES_RepCase where RcId=?", rcId))
                host.App.ActiveWorkbook.Close(False)
                Assert.Equal("", Query("select CheckOutBy from ES_RepCase where RcId=?", rcId))
            Next
            Assert.Equal("1", Query("select LockState from ES_RepCase where RcId=?", rcId))
            Assert.DoesNotContain("表单已锁定，是否先解锁再打开修改？", asked)
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropRecord(rcId)
            DropItems()
        End Try
    End Sub
End Class
