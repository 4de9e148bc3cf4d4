Imports CLDBCommon
Imports ExcelHost
Imports Microsoft.Office.Interop

''' <summary>48: the formulas of 员工登记 run at the times their Op holds (the codes the designer's dialogs write), at the tasks they name.</summary>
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
    ''' 55.3: a fetch formula at 暂存后打开时 (填写) fills the new form saved for now (暂存) when its work item is opened again;
    ''' 59.3: that item is still the record's first, so its first real save (保存) runs the update formula at 新建保存时.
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

    ''' <summary>55.3: a fetch formula at 查看打开时 fills a record opened to be looked at (查看: record 3, at its last task 填写), whose fields it then locks.</summary>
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

    ''' <summary>55.4: 修改 of a record with no work item (record 3, at its last task 填写) offers 运算规则 and the quick buttons of that task.</summary>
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
End Class
