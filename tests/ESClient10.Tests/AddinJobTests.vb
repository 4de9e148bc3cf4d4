Imports CLDBCommon
Imports ExcelHost

''' <summary>
''' The add-in as the Excel host stand-in loads it: startup and ribbon, shutdown, login
''' and logout from the ribbon against the ES database.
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
        m_oAnswer?.Dispose()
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

    ''' <summary>A host of the add-in on its own (no client runs): the controller's operator is made by the client's ProgId.</summary>
    Private Function OwnHost() As AddinHost
        m_oHost.Stop()
        Dim reg As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "own.reg")
        IO.File.WriteAllText(reg, String.Join(vbCrLf, "Windows Registry Editor Version 5.00", "[HKEY_CLASSES_ROOT\FenvaVex.FenvaVexOperator]", """Class""=""FenvaVex.FenvaVexOperator""",
            """CodeBase""=""" & IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../FenvaVex/src/bin/Debug/FenvaVex.exe")) & """"))
        Environment.SetEnvironmentVariable("ES_REGISTRY", reg)
        Dim xl As New Microsoft.Office.Interop.Excel.Application() With {.Version = "14.0"}
        Return New AddinHost(xl, "ESClient10.EsExcelAddIn", AppDomain.CurrentDomain.BaseDirectory)
    End Function

    ''' <summary>The records user 9911 made go, with their rows and work items.</summary>
    Private Shared Sub DropOwnRecords(ByVal staffNo As String)
        Exec("delete from Staff where StaffNo=?", staffNo)
        Exec("delete from ES_WorkItem where Sender=9911")
        Exec("delete from ES_RepCase where CreUid=9911")
    End Sub

    ''' <summary>On its own (no client runs) FillSelect opens a new form of the template picked: the controller's operator is made by the client's ProgId.</summary>
    <Fact>
    Public Sub FillSelectOnItsOwnOpensANewForm()
        Dim host As AddinHost = OwnHost()
        Dim t As New Timer With {.Interval = 100}, errors As New List(Of String)
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   If f.Controls.ContainsKey("lstItems") Then   ' the form's close: 暂存
                                       CType(f.Controls("lstItems"), ListBox).SelectedItem = If(f.Text = "选择模板", "员工登记", "暂存")
                                       CType(f.Controls("btnOk"), Button).PerformClick()
                                   Else
                                       errors.Add(String.Join(";", f.Controls.Cast(Of Control).Select(Function(c) c.Text))) : f.Close()
                                   End If
                               Next
                           End Sub
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t.Start()
            host.Click(host.Item("Menu_35"))
            Assert.True(errors.Count = 0, String.Join("|", errors))
            Dim sh As Microsoft.Office.Interop.Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1)
            sh.Range("B2").Value = "S0" & cLogin : sh.Range("B3").Value = "Own"
            Assert.True(host.Call("SaveCase", False, True, False, False, ""))
        Finally
            host.Stop()
            t.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropOwnRecords("S0" & cLogin)
        End Try
    End Sub

    ''' <summary>保存并关闭 on a new form of 员工登记 (at 填写) saves it, commits it to the next task 审批 and closes its book.</summary>
    <Fact>
    Public Sub SaveAndCloseCommitsTheFormAndClosesIt()
        Dim host As AddinHost = OwnHost()
        Dim ctx As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   If f.Text = "选择模板" OrElse f.Text = "员工登记" Then
                                       CType(f.Controls("lstItems"), ListBox).SelectedIndex = 0   ' 员工登记; 保存并关闭
                                       CType(f.Controls("btnOk"), Button).PerformClick()
                                   Else
                                       f.Close()
                                   End If
                               Next
                           End Sub
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t.Start()
            host.Click(host.Item("Menu_35"))
            Dim sh As Microsoft.Office.Interop.Excel.Worksheet = host.App.ActiveWorkbook.Worksheets(1)
            sh.Range("B2").Value = "S1" & cLogin : sh.Range("B3").Value = "Close"
            Assert.True(host.Call("SaveCase", False, False, False, False, ""))
            Application.DoEvents()
            Assert.False(host.App.Workbooks.Cast(Of Microsoft.Office.Interop.Excel.Workbook).Any(Function(w) w.Name = "员工登记.xlsx"))
            Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select group_concat(concat(w.TId,':',w.State1) order by w.TId) from ES_WorkItem w join ES_RepCase c on c.RcId=w.RcId join Staff s on s.RcId=c.RcId where s.StaffNo='S1" & cLogin & "'")
                Assert.Equal("1:2,2:0", rs.get_fieldsText(0))
            End Using
        Finally
            host.Stop()
            t.Dispose()
            Threading.SynchronizationContext.SetSynchronizationContext(ctx)
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropOwnRecords("S1" & cLogin)
        End Try
    End Sub

    ''' <summary>The close question of a changed new form of 员工登记: cancelled, the form stays open and unsaved; 保存 then saves it and closes it.</summary>
    <Fact>
    Public Sub CancelInTheCloseQuestionKeepsTheFormOpenAndUnsaved()
        Dim host As AddinHost = OwnHost()
        Dim answer As Integer = -1, asked As Integer = 0
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   Dim lst As ListBox = TryCast(f.Controls("lstItems"), ListBox)
                                   If f.Text = "选择模板" Then
                                       lst.SelectedItem = "员工登记"
                                   ElseIf lst Is Nothing OrElse answer < 0 Then
                                       asked += If(lst Is Nothing, 0, 1)
                                       f.Close() : Continue For
                                   Else
                                       lst.SelectedIndex = answer
                                   End If
                                   CType(f.Controls("btnOk"), Button).PerformClick()
                               Next
                           End Sub
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t.Start()
            host.Click(host.Item("Menu_35"))
            Dim book As Microsoft.Office.Interop.Excel.Workbook = host.App.ActiveWorkbook
            CType(book.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet).Range("B2").Value = "S2" & cLogin
            CType(book.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet).Range("B3").Value = "Cancel"
            book.Close(False)
            Assert.Equal(1, asked)
            Assert.Contains(book, host.App.Workbooks.Cast(Of Microsoft.Office.Interop.Excel.Workbook))
            Assert.False(Saved("S2" & cLogin))
            answer = 1 ' 保存
            book.Close(False)
            Assert.DoesNotContain(book, host.App.Workbooks.Cast(Of Microsoft.Office.Interop.Excel.Workbook))
            Assert.True(Saved("S2" & cLogin))
        Finally
            host.Stop()
            t.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropOwnRecords("S2" & cLogin)
        End Try
    End Sub

    ''' <summary>
    ''' 保存 on a template stores it and leaves it open: a new one, nothing defined, and then with a title typed, each asked
    ''' 模板已修改，是否保存 and answered 是; closed unchanged it asks nothing, and it opens again (as the client's designer opens it) as saved.
    ''' It keeps the number its name dialog asked, which the properties (权限) the first save opens require.
    ''' </summary>
    <Fact>
    Public Sub SaveStoresTheTemplateAndLeavesItOpen()
        Dim host As AddinHost = OwnHost()
        Dim name As String = "T59" & cLogin, asked As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   If f.Text = "新建模板" Then
                                       f.Controls.OfType(Of TextBox).First().Text = If(f.Controls.OfType(Of Label).First().Text = "模板编号", "N59", name)
                                       f.Controls.OfType(Of Button).First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                                   ElseIf f.GetType().Name = "MessageBoxForm" Then
                                       asked.Add(f) : f.DialogResult = DialogResult.Yes
                                   Else
                                       f.Close()
                                   End If
                               Next
                           End Sub
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t.Start()
            host.Click(host.Item("Menu_10"))
            Dim book As Microsoft.Office.Interop.Excel.Workbook = host.App.ActiveWorkbook
            book.Save()
            Assert.Equal(1, asked.Count)
            Assert.Contains(book, host.App.Workbooks.Cast(Of Microsoft.Office.Interop.Excel.Workbook))
            Assert.True(TmpFileSize(name) > 0)
            Dim tmps As New cTmpRepo
            tmps.Connect(App())
            Assert.Equal("N59", tmps.GetOne(TmpIds(name)(0)).RtNo)
            CType(book.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet).Range("A1").Value = "员工登记表"
            book.Save()
            Assert.Equal(2, asked.Count)
            Assert.Contains(book, host.App.Workbooks.Cast(Of Microsoft.Office.Interop.Excel.Workbook))
            book.Close()
            Assert.Equal(2, asked.Count)
            Assert.DoesNotContain(book, host.App.Workbooks.Cast(Of Microsoft.Office.Interop.Excel.Workbook))
            Call New ESClient10Operator().OpenTmp(TmpIds(name)(0), name)   ' as the client's designer opens it (修改模板)
            Assert.Equal("员工登记表", CType(host.App.ActiveWorkbook.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet).Range("A1").Value2)
        Finally
            host.Stop()
            t.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Dim repo As New cTmpRepo
            repo.Connect(App())
            For Each rtId As String In TmpIds(name) : repo.Delete(rtId) : Next
        End Try
    End Sub

    ''' <summary>
    ''' A template's actions from the design bar: 动作 (Menu_70) on 保存's cell sets a save, 挂接按钮 (Menu_71) on 单号's a jump, 全部动作
    ''' (Menu_72) lists both; the template's save keeps them (ES_TmpAction), and on a new form of it a click on 保存's cell saves the record.
    ''' The three show on the template, not on the form.
    ''' </summary>
    <Fact>
    Public Sub ActionsFromTheDesignBarAreKeptAndRunOnTheForm()
        Dim host As AddinHost = OwnHost(), name As String = "T76" & (Now.Ticks Mod 100000000), act As String() = {"保存", ""}
        Dim listed As New List(Of String), bar As New List(Of Boolean), kept As New List(Of String), r As New ESRtTableRepo
        Dim onBar As Func(Of Boolean) = Function() {"Menu_70", "Menu_71", "Menu_72"}.All(Function(m) host.Visible(host.Item(m)))
        Dim ctx As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   If f.Text = "新建模板" Then f.Controls.OfType(Of TextBox).First().Text = name
                                   If f.Text = "选择模板" Then CType(f.Controls("lstItems"), ListBox).SelectedItem = name
                                   If f.Text = "动作" Then CType(f.Controls("cboType"), ComboBox).SelectedItem = act(0) : f.Controls("txtTarget").Text = act(1)
                                   If f.Text = "全部动作" Then listed.AddRange(CType(f.Controls("lstActions"), ListBox).Items.Cast(Of String))
                                   If f.Text = name AndAlso f.Controls.ContainsKey("lstItems") Then CType(f.Controls("lstItems"), ListBox).SelectedItem = "暂存"   ' the saved form closed at the end
                                   If f.GetType().Name = "MessageBoxForm" Then f.DialogResult = DialogResult.Yes Else f.Controls.OfType(Of Button).First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                               Next
                           End Sub
        Try
            host.Start()
            r.Connect(App())
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t.Start()
            host.Click(host.Item("Menu_10"))
            Dim book As Microsoft.Office.Interop.Excel.Workbook = host.App.ActiveWorkbook, sh As Microsoft.Office.Interop.Excel.Worksheet = book.Worksheets(1)
            sh.Range("A1").Value = "单号" : sh.Range("A2").Value = "保存"
            sh.Range("B1:B2").Select()
            host.Click(host.Item("Menu_22"))
            Assert.True(r.Create(r.GetAll(TmpIds(name)(0), True)(name)), r.ErrDescription)
            bar.Add(onBar())
            sh.Range("B2").Select()
            host.Click(host.Item("Menu_70"))
            act = {"跳转", "Sheet1!A1"}
            sh.Range("B1").Select()
            host.Click(host.Item("Menu_71"))
            host.Click(host.Item("Menu_72"))
            book.Save()
            book.Close()
            Dim ps As New cESParams()
            ps.SetValue(-1, "p", TmpIds(name)(0), ESDataTypes.ESDtString)
            Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select concat(ObjName,':',Type,':',Target) a from ES_TmpAction where RtId=? order by Type", ps)
                Do While Not rs.eof
                    kept.Add(rs.get_fieldsText("a")) : rs.MoveNext()
                Loop
            End Using
            host.Click(host.Item("Menu_35"))
            bar.Add(onBar())
            sh = host.App.ActiveWorkbook.Worksheets(1)
            sh.Range("B1").Value = "D76"
            sh.Range("B2").Select()
            Application.DoEvents()
            Assert.Equal({name & ".保存 -> ", name & ".单号 -> Sheet1!A1"}, listed.ToArray())
            Assert.Equal({"单号:1:Sheet1!A1", "保存:7:"}, kept.ToArray())
            Assert.Equal({True, False}, bar.ToArray())
            Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select count(*) n from " & name & " where 单号='D76'")
                Assert.Equal(1, rs.get_fieldsInt("n"))
            End Using
        Finally
            host.Stop()
            t.Dispose()
            Threading.SynchronizationContext.SetSynchronizationContext(ctx)
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Dim repo As New cTmpRepo
            repo.Connect(App())
            For Each rtId As String In TmpIds(name)
                Dim tab As ESRtTable = r.GetAll(rtId, True)(name)
                If tab IsNot Nothing Then r.UnCreateTable(tab) : r.Delete(tab)
                Exec("delete from ES_TmpAction where RtId=?", rtId) : Exec("delete from ES_RepCase where RtId=?", rtId) : repo.Delete(rtId)
            Next
            Exec("delete from ES_DtFld where DtId in (select DtId from ES_Dt where DtName=?)", name) : Exec("delete from ES_Dt where DtName=?", name)
        End Try
    End Sub

    ''' <summary>
    ''' A new template's design bar has 字段属性 (FldProp) and 删除工作流 (WorkflowRemove), which asks (24576) and takes the template's
    ''' workflow away; its PrtProp (页眉页脚) stays hidden at licence level 0, and behind that its code stops at the print service (R33072).
    ''' </summary>
    <Fact>
    Public Sub WorkflowRemoveOnTheDesignBarTakesTheWorkflowAway()
        Dim host As AddinHost = OwnHost()
        Dim name As String = "T76" & cLogin, asked As New List(Of String), answer As DialogResult = DialogResult.Yes
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   If f.Text = "新建模板" Then
                                       f.Controls.OfType(Of TextBox).First().Text = name
                                       f.Controls.OfType(Of Button).First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                                   ElseIf f.GetType().Name = "MessageBoxForm" Then
                                       asked.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))) : f.DialogResult = answer
                                   Else
                                       f.Close()
                                   End If
                               Next
                           End Sub
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t.Start()
            host.Click(host.Item("Menu_10"))
            Assert.True(host.Visible(host.Item("Menu_73")))
            Assert.True(host.Visible(host.Item("Menu_28")))
            Assert.False(host.Visible(host.Item("Menu_29")))
            Exec("insert into ES_Workflow (RtId,Name) values (?,?)", TmpIds(name)(0), name)
            Exec("insert into ES_wfTask (PId,RtId,TName) select PId,RtId,'填写' from ES_Workflow where RtId=?", TmpIds(name)(0))
            host.Click(host.Item("Menu_28"))
            Assert.Equal({"24576", "清除工作流成功！"}, asked)
            Dim wf As New cWorkflowRepo
            wf.Connect(App(), "", "")
            Assert.False(wf.HasWorkflow(TmpIds(name)(0)))
            host.Click(host.Item("Menu_29"))
            Assert.Equal("R33072", asked.Last())
        Finally
            answer = DialogResult.No   ' the template closed unsaved
            host.Stop()
            t.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Dim repo As New cTmpRepo
            repo.Connect(App())
            For Each rtId As String In TmpIds(name)
                Exec("delete from ES_wfTask where RtId=?", rtId)
                Exec("delete from ES_Workflow where RtId=?", rtId)
                repo.Delete(rtId)
            Next
        End Try
    End Sub

    ''' <summary>
    ''' 定义单元 on a new template's cells labelled 物品 and 数量 gives it a table of its own: 新建数据表, its name
    ''' (the template's proposed), a field a cell named by its label, of the first data type; defined, not yet created.
    ''' </summary>
    <Fact>
    Public Sub DefineFldsMakesANewTableOfTheLabels()
        Assert.Equal({"0|物品|nvarchar(100)|B1|Sheet1|1|1", "0|数量|nvarchar(100)|B2|Sheet1|1|1"}, DefinedFlds("Menu_22", "B1:B2", "A1", "物品", "A2", "数量"))
    End Sub

    ''' <summary>
    ''' 选择区域 over B2:C2 under the labels 物品 and 数量, with 单号 left of it, taken by row: its columns take the labels above; its
    ''' row, on the same cells, is not offered with them (it was, and the template's save refused the overlapping fields).
    ''' </summary>
    <Fact>
    Public Sub SelectAreaProposesNoFieldOnCellsProposedAlready()
        Assert.Equal({"0|物品|nvarchar(100)|B2|Sheet1|1|2", "0|数量|nvarchar(100)|C2|Sheet1|1|2"}, DefinedFlds("Menu_23", "B2:C2", "B1", "物品", "C1", "数量", "A2", "单号"))
    End Sub

    ''' <summary>
    ''' 选择区域 over A5:C7 under 品名, 数量 and 单价, taken by row (样式's first layout), places a field a column in a table by row
    ''' (style 2); over B5:D7 with them left of its rows, taken by column (the second), a field a row in a table by column (style 3).
    ''' </summary>
    <Fact>
    Public Sub SelectAreaPlacesTheLayoutTakenInItsStyle()
        Assert.Equal({"0|品名|nvarchar(100)|A5:A7|Sheet1|1|2", "0|数量|nvarchar(100)|B5:B7|Sheet1|1|2", "0|单价|nvarchar(100)|C5:C7|Sheet1|1|2"},
                     DefinedFlds("Menu_23", "A5:C7", "A4", "品名", "B4", "数量", "C4", "单价"))
        m_iLayout = 1
        Assert.Equal({"0|品名|nvarchar(100)|B5:D5|Sheet1|1|3", "0|数量|nvarchar(100)|B6:D6|Sheet1|1|3", "0|单价|nvarchar(100)|B7:D7|Sheet1|1|3"},
                     DefinedFlds("Menu_23", "B5:D7", "A5", "品名", "A6", "数量", "A7", "单价"))
    End Sub

    ''' <summary>定义单元's new table named as Staff's backup table (Staff_bak) is refused by the designer's name rule, with its message.</summary>
    <Fact>
    Public Sub DefineFldsRefusesATableNameTheRuleKeepsForTheSystem()
        m_sTableName = "Staff_bak"
        Assert.Empty(DefinedFlds("Menu_22", "B1", "A1", "物品"))
        Assert.Contains("您自己定义的表名请不要以 _wi 或 _bak 结尾，以免和系统表重名", m_lMessages)
    End Sub

    ''' <summary>The name DefinedFlds gives the new table (Nothing: the proposed, the template's), the layout it takes in 样式, and the messages shown.</summary>
    Private m_sTableName As String, m_iLayout As Integer
    Private ReadOnly m_lMessages As New List(Of String)

    ''' <summary>The fields (Created|name|inner type|cells|sheet|data type|table's style) that menu (定义单元 or 选择区域) over the selection makes on a new
    ''' template whose cells hold labels (address, text, ...), every dialog answered with its first item and OK.</summary>
    Private Function DefinedFlds(ByVal menu As String, ByVal selection As String, ByVal ParamArray labels() As String) As List(Of String)
        Dim host As AddinHost = OwnHost()
        Dim name As String = "T62" & (Now.Ticks Mod 100000000)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   If f.Text = "新建模板" Then f.Controls.OfType(Of TextBox).First().Text = name
                                   If f.Text = "新建数据表" AndAlso m_sTableName IsNot Nothing Then f.Controls.OfType(Of TextBox).First().Text = m_sTableName
                                   If f.Text = "样式" Then CType(f.Controls("lstItems"), ListBox).SelectedIndex = m_iLayout
                                   If f.GetType().Name = "MessageBoxForm" Then m_lMessages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                                   If f.GetType().Name = "MessageBoxForm" Then f.DialogResult = DialogResult.No Else f.Controls.OfType(Of Button).First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                               Next
                           End Sub
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t.Start()
            host.Click(host.Item("Menu_10"))
            Dim sh As Microsoft.Office.Interop.Excel.Worksheet = CType(host.App.ActiveWorkbook.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)
            For i As Integer = 0 To labels.Length - 1 Step 2
                sh.Range(labels(i)).Value = labels(i + 1)
            Next
            sh.Range(selection).Select()
            host.Click(host.Item(menu))
            Dim ps As New cESParams()
            ps.SetValue(-1, "p", If(m_sTableName, name), ESDataTypes.ESDtString)
            Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select d.Created,f.FldName,f.InnerType,r.DataRng,t.SheetName,f.DdId,t.Style from ES_Dt d join ES_DtFld f on f.DtId=d.DtId join ES_Rtf r on r.FldId=f.FldId join ES_Rtt t on t.RttId=r.RttId where d.DtName=? order by f.No", ps)
                Dim rows As New List(Of String)
                Do While Not rs.eof
                    rows.Add(String.Join("|", rs.get_fieldsText("Created"), rs.get_fieldsText("FldName"), rs.get_fieldsText("InnerType"), rs.get_fieldsText("DataRng"), rs.get_fieldsText("SheetName"), rs.get_fieldsText("DdId"), rs.get_fieldsText("Style"))) : rs.MoveNext()
                Loop
                Return rows
            End Using
        Finally
            host.Stop()
            t.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Dim repo As New cTmpRepo
            repo.Connect(App())
            For Each rtId As String In TmpIds(name) : repo.Delete(rtId) : Next
            Dim dt As String = "(select DtId from ES_Dt where DtName=?)"
            Dim tab As String = If(m_sTableName, name)
            Exec("delete from ES_Rtf where RttId in (select RttId from ES_Rtt where DtId in " & dt & ")", tab)
            Exec("delete from ES_Rtt where DtId in " & dt, tab)
            Exec("delete from ES_DtFld where DtId in " & dt, tab)
            Exec("delete from ES_Dt where DtName=?", tab)
        End Try
    End Function

    ''' <summary>The size of the workbook stored for template name (0: none).</summary>
    Private Shared Function TmpFileSize(ByVal name As String) As Integer
        Dim ps As New cESParams()
        ps.SetValue(-1, "p", name, ESDataTypes.ESDtString)
        Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select coalesce(length(t.TmpFile),0) n from ES_Tmp t join ES_Obj o on o.ObjId=t.ObjId where o.Name=?", ps)
            Return If(rs.eof, 0, rs.get_fieldsInt("n"))
        End Using
    End Function

    ''' <summary>The ids of the templates named name.</summary>
    Private Shared Function TmpIds(ByVal name As String) As List(Of String)
        Dim ps As New cESParams(), ids As New List(Of String)
        ps.SetValue(-1, "p", name, ESDataTypes.ESDtString)
        Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select RtId from ES_Obj where ObjType=1 and Name=?", ps)
            Do While Not rs.eof
                ids.Add(rs.get_fieldsText("RtId")) : rs.MoveNext()
            Loop
        End Using
        Return ids
    End Function

    ''' <summary>Whether a record of Staff with staffNo stands.</summary>
    Private Shared Function Saved(ByVal staffNo As String) As Boolean
        Dim ps As New cESParams()
        ps.SetValue(-1, "p", staffNo, ESDataTypes.ESDtString)
        Using rs = DBHelper.CreateDba(App(), "").ExecQuery("select 1 from Staff where StaffNo=?", ps)
            Return Not rs.eof
        End Using
    End Function

    ''' <summary>A new form's field bound to an auto-id (员工登记's StaffNo, pattern {yyyy}{mm}{dd}-###) gets the next
    ''' number of its pattern; the form closed without being kept (暂存) gives it back, and the next new form takes it again.</summary>
    <Fact>
    Public Sub NewFormTakesTheNextAutoIdAndGivesItBackWhenNotKept()
        m_oHost.Stop()
        Dim std As New ESStdAutoId With {.Name = "T43编号", .Pattern = "{yyyy}{mm}{dd}-###"}, repo As New ESStdAutoIdRepo
        repo.Connect(App())
        Assert.True(repo.Add(std), repo.ErrDescription)
        Exec("update ES_Rtf set StdId=?,StdType=2,StdName=?,Stds=? where RtfId=1", CStr(std.Id), std.Name, "[{""StdId"":" & std.Id & ",""StdType"":2,""StdName"":""T43编号""}]")
        Dim reg As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "own.reg")
        IO.File.WriteAllText(reg, String.Join(vbCrLf, "Windows Registry Editor Version 5.00", "[HKEY_CLASSES_ROOT\FenvaVex.FenvaVexOperator]", """Class""=""FenvaVex.FenvaVexOperator""",
            """CodeBase""=""" & IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../FenvaVex/src/bin/Debug/FenvaVex.exe")) & """"))
        Environment.SetEnvironmentVariable("ES_REGISTRY", reg)
        Dim host As New AddinHost(New Microsoft.Office.Interop.Excel.Application() With {.Version = "14.0"}, "ESClient10.EsExcelAddIn", AppDomain.CurrentDomain.BaseDirectory)
        Dim t As New Timer With {.Interval = 100}, numbers As New List(Of String)
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   Dim lst As ListBox = TryCast(f.Controls("lstItems"), ListBox)
                                   If lst Is Nothing Then f.Close() : Continue For
                                   If f.Text = "选择模板" Then lst.SelectedItem = "员工登记" Else lst.SelectedIndex = 2 ' 暂存: closed, not kept
                                   CType(f.Controls("btnOk"), Button).PerformClick()
                               Next
                           End Sub
        Try
            host.Start()
            Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", cLogin, "pw1"))
            t.Start()
            For i As Integer = 1 To 2
                host.Click(host.Item("Menu_35"))
                numbers.Add(CStr(CType(host.App.ActiveWorkbook.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet).Range("B2").Value2))
                host.App.ActiveWorkbook.Close(False)
            Next
        Finally
            host.Stop()
            t.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Exec("update ES_Rtf set StdId=0,StdType=0,StdName='',Stds=NULL where RtfId=1")
            Exec("delete from ES_StdAutoIdOrder where StdId=?", CStr(std.Id))
            Exec("delete from ES_StdAutoIdMax where StdId=?", CStr(std.Id))
            repo.Delete(std.Id)
        End Try
        Dim first As String = Date.Today.ToString("yyyyMMdd") & "-001"
        Assert.Equal({first, first}, numbers.ToArray())
    End Sub

    ''' <summary>The timer of FormOnItsOwn, which answers the dialogs until the test ends; its answer to the save question.</summary>
    Private m_oAnswer As Timer, m_sSaveAnswer As String = "暂存"

    ''' <summary>
    ''' A new form of 员工登记 opened on its own by FillSelect as user, its fill bar's commands run by hand: the template picked,
    ''' the save question answered m_sSaveAnswer (暂存 unless the test says 保存: a form left open closes unsaved), Mono's save
    ''' dialog given file, the messages closed and kept in m_lMessages. The form's first sheet.
    ''' </summary>
    Private Function FormOnItsOwn(ByVal host As AddinHost, ByVal user As String, ByVal pwd As String, Optional ByVal file As String = "") As Microsoft.Office.Interop.Excel.Worksheet
        Dim t As New Timer With {.Interval = 100}
        m_oAnswer = t
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   Dim name As ComboBox = f.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
                                   If f.Text = "选择模板" OrElse f.Text = "员工登记" Then
                                       CType(f.Controls("lstItems"), ListBox).SelectedItem = If(f.Text = "选择模板", "员工登记", m_sSaveAnswer)
                                       CType(f.Controls("btnOk"), Button).PerformClick()
                                   ElseIf f.Text = "Save As" AndAlso name IsNot Nothing Then
                                       name.Text = file
                                       f.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick()
                                   Else
                                       Dim m As Reflection.FieldInfo = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                       m_lMessages.Add(If(m Is Nothing, f.Text, CStr(m.GetValue(f)))) : f.Close()
                                   End If
                               Next
                           End Sub
        host.Start()
        Assert.True(host.Call("login", "127.0.0.1", 0, "ESApp", user, pwd))
        t.Start()
        host.Click(host.Item("Menu_35"))
        Return CType(host.App.ActiveWorkbook.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)
    End Function

    ''' <summary>复制新建 (CaseCopyNew) on the fill bar of a form opens a new form with its values, saved as a record of its own.</summary>
    <Fact>
    Public Sub CopyNewFromTheFillBarGivesANewFormWithTheValues()
        Dim host As AddinHost = OwnHost()
        Try
            Dim sh As Microsoft.Office.Interop.Excel.Worksheet = FormOnItsOwn(host, cLogin, "pw1")
            sh.Range("B2").Value = "S3" & cLogin : sh.Range("B3").Value = "Copied"
            Assert.True(host.Visible(host.Item("Menu_68")))
            host.Click(host.Item("Menu_68"))
            Dim copy As Microsoft.Office.Interop.Excel.Worksheet = CType(host.App.ActiveWorkbook.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)
            Assert.NotSame(sh.Parent, copy.Parent)
            Assert.Equal("Copied", CStr(copy.Range("B3").Value))
            copy.Range("B2").Value = "S4" & cLogin
            m_sSaveAnswer = "保存"
            host.App.ActiveWorkbook.Save()
            Assert.True(Saved("S4" & cLogin))
            m_sSaveAnswer = "暂存"
        Finally
            host.Stop()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DropOwnRecords("S4" & cLogin)
        End Try
    End Sub

    ''' <summary>Initial data (AddInitData) for fields the next new form lacks, one of no table and one of Staff
    ''' without a cell, is passed over: the new form opens, with no error.</summary>
    <Fact>
    Public Sub InitDataForFieldsTheNewFormLacksLeavesItOpening()
        Exec("insert into ES_DtFld (FldId,DtId,No,FldName,RealName,BaseType,DataType,InnerType,L) values (9931,1,9,'T98Note','T98Note',2,1,'nvarchar(100)',50)")
        Exec("insert into ES_Rtf (RtfId,RttId,RtId,FldId) values (9931,1,'1',9931)")
        Dim host As AddinHost = OwnHost()
        Try
            Dim sh As Microsoft.Office.Interop.Excel.Worksheet = FormOnItsOwn(host, cLogin, "pw1")
            host.Call("AddInitData", "Nope.T98Note", "x", True)
            host.Call("AddInitData", "Staff.T98Note", "x", True)
            host.Click(host.Item("Menu_35"))
            Assert.NotSame(sh.Parent, host.App.ActiveWorkbook)
            Assert.Empty(m_lMessages)
        Finally
            host.Stop()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Exec("delete from ES_Rtf where RtfId=9931")
            Exec("delete from ES_DtFld where FldId=9931")
        End Try
    End Sub

    ''' <summary>本地保存 (SaveLocal) shows with the user's right SaveLocal on the template (ES_BOAci) and writes the form into the file chosen.</summary>
    <Fact>
    Public Sub SaveLocalFromTheFillBarWritesTheFormIntoTheFileChosen()
        Dim host As AddinHost = OwnHost(), file As String = IO.Path.Combine(IO.Path.GetTempPath(), "t_savelocal.xlsx")
        IO.File.Delete(file)
        Exec("insert into ES_BOAci (ObjId,UserId,SaveLocal) values (1,9911,1)")
        Try
            Dim sh As Microsoft.Office.Interop.Excel.Worksheet = FormOnItsOwn(host, cLogin, "pw1", file)
            sh.Range("B3").Value = "Local"
            Assert.True(host.Visible(host.Item("Menu_61")))
            host.Click(host.Item("Menu_61"))
            Dim copy As Microsoft.Office.Interop.Excel.Workbook = host.App.Workbooks.Open(file)
            Assert.Equal("Local", CStr(CType(copy.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet).Range("B3").Value))
            copy.Close(False)
        Finally
            host.Stop()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Exec("delete from ES_BOAci where ObjId=1 and UserId=9911")
            DropOwnRecords("")
        End Try
    End Sub

    ''' <summary>本地保存 of a form of a protected template whose local copies go unprotected (LocalUnprotect): a copy that
    ''' cannot be written (its path a folder) leaves the form protected again.</summary>
    <Fact>
    Public Sub SaveLocalThatFailsLeavesTheFormProtected()
        Dim host As AddinHost = OwnHost(), file As String = IO.Path.Combine(IO.Path.GetTempPath(), "t94_local.xlsx")
        IO.Directory.CreateDirectory(file)
        Exec("insert into ES_TmpProp (RtId,PropName,PropValue) values ('1','ProtectType','1'),('1','LocalUnprotect','1')")
        Try
            Dim sh As Microsoft.Office.Interop.Excel.Worksheet = FormOnItsOwn(host, cLogin, "pw1")
            Assert.True(sh.ProtectContents)
            host.Call("SaveLocal", file)
            Assert.True(sh.ProtectContents)
        Finally
            host.Stop()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Exec("delete from ES_TmpProp where RtId='1' and PropName in ('ProtectType','LocalUnprotect')")
            DropOwnRecords("")
        End Try
    End Sub

    ''' <summary>A form of a protected template (its 保护, ES_TmpProp) opens protected; 解除保护 (Unprotect), offered to its designer
    ''' (the user who changed it last) where ES_TmpSafe allows it, unprotects its sheets and says so.</summary>
    <Fact>
    Public Sub UnprotectFromTheFillBarUnprotectsAProtectedForm()
        Dim host As AddinHost = OwnHost()
        Exec("insert into ES_TmpProp (RtId,PropName,PropValue) values ('1','ProtectType','1')")
        Exec("update ES_TmpSafe set AllowUnprotect=1")
        Exec("update ES_Obj set UpdUid=9911 where ObjId=1")
        Try
            Dim sh As Microsoft.Office.Interop.Excel.Worksheet = FormOnItsOwn(host, cLogin, "pw1")
            Assert.True(sh.ProtectContents)
            Assert.True(host.Visible(host.Item("Menu_69")))
            host.Click(host.Item("Menu_69"))
            Assert.False(sh.ProtectContents)
            Assert.Contains("已解除保护", m_lMessages)
        Finally
            host.Stop()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Exec("delete from ES_TmpProp where RtId='1' and PropName='ProtectType'")
            Exec("update ES_TmpSafe set AllowUnprotect=0")
            Exec("update ES_Obj set UpdUid=0 where ObjId=1")
            DropOwnRecords("")
        End Try
    End Sub

    ''' <summary>收集指纹 (GatherFingerprint) shows on a fingerprint field (员工登记's Salary, B5, given that base type for the test)
    ''' and puts the finger on the reader (the stand-in's ES_FP_READER file) into it.</summary>
    <Fact>
    Public Sub GatherFingerprintFromTheFillBarTakesTheFingerOnTheReader()
        Dim host As AddinHost = OwnHost(), finger As String = IO.Path.Combine(IO.Path.GetTempPath(), "t_finger.txt")
        Exec("update ES_DtFld set BaseType=11 where FldId=4")
        Environment.SetEnvironmentVariable("ES_FP_READER", finger)
        Try
            Dim sh As Microsoft.Office.Interop.Excel.Worksheet = FormOnItsOwn(host, cLogin, "pw1")
            IO.File.WriteAllText(finger, "FP-1")
            sh.Range("B5").Select()
            Assert.True(host.Visible(host.Item("Menu_60")))
            IO.File.WriteAllText(finger, "FP-2")
            host.Click(host.Item("Menu_60"))
            Assert.Equal("FP-2", CStr(sh.Range("B5").Value2))
        Finally
            host.Stop()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Environment.SetEnvironmentVariable("ES_FP_READER", Nothing)
            Exec("update ES_DtFld set BaseType=1 where FldId=4")
            DropOwnRecords("")
        End Try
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
