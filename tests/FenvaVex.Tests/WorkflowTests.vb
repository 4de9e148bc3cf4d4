' Drives the workflow designer's modal dialogs from a WinForms Timer: its Tick runs on the UI
' thread while the dialog's modal loop is running. Each tick finds the dialog in
' Application.OpenForms, fills its controls by name and presses buttons. Each test logs in first
' and logs out at its end. Between those, it connects a cWorkflowRepo to g_newConnState, clears
' the template's workflow, builds or edits it, saves it with Save and checks what GetFull reads
' back. Tests that change data delete their workflow again after reading it back.
Imports CLDBCommon
Imports FenvaVex

''' <summary>A template's workflow, its tasks made in frmDgn_wfTask, its in-points and routes, saved and read back.</summary>
Public Class WorkflowTests
    ''' <summary>A task named in its dialog, with a message, saved with the workflow of template 2 and read back.</summary>
    <Fact>
    Public Sub TaskIsMadeSavedAndReadBack()
        ' Every later call needs this login, so a failed login stops the test here.
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New cWorkflowRepo
        repo.Connect(g_newConnState)
        ' Clears whatever workflow template 2 still has, so the Tasks.Single() read-back below
        ' finds only the task added by this test.
        repo.Delete("2")
        Dim wf As cWorkflow = repo.GetFull("2")
        Dim t As New cWfTask With {.RtId = "2"}
        Dim done As Boolean = False
        ' The timer acts once the task dialog is visible. The done flag limits it to one pass,
        ' because the form can still be listed on later ticks while it closes.
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso TypeOf f Is frmDgn_wfTask)
                                 If frm Is Nothing OrElse done Then Exit Sub
                                 done = True
                                 ' Find with True also searches nested containers. Indexing (0)
                                 ' throws if no control has that name.
                                 frm.Controls.Find("txtTaskName", True)(0).Text = "登记"
                                 CType(frm.Controls.Find("chkIfMsg1", True)(0), CheckBox).Checked = True
                                 frm.Controls.Find("txtMessage1", True)(0).Text = "请登记"
                                 CType(frm.Controls.Find("CmdOk", True)(0), Button).PerformClick()
                             End Sub
        tmr.Start()
        ' EditTask returns only when the dialog closes, and True here means the OK pressed by the
        ' timer was accepted.
        Assert.True(ModMain_new.EditTask(t, True, "审批"))
        ' Stops the timer so it cannot act on forms that open later.
        tmr.Dispose()
        wf.Tasks.Add(t)
        Assert.True(repo.Save(wf), repo.ErrDescription)
        Dim back As cWfTask = repo.GetFull("2").Tasks.Single()
        Assert.Equal("登记", back.TName)
        Assert.Equal("请登记", back.Notices.Single().NoticeSpec)
        Assert.True(repo.Delete("2"))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A data-transfer task of template 2 handing its data to the task 登记 (Supplier placed on 供应商登记), whose first
    ''' mapping's target Staff.StaffNo is not on that template: opened and OK'd, its mapping to Supplier.Phone stays (the grid
    ''' was filled only up to the missing target, so the mappings after it were lost).</summary>
    <Fact>
    Public Sub DataTransferTaskKeepsMappingsAfterAMissingTarget()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New cWorkflowRepo, tr As New ESRtTableRepo
        repo.Connect(g_newConnState) : tr.Connect(g_newConnState)
        repo.Delete("2")
        ' Places two fields on Sheet1 of template 2. The assertion passes only if a positive count
        ' comes back, and otherwise reports tr.ErrDescription.
        Assert.True(tr.PlaceFields("2", 2, 1, "Sheet1", New List(Of Object()) From {New Object() {5, 2, 2, 2, 2, "B2"}, New Object() {6, 3, 2, 3, 2, "B3"}}) > 0, tr.ErrDescription)
        ' The dictionary is keyed by table name, and its Supplier entry supplies the real field
        ' ids used below.
        Dim sup As ESRtTable = tr.GetAll("2", True)("Supplier")
        Dim wf As cWorkflow = repo.GetFull("2")
        wf.Name = "供应商审批"
        wf.Tasks.Add(New cWfTask With {.TName = "登记"})
        ' This first save gives the task 登记 its TId, which the transfer task then uses as its
        ' TIdNew target.
        Assert.True(repo.Save(wf), repo.ErrDescription)
        Dim t As New cWfTask With {.TName = "转填", .TType = CESEnum_wfTaskType.cesDataTranTask, .PIdNew = wf.PId, .TIdNew = wf.Tasks(0).TId}
        ' Mappings are built in this order: StaffNo first, on table Staff with id 1, which is not
        ' placed on the template; then Phone on Supplier with its real id. Both draw from
        ' Supplier.SupplierName, so the valid mapping sits after the missing target.
        For Each f As String In {"StaffNo", "Phone"}
            t.DataTrans.Add(New CESType_wftDataTran With {.DtName = If(f = "Phone", "Supplier", "Staff"), .RtfNameTo = f, .RtfIdTo = If(f = "Phone", sup.Fields("Phone").Id, 1),
                            .DtNameFrom = "Supplier", .RtfNameFrom = "SupplierName", .RtfIdFrom = sup.Fields("SupplierName").Id})
        Next
        wf.Tasks.Add(t)
        Assert.True(repo.Save(wf), repo.ErrDescription)
        ' Reads the workflow back so the edited task carries its stored ids.
        wf = repo.GetFull("2")
        t = wf.Tasks.Single(Function(x) x.TName = "转填")
        Dim pressed As Boolean = False, started = Now
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 ' LastOrDefault over visible modal forms picks the most recently
                                 ' opened one, which is the top of the dialog stack.
                                 Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
                                 If top Is Nothing Then Exit Sub
                                 ' Closes any other modal, such as a message about the missing
                                 ' target. It also closes every modal once OK has been pressed or
                                 ' after 20 seconds, so the test cannot hang.
                                 If pressed OrElse Not TypeOf top Is frmDgn_wfTask OrElse (Now - started).TotalSeconds > 20 Then top.Close() : Exit Sub
                                 pressed = True
                                 ' BeginInvoke posts the click so it runs after this tick handler
                                 ' returns rather than inside it.
                                 top.BeginInvoke(New Action(Sub() CType(top.Controls.Find("CmdOk", True)(0), Button).PerformClick()))
                             End Sub
        tmr.Start()
        Dim ok As Boolean = ModMain_new.EditTask(t, False, "登记")
        tmr.Dispose()
        ' Saves only if the dialog was accepted. AndAlso skips the save otherwise.
        Dim saved As Boolean = ok AndAlso repo.Save(wf)
        Dim back As cWftDataTrans = repo.GetFull("2").Tasks.Single(Function(x) x.TName = "转填").DataTrans
        ' Cleans up before the asserts, so a failing assertion leaves no rows behind.
        repo.Delete("2")
        tr.Delete(sup)
        ModUIPubDef.LogOut(0, True)
        Assert.True(saved)
        ' Only Supplier.Phone is expected back, because the StaffNo mapping has no target on the
        ' template.
        Assert.Equal("Supplier.Phone", String.Join(",", back.Select(Function(d) d.DtName & "." & d.RtfNameTo)))
    End Sub

    ''' <summary>In the workflow designer an in-point (frmDgn_wfIn refuses a name that is no number) and a route to it with its condition (frmDgn_wfLine), saved and read back.</summary>
    <Fact>
    Public Sub InPointAndRouteAreMadeSavedAndReadBack()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New cWorkflowRepo
        repo.Connect(g_newConnState)
        repo.Delete("2")
        Dim wf As cWorkflow = repo.GetFull("2")
        wf.Tasks.Add(New cWfTask With {.TName = "登记"})
        Assert.True(repo.Save(wf), repo.ErrDescription)
        ' state counts the steps of a script. A tick advances it only when the top modal matches
        ' the expected step, and otherwise exits and waits.
        Dim state As Integer = 0, refused As Boolean = False, started = Now
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
                                 If top Is Nothing Then Exit Sub
                                 If (Now - started).TotalSeconds > 20 Then top.Close() : Exit Sub
                                 ' c throws if the named control is missing, and press posts the
                                 ' click so it runs after the tick.
                                 Dim c = Function(name As String) top.Controls.Find(name, True)(0)
                                 Dim press = Sub(name As String) top.BeginInvoke(New Action(Sub() CType(c(name), Button).PerformClick()))
                                 Dim wfForm As Boolean = TypeOf top Is frmDgn_Workflow
                                 ' Step 2 waits for a form other than frmDgn_wfIn, meaning the
                                 ' refusal of "A1". It closes that form and records the refusal.
                                 ' While frmDgn_wfIn itself is still on top, the Else branch just
                                 ' waits.
                                 If state = 2 AndAlso Not TypeOf top Is frmDgn_wfIn Then
                                     refused = True : top.Close()
                                 ElseIf wfForm AndAlso state = 0 Then
                                     press("cmdIn")
                                 ElseIf TypeOf top Is frmDgn_wfIn AndAlso (state = 1 OrElse state = 3) Then
                                     ' At step 1 the name "A1" is entered and must be refused. At
                                     ' step 3 the name "1" is entered and accepted.
                                     c("txtTaskName").Text = If(state = 1, "A1", "1") : press("CmdOk")
                                 ElseIf wfForm AndAlso state = 4 Then
                                     ' Selects items 0 and 1 as the route's ends. The final
                                     ' assertion expects 登记→1, so it relies on that item order.
                                     CType(c("cboFrom"), ComboBox).SelectedIndex = 0 : CType(c("cboTo"), ComboBox).SelectedIndex = 1 : press("cmdRoute")
                                 ElseIf TypeOf top Is frmDgn_wfLine AndAlso state = 5 Then
                                     c("txtCond").Text = "Supplier.Phone <> ''" : press("cmdOk")
                                 ElseIf wfForm AndAlso state = 6 Then
                                     press("cmdSave")
                                 ElseIf wfForm AndAlso state = 7 Then
                                     top.Close()
                                 Else
                                     Exit Sub
                                 End If
                                 state += 1
                             End Sub
        tmr.Start()
        ' Returns only after step 7 closes the designer.
        CMControl.ShowWorkFlow("2", "供应商登记")
        tmr.Dispose()
        Dim back As cWorkflow = repo.GetFull("2")
        repo.Delete("2")
        ModUIPubDef.LogOut(0, True)
        Assert.True(refused)
        ' The in-point is read back as a task named "1" of type wfTaskType_In.
        Assert.Equal(CESEnum_wfTaskType.wfTaskType_In, back.Tasks.Single(Function(t) t.TName = "1").TType)
        Dim l As cWfLink = back.Links.Single()
        Assert.Equal("登记→1:Supplier.Phone <> ''", l.From.TName & "→" & l.To.TName & ":" & l.Cond)
    End Sub

    ''' <summary>frmDgn_wfTask opened while a list it fills from cannot be read loads the rest of the task after the one error:
    ''' a task of template 1 without its template's formulas (ES_Rule renamed away) shows its name, a data-transfer task to the
    ''' seed task 填写 without that template's fields (es_v_rtfs renamed away) its message; each went on into the list it did
    ''' not get, and the load stopped there.</summary>
    <Fact>
    Public Sub TaskDialogLoadsWhenAListCannotBeRead()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dba = DBHelper.CreateDba(g_newConnState, ""), repo As New cWorkflowRepo
        repo.Connect(g_newConnState)
        Dim wf As cWorkflow = repo.GetFull("1")
        ' open renames table tab away so that one list of the dialog cannot be read, and opens the
        ' task. It restores the table name in Finally even if EditTask throws. It returns "<forms
        ' other than the task dialog>:<text of ctl>".
        Dim open = Function(t As cWfTask, tab As String, ctl As String) As String
                       Dim seen As String = Nothing, msgs As Integer = 0
                       Dim tmr As New Timer With {.Interval = 300}
                       AddHandler tmr.Tick, Sub()
                                                ' No Modal filter is used, so error messages are
                                                ' seen as well. Every visible form is closed on each
                                                ' tick, and the task dialog's control text is
                                                ' recorded just before it is closed.
                                                Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible)
                                                If top Is Nothing Then Exit Sub
                                                If TypeOf top Is frmDgn_wfTask Then seen = top.Controls.Find(ctl, True)(0).Text Else msgs += 1
                                                top.Close()
                                            End Sub
                       dba.ExecSql("rename table " & tab & " to " & tab & "_x")
                       Try
                           tmr.Start()
                           ModMain_new.EditTask(t, False)
                       Finally
                           tmr.Dispose()
                           dba.ExecSql("rename table " & tab & "_x to " & tab)
                       End Try
                       Return msgs & ":" & seen
                   End Function
        ' Points the transfer at the first task of template 1's workflow, with a notice that
        ' should appear in txtMessage1.
        Dim tran As New cWfTask With {.RtId = "1", .TName = "转填", .TType = CESEnum_wfTaskType.cesDataTranTask, .PIdNew = wf.PId, .TIdNew = wf.Tasks(0).TId}
        tran.Notices.Add(New CESType_wftNotice With {.NoticeType = 1, .NoticeSpec = "请转填"})
        Dim got As String() = {open(New cWfTask With {.RtId = "1", .TName = "登记"}, "ES_Rule", "txtTaskName"), open(tran, "es_v_rtfs", "txtMessage1")}
        ModUIPubDef.LogOut(0, True)
        ' Each case expects exactly one message, with the remaining field still loaded.
        Assert.Equal({"1:登记", "1:请转填"}, got)
    End Sub

    ''' <summary>In frmDgn_wfTask's 有效区域 grid (template 1: StaffNo, StaffName, BirthDate, Salary, all made editable, auto-commit
    ''' on), entering a field's auto-commit cell shows the editor on that cell; in the editor the left, up and down arrows move
    ''' the current cell (they took a column or a row away, or did nothing, or failed), and a text that is no number on Salary
    ''' is refused with one message and keeps the cell (the check read a row past the last and let the move go on).</summary>
    <Fact>
    Public Sub FieldEditorMovesWithTheArrowsAndRefusesANonNumber()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim t As New cWfTask With {.RtId = "1", .TName = "登记"}, seen As New List(Of String), msgs As New List(Of String)
        ' txtData_KeyDown is non-public, so it is called by reflection to feed arrow keys straight
        ' to the editor's handler.
        Dim keyDown = GetType(frmDgn_wfTask).GetMethod("txtData_KeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim driven As Boolean = False, started = Now
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible)
                                 If top Is Nothing Then Exit Sub
                                 If (Now - started).TotalSeconds > 30 Then top.Close() : Exit Sub
                                 ' Any other visible form is taken as a message: its type name is
                                 ' recorded and the form is closed.
                                 If Not TypeOf top Is frmDgn_wfTask Then msgs.Add(top.GetType().Name) : top.Close() : Exit Sub
                                 If driven Then Exit Sub
                                 driven = True
                                 ' Posting the work lets it run inside the dialog's message loop
                                 ' after this tick returns.
                                 top.BeginInvoke(New Action(Sub()
                                                                Dim c = Function(n As String) top.Controls.Find(n, True)(0)
                                                                Dim grd As Ocx11.MyGrid = c("grdFlds"), txt As Control = c("txtData")
                                                                ' at records the current row, current column, row
                                                                ' count, column count and whether the editor is
                                                                ' visible.
                                                                Dim at = Sub() seen.Add(grd.CurrentRowIndex & "," & grd.CurrentCell.ColumnIndex & "," & grd.RowCount & "," & grd.ColumnCount & "," & txt.Visible)
                                                                Dim key = Sub(k As Keys)
                                                                              Try
                                                                                  ' Invoke wraps a handler's exception in
                                                                                  ' TargetInvocationException, and GetBaseException
                                                                                  ' unwraps it so the real type is recorded.
                                                                                  keyDown.Invoke(top, {txt, New KeyEventArgs(k)})
                                                                              Catch ex As Exception
                                                                                  seen.Add(ex.GetBaseException().GetType().Name)
                                                                              End Try
                                                                              at()
                                                                          End Sub
                                                                Try
                                                                    CType(c("SSTab1"), TabControl).SelectedTab = c("P3")
                                                                    CType(c("_optDlType_1"), RadioButton).Checked = True
                                                                    CType(c("chkAutoSubmit"), CheckBox).CheckState = CheckState.Checked
                                                                    ' Sets column 4 to "True" on every row, which is
                                                                    ' what makes each field editable.
                                                                    For r As Integer = 0 To grd.RowCount - 1 : grd.Text(r, 4) = "True" : Next
                                                                    grd.CurrentCell = grd.Rows(1).Cells(7) : at()
                                                                    ' Checks that the editor sits at the displayed
                                                                    ' rectangle of cell (column 7, row 1), offset by the
                                                                    ' grid's location.
                                                                    seen.Add(CStr(txt.Location = grd.Location + New Drawing.Size(grd.GetCellDisplayRectangle(7, 1, False).Location)))
                                                                    key(Keys.Left)
                                                                    grd.CurrentCell = grd.Rows(1).Cells(7)
                                                                    key(Keys.Up)
                                                                    key(Keys.Down)
                                                                    ' Row 3 is the last of the 4 rows. A non-number
                                                                    ' there must be refused without moving the current
                                                                    ' cell.
                                                                    grd.CurrentCell = grd.Rows(3).Cells(7) : txt.Text = "abc"
                                                                    key(Keys.Up)
                                                                Catch ex As Exception
                                                                    seen.Add(ex.Message)
                                                                End Try
                                                                txt.Text = "" : top.Close()
                                                            End Sub))
                             End Sub
        tmr.Start()
        ModMain_new.EditTask(t, True)
        tmr.Dispose()
        ModUIPubDef.LogOut(0, True)
        ' Traced: entering (1,7) shows the editor. Left goes to (1,6) and hides it. Up goes to
        ' (0,7) and Down back to (1,7). Up on row 3 with "abc" stays at (3,7) with the editor
        ' still shown.
        Assert.Equal({"1,7,4,9,True", "True", "1,6,4,9,False", "0,7,4,9,True", "1,7,4,9,True", "3,7,4,9,True"}, seen)
        ' Exactly one message is expected, the refusal of "abc", and it must not be the generic
        ' error form.
        Assert.Equal(1, msgs.Count)
        Assert.DoesNotContain("frmPub_EchoError", msgs)
    End Sub
End Class
