Imports System.IO
Imports CLDBCommon
Imports FenvaVex

''' <summary>
''' The client started for Excel starts it by its ProgId (the Excel stand-in, registered in the
''' registry file ES_REGISTRY names) with the add-in, which takes the client's session and hands back
''' its operator.
''' </summary>
Public Class BridgeTests
    <Fact>
    Public Sub ClientStartsExcelWithTheAddinAndGetsItsOperator()
        UseExcel()
        Dim t As Timer = AnswerDialogs("")
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            CesControl.GetAppInfo("Excel")
            Assert.NotNull(m_oESClient10Operator)
            ' SetExcelOpt: the stand-in is a later Excel than 2003.
            Assert.Equal(1048576, MaxRow)
            Dim xl = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Text = "Excel (stand-in)")
            ' The add-in's ribbon shows the client's session signed in.
            Assert.Contains(AllControls(xl), Function(c) TypeOf c Is Button AndAlso c.Text = "Logout" AndAlso c.Visible)
            ' Signing out ends Excel with the session.
            Assert.True(ModUIPubDef.LogOut(0, True))
            Assert.True(xl.IsDisposed)
        Finally
            t.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
        End Try
        Assert.False(m_bStuck)
    End Sub

    ''' <summary>
    ''' A record of template 1 (table Staff) made from the client, filled in the Excel stand-in and
    ''' saved by Excel's Save, which the add-in takes to the database; without the required name it is refused.
    ''' </summary>
    <Fact>
    Public Sub NewRecordFromTheClientIsFilledAndSaved()
        UseExcel()
        Dim no As String = "T" & (Now.Ticks Mod 100000000)
        Dim t As Timer = AnswerDialogs("")
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            CesControl.NewCase("1", False, "", Nothing, 0, False)
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            Assert.Equal("员工登记.xlsx", xl.ActiveWorkbook.Name)
            xl.ActiveSheet.Range("B2").Value = no
            xl.ActiveWorkbook.Save()
            Assert.Null(StaffName(no))
            ' the form's bar offers the record's related documents
            Dim host = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Text = "Excel (stand-in)")
            AllControls(host).OfType(Of Button).First(Function(b) b.Text = "FillRelatedDocs" AndAlso b.Visible).PerformClick()
            Assert.Contains("frmDm_DocRelaRepCase", m_lSeen)
            xl.ActiveSheet.Range("B3").Value = "Bob"
            xl.ActiveWorkbook.Save()
            Assert.Equal("Bob", StaffName(no))
            ' The record opened again from the client shows what was saved (its form closed with its work item's commit).
            Dim rcId As String
            Using rs = DBHelper.CreateDba(g_newConnState, "").ExecQuery("select RcId r from ES_RepCase where RtId='1' order by length(RcId) desc, RcId desc limit 1", New cESParams())
                rcId = rs.get_fieldsText("r")
            End Using
            CesControl.OpenCase(rcId, False, False, Nothing, 0)
            Assert.Equal("Bob", CStr(xl.ActiveSheet.Range("B3").Value))
            xl.ActiveWorkbook.Close()
            Assert.True(ModUIPubDef.LogOut(0, True))
        Finally
            t.Dispose()
            DropRecord(no)
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            ' no window of this test stays up over the next test's dialogs
            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Text = "Excel (stand-in)").ToList() : f.Close() : Next
        End Try
        Assert.False(m_bStuck)
    End Sub

    ''' <summary>Once the user has closed the Excel window, a new record from the client starts Excel again and opens its form.</summary>
    <Fact>
    Public Sub NewRecordAfterExcelWasClosedStartsExcelAgain()
        UseExcel()
        Dim t As Timer = AnswerDialogs("")
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            CesControl.GetAppInfo("Excel")
            Application.OpenForms.Cast(Of Form).Last(Function(f) f.Text = "Excel (stand-in)").Close()
            ' the add-in's shutdown tells the client, which hears it on another thread (FenvaVexOperator.CloseExcel)
            Dim until As Date = Now.AddSeconds(5)
            While m_oESClient10Operator IsNot Nothing AndAlso Now < until : Threading.Thread.Sleep(50) : End While
            CesControl.NewCase("2", False, "", Nothing, 0, False)
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            Assert.Equal("供应商登记.xlsx", xl.ActiveWorkbook.Name)
            Assert.True(ModUIPubDef.LogOut(0, True))
        Finally
            t.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Text = "Excel (stand-in)").ToList() : f.Close() : Next
        End Try
        Assert.False(m_bStuck)
    End Sub

    ''' <summary>A second record of a template whose book is open shows its own values too.</summary>
    <Fact>
    Public Sub SecondRecordOfAnOpenTemplateShowsItsValues()
        UseExcel()
        Dim t As Timer = AnswerDialogs("")
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            CesControl.OpenCase("1", False, False, Nothing, 0)
            CesControl.OpenCase("2", False, False, Nothing, 0)
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            Assert.Equal("李四", CStr(xl.ActiveSheet.Range("B3").Value))
            Assert.True(ModUIPubDef.LogOut(0, True))
        Finally
            t.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Text = "Excel (stand-in)").ToList() : f.Close() : Next
        End Try
        Assert.False(m_bStuck)
    End Sub

    ''' <summary>
    ''' Template 1's name field given the tree standard 地区 pops its nodes when its cell is selected;
    ''' the leaf taken lands in the cell and is saved; the bar's Print writes the form to the print folder.
    ''' </summary>
    <Fact>
    Public Sub TreeStandardPopsUpOnItsFieldAndTheBarPrintsTheForm()
        UseExcel()
        Dim no As String = "P" & (Now.Ticks Mod 100000000), dir As String = Path.Combine(Path.GetTempPath(), "t_bridgeprint")
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("ES_PRINT_DIR", dir)
        SetNameStd(4, "地区", "[{""StdId"":4,""StdType"":4,""StdName"":""地区"",""AutoPopup"":1}]")
        Dim t As Timer = AnswerDialogs("")
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            CesControl.NewCase("1", False, "", Nothing, 0, False)
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            xl.ActiveSheet.Range("B2").Value = no
            xl.ActiveSheet.Range("B3").Select()
            Assert.Equal("华东/杭州", CStr(xl.ActiveSheet.Range("B3").Value))
            xl.COMAddIns.Item("ESClient10.EsExcelAddIn").Object.Button_Click(New Ctl With {.Id = "Menu_77"})
            Assert.Single(Directory.GetFiles(dir, "员工登记.print.xlsx"))
            xl.ActiveWorkbook.Save()
            Assert.Equal("华东/杭州", StaffName(no))
            Assert.True(ModUIPubDef.LogOut(0, True))
        Finally
            t.Dispose()
            DropRecord(no)
            SetNameStd(0, "", "[]")
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Environment.SetEnvironmentVariable("ES_PRINT_DIR", Nothing)
            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Text = "Excel (stand-in)").ToList() : f.Close() : Next
        End Try
        Assert.False(m_bStuck)
    End Sub

    ''' <summary>运算规则 on the bar of a new record (at 填写) runs the fetch rule picked (手动应用 at 填写): the name of the number typed comes into the form.</summary>
    <Fact>
    Public Sub RuleFromTheBarFillsTheForm()
        UseExcel()
        Dim t As Timer = AnswerDialogs("")
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            Dim ps As New cESParams()
            ps.SetValue(-1, "s", "<cRuleQry><RuleSpec>&lt;q t=""Staff"" f=""StaffName"" s=""RcId"" c=""StaffNo = 员工.StaffNo""/&gt;</RuleSpec>" &
                        "<FillManner><Items><ESRuleQry_FillItem><FldName>StaffName</FldName><RtfIdDest>2</RtfIdDest></ESRuleQry_FillItem></Items></FillManner></cRuleQry>", ESDataTypes.ESDtString)
            DBHelper.CreateDba(g_newConnState, "").ExecSql("replace into ES_Rule (RuleId,RtId,RuleName,RuleType,Op,AppOrder,WftIds,Spec) values ('RT7','1','T7',0,'0',99,'1',?)", ps)
            CesControl.NewCase("1", False, "", Nothing, 0, False)
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            xl.ActiveSheet.Range("B2").Value = "S003"
            Dim host = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Text = "Excel (stand-in)")
            AllControls(host).OfType(Of Button).First(Function(b) b.Text = "ApplyRule").PerformClick()
            Assert.Equal("王五", CStr(xl.ActiveSheet.Range("B3").Value))
            xl.ActiveWorkbook.Saved = True ' closed unsaved: no record of S003 stays
            Assert.True(ModUIPubDef.LogOut(0, True))
        Finally
            t.Dispose()
            DBHelper.CreateDba(g_newConnState, "").ExecSql("delete from ES_Rule where RuleId='RT7'")
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Text = "Excel (stand-in)").ToList() : f.Close() : Next
        End Try
        Assert.False(m_bStuck)
    End Sub

    ''' <summary>A macro's ExecQuery runs the rule its name names (取员工 fills the name, birth date and salary of the number typed); an id is no name.</summary>
    <Fact>
    Public Sub MacroQueryRunsTheRuleItNames()
        UseExcel()
        Dim t As Timer = AnswerDialogs("")
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            CesControl.NewCase("1", False, "", Nothing, 0, False)
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            xl.ActiveSheet.Range("B2").Value = "S003"
            Dim addin As Object = xl.COMAddIns.Item("ESClient10.EsExcelAddIn").Object
            addin.ExecQuery("取员工")
            Assert.Equal("王五", CStr(xl.ActiveSheet.Range("B3").Value))
            Assert.Equal(#11/20/1995#, xl.ActiveSheet.Range("B4").Value)
            Assert.Contains("R001", Assert.ThrowsAny(Of Exception)(Sub() addin.ExecQuery("R001")).Message)
            xl.ActiveWorkbook.Saved = True ' closed unsaved: no record of S003 stays
            Assert.True(ModUIPubDef.LogOut(0, True))
        Finally
            t.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Text = "Excel (stand-in)").ToList() : f.Close() : Next
        End Try
        Assert.False(m_bStuck)
    End Sub

    ''' <summary>重新编辑 on the bar of a record of 供应商登记 (given the workflow 填写 → 审批) opened read-only with its done work
    ''' item, as 已办's 查看 opens it: the item waits again at 填写, 审批's is gone, and the form is open at 填写 for editing (its bar offers 暂存).</summary>
    <Fact>
    Public Sub RedoFromTheBarOpensTheDoneItemAgain()
        UseExcel()
        Dim t As Timer = AnswerDialogs("")
        Dim wf As New cWorkflowRepo, ps As New cESParams(), rcId As String
        Dim items = Function() CStr(DBHelper.CreateDba(g_newConnState, "").ExecQuery("select group_concat(concat(t.TName,':',w.State1) order by w.TId) from ES_WorkItem w join ES_wfTask t on t.TId=w.TId where w.RcId=?", ps).fields(0))
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            g_fCaxMain = New Frm_CAXMain()
            wf.Connect(g_newConnState)
            Dim flow As cWorkflow = wf.GetFull("2")
            flow.Tasks.Add(New cWfTask With {.TName = "填写"}) : flow.Tasks.Add(New cWfTask With {.TName = "审批"})
            Assert.True(wf.Save(flow), wf.ErrDescription)
            CesControl.NewCase("2", False, "", Nothing, 0, False)
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            xl.ActiveWorkbook.Save() ' 保存: done at 填写, closed
            rcId = CStr(DBHelper.CreateDba(g_newConnState, "").ExecQuery("select max(RcId) from ES_RepCase where RtId='2'").fields(0))
            ps.SetValue(-1, "p", rcId, ESDataTypes.ESDtString)
            Assert.Equal("填写:2,审批:0", items())
            Dim wiId As String = CStr(DBHelper.CreateDba(g_newConnState, "").ExecQuery("select WiId from ES_WorkItem where State1=2 and RcId=?", ps).fields(0))
            CesControl.OpenCase(rcId, True, False, Nothing, 0, False, True, wiId)
            Dim host = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Text = "Excel (stand-in)")
            AllControls(host).OfType(Of Button).First(Function(b) b.Text = "CaseRedo" AndAlso b.Visible).PerformClick()
            Assert.Equal("填写:0", items())
            Assert.Contains(AllControls(host), Function(c) TypeOf c Is Button AndAlso c.Text = "FillTempSave" AndAlso c.Visible)
            Assert.True(ModUIPubDef.LogOut(0, True))
        Finally
            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Text = "Excel (stand-in)").ToList() : f.Close() : Next
            t.Dispose()
            g_fCaxMain = Nothing
            If ps.count > 0 Then
                DBHelper.CreateDba(New CESTypeConnState With {.db = "ESApp"}, "").ExecSql("delete from ES_WorkItem where RcId=?", ps)
                DBHelper.CreateDba(New CESTypeConnState With {.db = "ESApp"}, "").ExecSql("delete from ES_RepCase where RcId=?", ps)
            End If
            wf.Delete("2")
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
        End Try
        Assert.False(m_bStuck)
    End Sub

    ''' <summary>The ribbon's Logout in the Excel the client started signs the client out, and Excel ends with it.</summary>
    <Fact>
    Public Sub RibbonLogoutSignsTheClientOut()
        UseExcel()
        Dim t As Timer = AnswerDialogs("")
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            g_fCaxMain = New Frm_CAXMain()
            CesControl.GetAppInfo("Excel")
            Dim host = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Text = "Excel (stand-in)")
            AllControls(host).OfType(Of Button).First(Function(b) b.Text = "Logout" AndAlso b.Visible).PerformClick()
            Application.DoEvents()
            Assert.False(g_newConnState.loginInfo.loginOk)
            Assert.True(host.IsDisposed)
        Finally
            t.Dispose()
            g_fCaxMain = Nothing
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
        End Try
        Assert.False(m_bStuck)
    End Sub

    ''' <summary>Gives template 1's name field (StaffName, B3) the standard stdId, as the field standard dialog keeps it.</summary>
    Private Shared Sub SetNameStd(ByVal stdId As Integer, ByVal name As String, ByVal stds As String)
        Dim ps As New cESParams()
        ps.SetValue(-1, "i", stdId, ESDataTypes.ESDtInt4) : ps.SetValue(-1, "t", stdId, ESDataTypes.ESDtInt4)
        ps.SetValue(-1, "n", name, ESDataTypes.ESDtString) : ps.SetValue(-1, "s", stds, ESDataTypes.ESDtString)
        DBHelper.CreateDba(New CESTypeConnState() With {.db = "ESApp"}, "").ExecSql("update ES_Rtf set StdId=?,StdType=?,StdName=?,Stds=? where RtId='1' and FldId=2", ps)
    End Sub

    ''' <summary>
    ''' A template made from the client in the Excel stand-in by a designer, stored when its tables are first defined;
    ''' the design bar's commands open the client's dialogs, and the stored template closes without an error.
    ''' </summary>
    <Fact>
    Public Sub NewTemplateFromTheClientIsStoredAndDesignedInTheClientsDialogs()
        UseExcel()
        Dim name As String = "T" & (Now.Ticks Mod 100000000)
        Dim t As Timer = AnswerDialogs(name)
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "dgn", "dgn123"))
            g_fCaxMain = New Frm_CAXMain()
            CesControl.NewTmp(0)
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            xl.COMAddIns.Item("ESClient10.EsExcelAddIn").Object.Button_Click(New Ctl With {.Id = "Menu_24"})
            Dim ps As New cESParams()
            ps.SetValue(-1, "p", name, ESDataTypes.ESDtString)
            Using rs = DBHelper.CreateDba(g_newConnState, "").ExecQuery("select length(t.TmpFile) n from ES_Tmp t join ES_Obj o on o.ObjId=t.ObjId where o.Name=?", ps)
                Assert.True(rs.get_fieldsInt("n") > 0)
            End Using
            For Each cmd As String In {"Menu_19", "Menu_27", "Menu_67"}
                xl.COMAddIns.Item("ESClient10.EsExcelAddIn").Object.Button_Click(New Ctl With {.Id = cmd})
            Next
            xl.ActiveWorkbook.Close()
            Assert.Equal({"frmDgn_Tables", "frmDgn_TmpProp", "frmDgn_Workflow", "frmDgn_OpGrp"}, m_lSeen.Distinct().Where(Function(n) n.StartsWith("frm")))
            Assert.True(ModUIPubDef.LogOut(0, True))
        Finally
            t.Dispose()
            g_fCaxMain = Nothing
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            ' no window of this test stays up over the next test's dialogs
            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Text = "Excel (stand-in)").ToList() : f.Close() : Next
        End Try
        Assert.False(m_bStuck)
    End Sub

    ''' <summary>字段属性 (FldProp) on the design bar opens the client's tables dialog at the field of the selected cell (数量, placed by 定义单元).</summary>
    <Fact>
    Public Sub FieldPropertiesOpenTheTablesDialogAtTheFieldOfTheCell()
        UseExcel()
        Dim name As String = "T" & (Now.Ticks Mod 100000000), fld As String = Nothing
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   If f.GetType().Name = "frmDgn_Tables" Then
                                       fld = CType(f.Controls.Find("tv", True)(0), TreeView).SelectedNode.Text : f.Close()
                                   ElseIf {"新建模板", "数据表", "新建数据表", name}.Contains(f.Text) Then ' a new template, a new table of its name, its fields by their labels
                                       If f.Text = "新建模板" Then AllControls(f).OfType(Of TextBox).First().Text = name
                                       AllControls(f).OfType(Of Button).First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                                   Else
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "dgn", "dgn123"))
            CesControl.NewTmp(0)
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            xl.ActiveSheet.Range("A1").Value = "货号"
            xl.ActiveSheet.Range("A2").Value = "数量"
            xl.ActiveSheet.Range("B1:B2").Select()
            Dim host = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Text = "Excel (stand-in)")
            AllControls(host).OfType(Of Button).First(Function(b) b.Text = "FldSingle" AndAlso b.Visible).PerformClick()
            xl.ActiveSheet.Range("B2").Select()
            AllControls(host).OfType(Of Button).First(Function(b) b.Text = "FldProp" AndAlso b.Visible).PerformClick()
            Assert.Equal("数量", fld)
            xl.ActiveWorkbook.Close()
            Assert.True(ModUIPubDef.LogOut(0, True))
        Finally
            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Text = "Excel (stand-in)").ToList() : f.Close() : Next ' its questions answered
            t.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Dim dba = DBHelper.CreateDba(New CESTypeConnState With {.db = "ESApp"}, ""), ps As New cESParams()
            ps.SetValue(-1, "p", name, ESDataTypes.ESDtString)
            For Each sql As String In {"delete from ES_Rtf where RttId in (select RttId from ES_Rtt where DtId in (select DtId from ES_Dt where DtName=?))",
                                       "delete from ES_Rtt where DtId in (select DtId from ES_Dt where DtName=?)", "delete from ES_DtFld where DtId in (select DtId from ES_Dt where DtName=?)", "delete from ES_Dt where DtName=?"}
                dba.ExecSql(sql, ps)
            Next
        End Try
    End Sub

    ''' <summary>
    ''' Personal options applied at sign-in: the window opens on the banner chosen, a new record of the
    ''' form chosen opens, and the add-in's quick fill bar holds the templates chosen.
    ''' </summary>
    <Fact>
    Public Sub PersonalOptionsOpenTheBannerTheNewFormAndTheQuickFillBar()
        UseExcel()
        Dim t As Timer = AnswerDialogs("")
        Dim repo As New ESUserRepo
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            Dim keep As CESType_UserOption = g_oUserOpt
            repo.Connect(g_newConnState)
            Dim opt As CESType_UserOption = repo.GetOption(1)
            opt.FirstBanner = 4 : opt.NewTmp = "2" : opt.QuickTmps = ",1,2,"
            Assert.True(repo.SetOption(opt, 1))
            Assert.True(ModUIPubDef.LogOut(0, True))
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            Dim frm As New Frm_CAXMain
            frm.Show()
            Assert.Equal("4", CType(frm.Controls.Find("tabMain", True)(0), TabControl).SelectedTab.Name)
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            Assert.Equal("供应商登记.xlsx", xl.ActiveWorkbook.Name)
            Dim host = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Text = "Excel (stand-in)")
            Assert.Equal({"员工登记", "供应商登记"}, AllControls(host).OfType(Of Button).Where(Function(b) b.Visible AndAlso b.Parent.Parent.Text = "Bar_2").Select(Function(b) b.Text).ToArray())
            Assert.True(repo.SetOption(keep, 1))
            frm.Close()
            Assert.True(ModUIPubDef.LogOut(0, True))
        Finally
            t.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Text = "Excel (stand-in)").ToList() : f.Close() : Next
        End Try
        Assert.False(m_bStuck)
    End Sub

    ''' <summary>After the client's re-login as the designer the add-in works in the new session: the designer's menus, and FillSelect opens the template picked.</summary>
    <Fact>
    Public Sub AddinTakesTheNewSessionAfterTheClientsRelogin()
        UseExcel()
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Enabled).ToList()
                                   If TypeOf f Is frmPub_Login Then
                                       Dim vals() As String = {"txtServer", DBSettings.Server, "txtPort", DBSettings.Port.ToString, "txtApp", "ESApp", "txtUser", "dgn", "txtPwd", "dgn123"}
                                       For i As Integer = 0 To vals.Length - 1 Step 2 : f.Controls.Find(vals(i), True)(0).Text = vals(i + 1) : Next
                                       Dim ok = CType(f.Controls.Find("cmdOk", True)(0), Button)
                                       f.BeginInvoke(New Action(AddressOf ok.PerformClick))
                                   ElseIf f.Text = "选择模板" Then
                                       AllControls(f).OfType(Of ListBox).First().SelectedItem = "供应商登记"
                                       AllControls(f).OfType(Of Button).First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                                   Else
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            CesControl.GetAppInfo("Excel")
            Dim host = Application.OpenForms.Cast(Of Form).Last(Function(f) f.Text = "Excel (stand-in)")
            Dim frm As New Frm_CAXMain
            frm.Show()
            frm.ReLogin_()
            Assert.Equal("dgn", g_newConnState.loginInfo.userLogin)
            Assert.Contains(AllControls(host), Function(c) TypeOf c Is Button AndAlso c.Text = "TmpNew" AndAlso c.Visible)
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            xl.COMAddIns.Item("ESClient10.EsExcelAddIn").Object.Button_Click(New Ctl With {.Id = "Menu_35"})
            Assert.Equal("供应商登记.xlsx", xl.ActiveWorkbook.Name)
            frm.Close()
            Assert.True(ModUIPubDef.LogOut(0, True))
        Finally
            t.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Text = "Excel (stand-in)").ToList() : f.Close() : Next
        End Try
    End Sub

    Friend Class Ctl
        Implements Microsoft.Office.Core.IRibbonControl
        Public Property Id As String Implements Microsoft.Office.Core.IRibbonControl.Id
        Public ReadOnly Property Context As Object Implements Microsoft.Office.Core.IRibbonControl.Context
        Public ReadOnly Property Tag As String Implements Microsoft.Office.Core.IRibbonControl.Tag
    End Class

    Friend Shared m_bStuck As Boolean
    ''' <summary>The kinds of the dialogs AnswerDialogs met.</summary>
    Friend Shared m_lSeen As New List(Of String)

    ''' <summary>
    ''' Answers the dialogs as they come: a new template's name is name, a tree standard's pop-up takes 华东/杭州, the add-in's messages are closed;
    ''' a dialog still open after 60 s is closed and m_bStuck set.
    ''' </summary>
    Friend Shared Function AnswerDialogs(ByVal name As String) As Timer
        Dim start As Date = Now, t As New Timer With {.Interval = 300}
        m_bStuck = False
        m_lSeen.Clear()
        AddHandler t.Tick, Sub()
                               ' stuck: a dialog still open after 60 s (a slow run alone is not)
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                   m_lSeen.Add(f.GetType().Name)
                                   If Now > start.AddSeconds(60) Then m_bStuck = True
                                   If f.Controls.ContainsKey("tvStd") AndAlso Not m_bStuck Then
                                       Dim tv As TreeView = CType(f.Controls("tvStd"), TreeView)
                                       tv.SelectedNode = tv.Nodes(0).Nodes(1)
                                       CType(f.Controls("btnOk"), Button).PerformClick()
                                   ElseIf f.Text = "新建模板" AndAlso Not m_bStuck Then
                                       AllControls(f).OfType(Of TextBox).First().Text = name
                                       AllControls(f).OfType(Of Button).First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                                   ElseIf f.Text = "规则" AndAlso Not m_bStuck Then
                                       AllControls(f).OfType(Of Button).First(Function(b) b.DialogResult = DialogResult.OK).PerformClick()
                                   ElseIf m_bStuck OrElse Not SaveIfAsked(f) Then
                                       f.Close()
                                   End If
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>The add-in's save question (保存并关闭 / 保存 / 暂存) answered 保存; closed, it would cancel the save and keep the form open.</summary>
    Friend Shared Function SaveIfAsked(ByVal f As Form) As Boolean
        Dim lst As ListBox = TryCast(f.Controls("lstItems"), ListBox)
        If lst Is Nothing OrElse Not lst.Items.Contains("保存并关闭") Then Return False
        lst.SelectedItem = "保存"
        CType(f.Controls("btnOk"), Button).PerformClick()
        Return True
    End Function

    ''' <summary>The record of number no a test saved goes, with its work items.</summary>
    Private Shared Sub DropRecord(ByVal no As String)
        Dim ps As New cESParams()
        ps.SetValue(-1, "p", no, ESDataTypes.ESDtString)
        Dim dba = DBHelper.CreateDba(New CESTypeConnState With {.db = "ESApp"}, "")
        For Each sql As String In {"delete from ES_WorkItem where RcId in (select c.RcId from ES_RepCase c join Staff s on s.RcId=c.RcId where s.StaffNo=?)",
                                   "delete from ES_RepCase where RcId in (select RcId from Staff where StaffNo=?)", "delete from Staff where StaffNo=?"}
            dba.ExecSql(sql, ps)
        Next
    End Sub

    Private Shared Function StaffName(ByVal no As String) As String
        Dim ps As New cESParams()
        ps.SetValue(-1, "p", no, ESDataTypes.ESDtString)
        Using rs = DBHelper.CreateDba(g_newConnState, "").ExecQuery("select StaffName from Staff where StaffNo=?", ps)
            Return If(rs.eof, Nothing, rs.get_fieldsText("StaffName"))
        End Using
    End Function

    ''' <summary>Registers the Excel stand-in with the add-in and the client's operator in the registry file ES_REGISTRY names.</summary>
    Friend Shared Sub UseExcel()
        Dim root As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../.."))
        Dim reg As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "excel.reg")
        File.WriteAllText(reg, String.Join(vbCrLf, "Windows Registry Editor Version 5.00",
            "[HKEY_CLASSES_ROOT\Excel.Application]", """Class""=""ExcelHost.ExcelApplication""",
            """CodeBase""=""" & Path.Combine(root, "stubs/ExcelHost/bin/Debug/ExcelHost.exe") & """",
            "[HKEY_CURRENT_USER\Software\Microsoft\Office\Excel\Addins\ESClient10.EsExcelAddIn]",
            "[HKEY_CLASSES_ROOT\ESClient10.EsExcelAddIn]", """CodeBase""=""" & Path.Combine(root, "ESClient10/src/bin/Debug/ESClient10.dll") & """",
            "[HKEY_CLASSES_ROOT\FenvaVex.FenvaVexOperator]", """Class""=""FenvaVex.FenvaVexOperator""",
            """CodeBase""=""" & GetType(FenvaVexOperator).Assembly.Location & """"))
        Environment.SetEnvironmentVariable("ES_REGISTRY", reg)
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function
End Class
