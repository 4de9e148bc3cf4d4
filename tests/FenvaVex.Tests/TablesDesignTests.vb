' Tests the designer's dialogs for tables, standards, data types, views, indexes, backups and
' external sources by driving them as a user would. Each test signs in to the seeded database and
' opens a modal dialog through Dialog, which feeds its forms to two callbacks. The test then reads
' the stored result back through a repository, restores or deletes what it made, and signs out.
' Dismiss, FillDs, StaffTab and ClearAttch are small shared steps, and ShowTablesAt builds on
' Dialog. The tests depend on seeded data such as template 1, table Staff and the data types 字符
' and 日期, so an assertion failing before cleanup can leave rows behind for the next run.
Imports CLDBCommon
Imports FenvaVex

''' <summary>The designer's tables, standards and external data sources, signed in as the seeded administrator.</summary>
Public Class TablesDesignTests
    ''' <summary>Opens a dialog with open; from a timer on the UI thread fill fills it, then each further tick gives act the open forms until it answers True; after 20 s (or an exception) every open form is closed, on each tick till open returns, and the test fails.</summary>
    Private Shared Function Dialog(Of T)(ByVal open As Func(Of T), ByVal fill As Action(Of Form), ByVal act As Func(Of Form, Boolean)) As T
        ' The first modal dialog found by the timer. It stays Nothing until a tick sees that
        ' dialog, and once it is set every later tick takes the act branch instead of the fill
        ' branch.
        Dim frm As Form = Nothing
        ' Because this snapshot is taken before open runs, any form found later and missing from
        ' it was shown by this call or by something it opened.
        Dim before As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList() ' another test's window left up, or a window that is no dialog (the IM window), is not this dialog
        ' A WinForms timer ticks on the UI thread only while a message loop pumps. The ShowDialog
        ' inside open supplies that loop, so the ticks run while the dialog is up.
        Dim tmr As New Timer With {.Interval = 200}
        ' Setting until to Now in a catch below makes the next tick take the deadline branch, so
        ' an exception in fill or act ends the run the same way a hang does. acted latches the
        ' first True from act.
        Dim until As Date = Now.AddSeconds(20), timedOut, acted As Boolean, failure As String = Nothing
        AddHandler tmr.Tick, Sub()
                                 ' Once the deadline has passed, each tick closes every open form,
                                 ' including the ones in the snapshot. Closing the modal dialog
                                 ' ends its ShowDialog so that open can return, and this repeats
                                 ' until Dispose stops the timer.
                                 If Now > until Then
                                     timedOut = True
                                     ' The list is copied first because closing a form removes it
                                     ' from Application.OpenForms, which would otherwise change
                                     ' the collection while the loop enumerates it.
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                         f.Close()
                                     Next
                                 ElseIf acted Then
                                     ' done: the timer stays only to close what the last step left open
                                 ElseIf frm Is Nothing Then
                                     ' Form.Modal is True only for a form shown with ShowDialog,
                                     ' so a modeless window is passed over. LastOrDefault takes
                                     ' the newest match; for example, with only a frmSys_ds just
                                     ' shown and not in the snapshot, frm becomes frmSys_ds.
                                     frm = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso Not before.Contains(f))
                                     ' Run after the tick, as a modal dialog fill opens would hold the tick (and so the timer) until it closes.
                                     If frm IsNot Nothing Then frm.BeginInvoke(Sub()
                                                                                   Try
                                                                                       fill(frm)
                                                                                   Catch ex As Exception
                                                                                       ' This message becomes the failure text of the
                                                                                       ' Assert.False after open returns.
                                                                                       failure = ex.Message
                                                                                       until = Now
                                                                                   End Try
                                                                               End Sub)
                                 Else
                                     ' Acted on after the tick, so the timer goes on ticking while a dialog act opens is up.
                                     Dim top As Form = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f.Modal AndAlso Not before.Contains(f)).OrderBy(Function(f) f Is frm).FirstOrDefault()
                                     ' When no modal form is up, the dialog has closed or the next
                                     ' one has not yet appeared, and the tick does nothing.
                                     If top Is Nothing Then Exit Sub
                                     top.BeginInvoke(Sub()
                                                         Try
                                                             ' acted is checked again inside the queued call
                                                             ' because two ticks can each queue act before either
                                                             ' one runs. The Visible check skips a form that the
                                                             ' earlier call has already closed.
                                                             If Not acted AndAlso top.Visible AndAlso act(top) Then acted = True ' a second tick may queue a form the first closed
                                                         Catch ex As Exception
                                                             failure = ex.Message
                                                             until = Now
                                                         End Try
                                                     End Sub)
                                 End If
                             End Sub
        ' The timer starts before open is called so that its first tick finds the dialog open
        ' shows. open is expected to block until that dialog closes.
        tmr.Start()
        ' open runs on the test thread, and the modal loop it enters pumps the timer ticks and the
        ' calls queued by BeginInvoke.
        Dim r As T = open()
        ' Dispose stops the ticks, so a form that is still open after this point is no longer
        ' closed by the timer.
        tmr.Dispose()
        ' timedOut is True either when the 20 s deadline passed or when fill or act threw. The
        ' message is failure's text when there was an exception, and "a dialog stayed open"
        ' otherwise.
        Assert.False(timedOut, If(failure, "a dialog stayed open"))
        Return r
    End Function

    ''' <summary>Closes a message box (through its button) or another form.</summary>
    Private Shared Sub Dismiss(ByVal f As Form)
        ' Only the form's top-level controls are searched, so a button inside a panel is not found
        ' and the form is closed instead.
        Dim b As Button = f.Controls.OfType(Of Button).FirstOrDefault()
        If b IsNot Nothing Then b.PerformClick() Else f.Close()
    End Sub

    ''' <summary>
    ''' Fills the external-source dialog for a SQL Server source on DBSettings.Server with database
    ''' ESApp and the configured user. Callers pass the real port for a source that connects and
    ''' port 1 for one that fails.
    ''' </summary>
    Private Shared Sub FillDs(ByVal f As Form, ByVal name As String, ByVal port As Integer)
        f.Controls.Find("txtDsname", True)(0).Text = name
        ' SelectedIndex is taken from the enum's number, so the order of the combo's items must
        ' match CESEnum_DBMSType.
        CType(f.Controls.Find("cboDbmsType", True)(0), ComboBox).SelectedIndex = CESEnum_DBMSType.DBMSType_MSSQLServer
        f.Controls.Find("txtsrc", True)(0).Text = DBSettings.Server
        f.Controls.Find("txtPort", True)(0).Text = CStr(port)
        f.Controls.Find("txtDB", True)(0).Text = "ESApp"
        CType(f.Controls.Find("RboptUid1", True)(0), RadioButton).Checked = True
        f.Controls.Find("txtUid", True)(0).Text = DBSettings.User
        f.Controls.Find("txtPwd", True)(0).Text = DBSettings.Password
    End Sub

    ''' <summary>An external source on this machine's database server is tested on saving and saved.</summary>
    <Fact>
    Public Sub DataSourceOnThisServerIsTestedAndSaved()
        ' Every test begins with this sign-in and ends with LogOut(0, True). An assertion that
        ' fails in between skips the LogOut.
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' Both variables are read once the dialog has closed: name is asserted as "T18", and id is
        ' used for the delete.
        Dim id As Integer, name As String = ""
        Dim saved As Boolean = Dialog(Function() CMControl.EditFDataBase(id, name), Sub(f) FillDs(f, "T18", DBSettings.Port),
                                      Function(f)
                                          ' act is done at the first form that is not frmSys_ds,
                                          ' which it dismisses. If OK closes the dialog without
                                          ' showing anything else, open returns anyway and the
                                          ' timeout check still passes.
                                          If f.Name = "frmSys_ds" Then CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick() Else Dismiss(f)
                                          Return f.Name <> "frmSys_ds"
                                      End Function)
        Assert.True(saved)
        Dim repo As New ESDataSourceRepo
        repo.Connect(g_newConnState)
        ' The source is read back by the name typed in fill and must keep the port that FillDs
        ' entered.
        Assert.Equal(DBSettings.Port, repo.GetOne("T18").Port)
        Assert.Equal("T18", name)
        ' Deleting by the id that EditFDataBase returned removes the source this test saved.
        Assert.True(repo.Delete(id))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A source at a port nothing listens on fails its test with the server's answer, and nothing is saved.</summary>
    <Fact>
    Public Sub DataSourceAtAWrongPortFailsItsTest()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' shown stays Nothing until the error box has been read, and act uses it to choose its
        ' next step.
        Dim id As Integer, name As String = "", shown As String = Nothing
        Dim saved As Boolean = Dialog(Function() CMControl.EditFDataBase(id, name), Sub(f) FillDs(f, "T18b", 1),
                                      Function(f)
                                          ' The error box's text is kept, and the box is closed so
                                          ' that the source dialog is on top again.
                                          If TypeOf f Is frmPub_EchoError Then
                                              shown = f.Controls.Find("txtDesc", True)(0).Text
                                              f.Close()
                                          ElseIf shown Is Nothing Then
                                              CType(f.Controls.Find("cmdTest", True)(0), Button).PerformClick()
                                          Else
                                              CType(f.Controls.Find("cmdCancel", True)(0), Button).PerformClick()
                                              Return True
                                          End If
                                          Return False
                                      End Function)
        ' Cancel leaves nothing saved, and the repository lookup below confirms it.
        Assert.False(saved)
        Assert.Contains("连接数据源失败", shown)
        Dim repo As New ESDataSourceRepo
        repo.Connect(g_newConnState)
        Assert.Null(repo.GetOne("T18b"))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A drop-down standard made from its dialog; saved with no items first, it is refused and the dialog stays.</summary>
    <Fact>
    Public Sub DropdownStandardIsMadeWithItsItems()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESStdDropdownRepo
        repo.Connect(g_newConnState)
        ' Removes any leftover standard with this name first. The result is not checked because
        ' normally there is none.
        repo.Delete("T16颜色")
        Dim name As String = "", isNew As Boolean, refused As Boolean
        Dim made As Boolean = Dialog(Function() CMControl.EditDropdown(name, 1, isNew), Sub(f) f.Controls.Find("txtName", True)(0).Text = "T16颜色",
                                     Function(f)
                                         ' A form without txtItems is taken to be the refusal box.
                                         ' Trace: the first visit presses OK with no items, the
                                         ' refusal sets refused and is dismissed, and the next
                                         ' visit types the items, presses OK and answers True.
                                         If f.Controls.Find("txtItems", True).Length = 0 Then
                                             refused = True
                                             Dismiss(f)
                                         ElseIf refused Then
                                             ' The items are joined with CR LF, yet the assertion
                                             ' below expects only LF between them in the stored
                                             ' Def.
                                             f.Controls.Find("txtItems", True)(0).Text = "红" & vbCrLf & "绿" & vbCrLf & "蓝"
                                             CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                             Return True
                                         Else
                                             CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                         End If
                                         Return False
                                     End Function)
        ' With And, all three flags are evaluated, and the assertion fails if any one of them is
        ' False.
        Assert.True(made And isNew And refused)
        Assert.Equal("红" & vbLf & "绿" & vbLf & "蓝", repo.GetOne("T16颜色").Def)
        Assert.True(repo.Delete("T16颜色"))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>An index added to the seeded table Staff from its dialog is made on the real table and read back; OK with
    ''' its name emptied shows the database's refusal, the next OK the same again (it raised (91)), OK with a name saves it.</summary>
    <Fact>
    Public Sub IndexIsMadeOnTheTable()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESDBIndexRepo
        repo.Connect(g_newConnState)
        ' Table 1 is the table that ManageIndex opens below as Staff. Its current indexes are
        ' marked deleted and saved, so the table starts with none and Item(0) afterwards is the
        ' index this test made.
        Dim before As ESDBIndexs = repo.GetAll(1, "")
        For Each i As ESDBIndex In before
            i.IsDelete = True
        Next
        Assert.True(repo.Save(before))
        Dim clicked As Boolean, errs As New List(Of String)
        Dialog(Of Boolean)(Function()
                               CMControl.ManageIndex(1, "Staff")
                               Return True
                           End Function, Sub(f)
                                             ' fill adds an index, empties its name and ticks a
                                             ' grid cell. The field order expected by the
                                             ' assertions below comes from this setup.
                                             CType(f.Controls.Find("cmdAdd", True)(0), Button).PerformClick()
                                             f.Controls.Find("txtName", True)(0).Text = ""
                                             CType(f.Controls.Find("grd", True)(0), Ocx11.MyGrid).Text(1, 1) = True
                                         End Sub,
                           Function(f)
                               ' Each database error is recorded and its box closed, then act
                               ' returns False so the index dialog is handed to act again.
                               If TypeOf f Is frmPub_EchoError Then
                                   errs.Add(f.Controls.Find("txtDesc", True)(0).Text)
                                   f.Close()
                                   Return False
                               End If
                               ' Trace: visits one and two press OK with an empty name, and each
                               ' adds one error, so errs.Count goes 1 then 2. On the third visit
                               ' the count is 2, so the name is set, OK saves, and act answers
                               ' True.
                               clicked = errs.Count = 2
                               If clicked Then f.Controls.Find("txtName", True)(0).Text = "IX_Staff_1"
                               CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                               Return clicked
                           End Function)
        Dim idxs As ESDBIndexs = repo.GetAll(1, "")
        Assert.True(clicked)
        ' Both refusals must carry the server's own message about the empty index name.
        Assert.All(errs, Sub(e) Assert.Contains("Incorrect index name ''", e))
        Assert.Equal("IX_Staff_1", idxs.Item(0).Name)
        Assert.Equal("StaffNo,StaffName", idxs.Item(0).FldItem(0).FldName & "," & idxs.Item(0).FldItem(1).FldName)
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState)
        ' MySQL's SHOW INDEX confirms the index exists on the real table, not only in the
        ' repository.
        Assert.False(dba.ExecQuery("show index from Staff where Key_name='IX_Staff_1'").eof)
        ' Cleanup: marking the index deleted and saving drops it again.
        idxs.Item(0).IsDelete = True
        Assert.True(repo.Save(idxs))
        ModUIPubDef.LogOut(0, True)
    End Sub
    ''' <summary>The tables of template 1 open in the designer; a field's alias set on its grid is kept, an empty field name is refused.</summary>
    <Fact>
    Public Sub TableFieldsAreEditedAndKept()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESRtTableRepo
        repo.Connect(g_newConnState)
        Dim t As ESRtTable = repo.GetAll("1", True).Item("Staff")
        ' The key flag is saved before the dialog opens, so the grid loads it and the check below
        ' can show whether the designer's save keeps it.
        t.Fields.Item("StaffNo").IsPk = True ' the seed's key
        Assert.True(repo.SaveFlds(t))
        Dim stepNo As Integer
        Dialog(Of Boolean)(Function()
                               CMControl.ShowTables("1")
                               Return True
                           End Function, Sub(f)
                                         End Sub,
                           Function(f)
                               ' Any other form here is a message box. A box that appears while
                               ' stepNo is 2 is the refusal of the empty name, so stepNo moves to
                               ' 3 and the next designer visit runs Case 4.
                               If f.Name <> "frmDgn_Tables" Then
                                   If stepNo = 2 Then stepNo = 3
                                   Dismiss(f)
                                   Return False
                               End If
                               Dim grd As Ocx11.MyGrid = CType(f.Controls.Find("grdFld", True)(0), Ocx11.MyGrid)
                               Dim save As ToolStripItem = CType(f.Controls.Find("tb", True)(0), ToolStrip).Items("save")
                               stepNo += 1
                               ' Trace: step 1 picks Staff's node, step 2 empties the first row's
                               ' name and saves, step 4 restores the name, sets the alias and
                               ' saves, and step 5 closes.
                               Select Case stepNo
                                   Case 1
                                       Dim tv As Ocx11.MyNewTree = CType(f.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
                                       tv.SelectedNode = tv.GetNode("N2_1")
                                   Case 2
                                       grd.Text(0, 2) = ""
                                       save.PerformClick()
                                   Case 4
                                       grd.Text(0, 2) = "StaffNo"
                                       grd.Text(0, 21) = "工号"
                                       save.PerformClick()
                                   Case 5
                                       f.Close()
                                       Return True
                               End Select
                               Return False
                           End Function)
        t = repo.GetAll("1", True).Item("Staff")
        ' A final value of 5 shows that act got as far as the close step.
        Assert.Equal(5, stepNo)
        Assert.Equal("工号", t.Fields.Item("StaffNo").Alias)
        Assert.True(t.Fields.Item("StaffNo").IsPk) ' the key's check box, current while the grid was filled, is kept
        ' Cleanup clears the alias again. IsPk stays set, as it was before the dialog.
        t.Fields.Item("StaffNo").Alias = ""
        Assert.True(repo.SaveFlds(t))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>Delete (popClear) on the link cell of StaffNo, which has no link, leaves the field grid watched: an alias typed next
    ''' turns 保存 on and is kept (change monitoring stayed off, 保存 stayed off and the alias was lost).</summary>
    <Fact>
    Public Sub EmptyLinkClearedLeavesLaterEditsToSave()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESRtTableRepo
        repo.Connect(g_newConnState)
        Dim t As ESRtTable = repo.GetAll("1", True).Item("Staff"), enabled As Boolean
        ShowTablesAt("N2_1", Sub(f)
                             End Sub,
                     Function(f)
                         ' Any form other than the designer is dismissed.
                         If f.Name <> "frmDgn_Tables" Then
                             Dismiss(f)
                             Return False
                         End If
                         Dim grd As Ocx11.MyGrid = CType(f.Controls.Find("grdFld", True)(0), Ocx11.MyGrid)
                         Dim save As ToolStripItem = CType(f.Controls.Find("tb", True)(0), ToolStrip).Items("save")
                         ' The row is found by the StaffNo value in column 19, so the test does
                         ' not depend on the row order.
                         Dim r As Integer = grd.FindRow(19, "StaffNo")
                         grd.CurrentCell = grd.Rows(r).Cells(grd.ColumnIndex(16)) ' 链接, empty
                         ' OnKeyDown is protected, so it is called through reflection. Invoking
                         ' the base MethodInfo still runs the grid's override, which is the same
                         ' path a real Delete key press takes.
                         GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grd, {New KeyEventArgs(Keys.Delete)})
                         grd.Text(r, 21) = "工号92"
                         ' The enabled state is read before the click, because saving can turn 保存
                         ' off again.
                         enabled = save.Enabled
                         save.PerformClick()
                         f.Close()
                         Return True
                     End Function)
        ' Read back before t is saved again. t was loaded before the dialog, so the SaveFlds below
        ' brings back StaffNo's earlier alias.
        Dim kept As String = repo.GetAll("1", True).Item("Staff").Fields.Item("StaffNo").Alias
        Assert.True(repo.SaveFlds(t))
        ModUIPubDef.LogOut(0, True)
        ' These asserts come after LogOut, so the cleanup above runs even if they fail.
        Assert.True(enabled)
        Assert.Equal("工号92", kept)
    End Sub

    ''' <summary>A drop-down standard picked for field StaffName (the table designer's standard cell) is kept, then cleared.</summary>
    <Fact>
    Public Sub FieldStandardIsSetAndCleared()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESRtTableRepo
        repo.Connect(g_newConnState)
        Dim tabs As ESRtTables = repo.GetAll("1", True)
        Dim rf As ESRtField = tabs.Item("Staff").Fields.Item("StaffName")
        ' fill clicks cmdSelStd, which opens frmDgn_SelectStd. act picks a node there and presses
        ' OK, then presses OK on frmDgn_FldStds and answers True.
        Dim set1 As Boolean = Dialog(Function() ModMain_new.SetStd(tabs.Item("Staff"), tabs, rf), Sub(f) CType(f.Controls.Find("cmdSelStd", True)(0), Button).PerformClick(),
                                     Function(f)
                                         If f.Name = "frmDgn_SelectStd" Then
                                             ' The tree is held As Object, so SelectedNode and
                                             ' GetNode are late-bound and resolved at run time on
                                             ' whatever type the picker's control is.
                                             Dim tv As Object = f.Controls.Find("tv", True)(0)
                                             ' The node key is "k" followed by the number of
                                             ' CESEnum_StdType.Dropdown.
                                             tv.SelectedNode = tv.GetNode("k" & CInt(CESEnum_StdType.Dropdown))
                                             CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                         ElseIf f.Name = "frmDgn_FldStds" Then
                                             CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                             Return True
                                         Else
                                             Dismiss(f)
                                         End If
                                         Return False
                                     End Function)
        Assert.True(set1, "set")
        ' rf is reloaded so that the second dialog starts from the stored standard.
        rf = repo.GetAll("1", True).Item("Staff").Fields.Item("StaffName")
        Assert.Equal("性别", rf.StdName)
        ' act never answers True. Clicking cmdClearStd is expected to close the dialog, which lets
        ' open return, and cleared is SetStd's own result. The Visible check keeps act from
        ' clicking the button while it is hidden.
        Dim cleared As Boolean = Dialog(Function() ModMain_new.SetStd(tabs.Item("Staff"), tabs, rf), Sub(f)
                                                                                                    End Sub,
                                        Function(f)
                                            If f.Name <> "frmDgn_FldStds" Then
                                                Dismiss(f)
                                            ElseIf f.Controls.Find("cmdClearStd", True)(0).Visible Then
                                                CType(f.Controls.Find("cmdClearStd", True)(0), Button).PerformClick()
                                            End If
                                            Return False
                                        End Function)
        Assert.True(cleared, "clear")
        ' A StdId of 0 means the field no longer has a standard.
        Assert.Equal(0, repo.GetAll("1", True).Item("Staff").Fields.Item("StaffName").StdId)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A view over Staff made from the view dialog with its fields (frmDgn_ViewFld) stands in the database; a view without a name is refused.</summary>
    <Fact>
    Public Sub ViewIsMadeFromPickedFields()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim name As String = "", deleted As Boolean, refused As Boolean
        ' fill only enters Staff as the view's table, and the name is left empty so that the first
        ' OK is refused.
        Dim made As Boolean = Dialog(Function() CMControl.EditView(0, name, True, 1, deleted), Sub(f) f.Controls.Find("txtTables", True)(0).Text = "Staff",
                                     Function(f)
                                         Dim click = Sub(c As String) CType(f.Controls.Find(c, True)(0), Button).PerformClick()
                                         ' Trace: the first view visit presses OK with no name,
                                         ' and the refusal sets refused and is closed. The next
                                         ' visit sets the name to v_T17 and opens the field
                                         ' dialog, which adds and fills two rows. The last visit,
                                         ' with the name set, presses OK and answers True.
                                         Select Case f.GetType().Name
                                             Case "frmDgn_View"
                                                 If Not refused Then
                                                     click("cmdOk")
                                                 ElseIf f.Controls.Find("txtName", True)(0).Text = "" Then
                                                     f.Controls.Find("txtName", True)(0).Text = "v_T17"
                                                     click("btnFlds")
                                                 Else
                                                     click("cmdOk")
                                                     Return True
                                                 End If
                                             Case "frmDgn_ViewFld"
                                                 Dim grd As Ocx11.MyGrid = CType(f.Controls.Find("grd", True)(0), Ocx11.MyGrid)
                                                 click("cmdAdd")
                                                 click("cmdAdd")
                                                 ' The two rows added with cmdAdd are filled in whole
                                                 ' with SetRow, so the view gets exactly these two
                                                 ' fields.
                                                 grd.SetRow(0, False, "Staff.StaffNo", "No", "", 2)
                                                 grd.SetRow(1, False, "Staff.StaffName", "Name", "", 2)
                                                 click("cmdOk")
                                             Case Else
                                                 refused = True
                                                 f.Close()
                                         End Select
                                         Return False
                                     End Function)
        Assert.True(made And refused)
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState)
        ' Two columns match the two rows entered in frmDgn_ViewFld.
        Assert.Equal(2, dba.ExecQuery("select * from v_T17").fieldCount)
        Dim repo As New ESDBViewRepo
        repo.Connect(g_newConnState)
        ' The view is found by name among the designer's views and deleted by its id.
        Assert.True(repo.Delete(repo.GetAllForDesigner(0).Find(Function(v) v.Name = "v_T17").Id))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>The view's fields dialog whose OK stops at a later row (one without a type), then cancelled, leaves the
    ''' view's fields as they were: the first, renamed in the grid, keeps its name.</summary>
    <Fact>
    Public Sub ViewFieldsStayWhenOkStopsAndIsCancelled()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' This view exists only in memory and is never saved. The dialog is expected to edit
        ' v.Fields only when OK succeeds.
        Dim v As New ESDBView With {.BaseTables = "Staff"}, tries As Integer
        v.Fields.Add(New ESDBField With {.Name = "No", .RealName = "[No]", .Expr = "Staff.StaffNo", .BaseType = 2})
        Dim r As DialogResult = Dialog(Function() New frmDgn_ViewFld().ShowAndReturn(v), Sub(f)
                                                                                       End Sub,
                                       Function(f)
                                           Dim click = Sub(c As String) CType(f.Controls.Find(c, True)(0), Button).PerformClick()
                                           If f.GetType().Name <> "frmDgn_ViewFld" Then
                                               f.Close() ' the error the OK shows
                                           ElseIf tries = 0 Then
                                               tries = 1
                                               Dim grd As Ocx11.MyGrid = CType(f.Controls.Find("grd", True)(0), Ocx11.MyGrid)
                                               grd.Text(0, 2) = "No1"
                                               click("cmdAdd")
                                               grd.SetRow(1, False, "Staff.StaffName", "Name", "", "")
                                               click("cmdOk")
                                           Else
                                               click("cmdCancel")
                                               Return True
                                           End If
                                           Return False
                                       End Function)
        Assert.Equal(DialogResult.Cancel, r)
        ' The expected "No|[No]|1" shows that the rename and the added row both stayed in the grid
        ' and never reached v.
        Assert.Equal("No|[No]|1", v.Fields.Item(0).Name & "|" & v.Fields.Item(0).RealName & "|" & v.Fields.Count)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>Table Staff of a source on this machine's server registered from its dialog (CMControl.RegTable) is kept with its columns.</summary>
    <Fact>
    Public Sub SourceTableIsRegistered()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim fds As New ESDataSourceRepo
        fds.Connect(g_newConnState)
        ' The source points at the same server and ESApp database the tests use, so Staff can be
        ' registered through it as an external table.
        Dim ds As New cESDataSource With {.Name = "T18r", .DbmsType = CESEnum_DBMSType.DBMSType_MSSQLServer, .Server = DBSettings.Server, .Port = DBSettings.Port, .Db = "ESApp", .Uid = DBSettings.User, .Pwd = DBSettings.Password}
        Assert.True(fds.RegisterFDS(ds))
        Dim dispName As String = "", id As Integer
        ' act never answers True. It switches to the second tab on one visit, then ticks the
        ' grdAuth cell and presses OK on the next, and open returns once OK closes the dialog.
        Dim reg As Boolean = Dialog(Function() CMControl.RegTable("ESApp", CESEnum_DBMSType.DBMSType_MSSQLServer, "T18r", "Staff", "", "T", dispName, id), Sub(f)
                                                                                                                                                        End Sub,
                                    Function(f)
                                        If f.Name <> "frmAdm_RegFdsTable" Then
                                            Dismiss(f)
                                        ElseIf CType(f.Controls.Find("tsp", True)(0), TabControl).SelectedIndex = 0 Then
                                            CType(f.Controls.Find("tsp", True)(0), TabControl).SelectedIndex = 1
                                        Else
                                            CType(f.Controls.Find("grdAuth", True)(0), Ocx11.MyGrid).Text(0, 3) = "True"
                                            CType(f.Controls.Find("cmdOK", True)(0), Button).PerformClick()
                                        End If
                                        Return False
                                    End Function)
        ' The registered table is read back under the name T18r_Staff, using the source
        ' repository's connection.
        Dim t As ESDBTable = New ESDBTableRepo With {.dba = fds.dba}.GetOne("T18r_Staff", True)
        Assert.True(reg)
        Assert.Equal("[StaffName]", t.Fields.Item("StaffName").RealName)
        Assert.Equal(ds.Id, t.DsId)
        ' With And, both deletes run even if the first one fails.
        Assert.True(New ESDBTableRepo With {.dba = fds.dba}.Delete(t.Id) And fds.Delete(ds.Id))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A plain-text column of type ntext longer than 32767 (as a server with ntext lists it) is registered as long text;
    ''' a longer plain-text column of a type that sorts after ntext stays plain text.</summary>
    <Fact>
    Public Sub LongNtextColumnIsRegisteredAsLongText()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim fds As New ESDataSourceRepo
        fds.Connect(g_newConnState)
        Dim ds As New cESDataSource With {.Name = "T18n", .DbmsType = CESEnum_DBMSType.DBMSType_MSSQLServer, .Server = DBSettings.Server, .Port = DBSettings.Port, .Db = "ESApp", .Uid = DBSettings.User, .Pwd = DBSettings.Password}
        Assert.True(fds.RegisterFDS(ds))
        Dim dispName As String = "", id As Integer
        Dim reg As Boolean = Dialog(Function() CMControl.RegTable("ESApp", CESEnum_DBMSType.DBMSType_MSSQLServer, "T18n", "Staff", "", "T", dispName, id), Sub(f)
                                                                                                                                                        End Sub,
                                    Function(f)
                                        If f.Name <> "frmAdm_RegFdsTable" Then
                                            Dismiss(f)
                                        ElseIf CType(f.Controls.Find("tsp", True)(0), TabControl).SelectedIndex = 0 Then
                                            ' Column 2 is set to ntext and column 9 to 1073741823
                                            ' for StaffName, and column 2 to nvarchar(40000) and
                                            ' column 9 to 40000 for StaffNo. Both lengths exceed
                                            ' 32767, so only the type decides the result.
                                            Dim g As Ocx11.MyGrid = CType(f.Controls.Find("grdFld", True)(0), Ocx11.MyGrid), r As Integer = g.FindRow(1, "StaffName")
                                            g.Text(r, 2) = "ntext" : g.Text(r, 9) = "1073741823"
                                            r = g.FindRow(1, "StaffNo")
                                            g.Text(r, 2) = "nvarchar(40000)" : g.Text(r, 9) = "40000"
                                            CType(f.Controls.Find("tsp", True)(0), TabControl).SelectedIndex = 1
                                        Else
                                            CType(f.Controls.Find("grdAuth", True)(0), Ocx11.MyGrid).Text(0, 3) = "True"
                                            CType(f.Controls.Find("cmdOK", True)(0), Button).PerformClick()
                                        End If
                                        Return False
                                    End Function)
        Dim t As ESDBTable = New ESDBTableRepo With {.dba = fds.dba}.GetOne("T18n_Staff", True)
        Assert.True(reg)
        ' The base types are read before cleanup deletes the table, and the assertions come after
        ' LogOut.
        Dim nameType As CESEnum_BaseType = t.Fields.Item("StaffName").BaseType, noType As CESEnum_BaseType = t.Fields.Item("StaffNo").BaseType
        Assert.True(New ESDBTableRepo With {.dba = fds.dba}.Delete(t.Id) And fds.Delete(ds.Id))
        ModUIPubDef.LogOut(0, True)
        Assert.Equal(CESEnum_BaseType.esBaseTypeNText, nameType)
        Assert.Equal(CESEnum_BaseType.esBaseTypeString, noType)
    End Sub

    ''' <summary>A data type made from its dialog (an empty name refused first) is kept with its column type.</summary>
    <Fact>
    Public Sub DataTypeIsMade()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim refused As Boolean
        ' Trace: the first visit presses OK with an empty name, the refusal sets refused and is
        ' closed, and the next visit fills the name, base type and two decimals, presses OK and
        ' answers True.
        Dim made As Boolean = Dialog(Function() CMControl.EditDataType(""), Sub(f)
                                                                              End Sub,
                                     Function(f)
                                         If f.GetType().Name <> "frmDgn_DataType" Then
                                             refused = True
                                             f.Close()
                                         ElseIf refused Then
                                             f.Controls.Find("txtName", True)(0).Text = "T17金额"
                                             CType(f.Controls.Find("cboBaseType", True)(0), ComboBox).SelectedIndex = 0
                                             CType(f.Controls.Find("txtDec", True)(0), NumericUpDown).Value = 2
                                             CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                             Return True
                                         Else
                                             CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                         End If
                                         Return False
                                     End Function)
        Dim repo As New ESDataDomainRepo
        repo.Connect(g_newConnState)
        Assert.True(made And refused)
        ' Base type item 0 with 2 decimals is expected to be stored as decimal(18,2).
        Assert.Equal("decimal(18,2)", repo.GetAll("T17金额").Item("T17金额").InnerType)
        Assert.True(repo.Delete("T17金额"))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A date type's time format is chosen in its dialog (时间) and kept as its CESEnum_TimeFmt number.</summary>
    <Fact>
    Public Sub DataTypeKeepsItsTimeFormat()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' act answers True on its first call: it fills the dialog and presses OK at once, with no
        ' refusal expected.
        Dim made As Boolean = Dialog(Function() CMControl.EditDataType(""), Sub(f)
                                                                              End Sub,
                                     Function(f)
                                         f.Controls.Find("txtName", True)(0).Text = "T43时刻"
                                         CType(f.Controls.Find("cboBaseType", True)(0), ComboBox).SelectedIndex = 2
                                         CType(f.Controls.Find("cboTimeFmt", True)(0), ComboBox).SelectedIndex = 1
                                         CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                         Return True
                                     End Function)
        Dim repo As New ESDataDomainRepo
        repo.Connect(g_newConnState)
        Assert.True(made)
        Assert.Equal(CInt(CESEnum_TimeFmt.PureTime), repo.GetAll("T43时刻").Item("T43时刻").TimeFmt)
        ' The result of this delete is not checked.
        repo.Delete("T43时刻")
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>查看引用 of a data type (frmDgn_UdtRef, as the data types' grid opens it) lists the templates, tables
    ''' and fields of that type (a table no template places shows no template); a new date type lists none of 日期's, and 删除 removes it.</summary>
    <Fact>
    Public Sub DataTypeUsesAreListed()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESDataDomainRepo
        repo.Connect(g_newConnState)
        ' The type is saved before any field uses it, so its list of uses should come back empty.
        Assert.True(repo.Save(New ESDataDomain With {.Name = "T49日期", .BaseType = CESEnum_BaseType.esBaseTypeDate, .InnerType = "datetime", .TimeFmt = 1}, "", "admin"))
        ' Opens frmDgn_UdtRef for one type and collects one "template|table|field" string per grid
        ' row, for example "员工登记|Staff|StaffNo". act answers True only when GetRefInfo's grid was
        ' found.
        Dim uses = Function(type As String)
                       Dim rows As New List(Of String)
                       Dialog(Function() New frmDgn_UdtRef().ShowAndReturn(type), Sub(f)
                                                                                  End Sub,
                              Function(f)
                                  Dim g = TryCast(f.Controls.Find("GridRef", True).FirstOrDefault(), Ocx11.MyGrid)
                                  If g IsNot Nothing Then rows.AddRange(Enumerable.Range(0, g.RowCount).Select(Function(i) g.Text(i, 1) & "|" & g.Text(i, 2) & "|" & g.Text(i, 3)))
                                  f.Close()
                                  Return g IsNot Nothing
                              End Function)
                       Return rows
                   End Function
        ' Each call opens and closes a separate dialog.
        Dim chars = uses("字符"), dates = uses("日期"), newType = uses("T49日期")
        ' The delete's result is kept here and asserted after LogOut, with the repository's error
        ' text as the message.
        Dim deleted As Boolean = repo.Delete("T49日期")
        ModUIPubDef.LogOut(0, True)
        Assert.Contains("员工登记|Staff|StaffNo", chars)
        ' An empty template part is expected for a table that no template places.
        Assert.Contains("|Supplier|Phone", chars)
        Assert.Contains("员工登记|Staff|BirthDate", dates)
        Assert.All(dates, Sub(r) Assert.EndsWith("|Staff|BirthDate", r)) ' a placing another test's template left behind shows no template
        Assert.Empty(newType)
        Assert.True(deleted, repo.ErrDescription)
    End Sub

    ''' <summary>A field set in the tables designer to a type of the inner type of 字符 (T54名称) keeps it: the reopened grid shows it
    ''' beside 字符, its uses list the field, and its 删除 is refused. It takes the type's length (100; it kept its own, 50).</summary>
    <Fact>
    Public Sub FieldKeepsItsDataType()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim types As New ESDataDomainRepo, repo As New ESRtTableRepo
        types.Connect(g_newConnState)
        repo.Connect(g_newConnState)
        ' The new type takes the inner type of 字符 with a length of 100. The length check below
        ' relies on this 100.
        Assert.True(types.Save(New ESDataDomain With {.Name = "T54名称", .InnerType = "nvarchar(100)", .DataLen = 100}, "", "admin"))
        Dim shown As String = ""
        ' The first pass sets StaffName's type to T54名称 and saves. The second pass, with Nothing,
        ' reopens the designer and only reads column 4 of the first two rows.
        For Each name As String In {"T54名称", Nothing}
            Dim stepNo As Integer = 0
            Dialog(Of Boolean)(Function()
                                   CMControl.ShowTables("1")
                                   Return True
                               End Function, Sub(f)
                                             End Sub,
                               Function(f)
                                   Dim grd As Ocx11.MyGrid = CType(f.Controls.Find("grdFld", True)(0), Ocx11.MyGrid)
                                   stepNo += 1
                                   ' Step 1 selects Staff's node and returns, so the field grid is
                                   ' read on a later tick, after it has been filled.
                                   If stepNo = 1 Then
                                       Dim tv As Ocx11.MyNewTree = CType(f.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
                                       tv.SelectedNode = tv.GetNode("N2_1")
                                       Return False
                                   End If
                                   If name IsNot Nothing Then
                                       grd.Text(1, 4) = name ' StaffName
                                       CType(f.Controls.Find("tb", True)(0), ToolStrip).Items("save").PerformClick()
                                   Else
                                       shown = grd.Text(0, 4) & "," & grd.Text(1, 4)
                                   End If
                                   f.Close()
                                   Return True
                               End Function)
        Next
        Dim uses As New List(Of String)
        ' Each row of GetRefInfo gives one place where the type is used. Using disposes the
        ' recordset.
        Using rs As IESRecordset = types.GetRefInfo("T54名称")
            While Not rs.eof
                uses.Add(rs.get_fieldsText("DtName") & "." & rs.get_fieldsText("FldName"))
                rs.MoveNext()
            End While
        End Using
        ' This delete is expected to be refused while StaffName still uses the type.
        Dim deleted As Boolean = types.Delete("T54名称")
        Dim t As ESRtTable = repo.GetAll("1", True).Item("Staff")
        Dim len As Integer = t.Fields.Item("StaffName").L
        ' StaffName is set back to DdId 1 and length 50. AndAlso attempts the second delete of the
        ' type only after the field has been saved without it.
        t.Fields.Item("StaffName").DdId = 1
        t.Fields.Item("StaffName").L = 50
        Assert.True(repo.SaveFlds(t) AndAlso types.Delete("T54名称"))
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("字符,T54名称", shown)
        Assert.Equal(100, len)
        Assert.Equal({"Staff.StaffName"}, uses.Distinct()) ' each field once, whatever templates place it (other tests place Staff on their own)
        Assert.False(deleted)
    End Sub

    ''' <summary>A 日期 field (of DdId 4, as the grid's save leaves it) set to 整数 in its 属性 (frmDgn_FldProp) shows 整数 in the
    ''' grid and keeps it, with its inner type, when the tables designer saves (it kept DdId 4: the grid showed 日期 and its save gave back datetime).</summary>
    <Fact>
    Public Sub FieldPropertiesKeepTheTypeChosen()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESRtTableRepo
        repo.Connect(g_newConnState)
        Dim t As ESRtTable = repo.GetAll("1", True).Item("Staff")
        ' The field's data type is kept so that it can be restored, then DdId 4 is saved so the
        ' test starts from the state described in the summary.
        Dim was As Integer = t.Fields.Item("BirthDate").DdId
        t.Fields.Item("BirthDate").DdId = 4
        Assert.True(repo.SaveFlds(t))
        Dim shown As String = "", stepNo As Integer = 0
        Dialog(Of Boolean)(Function()
                               CMControl.ShowTables("1")
                               Return True
                           End Function, Sub(f)
                                         End Sub,
                           Function(f)
                               ' Trace: visit 1 selects Staff's node. Visit 2 selects the
                               ' BirthDate row and clicks prop, and that click blocks inside act
                               ' while frmDgn_FldProp is up. A later tick hands the property form
                               ' to act, which picks 整数 and presses OK, and the blocked visit then
                               ' resumes.
                               stepNo += 1
                               If stepNo = 1 Then
                                   Dim tv As Ocx11.MyNewTree = CType(f.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
                                   tv.SelectedNode = tv.GetNode("N2_1")
                                   Return False
                               ElseIf f.Text = "Staff.BirthDate" Then ' its 属性
                                   CType(f.Controls.Find("cboType", True)(0), ComboBox).SelectedItem = "整数"
                                   CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                   Return False
                               ElseIf stepNo > 2 Then
                                   Return False ' the designer, while its 属性 opens
                               End If
                               Dim grd As Ocx11.MyGrid = CType(f.Controls.Find("grdFld", True)(0), Ocx11.MyGrid)
                               Dim items As ToolStripItemCollection = CType(f.Controls.Find("tb", True)(0), ToolStrip).Items
                               grd.SelectedRow(2) ' BirthDate
                               items("prop").PerformClick()
                               ' PerformClick returns only after the modal property dialog closes,
                               ' so this reads the grid after the change has been applied.
                               shown = grd.Text(2, 4)
                               items("save").PerformClick()
                               f.Close()
                               Return True
                           End Function)
        Dim fld As ESRtField = repo.GetAll("1", True).Item("Staff").Fields.Item("BirthDate")
        ' The original DdId is put back and saved once the stored field has been read.
        t.Fields.Item("BirthDate").DdId = was
        Assert.True(repo.SaveFlds(t))
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("整数", shown)
        Assert.Equal(2, fld.DdId)
        Assert.Equal("int", fld.InnerType)
    End Sub

    ''' <summary>The table Staff of template 1 with its attached fields, as the tables designer's field menu loads it.</summary>
    Private Shared Function StaffTab() As ESRtTable
        ' aRepo.GetAll(t) fills t.AttchFields, which the tests below read through Single().
        Dim repo As New ESRtTableRepo, aRepo As New ESAttchFieldRepo
        repo.Connect(g_newConnState)
        aRepo.Connect(g_newConnState)
        Dim t As ESRtTable = repo.GetAll("1", True).Item("Staff")
        Assert.True(aRepo.GetAll(t))
        Return t
    End Function

    ''' <summary>Removes the attached fields of Staff that a test made.</summary>
    Private Shared Sub ClearAttch(ByVal t As ESRtTable)
        Dim aRepo As New ESAttchFieldRepo
        aRepo.Connect(g_newConnState)
        ' Replacing Staff's attached fields with an empty list removes every attached field of the
        ' table.
        Assert.True(aRepo.GetAll(t) AndAlso aRepo.UpdateFlds(t.AttchFields, New List(Of ESAttchField)))
    End Sub

    ''' <summary>A computed field of Staff; a name one of the table's fields holds is refused first.</summary>
    <Fact>
    Public Sub ComputedFieldIsAddedToTheTable()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim t As ESRtTable = StaffTab(), refused As Boolean
        ' fill tries the name Salary, which is already one of the table's fields. act renames the
        ' field to T18Year on the next visit to the compute dialog and answers True.
        Dim r As DialogResult = Dialog(Function() New frmDgn_AttchFldCompute().ShowAndReturn(t), Sub(f)
                                                                                                   f.Controls.Find("txtName", True)(0).Text = "Salary"
                                                                                                   f.Controls.Find("txtExpr", True)(0).Text = "[Salary]*12"
                                                                                                   CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                                                                               End Sub,
                                       Function(f)
                                           If f.Name <> "frmDgn_AttchFldCompute" Then
                                               refused = True
                                               Dismiss(f)
                                               Return False
                                           End If
                                           f.Controls.Find("txtName", True)(0).Text = "T18Year"
                                           CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                           Return True
                                       End Function)
        Assert.True(r = DialogResult.OK And refused)
        ' Single throws unless the table has exactly one attached field, so anything left over
        ' from an earlier test makes this step fail.
        Dim a As ESAttchField = StaffTab().AttchFields.Single()
        Assert.Equal({"T18Year", "[Salary]*12"}, {a.Name, a.AttchExpr})
        Assert.Equal(CESEnum_AttchFldType.ComputeFld, a.AttchType)
        ClearAttch(t)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A joined field of Staff (Salary through StaffNo = StaffNo) made from the tables designer's field menu 引用字段; the menu then lists it.</summary>
    <Fact>
    Public Sub JoinedFieldIsAddedFromTheFieldMenu()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' Clearing first lets the Single() below see only the field this test makes.
        ClearAttch(StaffTab())
        Dim safe As New ESGlobalSafeRepo ' the designer tab reads the design rules first (Uo_Design.Init)
        safe.Connect(g_newConnState, "", "")
        g_oAclRule = safe.GetAclRule
        Dim stepNo As Integer, listed As String = ""
        Dialog(Of Boolean)(Function()
                               CMControl.ShowTables("1")
                               Return True
                           End Function, Sub(f)
                                         End Sub,
                           Function(f)
                               ' The join dialog opens while the Case 2 click is still blocked
                               ' inside act. It is filled and confirmed here, after which the
                               ' blocked step returns.
                               If f.Name = "frmDgn_AttchFldJoin" Then
                                   CType(f.Controls.Find("cboDatatables", True)(0), Ocx11.MyNoEditCbo).ItemData = 1
                                   Dim j As Ocx11.MyGrid = CType(f.Controls.Find("grdJoin", True)(0), Ocx11.MyGrid)
                                   j.Text(0, 1) = "StaffNo"
                                   j.Text(0, 4) = "StaffNo"
                                   Dim g As Ocx11.MyGrid = CType(f.Controls.Find("grdFld", True)(0), Ocx11.MyGrid)
                                   ' Row 3 of the join dialog's field grid is ticked and named
                                   ' T18Ref. The assertion below expects this row to give
                                   ' Staff.Salary.
                                   g.Checked(3) = True
                                   g.Text(3, 2) = "T18Ref"
                                   CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                   Return False
                               End If
                               Dim grd As Ocx11.MyGrid = CType(f.Controls.Find("grdFld", True)(0), Ocx11.MyGrid)
                               stepNo += 1
                               ' Trace: step 1 selects Staff's node, step 2 opens 引用字段 from the
                               ' grid's menu, and step 3 shows the menu again to read its last
                               ' item, then closes the designer.
                               Select Case stepNo
                                   Case 1
                                       Dim tv As Ocx11.MyNewTree = CType(f.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
                                       tv.SelectedNode = tv.GetNode("N2_1")
                                   Case 2
                                       grd.ContextMenuStrip.Items("mnuAttchJoin").PerformClick()
                                   Case 3
                                       grd.ContextMenuStrip.Show(grd, New Drawing.Point(5, 5))
                                       ' The newly added attached field is expected to be the last
                                       ' item of the menu, shown as "name = expression".
                                       listed = grd.ContextMenuStrip.Items(grd.ContextMenuStrip.Items.Count - 1).Text
                                       grd.ContextMenuStrip.Close()
                                       f.Close()
                                       Return True
                               End Select
                               Return False
                           End Function)
        Dim a As ESAttchField = StaffTab().AttchFields.Single()
        Assert.Equal({"T18Ref", "Staff.Salary", "Staff"}, {a.Name, a.AttchExpr, a.Dt})
        Assert.Equal("<joins><join left=""Staff.StaffNo"" op=""="" right=""Staff.StaffNo"" /></joins>", a.JoinCond)
        Assert.Equal("T18Ref = Staff.Salary", listed)
        ClearAttch(StaffTab())
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A form-control standard made with three options is kept with them and read back.</summary>
    <Fact>
    Public Sub FormControlStandardIsMade()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESStdFormControlRepo
        repo.Connect(g_newConnState)
        repo.Delete("T16选项")
        Dim name As String = "", isNew As Boolean
        ' fill does all the work, including OK. act answers True at the first form it sees, and if
        ' OK closes the dialog, act is never called at all.
        Dim made As Boolean = Dialog(Function() CMControl.EditFormControl(name, 0, isNew), Sub(f)
                                                                                            f.Controls.Find("txtName", True)(0).Text = "T16选项"
                                                                                            Dim g As Ocx11.MyGrid = CType(f.Controls.Find("grdval", True)(0), Ocx11.MyGrid)
                                                                                            ' The row count is set first so that the three cells
                                                                                            ' written below exist.
                                                                                            g.RowCount = 3
                                                                                            For i As Integer = 0 To 2
                                                                                                g.Text(i, 1) = {"甲", "乙", "丙"}(i)
                                                                                            Next
                                                                                            CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                                                                        End Sub, Function(f) True)
        Assert.True(made And isNew)
        Dim s As ESStdFormControl = repo.GetOne("T16选项")
        Assert.Equal({"甲", "乙", "丙"}, s.ValSet.Select(Function(v) v.Val).ToArray())
        ' The creator name is checked as stored, in the casing the repository returns.
        Assert.Equal("Admin", s.CreUName)
        Assert.True(repo.Delete("T16选项"))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>Staff's backup rows kept before yesterday go by date, the last one ticked and deleted; no error shows.</summary>
    <Fact>
    Public Sub TableBackupRowsAreDeleted()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        Dim left As Integer = -1, errShown As Boolean
        Dialog(Of Boolean)(Function()
                               CMControl.TableBak(1)
                               Return True
                           End Function, Sub(f)
                                             ' fill deletes by date: btnDelBy, a count of 1, then
                                             ' btnDelBy2. Confirmation boxes are answered Yes by
                                             ' act.
                                             CType(f.Controls.Find("tsrMain", True)(0), ToolStrip).Items("btnDelBy").PerformClick()
                                             CType(f.Controls.Find("txtNum", True)(0), NumericUpDown).Value = 1
                                             CType(f.Controls.Find("btnDelBy2", True)(0), Button).PerformClick()
                                         End Sub,
                           Function(f)
                               ' Any other form is a confirmation or error box. An error box is
                               ' recorded, and the button whose DialogResult is Yes is clicked, or
                               ' the form is closed if it has none.
                               If f.Name <> "frmAdm_TableBak" Then
                                   errShown = errShown OrElse TypeOf f Is frmPub_EchoError
                                   Dim yes As Button = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.DialogResult = DialogResult.Yes)
                                   If yes IsNot Nothing Then yes.PerformClick() Else f.Close()
                                   Return False
                               End If
                               Dim pg As Uo_PageData = CType(f.Controls.Find("uoPageData", True)(0), Uo_PageData)
                               ' First visit: record the rows left after the by-date delete, then
                               ' tick the first row and delete it. Second visit: close the dialog.
                               If left = -1 Then
                                   left = pg.dataGrid.RowCount
                                   pg.MultiChecked = True
                                   pg.dataGrid.Checked(0) = True
                                   CType(f.Controls.Find("tsrMain", True)(0), ToolStrip).Items("btnDel").PerformClick()
                                   Return False
                               End If
                               f.Close()
                               Return True
                           End Function)
        Using rs = dba.ExecQuery("select count(*) from Staff_bak", New cESParams())
            ' {1, 0} means one row was left after the by-date delete, and none after the ticked
            ' row was deleted.
            Assert.Equal({1, 0}, {left, rs.get_fieldsInt(0)})
        End Using
        Assert.False(errShown)
        ' Three backup rows are inserted after the checks, the last one stamped with now(), so
        ' Staff_bak again holds rows for the by-date delete to act on.
        dba.ExecSql("insert into Staff_bak (_rn,_rcId,_ct,StaffNo,StaffName,Salary) values (1,901,'2025-01-10','S901','旧员工甲',5000),(2,902,'2025-06-20','S902','旧员工乙',6000),(3,903,now(),'S903','旧员工丙',7000)")
        ModUIPubDef.LogOut(0, True)
    End Sub
End Class
