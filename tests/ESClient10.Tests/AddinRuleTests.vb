Imports CLDBCommon
Imports ExcelHost
Imports Microsoft.Office.Interop

''' <summary>The formulas of 员工登记 run at the times their Op holds (the codes the designer's dialogs write), at the tasks they name.</summary>
Partial Public Class AddinJobTests
    ''' <summary>A rule of 员工登记 as the designer saves it: kind, Op, tasks (1 填写, 2 审批), condition, Spec, quick button.</summary>
    Private Shared Sub AddRule(ByVal id As String, ByVal type As Integer, ByVal op As String, ByVal wftIds As String, ByVal spec As String, Optional ByVal cond As String = "", Optional ByVal appMenu As String = "0")
        Exec("replace into ES_Rule (RuleId,RtId,RuleName,RuleType,Op,AppOrder,WftIds,AppMenu,FilterCond,Spec) values (?,'1',?,?,?,90,?,?,?,?)", id, id, CStr(type), op, wftIds, appMenu, cond, spec)
    End Sub

    ''' <summary>A fetch rule's Spec: query q, its column col into the name (B3).</summary>
    Private Shared Function Fetch(ByVal q As String, ByVal col As String) As String
        Return "<cRuleQry><RuleSpec>" & Security.SecurityElement.Escape(q) & "</RuleSpec><FillManner><Items><ESRuleQry_FillItem><FldName>" & col &
               "</FldName><RtfIdDest>2</RtfIdDest></ESRuleQry_FillItem></Items></FillManner></cRuleQry>"
    End Function

    ''' <summary>An update rule's Spec: Staff's field set to expression v (in the row of the form's number).</summary>
    Private Shared Function Upd(ByVal field As String, ByVal v As String) As String
        Return "<cRuleUpd><DestTab>Staff</DestTab><UpdSpec>" & Security.SecurityElement.Escape("<fs><f n=""" & field & """ v=""" & v & """/></fs>") & "</UpdSpec></cRuleUpd>"
    End Function

    ''' <summary>The dialogs of the add-in on its own answered: the template 员工登记 picked, the save choice item i taken.</summary>
    Private Shared Function Answer(ByVal choice As Integer) As Timer
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   Dim lst As ListBox = TryCast(f.Controls("lstItems"), ListBox)
                                   If lst Is Nothing Then f.Close() : Continue For
                                   If f.Text = "选择模板" Then lst.SelectedItem = "员工登记" Else lst.SelectedIndex = choice
                                   CType(f.Controls("btnOk"), Button).PerformClick()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Name(ByVal host As AddinHost) As String
        Return CStr(CType(host.App.ActiveWorkbook.Worksheets(1), Excel.Worksheet).Range("B3").Value2)
    End Function

    ''' <summary>A fetch rule at 新建打开时 (填写) fills a new form; one at 修改（或办理）打开时 (审批) each record dealt with there.</summary>
    <Fact>
    Public Sub FetchRulesFillTheFormWhenItOpens()
        AddRule("RT48a", 0, "2", "1", Fetch("<q t=""Staff"" f=""StaffName"" s=""StaffNo"" c=""StaffNo = 'S003'""/>", "StaffName"))
        AddRule("RT48b", 0, "3", "2", Fetch("<q t=""Staff"" f=""concat(StaffName,'*') as N"" s=""StaffNo"" c=""StaffNo = 员工.StaffNo""/>", "N"))
        Dim host As AddinHost = OwnHost(), names As New List(Of String), t As Timer = Nothing
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = Answer(2)  ' closed: 暂存, not kept
            host.Click(host.Item("Menu_35"))
            names.Add(Name(host))
            host.App.ActiveWorkbook.Close(False)
            For Each wi In {"1:W1", "2:W2"}
                modESXlMain.g_oXlMain.DealWi(wi.Split(":"c)(0), wi.Split(":"c)(1), -1)
                names.Add(Name(host))
                host.App.ActiveWorkbook.Close(False)
            Next
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Exec("delete from ES_Rule where RuleId like 'RT48%'")
        End Try
        Assert.Equal({"王五", "张三*", "李四*"}, names.ToArray())
    End Sub

    ''' <summary>The record of number no in Staff: "name|salary" (rcId and wiId: its work item waiting at 审批).</summary>
    Private Shared Function Staff(ByVal no As String, Optional ByRef rcId As String = "", Optional ByRef wiId As String = "") As String
        Dim ps As New cESParams()
        ps.SetValue(-1, "p", no, ESDataTypes.ESDtString)
        Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select s.StaffName,s.Salary,w.RcId,w.WiId from Staff s left join ES_WorkItem w on w.RcId=s.RcId and w.TId=2 and w.State1=0 where s.StaffNo=?", ps)
            If rs.eof Then Return ""
            rcId = rs.get_fieldsText("RcId") : wiId = rs.get_fieldsText("WiId")
            Return rs.get_fieldsText("StaffName") & "|" & CInt(rs.get_fields("Salary"))
        End Using
    End Function

    ''' <summary>An update rule at 新建保存时 writes on the save of a new form, one at 每次保存时 on that save and on the save of the record dealt with at 审批.</summary>
    <Fact>
    Public Sub UpdateRulesWriteWhenTheFormIsSaved()
        Dim no As String = "S4" & cLogin, cond As String = "StaffNo = 员工.StaffNo"
        AddRule("RT48c", 1, "0", "1", Upd("StaffName", "concat(StaffName,'+')"), cond)
        AddRule("RT48d", 1, "1", "1,2", Upd("Salary", "Salary+1"), cond)
        AddRule("RT48n", 11, "1", "1,2", "<cRuleInsDT/>")   ' a message rule, not run on the form: passed over, the save goes on
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, saved As New List(Of String), rcId As String = "", wiId As String = ""
        Dim ctx As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())   ' 保存并关闭 posts the save
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = Answer(0)  ' 保存并关闭
            host.Click(host.Item("Menu_35"))
            Dim sh As Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1)
            sh.Range("B2").Value = no : sh.Range("B3").Value = "甲" : sh.Range("B5").Value = 100
            Assert.True(host.Call("SaveCase", False, False, False, False, ""))
            Application.DoEvents()
            saved.Add(Staff(no, rcId, wiId))
            modESXlMain.g_oXlMain.DealWi(rcId, wiId, -1)
            Assert.True(host.Call("SaveCase", False, False, False, False, ""))
            Application.DoEvents()
            saved.Add(Staff(no))
        Finally
            host.Stop()
            t?.Dispose()
            Threading.SynchronizationContext.SetSynchronizationContext(ctx)
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Exec("delete from ES_Rule where RuleId like 'RT48%'")
            DropOwnRecords(no)
        End Try
        Assert.Equal({"甲+|101", "甲+|102"}, saved.ToArray())
    End Sub

    ''' <summary>A fetch rule run by hand (手动应用) and shown as a quick button (显示为快捷按钮) is a button of the form's bar that runs it.</summary>
    <Fact>
    Public Sub QuickButtonShowsOnTheBarAndRunsItsRule()
        AddRule("RT48g", 0, "0", "1", Fetch("<q t=""Staff"" f=""StaffName"" s=""StaffNo"" c=""StaffNo = 'S002'""/>", "StaffName"), "", "1")
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, button As String = "", filled As String = ""
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = Answer(2)
            host.Click(host.Item("Menu_35"))
            Dim it As RibbonItem = host.Item("Bar_3_0")
            If host.Visible(it) Then button = host.Label(it)
            host.Click(it)
            filled = Name(host)
            host.App.ActiveWorkbook.Close(False)
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Exec("delete from ES_Rule where RuleId like 'RT48%'")
        End Try
        Assert.Equal("RT48g:李四", button & ":" & filled)
    End Sub

    ''' <summary>A quick button's formula set to 停用, or run by hand only at another task (审批), is no button of a new form's bar (at 填写).</summary>
    <Fact>
    Public Sub QuickButtonIsNotShownStoppedOrAtAnotherTask()
        AddRule("RT48k", 0, "0,9", "1", Fetch("<q t=""Staff"" f=""StaffName"" s=""StaffNo"" c=""StaffNo = 'S002'""/>", "StaffName"), "", "1")
        AddRule("RT48l", 0, "0", "2", Fetch("<q t=""Staff"" f=""StaffName"" s=""StaffNo"" c=""StaffNo = 'S002'""/>", "StaffName"), "", "1")
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, shown As Boolean = True
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = Answer(2)
            host.Click(host.Item("Menu_35"))
            shown = host.Visible(host.Item("Bar_3_0"))
            host.App.ActiveWorkbook.Close(False)
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Exec("delete from ES_Rule where RuleId like 'RT48%'")
        End Try
        Assert.False(shown)
    End Sub

    ''' <summary>A stored-procedure formula set to 定时执行 at 填写, every second, as frmDgn_RuleProcedure saves it, fills the open form when its time comes.</summary>
    <Fact>
    Public Sub TimedRuleFillsTheFormWhenItsTimeComes()
        Exec("create or replace procedure t_p55name(IN no VARCHAR(20), OUT nm VARCHAR(50)) select StaffName into nm from Staff where StaffNo=no")
        Dim repo As New cRuleProceduresRepo, p As New cRuleProcedure With {.RtId = "1", .RuleName = "t_p55定时", .Op = "8", .WftIds = "1", .HInterval = 1, .IntervalUnit = CESEnum_TimeUnit.esTimeUnit_Second}
        repo.Connect(App())
        Assert.True(repo.GetSqlObjectInfo("t_p55name", p), repo.ErrDescription)
        p.ParamSet(0).InputExpr = "'S001'"
        p.ParamSet(1).FillItem.RtfIdDest = 2   ' its output into StaffName (B3)
        Assert.True(repo.Add(p), repo.ErrDescription)
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, filled As String = ""
        Dim ctx As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())   ' the timer posts its run to Excel's thread
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = Answer(2)
            host.Click(host.Item("Menu_35"))
            Dim until As Date = Now.AddSeconds(5)
            Do While Name(host) <> "张三" AndAlso Now < until
                Application.DoEvents() : Threading.Thread.Sleep(50)
            Loop
            filled = Name(host)
            host.App.ActiveWorkbook.Close(False)
        Finally
            host.Stop()
            t?.Dispose()
            Threading.SynchronizationContext.SetSynchronizationContext(ctx)
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            repo.Delete(p.RuleId)
            Exec("drop procedure if exists t_p55name")
        End Try
        Assert.Equal("张三", filled)
    End Sub

    ''' <summary>
    ''' A fetch formula at 暂存后打开时 (填写) fills the new form saved for now (暂存) when its work item is opened again;
    ''' that item is still the record's first, so its first real save (保存) runs the update formula at 新建保存时.
    ''' </summary>
    <Fact>
    Public Sub TempSavedWorkItemRunsItsFormulasWhenOpenedAgain()
        Dim no As String = "S5" & cLogin, filled As String = ""
        AddRule("RT55a", 0, "6", "1", Fetch("<q t=""Staff"" f=""StaffName"" s=""StaffNo"" c=""StaffNo = 'S003'""/>", "StaffName"))
        AddRule("RT55f", 1, "0", "1", Upd("StaffName", "concat(StaffName,'+')"), "StaffNo = 员工.StaffNo")
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = Answer(2)
            host.Click(host.Item("Menu_35"))
            Dim sh As Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1)
            sh.Range("B2").Value = no : sh.Range("B3").Value = "甲" : sh.Range("B5").Value = 100
            host.Click(host.Item("Menu_51"))   ' 暂存
            host.App.ActiveWorkbook.Close(False)
            Dim ps As New cESParams()
            ps.SetValue(-1, "p", no, ESDataTypes.ESDtString)
            Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select w.RcId,w.WiId from Staff s join ES_WorkItem w on w.RcId=s.RcId where s.StaffNo=?", ps)
                modESXlMain.g_oXlMain.DealWi(rs.get_fieldsText("RcId"), rs.get_fieldsText("WiId"), -1)
            End Using
            filled = Name(host)
            t.Dispose()
            t = Answer(1)   ' 保存
            Assert.True(host.Call("SaveCase", False, False, False, False, ""))
            Application.DoEvents()
            filled &= ":" & Staff(no)
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Exec("delete from ES_Rule where RuleId like 'RT55%'")
            DropOwnRecords(no)
        End Try
        Assert.Equal("王五:王五+|100", filled)
    End Sub

    ''' <summary>A fetch formula at 查看打开时 fills a record opened to be looked at (查看: record 3, at its last task 填写), whose fields it then locks.</summary>
    <Fact>
    Public Sub ReadOnlyOpeningFillsTheForm()
        AddRule("RT55b", 0, "4", "1", Fetch("<q t=""Staff"" f=""StaffName"" s=""StaffNo"" c=""StaffNo = 'S002'""/>", "StaffName"))
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, filled As String = ""
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = Answer(2)
            modESXlMain.g_oXlMain.OpenCase("3", True)
            filled = Name(host) & ":" & CType(host.App.ActiveWorkbook.Worksheets(1), Excel.Worksheet).Range("B3").Locked
            host.App.ActiveWorkbook.Close(False)
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Exec("delete from ES_Rule where RuleId like 'RT55%'")
        End Try
        Assert.Equal("李四:True", filled)
    End Sub

    ''' <summary>
    ''' Of two records of one template opened with 查看 and filled at 查看打开时 (records 3 and 1, in books of the same name),
    ''' closing the one shown closes its own book, not the other one.
    ''' </summary>
    <Fact>
    Public Sub ClosingOneOfTwoViewedRecordsClosesItsOwnBook()
        AddRule("RT55e", 0, "4", "1", Fetch("<q t=""Staff"" f=""StaffName"" s=""StaffNo"" c=""StaffNo = 'S002'""/>", "StaffName"))
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, left As String = ""
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = Answer(2)
            modESXlMain.g_oXlMain.OpenCase("3", True)
            modESXlMain.g_oXlMain.OpenCase("1", True)
            host.App.ActiveWorkbook.Close(False)
            left = String.Join(",", host.App.Workbooks.Cast(Of Excel.Workbook)().Where(Function(w) w.Name = "员工登记.xlsx").Select(Function(w) CStr(CType(w.Worksheets(1), Excel.Worksheet).Range("B2").Value2)))
            host.App.ActiveWorkbook.Close(False)
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Exec("delete from ES_Rule where RuleId like 'RT55%'")
        End Try
        Assert.Equal("S003", left)
    End Sub

    ''' <summary>修改 of a record with no work item (record 3, at its last task 填写) offers 运算规则 and the quick buttons of that task.</summary>
    <Fact>
    Public Sub EditedRecordOffersTheRulesOfItsLastTask()
        AddRule("RT55c", 0, "0", "1", Fetch("<q t=""Staff"" f=""StaffName"" s=""StaffNo"" c=""StaffNo = 'S002'""/>", "StaffName"), "", "1")
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, offered As String = ""
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = Answer(2)
            modESXlMain.g_oXlMain.OpenCase("3", False)
            offered = host.Visible(host.Item("Menu_39")) & ":" & If(host.Visible(host.Item("Bar_3_0")), host.Label(host.Item("Bar_3_0")), "")
            host.App.ActiveWorkbook.Close(False)
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Exec("delete from ES_Rule where RuleId like 'RT55%'")
        End Try
        Assert.Equal("True:RT55c", offered)
    End Sub

    ''' <summary>Printing a record (the workbench's 打印表单, at its last task 填写) runs the update rule at 打印时, not the one also set to 停用.</summary>
    <Fact>
    Public Sub PrintRunsItsRulesButNotOneStopped()
        Dim cond As String = "StaffNo = 员工.StaffNo"
        AddRule("RT48e", 1, "7", "1", Upd("Salary", "Salary+1"), cond)
        AddRule("RT48f", 1, "7,9", "1", Upd("StaffName", "'停'"), cond)
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "t_48print")
        IO.Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("ES_PRINT_DIR", dir)
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t = Answer(2)
            modESXlMain.g_oXlMain.PrintRep("3", "", False, "")
            Assert.Equal("王五|7201", Staff("S003"))
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Environment.SetEnvironmentVariable("ES_PRINT_DIR", Nothing)
            Exec("delete from ES_Rule where RuleId like 'RT48%'")
            Exec("update Staff set Salary=7200 where StaffNo='S003'")
        End Try
    End Sub

    ''' <summary>
    ''' A template name on 员工登记's workbook, filled by everyone, with the one-row table head (单号 in B1; none when Nothing) and the table
    ''' by row lines (品名, 数量 in A5:B6, 可向下扩展), made by 创建 as the designer makes them; its id.
    ''' </summary>
    Private Shared Function Template(ByVal name As String, ByVal head As String, ByVal lines As String) As String
        Dim tmps As New cTmpRepo, m As New cESM, r As New ESRtTableRepo, rtId As String = ""
        tmps.Connect(App()) : m.Connect(App()) : r.Connect(App())
        Assert.True(tmps.Create(name, 1, rtId), tmps.ErrDescription)
        Exec("update ES_Tmp set TmpFile=(select f from (select TmpFile f from ES_Tmp where RtId='1') x) where RtId=?", rtId)
        For Each t As String() In {New String() {head, "单号", "B1"}, New String() {lines, "品名", "A5:A6", "数量", "B5:B6"}}
            If t(0) Is Nothing Then Continue For
            Dim dt As New ESDBTable With {.Name = t(0), .RealName = t(0), .CanMap = True}
            For i As Integer = 1 To t.Length - 1 Step 2
                dt.Fields.Add(New ESDBField With {.Name = t(i), .RealName = t(i), .InnerType = "nvarchar(50)", .L = 50})
            Next
            Assert.True(m.saveRegFldsTable(dt, dt.Name), m.ErrDescription)
            Dim cells As New List(Of Object())
            For i As Integer = 1 To t.Length - 1 Step 2
                Dim a() As String = t(i + 1).Split(":"c)
                cells.Add({dt.Fields.Item(t(i)).Id, CInt(a(0).Substring(1)), Asc(a(0)(0)) - 64, CInt(a.Last().Substring(1)), Asc(a.Last()(0)) - 64, t(i + 1)})
            Next
            Dim rttId As Integer = r.PlaceFields(rtId, dt.Id, 1, "Sheet1", cells)
            If t.Length > 3 Then Exec("update ES_Rtt set Style=2,ExtDownward=1 where RttId=?", CStr(rttId))
            Assert.True(r.Create(New ESRtTable With {.DtId = dt.Id, .Name = dt.Name}), r.ErrDescription)
        Next
        Return rtId
    End Function

    ''' <summary>The templates named t69d... go, with the tables named.</summary>
    Private Shared Sub DropTemplates(ByVal ParamArray tables() As String)
        For Each t In tables
            Exec("drop table if exists [" & t & "]")
            Exec("delete from ES_DtFld where DtId in (select DtId from ES_Dt where DtName=?)", t)
            Exec("delete from ES_Dt where DtName=?", t)
        Next
        Dim repo As New cTmpRepo
        repo.Connect(App())
        Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select RtId from ES_Obj where ObjType=1 and Name like 't69d%'")
            Do While Not rs.eof
                repo.Delete(rs.get_fieldsText(0)) : rs.MoveNext()
            Loop
        End Using
        Exec("delete from ES_Rule where RuleId like 'RT69%'")
    End Sub

    ''' <summary>The form's cells, "a:b" a row from row 5 to row last.</summary>
    Private Shared Function Lines(ByVal host As AddinHost, ByVal last As Integer) As String
        Dim sh As Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1)
        Return String.Join(",", Enumerable.Range(5, last - 4).Select(Function(r) sh.Cells(r, 1).Value2 & ":" & sh.Cells(r, 2).Value2))
    End Function

    ''' <summary>
    ''' A fetch rule run by hand (the bar's 运算规则) whose fills go into a table by row fills a row each of the three rows it reads,
    ''' a row inserted into the form's two (it filled the first alone).
    ''' </summary>
    <Fact>
    Public Sub FetchRuleFillsARowEachOfTheRowsItReadsIntoATableByRow()
        DropTemplates("t69d提数明细")
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, filled As String = ""
        Try
            Dim rtId As String = Template("t69d提数", Nothing, "t69d提数明细")
            Dim r As New ESRtTableRepo
            r.Connect(App())
            Dim flds As ESRtFields = r.GetAll(rtId, True).Item("t69d提数明细").Fields
            Exec("insert into ES_Rule (RuleId,RtId,RuleName,RuleType,Op,AppOrder,Spec) values ('RT69d',?,'RT69d',0,'0',1,?)", rtId,
                 "<cRuleQry><RuleSpec>" & Security.SecurityElement.Escape("<q t=""Staff"" f=""StaffNo,StaffName"" s=""StaffNo"" c=""StaffNo in ('S001','S002','S003')""/>") &
                 "</RuleSpec><FillManner><Items><ESRuleQry_FillItem><FldName>StaffNo</FldName><RtfIdDest>" & flds.Item("品名").Id & "</RtfIdDest></ESRuleQry_FillItem>" &
                 "<ESRuleQry_FillItem><FldName>StaffName</FldName><RtfIdDest>" & flds.Item("数量").Id & "</RtfIdDest></ESRuleQry_FillItem></Items></FillManner></cRuleQry>")
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            modESXlMain.g_oXlMain.NewCase(rtId, "t69d提数", False)
            t = Answer(0)
            host.Click(host.Item("Menu_39"))   ' 运算规则: its one rule
            filled = Lines(host, 8)
            t.Dispose()
            t = Answer(2)   ' closed: 暂存, not kept
            host.App.ActiveWorkbook.Close(False)
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropTemplates("t69d提数明细")
        End Try
        Assert.Equal("S001:张三,S002:李四,S003:王五,:", filled)
    End Sub

    ''' <summary>
    ''' 插入明细 run by hand (运算规则) on a form of 领料 (单号 P2, rows 螺丝 3 and 螺母 2) writes a row each of its rows into 出库明细, under the
    ''' record of 出库 whose 出库单 its condition (frmDgn_Rule_TableOnTmp's 匹配条件) matches, after that record's row (it wrote 螺丝 alone, under
    ''' no record); a record of 出库 saved after it leaves them.
    ''' </summary>
    <Fact>
    Public Sub InsertDetailRuleWritesTheFormsRowsUnderItsRecordAndALaterSaveLeavesThem()
        DropTemplates("t69d领料单", "t69d领料明细", "t69d出库单", "t69d出库明细")
        Dim host As AddinHost = OwnHost(), t As Timer = Nothing, rows As New List(Of String)
        Try
            Dim from As String = Template("t69d领料", "t69d领料单", "t69d领料明细"), [to] As String = Template("t69d出库", "t69d出库单", "t69d出库明细")
            Exec("insert into t69d出库单 (RcId,单号) values (991,'P1'),(992,'P2')")
            Exec("insert into t69d出库明细 (RcId,品名,数量,ExcelServerRn) values (992,'旧','1',1)")
            Exec("insert into ES_Rule (RuleId,RtId,RuleName,RuleType,Op,AppOrder,FilterCond,Spec) values ('RT69e',?,'RT69e',3,'4',1,?,?)", from, "单号 = t69d领料单.单号",
                 "<cRuleInsDetail><DestTab>t69d出库明细</DestTab><FldSpec>" & Security.SecurityElement.Escape("<fs><f n=""品名"" v=""t69d领料明细.品名""/><f n=""数量"" v=""t69d领料明细.数量""/></fs>") & "</FldSpec></cRuleInsDetail>")
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            modESXlMain.g_oXlMain.NewCase(from, "t69d领料", False)
            Dim sh As Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1)
            sh.Range("B1").Value = "P2" : sh.Range("A5").Value = "螺丝" : sh.Range("B5").Value = "3" : sh.Range("A6").Value = "螺母" : sh.Range("B6").Value = "2"
            t = Answer(0)
            host.Click(host.Item("Menu_39"))   ' 运算规则: its one rule
            t.Dispose()
            t = Answer(2)
            host.App.ActiveWorkbook.Close(False)
            modESXlMain.g_oXlMain.NewCase([to], "t69d出库", False)
            sh = host.App.ActiveWorkbook.Worksheets(1)
            sh.Range("B1").Value = "P3" : sh.Range("A5").Value = "新"
            t.Dispose()
            t = Answer(1)   ' 保存
            Assert.True(host.Call("SaveCase", False, False, False, False, ""))
            Application.DoEvents()
            Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select concat(RcId,'|',ExcelServerRn,'|',品名,'|',数量) from t69d出库明细 where RcId in (991,992) union all select count(*) from t69d出库单 where 单号='P3' order by 1")
                Do While Not rs.eof
                    rows.Add(rs.get_fieldsText(0)) : rs.MoveNext()
                Loop
            End Using
        Finally
            host.Stop()
            t?.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropTemplates("t69d领料单", "t69d领料明细", "t69d出库单", "t69d出库明细")
            Exec("delete from ES_RepCase where CreUid=9911")
        End Try
        Assert.Equal({"1", "992|1|旧|1", "992|2|螺丝|3", "992|3|螺母|2"}, rows.ToArray())   ' P3 saved
    End Sub
End Class
