Imports CLDBCommon
Imports FenvaVex

''' <summary>Custom display, lock, notices' expiry, progress, process administrators, to-do lists, recent list, print history, batch import.</summary>
Partial Public Class WorkbenchTests
    ''' <summary>A menu item or toolbar button of the workbench by its name.</summary>
    Private Shared Function Item(ByVal uo As uo_Data, ByVal name As String) As ToolStripItem
        Return CType(GetType(uo_Data).GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance).GetValue(uo), ToolStripItem)
    End Function

    ''' <summary>Selects the node (tp, key) and clicks the list's first row with a cell holding value: the row at hand with its menus.</summary>
    Private Shared Function ClickRow(ByVal uo As uo_Data, ByVal tp As CESEnum_DataTvType, ByVal key As String, ByVal value As String) As Ocx11.MyGrid
        Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
        tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(tp, key))
        Application.DoEvents()
        Dim g As Ocx11.MyGrid = CType(uo.Controls.Find("UoData", True)(0), Uo_MainDetailData).MainGrid
        Dim row As DataGridViewRow = g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells.Cast(Of DataGridViewCell).Any(Function(c) CStr(c.Value) = value))
        g.CurrentCell = row.Cells(0)
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(g, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        Return g
    End Function

    Private Shared Function Scalar(ByVal sql As String) As String
        Return CStr(DBHelper.CreateDba(g_newConnState, "").ExecQuery(sql).fields(0))
    End Function

    ''' <summary>自定义数据显示 with its sorts left blank: 确定 saves the field ticked as hidden, and the list leaves it out.</summary>
    <Fact>
    Public Sub CustomDisplayWithBlankSortsHidesTheFieldTicked()
        Dim host As Form = Nothing, saved As Boolean = False, until As Date = Now.AddSeconds(20)
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If TypeOf o Is frmRun_selectHiddenField AndAlso o.Visible AndAlso Now < until Then
                                         Dim f As frmRun_selectHiddenField = CType(o, frmRun_selectHiddenField)
                                         For r As Integer = 0 To f.grd.RowCount - 1
                                             If f.grd.Text(r, 1) = "BirthDate" Then f.grd.Text(r, 2) = True
                                         Next
                                         f.cmdOk.PerformClick()
                                         saved = Not f.Visible
                                     ElseIf o IsNot host AndAlso o.Visible AndAlso (o.Modal OrElse Now > until) Then
                                         o.Close()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Dim uo As uo_Data = Open(host)
        Dim g As Ocx11.MyGrid = ClickRow(uo, CESEnum_DataTvType.TmpRWC, "1", "S001")
        Item(uo, "mSelectHiddenField").PerformClick()
        tmr.Dispose()
        Dim cols As List(Of String) = g.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name).ToList()
        DBHelper.CreateDba(g_newConnState, "").ExecSql("delete from ES_UserOption where UserId=1 and OptName='DataOption'")
        host.Close()
        ModUIPubDef.LogOut(0, True)
        Assert.True(saved)
        Assert.DoesNotContain("BirthDate", cols)
        Assert.Contains("StaffName", cols)
    End Sub

    ''' <summary>加锁 locks the record at hand, which is then offered 解锁; 解锁 frees it.</summary>
    <Fact>
    Public Sub LockAndUnlockTurnTheRecordsLockOver()
        Dim host As Form = Nothing
        Dim uo As uo_Data = Open(host)
        ClickRow(uo, CESEnum_DataTvType.TmpRWC, "1", "S002")
        Item(uo, "mPopLock").PerformClick()
        Dim locked As String = Scalar("select LockState from ES_RepCase where RcId='2'")
        ClickRow(uo, CESEnum_DataTvType.TmpRWC, "1", "S002")
        Dim unlockOffered As Boolean = Item(uo, "mPopUnlock").Available AndAlso Not Item(uo, "mPopLock").Available
        Item(uo, "mPopUnlock").PerformClick()
        Dim freed As String = Scalar("select LockState from ES_RepCase where RcId='2'")
        host.Close()
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("1", locked)
        Assert.True(unlockOffered)
        Assert.Equal("0", freed)
    End Sub

    ''' <summary>A designer's valid notice is offered 到期, which makes it expire (ValidDates -1).</summary>
    <Fact>
    Public Sub ValidNoticeExpiresFromItsList()
        Dim host As Form = Nothing
        Dim uo As uo_Data = Open(host, "dgn", "dgn123")
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        dba.ExecSql("insert into ES_Notice (RtId,RcId,Title,CreTime,ValidDates,IsTmp) values ('','','wb38 notice',now(),30,0)")
        Dim id As String = Scalar("select max(Id) from ES_Notice where Title='wb38 notice'")
        ClickRow(uo, CESEnum_DataTvType.ValidNotice, "", "wb38 notice")
        Dim offered As Boolean = Item(uo, "tbExpired").Available
        Item(uo, "tbExpired").PerformClick()
        Dim days As String = Scalar("select ValidDates from ES_Notice where Id=" & id)
        dba.ExecSql("delete from ES_Notice where Id=" & id)
        host.Close()
        ModUIPubDef.LogOut(0, True)
        Assert.True(offered)
        Assert.Equal("-1", days)
    End Sub

    ''' <summary>The done list of 员工登记 (all its tasks): admin, a process administrator who may watch the flow, is offered 进度 and 全部撤销 on W3.</summary>
    <Fact>
    Public Sub DoneItemOffersProgressAndWithdrawalToTheAdministrator()
        Dim host As Form = Nothing
        Dim uo As uo_Data = Open(host)
        ClickRow(uo, CESEnum_DataTvType.Done, "1", "S003")
        Dim progress As Boolean = Item(uo, "mPopProc").Available, withdraw As Boolean = Item(uo, "mPopDelProc").Available
        host.Close()
        ModUIPubDef.LogOut(0, True)
        Assert.True(progress)
        Assert.True(withdraw)
    End Sub

    ''' <summary>The template node under 待办 lists the records waiting at any of its tasks.</summary>
    <Fact>
    Public Sub ToDoTemplateNodeListsItsWaitingRecords()
        Dim host As Form = Nothing
        Dim uo As uo_Data = Open(host)
        Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
        tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(CESEnum_DataTvType.Todo, "1"))
        Application.DoEvents()
        Dim nos As List(Of String) = Rows(uo)
        host.Close()
        ModUIPubDef.LogOut(0, True)
        Assert.Contains("S001", nos)
        Assert.Contains("S002", nos)
    End Sub

    ''' <summary>最近使用: a double click on the recently filled template 员工登记 opens a new record of it in the Excel stand-in.</summary>
    <Fact>
    Public Sub RecentTemplateOpensANewRecord()
        BridgeTests.UseExcel()
        Dim host As Form = Nothing, label As String = Nothing, until As Date = Now.AddSeconds(20)
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso (x.Modal OrElse Now > until)).ToList()
                                     Dim yes As Button = o.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Yes")
                                     If yes IsNot Nothing Then yes.PerformClick() Else If Not BridgeTests.SaveIfAsked(o) Then o.Close()
                                 Next
                             End Sub
        tmr.Start()
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            DBHelper.CreateDba(g_newConnState, "").ExecSql("insert ignore into ES_URecent (UserId,RecType,ObjId,ObjName,UseTime) values (1,1,'1','员工登记',now())")
            ModUIPubDef.LogOut(0, False) ' Open signs in anew; as the client's 重新登录 does, the first session ends first
            Dim uo As uo_Data = Open(host)
            Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
            tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(CESEnum_DataTvType.RecentUse))
            Application.DoEvents()
            Dim lv As ListView = CType(uo.Controls.Find("lvRecOpen", True)(0), ListView)
            lv.Items("1").Selected = True
            GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lv, {EventArgs.Empty})
            Application.DoEvents() ' the new record is opened on the workbench's message loop
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            label = CStr(xl.ActiveSheet.Range("A2").Value)
            xl.ActiveWorkbook.Close() ' the add-in asks how to close the new record (保存), then, refused, whether to close it unsaved: Yes
        Finally
            tmr.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            DBHelper.CreateDba(g_newConnState, "").ExecSql("delete from ES_URecent where UserId=1 and RecType=1 and ObjId='1'")
            ModUIPubDef.LogOut(0, True)
            For Each f In Application.OpenForms.Cast(Of Form).ToList() : f.Close() : Next
        End Try
        Assert.Equal("工号", label)
    End Sub

    ''' <summary>最近使用 after the query 员工查询 is saved in its designer (确定 keeps it as recent, ES_URecent type 3): the list
    ''' holds the templates filled only, no blank item for the query.</summary>
    <Fact>
    Public Sub SavedQueryLeavesNoRecentItem()
        Dim host As Form = Nothing, items As List(Of String) = Nothing, saved As String = Nothing, safe As New ESGlobalSafeRepo
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 Dim f As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                                 If TypeOf f Is frmDgn_QryNew Then f.BeginInvoke(New Action(Sub() CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick())) Else If f IsNot Nothing Then f.Close()
                             End Sub
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            DBHelper.CreateDba(g_newConnState, "").ExecSql("insert ignore into ES_URecent (UserId,RecType,ObjId,ObjName,UseTime) values (1,1,'1','员工登记',now())")
            safe.Connect(g_newConnState)
            g_oAclRule = safe.GetAclRule ' the designer tab reads the design rules first (Uo_Design.Init)
            tmr.Start()
            CMControl.EditQry("员工查询", False, 0)
            tmr.Dispose()
            saved = Scalar("select count(*) from ES_URecent where UserId=1 and RecType=3 and ObjId='3'")
            ModUIPubDef.LogOut(0, False)
            Dim uo As uo_Data = Open(host)
            Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
            tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(CESEnum_DataTvType.RecentUse))
            Application.DoEvents()
            items = CType(uo.Controls.Find("lvRecOpen", True)(0), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Name & ":" & i.Text).ToList()
        Finally
            DBHelper.CreateDba(g_newConnState, "").ExecSql("delete from ES_URecent where UserId=1 and (RecType=1 and ObjId='1' or RecType=3 and ObjId='3')")
            If host IsNot Nothing Then host.Close()
            ModUIPubDef.LogOut(0, True)
        End Try
        Assert.Equal("1", saved)
        Assert.Contains("1:员工登记", items)
        Assert.DoesNotContain(items, Function(i) i.EndsWith(":")) ' other tests may leave templates they filled
    End Sub

    ''' <summary>A record printed through the add-in (打印表单's CesControl.PrintRep) is listed in its print history (ES_Log by RcId).</summary>
    <Fact>
    Public Sub PrintedRecordIsInItsPrintHistory()
        BridgeTests.UseExcel()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "wb38print"), before As Integer, after As Integer, until As Date = Now.AddSeconds(20)
        IO.Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("ES_PRINT_DIR", dir)
        Dim tmr As Timer = Watchdog(until)
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            Dim history As New ESLogRepo
            history.Connect(g_newConnState)
            history.GetAll(New CESType_FilterLog With {.rcIds = "1", .Desc = "打印表单"}, before)
            CesControl.PrintRep("1", "", False, "")
            history.GetAll(New CESType_FilterLog With {.rcIds = "1", .Desc = "打印表单"}, after)
        Finally
            tmr.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Environment.SetEnvironmentVariable("ES_PRINT_DIR", Nothing)
            ModUIPubDef.LogOut(0, True)
            For Each f In Application.OpenForms.Cast(Of Form).ToList() : f.Close() : Next
        End Try
        Assert.Equal(before + 1, after)
    End Sub

    ''' <summary>The records' print or export dialog (frmRun_DataPrint) of template 1 on data: set (its first page), 下一步 (the run), then
    ''' afterRun while it is still up; True when it closed within 30 seconds. The errors shown go to errors.</summary>
    Private Shared Function RunDataPrint(ByVal data As String, ByVal opType As Integer, ByVal errors As List(Of String), ByVal setUp As Action(Of Form), Optional ByVal afterRun As Action(Of Form) = Nothing) As Boolean
        Dim until As Date = Now.AddSeconds(30), started, timedOut As Boolean
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If Not o.Visible Then Continue For
                                     If TypeOf o Is frmRun_DataPrint Then
                                         If Now > until Then
                                             timedOut = True : o.Close()
                                         ElseIf Not started Then
                                             started = True
                                             o.BeginInvoke(Sub()
                                                               setUp(o)
                                                               CType(o.Controls.Find("cmdNext", True)(0), Button).PerformClick()
                                                               If o.Visible AndAlso afterRun IsNot Nothing Then afterRun(o)
                                                           End Sub)
                                         End If
                                     ElseIf o.Modal Then
                                         If TypeOf o Is frmPub_EchoError Then errors.Add(o.Controls.Find("txtDesc", True)(0).Text)
                                         o.Close()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
            Call New frmRun_DataPrint().ShowAndReturn(data, opType, "1")
        Finally
            tmr.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            ModUIPubDef.LogOut(0, True)
            For Each f In Application.OpenForms.Cast(Of Form).ToList() : f.Close() : Next
        End Try
        Return started AndAlso Not timedOut
    End Function

    ''' <summary>打印表单 of a record the user may not print (the one record counted as without permission): the run ends and the dialog closes
    ''' (its progress was divided by no records, and the run stopped in an error).</summary>
    <Fact>
    Public Sub PrintOfRecordsWithoutPermissionEnds()
        BridgeTests.UseExcel()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "wb98print"), errors As New List(Of String)
        IO.Directory.CreateDirectory(dir)
        Environment.SetEnvironmentVariable("ES_PRINT_DIR", dir)
        ' what opening says of a machine without printers is not the run's
        Dim closed As Boolean = RunDataPrint("<data><rcIds num='1' noNum='1'>1</rcIds><Sheet>Sheet1</Sheet></data>", 1, errors, Sub(f) errors.Clear())
        Environment.SetEnvironmentVariable("ES_PRINT_DIR", Nothing)
        Assert.Empty(errors)
        Assert.True(closed)
    End Sub

    ''' <summary>导出表单 of two records into a child folder named by the first form, under a folder so long that the second form's path
    ''' is too long: the run stops on that error, and 取消 closes the dialog again (it stayed up, the progress bar half-filled).</summary>
    <Fact>
    Public Sub FailedExportIsClosedByCancel()
        BridgeTests.UseExcel()
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "wb98export" & New String("d"c, 184 - IO.Path.GetTempPath().Length - 10)), errors As New List(Of String)
        Dim closed As Boolean = RunDataPrint("<data><rcIds num='2' noNum='0'>1,2</rcIds></data>", 0, errors,
                                             Sub(f)
                                                 f.Controls.Find("txtDir", True)(0).Text = dir
                                                 CType(f.Controls.Find("chkExportUseChildFile", True)(0), CheckBox).Checked = True
                                                 CType(f.Controls.Find("rdoUseExcelName", True)(0), RadioButton).Checked = True
                                                 CType(f.Controls.Find("chkNewFolderForEachForm", True)(0), CheckBox).Checked = False
                                                 Dim g As Ocx11.MyGrid = CType(f.Controls.Find("grid", True)(0), Ocx11.MyGrid)
                                                 For r As Integer = 0 To g.RowCount - 1 : g.Checked(r) = True : Next
                                             End Sub,
                                             Sub(f)
                                                 CType(f.Controls.Find("cmdCancel", True)(0), Button).PerformClick()
                                                 CType(f.Controls.Find("cmdCancel", True)(0), Button).PerformClick()
                                             End Sub)
        IO.Directory.Delete(dir, True)
        Assert.Single(errors)
        Assert.True(closed)
    End Sub

    ''' <summary>批量导入Excel文件 on 员工登记's node: the workbook chosen becomes a new record of the template (the add-in's CaseSaveAs).</summary>
    <Fact>
    Public Sub BatchImportedWorkbookBecomesARecord()
        BridgeTests.UseExcel()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "wb38-batch.xlsx"), until As Date = Now.AddSeconds(30), host As Form = Nothing, n As String = Nothing
        CesControl.PopExportExl(file, New List(Of String) From {"Sheet1"}, New ArrayList From {New String(,) {{"", ""}, {"工号", "B391"}, {"姓名", "批量丙"}, {"出生日期", "1990-01-01"}, {"工资", "6000"}}})
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If Not o.Visible OrElse Not (o.Modal OrElse Now > until) Then Continue For
                                     ' the record starts at 填写: its save asks how, and goes on (保存并关闭)
                                     If o.Controls.ContainsKey("lstItems") AndAlso CType(o.Controls("lstItems"), ListBox).Items.Contains("保存并关闭") Then CType(o.Controls("btnOk"), Button).PerformClick() : Continue For
                                     Dim name = o.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "")
                                     Dim open = o.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Open")
                                     If name IsNot Nothing AndAlso open IsNot Nothing AndAlso Now < until Then name.Text = file : open.PerformClick() Else o.Close()
                                 Next
                             End Sub
        tmr.Start()
        Try
            Dim uo As uo_Data = Open(host)
            ClickRow(uo, CESEnum_DataTvType.TmpRWC, "1", "S001")
            Item(uo, "tPopBatchImportExcel").PerformClick()
            n = Scalar("select count(*) from Staff t join ES_RepCase c on c.RtId='1' and c.RcId=lpad(t.RcId,12,'0') where t.StaffNo='B391' and t.StaffName='批量丙'")
            Dim dba = DBHelper.CreateDba(g_newConnState, "")
            dba.ExecSql("delete from ES_WorkItem where RcId in (select lpad(RcId,12,'0') from Staff where StaffNo='B391')")
            dba.ExecSql("delete from ES_RepCase where RcId in (select lpad(RcId,12,'0') from Staff where StaffNo='B391')")
            dba.ExecSql("delete from Staff where StaffNo='B391'")
        Finally
            tmr.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            ModUIPubDef.LogOut(0, True)
            For Each f In Application.OpenForms.Cast(Of Form).ToList() : f.Close() : Next
        End Try
        Assert.Equal("1", n)
    End Sub

    ''' <summary>批量导入Excel文件 whose save question is cancelled: no record, and the work item its new record was given goes with it (no to-do is left).</summary>
    <Fact>
    Public Sub CancelledBatchImportLeavesNoToDo()
        BridgeTests.UseExcel()
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "wb49-cancel.xlsx"), until As Date = Now.AddSeconds(30), host As Form = Nothing
        CesControl.PopExportExl(file, New List(Of String) From {"Sheet1"}, New ArrayList From {New String(,) {{"", ""}, {"工号", "B492"}, {"姓名", "批量丁"}}})
        Dim orphans As String = "select count(*) from ES_WorkItem w where not exists (select 1 from ES_RepCase c where c.RcId=w.RcId)", before As String = Nothing, after As String = Nothing
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If Not o.Visible OrElse Not (o.Modal OrElse Now > until) Then Continue For
                                     Dim name = o.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "")
                                     Dim open = o.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Open")
                                     If name IsNot Nothing AndAlso open IsNot Nothing AndAlso Now < until Then name.Text = file : open.PerformClick() Else o.Close()
                                 Next
                             End Sub
        tmr.Start()
        Try
            Dim uo As uo_Data = Open(host)
            before = Scalar(orphans)
            ClickRow(uo, CESEnum_DataTvType.TmpRWC, "1", "S001")
            Item(uo, "tPopBatchImportExcel").PerformClick()
            after = Scalar(orphans) & "," & Scalar("select count(*) from Staff where StaffNo='B492'")
        Finally
            tmr.Dispose()
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            ModUIPubDef.LogOut(0, True)
            For Each f In Application.OpenForms.Cast(Of Form).ToList() : f.Close() : Next
        End Try
        Assert.Equal(before & ",0", after)
    End Sub

    ''' <summary>修改 on a notice shows its title and changes that notice; no new notice is made.</summary>
    <Fact>
    Public Sub NoticeChangedKeepsItsRow()
        Dim host As Form = Nothing, shown As String = Nothing
        Dim uo As uo_Data = Open(host, "dgn", "dgn123")
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        dba.ExecSql("insert into ES_Notice (RtId,RcId,Title,CreTime,ValidDates,IsTmp) values ('','','wb44 notice',now(),30,0)")
        Dim id As String = Scalar("select max(Id) from ES_Notice where Title='wb44 notice'")
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).ToList()
                                     Dim t As TextBox = o.Controls.OfType(Of TextBox).FirstOrDefault(), ok As Button = o.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "OK")
                                     If shown Is Nothing AndAlso t IsNot Nothing AndAlso ok IsNot Nothing Then shown = t.Text : t.Text = "wb44 changed" : ok.PerformClick() Else o.Close()
                                 Next
                             End Sub
        tmr.Start()
        ClickRow(uo, CESEnum_DataTvType.ValidNotice, "", "wb44 notice")
        Item(uo, "tbUpd").PerformClick()
        tmr.Dispose()
        Dim n As String = Scalar("select count(*) from ES_Notice where Title like 'wb44%'"), title As String = Scalar("select Title from ES_Notice where Id=" & id)
        dba.ExecSql("delete from ES_Notice where Title like 'wb44%'")
        host.Close()
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("wb44 notice", shown)
        Assert.Equal("1", n)
        Assert.Equal("wb44 changed", title)
    End Sub

    ''' <summary>进度 on the done record S003 lists its work items by name in the project's grid dialog, read-only and without a blank row.</summary>
    <Fact>
    Public Sub ProgressListsWorkItemsByName()
        Dim host As Form = Nothing, cols As String = Nothing, row As String = Nothing, editable As Boolean = True
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).ToList()
                                     If TypeOf o Is frmPub_DataGrid AndAlso cols Is Nothing Then
                                         Dim g As Ocx11.MyGrid = CType(o, frmPub_DataGrid).Grid
                                         cols = String.Join(",", g.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
                                         row = String.Join(",", Enumerable.Range(0, 3).Select(Function(c) CStr(g.Rows(0).Cells(c).Value)))
                                         editable = Not g.ReadOnly OrElse g.AllowUserToAddRows
                                     End If
                                     o.Close()
                                 Next
                             End Sub
        tmr.Start()
        Dim uo As uo_Data = Open(host)
        ClickRow(uo, CESEnum_DataTvType.Done, "1", "S003")
        Item(uo, "mPopProc").PerformClick()
        tmr.Dispose()
        host.Close()
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("任务,用户,状态,接收时间,完成时间", cols)
        Assert.Equal("填写,Admin,已办", row)
        Assert.False(editable)
    End Sub

    ''' <summary>The to-do list under 员工登记 offers 退回 where the item's task may send back (审批, S001), not at 填写 (S003);
    ''' with 可退给 unticked at 审批 in the workflow designer (编辑 → frmDgn_wfTask, 确定, 保存) not at S001 either.</summary>
    <Fact>
    Public Sub ToDoTemplateListOffersSendBackByTask()
        Dim host As Form = Nothing
        Dim uo As uo_Data = Open(host)
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        dba.ExecSql("insert into ES_WorkItem (WiId,RtId,PId,TId,RcId,UserId,Sender,State1,IsFirst,CreTime,DoneBy) values ('W44','1',1,1,'3',0,1,0,0,now(),0)")
        Dim state As Integer = 0, tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
                                 If top Is Nothing Then Exit Sub
                                 Dim press = Sub(name As String) top.BeginInvoke(New Action(Sub() CType(top.Controls.Find(name, True)(0), Button).PerformClick()))
                                 If TypeOf top Is frmDgn_Workflow AndAlso state = 0 Then
                                     CType(top.Controls.Find("lst", True)(0), ListBox).SelectedIndex = 1 : press("cmdEdit")
                                 ElseIf TypeOf top Is frmDgn_wfTask AndAlso state = 1 Then
                                     CType(top.Controls.Find("chkSendBack", True)(0), CheckBox).Checked = False : press("CmdOk")
                                 ElseIf TypeOf top Is frmDgn_Workflow AndAlso state = 2 Then
                                     press("cmdSave")
                                 ElseIf state >= 3 Then
                                     top.Close()
                                 Else
                                     Exit Sub
                                 End If
                                 state += 1
                             End Sub
        Try
            ClickRow(uo, CESEnum_DataTvType.Todo, "1", "S003")
            Assert.False(Item(uo, "mPopBack").Available)
            ClickRow(uo, CESEnum_DataTvType.Todo, "1", "S001")
            Assert.True(Item(uo, "mPopBack").Available)
            tmr.Start()
            CMControl.ShowWorkFlow("1", "员工登记")
            Item(uo, "tbRefresh").PerformClick()
            ClickRow(uo, CESEnum_DataTvType.Todo, "1", "S001")
            Assert.Equal(4, state)
            Assert.False(Item(uo, "mPopBack").Available)
        Finally
            tmr.Dispose()
            dba.ExecSql("update ES_wfTask set ReturnType=1,CanReturn=1 where TId=2")
            dba.ExecSql("delete from ES_WorkItem where WiId='W44'")
            host.Close()
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>A new record (cESM.CaseNew) saved for now (暂存: its rows, cESM.CheckOut, then closed, CheckIn) waits at 填写 as its
    ''' flow's first item: its row under 待办 offers 撤销 (mPopRepear), not 释放 or 退回, and 撤销, answered Yes, deletes the record with its item.</summary>
    <Fact>
    Public Sub NewRecordSavedForNowOffersRepealInToDo()
        Dim host As Form = Nothing
        Dim uo As uo_Data = Open(host)
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        Dim file As String = "", rcId As String = "", wiId As String = "", piId As String = "", wftName As String = "", kk As String = "", lockFlds As String = "", hideFlds As String = "", link As String = ""
        Dim wftId As Integer, adjust As Boolean, useShareDoc As Boolean, offered As String = "", left As Integer = -1
        Assert.True(g_oEMnew.CaseNew("1", file, rcId, wiId, piId, wftId, wftName, kk, lockFlds, hideFlds, link, adjust, 0, "", False))
        Dim ps As New cESParams()
        ps.SetValue(-1, "RcId", rcId, ESDataTypes.ESDtString)
        dba.ExecSql("insert into Staff (RcId,StaffNo,StaffName) values (?,'B59R','撤')", ps)
        dba.ExecSql("insert into ES_RepCase (RcId,RtId,CreUid,CreTime) values (?,'1',1,now())", ps)
        Assert.True(g_oEMnew.CheckOut(Now, False, rcId, wiId, useShareDoc) AndAlso g_oEMnew.CheckIn(rcId, wiId, False, False))
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).ToList()
                                     Dim yes As Button = o.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Yes")
                                     If yes IsNot Nothing Then yes.PerformClick() Else o.Close()
                                 Next
                             End Sub
        Try
            Item(uo, "tbRefresh").PerformClick()   ' the tree opened before the record was made
            ClickRow(uo, CESEnum_DataTvType.Todo, "1/1", "B59R")
            offered = String.Join(",", {"mPopRepear", "mPopRelease", "mPopBack"}.Where(Function(n) Item(uo, n).Available))
            tmr.Start()
            Item(uo, "mPopRepear").PerformClick()
            Using rs = dba.ExecQuery("select (select count(*) from Staff where StaffNo='B59R')+(select count(*) from ES_WorkItem where RcId=?)", ps)
                left = CInt(rs.get_fields(0))
            End Using
        Finally
            tmr.Dispose()
            dba.ExecSql("delete from Staff where StaffNo='B59R'")
            dba.ExecSql("delete from ES_WorkItem where RcId=?", ps)
            dba.ExecSql("delete from ES_RepCase where RcId=?", ps)
            host.Close()
            ModUIPubDef.LogOut(0, True)
        End Try
        Assert.Equal("mPopRepear:0", offered & ":" & left)
    End Sub

    ''' <summary>A record imported saved for now (导入数据's 暂存: cESM.InitDataCases mode 1, as frmAdm_InitData's 完成 calls it)
    ''' waits at 填写 as its flow's first item, as a new record saved for now does: its row under 待办 offers 撤销, not 释放 or 退回.</summary>
    <Fact>
    Public Sub ImportedRecordSavedForNowOffersRepealInToDo()
        Dim host As Form = Nothing
        Dim uo As uo_Data = Open(host)
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        Dim rcId As String = DBHelper.GetSysId_s(g_newConnState, CESEnum_SysId.SysIdRcId), offered As String = ""
        Dim ps As New cESParams()
        ps.SetValue(-1, "RcId", rcId, ESDataTypes.ESDtString)
        Try
            dba.ExecSql("insert into Staff (RcId,StaffNo,StaffName) values (?,'I63R','导入')", ps)
            Assert.True(g_oEMnew.InitDataCases("1", {rcId}, {1}, 1, 0))
            Item(uo, "tbRefresh").PerformClick()
            ClickRow(uo, CESEnum_DataTvType.Todo, "1/1", "I63R")
            offered = String.Join(",", {"mPopRepear", "mPopRelease", "mPopBack"}.Where(Function(n) Item(uo, n).Available))
        Finally
            dba.ExecSql("delete from Staff where RcId=?", ps)
            dba.ExecSql("delete from ES_WorkItem where RcId=?", ps)
            dba.ExecSql("delete from ES_RepCase where RcId=?", ps)
            host.Close()
            ModUIPubDef.LogOut(0, True)
        End Try
        Assert.Equal("mPopRepear", offered)
    End Sub

    ''' <summary>A node's menus fit it as soon as its list shows, before a row is clicked: 员工登记 offers 新建 and 修改, 供应商登记
    ''' (no records) 新建 alone, 待办's 审批 办理 and 退回, none once its list is filtered to no rows; back on 员工登记 after the
    ''' to-do list, 办理 is gone.</summary>
    <Fact>
    Public Sub NodeListShowsTheMenusThatFitIt()
        Dim host As Form = Nothing
        Dim uo As uo_Data = Open(host)
        Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
        Dim shown = Function() String.Join(",", {"tbNew", "tbUpd", "tbDo", "tbBack"}.Where(Function(n) Item(uo, n).Available))
        Dim menus = Function(tp As CESEnum_DataTvType, key As String) As String
                        tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(tp, key))
                        Application.DoEvents()
                        Return shown()
                    End Function
        Dim filtered = Function() As String
                           CType(Item(uo, "txtFilter"), ToolStripTextBox).Text = "zzzz"
                           Item(uo, "btnFilter").PerformClick()
                           Return shown()
                       End Function
        Dim seen() As String = {menus(CESEnum_DataTvType.TmpRWC, "1"), menus(CESEnum_DataTvType.TmpRWC, "2"),
                                menus(CESEnum_DataTvType.Todo, "1/2"), filtered(), menus(CESEnum_DataTvType.TmpRWC, "1")}
        host.Close()
        ModUIPubDef.LogOut(0, True)
        Assert.Equal({"tbNew,tbUpd", "tbNew", "tbDo,tbBack", "", "tbNew,tbUpd"}, seen)
    End Sub

    ''' <summary>新建 ▾ 模板 in the designer twice (its name asked in the Excel stand-in), the workbench selected before each: it is
    ''' built again in its tab; closing the new template's workbook brings it forward, built again, with both and without an error.</summary>
    <Fact>
    Public Sub WorkbenchIsBuiltAgainAfterNewTemplates()
        BridgeTests.UseExcel()
        Dim names() As String = {"T" & (Now.Ticks Mod 100000000), "U" & (Now.Ticks Mod 100000000)}, listed As New List(Of String), t As Timer = Nothing
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "dgn", "dgn123"))
        Dim frm As New Frm_CAXMain
        g_fCaxMain = frm
        Try
            frm.Show()
            Dim tab = CType(frm.Controls.Find("tabMain", True)(0), TabControl)
            For Each name As String In names
                tab.SelectedTab = tab.TabPages("4")
                tab.SelectedTab = tab.TabPages("3")
                Dim dgn As Control = tab.TabPages("3").Controls(0), tv As Ocx11.MyNewTree = CType(dgn.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
                tv.SelectedNode = tv.GetNode("N2_1")
                t = BridgeTests.AnswerDialogs(name)
                CType(dgn.GetType().GetProperty("tbTmp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(dgn), ToolStripItem).PerformClick()
                t.Dispose()
            Next
            t = BridgeTests.AnswerDialogs("")
            Dim xl As Object = GetType(CesControl).GetField("m_oXlApp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
            xl.COMAddIns.Item("ESClient10.EsExcelAddIn").Object.Button_Click(New BridgeTests.Ctl With {.Id = "Menu_24"}) ' 表 stores the workbook
            BridgeTests.m_lSeen.Clear()
            xl.ActiveWorkbook.Close()
            For i As Integer = 1 To 20 : Application.DoEvents() : Next
            Dim all As Func(Of TreeNodeCollection, IEnumerable(Of TreeNode)) = Nothing
            all = Function(ns) ns.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(all(n.Nodes)))
            listed.AddRange(all(CType(tab.TabPages("4").Controls.Find("tv", True)(0), TreeView).Nodes).Select(Function(n) n.Text))
            Assert.Equal("4", tab.SelectedTab.Name)
            Assert.Empty(BridgeTests.m_lSeen)
        Finally
            ' the first new template, never stored, is asked about as Excel ends with the session: 否
            If t IsNot Nothing Then t.Dispose()
            t = New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   For Each o As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList()
                                       Dim no As Button = o.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "No")
                                       If no IsNot Nothing Then no.PerformClick() Else o.Close()
                                   Next
                               End Sub
            t.Start()
            frm.Dispose()
            g_fCaxMain = Nothing
            Environment.SetEnvironmentVariable("ES_REGISTRY", Nothing)
            Dim tmps As New cTmpRepo
            tmps.Connect(g_newConnState)
            For Each name As String In names
                Dim ps As New cESParams()
                ps.SetValue(-1, "n", name, ESDataTypes.ESDtString)
                Using rs = DBHelper.CreateDba(g_newConnState, "").ExecQuery("select RtId from ES_Obj where Name=?", ps)
                    If Not rs.eof Then tmps.Delete(rs.get_fieldsText("RtId"))
                End Using
            Next
            ModUIPubDef.LogOut(0, True)
            For Each f In Application.OpenForms.Cast(Of Form).ToList() : f.Close() : Next
            If t IsNot Nothing Then t.Dispose()
        End Try
        Assert.Contains(names(0), listed)
        Assert.Contains(names(1), listed)
    End Sub
End Class
