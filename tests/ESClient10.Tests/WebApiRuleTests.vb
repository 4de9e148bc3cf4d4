Imports System.Net
Imports System.Net.Sockets
Imports CLDBCommon
Imports ExcelHost
Imports Microsoft.Office.Interop

''' <summary>
''' The WebApi formulas on a form: a WebApi reader and a writer of template 员工登记, run by the macros ExecQuery
''' and ExecUpdate on a new form that the add-in opened on its own, call WebApis defined at the address of a listener on
''' this machine.
''' </summary>
<Collection("addin")>
Public Class WebApiRuleTests
    Private ReadOnly m_lSeen As New List(Of String)

    ''' <summary>The requests' "method path?query body", one a request; a GET is answered with a staff member (code "1" for S48x), the rest with code 0.</summary>
    Private Sub Serve(ByVal http As HttpListener)
        Try
            Do
                Dim c As HttpListenerContext = http.GetContext()
                Dim body As String = New IO.StreamReader(c.Request.InputStream, Text.Encoding.UTF8).ReadToEnd()
                SyncLock m_lSeen
                    m_lSeen.Add(c.Request.HttpMethod & " " & c.Request.Url.PathAndQuery & " " & body)
                End SyncLock
                Dim answer As Byte() = Text.Encoding.UTF8.GetBytes(If(c.Request.HttpMethod = "GET", "{""code"":""" & If(c.Request.Url.Query.Contains("S48x"), "1", "0") & """,""data"":{""name"":""张三丰"",""salary"":6500}}", "{""code"":0,""msg"":""received""}"))
                c.Response.ContentType = "application/json; charset=utf-8"
                c.Response.OutputStream.Write(answer, 0, answer.Length)
                c.Response.Close()
            Loop
        Catch ex As Exception
            ' the listener stopped
        End Try
    End Sub

    ''' <summary>
    ''' The reader sends the form's staff number in its query and fills the name and salary from the answer; the writer posts the
    ''' form's number and name; each succeeds on its condition as the condition editor writes it (code = 0), an answer that fails
    ''' it is the reader's error; a WebApi that no longer answers stops the writer with an error naming it.
    ''' </summary>
    <Fact>
    Public Sub ReaderFillsTheFormAndWriterSendsItsValues()
        Dim lsn As New TcpListener(IPAddress.Loopback, 0)
        lsn.Start()
        Dim url As String = "http://127.0.0.1:" & CType(lsn.LocalEndpoint, IPEndPoint).Port & "/"
        lsn.Stop()
        Dim http As New HttpListener
        http.Prefixes.Add(url)
        http.Start()
        Dim srv As New Threading.Thread(Sub() Serve(http)) With {.IsBackground = True}
        srv.Start()
        Dim st As New CESTypeConnState With {.db = "ESApp"}
        Dim repo As New ESWebApiRepo, rRepo As New cRuleWebApiReaderRepo, wRepo As New cRuleWebApiWriterRepo
        repo.Connect(st) : rRepo.Connect(st) : wRepo.Connect(st)
        ' as frmAdm_WebApiNew defines them: the reader GETs staff?staffNo=..., the writer POSTs {staffNo, name}; "code" = 0 their success
        Dim reader As New ESWebApi With {.Name = "T48读员工", .ApiUrl = url & "staff", .Method = "GET", .IsDataSource = True}
        reader.RequestQueryParams = New ESWebApiTab("urlParam", CESEnum_WebApiTabType.Request)
        reader.RequestQueryParams.Flds.Add(New ESWebApiFld("staffNo") With {.FldName = "员工号"})
        Assert.True(reader.JsonValueTraverse("{""code"":""0"",""data"":{""name"":"""",""salary"":0}}", False))
        reader.ResponseTabs(0).Flds.GetFldByPath("code").SuccCode = "<cond op=""1"" op1=""="" v=""0"" />"
        Dim writer As New ESWebApi With {.Name = "T48写员工", .ApiUrl = url & "staff", .Method = "POST"}
        Assert.True(writer.JsonValueTraverse("{""staffNo"":"""",""name"":""""}", True) AndAlso writer.JsonValueTraverse("{""code"":0,""msg"":""""}", False))
        writer.ResponseTabs(0).Flds.GetFldByPath("code").SuccCode = "<cond op=""1"" op1=""="" v=""0"" />"
        Dim r As New cRuleWebApiReader With {.RtId = "1", .RuleName = "T48读", .Op = "0"}
        Dim w As New cRuleWebApiWriter With {.RtId = "1", .RuleName = "T48写", .Op = "4"}
        Dim reg As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "webapi.reg")
        IO.File.WriteAllText(reg, String.Join(vbCrLf, "Windows Registry Editor Version 5.00", "[HKEY_CLASSES_ROOT\FenvaVex.FenvaVexOperator]", """Class""=""FenvaVex.FenvaVexOperator""",
            """CodeBase""=""" & IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../FenvaVex/src/bin/Debug/FenvaVex.exe")) & """"))
        Environment.SetEnvironmentVariable("ES_REGISTRY", reg)
        Dim host As New AddinHost(New Excel.Application() With {.Version = "14.0"}, "ESClient10.EsExcelAddIn", AppDomain.CurrentDomain.BaseDirectory)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   If Not f.Controls.ContainsKey("lstItems") Then f.Close() : Continue For
                                   CType(f.Controls("lstItems"), ListBox).SelectedItem = If(f.Text = "选择模板", "员工登记", "暂存")   ' the form's close: 暂存
                                   CType(f.Controls("btnOk"), Button).PerformClick()
                               Next
                           End Sub
        Try
            Assert.True(repo.Add(reader) AndAlso repo.Add(writer), repo.ErrDescription)
            reader = repo.GetOne(reader.Id) : writer = repo.GetOne(writer.Id)
            r.WebApiIdDest = reader.Id : r.WebApiNameDest = reader.Name
            r.FillMannerReq.Add(reader.RequestQueryParams.Flds(0).ApiFId, "staffNo", "员工.StaffNo", CESEnum_BaseType.esBaseTypeString)
            r.FillManner.Add(New ESRuleQry_FillItem With {.RtfIdDest = 2, .FldName = "StaffName", .Expr = "data.name"})
            r.FillManner.Add(New ESRuleQry_FillItem With {.RtfIdDest = 4, .FldName = "Salary", .Expr = "data.salary"})
            w.WebApiIdDest = writer.Id : w.WebApiNameDest = writer.Name
            w.FillManner.Add(writer.RequestTabs(0).Flds.GetFldByPath("staffNo").ApiFId, "staffNo", "员工.StaffNo", CESEnum_BaseType.esBaseTypeString)
            w.FillManner.Add(writer.RequestTabs(0).Flds.GetFldByPath("name").ApiFId, "name", "员工.StaffName", CESEnum_BaseType.esBaseTypeString)
            Assert.True(rRepo.Add(r) AndAlso wRepo.Add(w), rRepo.ErrDescription & wRepo.ErrDescription)
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", "admin", "admin123"))
            t.Start()
            host.Click(host.Item("Menu_35"))
            Dim sh As Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1)
            sh.Range("B2").Value = "S48c"
            host.Call("ExecQuery", "T48读")
            Assert.Equal("张三丰", CStr(sh.Range("B3").Value2))
            Assert.Equal(6500.0, CDbl(sh.Range("B5").Value2))
            sh.Range("B3").Value = "李雷"
            Assert.True(host.Call("ExecUpdate", "T48写"))
            Assert.Equal({"GET /staff?staffNo=S48c ", "POST /staff {""staffNo"":""S48c"",""name"":""李雷""}"}, m_lSeen.ToArray())
            sh.Range("B2").Value = "S48x"
            Assert.Contains("T48读员工: {""code"":""1""", Assert.ThrowsAny(Of Exception)(Sub() host.Call("ExecQuery", "T48读")).GetBaseException().Message)
            http.Stop()
            Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Sub() host.Call("ExecUpdate", "T48写"))
            Assert.Contains("T48写员工 (" & url & "staff)", ex.GetBaseException().Message)
            host.App.ActiveWorkbook.Close(False)
        Finally
            host.Stop()
            t.Dispose()
            http.Close()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            rRepo.Delete(r.RuleId) : wRepo.Delete(w.RuleId)
            For Each id As Integer In {reader.Id, writer.Id}
                AddinJobTests.Exec("delete from ES_WebApiFld where ApiTId in (select ApiTId from ES_WebApiTab where ApiId=?)", CStr(id))
                AddinJobTests.Exec("delete from ES_WebApiTab where ApiId=?", CStr(id))
                AddinJobTests.Exec("delete from ES_WebApi where ApiId=?", CStr(id))
            Next
        End Try
    End Sub
End Class
