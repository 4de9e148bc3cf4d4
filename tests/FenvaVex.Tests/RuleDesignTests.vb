' Drives the rule-design dialogs from start to end against the test database. Each test signs in
' and deletes rules left under its test name by an earlier run. It then shows a modal dialog while
' a WinForms timer, ticking inside that dialog's message loop, fills controls and presses buttons
' one step at a time. Controls are reached by name (C) or, when private or nested, by reflection
' (P). Clicks are posted with BeginInvoke, so the tick returns before any form the click opens
' starts its own loop. After the dialog returns, the saved rule is read back through its
' repository and then deleted.
Imports CLDBCommon
Imports FenvaVex

''' <summary>An update rule made in frmDgn_RuleUpd (with the workflow task it runs in), saved, and read back into the dialog.</summary>
Public Class RuleDesignTests
    ''' <summary>
    ''' Returns the first visible open form of type T, or Nothing; the Visible test skips a form of
    ''' that type that is loaded but not showing, so a tick sees only the dialog that is actually
    ''' up.
    ''' </summary>
    Private Shared Function Open(Of T As Form)() As T
        For Each frm As Form In Application.OpenForms
            If TypeOf frm Is T AndAlso frm.Visible Then Return CType(frm, T)
        Next
        Return Nothing
    End Function

    ''' <summary>Shows the dialog; a timer runs each step, one a tick, on the open dialog (and the message box it opened); the dialog's result.</summary>
    Private Shared Function Run(ByVal show As Func(Of DialogResult), ByVal ParamArray steps() As Action(Of Form)) As DialogResult
        ' i counts the steps already started; the tick lambda captures it, and the last assertion
        ' compares it with steps.Length, so a dialog that closed before every step ran fails the
        ' test.
        Dim i As Integer = 0
        ' A Forms timer ticks on the UI thread, so its handler runs inside the message loop of the
        ' dialog that show() opens and can touch its controls directly.
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 Dim f = Open(Of frmDgn_RuleUpd)()
                                 ' The first ticks may come before the dialog is shown, and later
                                 ' ones after it closed; both do nothing.
                                 If f Is Nothing Then Exit Sub
                                 ' Any other visible modal form, such as the one a refused OK
                                 ' opens, is closed first and the tick ends, so a step never runs
                                 ' while such a form covers the dialog.
                                 For Each o As Form In Application.OpenForms
                                     If o IsNot f AndAlso o.Visible AndAlso o.Modal Then o.Close() : Exit Sub
                                 Next
                                 ' After the last step, ticks keep running but only close extra
                                 ' modal forms.
                                 If i >= steps.Length Then Exit Sub
                                 ' i is advanced before the step runs, so a tick that comes while
                                 ' the step is still pumping messages cannot run the same step
                                 ' again.
                                 i += 1
                                 steps(i - 1)(f)
                             End Sub
        tmr.Start()
        ' show() blocks until the dialog closes; assigning the function name sets the result while
        ' the lines below still run.
        Run = show()
        ' Disposing stops the ticks, so they cannot act on forms of a later test.
        tmr.Dispose()
        Assert.Equal(steps.Length, i)
    End Function

    ''' <summary>
    ''' Posts cmdOk's click to the form's queue, so the tick handler returns first and a refusal
    ''' form the click opens does not block the timer.
    ''' </summary>
    Private Shared Sub Click(ByVal f As Form)
        f.BeginInvoke(New Action(Sub() C(Of Button)(f, "cmdOk").PerformClick()))
    End Sub

    ''' <summary>
    ''' Looks only among the form's direct children, so a control inside a panel is not found this
    ''' way; a missing name returns Nothing.
    ''' </summary>
    Private Shared Function C(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls(name), T)
    End Function

    ''' <summary>
    ''' Two dialog runs: the first makes a new rule (its first OK is refused for lack of a name) and
    ''' saves it, and the second reopens it by id to check what the dialog shows.
    ''' </summary>
    <Fact>
    Public Sub UpdateRuleIsSavedAndReadBack()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New cRuleUpdRepo
        repo.Connect(g_newConnState)
        ' Clears rules of template 1 named t_加薪, so the rule saved below is the only one with that
        ' name.
        For Each r In repo.GetAll(New CESType_FilterRule With {.rtIds = "1", .Names = "t_加薪"}) : repo.Delete(r.RuleId) : Next
        ' ShowAndReturn fills saved through its last parameter; its RuleId is then used to read
        ' the rule back and to reopen it.
        Dim saved As cRuleBase = Nothing
        Dim wf As New cWorkflowRepo   ' the template's tasks, as the formulas list hands them on (填写, 审批)
        wf.Connect(g_newConnState, "", "")
        ' These tasks go to the dialog's task grid; row 1 of that grid is the task checked in the
        ' second step.
        Dim tasks = wf.GetWftsUserCanOperator("1")
        Dim res = Run(Function() New frmDgn_RuleUpd().ShowAndReturn("", "1", True, tasks, False, saved),
                      Sub(f)
                          C(Of ComboBox)(f, "cboTarget").SelectedItem = "Staff"
                          C(Of DataGridView)(f, "grdFld").Rows.Add("Salary", "Salary+1")
                          ' This click is refused; Run's next tick closes the refusal form before
                          ' the second step runs.
                          Click(f)       ' no name: refused with a message, the dialog stays open
                      End Sub,
                      Sub(f)
                          C(Of TextBox)(f, "txtName").Text = "t_加薪"
                          ' Item 1 of chkOp is ticked as the rule's operation.
                          C(Of CheckedListBox)(f, "chkOp").SetItemChecked(1, True)
                          f.Controls.OfType(Of Ocx11.MyGrid)().First().Checked(1) = True     ' the task 审批
                          Click(f)
                      End Sub)
        Assert.Equal(DialogResult.OK, res)
        Dim back = repo.GetOne(saved.RuleId)
        Assert.Equal("Staff", back.DestTab)
        Assert.Contains("Salary+1", back.UpdSpec)
        ' WftIds and WftNames joined give "2:审批": the checked task is kept with id 2.
        Assert.Equal("2:审批", back.WftIds & ":" & back.WftNames)
        Dim cells As String = ""
        ' Nothing is passed for the saved rule because this run closes the dialog without saving.
        Run(Function() New frmDgn_RuleUpd().ShowAndReturn(saved.RuleId, "1", True, tasks, False, Nothing),
            Sub(f)
                Dim g = C(Of DataGridView)(f, "grdFld"), t = f.Controls.OfType(Of Ocx11.MyGrid)().First()
                ' Joins the first field row, the name, row 0 of the task grid with its check
                ' state, and the title into one string, so a single assertion compares them all;
                ' the task saved now stands in row 0, checked.
                cells = CStr(g.Rows(0).Cells(0).Value) & "=" & CStr(g.Rows(0).Cells(1).Value) & ";" & C(Of TextBox)(f, "txtName").Text & ";" & t.Text(0, 1) & t.Checked(0) & ";" & f.Text
                ' Closing without OK returns from ShowAndReturn; Run then checks that its single
                ' step ran.
                f.Close()
            End Sub)
        Assert.Equal("Salary=Salary+1;t_加薪;审批True;回写公式(修改)", cells)   ' its title names no template: none is given
        repo.Delete(saved.RuleId)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>
    ''' VB compiles a WithEvents control as a property over a hidden field, so designer controls are
    ''' read with GetProperty; a name with no such property makes GetProperty return Nothing and the
    ''' call fail.
    ''' </summary>
    Private Shared Function P(ByVal f As Form, ByVal name As String) As Object
        Return f.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    ''' <summary>A template's formulas listed (CMControl.ShowRules) and a fetch rule test-run: its input and the form's field asked for, its rows shown.</summary>
    <Fact>
    Public Sub RulesAreListedAndAFetchRuleRuns()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New cRuleQryRepo
        repo.Connect(g_newConnState)
        For Each r In repo.GetAll(New CESType_FilterRule With {.rtIds = "1", .Names = "t_低薪"}) : repo.Delete(r.RuleId) : Next
        ' Seeds the fetch rule straight through the repository: on table Staff it returns
        ' StaffName, sorted by StaffNo, under a condition with a value asked at run time
        ' ({?max:1}) and one taken from the form (员工.StaffNo); &lt; and &gt; are XML escapes for <
        ' and >.
        Dim q As New cRuleQry With {.RtId = "1", .RuleName = "t_低薪", .Op = "7", .RuleSpec = "<q t=""Staff"" f=""StaffName"" s=""StaffNo"" c=""Salary &lt; {?max:1} and StaffNo like 'S00%' and StaffNo &lt;&gt; 员工.StaffNo""/>"}
        Assert.True(repo.Add(q), repo.ErrDescription)
        ' state steps 0 (list open) to 1 (run pressed) to 2 (input filled); listed gathers the
        ' rule names shown, shown gathers the result rows, and typed records that the input cell
        ' accepted editing.
        Dim listed As String = "", shown As String = "", started = Now, state = 0, typed = False
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 ' After 20 seconds every form is closed, so ShowRules returns and
                                 ' the assertions fail instead of the run hanging; ToList copies
                                 ' the collection because closing forms changes it.
                                 If (Now - started).TotalSeconds > 20 Then
                                     For Each o In Application.OpenForms.Cast(Of Form).ToList() : o.Close() : Next
                                     Exit Sub
                                 End If
                                 ' All three forms are looked up on each tick, and the branches
                                 ' test the innermost first: results, then input, then the list
                                 ' that stays open under them.
                                 Dim inp = Open(Of frmRun_RuleInput)(), res = Open(Of frmPub_DataGrid)(), lst = Open(Of frmDgn_Rules)()
                                 If res IsNot Nothing Then
                                     Dim g = CType(P(res, "Grid"), Ocx11.MyGrid)
                                     ' Column 1 of every result row is appended with ";" before
                                     ' the result form is closed.
                                     For i = 0 To g.RowCount - 1 : shown &= g.Text(i, 1) & ";" : Next
                                     res.Close()
                                 ElseIf inp IsNot Nothing AndAlso state = 1 Then
                                     ' state becomes 2 at once, so later ticks while the input
                                     ' form is still up do nothing to it.
                                     state = 2
                                     Dim g = CType(P(inp, "grd"), Ocx11.MyGrid)
                                     g.CurrentCell = g.Rows(0).Cells(1)
                                     ' typed becomes True if the cell was already being edited or
                                     ' BeginEdit succeeds; EndEdit commits before the values are
                                     ' set.
                                     typed = g.IsCurrentCellInEditMode OrElse g.BeginEdit(True) : g.EndEdit()   ' a value is typed in (its column was a pop cell)
                                     g.Text(0, 2) = "S001"   ' the form's field (a text field: its TimeFmt was "")
                                     ' Row 1 column 2 takes the value for max; the result then
                                     ' holds staff with Salary below 9000, not the form's own
                                     ' S001.
                                     CType(P(inp, "grd"), Ocx11.MyGrid).Text(1, 2) = "9000"
                                     inp.BeginInvoke(New Action(Sub() CType(P(inp, "btnOk"), Button).PerformClick()))
                                 ElseIf lst IsNot Nothing AndAlso state = 0 Then
                                     state = 1
                                     Dim g = CType(P(lst, "grd"), Ocx11.MyGrid)
                                     For i = 0 To g.RowCount - 1
                                         listed &= g.Text(i, 1) & ";"
                                         ' The rule to run is made the current row, so cmdExec
                                         ' runs it.
                                         If g.Text(i, 1) = "t_低薪" Then g.CurrentCell = g.Rows(i).Cells(1)
                                     Next
                                     lst.BeginInvoke(New Action(Sub() CType(P(lst, "cmdExec"), Button).PerformClick()))
                                 ElseIf lst IsNot Nothing AndAlso state = 2 AndAlso shown <> "" Then
                                     lst.Close()
                                 End If
                             End Sub
        tmr.Start()
        ' With True, this call returns only after the list closes; the whole tick sequence runs
        ' inside it.
        CMControl.ShowRules("1", "员工登记", True)
        tmr.Dispose()
        ' Cleanup comes before the assertions, so a failing assertion leaves no seeded rule
        ' behind.
        repo.Delete(q.RuleId)
        ModUIPubDef.LogOut(0, True)
        ' 取员工 is a rule already present in the test database for template 1.
        Assert.Contains("取员工;", listed)
        Assert.Contains("t_低薪;", listed)
        ' the seeded staff under 9000 other than S001 (the add-in's tests may save more cases at the same time)
        Assert.True(typed)
        Assert.Contains("王五;", shown)
        Assert.DoesNotContain("张三", shown)
    End Sub

    ''' <summary>The formulas listed from the add-in's template book (FenvaVexOperator.ShowRules: not modal, over the Excel window) close without an error.</summary>
    <Fact>
    Public Sub RulesShownFromTheAddinCloseWithoutAnError()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' A plain form titled Excel is shown and its handle is handed to AppInstance, so ShowRules
        ' with False has a window to show its list over.
        Dim excel As New Form With {.Text = "Excel"}
        excel.Show()
        AppInstance.SetNewHwndInExcel2013(CInt(excel.Handle))
        Dim errors As Integer = 0
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 ' Each tick counts and closes every error form, so errors stays 0
                                 ' only if none appeared.
                                 For Each e In Application.OpenForms.OfType(Of frmPub_EchoError).ToList() : errors += 1 : e.Close() : Next
                             End Sub
        tmr.Start()
        ' With False, ShowRules returns while the list is still open, so it is found and closed
        ' here.
        CMControl.ShowRules("1", "员工登记", False)
        Dim lst = Open(Of frmDgn_Rules)()
        If lst IsNot Nothing Then lst.Close()
        ' Pumps messages for about two seconds, so an error raised while the list closes appears
        ' and the timer counts it.
        For i = 1 To 20 : Application.DoEvents() : Threading.Thread.Sleep(100) : Next
        tmr.Dispose()
        ' The handle is reset to 0, so later tests do not show forms over a closed window.
        AppInstance.SetNewHwndInExcel2013(0)
        excel.Close()
        ModUIPubDef.LogOut(0, True)
        Assert.NotNull(lst)
        Assert.Equal(0, errors)
    End Sub

    ''' <summary>
    ''' Like Click, but the button is found through P, so private and nested buttons can be pressed
    ''' too.
    ''' </summary>
    Private Shared Sub Press(ByVal f As Form, ByVal name As String)
        f.BeginInvoke(New Action(Sub() CType(P(f, name), Button).PerformClick()))
    End Sub

    ''' <summary>A stored-procedure formula made in its dialogs: the procedure's parameters read from the database, one given a value, the output one
    ''' a field to fill (the fetch kind, esDBProxy = etQuery, maps them); an empty name refused.</summary>
    <Fact>
    Public Sub ProcedureRuleIsMadeFromTheDatabasesParameters()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New cRuleProceduresRepo
        repo.Connect(g_newConnState)
        ' Clears procedure rules named t_人数 in template 1 from earlier runs.
        For Each r In repo.GetList(New CESType_FilterRule With {.rtIds = "1", .Names = "t_人数"}) : repo.Delete(r.RuleId) : Next
        ' state goes from 0 (parameter form open) through 1 (parameters requested), 2 (parameters
        ' set), 3 (OK pressed without a name) to 4 (named and saved); refused records that a
        ' refusal form appeared.
        Dim started = Now, state = 0, refused = False
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 If (Now - started).TotalSeconds > 20 Then
                                     For Each o In Application.OpenForms.Cast(Of Form).ToList() : o.Close() : Next
                                     Exit Sub
                                 End If
                                 Dim fld = Open(Of frmDgn_RuleProcedure_Fld)(), dlg = Open(Of frmDgn_RuleProcedure)()
                                 ' Any visible form other than the two dialogs is treated as the
                                 ' refusal and closed.
                                 Dim err = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Visible AndAlso o IsNot dlg AndAlso o IsNot fld)
                                 If err IsNot Nothing Then
                                     refused = True : err.Close()
                                 ElseIf fld IsNot Nothing AndAlso state = 0 Then
                                     state = 1
                                     CType(P(fld, "txtProcedureName"), Control).Text = "p_StaffCount"
                                     Press(fld, "btnGetSqlObjectInfo")
                                 ElseIf fld IsNot Nothing AndAlso state = 1 AndAlso CType(P(fld, "grdParam"), Ocx11.MyGrid).RowCount = 2 Then
                                     state = 2
                                     ' Column 6 of row 0 becomes the input parameter's value, read
                                     ' back as ParamSet(0).InputExpr.
                                     CType(P(fld, "grdParam"), Ocx11.MyGrid).Text(0, 6) = "8000"
                                     ' Rewrites row 1 as parameter cnt; the assertions below read
                                     ' it back as an output that fills field 4.
                                     CType(P(fld, "grdParam"), Ocx11.MyGrid).SetRow(1, "cnt", "int", 0, 0, "1", "", "Salary", 4, 1)
                                     Press(fld, "cmdOk")
                                 ElseIf fld Is Nothing AndAlso dlg IsNot Nothing AndAlso state = 2 Then
                                     state = 3
                                     Press(dlg, "cmdOk")           ' no name: refused
                                 ElseIf dlg IsNot Nothing AndAlso state = 3 AndAlso refused Then
                                     state = 4
                                     CType(P(dlg, "txtRuleName"), Control).Text = "t_人数"
                                     CType(P(dlg, "_chkop_0"), CheckBox).Checked = True
                                     Press(dlg, "cmdOk")
                                 End If
                             End Sub
        tmr.Start()
        Dim saved As cRuleBase = Nothing
        Dim res = New frmDgn_RuleProcedure().ShowAndReturn("", KeepDB.Enum_RuleType.esDBProxy, "1", "员工登记", False, Nothing, False, saved)
        tmr.Dispose()
        ' Read back by name and deleted before the assertions, so the database is cleared even
        ' when they fail.
        Dim back = repo.GetList(New CESType_FilterRule With {.rtIds = "1", .Names = "t_人数"})
        If back.Count > 0 Then repo.Delete(back(0).RuleId)
        ModUIPubDef.LogOut(0, True)
        Assert.Equal(DialogResult.OK, res)
        Assert.True(refused)
        Assert.Equal("p_StaffCount", back(0).SqlObjectInfo.Name)
        Assert.Equal("8000", back(0).ParamSet(0).InputExpr)
        Assert.True(back(0).ParamSet(1).IsOutput)
        Assert.Equal(4, back(0).ParamSet(1).FillItem.RtfIdDest)
    End Sub

    ''' <summary>The other stored-procedure kind (eRuleProcedureExec, 执行存储过程/函数) shows its page of when it runs (the page left after Load removed the first one; it stayed hidden under Mono).</summary>
    <Fact>
    Public Sub ProcedureRuleOfTheOtherKindShowsWhenItRuns()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim shown As Boolean = False
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 Dim dlg = Open(Of frmDgn_RuleProcedure)()
                                 ' The most recently listed other modal form is closed first: the
                                 ' empty procedure picker this kind opens, and the message that
                                 ' follows it.
                                 Dim other = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Visible AndAlso o.Modal AndAlso o IsNot dlg)
                                 If other IsNot Nothing Then
                                     other.Close()             ' the procedure picker left empty, and its message
                                 ElseIf dlg IsNot Nothing Then
                                     ' Once only the dialog is up, the visibility of TabPage2 is
                                     ' recorded and the dialog closed.
                                     shown = CType(P(dlg, "TabPage2"), TabPage).Visible
                                     dlg.Close()
                                 End If
                             End Sub
        tmr.Start()
        ' VB needs Call to start a statement with a New expression.
        Call New frmDgn_RuleProcedure().ShowAndReturn("", KeepDB.Enum_RuleType.eRuleProcedureExec, "1", "员工登记", False, Nothing, False, Nothing)
        tmr.Dispose()
        ModUIPubDef.LogOut(0, True)
        Assert.True(shown)
    End Sub

    ''' <summary>A WebApi reader formula made in its dialogs: the WebApi picked, the value it sends, the field its answer fills.</summary>
    <Fact>
    Public Sub WebApiRuleIsMadeInItsDialogs()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New cRuleWebApiReaderRepo
        repo.Connect(g_newConnState)
        For Each r In repo.GetAll(New CESType_FilterRule With {.rtIds = "1", .Names = "t_员工信息"}) : repo.Delete(r.RuleId) : Next
        ' state counts the ticks that acted; the main dialog acts at 1, 3, 5 and 7, and the
        ' sub-dialogs it opens take 2, 4 and 6 in between.
        Dim started = Now, state = 0
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 If (Now - started).TotalSeconds > 20 Then
                                     For Each o In Application.OpenForms.Cast(Of Form).ToList() : o.Close() : Next
                                     Exit Sub
                                 End If
                                 ' Sub-dialogs are tested before the main dialog, which stays
                                 ' visible under them.
                                 Dim sel As Form = Open(Of frmDgn_SelectWebApi)(), fill As Form = Open(Of frmDgn_RuleWebApi_Fill)(), fld As Form = Open(Of frmDgn_RuleQry_Fld)(), dlg As Form = Open(Of frmDgn_RuleWebApiReader)()
                                 If sel IsNot Nothing Then
                                     state += 1 : Press(sel, "cmdOk")
                                 ElseIf fill IsNot Nothing Then
                                     state += 1
                                     ' The fill form keeps its grids in the private array
                                     ' m_arrGrid; row 0 of the first grid takes the expression
                                     ' read back as FillMannerReq(0).Expr.
                                     Dim g = CType(fill.GetType().GetField("m_arrGrid", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(fill), Ocx11.MyGrid())(0)
                                     g.Text(0, 1) = "员工.StaffNo"
                                     Press(fill, "cmdOk")
                                 ElseIf fld IsNot Nothing Then
                                     state += 1
                                     ' Row 1 of the field grid is StaffName; its value data.name
                                     ' is read back as FillManner(0).
                                     CType(fld.Controls("grd"), DataGridView).Rows(1).Cells(1).Value = "data.name"
                                     Press(fld, "cmdOk")
                                 ElseIf dlg IsNot Nothing Then
                                     state += 1
                                     If state = 1 Then Press(dlg, "cmdSelApi")
                                     If state = 3 Then Press(dlg, "cmdSetManner")
                                     If state = 5 Then Press(dlg, "cmdSelFld")
                                     If state = 7 Then
                                         CType(P(dlg, "txtRuleName"), Control).Text = "t_员工信息"
                                         CType(P(dlg, "_chkop_0"), CheckBox).Checked = True
                                         Press(dlg, "cmdOk")
                                     End If
                                 End If
                             End Sub
        tmr.Start()
        Dim res = New frmDgn_RuleWebApiReader().ShowAndReturn("", "1", "员工登记", False, Nothing, False, Nothing)
        tmr.Dispose()
        Dim back = repo.GetAll(New CESType_FilterRule With {.rtIds = "1", .Names = "t_员工信息"})
        If back.Count > 0 Then repo.Delete(back(0).RuleId)
        ModUIPubDef.LogOut(0, True)
        Assert.Equal(DialogResult.OK, res)
        ' The picker's OK took its default choice, the WebApi with id 1.
        Assert.Equal(1, back(0).WebApiIdDest)
        Assert.Equal("员工.StaffNo", back(0).FillMannerReq(0).Expr)
        Assert.Equal("StaffName=data.name", back(0).FillManner(0).FldName & "=" & back(0).FillManner(0).Expr)
    End Sub
End Class
