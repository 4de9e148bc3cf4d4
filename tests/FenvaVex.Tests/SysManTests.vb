' Drives the system-management dialogs and the main window's system tab end to end, signed in
' through ModUIPubDef.LoginBase. Each test opens a modal dialog or clicks a menu item, and a
' WinForms timer on the UI thread fills and confirms whatever form appears while that modal loop
' runs. OnDialog is the core helper: it starts the timer, runs the opening action, which blocks
' until the dialog closes, and then rethrows whatever the timer's action threw. Dialog wraps it
' for dialogs confirmed with cmdOk, SystemTab selects a node of uo_SM in a fresh Frm_CAXMain, and
' Item reaches uo_SM's private members by reflection. Tests then check the stored result through
' repositories or SQL and undo their changes before logging out.
Imports CLDBCommon
Imports FenvaVex

''' <summary>System management's dialogs, signed in as the seeded administrator.</summary>
Public Class SysManTests
    ''' <summary>
    ''' Runs open while a timer on the UI thread hands the first visible form of type F to act; after 20 s
    ''' (or when act fails) it closes every form and the test fails.
    ''' </summary>
    Private Shared Sub OnDialog(Of F As Form)(ByVal open As Action, ByVal act As Action(Of F))
        ' done records that act has already run, so no later tick hands it a form again. err holds
        ' what act threw until OnDialog can rethrow it. sw measures the 20-second budget from the
        ' start.
        Dim done As Boolean = False, err As Exception = Nothing, sw = Diagnostics.Stopwatch.StartNew()
        ' A WinForms Timer ticks on the UI thread, so its ticks run inside the modal message loop
        ' that open starts and can touch the dialog's controls directly.
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 ' When time is up or act has failed, closing every open form ends
                                 ' the modal loops, so open returns and the test fails instead of
                                 ' hanging.
                                 If sw.Elapsed.TotalSeconds > 20 OrElse err IsNot Nothing Then
                                     ' ToArray copies the collection first, because closing a form
                                     ' removes it from Application.OpenForms while the loop runs.
                                     For Each x As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                         x.Close()
                                     Next
                                     Exit Sub
                                 End If
                                 ' Only a visible form counts. With F as Form, the first visible
                                 ' form of any type is taken, so callers using Form must have no
                                 ' other visible form open.
                                 Dim frm As F = Application.OpenForms.OfType(Of F).FirstOrDefault(Function(x) x.Visible)
                                 ' Once act has run, later ticks stop here, but the timeout check
                                 ' above keeps running on every tick.
                                 If frm Is Nothing OrElse done Then Exit Sub
                                 ' Set before act, so ticks that fire under a nested modal dialog
                                 ' opened by act do not enter act a second time.
                                 done = True
                                 Try
                                     act(frm)
                                 Catch ex As Exception
                                     ' The exception is kept rather than let out of the Tick
                                     ' handler; the next tick closes the forms and OnDialog
                                     ' rethrows it after open returns.
                                     err = ex
                                 End Try
                             End Sub
        tmr.Start()
        ' Blocks until the dialog it shows is closed; all the timer's work happens inside this
        ' call.
        open()
        ' Disposing stops the timer, so it cannot act on forms shown by later code.
        tmr.Dispose()
        ' Wrapped with the original as the inner exception, so both the message and the original
        ' stack reach the test result.
        If err IsNot Nothing Then Throw New Exception(err.Message, err)
        ' Fails when no form of type F was ever seen, and also when the run lasted 20 s or more,
        ' for example when the forms had to be force-closed. A dialog found and confirmed at about
        ' 3 s passes.
        Assert.True(done AndAlso sw.Elapsed.TotalSeconds < 20)
    End Sub

    ''' <summary>Opens a dialog with open and, from a timer on the UI thread, fills and confirms it with fill.</summary>
    Private Shared Function Dialog(Of T)(ByVal open As Func(Of T), ByVal caption As String, ByVal fill As Action(Of Form)) As T
        ' r is assigned inside the lambda when open returns, which is after the dialog has closed.
        Dim r As T
        ' Waits for a form of type Form, so the first visible form of any type is filled and
        ' confirmed.
        OnDialog(Of Form)(Sub() r = open(), Sub(frm)
                                                fill(frm)
                                                ' The OK press is what closes the dialog and ends
                                                ' open. A dialog without a cmdOk control makes Find
                                                ' return an empty array, and the index throws inside
                                                ' act, which OnDialog reports.
                                                CType(frm.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                            End Sub)
        Return r
    End Function

    ''' <summary>A department made under the organisation from its dialog.</summary>
    <Fact>
    Public Sub DepartmentIsMadeUnderTheOrganisation()
        ' Signs in as the seeded administrator, which the department dialog needs.
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESDeptRepo
        repo.Connect(g_newConnState)
        ' Removes a T31 left behind by an earlier failed run. The result is not checked, since the
        ' department is normally absent.
        repo.Delete("T31")
        ' key goes in as the parent's number "_root", and the test expects EditDept to hand back
        ' the new department's number through it, as the check below shows.
        Dim key As String = "_root", name As String = "", outer As Boolean, id As Integer
        Assert.True(Dialog(Function() CMControl.EditDept("", key, False, name, outer, id), "部门",
                           Sub(f)
                               f.Controls.Find("txtNo", True)(0).Text = "T31"
                               f.Controls.Find("txtName", True)(0).Text = "测试部"
                           End Sub))
        Assert.Equal("T31", key)
        ' A SuperNo of "_root" shows the department was stored under the organisation's root.
        Assert.Equal("_root", repo.GetOne("T31").SuperNo)
        ' Deleting the department returns the database to its seeded state for the other tests.
        Assert.True(repo.Delete("T31"))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>The attachment limit set in the system options is stored and read back.</summary>
    <Fact>
    Public Sub SystemOptionIsStoredAndReadBack()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' ShowDialog's result comes back through Dialog, so OK here means cmdOk closed the options
        ' dialog with DialogResult.OK.
        Assert.Equal(DialogResult.OK, Dialog(Function() New frmAdm_SysOption().ShowDialog(), "系统选项",
                                             Sub(f)
                                                 CType(f.Controls.Find("chkAttLimit", True)(0), CheckBox).Checked = True
                                                 ' "7" is the limit typed in. The check below uses
                                                 ' StartsWith, so a stored value that has more text
                                                 ' after the digit also passes.
                                                 f.Controls.Find("txtAttLimit", True)(0).Text = "7"
                                             End Sub))
        Dim repo As New ESHomeRepo
        repo.Connect(g_newConnState)
        Dim h As ESHome = repo.GetOne(True)
        Assert.StartsWith("7", h.AttLimit)
        ' An empty AttLimit written back with Save undoes the option for the other tests.
        h.AttLimit = ""
        Assert.True(repo.Save(h, False))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>The administrator's system tab makes uo_SM with its tree (organisation, roles, logs, queues ...).</summary>
    <Fact>
    Public Sub SystemTabShowsItsTree()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim frm As New Frm_CAXMain
        frm.Show()
        Dim tab = CType(frm.Controls.Find("tabMain", True)(0), TabControl)
        ' The system tab is the page named "2". It is selected before its first control is read.
        tab.SelectedTab = tab.TabPages("2")
        ' Assert.IsType both checks and returns the control as uo_SM. It fails if the page's first
        ' control is of any other type, derived types included.
        Dim uo = Assert.IsType(Of uo_SM)(tab.TabPages("2").Controls(0))
        ' At least five root nodes are required, not an exact count, so adding nodes does not
        ' break the test.
        Assert.True(CType(uo.Controls.Find("tv", True)(0), TreeView).Nodes.Count >= 5)
        ' Disposing the form, instead of logging out through its menu, leaves the session open for
        ' LogOut below to end.
        frm.Dispose()
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A folder's rights saved from frmNFS_FolderAuth become the user's rights on the folder.</summary>
    <Fact>
    Public Sub FolderRightsBecomeTheUsersRights()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New NFSFolderRepo
        repo.Connect(g_newConnState)
        ' The temporary directory is used as the folder's path, so the folder points at a
        ' directory that exists.
        Dim folder As New cNFSFolder With {.FolderName = "T38", .Path = IO.Path.GetTempPath()}
        Assert.True(repo.Save(folder))
        ' The rights are 1 Or 16, which is 17, given to user 905 with AuthType 1.
        folder.Acl.Add(New cNFSFolderAci(1 Or 16) With {.AuthType = 1, .UserId = 905, .UserName = "PS Test"})
        ' Both calls run on the UI thread: the Assert inside open fails there, and the timer
        ' presses the form's cmdOk field directly, without a Find.
        OnDialog(Of frmNFS_FolderAuth)(Sub() Assert.True(New frmNFS_FolderAuth().SetAuth(folder)), Sub(f) f.cmdOk.PerformClick())
        ' The rights read back must equal 17, the same value saved through the dialog, and the
        ' folder's ACL must hold exactly one entry.
        Assert.Equal(17, repo.GetOne(folder.FolderId, 0, "", "", True).Acl.Single().Rights)
        Dim name As String = "", path As String = ""
        ' The path's first part, T38, is the folder's name. With rights 17 the test expects
        ' downloading to be allowed and directory creation to be refused. name and path receive
        ' outputs that are not checked.
        Assert.True(repo.CheckAcl("T38\a.txt", 905, CESEnum_AclType.DownLoadFile, name, path))
        Assert.False(repo.CheckAcl("T38\a.txt", 905, CESEnum_AclType.CreDir, name, path))
        Assert.True(repo.Delete(folder.FolderId))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A user's rights list (frmAdm_UserAuth) shows the templates everyone may fill.</summary>
    <Fact>
    Public Sub UserRightsListTheTemplates()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim rows As Integer
        ' Call is needed because a statement cannot begin with New. ShowAndReturn blocks until the
        ' rights dialog closes.
        OnDialog(Of frmAdm_UserAuth)(Sub() Call New frmAdm_UserAuth().ShowAndReturn("1"), Sub(f)
                                                                                          ' The row count is read while the dialog is open.
                                                                                          ' Close then ends it without saving anything.
                                                                                          rows = f.grdAuth.RowCount
                                                                                          f.Close()
                                                                                      End Sub)
        ' At least two rows are required, not an exact count, so other templates in the database
        ' do not break the check.
        Assert.True(rows >= 2)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A tree property of a user: PopTree gives the chosen node's path; a node with nodes below is not taken.</summary>
    <Fact>
    Public Sub TreeStandardGivesTheLeafsPath()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim value As String = ""
        ' PopTree blocks while its tree dialog is shown, and value receives the chosen node's path
        ' once it closes.
        OnDialog(Of Form)(Sub() Assert.True(CMControl.PopTree("地区", value)),
                          Sub(f)
                              ' The TreeView must be a direct child of the dialog. Single throws
                              ' when there is none or more than one, and OnDialog reports that.
                              Dim tv = CType(f.Controls.OfType(Of TreeView).Single(), TreeView)
                              ' The first root node has nodes below it, so pressing the accept
                              ' button must leave the dialog open. The Visible check asserts this
                              ' inside act.
                              tv.SelectedNode = tv.Nodes(0)
                              CType(f.AcceptButton, Button).PerformClick()
                              Assert.True(f.Visible)
                              ' The root's second child is a leaf, so this press is taken and
                              ' closes the dialog. The expected value joins the parent's and the
                              ' child's entries with a slash.
                              tv.SelectedNode = tv.Nodes(0).Nodes(1)
                              CType(f.AcceptButton, Button).PerformClick()
                          End Sub)
        Assert.Equal("华东/杭州", value)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>With no directory server here, reading its users fails as the import dialog reports it ("1").</summary>
    <Fact>
    Public Sub DirectoryServerNotReachedIsReported()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim err As String = ""
        ' With nothing to connect to, no users come back as text, and err is set to "1".
        Assert.Equal("", g_oHome.GetUsersFromLDSNew(err, ""))
        Assert.Equal("1", err)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A user made in frmAdm_User (CMControl.EditUser, the tab's 新建 on a department); its role tab shows 所有人员 held.</summary>
    <Fact>
    Public Sub UserIsMadeInTheDepartment()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESUserRepo
        repo.Connect(g_newConnState)
        Dim ok, allStaff, fixedRole As Boolean
        ' Id 0 asks for a new user, and "_root" is the department the new user is made in. ok
        ' receives EditUser's result after the dialog closes.
        OnDialog(Of frmAdm_User)(Sub() ok = CMControl.EditUser(0, "_root", False),
                                 Sub(f)
                                     f.Controls.Find("txtUserLogin", True)(0).Text = "t32"
                                     f.Controls.Find("txtUserName", True)(0).Text = "用户32"
                                     ' the role tab shows 所有人员 (role 1), which every user holds, ticked and not to be unticked
                                     Dim g = CType(f.Controls.Find("grdRole", True)(0), Ocx11.MyGrid)
                                     ' The role's row is found by its id, 1 here, and both of its
                                     ' flags are read before OK closes the form.
                                     allStaff = g.Checked(g.FindRow(2, 1, 0))
                                     fixedRole = g.CellReadonly(g.FindRow(2, 1, 0), 0)
                                     ' This dialog's button is btnOK, not cmdOk, so OnDialog is
                                     ' used directly instead of Dialog.
                                     CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                 End Sub)
        Assert.True(ok)
        ' The new user is looked up by login, since the test never learns the id it was given.
        Dim u As ESUser = repo.GetOne("t32", ESCore.CSEnumeratedType.CESEnum_UserFilterType.User_Login)
        Assert.Equal("用户32", u.Name)
        ' The user is deleted before the role flags are asserted, so a failed role check still
        ' leaves no t32 behind.
        Assert.True(repo.Delete(u.Id))
        Assert.True(allStaff)
        Assert.True(fixedRole)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A user stopped in frmAdm_User (属性 of the tab's user) cannot sign in; enabled again, can.</summary>
    <Fact>
    Public Sub StoppedUserCannotSignInUntilEnabled()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESUserRepo
        repo.Connect(g_newConnState)
        Dim u As New ESUser With {.Login = "t32s", .Name = "停用测试", .Pwd = "pw32", .CheckGeneral = True}
        Assert.True(repo.Save(u))
        Try
            ' State 2 runs first and 0 second, so the user ends up enabled again. Each pass opens
            ' the dialog afresh.
            For Each state As Integer In {2, 0}
                Dim ok As Boolean
                OnDialog(Of frmAdm_User)(Sub() ok = CMControl.EditUser(u.Id, "", False),
                                         Sub(f)
                                             ' Setting ItemData selects the combo's entry whose
                                             ' data value is state.
                                             CType(f.Controls.Find("cboState", True)(0), Ocx11.MyNoEditCbo).ItemData = state
                                             CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                         End Sub)
                Assert.True(ok)
                Dim st As New CESTypeConnState, ret As New CESTypeConnRet
                ' GetInitConn signs in on its own state and result objects, so the administrator's
                ' g_newConnState stays as it is.
                Dim signedIn As Boolean = New ESUserConnRepo().GetInitConn(New CESTypeConnApplyInfo With {.server = DBSettings.Server, .port = DBSettings.Port, .db = "ESApp", .loginName = "t32s", .pwd = "pw32", .AppNo = 1}, ret, st)
                ' The sign-in must succeed exactly when state is 0, and fail when it is 2.
                Assert.Equal(state = 0, signedIn)
                ' The refusal must be for the account, not a wrong password. This tells the
                ' stopped state apart from bad credentials.
                If state = 2 Then Assert.Equal(CESEnum_LoginErrResult.kLoginAcctCanNotUse, ret.loginErrResult)
            Next
        Finally
            ' Runs even when an assertion fails, so no t32s user survives the test.
            repo.Delete(u.Id)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>With OTP off for the application, a user saved in frmAdm_User (属性, OK) keeps the token bound to him.</summary>
    <Fact>
    Public Sub SavedUserKeepsHisTokenWhenOtpIsOff()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' Only the in-memory g_oHome is changed, so OTP is off for this session alone and nothing
        ' needs to be restored in the database.
        g_oHome.UseOtpAuth = False
        Dim repo As New ESUserRepo
        repo.Connect(g_newConnState)
        Dim u As New ESUser With {.Login = "t32o", .Name = "令牌测试", .CheckGeneral = True, .UseOtpAuth = True, .OtpTokenId = "tok32"}
        Assert.True(repo.Save(u))
        ' the OTP stand-in's bindings
        Dim bind As String = IO.Path.Combine(Application.StartupPath, "OtpBind.txt")
        ' The previous lines are kept so the file can be restored. Nothing marks that the file did
        ' not exist before.
        Dim old As String() = If(IO.File.Exists(bind), IO.File.ReadAllLines(bind), Nothing)
        ' If(old, {}) appends the new binding to the existing lines, or starts from none when
        ' there was no file.
        IO.File.WriteAllLines(bind, If(old, {}).Concat({"t32o,tok32"}))
        Try
            Dim ok As Boolean
            OnDialog(Of frmAdm_User)(Sub() ok = CMControl.EditUser(u.Id, "", False),
                                     Sub(f) CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick())
            Assert.True(ok)
            ' Saving the user must not have removed the binding line from the file.
            Assert.Contains("t32o,tok32", IO.File.ReadAllLines(bind))
        Finally
            ' The file is deleted when it did not exist before, and otherwise rewritten with
            ' exactly its old lines.
            If old Is Nothing Then IO.File.Delete(bind) Else IO.File.WriteAllLines(bind, old)
            repo.Delete(u.Id)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>图片/附件转存网盘 (frmAdm_SavePicOrLinkInNFS) moves the pictures of a template's records into the system store's folder.</summary>
    <Fact>
    Public Sub RecordPicturesAreMovedToTheStore()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' Both store flags are set on the in-memory g_oHome only, for this session.
        g_oHome.NFSEnable = True
        g_oHome.SaveFileInNFS = True
        ' CreateDirectory also returns a directory that already exists, so a leftover from an
        ' earlier run does no harm.
        Dim dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "wq3nfs")).FullName
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        ' Each statement runs with an empty parameter set, because none of them has placeholders.
        Dim run = Sub(sqls As String())
                      For Each s As String In sqls
                          dba.ExecSql(s, New cESParams())
                      Next
                  End Sub
        ' The same list runs before the setup, so leftovers of a failed run cannot collide with
        ' the fixed ids 9067 and 9068, and again in Finally.
        Dim clean = {"delete from ES_Rtt where RttId=9067", "delete from ES_NFSFolder where FolderId=9067", "delete from ES_Pic where PicNo in ('P9067','P9068')",
                     "delete from ES_DtFld where FldId=9067", "delete from ES_Dt where DtId=9067", "drop table if exists T_PicRec"}
        run(clean)
        ' The setup registers table T_PicRec in ES_Dt with a Photo field of BaseType 6, and gives
        ' it two records pointing at pictures P9067 and P9068 with two bytes each. ES_Rtt ties
        ' RtId '2' to the table, and folder 9067 on dir is added with UseFor 1 and DftAttSpace 1.
        run({"insert into ES_Dt (DtId,DtName,RealName,Created) values (9067,'T_PicRec','T_PicRec',1)", "insert into ES_DtFld (FldId,DtId,No,FldName,RealName,BaseType) values (9067,9067,1,'Photo','Photo',6)",
             "create table T_PicRec (RcId varchar(50), Photo varchar(20))", "insert into T_PicRec values ('r1','P9067'),('r2','P9068')",
             "insert into ES_Pic (PicNo,FileName,Data) values ('P9067','a.png',X'0102'),('P9068','b.png',X'0304')", "insert into ES_Rtt (RttId,RtId,DtId) values (9067,'2',9067)",
             "insert into ES_NFSFolder (FolderId,FolderName,Path,UseFor,DftAttSpace) values (9067,'T67','" & dir & "',1,1)"})
        Try
            ' Every 300 ms this closes every open form except the transfer dialog, such as the
            ' message boxes the run raises, so nothing blocks the modal loop.
            Dim closer As New Timer With {.Interval = 300}
            AddHandler closer.Tick, Sub()
                                        For Each x As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) Not TypeOf o Is frmAdm_SavePicOrLinkInNFS).ToArray()
                                            x.Close()
                                        Next
                                    End Sub
            closer.Start()
            OnDialog(Of frmAdm_SavePicOrLinkInNFS)(Sub() CMControl.SavePicOrLinkInNFS(True),
                                                   Sub(f) f.BeginInvoke(New Action(Sub()
                                                                                       f.cmdOk.PerformClick()
                                                                                       f.Close()
                                                                                   End Sub)))
            closer.Dispose()
            ' The file is named after the picture number with the extension of b.png. It must hold
            ' exactly bytes 3 and 4, the data stored for P9068.
            Assert.Equal(New Byte() {3, 4}, IO.File.ReadAllBytes(IO.Path.Combine(dir, "P9068.png")))
            Dim rcIds As String = ""
            Assert.True(g_oEMnew.GetRcIdsExsitsLinkAndPicInNFS("2", rcIds))
            ' Both records, r1 and r2, must be reported for RtId '2', joined by a comma.
            Assert.Equal("r1,r2", rcIds)
        Finally
            run(clean)
            ' Recursive, so the pictures moved into dir go with it.
            IO.Directory.Delete(dir, True)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>The user's own e-mail changed in 个人信息 (frmSys_ChgUserInfo, from the 个人设置 menu) is stored.</summary>
    <Fact>
    Public Sub OwnInformationIsStored()
        ' Signs in as pstest, whose user id the check below reads as 905.
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "pstest", "ps123"))
        Dim frm As New Frm_CAXMain
        frm.Show()
        ' The Setting menu of the main window holds the ChgUserInfo item. Its click opens the
        ' dialog modally inside OnDialog.
        Dim menu = CType(CType(frm.Controls.Find("mnuMain", True)(0), MenuStrip).Items("Setting"), ToolStripMenuItem)
        OnDialog(Of frmSys_ChgUserInfo)(Sub() menu.DropDownItems("ChgUserInfo").PerformClick(),
                                        Sub(f)
                                            f.Controls.Find("txtEmail", True)(0).Text = "ps2@example.com"
                                            CType(f.Controls.Find("btnOk", True)(0), Button).PerformClick()
                                        End Sub)
        Dim repo As New ESUserRepo
        repo.Connect(g_newConnState)
        ' The user is read back by id 905 to see the e-mail saved by the dialog.
        Dim u As ESUser = repo.GetOne(905, Nothing, False, False, False)
        Assert.Equal("ps2@example.com", u.Email)
        ' The e-mail is set back and saved, so other tests see the seeded value.
        u.Email = "pstest@example.com"
        Assert.True(repo.Save(u))
        frm.Dispose()
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>The system tab's uo_SM (Frm_CAXMain makes it for the banner of builtInId 2) with node key selected.</summary>
    Private Shared Function SystemTab(ByVal frm As Frm_CAXMain, ByVal key As String) As uo_SM
        ' Showing the form runs its Load before the tabs are looked up. Callers may call this more
        ' than once on one form.
        frm.Show()
        Dim tab = CType(frm.Controls.Find("tabMain", True)(0), TabControl)
        ' Page "2" is selected before its control is read, as the system tab test does.
        tab.SelectedTab = tab.TabPages("2")
        ' The cast throws if the page's first control is not a uo_SM.
        Dim uo = CType(tab.TabPages("2").Controls(0), uo_SM)
        Dim tv = CType(uo.Controls.Find("tv", True)(0), TreeView)
        ' Find with True searches all depths, and [0] throws when no node has the key. Setting
        ' SelectedNode raises AfterSelect, which the callers rely on to fill the tab for that
        ' node.
        tv.SelectedNode = tv.Nodes.Find(key, True)(0)
        Return uo
    End Function

    ''' <summary>The tab's 权限策略 rows (设置) open their own dialogs: row 1's policy saved in frmAdm_SafeAcl is the application's rule, row 2's templates' password is saved from frmAdm_SafeTmp.</summary>
    <Fact>
    Public Sub SecurityPolicyIsSaved()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' Closes every form other than the two policy dialogs every 300 ms, message boxes
        ' included, so saving cannot block.
        Dim closer As New Timer With {.Interval = 300}
        AddHandler closer.Tick, Sub()
                                    For Each x As Form In Application.OpenForms.Cast(Of Form).Where(Function(o) Not TypeOf o Is frmAdm_SafeAcl AndAlso Not TypeOf o Is frmAdm_SafeTmp).ToArray()
                                        x.Close()
                                    Next
                                End Sub
        closer.Start()
        Dim repo As New ESGlobalSafeRepo
        repo.Connect(g_newConnState)
        Dim tmp As New ESTmpSafeRepo, oldPwd As String = "", pwd As String = ""
        tmp.Connect(g_newConnState)
        ' The template password of this session is read first, so Finally can save it back.
        Assert.True(tmp.GetPwd(g_newConnState.loginInfo.sesId, oldPwd))
        Try
            ' SafeSetting(1) opens frmAdm_SafeAcl. BeginInvoke runs the clicks after the tick, so
            ' the timers keep ticking under any box cmdSave shows.
            OnDialog(Of frmAdm_SafeAcl)(Sub() CMControl.SafeSetting(1), Sub(f) f.BeginInvoke(New Action(Sub()
                                                                                                            f._optDesignType_1.Checked = True
                                                                                                            f.cmdSave.PerformClick()
                                                                                                        End Sub)))
            ' Choosing option 1 and saving must leave a DgnScope of 1 in the stored rule.
            Assert.Equal(1, repo.GetAclRule().DgnScope)
            OnDialog(Of frmAdm_SafeTmp)(Sub() CMControl.SafeSetting(2), Sub(f) f.BeginInvoke(New Action(Sub()
                                                                                                            ' Both fields hold the same text, so the new
                                                                                                            ' password is confirmed.
                                                                                                            f.txtNew.Text = "t36pw"
                                                                                                            f.txtNew2.Text = "t36pw"
                                                                                                            f.cmdOk.PerformClick()
                                                                                                        End Sub)))
            Assert.True(tmp.GetPwd(g_newConnState.loginInfo.sesId, pwd))
            Assert.Equal("t36pw", pwd)
        Finally
            closer.Dispose()
            Dim r = repo.GetAclRule()
            ' DgnScope goes back to 0 in the stored rule.
            r.DgnScope = 0
            repo.SetAclRule(r)
            ' Saves back the template password read before the dialog ran.
            tmp.Save(oldPwd, False)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>Row 3 (设置) opens frmAdm_SafePwd; the password policy confirmed there is in ES_Home.</summary>
    <Fact>
    Public Sub PasswordPolicyIsSaved()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESHomeRepo
        repo.Connect(g_newConnState)
        Try
            OnDialog(Of frmAdm_SafePwd)(Sub() CMControl.SafeSetting(3), Sub(f) f.BeginInvoke(New Action(Sub()
                                                                                                            ' An error limit of 3 and a valid-days value of 30
                                                                                                            ' are set. The checks below read them from ES_Home.
                                                                                                            f.nudErrLimit.Value = 3
                                                                                                            f.nudValidDays.Value = 30
                                                                                                            f.cmdOk.PerformClick()
                                                                                                        End Sub)))
            Dim h As ESHome = repo.GetOne()
            Assert.Equal(3, h.PwdErrLimit)
            Assert.Equal(30, h.PwdValidDays)
        Finally
            ' Writes back 5, 0 and False, rather than values read before the test.
            repo.SetPwdPolicy(5, 0, False)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>The tab's 在线会话 node lists the open sessions, this one among them.</summary>
    <Fact>
    Public Sub SessionsNodeListsThisSession()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim frm As New Frm_CAXMain
        Try
            ' N8 is the sessions node, and its grid lives in the uoGrd control.
            Dim grd = CType(SystemTab(frm, "N8").Controls.Find("uoGrd", True)(0), Uo_BorderGrid).grd
            ' Assert.Contains with a predicate scans the row indexes. Column 1 of some row must
            ' equal this session's id.
            Assert.Contains(Enumerable.Range(0, grd.RowCount), Function(i) grd.Text(i, 1) = g_newConnState.loginInfo.sesId)
        Finally
            frm.Dispose()
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>With IM on, the tab's 发送失败消息 node lists the messages that failed.</summary>
    <Fact>
    Public Sub FailedMessagesAreListed()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        ' UseIm is switched on in the ESSystem database directly, so the node's list is shown.
        dba.ExecSql("update ESSystem.ES_SysSetting set UseIm=1 where Id=1", New cESParams())
        ' Adds a queued row whose body is t37, State 2 and ErrDesc 'offline'. The grid is searched
        ' for it below.
        dba.ExecSql("insert into ESSystem.ES_ImQ (CreTime,UserId,AppId,ImBody,UserName,UserLogin,State,ErrDesc) values (now(),905,1,'t37','PS Test','pstest',2,'offline')", New cESParams())
        Dim frm As New Frm_CAXMain
        Try
            ' N51 is the node chosen, and its list is the dataGrid of UoData.
            Dim grd = CType(SystemTab(frm, "N51").Controls.Find("UoData", True)(0), Uo_PageData).dataGrid
            ' The row may sit in any column, so each cell of every row, from column 1 onward, is
            ' compared with "t37".
            Assert.Contains(Enumerable.Range(0, grd.RowCount), Function(i) Enumerable.Range(1, grd.ColumnCount).Any(Function(c) grd.Text(i, c) = "t37"))
        Finally
            frm.Dispose()
            dba.ExecSql("update ESSystem.ES_SysSetting set UseIm=0 where Id=1", New cESParams())
            dba.ExecSql("delete from ESSystem.ES_ImQ where ImBody='t37'", New cESParams())
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>清除消息 answered Yes (save them first) with the save dialog cancelled clears nothing.</summary>
    <Fact>
    Public Sub ClearingMessagesUnsavedKeepsThem()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        dba.ExecSql("update ESSystem.ES_SysSetting set UseIm=1 where Id=1", New cESParams())
        dba.ExecSql("insert into ESSystem.ES_ImQ (CreTime,UserId,AppId,ImBody,UserName,UserLogin,State,ErrDesc) values (now(),905,1,'t37c','PS Test','pstest',2,'offline')", New cESParams())
        Dim frm As New Frm_CAXMain, t As New Timer With {.Interval = 200}
        ' Yes to the question, then the save dialog is closed unsaved
        AddHandler t.Tick, Sub()
                               ' Takes visible modal forms only, copied with ToList, because
                               ' answering or closing them changes OpenForms.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso x.Modal).ToList()
                                   ' A message box is told apart by its type name and answered
                                   ' Yes, which closes it. Any other modal form, such as the save
                                   ' dialog, is closed, which cancels it.
                                   If f.GetType().Name = "MessageBoxForm" Then f.DialogResult = DialogResult.Yes Else f.Close()
                               Next
                           End Sub
        Try
            Dim uo = SystemTab(frm, "N51")
            t.Start()
            ' The click blocks while the question and the save dialog run modally. The timer
            ' answers both.
            Item(uo, "tPopClearIm").PerformClick()
            ' The message row must still be there: cancelling the save has to stop the clearing.
            Assert.False(dba.ExecQuery("select ImId from ESSystem.ES_ImQ where ImBody='t37c'").eof)
        Finally
            t.Dispose()
            frm.Dispose()
            dba.ExecSql("update ESSystem.ES_SysSetting set UseIm=0 where Id=1", New cESParams())
            dba.ExecSql("delete from ESSystem.ES_ImQ where ImBody='t37c'", New cESParams())
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>A WithEvents member (menu item, button) of the system tab.</summary>
    Private Shared Function Item(ByVal uo As uo_SM, ByVal name As String) As ToolStripItem
        ' Reads the private instance field named with a leading underscore. An unknown name makes
        ' GetField return Nothing, and the call throws.
        Return CType(GetType(uo_SM).GetField("_" & name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(uo), ToolStripItem)
    End Function

    ''' <summary>A user is given a role on the role tab of frmAdm_User (属性), which lists the roles the user can be given though no user holds them yet.</summary>
    <Fact>
    Public Sub UserIsGivenARole()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESRoleRepo, users As New ESUserRepo
        repo.Connect(g_newConnState)
        users.Connect(g_newConnState)
        ' The new role is held by no user yet. The test checks that the role tab still lists it.
        Dim role As New ESRole With {.Name = "t36角色"}
        Assert.True(repo.Save(role))
        Try
            OnDialog(Of frmAdm_User)(Sub() CMControl.EditUser(905, "", False),
                                     Sub(f)
                                         Dim tabs = CType(f.Controls.Find("tabs", True)(0), TabControl)
                                         ' The role tab is selected before the grid is found and
                                         ' changed.
                                         tabs.SelectedTab = tabs.TabPages("role")
                                         Dim g = CType(f.Controls.Find("grdRole", True)(0), Ocx11.MyGrid)
                                         ' The new role's row is found by its id and ticked.
                                         g.Checked(g.FindRow(2, role.Id, 0)) = True
                                         CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                     End Sub)
            Dim u As ESUser = users.GetOne(905, Nothing, False, False, False)
            Assert.True(users.GetRoles(u))
            ' GetRoles fills u.Roles, and the new role's id must be among them.
            Assert.Contains(role.Id, u.Roles.Cast(Of ESUserRole).Select(Function(r) r.RoleId))
        Finally
            repo.Delete(role.Id)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>A user moved to another department with the department's "..." of frmAdm_User shows it, keeps his roles on the role tab and is stored with it.</summary>
    <Fact>
    Public Sub UserMovedToAnotherDepartmentKeepsHisRoles()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim depts As New ESDeptRepo, roles As New ESRoleRepo, users As New ESUserRepo
        depts.Connect(g_newConnState)
        roles.Connect(g_newConnState)
        users.Connect(g_newConnState)
        Dim d As New ESDept With {.No = "T58", .Name = "t58部", .SuperNo = "_root"}
        Dim role As New ESRole With {.Name = "t58角色"}
        Assert.True(depts.Save(d) AndAlso roles.Save(role))
        ' The user starts in department 1 holding the new role, so moving the user shows whether
        ' the role survives.
        Dim u As New ESUser With {.Login = "t58", .Name = "调动测试", .DeptId = 1, .CheckGeneral = True}
        u.Roles.Add(New ESUserRole With {.RoleId = role.Id})
        Assert.True(users.Save(u, False, False, True))
        ' the department picker (FrmPub_SelectDept) takes t58部; an error box is counted and closed
        Dim pick As New Timer With {.Interval = 300}, errors As Integer
        AddHandler pick.Tick, Sub()
                                  ' Every error box is counted and closed, so it cannot block. The
                                  ' count must stay 0.
                                  For Each e As Form In Application.OpenForms.OfType(Of frmPub_EchoError).ToList()
                                      errors += 1
                                      e.Close()
                                  Next
                                  ' The picker is found by its type name, not by its type.
                                  For Each x As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "FrmPub_SelectDept").ToArray()
                                      Dim tv = x.Controls.OfType(Of Ocx11.MyTree)().First()
                                      ' The node is found by the department's number T58.
                                      tv.SelectedNode = tv.GetNode("T58")
                                      x.Controls.OfType(Of Button)().First(Function(b) b.Text = "确定").PerformClick()
                                  Next
                              End Sub
        pick.Start()
        Dim shown As String = "", held As Boolean
        Try
            OnDialog(Of frmAdm_User)(Sub() CMControl.EditUser(u.Id, "", False),
                                     Sub(f)
                                         ' The click blocks while the picker is modal. The pick
                                         ' timer selects T58 and confirms it, and then the click
                                         ' returns.
                                         CType(f.Controls.Find("btnSelDept", True)(0), Button).PerformClick()
                                         ' Read after the picker has closed, so the text box shows
                                         ' the department just chosen.
                                         shown = f.Controls.Find("txtDept", True)(0).Text
                                         Dim g = CType(f.Controls.Find("grdRole", True)(0), Ocx11.MyGrid)
                                         ' The role's checkbox is read after the move. It must
                                         ' still be ticked.
                                         held = g.Checked(g.FindRow(2, role.Id, 0))
                                         CType(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                     End Sub)
            Assert.Equal(0, errors)
            Assert.Equal("t58部", shown)
            Assert.True(held)
            Dim s As ESUser = users.GetOne(u.Id, Nothing, False, False, False)
            ' The stored user must now belong to T58, compared by its id, not by its number.
            Assert.Equal(d.Id, s.DeptId)
            Assert.True(users.GetRoles(s))
            Assert.Contains(role.Id, s.Roles.Cast(Of ESUserRole).Select(Function(r) r.RoleId))
        Finally
            pick.Dispose()
            users.Delete(u.Id)
            roles.Delete(role.Id)
            ' Deleted last, after the user who belonged to it.
            depts.Delete("T58")
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>定时同步 on the options' directory page opens its schedule group; the schedule set with 设置... is saved as the directory sync task.</summary>
    <Fact>
    Public Sub ScheduledSyncIsSaved()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' Confirms every schedule dialog that appears, so cmdSche's modal dialog returns.
        Dim sched As New Timer With {.Interval = 300}
        AddHandler sched.Tick, Sub()
                                   For Each x As Form In Application.OpenForms.OfType(Of frmPub_Schedule)().ToArray()
                                       x.Controls.OfType(Of Button)().First(Function(b) b.Text = "确定").PerformClick()
                                   Next
                               End Sub
        sched.Start()
        Dim repo As New ESSyncLdapRepo, home As New ESHomeRepo, opened As Boolean
        repo.Connect(g_newConnState)
        home.Connect(g_newConnState)
        Try
            Dialog(Function() New frmAdm_SysOption().ShowDialog(), "系统选项",
                   Sub(f)
                       Dim tabs = CType(f.Controls.Find("SSTab1", True)(0), TabControl)
                       ' The directory settings are on TabPage2 of SSTab1, selected before its
                       ' controls are changed.
                       tabs.SelectedTab = tabs.TabPages("TabPage2")
                       CType(f.Controls.Find("chkLD", True)(0), CheckBox).Checked = True
                       f.Controls.Find("txtLDHost", True)(0).Text = "127.0.0.1"
                       CType(f.Controls.Find("chkTimingSync", True)(0), CheckBox).Checked = True
                       ' Read after chkTimingSync is ticked. The schedule group must then be
                       ' enabled.
                       opened = f.Controls.Find("grpSche", True)(0).Enabled
                       ' Opens frmPub_Schedule modally. The sched timer confirms it, and then
                       ' Dialog presses cmdOk to save the options.
                       CType(f.Controls.Find("cmdSche", True)(0), Button).PerformClick()
                   End Sub)
            Assert.True(opened)
            ' A schedule with a description must now be stored for the application's id.
            Assert.NotEqual("", repo.GetOne(g_newConnState.loginInfo.appId).Schedule.Description)
        Finally
            sched.Dispose()
            ' The sync task is found again by the application's id and deleted by its own id.
            repo.Delete(repo.GetOne(g_newConnState.loginInfo.appId).Id)
            Dim h As ESHome = home.GetOne(True)
            ' The directory option is switched off again and saved.
            h.LDEnable = False
            home.Save(h, False)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>After a role is edited (属性 of the roles' grid) its tree shows each role class once.</summary>
    <Fact>
    Public Sub RoleClassesStandOnceAfterARoleEdit()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim cls As New ESRoleClassRepo
        cls.Connect(g_newConnState)
        Dim c As New ESRoleClassItem With {.Name = "t36类"}
        Assert.True(cls.Save(c))
        Dim frm As New Frm_CAXMain
        Try
            ' N3 is the roles node. tbProp then edits the role selected in its grid.
            Dim uo = SystemTab(frm, "N3")
            OnDialog(Of frmAdm_Role)(Sub() Item(uo, "tbProp").PerformClick(), Sub(f) CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick())
            ' Exactly one node keyed "N3_" plus the class id may exist anywhere in the tree after
            ' the edit. Assert.Single fails if it appears twice.
            Assert.Single(CType(uo.Controls.Find("tv", True)(0), TreeView).Nodes.Find("N3_" & c.Id, True))
        Finally
            frm.Dispose()
            cls.DeleteItem(c.Id)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>批量导入 is offered on 人员, whose import reads users, and not on a department under it.</summary>
    <Fact>
    Public Sub UserImportIsOfferedOnTheUsersNodeOnly()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim frm As New Frm_CAXMain
        Try
            ' The department node "N6__root" must not offer the import, while N5 must. Both calls
            ' reuse one form.
            Assert.False(Item(SystemTab(frm, "N6__root"), "tPopImport").Available)
            Assert.True(Item(SystemTab(frm, "N5"), "tPopImport").Available)
        Finally
            frm.Dispose()
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>A user from 批量导入's workbook (login, name, department number, e-mail, mobile) signs in as a new user does: by password, the empty one.</summary>
    <Fact>
    Public Sub ImportedUserSignsIn()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' until is a 20-second deadline after which the timer closes every visible form.
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "sm44-users.xlsx"), until As Date = Now.AddSeconds(20)
        ' Writes a workbook with one sheet: a header row and one user row with department "_root"
        ' and empty e-mail and mobile.
        CesControl.PopExportExl(file, New List(Of String) From {"Sheet1"}, New ArrayList From {New String(,) {{"login", "name", "dept", "email", "mobile"}, {"t44imp", "导入乙", "_root", "", ""}}})
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 ' Takes modal forms, and after the deadline every visible form,
                                 ' so nothing can keep the import open.
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible AndAlso (x.Modal OrElse Now > until)).ToList()
                                     ' Only a plain ComboBox with empty text matches, since
                                     ' GetType() Is excludes derived combo types.
                                     Dim name = o.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.Text = "")
                                     Dim open = o.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = "Open")
                                     ' In a one-line If, both statements joined by the colon
                                     ' belong to Then. Before the deadline, a form with a name box
                                     ' and an Open button gets the file and Open. Every other
                                     ' form, and every form after the deadline, is closed.
                                     If name IsNot Nothing AndAlso open IsNot Nothing AndAlso Now < until Then name.Text = file : open.PerformClick() Else o.Close()
                                 Next
                             End Sub
        tmr.Start()
        Dim frm As New Frm_CAXMain, signedIn As Boolean
        Try
            ' The click blocks until the import and its dialogs are done.
            Item(SystemTab(frm, "N5"), "tPopImport").PerformClick()
            frm.Dispose()
            ModUIPubDef.LogOut(0, True)
            ' The imported user signs in with an empty password, after the administrator has
            ' logged out.
            signedIn = ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "t44imp", "")
            ' Logs out only after a successful sign-in, since nothing is open otherwise.
            If signedIn Then ModUIPubDef.LogOut(0, True)
        Finally
            tmr.Dispose()
        End Try
        ' A fresh connection on ESApp is used, because every session has ended by now.
        DBHelper.CreateDba(New CESTypeConnState With {.db = "ESApp"}, "").ExecSql("delete from ES_User where UserLogin='t44imp'")
        ' Asserted after the delete, so a failed sign-in still removes t44imp.
        Assert.True(signedIn)
    End Sub

    ''' <summary>指纹采集 on a user row keeps the finger on the reader (the file ES_FP_READER names) as the user's template.</summary>
    <Fact>
    Public Sub GatheredFingerIsKeptAsTheUsersTemplate()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim finger As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(finger, "t366fp")
        ' ES_FP_READER names the file whose text, "t366fp", is expected as the template.
        Environment.SetEnvironmentVariable("ES_FP_READER", finger)
        Dim frm As New Frm_CAXMain, repo As New ESUserRepo
        repo.Connect(g_newConnState)
        Try
            Dim uo = SystemTab(frm, "N5")
            Dim grd = CType(uo.Controls.Find("uoGrd", True)(0), Uo_BorderGrid).grd
            ' Selects the grid row whose column 1 holds 905.
            grd.SelectedRow(grd.FindRow(1, 905))
            Item(uo, "mPopFpGather").PerformClick()
            ' The stored FpTemplate must equal the file's text.
            Assert.Equal("t366fp", DBHelper.CreateDba(g_newConnState, "").ExecQuery("select FpTemplate from ES_User where UserId=905").get_fieldsText("FpTemplate"))
        Finally
            Environment.SetEnvironmentVariable("ES_FP_READER", Nothing)
            IO.File.Delete(finger)
            ' Clears the template, and the environment variable and file are removed above, so
            ' later runs see neither.
            repo.SaveFpTemplate(905, "")
            frm.Dispose()
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>设置附加密码 on the Admin row (the password policy's MultiPwd on) keeps the additional password the admin's sign-in asks for.</summary>
    <Fact>
    Public Sub AdditionalPasswordIsKeptForTheAdmin()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim frm As New Frm_CAXMain, repo As New ESUserRepo, t As New Timer With {.Interval = 200}
        repo.Connect(g_newConnState)
        AddHandler t.Tick, Sub()
                               For Each f In Application.OpenForms.OfType(Of FrmPubInput).Where(Function(x) x.Visible).ToList()
                                   ' Every visible input box gets the additional password and is
                                   ' confirmed. Any FrmPubInput opened by the click is answered
                                   ' this way.
                                   f.Controls.Find("txtContent", True)(0).Text = "t36add"
                                   CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                               Next
                           End Sub
        ' MultiPwd is switched on in memory only, and switched off in Finally.
        g_oHome.MultiPwd = True
        Try
            Dim uo = SystemTab(frm, "N5")
            Dim grd = CType(uo.Controls.Find("uoGrd", True)(0), Uo_BorderGrid).grd
            ' The row whose column 1 holds 1 is selected, the Admin row.
            grd.SelectedRow(grd.FindRow(1, 1))
            ' The timer starts just before the click, so it answers only the input boxes that the
            ' click opens.
            t.Start()
            Item(uo, "mPopRePwd").PerformClick()
            ' The stored additional password must match t36add for admin.
            Assert.True(repo.CheckAddPwd("admin", "t36add"))
        Finally
            t.Dispose()
            g_oHome.MultiPwd = False
            ' Clears AddPwd directly, so the admin's sign-in does not ask for it afterwards.
            DBHelper.CreateDba(g_newConnState, "").ExecSql("update ES_User set AddPwd='' where UserId=1", Nothing)
            frm.Dispose()
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>按条件删除... on a short-message node (a licensed node: the test sets the level) deletes the messages FrmPub_SmsFilter picks.</summary>
    <Fact>
    Public Sub ShortMessagesAreDeletedByFilter()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' feature is set on the login info in memory only, so node N10 is offered.
        g_newConnState.loginInfo.feature = 1
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        ' Two waiting messages with State 1 are added. The filter below must delete only the one
        ' with the text "t36 drop".
        dba.ExecSql("insert into ESSystem.ES_SmQ (AppId,CreTime,UserName,MobilePhone,SmText,State) values (1,now(),'PS Test','13800000005','t36 keep',1),(1,now(),'PS Test','13800000005','t36 drop',1)", New cESParams())
        Dim frm As New Frm_CAXMain
        Try
            Dim uo = SystemTab(frm, "N10")
            OnDialog(Of FrmPub_SmsFilter)(Sub() Item(uo, "mOpDelFilter").PerformClick(),
                                          Sub(f)
                                              ' The filter's first content box holds the text of
                                              ' the message to delete.
                                              f.Controls.Find("txtContent0", True)(0).Text = "t36 drop"
                                              CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                          End Sub)
            Dim q As New ESSmsQ
            q.Connect(g_newConnState)
            ' Only messages starting with t36 are compared, so other queued messages do not
            ' matter. Exactly "t36 keep" must remain.
            Assert.Equal({"t36 keep"}, q.GetAll(CESEnum_SmState.smwait, 1).Cast(Of CESType_SmSend).Select(Function(m) m.SmText).Where(Function(t) t.StartsWith("t36")).ToArray())
        Finally
            frm.Dispose()
            ' like 't36%' removes both rows, whether or not the filter deleted one.
            dba.ExecSql("delete from ESSystem.ES_SmQ where SmText like 't36%'", New cESParams())
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub
End Class
