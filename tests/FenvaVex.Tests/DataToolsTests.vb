' Drives the data tools' modal dialogs end to end against the seeded database. Each test logs in,
' prepares rows, runs a dialog through Drive, reads what the dialog stored or wrote, removes its
' rows and logs out before asserting. Drive starts a timer before the blocking dialog call. The
' timer acts once on the dialog, answers message boxes with Yes and closes other modal forms, so
' the dialog's own buttons run as a user's click would run them. The OCR test also answers the
' service request from a local HttpListener whose address is passed through ES_OCR_URL.
Imports CLDBCommon
Imports FenvaVex

''' <summary>Repair tasks and the repair of records that lack their system data (frmRun_RepairData, frmAdm_RepairData); the export of pictures and attachments (frmRun_ExportLinkPic); the OCR standard's test (frmRun_PopOcr).</summary>
Public Class DataToolsTests
    ''' <summary>Runs dlg while a timer does act once on the first visible form of type T, answers Yes to questions, closes other dialogs, after 20 s every form.</summary>
    Private Shared Function Drive(Of T As Form)(ByVal act As Action(Of T), ByVal dlg As Func(Of DialogResult)) As DialogResult
        ' until caps the run at 20 s. done makes act run only on the first visible T, even when
        ' later ticks see that form again.
        Dim until As Date = Now.AddSeconds(20), done As Boolean = False
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 ' ToList copies the open forms, so closing one inside the loop
                                 ' does not change the collection being walked.
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     ' Past the deadline, every open form is closed, which ends
                                     ' dlg; the Finally then fails the test.
                                     If Now > until Then
                                         f.Close()
                                     ElseIf TypeOf f Is T AndAlso f.Visible AndAlso Not done Then
                                         done = True : Dim x As T = CType(f, T) : f.BeginInvoke(New Action(Sub() act(x))) ' its dialogs run in the form's loop, not in this tick
                                     ElseIf f.GetType().Name = "MessageBoxForm" Then
                                         ' Setting DialogResult on the message box form closes it
                                         ' as if Yes were pressed.
                                         f.DialogResult = DialogResult.Yes
                                     ElseIf Not TypeOf f Is T AndAlso f.Visible AndAlso f.Modal Then
                                         f.Close()
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            ' dlg blocks on the modal dialog while the timer keeps ticking on the same UI thread.
            Return dlg()
        Finally
            tmr.Dispose()
            ' This runs after the dialog has closed. A time past the deadline means the fallback
            ' closed the forms, not act.
            Assert.True(Now < until)
        End Try
    End Function

    <Fact>
    Public Sub RepairTaskIsSavedWithItsSteps()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' The suffix is Ticks Mod 100000, at most five digits, so the name varies between runs.
        ' For example, ticks ending in 123456 give the suffix 23456.
        Dim name As String = "wb7修复" & (Now.Ticks Mod 100000)
        Dim r As DialogResult = Drive(Of frmRun_RepairData)(
            Sub(f)
                f.Controls.Find("txtName", True)(0).Text = name
                f.Controls.Find("txtSche", True)(0).Text = New ESSchedule().Description
                Dim g As Ocx11.MyGrid = CType(f.Controls.Find("grd", True)(0), Ocx11.MyGrid)
                ' One step row is added for template 1 with op 1, and the asserts read it back as
                ' Step(0).
                g.RowCount = 1
                g.SetRow(0, "员工登记", 1, "1") ' as the dialog adds a template
                CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
            End Sub, Function() New frmRun_RepairData().ShowAndReturn(""))
        Dim repo As New ESRepairDataTaskRepo
        repo.Connect(g_newConnState)
        Dim x As ESRepairDataTask = repo.GetOne(name)
        ' The task is read first and deleted before the asserts, so a failing assert leaves no row
        ' behind.
        DBHelper.CreateDba(g_newConnState, "").ExecSql("delete from ESSystem.ES_RepairDataTask where TaskName='" & name & "'")
        ModUIPubDef.LogOut(0, True)
        Assert.Equal(DialogResult.OK, r)
        Assert.Equal("1", x.Step(0).RtId)
        Assert.Equal(1, x.Step(0).Op)
    End Sub

    ''' <summary>A new task named as another task is refused (the check ran on the dialog's old name, "", and stored it again).</summary>
    <Fact>
    Public Sub RepairTaskOfATakenNameIsRefused()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim name As String = "wb7同名" & (Now.Ticks Mod 100000), repo As New ESRepairDataTaskRepo
        repo.Connect(g_newConnState)
        ' The repository saves a task under the name first, so the dialog's later save under that
        ' same name must be refused.
        Assert.True(repo.Save(New ESRepairDataTask With {.Name = name}))
        Dim r As DialogResult = Drive(Of frmRun_RepairData)(
            Sub(f)
                f.Controls.Find("txtName", True)(0).Text = name
                f.Controls.Find("txtSche", True)(0).Text = New ESSchedule().Description
                Dim g As Ocx11.MyGrid = CType(f.Controls.Find("grd", True)(0), Ocx11.MyGrid)
                g.RowCount = 1
                g.SetRow(0, "员工登记", 1, "1")
                CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                ' A refused save leaves the dialog open. Closing it here makes ShowAndReturn
                ' return something other than OK.
                If f.Visible Then f.Close() ' refused: the dialog stays open
            End Sub, Function() New frmRun_RepairData().ShowAndReturn(""))
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        ' A count of exactly 1 means only the task saved by the repository exists; 2 would mean
        ' the dialog stored the name again.
        Dim rows As Integer = CInt(dba.ExecQuery("select count(*) from ESSystem.ES_RepairDataTask where TaskName='" & name & "'").fields(0))
        dba.ExecSql("delete from ESSystem.ES_RepairDataTask where TaskName='" & name & "'")
        ModUIPubDef.LogOut(0, True)
        Assert.NotEqual(DialogResult.OK, r)
        Assert.Equal(1, rows)
    End Sub

    <Fact>
    Public Sub StaffRowWithoutSystemDataBecomesRecordAgain()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        ' The Staff row 99701 is inserted without any ES_RepCase or ES_WorkItem row, the system
        ' data the repair is checked for.
        dba.ExecSql("insert into Staff (RcId,StaffNo,StaffName) values (99701,'W701','修复甲')")
        Dim r As DialogResult = Drive(Of frmAdm_RepairData)(Sub(f) CType(f.Controls.Find("btnRepair", True)(0), Button).PerformClick(),
                                                            Function() New frmAdm_RepairData().ShowAndReturn(New List(Of String) From {"1"}))
        ' The repair is judged by one case row for the record under template 1 and one work item
        ' for user 1 with State1 0.
        Dim cases As Integer = CInt(dba.ExecQuery("select count(*) from ES_RepCase where RcId='99701' and RtId='1'").fields(0))
        Dim items As Integer = CInt(dba.ExecQuery("select count(*) from ES_WorkItem where RcId='99701' and UserId=1 and State1=0").fields(0))
        ' Cleanup removes the work items and the case first, then the Staff row.
        dba.ExecSql("delete from ES_WorkItem where RcId='99701'")
        dba.ExecSql("delete from ES_RepCase where RcId='99701'")
        dba.ExecSql("delete from Staff where RcId=99701")
        ModUIPubDef.LogOut(0, True)
        Assert.Equal(DialogResult.OK, r)
        Assert.Equal(1, cases)
        Assert.Equal(1, items)
    End Sub

    <Fact>
    Public Sub PictureIsExportedNamedByTheChosenField()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        ' W7Pic holds one record: its Photo value points to picture W7P1, and its StaffName names
        ' the exported file.
        dba.ExecSql("create table if not exists W7Pic (RcId int, Photo varchar(20), StaffName varchar(50))")
        dba.ExecSql("insert into W7Pic values (99702,'W7P1','张三')")
        Dim ps As New cESParams
        ' The picture bytes are bound as a long binary parameter to the ? placeholder of the
        ' insert below.
        ps.SetValue(-1, "Data", New Byte() {1, 2, 3}, ESDataTypes.esLongVarBinary)
        dba.ExecSql("insert into ES_Pic (PicNo,FileName,Data) values ('W7P1','a.png',?)", ps)
        ' The table description is built in memory. Field 1 is a tiny linked picture, and field 2
        ' is the naming field that grid column 6 refers to by its id.
        Dim t As New ESRtTable With {.Id = 1, .Name = "W7Pic"}
        t.Fields.Add(New ESRtField With {.Id = 1, .Name = "Photo", .BaseType = CESEnum_BaseType.TinyLinkPic})
        t.Fields.Add(New ESRtField With {.Id = 2, .Name = "StaffName"})
        Dim rtts As New ESRtTables
        rtts.Add(t)
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "wb7pics")
        IO.Directory.CreateDirectory(dir)
        Dim r As DialogResult = Drive(Of frmRun_ExportLinkPic)(
            Sub(f)
                f.Controls.Find("txtDir", True)(0).Text = dir
                Dim g As Ocx11.MyGrid = CType(f.Controls.Find("grd", True)(0), Ocx11.MyGrid)
                ' Column 3 takes the naming field's name and column 6 its id, 2, which matches
                ' StaffName in the description above.
                g.Text(0, 3) = "StaffName" : g.Text(0, 6) = "2" ' as the field picker (popup) sets them
                g.CurrentCell = g.Rows(0).Cells(1) ' the check box is not the cell in edit
                g.Checked(0) = True
                f.cmdOk.PerformClick()
            End Sub, Function() New frmRun_ExportLinkPic().ShowAndReturn("1", rtts, "99702"))
        ' The file must be named by the record's StaffName value with the extension of a.png, and
        ' its bytes must equal the three inserted.
        Dim file As String = IO.Path.Combine(dir, "张三.png")
        Dim ok As Boolean = IO.File.Exists(file) AndAlso IO.File.ReadAllBytes(file).SequenceEqual(New Byte() {1, 2, 3})
        IO.Directory.Delete(dir, True)
        dba.ExecSql("delete from ES_Pic where PicNo='W7P1'")
        dba.ExecSql("drop table W7Pic")
        ModUIPubDef.LogOut(0, True)
        Assert.Equal(DialogResult.OK, r)
        Assert.True(ok)
    End Sub

    ''' <summary>OCR: the test of a VAT invoice standard shows what the service read: the head's parts and the item lines.</summary>
    <Fact>
    Public Sub InvoiceReadByTheServiceFillsTheGrids()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        ' A non-empty OCR id and key are written to ES_Home row 1 for the test, and they are
        ' blanked again afterwards.
        dba.ExecSql("update ES_Home set TencentCloudId='wb7',TencentCloudKey='k' where Id=1")
        ' The port is 18000 plus Ticks Mod 1000, so it falls between 18000 and 18999. For example,
        ' ticks ending in 437 give 18437.
        Dim http As New Net.HttpListener, port As Integer = 18000 + CInt(Now.Ticks Mod 1000)
        http.Prefixes.Add("http://127.0.0.1:" & port & "/")
        http.Start()
        ' Only the first request is answered, with a fixed JSON holding one head part, 发票号码, and
        ' one item line.
        http.BeginGetContext(Sub(ar)
                                 Dim c = http.EndGetContext(ar)
                                 Dim b() As Byte = Text.Encoding.UTF8.GetBytes("{""Infos"":{""发票号码"":""No123""},""Items"":[{""LineNo"":""1"",""Name"":""纸""}]}")
                                 c.Response.ContentLength64 = b.Length : c.Response.OutputStream.Write(b, 0, b.Length) : c.Response.Close()
                             End Sub, Nothing)
        Environment.SetEnvironmentVariable("ES_OCR_URL", "http://127.0.0.1:" & port & "/")
        ' GetTempFileName creates an empty file, which is used as the picked image.
        Dim img As String = IO.Path.GetTempFileName()
        ' The standard has 发票号码 as its head part and the nine item columns as Detail parts,
        ' matching the JSON's Infos and Items.
        Dim ocr As New ESSDKBase10.ESStdOCR With {.Name = "增值税发票", .OCRType = CESEnum_OCRType.VatInvoiceOCR}
        ocr.ResultParts.Add(New ESSDKBase10.ESOCRPart With {.PartName = "发票号码"})
        For Each p As String In {"LineNo", "Name", "Spec", "Unit", "Quantity", "UnitPrice", "AmountWithoutTax", "TaxRate", "TaxAmount"}
            ocr.ResultParts.Add(New ESSDKBase10.ESOCRPart With {.PartName = p, .PartType = ESEnum_OCRRes_PartType.Detail})
        Next
        Dim no As String = "", item As String = ""
        Drive(Of frmRun_PopOcr)(Sub(f)
                                    GetType(frmRun_PopOcr).GetField("m_sFileName", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, img) ' as the file picker (btnFile) sets it
                                    f.btnTest.PerformClick()
                                    ' Both values are read inside act, before the form closes:
                                    ' cell (0, 2) of the head grid and column 1 of the first item
                                    ' line.
                                    no = f.grdMain.Text(0, 2) : item = CStr(f.grdDetail.Rows(0).Cells(1).Value)
                                    ' Closing the dialog ends ShowAndReturn; its result is not
                                    ' checked.
                                    f.Close()
                                End Sub, Function() New frmRun_PopOcr().ShowAndReturn(ocr))
        Environment.SetEnvironmentVariable("ES_OCR_URL", Nothing)
        http.Close()
        dba.ExecSql("update ES_Home set TencentCloudId='',TencentCloudKey='' where Id=1")
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("No123", no)
        Assert.Equal("纸", item)
    End Sub
End Class
