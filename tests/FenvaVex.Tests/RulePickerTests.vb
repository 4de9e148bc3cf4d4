' Tests the pickers and sub-editors that the formula dialogs open, each by driving a real dialog
' against the test database. Drive shows the dialog while a 300 ms timer hands the most recent
' visible modal form to a handler. The handler tests the form's type and a state counter, so each
' sub-dialog is handled once and the main dialog resumes where it left off after the sub-dialog
' closes. M reaches private controls and fields by reflection through the form's base types, and
' Press posts button clicks. Fields placed in templates and WebApi rows written by a test are
' removed again before it ends.
Imports CLDBCommon
Imports FenvaVex

''' <summary>The formula dialogs' pickers (sort, fill, table, template) and a query column's hyperlink.</summary>
Public Class RulePickerTests
    ''' <summary>Runs show(); every 300 ms act gets the topmost open dialog; after 20 s every form is closed (the test then fails).</summary>
    Private Shared Function Drive(ByVal show As Func(Of DialogResult), ByVal act As Action(Of Form)) As DialogResult
        Dim started = Now
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 ' After 20 seconds every form is closed, so show() returns and
                                 ' the test's assertions fail instead of hanging; ToList copies
                                 ' because closing changes OpenForms.
                                 If (Now - started).TotalSeconds > 20 Then
                                     For Each o In Application.OpenForms.Cast(Of Form).ToList() : o.Close() : Next
                                     Exit Sub
                                 End If
                                 ' OpenForms lists forms in the order they opened, so the last
                                 ' visible modal one is the dialog that currently takes input.
                                 Dim top = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Visible AndAlso o.Modal)
                                 If top IsNot Nothing Then act(top)
                             End Sub
        tmr.Start()
        ' show() blocks; every act call runs inside its message loop.
        Drive = show()
        tmr.Dispose()
    End Function

    ''' <summary>A control or field of form f (or of its base forms) by name.</summary>
    Private Shared Function M(ByVal f As Object, ByVal name As String) As Object
        ' DeclaredOnly makes each lookup search one type; the loop then walks BaseType, so a
        ' member declared on a base form is still found.
        Const bf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly
        Dim t = f.GetType()
        Do While t IsNot Nothing
            ' Properties are tried first because WithEvents controls are properties; plain fields
            ' such as m_oRule or m_arrGrid fall through to GetField.
            Dim p = t.GetProperty(name, bf)
            If p IsNot Nothing Then Return p.GetValue(f)
            Dim fi = t.GetField(name, bf)
            If fi IsNot Nothing Then Return fi.GetValue(f)
            t = t.BaseType
        Loop
        ' No type in the chain declares the name, so callers get Nothing.
        Return Nothing
    End Function

    ''' <summary>Signs in as the administrator.</summary>
    Private Shared Sub Login()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
    End Sub

    Private Shared Sub Press(ByVal f As Form, ByVal name As String)
        ' The click is posted, so the tick returns before any modal form the click opens runs its
        ' loop.
        f.BeginInvoke(New Action(Sub() CType(M(f, name), Button).PerformClick()))
    End Sub

    ''' <summary>A fetch rule's sort edited in frmDgn_RuleQry_SortFlds and its fill in frmDgn_RuleQuery_Fld_Simple, saved into its spec.</summary>
    <Fact>
    Public Sub FetchRuleSortAndFillArePicked()
        Login()
        Dim repo As New cRuleQryRepo
        repo.Connect(g_newConnState)
        For Each r In repo.GetAll(New CESType_FilterRule With {.rtIds = "1", .Names = "t_排序"}) : repo.Delete(r.RuleId) : Next
        ' state goes from 0 to 5: sort text typed and the sort editor opened, editor OK, sort read
        ' back and the fill editor opened, fill set, then the rule named and saved.
        Dim state = 0, sortBack = "", saved As cRuleBase = Nothing, saveAs = False
        Dim res = Drive(Function() New frmDgn_RuleQry().ShowAndReturn("", "1", "员工登记", False, Nothing, "", False, saveAs, saved),
                        Sub(top)
                            ' The state test makes the sort editor's OK be pressed once, even if
                            ' the editor is still up on the next tick.
                            If TypeOf top Is frmDgn_RuleQry_SortFlds AndAlso state = 1 Then
                                state = 2 : Press(top, "cmdOk")
                            ElseIf TypeOf top Is frmDgn_RuleQuery_Fld_Simple AndAlso state = 3 Then
                                state = 4
                                ' Row 1 column 2 of the destination grid takes Staff.StaffName,
                                ' which the spec keeps as f="StaffName".
                                CType(M(top, "grdDest"), Ocx11.MyGrid).Text(1, 2) = "Staff.StaffName"
                                Press(top, "btnOk")
                            ElseIf TypeOf top Is frmDgn_RuleQry Then
                                If state = 0 Then
                                    CType(M(top, "cboTarget"), ComboBox).SelectedItem = "Staff"
                                    ' "Salary desc" typed here comes back from the sort editor
                                    ' qualified as "Staff.Salary desc".
                                    CType(M(top, "txtExtra"), TextBox).Text = "Salary desc"
                                    state = 1 : Press(top, "cmdExtra")
                                ElseIf state = 2 Then
                                    sortBack = CType(M(top, "txtExtra"), TextBox).Text
                                    state = 3 : Press(top, "cmdTarget2")
                                ElseIf state = 4 Then
                                    CType(M(top, "txtName"), TextBox).Text = "t_排序"
                                    CType(M(top, "chkOp"), CheckedListBox).SetItemChecked(1, True)
                                    state = 5 : Press(top, "cmdOk")
                                End If
                            End If
                        End Sub)
        ModUIPubDef.LogOut(0, True)
        Assert.Equal(DialogResult.OK, res)
        ' Read back before being deleted, so the assertions check the stored spec.
        Dim back = repo.GetOne(saved.RuleId)
        repo.Delete(saved.RuleId)
        Assert.Equal("Staff.Salary desc", sortBack)
        Assert.Contains("f=""StaffName""", back.RuleSpec)
        Assert.Contains("s=""Staff.Salary desc""", back.RuleSpec)
    End Sub

    ''' <summary>Delete (popClear) on the sort's field cell in frmDgn_RuleQry_SortFlds empties it, so OK gives the fetch rule no sort
    ''' (it wrote column 0, Cells(-1), and threw; the sort stayed).</summary>
    <Fact>
    Public Sub FetchRuleSortFieldIsClearedByDelete()
        Login()
        ' sortBack starts as Nothing, so the test fails if the main dialog is never resumed to
        ' read it.
        Dim state = 0, sortBack As String = Nothing, thrown = "", saveAs = False
        Drive(Function() New frmDgn_RuleQry().ShowAndReturn("", "1", "员工登记", False, Nothing, "", False, saveAs, Nothing),
              Sub(top)
                  If TypeOf top Is frmDgn_RuleQry_SortFlds AndAlso state = 1 Then
                      state = 2
                      Dim grd = CType(M(top, "grd"), Ocx11.MyGrid)
                      ' The sort row's field cell is made current, as a user would select it
                      ' before pressing Delete.
                      grd.CurrentCell = grd.Rows(0).Cells(grd.ColumnIndex(2)) ' 列名: Salary
                      Try
                          ' OnKeyDown is protected, so it is invoked by reflection to run the
                          ' grid's own Delete handling; an exception arrives wrapped, and
                          ' GetBaseException gives the inner message.
                          GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grd, {New KeyEventArgs(Keys.Delete)})
                      Catch ex As Exception
                          thrown = ex.GetBaseException().Message
                      End Try
                      ' OK is pressed even after an exception, so the main dialog resumes and the
                      ' test can end.
                      Press(top, "cmdOk")
                  ElseIf TypeOf top Is frmDgn_RuleQry Then
                      If state = 0 Then
                          CType(M(top, "cboTarget"), ComboBox).SelectedItem = "Staff"
                          CType(M(top, "txtExtra"), TextBox).Text = "Salary desc"
                          state = 1 : Press(top, "cmdExtra")
                      ElseIf state = 2 Then
                          sortBack = CType(M(top, "txtExtra"), TextBox).Text
                          ' Closing without OK saves nothing; only the text the sort editor left
                          ' is checked.
                          state = 3 : top.Close()
                      End If
                  End If
              End Sub)
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("", thrown)
        Assert.Equal("", sortBack)
    End Sub

    ''' <summary>A fetch rule's dialog does not offer 定时执行: its rule (cRuleQry) keeps no interval to run by.</summary>
    <Fact>
    Public Sub FetchRuleDialogOffersNoTimedRun()
        Login()
        Dim codes As List(Of Integer) = Nothing, saveAs = False
        Drive(Function() New frmDgn_RuleQry().ShowAndReturn("", "1", "员工登记", False, Nothing, "", False, saveAs, Nothing),
              Sub(top)
                  ' chkOp's Tag holds the list of operation codes behind its items; the first tick
                  ' reads it and closes the dialog.
                  codes = CType(CType(M(top, "chkOp"), CheckedListBox).Tag, List(Of Integer))
                  top.Close()
              End Sub)
        ModUIPubDef.LogOut(0, True)
        Assert.DoesNotContain(CInt(enumRuleOP.enumRule_Change_beTimeJudgeStart), codes)
    End Sub

    ''' <summary>Signed in in a new process (the designer tab never shown), 插入明细's "..." (frmDgn_Rule_TableOnTmp) lists
    ''' the templates: GetMenuOfDesigner reads the session's access rules (g_oAclRule).</summary>
    <Fact>
    Public Sub DetailRulePickerListsTemplatesBeforeTheDesignerTab()
        ' g_oAclRule is cleared before sign-in, so the picker must get the access rules without
        ' the designer tab having loaded them.
        g_oAclRule = Nothing
        Login()
        Dim state = 0, nodes = 0, saveAs = False
        Drive(Function() New frmDgn_RuleDet().ShowAndReturn("", "1", "员工登记", False, Nothing, KeepDB.Enum_RuleType.RTypeDgn_PutDT, saveAs, Nothing),
              Sub(top)
                  If TypeOf top Is frmDgn_Rule_TableOnTmp Then
                      ' Counts the children of the first root node, that is, the templates listed.
                      nodes = CType(M(top, "tv"), TreeView).Nodes(0).Nodes.Count : top.Close()
                  ElseIf TypeOf top Is frmDgn_RuleDet Then
                      ' The picker is opened once, at state 0; any later tick on the main dialog
                      ' closes it.
                      If state = 0 Then state = 1 : Press(top, "cmdTarget") Else top.Close()
                  Else
                      ' Any other form is closed so Drive returns; nodes stays 0 and the assertion
                      ' fails.
                      top.Close()     ' the picker's error
                  End If
              End Sub)
        ModUIPubDef.LogOut(0, True)
        Assert.True(nodes > 0)
    End Sub

    ''' <summary>A detail table on two templates (Supplier by row on 员工登记 and on 供应商登记) picked in 删除明细's "..." with
    ''' 供应商登记: the rule keeps that template, and reopened, its picker opens on it.</summary>
    <Fact>
    Public Sub DetailRuleKeepsTheTemplatePickedWithItsTable()
        Login()
        Dim r As New ESRtTableRepo, back As New cRuleDelDetailRepo
        r.Connect(g_newConnState) : back.Connect(g_newConnState)
        For Each x In back.GetAll(New CESType_FilterRule With {.rtIds = "1", .Names = "t_两模板"}) : back.Delete(x.RuleId) : Next
        ' The same detail table Supplier is placed on templates 1 and 2, so the picker lists it
        ' under both.
        For Each rtId In {"1", "2"} : r.PlaceFields(rtId, 2, 1, "Sheet1", {New Object() {5, 8, 2, 9, 2, "B8:B9"}}, 2) : Next
        ' saved is set by the first pass and used by the second to reopen the same rule.
        Dim state = 0, node = "", saveAs = False, saved As cRuleBase = Nothing
        For Each pass In {"pick", "reopen"}
            state = 0
            ' The first pass opens a new rule (empty id), the second reopens the saved one.
            Drive(Function() New frmDgn_RuleDet().ShowAndReturn(If(saved Is Nothing, "", saved.RuleId), "1", "员工登记", False, Nothing, KeepDB.Enum_RuleType.RTypeDgn_PutDtDelOneGrp, saveAs, saved),
                  Sub(top)
                      If TypeOf top Is frmDgn_Rule_TableOnTmp AndAlso state = 1 Then
                          Dim g = CType(M(top, "grd"), Ocx11.MyGrid)
                          ' The tree's selected node is recorded on each pass; the value asserted
                          ' is the one from the reopen pass.
                          node = CType(M(top, "tv"), TreeView).SelectedNode?.Name
                          ' Only on the pick pass is the row of template 供应商登记 entered, by calling
                          ' the row-enter handler a real row change would fire.
                          If pass = "pick" Then top.GetType().GetMethod("grd_RowEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(top, {g, New DataGridViewCellEventArgs(0, g.FindRow(2, "供应商登记", 0))})
                          ' The pick pass confirms with OK; the reopen pass cancels, so the rule's
                          ' template is not changed then.
                          state = 2 : Press(top, If(pass = "pick", "cmdOk", "cmdCancel"))
                      ElseIf TypeOf top Is frmDgn_RuleDet Then
                          If state = 0 Then state = 1 : Press(top, "cmdTarget")
                          ' Runs after the picker has closed; both passes name the rule, tick item
                          ' 3 and save, the second pass saving the same rule again.
                          If state = 2 Then CType(M(top, "txtName"), TextBox).Text = "t_两模板" : CType(M(top, "chkOp"), CheckedListBox).SetItemChecked(3, True) : state = 3 : Press(top, "cmdOk")
                      End If
                  End Sub)
        Next
        Dim kept = back.GetOne(saved.RuleId)
        back.Delete(saved.RuleId)
        ' The placed Supplier table is looked up by name in each template's tables and removed.
        For Each rtId In {"1", "2"} : r.Delete(r.GetAll(rtId, False)("Supplier")) : Next
        ModUIPubDef.LogOut(0, True)
        ' "Supplier|2" shows that the rule kept the table together with template 2, the one
        ' picked.
        Assert.Equal("Supplier|2", kept.DestTab & "|" & kept.DestRtId)
        Assert.Equal("N2", node)
    End Sub

    ''' <summary>An update rule's table picked in frmDgn_RuleUpd_Table (by a click on its row), a delete-record rule's template in frmDgn_Rule_SelTmp.</summary>
    <Fact>
    Public Sub TableAndTemplateArePicked()
        Login()
        Dim state = 0, table = "", tmp = "", saveAs = False
        Drive(Function() New frmDgn_RuleUpd().ShowAndReturn("", "1", False, Nothing, saveAs, Nothing),
              Sub(top)
                  If TypeOf top Is frmDgn_RuleUpd_Table AndAlso state = 1 Then
                      Dim g = CType(M(top, "grdTb"), Ocx11.MyGrid), ok = CType(M(top, "cmdOk"), Button)
                      ' wasOff records that OK was disabled before the click, so the step goes on
                      ' only when the click on the Staff row enabled it; otherwise the next tick
                      ' clicks again.
                      Dim wasOff = Not ok.Enabled
                      ' Calls the cell-click handler with the row whose column 1 is Staff, as a
                      ' click on that row would.
                      top.GetType().GetMethod("grdTb_CellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(top, {g, New DataGridViewCellEventArgs(0, g.FindRow(1, "Staff", 0))})
                      If wasOff AndAlso ok.Enabled Then state = 2 : Press(top, "cmdOk")   ' OK opens only with a table
                  ElseIf TypeOf top Is frmDgn_RuleUpd Then
                      If state = 0 Then state = 1 : Press(top, "cmdTarget")
                      If state = 2 Then table = CStr(CType(M(top, "cboTarget"), ComboBox).SelectedItem) : top.Close()
                  End If
              End Sub)
        state = 0
        Drive(Function() New frmDgn_RuleCase().ShowAndReturn("", "2", "供应商登记", False, KeepDB.Enum_RuleType.RTypeDgn_Label, Nothing, saveAs, Nothing),
              Sub(top)
                  If TypeOf top Is frmDgn_Rule_SelTmp AndAlso state = 1 Then
                      Dim g = CType(M(top, "grd"), Ocx11.MyGrid)
                      ' Enters the row whose column 2 is "1", template 1, which cboTarget then
                      ' shows as 员工登记.
                      top.GetType().GetMethod("grd_RowEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(top, {g, New DataGridViewCellEventArgs(0, g.FindRow(2, "1", 0))})
                      state = 2 : Press(top, "cmdOk")
                  ElseIf TypeOf top Is frmDgn_RuleCase Then
                      If state = 0 Then state = 1 : Press(top, "cmdTarget")
                      If state = 2 Then tmp = CStr(CType(M(top, "cboTarget"), ComboBox).SelectedItem) : top.Close()
                  End If
              End Sub)
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("Staff", table)
        Assert.Equal("员工登记", tmp)
    End Sub

    ''' <summary>A stored-procedure formula's source table (来源数据) picked in frmDgn_TRule_Table, opened in the form
    ''' the procedure and WebApi formulas call.</summary>
    <Fact>
    Public Sub ProcedureRuleSourceTableIsPicked()
        Login()
        Dim state = 0, dts = ""
        Drive(Function() New frmDgn_RuleProcedure().ShowAndReturn("", KeepDB.Enum_RuleType.esDBProxy, "1", "员工登记", False, Nothing, False, Nothing),
              Sub(top)
                  If TypeOf top Is frmDgn_TRule_Table AndAlso state = 1 Then
                      Dim g = CType(M(top, "grdNtables"), Ocx11.MyGrid)
                      g.CurrentCell = g.Rows(g.FindRow(1, "Staff", 0)).Cells(0)
                      ' Both clicks are posted in order, so the Staff row is added before OK
                      ' closes the picker.
                      state = 2 : Press(top, "cmdAdd") : Press(top, "cmdOk")
                  ElseIf TypeOf top Is frmDgn_RuleProcedure Then
                      If state = 0 Then state = 1 : Press(top, "cmdSelTab")
                      ' m_oRule is a field, reached through M's fallback to GetField.
                      If state = 2 Then dts = CType(M(top, "m_oRule"), cRuleProcedure).Dts : top.Close()
                  ElseIf Not TypeOf top Is frmDgn_TRule_Table Then
                      ' If another form comes at state 1 in place of the picker, state still moves
                      ' to 2, so the main dialog is read and closed and the assertion on Dts
                      ' decides.
                      If state = 1 Then state = 2    ' an error instead of the picker
                      top.Close()                      ' (and the procedure picker a new formula opens first)
                  End If
              End Sub)
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("Staff", dts)
    End Sub

    ''' <summary>An SMS query command's filter editor (frmDgn_Exp, naming its data source's tables, no template)
    ''' lists the fields of its data source.</summary>
    <Fact>
    Public Sub SmsCommandFilterListsItsSourceFields()
        Login()
        Dim state = 0, flds = ""
        ' EditSMQry returns a Boolean, mapped to a DialogResult for Drive.
        Drive(Function() If(CMControl.EditSMQry(0, False), DialogResult.OK, DialogResult.Cancel),
              Sub(top)
                  If TypeOf top Is frmDgn_Exp AndAlso state = 1 Then
                      state = 2
                      ' Takes the tags of the second-level nodes, the fields under each table
                      ' node, in tree order.
                      flds = String.Join(",", CType(M(top, "tvFld"), TreeView).Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).Select(Function(n) CStr(n.Tag)))
                      top.Close()
                  ElseIf TypeOf top Is frmDgn_smQry AndAlso state = 0 Then
                      state = 1
                      ' m_sDS is set to Staff directly, so the filter editor opens on that data
                      ' source without one being picked.
                      top.GetType().GetField("m_sDS", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(top, "Staff")
                      Press(top, "cmdFilter")
                  ElseIf TypeOf top Is frmDgn_smQry AndAlso state = 2 Then
                      top.Close()
                  End If
              End Sub)
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("Staff.StaffNo,Staff.StaffName,Staff.BirthDate,Staff.Salary", flds)
    End Sub

    ''' <summary>The insert-detail picker's 匹配条件 editor (frmDgn_Rule_TableOnTmp's 表达式) lists the destination template's
    ''' one-row table (Staff, of 员工登记) beside the form's own (Supplier, placed on 供应商登记); a field double-clicked, then what is typed, give the condition.</summary>
    <Fact>
    Public Sub DetailConditionEditorListsTheDestinationsTables()
        Login()
        Dim r As New ESRtTableRepo
        r.Connect(g_newConnState)
        ' Places Supplier on template 2 only; the destination template 1 contributes Staff.
        r.PlaceFields("2", 2, 1, "Sheet1", {New Object() {5, 2, 2, 2, 2, "B2"}})
        Dim state = 0, tables = "", cond = "", f As New frmDgn_Rule_TableOnTmp
        ' Template 1 (员工登记) is set as the destination before the picker opens for template 2.
        f.SetPubVar(0, "", "1", "员工登记", True, "")
        Drive(Function() f.ShowAndReturn("2", KeepDB.Enum_RuleType.ERTT_TableOnTmp),
              Sub(top)
                  If TypeOf top Is frmDgn_Exp AndAlso state = 1 Then
                      Dim tv = CType(M(top, "tvFld"), TreeView)
                      tables = String.Join(",", tv.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
                      ' Find with True searches every level for the node keyed Staff.StaffNo; its
                      ' double-click handler inserts the field into the expression.
                      For Each n In tv.Nodes.Find("Staff.StaffNo", True)
                          top.GetType().GetMethod("tvFld_NodeMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(top, {tv, New TreeNodeMouseClickEventArgs(n, MouseButtons.Left, 2, 0, 0)})
                      Next
                      ' SelectedText replaces at the caret after the inserted field, so
                      ' "Staff.StaffNo" plus " <> ''" gives "Staff.StaffNo <> ''".
                      CType(M(top, "txtExp"), TextBox).SelectedText = " <> ''"    ' typed after it
                      state = 2 : Press(top, "btnOK")
                  ElseIf TypeOf top Is frmDgn_Rule_TableOnTmp Then
                      If state = 0 Then state = 1 : Press(top, "cmdExpr")
                      ' Later ticks at state 2 wait until the condition box is filled before
                      ' reading it and closing.
                      If state = 2 AndAlso CType(M(top, "txtcondition"), Control).Text <> "" Then cond = CType(M(top, "txtcondition"), Control).Text : top.Close()
                  End If
              End Sub)
        r.Delete(r.GetAll("2", False)("Supplier"))
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("Supplier,Staff", tables)
        Assert.Equal("Staff.StaffNo <> ''", cond)
    End Sub

    ''' <summary>A query column's hyperlink (frmDgn_QryFldHpl): refused without a template, then linked to 员工登记 by its field.</summary>
    <Fact>
    Public Sub QueryColumnIsLinkedToATemplate()
        Login()
        ' f is changed in place by the dialog; the assertions read its link type and links
        ' afterwards.
        Dim f As New cESQryFld With {.FldId = "7", .FldName = "StaffNo"}
        Dim flds As New cESQryFlds From {f}
        Dim rtf = New ESRtFieldRepo()
        rtf.Connect(g_newConnState)
        ' toId is StaffNo's field id in template 1; with an id of 12 the expected LinkPara would
        ' be "12=7", 7 being f's FldId.
        Dim toId = rtf.GetAllFldsInTmp("1").Item("StaffNo").Id
        ' State 21 marks the template chooser as open, between 2 and 3.
        Dim state = 0, refused = False
        Dim res = Drive(Function() New frmDgn_QryFldHpl().ShowAndReturn(f, flds, "Staff"),
                        Sub(top)
                            If TypeOf top Is frmDgn_TmpSelect AndAlso state = 21 Then
                                Dim lv = CType(M(top, "lvTmp"), ListView)
                                lv.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "员工登记").Selected = True
                                state = 3 : Press(top, "btnOK")
                            ElseIf TypeOf top Is frmDgn_QryFldHpl Then
                                ' OK at state 0 is refused; the refusal form, seen under state 1
                                ' by the last branch, sets refused and moves to state 2.
                                If state = 0 Then state = 1 : Press(top, "btnOk")           ' no template: refused
                                If state = 2 Then state = 21 : Press(top, "btnSelectTmp")
                                If state = 3 Then
                                    Dim g = CType(M(top, "grdPara"), Ocx11.MyGrid)
                                    ' Row 0 of the parameter grid takes the source field in column
                                    ' 3 and the target field id in column 5.
                                    g.Text(0, 3) = "Staff.StaffNo" : g.Text(0, 5) = CStr(toId)
                                    state = 4 : Press(top, "btnOk")
                                End If
                            ElseIf state = 1 Then
                                refused = True : state = 2 : top.Close()
                            End If
                        End Sub)
        ModUIPubDef.LogOut(0, True)
        Assert.True(refused)
        Assert.Equal(DialogResult.OK, res)
        Assert.Equal(CInt(Enum_LinkType.LT_fixTemplate), f.LinkType)
        Assert.Equal("1", f.FldLinks(0).LinkRtId)
        Assert.Equal(toId & "=7", f.FldLinks(0).LinkPara)
    End Sub
    ''' <summary>A WebApi defined in frmAdm_WebApiNew, as the formulas' WebApi picker opens it (CMControl.EditWebApi): an empty name refused, then saved with two query parameters, opened again by the picker's 修改, changed and read back.</summary>
    <Fact>
    Public Sub WebApiIsDefined()
        Login()
        ' ES_WebApi is cleared of t_DeptApi by SQL before the test and again after reading back.
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        Dim del As String = "delete from ES_WebApi where Name='t_DeptApi'"
        dba.ExecSql(del)
        ' name receives the saved WebApi's name from EditWebApi, asserted as t_DeptApi.
        Dim state = 0, refused = False, name = ""
        Drive(Function() If(CMControl.EditWebApi(name, 1), DialogResult.OK, DialogResult.Cancel),
              Sub(top)
                  If TypeOf top Is frmAdm_WebApiNew Then
                      ' btnOk lives inside wizardBar; Controls.Find with True searches nested
                      ' controls.
                      Dim ok = CType(CType(M(top, "wizardBar"), Control).Controls.Find("btnOk", True)(0), Button)
                      If state = 0 Then
                          CType(M(top, "txtApiUrl"), Control).Text = "http://127.0.0.1:8091/dept"
                          CType(M(top, "cboMethod"), ComboBox).SelectedItem = "GET"
                          state = 1 : top.BeginInvoke(New Action(AddressOf ok.PerformClick))      ' no name: refused
                      ElseIf state = 2 Then
                          CType(M(top, "txtName"), Control).Text = "t_DeptApi"
                          Dim g = CType(M(top, "grdRequestQuery"), Ocx11.MyGrid)
                          For i = 0 To 1      ' two query parameters: name, display name, default
                              ' The add-row handler is called once per parameter; row i then gets
                              ' its name in column 2, display name in 3 and default in 5, so row 1
                              ' is top, 条数, 5.
                              top.GetType().GetMethod("btnAddRowQuery_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(top, {Nothing, EventArgs.Empty})
                              g.Text(i, 2) = {"dept", "top"}(i) : g.Text(i, 3) = {"部门", "条数"}(i) : g.Text(i, 5) = {"IT", "5"}(i)
                          Next
                          state = 3 : top.BeginInvoke(New Action(AddressOf ok.PerformClick))
                      End If
                  ElseIf state = 1 Then
                      refused = True : state = 2 : top.Close()
                  End If
              End Sub)
        ' opened again by the picker's 修改 (with 全部 selected in its tree), the parameters stand in their columns and its class
        ' in 分类; saved with one parameter renamed: the parameters keep their ids and it keeps its class
        Dim r As New ESWebApiRepo
        r.Connect(g_newConnState)
        ' The parameter ids are kept so the edit below can be shown not to replace them.
        Dim ids = r.GetOne("t_DeptApi").RequestQueryParams.Flds.Select(Function(f) f.ApiFId).ToArray()
        Dim shown = "", picked = 0, pickedName = ""
        Drive(Function() New frmDgn_SelectWebApi().ShowAndReturn(picked, pickedName),
              Sub(top)
                  If TypeOf top Is frmDgn_SelectWebApi Then
                      ' Once the edit dialog has been read and has closed, the picker is closed
                      ' too.
                      If shown <> "" Then top.Close() : Exit Sub
                      Dim tv = CType(M(top, "tv"), TreeView), g = CType(M(top, "grd"), Ocx11.MyGrid)
                      ' The root node is selected so the grid lists every WebApi; the t_DeptApi
                      ' row is selected, and context menu item 1 is posted to open it for editing.
                      tv.SelectedNode = tv.Nodes(0)
                      g.SelectedRow(Enumerable.Range(0, g.RowCount).First(Function(i) g.Text(i, 2) = "t_DeptApi"))
                      top.BeginInvoke(New Action(AddressOf g.ContextMenuStrip.Items(1).PerformClick))
                  ElseIf TypeOf top Is frmAdm_WebApiNew AndAlso shown = "" Then
                      Dim g = CType(M(top, "grdRequestQuery"), Ocx11.MyGrid)
                      ' Row 1's name, display name and default, with the class text, are joined
                      ' for one assertion.
                      shown = g.Text(1, 2) & "," & g.Text(1, 3) & "," & g.Text(1, 5) & "," & CType(M(top, "txtStdClass"), Control).Text
                      ' Only row 1's display name changes, so the saved parameters should read
                      ' dept:部门:IT and top:条目:5 with the same ids.
                      g.Text(1, 3) = "条目"
                      top.BeginInvoke(New Action(AddressOf CType(CType(M(top, "wizardBar"), Control).Controls.Find("btnOk", True)(0), Button).PerformClick))
                  End If
              End Sub)
        Dim back = r.GetOne("t_DeptApi")
        dba.ExecSql(del)
        Assert.Equal("top,条数,5,人事接口", shown)
        Assert.Equal({"dept:部门:IT", "top:条目:5"}, back.RequestQueryParams.Flds.Select(Function(f) f.FldPath & ":" & f.FldName & ":" & f.DefaultVal).ToArray())
        Assert.Equal(ids, back.RequestQueryParams.Flds.Select(Function(f) f.ApiFId).ToArray())
        ModUIPubDef.LogOut(0, True)
        Assert.True(refused)
        Assert.Equal("t_DeptApi", name)
        Assert.Equal("http://127.0.0.1:8091/dept", back.ApiUrl)
        Assert.Equal(1, back.ClassId)
    End Sub

    ''' <summary>A WebApi whose response is {"code":0,"data":[...]} is saved from frmAdm_WebApiNew (a success condition on code): the root's values keep their own subset.</summary>
    <Fact>
    Public Sub WebApiResponseKeepsItsRootValues()
        Login()
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        Dim del As String = "delete from ES_WebApi where Name='t_RootApi'"
        dba.ExecSql(del)
        Dim state = 0, name = ""
        Drive(Function() If(CMControl.EditWebApi(name, 1), DialogResult.OK, DialogResult.Cancel),
              Sub(top)
                  If state = 0 AndAlso TypeOf top Is frmAdm_WebApiNew Then
                      state = 1
                      CType(M(top, "txtApiUrl"), Control).Text = "http://127.0.0.1:8136/staff.json"
                      CType(M(top, "cboMethod"), ComboBox).SelectedItem = "GET"
                      CType(M(top, "txtName"), Control).Text = "t_RootApi"
                      CType(M(top, "rtxResponse"), Control).Text = "{""code"":0,""msg"":""ok"",""data"":[{""staffNo"":""S001"",""salary"":8000}]}"
                      ' The pasted response is parsed by calling the parse button's handler, which
                      ' fills grdResponse.
                      top.GetType().GetMethod("btnParseResponse_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(top, {Nothing, EventArgs.Empty})
                      Dim g = CType(M(top, "grdResponse"), Ocx11.MyGrid)
                      ' The row whose column 2 is code gets the success condition in column 5.
                      g.Text(Enumerable.Range(0, g.RowCount).First(Function(i) g.Text(i, 2) = "code"), 5) = "<cond op=""1"" op1=""="" v=""0"" />"
                      top.BeginInvoke(New Action(AddressOf CType(CType(M(top, "wizardBar"), Control).Controls.Find("btnOk", True)(0), Button).PerformClick))
                  ElseIf Not TypeOf top Is frmAdm_WebApiNew Then
                      ' Any other form is taken as a refusal; closing every form ends Drive, and
                      ' the assertions then fail on the missing WebApi.
                      For Each o In Application.OpenForms.Cast(Of Form).ToList() : o.Close() : Next      ' a refusal ends the test
                  End If
              End Sub)
        Dim r As New ESWebApiRepo
        r.Connect(g_newConnState)
        Dim back = r.GetOne("t_RootApi")
        dba.ExecSql(del)
        ModUIPubDef.LogOut(0, True)
        ' The root tab keeps only the scalar values code and msg, in that order; the data array is
        ' not among them.
        Assert.Equal({"code", "msg"}, back.ResponseTabs.GetTabByPath(ESWebApiTab.RootPath).Flds.Select(Function(f) f.FldPath).ToArray())
        Assert.Equal("root", back.ResponseTabs.GetTabByPath(ESWebApiTab.RootPath).TabName)
    End Sub
End Class
