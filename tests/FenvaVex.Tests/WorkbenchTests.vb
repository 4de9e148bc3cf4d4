Imports CLDBCommon
Imports FenvaVex

''' <summary>The workbench (uo_Data) as the main window makes it, signed in as the seeded administrator.</summary>
Partial Public Class WorkbenchTests
    Private Shared Function Open(ByRef host As Form, Optional ByVal user As String = "admin", Optional ByVal pwd As String = "admin123") As uo_Data
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", user, pwd))
        Dim uo As New uo_Data With {.Dock = DockStyle.Fill}
        host = New Form With {.Width = 1200, .Height = 800}
        host.Controls.Add(uo)
        host.Show()
        uo.InitAll()
        Application.DoEvents()
        Return uo
    End Function

    ''' <summary>The main grid's rows (first column each).</summary>
    Private Shared Function Rows(ByVal uo As uo_Data) As List(Of String)
        Dim g As Ocx11.MyGrid = CType(uo.Controls.Find("UoData", True)(0), Uo_MainDetailData).MainGrid
        Return g.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("StaffNo").Value)).ToList()
    End Function

    ''' <summary>The template's node lists the seeded records; the search text S002 leaves 李四 alone.</summary>
    <Fact>
    Public Sub TemplateNodeListsRecordsAndSearchFiltersThem()
        Dim host As Form = Nothing
        Dim uo As uo_Data = Open(host)
        Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
        tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(CESEnum_DataTvType.TmpRWC, "1"))
        Application.DoEvents()
        Assert.Contains("S002", Rows(uo))
        Assert.Contains("S003", Rows(uo))
        Dim bar As ToolStrip = CType(uo.Controls.Find("tbGrd", True)(0), ToolStrip)
        bar.Items("txtFilter").Text = "S002"
        bar.Items("btnFilter").PerformClick()
        Application.DoEvents()
        Assert.Equal({"S002"}, Rows(uo))
        host.Close()
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>Taking back (撤回) the done work item W3 makes it wait again for admin, in the to-do tree.</summary>
    <Fact>
    Public Sub DoneWorkItemTakenBackWaitsAgain()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim delIds As String = "", msg As String = ""
        Assert.True(g_oEMnew.Undo("W3", delIds, msg, False, Nothing))
        Dim repo As New cMenuRepo
        repo.Connect(g_newConnState)
        Dim todo As cMenus = repo.GetWiTree(1, CESEnum_wiState.ToDo, 0, 0, "", "1", 0)
        Assert.Contains(todo, Function(m) m.Id = "1/1")
        Dim sql As String = "update ES_WorkItem set State1=2,DoneTime=now() where WiId='W3'"
        DBHelper.CreateDba(g_newConnState, "").ExecSql(sql)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>退回 (tbBack) on a to-do item at 审批 sends it back: it is done, a new item waits at 填写 for its sender, and the message server
    ''' (here a listener at the port of the client's Server.ini, as IMTests') hears of it (esopUntreadWi, 10) to tell the other clients.</summary>
    <Fact>
    Public Sub ToDoItemSentBackWaitsAtTaskBefore()
        Dim ini As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Server.ini"), given As String = IO.File.ReadAllText(ini), heard As String = ""
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        IO.File.WriteAllText(ini, "[IM]" & vbLf & "IMPORT=" & CType(l.LocalEndpoint, Net.IPEndPoint).Port)
        Try
            Dim t As New Threading.Thread(Sub()
                                              Try
                                                  Dim st As Net.Sockets.NetworkStream = l.AcceptTcpClient().GetStream(), b(65535) As Byte, n As Integer = 1
                                                  While n > 0
                                                      n = st.Read(b, 0, b.Length)
                                                      heard &= Text.Encoding.UTF8.GetString(b, 0, n)
                                                  End While
                                              Catch ex As Exception
                                              End Try
                                          End Sub) With {.IsBackground = True}
            t.Start()
            Dim host As Form = Nothing
            Dim uo As uo_Data = Open(host)
            Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
            tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(CESEnum_DataTvType.Todo, "1/2"))
            Application.DoEvents()
            Dim g As Ocx11.MyGrid = CType(uo.Controls.Find("UoData", True)(0), Uo_MainDetailData).MainGrid
            Dim rcId As String = CStr(g.Rows(0).Cells("_rcId").Value), wiId As String = CStr(g.Rows(0).Cells("_wiId").Value)
            CType(uo.Controls.Find("tbGrd", True)(0), ToolStrip).Items("tbBack").PerformClick()
            Dim until As Date = Now.AddSeconds(15)
            While Not heard.Contains("ESop=""10""") AndAlso Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(50)
            End While
            Dim dba = DBHelper.CreateDba(g_newConnState, "")
            Assert.Equal(2, CInt(dba.ExecQuery("select State1 from ES_WorkItem where WiId='" & wiId & "'").fields(0)))
            Assert.Equal(1, CInt(dba.ExecQuery("select count(*) from ES_WorkItem where RcId='" & rcId & "' and TId=1 and UserId=1 and State1=0").fields(0)))
            dba.ExecSql("delete from ES_WorkItem where RcId='" & rcId & "' and TId=1")
            dba.ExecSql("update ES_WorkItem set State1=0,DoneBy=0,DoneTime=null where WiId='" & wiId & "'")
            host.Close()
            ModUIPubDef.LogOut(0, True)
            Assert.Contains("ESop=""10""", heard)
        Finally
            IO.File.WriteAllText(ini, given)
            l.Stop()
        End Try
    End Sub
    ''' <summary>导入数据 (CesControl.InitData) stages a workbook's rows; next, next, 完成 put them into Staff as records of 员工登记;
    ''' a second import in the same session does the same (its temporary table is made anew).</summary>
    <Fact>
    Public Sub ImportWizardMakesRecordsOfWorkbookRows()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        For Each no As String In {"T901", "T902"}
            Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "wb3-import.xlsx")
            CesControl.PopExportExl(file, New List(Of String) From {"Sheet1"}, New ArrayList From {New String(,) {{"StaffNo", "StaffName"}, {no, "导入甲"}}})
            Assert.Equal(4, ImportByWizard("1", "员工登记", file))
            Dim dba = DBHelper.CreateDba(g_newConnState, "")
            Dim rcId As String = CStr(dba.ExecQuery("select RcId from Staff where StaffNo='" & no & "' and StaffName='导入甲'").fields(0))
            Assert.Equal(1, CInt(dba.ExecQuery("select count(*) from ES_RepCase where RtId='1' and RcId='" & rcId & "'").fields(0)))
            dba.ExecSql("delete from ES_RepCase where RcId='" & rcId & "'")
            dba.ExecSql("delete from Staff where RcId=" & rcId)
        Next
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>导入数据 of template rtId (name) through its wizard: file picked, next, next, (with a detail file: next, the first detail
    ''' table picked and joined by its field join, the file picker given detail, next), 完成 (any other dialog closed, its texts added to said); the steps taken.</summary>
    Private Shared Function ImportByWizard(ByVal rtId As String, ByVal name As String, ByVal file As String, Optional ByVal detail As String = "", Optional ByVal join As String = "", Optional ByVal said As List(Of String) = Nothing) As Integer
        Dim steps As New List(Of Action(Of frmAdm_InitData)) From {
            Sub(f) GetType(frmAdm_InitData).GetMethod("LoadMainFile", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {file}), ' what the file picker (cmd_SelMainFile) hands on
            Sub(f) CType(f.Controls.Find("cmdNext", True)(0), Button).PerformClick(),
            Sub(f) CType(f.Controls.Find("cmdNext", True)(0), Button).PerformClick()}
        If detail <> "" Then steps.AddRange({Sub(f) CType(f.Controls.Find("cmdNext", True)(0), Button).PerformClick(),
            Sub(f)
                Dim cbo As Ocx11.MyNoEditCbo = CType(f.Controls.Find("cbo_SelTable", True)(0), Ocx11.MyNoEditCbo)
                cbo.SelectedIndex = 0
                GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(cbo, {EventArgs.Empty}) ' as the user's pick raises it
                CType(f.Controls.Find("grd_Join", True)(0), Ocx11.MyGrid).Text(0, 1) = join
            End Sub,
            Sub(f) f.BeginInvoke(New Action(Sub() CType(f.Controls.Find("cmdSelDetail", True)(0), Button).PerformClick())),
            Sub(f) f.BeginInvoke(New Action(Sub() CType(f.Controls.Find("cmdNext", True)(0), Button).PerformClick()))})
        steps.Add(Sub(f) f.BeginInvoke(New Action(Sub() CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick())))
        Dim i As Integer = 0, until As Date = Now.AddSeconds(20)
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 Dim f = Application.OpenForms.OfType(Of frmAdm_InitData).FirstOrDefault(Function(x) x.Visible)
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If o.Text = "Open" AndAlso o.Modal AndAlso Now < until Then ' Mono's file picker: the file's name typed, Open
                                         o.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = detail
                                         o.Controls.OfType(Of Button).First(Function(b) b.Text = "Open").PerformClick() : Exit Sub
                                     End If
                                     If (o IsNot f AndAlso o.Visible AndAlso o.Modal) OrElse Now > until Then
                                         Dim m As Reflection.FieldInfo = o.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) ' what Mono's message box draws
                                         said?.Add(If(m IsNot Nothing, CStr(m.GetValue(o)), o.Controls(0).Text)) ' else the error's text (EchoError)
                                         o.Close() : Exit Sub
                                     End If
                                 Next
                                 If f IsNot Nothing AndAlso i < steps.Count Then i += 1 : steps(i - 1)(f)
                             End Sub
        tmr.Start()
        CesControl.InitData(rtId, name)
        tmr.Dispose()
        Return i
    End Function

    ''' <summary>Signed in as admin, Supplier placed on 供应商登记 (or template rtId; B2:B3) and made by 创建 (ESRtTableRepo.Create, as frmDgn_Tables' 创建 makes it).</summary>
    Private Shared Function CreateSupplier(ByRef t As ESRtTable, Optional ByVal rtId As String = "2") As ESRtTableRepo
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim r As New ESRtTableRepo
        r.Connect(g_newConnState)
        Assert.True(r.PlaceFields(rtId, 2, 1, "Sheet1", New List(Of Object()) From {New Object() {5, 2, 2, 2, 2, "B2"}, New Object() {6, 3, 2, 3, 2, "B3"}}) > 0, r.ErrDescription)
        t = r.GetAll(rtId, True)("Supplier")
        Assert.True(r.Create(t), r.ErrDescription)
        Return r
    End Function

    ''' <summary>A table made by 创建 (ESRtTableRepo.Create, as frmDgn_Tables' 创建 makes it; Supplier placed on 供应商登记)
    ''' takes 导入数据 of two rows (it said Unknown column 'ExcelServerRn', the import's row number, and imported none).</summary>
    <Fact>
    Public Sub ImportWizardFillsATableMadeByCreate()
        Dim t As ESRtTable = Nothing, r As ESRtTableRepo = CreateSupplier(t)
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "i66a-import.xlsx"), rows As New List(Of String)
        CesControl.PopExportExl(file, New List(Of String) From {"Sheet1"}, New ArrayList From {New String(,) {{"SupplierName", "Phone"}, {"甲供", "101"}, {"乙供", "102"}}})
        Dim steps As Integer = ImportByWizard("2", "供应商登记", file)
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        Using rs As IESRecordset = dba.ExecQuery("select SupplierName from Supplier order by RcId")
            Do While Not rs.eof
                rows.Add(rs.fieldsText("SupplierName")) : rs.MoveNext()
            Loop
        End Using
        dba.ExecSql("delete from ES_RepCase where RtId='2'")
        Assert.True(r.UnCreateTable(t) AndAlso r.Delete(t), r.ErrDescription)
        ModUIPubDef.LogOut(0, True)
        Assert.Equal(4, steps)
        Assert.Equal({"甲供", "乙供"}, rows)
    End Sub

    ''' <summary>导入数据 of a template with a detail table (Supplier placed on 员工登记 and made by 创建, its Phone holding its record's
    ''' StaffNo) puts each row of the detail file under the record of the main row its Phone names (the join was blanked as the detail
    ''' table was recorded, then the detail rows got no record id and none went in); a detail file without the join's field, and a detail
    ''' table of a main table without key, are refused with the code's messages (they said the SQL's errors: unknown column, `where )`).</summary>
    <Fact>
    Public Sub ImportWizardPutsDetailRowsUnderTheirRecords()
        Dim t As ESRtTable = Nothing, r As ESRtTableRepo = CreateSupplier(t, "1")
        Dim main As String = IO.Path.Combine(IO.Path.GetTempPath(), "i69c-main.xlsx"), detail As String = IO.Path.Combine(IO.Path.GetTempPath(), "i69c-detail.xlsx"), rows As New List(Of String)
        CesControl.PopExportExl(main, New List(Of String) From {"Sheet1"}, New ArrayList From {New String(,) {{"StaffNo", "StaffName"}, {"T691", "导入甲"}, {"T692", "导入乙"}}})
        CesControl.PopExportExl(detail, New List(Of String) From {"Sheet1"}, New ArrayList From {New String(,) {{"SupplierName", "Phone"}, {"甲供", "T691"}, {"乙供", "T692"}, {"丙供", "T691"}}})
        Dim steps As Integer = ImportByWizard("1", "员工登记", main, detail, "Phone")
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        Using rs As IESRecordset = dba.ExecQuery("select s.StaffNo,d.SupplierName from Supplier d left join Staff s on s.RcId=d.RcId order by d.ExcelServerRn")
            Do While Not rs.eof
                rows.Add(rs.fieldsText(0) & " " & rs.fieldsText(1)) : rs.MoveNext()
            Loop
        End Using
        Dim said As New List(Of String)
        CesControl.PopExportExl(detail, New List(Of String) From {"Sheet1"}, New ArrayList From {New String(,) {{"SupplierName", "Tel"}, {"丁供", "T691"}}})
        ImportByWizard("1", "员工登记", main, detail, "Phone", said)
        dba.ExecSql("update ES_DtFld set IsPk=0 where FldId=1") ' StaffNo
        ImportByWizard("1", "员工登记", main, detail, "Phone", said)
        dba.ExecSql("update ES_DtFld set IsPk=1 where FldId=1")
        dba.ExecSql("delete from ES_RepCase where RcId in (select RcId from Staff where StaffNo in ('T691','T692'))")
        dba.ExecSql("delete from Staff where StaffNo in ('T691','T692')")
        Assert.True(r.UnCreateTable(t) AndAlso r.Delete(t), r.ErrDescription)
        ModUIPubDef.LogOut(0, True)
        Assert.Equal(8, steps)
        Assert.Equal({"T691 甲供", "T692 乙供", "T691 丙供"}, rows)
        Assert.Equal({"导入文件没有关联字段 [Phone]", "该模板上没有定义主表或主表上没有定义主键！"}, said)
    End Sub

    ''' <summary>The record clicked in 员工登记's list shows its rows of the detail table (Supplier placed on it, made by 创建) in
    ''' the tab under the list, and another record clicked its own (the tab stayed empty, (0)); the list shown first in the workbench
    ''' says no (91): its tab, built, read its rows before their picture and file columns were known.</summary>
    <Fact>
    Public Sub ClickedRecordShowsItsDetailRows()
        Dim t As ESRtTable = Nothing, r As ESRtTableRepo = CreateSupplier(t, "1")
        DBHelper.CreateDba(g_newConnState, "").ExecSql("insert into Supplier (RcId,SupplierName,Phone,ExcelServerRn) values (2,'甲供','1',1),(2,'乙供','2',2),(3,'丙供','3',1)")
        Dim host As Form = Nothing, seen As New List(Of String), tmr As Timer = Watchdog(Now.AddSeconds(20), seen)
        Dim uo As uo_Data = Open(host)
        Dim tabs As Uo_DetailTables = CType(uo.Controls.Find("UoData", True)(0), Uo_MainDetailData).uoDetailTables
        Dim h As IntPtr = tabs.tab.Handle   ' the detail tabs made, as the workbench shown by hand has them: a tab page added then raises its event
        For Each no As String In {"S002", "S003"}
            ClickRow(uo, CESEnum_DataTvType.TmpRWC, "1", no)
            seen.Add(String.Join(",", CType(tabs.tab.TabPages(0).Controls(0), Uo_PageData).dataGrid.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells("SupplierName").Value))))
        Next
        tmr.Dispose()
        host.Close()
        Assert.True(r.UnCreateTable(t) AndAlso r.Delete(t), r.ErrDescription)
        ModUIPubDef.LogOut(0, True)
        Assert.Equal({"甲供,乙供", "丙供"}, seen)
    End Sub

    ''' <summary>导入数据 whose copy into the table fails (a table made without ExcelServerRn) rolls its transaction back:
    ''' it stayed open on the connection the client's later statements share, so what the user did next was never committed.</summary>
    <Fact>
    Public Sub FailedImportLeavesNoTransactionOpen()
        Dim t As ESRtTable = Nothing, r As ESRtTableRepo = CreateSupplier(t)
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        dba.ExecSql("alter table Supplier drop column ExcelServerRn")
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "v66a-import.xlsx")
        CesControl.PopExportExl(file, New List(Of String) From {"Sheet1"}, New ArrayList From {New String(,) {{"SupplierName", "Phone"}, {"丙供", "103"}}})
        ImportByWizard("2", "供应商登记", file)
        Dim inTrans As Boolean = dba.inTrans
        Assert.True(r.UnCreateTable(t) AndAlso r.Delete(t), r.ErrDescription)
        ModUIPubDef.LogOut(0, True)
        Assert.False(inTrans)
    End Sub

    ''' <summary>导入数据 stages a cell as a value of its field's type: a BirthDate as 导出数据清单 writes it (the date's text)
    ''' and a real date cell come back as the dates they were (they came back 0001-01-01, MariaDB's zero date of the text).</summary>
    <Fact>
    Public Sub ImportedDatesKeepTheirDates()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "i66a-dates.xlsx"), dates As New List(Of Date)
        Using wb As New ClosedXML.Excel.XLWorkbook()
            Dim ws = wb.Worksheets.Add("Sheet1")
            ws.Cell(1, 1).SetValue("StaffNo") : ws.Cell(1, 2).SetValue("BirthDate")
            ws.Cell(2, 1).SetValue("T661") : ws.Cell(2, 2).SetValue(CStr(#3/1/1990#))
            ws.Cell(3, 1).SetValue("T662") : ws.Cell(3, 2).SetValue(#12/31/1985#)
            wb.SaveAs(file)
        End Using
        Dim steps As Integer = ImportByWizard("1", "员工登记", file)
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        Using rs As IESRecordset = dba.ExecQuery("select BirthDate from Staff where StaffNo in ('T661','T662') order by StaffNo")
            Do While Not rs.eof
                dates.Add(CDate(rs.fields("BirthDate"))) : rs.MoveNext()
            Loop
        End Using
        dba.ExecSql("delete from ES_RepCase where RcId in (select RcId from Staff where StaffNo in ('T661','T662'))")
        dba.ExecSql("delete from Staff where StaffNo in ('T661','T662')")
        ModUIPubDef.LogOut(0, True)
        Assert.Equal(4, steps)
        Assert.Equal({#3/1/1990#, #12/31/1985#}, dates)
    End Sub
    ''' <summary>Batch: 办理 with W1 and W2 checked at 审批 (which allows it) opens frmRun_BatchDealWi; 确定 does both.</summary>
    <Fact>
    Public Sub CheckedToDoItemsAreDoneTogether()
        Dim host As Form = Nothing
        Dim uo As uo_Data = Open(host)
        Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
        tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(CESEnum_DataTvType.Todo, "1/2"))
        Application.DoEvents()
        Dim data As Uo_MainDetailData = CType(uo.Controls.Find("UoData", True)(0), Uo_MainDetailData)
        data.MultiChecked = True
        Dim g As Ocx11.MyGrid = data.MainGrid
        For r As Integer = 0 To g.RowCount - 1
            g.Checked(r) = {"W1", "W2"}.Contains(CStr(g.Rows(r).Cells("_wiId").Value))
        Next
        Dim until As Date = Now.AddSeconds(20), seen As Boolean = False
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If TypeOf o Is frmRun_BatchDealWi AndAlso o.Visible Then seen = True : CType(o.Controls.Find("cmdOk", True)(0), Button).PerformClick() : Exit Sub
                                     If o IsNot host AndAlso o.Visible AndAlso (o.Modal OrElse Now > until) Then o.Close() : Exit Sub
                                 Next
                             End Sub
        tmr.Start()
        CType(uo.Controls.Find("tbGrd", True)(0), ToolStrip).Items("tbDo").PerformClick()
        tmr.Dispose()
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        Dim done As Integer = CInt(dba.ExecQuery("select count(*) from ES_WorkItem where WiId in ('W1','W2') and State1=2").fields(0))
        dba.ExecSql("update ES_WorkItem set State1=0,DoneBy=0,DoneTime=null where WiId in ('W1','W2')")
        host.Close()
        ModUIPubDef.LogOut(0, True)
        Assert.True(seen)
        Assert.Equal(2, done)
    End Sub
    ''' <summary>A double click on a record of 员工登记's list opens it in the Excel stand-in with its saved values.</summary>
    <Fact>
    Public Sub DoubleClickedRecordOpensInExcel()
        BridgeTests.UseExcel()
        Dim host As Form = Nothing, name As String = Nothing, until As Date = Now.AddSeconds(20)
        Dim tmr As Timer = Watchdog(until)
        Try
            Dim uo As uo_Data = Open(host)
            Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
            tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(CESEnum_DataTvType.TmpRWC, "1"))
            Application.DoEvents()
            Dim g As Ocx11.MyGrid = CType(uo.Controls.Find("UoData", True)(0), Uo_MainDetailData).MainGrid
            Dim r As Integer = Rows(uo).IndexOf("S002")
            g.CurrentCell = g.Rows(r).Cells("StaffNo")
            GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(0, r)})
            Application.DoEvents() ' the open is queued on the workbench's message loop
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            name = CStr(xl.ActiveSheet.Range("B3").Value)
            xl.ActiveWorkbook.Close()
        Finally
            tmr.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            ModUIPubDef.LogOut(0, True)
            For Each f In Application.OpenForms.Cast(Of Form).ToList() : f.Close() : Next
        End Try
        Assert.True(Now < until)
        Assert.Equal("李四", name)
    End Sub

    ''' <summary>The custom query 员工查询's node (its design object 3) lists Staff's rows; a field given a data format
    ''' (frmDgn_FldDataFormat's XML: a number, 2 decimals, thousands) shows its values so.</summary>
    <Fact>
    Public Sub QueryNodeListsItsRows()
        Dim host As Form = Nothing, until As Date = Now.AddSeconds(20)
        Dim tmr As Timer = Watchdog(until)
        Dim uo As uo_Data = Open(host)
        Dim repo As New ESQryRepo
        repo.Connect(g_newConnState)
        Dim q As cESQry = repo.GetOneByObjId(3, True)
        q.Flds.Add(New cESQryFld With {.DtId = 1, .FldId = "4", .FldName = "Salary", .DataFormat = "<root><numeral class=""2"" digits=""2"" thousand=""1"" negative=""1"" dataType=""1"" timeType=""1"" customType="""" /></root>"})
        Assert.True(repo.Save(q), repo.ErrDescription)
        Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
        tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(CESEnum_DataTvType.View, "3"))
        Application.DoEvents()
        Dim g As Ocx11.MyGrid = CType(uo.Controls.Find("UoData", True)(0), Uo_MainDetailData).MainGrid
        Dim nos As List(Of String) = g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value) & " " & CStr(r.Cells("Salary").FormattedValue)).ToList()
        q.Flds.RemoveAt(2)
        Assert.True(repo.Save(q), repo.ErrDescription)
        tmr.Dispose()
        host.Close()
        ModUIPubDef.LogOut(0, True)
        Assert.Contains("S002 9,500.00", nos)
    End Sub

    ''' <summary>导出数据清单 → Excel → 导出当前页 writes the list into the file chosen in the save dialog; it reads back with its header and rows.</summary>
    <Fact>
    Public Sub ListExportedToExcelReadsBack()
        Dim a As Object(,) = ExportList()
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("StaffNo", a(0, 0))
        Assert.Contains("李四", Enumerable.Range(1, a.GetLength(0) - 1).Select(Function(r) CStr(a(r, 1))))
    End Sub

    ''' <summary>导出数据清单 → 文本 → 导出当前页 twice into one file (replacing it answered OK) leaves one export: the list's
    ''' name heads the file once (the second export was appended after the first).</summary>
    <Fact>
    Public Sub ListExportedTwiceToTextHoldsOneExport()
        Dim host As Form = Nothing, until As Date = Now.AddSeconds(30), notices As Integer
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "wc-export.txt")
        IO.File.Delete(file)
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 If Now > until Then
                                     For Each o As Form In Application.OpenForms.Cast(Of Form).ToList() : o.Close() : Next
                                     Exit Sub
                                 End If
                                 Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Visible AndAlso o.Modal)
                                 If top Is Nothing Then Exit Sub
                                 Dim name = top.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "")
                                 Dim save = top.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Save")
                                 Dim ok = top.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "OK") ' replace the file? (OK/Cancel), and the export's notice
                                 If name IsNot Nothing AndAlso save IsNot Nothing Then
                                     name.Text = file
                                     top.BeginInvoke(New Action(AddressOf save.PerformClick)) ' after the tick: it asks whether to replace
                                 ElseIf ok IsNot Nothing Then
                                     If top.Controls.Count = 1 Then notices += 1 ' the notice alone has no Cancel
                                     ok.PerformClick()
                                 ElseIf save Is Nothing Then
                                     top.Close()
                                 End If
                             End Sub
        tmr.Start()
        Dim uo As uo_Data = Open(host)
        Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
        tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(CESEnum_DataTvType.TmpRWC, "1"))
        Application.DoEvents()
        Dim g As Ocx11.MyGrid = CType(uo.Controls.Find("UoData", True)(0), Uo_MainDetailData).MainGrid
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, 5, 30, 0)})
        Dim opt As ToolStripDropDownItem = CType(CType(uo.Controls.Find("tbGrd", True)(0), ToolStrip).Items("tbOpt"), ToolStripDropDownItem)
        Dim txt = CType(CType(opt.DropDownItems("mExport"), ToolStripDropDownItem).DropDownItems("mExportTxt"), ToolStripDropDownItem)
        txt.DropDownItems("mExportTxtCurrentPage").PerformClick()
        txt.DropDownItems("mExportTxtCurrentPage").PerformClick()
        tmr.Dispose()
        host.Close()
        ModUIPubDef.LogOut(0, True)
        Dim lines() As String = IO.File.ReadAllLines(file)
        IO.File.Delete(file)
        Assert.Equal(2, notices) ' both exports done
        Assert.Contains("李四", String.Join(vbLf, lines))
        Assert.Single(lines, lines(0))
    End Sub

    ''' <summary>The detail sheet of 员工登记's export (Supplier placed on it, made by 创建) holds the table's fields, a record's rows
    ''' by their row number (ExcelServerRn; it held _lstFiller, _lockState ... _unlock, and the rows in no set order).</summary>
    <Fact>
    Public Sub ExportedDetailSheetHoldsFieldsByRow()
        Dim t As ESRtTable = Nothing, r As ESRtTableRepo = CreateSupplier(t, "1")
        DBHelper.CreateDba(g_newConnState, "").ExecSql("insert into Supplier (RcId,SupplierName,Phone,ExcelServerRn) values (2,'甲供','1',1),(2,'乙供','2',2)")
        Dim a As Object(,) = ExportList(2)
        Assert.True(r.UnCreateTable(t) AndAlso r.Delete(t), r.ErrDescription)
        ModUIPubDef.LogOut(0, True)
        Assert.Equal({"SupplierName,Phone", "甲供,1", "乙供,2"}, Enumerable.Range(0, a.GetLength(0)).Select(Function(i) String.Join(",", Enumerable.Range(0, a.GetLength(1)).Select(Function(c) a(i, c)))))
    End Sub

    ''' <summary>The detail sheet exported from 员工登记's to-do node (its items W1 and W2, records 1 and 2) holds each record's rows
    ''' once (each work item's read gave the rows of all the records listed, so each row came twice).</summary>
    <Fact>
    Public Sub DetailSheetExportedFromToDoHoldsEachRecordsRowsOnce()
        Dim t As ESRtTable = Nothing, r As ESRtTableRepo = CreateSupplier(t, "1")
        DBHelper.CreateDba(g_newConnState, "").ExecSql("insert into Supplier (RcId,SupplierName,Phone,ExcelServerRn) values (1,'甲供','1',1),(2,'乙供','2',1)")
        Dim a As Object(,) = ExportList(2, CESEnum_DataTvType.Todo)
        Assert.True(r.UnCreateTable(t) AndAlso r.Delete(t), r.ErrDescription)
        ModUIPubDef.LogOut(0, True)
        Assert.Equal({"SupplierName", "甲供", "乙供"}, Enumerable.Range(0, a.GetLength(0)).Select(Function(i) CStr(a(i, 0))))
    End Sub

    ''' <summary>员工登记's list (its node of type tp) exported as admin by 导出数据清单 → Excel → 导出当前页 into the file typed in the save dialog (still signed in); its sheet read back.</summary>
    Private Shared Function ExportList(Optional ByVal sheet As Integer = 1, Optional ByVal tp As CESEnum_DataTvType = CESEnum_DataTvType.TmpRWC) As Object(,)
        Dim host As Form = Nothing, until As Date = Now.AddSeconds(20)
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "wc-export.xlsx")
        IO.File.Delete(file)
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If Not o.Visible OrElse Not (o.Modal OrElse Now > until) Then Continue For
                                     Dim name = o.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "")
                                     Dim save = o.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Save")
                                     If name IsNot Nothing AndAlso save IsNot Nothing AndAlso Now < until Then name.Text = file : save.PerformClick() Else o.Close()
                                 Next
                             End Sub
        tmr.Start()
        Dim uo As uo_Data = Open(host)
        Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
        tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(tp, "1"))
        Application.DoEvents()
        Dim g As Ocx11.MyGrid = CType(uo.Controls.Find("UoData", True)(0), Uo_MainDetailData).MainGrid
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, 5, 30, 0)})
        Dim opt As ToolStripDropDownItem = CType(CType(uo.Controls.Find("tbGrd", True)(0), ToolStrip).Items("tbOpt"), ToolStripDropDownItem)
        Dim exl = CType(CType(opt.DropDownItems("mExport"), ToolStripDropDownItem).DropDownItems("mExportExl"), ToolStripDropDownItem)
        exl.DropDownItems("mExportExlCurrentPage").PerformClick()
        tmr.Dispose()
        host.Close()
        Return CesControl.ReadXlsData(file, sheet, 0, True)
    End Function

    ''' <summary>A scheduled import (frmAdm_InitDataTask) saved for 员工登记 opens again by its name with its template, schedule and settings.</summary>
    <Fact>
    Public Sub InitDataTaskOpensAgainByName()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESInitDataTaskRepo
        repo.Connect(g_newConnState, "", "")
        Dim x As New ESInitDataTask With {.Name = "wc 导入任务", .RtId = "1", .XmlData = "<para rtId='1' file='/tmp/a.xlsx' wf='1'/>"}
        Dim key As String = ""
        If repo.CheckUnique(x, key) Then Assert.True(repo.Save(x))
        Dim seen As String = Nothing, until As Date = Now.AddSeconds(20)
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If TypeOf o Is frmAdm_InitDataTask AndAlso seen Is Nothing Then
                                         seen = String.Join("|", {"txtName", "txtRtName", "txtSch", "txtDesc"}.Select(Function(n) o.Controls.Find(n, True)(0).Text))
                                     End If
                                     If o.Visible AndAlso (o.Modal OrElse Now > until) Then o.Close()
                                 Next
                             End Sub
        tmr.Start()
        Call New frmAdm_InitDataTask().ShowAndReturn("wc 导入任务")
        tmr.Dispose()
        DBHelper.CreateDba(g_newConnState, "").ExecSql("delete from ESSystem.ES_InitDataTask where TaskName='wc 导入任务'")
        ModUIPubDef.LogOut(0, True)
        Dim f() As String = seen.Split("|"c)
        Assert.Equal({"wc 导入任务", "员工登记"}, f.Take(2))
        Assert.NotEqual("", f(2))
        Assert.Contains("/tmp/a.xlsx", f(3))
    End Sub

    ''' <summary>The BI page (Uo_QZBI) needs Internet Explorer's version in the registry; this machine has none, so it is refused with the message the main window shows.</summary>
    <Fact>
    Public Sub BIPageNeedsInternetExplorer()
        Dim ex As ApplicationException = Assert.Throws(Of ApplicationException)(Function() New Uo_QZBI)
        Assert.Equal("Microsoft Internet Explorer is required!", ex.Message)
    End Sub

    ''' <summary>Paging: the list tells the add-in whether records stand before and after the current row.</summary>
    <Fact>
    Public Sub ListTellsTheAddinWhereItCanPage()
        Dim host As Form = Nothing, until As Date = Now.AddSeconds(20), prev, nxt As Boolean
        Dim tmr As Timer = Watchdog(until)
        Dim uo As uo_Data = Open(host)
        Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
        tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(CESEnum_DataTvType.TmpRWC, "1"))
        Application.DoEvents()
        Dim g As Ocx11.MyGrid = CType(uo.Controls.Find("UoData", True)(0), Uo_MainDetailData).MainGrid
        g.SelectedRow(0)
        uo.CasePurview(prev, nxt)
        Dim atFirst As Boolean = Not prev AndAlso nxt
        g.SelectedRow(g.RowCount - 1)
        uo.CasePurview(prev, nxt)
        tmr.Dispose()
        host.Close()
        ModUIPubDef.LogOut(0, True)
        Assert.True(atFirst)
        Assert.True(prev AndAlso Not nxt)
    End Sub

    ''' <summary>Closes the dialogs (modal forms) as they come, and after until every form.</summary>
    Private Shared Function Watchdog(ByVal until As Date, Optional ByVal errors As List(Of String) = Nothing) As Timer
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If errors IsNot Nothing AndAlso o.Visible AndAlso TypeOf o Is frmPub_EchoError Then errors.Add(o.Controls.Find("txtDesc", True)(0).Text)
                                     If o.Visible AndAlso (o.Modal OrElse Now > until) AndAlso Not BridgeTests.SaveIfAsked(o) Then o.Close()
                                 Next
                             End Sub
        tmr.Start()
        Return tmr
    End Function
End Class
