Imports System.Reflection
Imports CLDBCommon
Imports FenvaVex

''' <summary>The designer tab's deletes, class pickers, recent list and the watermark's dialog.</summary>
Partial Public Class DesignerTests
    ''' <summary>Answers Yes to the message boxes (and closes the notes and the errors shown) until disposed.</summary>
    Private Shared Function AnswerYes() As Timer
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                                   f.DialogResult = DialogResult.Yes
                               Next
                               For Each f As Form In Application.OpenForms.OfType(Of frmPub_EchoError).ToList()
                                   f.Close()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    Private Shared Function Count(ByVal sql As String, ByVal ps As cESParams) As Integer
        Using rs = DBHelper.CreateDba(g_newConnState, "").ExecQuery(sql, ps)
            Return rs.get_fieldsInt(0)
        End Using
    End Function

    ''' <summary>In the tab's modules node, 删除数据 of a new template takes its record's row from its table
    ''' (Staff); 删除 of the ticked template, custom query and SMS command deletes them with their rows.</summary>
    <Fact>
    Public Sub DesignerDeletesDataAndObjects()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim rtId As String = "", tmps As New cTmpRepo, qrys As New ESQryRepo, sms As New ESSmCmdQryRepo
        tmps.Connect(g_newConnState) : qrys.Connect(g_newConnState) : sms.Connect(g_newConnState)
        Assert.True(tmps.Create("T31删", 1, rtId))
        Dim ps As New cESParams()
        ps.SetValue(-1, "r", rtId, ESDataTypes.ESDtString)
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        dba.ExecSql("insert into ES_Rtt (RtId,DtId) values (?,1)", ps)
        dba.ExecSql("insert into ES_RepCase (RcId,RtId) values ('93101',?)", ps)
        dba.ExecSql("insert into Staff (RcId,StaffNo,StaffName) values (93101,'T931','删甲')")
        Assert.True(qrys.CopyNew(qrys.GetOne("员工查询", True, 0, False), "T31查询") AndAlso sms.Save(New ESSmCmdQry With {.Name = "T31CX"}))
        Dim frm As New Frm_CAXMain, yes As Timer = AnswerYes()
        Try
            frm.Show()
            Dim tab = CType(frm.Controls.Find("tabMain", True)(0), TabControl)
            tab.SelectedTab = tab.TabPages("3")
            Dim uo As Object = tab.TabPages("3").Controls(0), tv As Ocx11.MyNewTree = Fld(uo, "tv"), grd As Ocx11.MyGrid = Fld(uo, "grd")
            tv.SelectedNode = tv.GetNode("N1")
            Dim row = Function(name As String) Enumerable.Range(0, grd.RowCount).First(Function(i) grd.Text(i, 3) = name)
            grd.CurrentCell = grd.Rows(row("T31删")).Cells(2)
            CType(Fld(uo, "mPopDelData"), ToolStripMenuItem).PerformClick()
            Assert.Equal(0, Count("select count(*) from Staff where RcId=93101", New cESParams()))
            CType(Fld(uo, "m_chkMulti"), CheckBox).Checked = True
            For Each n As String In {"T31删", "T31查询", "T31CX"}
                grd.Checked(row(n)) = True
            Next
            CType(Fld(uo, "tbDelete"), ToolStripItem).PerformClick()
            Assert.Equal(0, Count("select count(*) from ES_Obj where Name in ('T31删','T31查询','T31CX')", New cESParams()))
            Assert.Equal(0, Count("select (select count(*) from ES_Tmp where RtId=?)+(select count(*) from ES_SmCmd where Name='T31CX')", ps))
        Finally
            yes.Dispose()
            frm.Dispose()
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>删除 of the mobile functions selected in 手机应用模块 (behind the licence, raised here) deletes them and
    ''' no other (the grid's current row was taken off for each: with 甲 current but not selected, 丙 and 甲 went, 乙 stayed).</summary>
    <Fact>
    Public Sub DesignerDeletesTheSelectedMobileFunctions()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        g_newConnState.loginInfo.feature = 2
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        dba.ExecSql("insert into ES_MbFunc (FuncNo,FuncName) values ('T92a','T92甲'),('T92b','T92乙'),('T92c','T92丙')")
        Dim frm As New Frm_CAXMain, yes As Timer = AnswerYes()
        Try
            frm.Show()
            Dim tab = CType(frm.Controls.Find("tabMain", True)(0), TabControl)
            tab.SelectedTab = tab.TabPages("3")
            Dim uo As Object = tab.TabPages("3").Controls(0), tv As Ocx11.MyNewTree = Fld(uo, "tv"), grd As Ocx11.MyGrid = Fld(uo, "grd")
            tv.SelectedNode = tv.GetNode("N24")
            ' 甲 clicked, 乙 and 丙 added with Ctrl, 甲 taken off again with Ctrl (its click leaves it the current row)
            grd.SelectedRow(0)
            grd.Rows(1).Selected = True
            grd.Rows(2).Selected = True
            grd.Rows(0).Selected = False
            CType(Fld(uo, "tbDelete"), ToolStripItem).PerformClick()
            Assert.Equal("T92甲", CStr(dba.ExecQuery("select group_concat(FuncName) from ES_MbFunc where FuncNo like 'T92%'").fields(0)))
        Finally
            yes.Dispose()
            frm.Dispose()
            dba.ExecSql("delete from ES_MbFunc where FuncNo like 'T92%'")
            g_newConnState.loginInfo.feature = 0
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>The class pickers keep the class chosen when OK is pressed: a new class's parent (frmDgn_cBOClass's
    ''' "...", frmDgn_SelectcBOClass) and the class 修改分类 moves to (frmDgn_selectTmpClass).</summary>
    <Fact>
    Public Sub ClassPickersKeepTheChoice()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim id As Integer = 0, superId As Integer = 1, name As String = ""
        Assert.True(Modal(Function() CMControl.EditClass(id, superId, name),
                          Sub(f)
                              If TypeOf f Is frmDgn_cBOClass Then
                                  CType(Fld(f, "txtName"), Control).Text = "T31分类"
                                  f.BeginInvoke(New Action(Sub()
                                                               Click(f, "btnBrowser")
                                                               Click(f, "btnOk")
                                                           End Sub))
                              ElseIf TypeOf f Is frmDgn_SelectcBOClass Then
                                  Dim tv As TreeView = Fld(f, "tv")
                                  tv.SelectedNode = tv.Nodes.Find("K2", True)(0)
                                  Click(f, "cmdOk")
                              End If
                          End Sub))
        Dim repo As IcBOClassRepo = cBOClassRepoFacotry.Create(ESClassType.TmpClass, g_newConnState)
        Assert.Equal(2, repo.GetAll(0).ItemById(id).SuperId)
        Assert.True(repo.Delete(id))
        Dim cid As Integer = 0, full As String = "", cname As String = ""
        Assert.True(Modal(Function() SelectTmpClass(cid, full, cname, True, False, ""),
                          Sub(f)
                              Dim tv As Ocx11.MyTree = Fld(f, "tv")
                              tv.SelectedNode = tv.GetNode("2")
                              Click(f, "btnOk")
                          End Sub))
        Assert.Equal({"2", "财务"}, {CStr(cid), cname})
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>分类排序 stores the new order of a parent's classes when a class under another parent has the name
    ''' of one of them (the class was looked up by name, the namesake found and the order not stored).</summary>
    <Fact>
    Public Sub ClassOrderIsStoredBesideANamesake()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As IcBOClassRepo = cBOClassRepoFacotry.Create(ESClassType.TmpClass, g_newConnState)
        Dim p1 As New cBOClass With {.ClassName = "T92甲", .SuperId = 1}, p2 As New cBOClass With {.ClassName = "T92乙", .SuperId = 1}
        Assert.True(repo.Save(p1) AndAlso repo.Save(p2))
        Dim x1 As New cBOClass With {.ClassName = "T92同名", .SuperId = p1.ClassId}
        Dim y As New cBOClass With {.ClassName = "T92次", .SuperId = p2.ClassId}, x2 As New cBOClass With {.ClassName = "T92同名", .SuperId = p2.ClassId}
        Assert.True(repo.Save(x1) AndAlso repo.Save(y) AndAlso repo.Save(x2))
        Try
            ' p2's rows: 次, 同名; 同名 moved up
            Assert.True(Modal(Function() CMControl.OrderClass(p2.ClassId),
                              Sub(f)
                                  Dim g As Ocx11.MyGrid = Fld(f, "grd")
                                  g.SelectedRow(1)
                                  GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {EventArgs.Empty}) ' the click on the row enables 上移
                                  Click(f, "btnUp")
                                  Click(f, "btnSave")
                              End Sub))
            Dim all As cBOClasss = repo.GetAll(0)
            Assert.Equal({0, 1}, {all.ItemById(x2.ClassId).OrdNum, all.ItemById(y.ClassId).OrdNum})
        Finally
            For Each c As cBOClass In {x2, y, x1, p2, p1}
                repo.Delete(c.ClassId)
            Next
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>修改分类 moves a template made in the client (RtId "0000…n", no ObjId) to the class chosen, and
    ''' no other template.</summary>
    <Fact>
    Public Sub ClassChangeMovesTheTemplateByItsRtId()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim rtId As String = "", tmps As New cTmpRepo
        tmps.Connect(g_newConnState)
        Assert.True(tmps.Create("T43类", 1, rtId))
        Try
            Dim upd As MethodInfo = GetType(Uo_Design).GetMethod("UpdateClass", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(String), GetType(String), GetType(Integer), GetType(CESEnum_objType)}, Nothing)
            Modal(Function() upd.Invoke(New Uo_Design, {rtId, "T43类", 2, CESEnum_objType.ETmpl}), Sub(f) f.Close())
            Assert.Equal(2, tmps.GetOne(rtId, CESEnum_KeyName.esByRt, False).ClassId)
            Assert.Equal(1, tmps.GetOne("1", CESEnum_KeyName.esByRt, False).ClassId)
        Finally
            tmps.Delete(rtId)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>A template the designer closes is in its recent list as the user's properties read it again
    ''' (goUser.RecentDgnTmps, which 最近打开 lists).</summary>
    <Fact>
    Public Sub ClosedTemplateIsRecent()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        GetType(Uo_Design).GetMethod("SaveInReccent", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(New Uo_Design, {"2", "供应商登记"})
        Assert.Matches("^2[,|].*供应商登记", goUser.RecentDgnTmps)
        DBHelper.CreateDba(g_newConnState, "").ExecSql("delete from ES_URecent where ObjId='2'")
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>The system options' 水印设置 (behind the licence, raised here) opens frmDgn_CustomWaterMarking; the
    ''' user's name taken from its tree is kept as the add-in fills it in (&lt;UserName&gt;).</summary>
    <Fact>
    Public Sub WatermarkIsSetInItsDialog()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        g_newConnState.loginInfo.feature = 1
        Dim repo As New ESSheetPropRepo
        repo.Connect(g_newConnState)
        ' the tab page of the option is not shown: its controls take the click itself
        Dim raise = Sub(c As Object, ev As String) GetType(Control).GetMethod(ev, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
        Try
            Assert.Equal(DialogResult.OK, Modal(Function() New frmAdm_SysOption().ShowDialog(),
                Sub(f)
                    If TypeOf f Is frmAdm_SysOption Then
                        f.BeginInvoke(New Action(Sub()
                                                     raise(Fld(f, "chkWaterMarking"), "OnClick")
                                                     raise(Fld(f, "btnWaterMarkingSetting"), "OnClick")
                                                     Click(f, "cmdOk")
                                                 End Sub))
                    ElseIf TypeOf f Is frmDgn_CustomWaterMarking Then
                        Dim tv As Ocx11.MyTree = Fld(f, "tv")
                        tv.SelectedNode = tv.GetNode("S1")
                        raise(tv, "OnDoubleClick")
                        Click(f, "CmdOk")
                    End If
                End Sub))
            Assert.Equal("<UserName>", repo.GetWaterMarking("", 0).WaterMarking.Word)
        Finally
            repo.DeleteWaterMarking("", 0)
            g_newConnState.loginInfo.feature = 0
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>The seeded query 员工查询 reopened in its designer: its table's node shows its two fields, the
    ''' class column hidden at width 0 (分类显示 off; the width was refused and the fields stayed out).</summary>
    <Fact>
    Public Sub QueryReopensWithItsFields()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim rows As Integer, col As DataGridViewColumn = Nothing, safe As New ESGlobalSafeRepo
        safe.Connect(g_newConnState)
        g_oAclRule = safe.GetAclRule ' the designer tab reads the design rules first (Uo_Design.Init)
        Modal(Function() CMControl.EditQry("员工查询", False, 0),
              Sub(f) f.BeginInvoke(New Action(Sub()
                                                  Dim tv As Ocx11.MyTree = Fld(f, "tv"), g As Ocx11.MyGrid = Fld(f, "grdFld")
                                                  tv.SelectedNode = tv.GetNode("1")
                                                  rows = g.RowCount
                                                  col = g.Columns(g.ColumnIndex(1))
                                                  f.Close()
                                              End Sub)))
        ModUIPubDef.LogOut(0, True)
        Assert.Equal(2, rows)
        Assert.Equal("0,False", col.Width & "," & col.Visible)
    End Sub

    ''' <summary>A query field's data format of class 数值 (FormatClass 2) shows in its 数据格式 cell when the query is
    ''' reopened, and 确定 keeps it.</summary>
    <Fact>
    Public Sub QueryFieldFormatShowsAndIsKept()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dba = DBHelper.CreateDba(g_newConnState, ""), ps As New cESParams, cell As String = Nothing, safe As New ESGlobalSafeRepo
        Dim recent As Integer = Count("select count(*) from ES_URecent where UserId=1 and ObjId='3'", ps)
        ps.SetValue(-1, "DataFormat", "<root><numeral class=""2"" digits=""2"" thousand=""0"" negative=""1"" dataType=""1"" timeType=""1"" customType="""" /></root>", ESDataTypes.ESDtString)
        dba.ExecSql("update ES_QryFld set DataFormat=?,FormatClass=2 where ObjId=3 and FldName='StaffNo'", ps)
        safe.Connect(g_newConnState)
        g_oAclRule = safe.GetAclRule
        Modal(Function() CMControl.EditQry("员工查询", False, 0),
              Sub(f) f.BeginInvoke(New Action(Sub()
                                                  Dim tv As Ocx11.MyTree = Fld(f, "tv"), g As Ocx11.MyGrid = Fld(f, "grdFld")
                                                  tv.SelectedNode = tv.GetNode("1")
                                                  cell = g.Text(0, 6)
                                                  CType(Fld(f, "cmdOk"), Button).PerformClick()
                                              End Sub)))
        Dim kept As Integer = Count("select FormatClass from ES_QryFld where ObjId=3 and FldName='StaffNo'", New cESParams)
        dba.ExecSql("update ES_QryFld set DataFormat='',FormatClass=0 where ObjId=3 and FldName='StaffNo'")
        If recent = 0 Then dba.ExecSql("delete from ES_URecent where UserId=1 and ObjId='3'")
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("数值", cell)
        Assert.Equal(2, kept)
    End Sub

    ''' <summary>A query whose 查阅 is given to a user (dgn) reopens in its designer with that right on its rights page
    ''' (the user's row, AuthBy 1, stopped it: The value '1' is not a valid value for the enum 'CESEnum_DgnScope').</summary>
    <Fact>
    Public Sub QueryGivenToAUserReopensWithItsRights()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESQryRepo, safe As New ESGlobalSafeRepo, shown As String = Nothing
        repo.Connect(g_newConnState)
        safe.Connect(g_newConnState)
        g_oAclRule = safe.GetAclRule
        Dim q As cESQry = repo.GetOne("员工查询", False, 0, False), seed As cBOAcl = q.Acl
        q.Acl = New cBOAcl From {New cBOAci With {.UserId = 931, .R = True}}
        Assert.True(repo.UpdateAcl(q))
        Try
            Modal(Function() CMControl.EditQry("员工查询", False, 0),
                  Sub(f) f.BeginInvoke(New Action(Sub()
                                                      Dim g As Ocx11.MyGrid = Fld(f, "grdAuth")
                                                      Try
                                                          Dim authBy As Object = g.Rows(0).Cells(g.ColumnIndex(6)).FormattedValue ' as AutoResizeColumns formats it
                                                          shown = g.RowCount & ":" & g.Text(0, 2)
                                                      Catch ex As Exception
                                                          shown = ex.Message
                                                      End Try
                                                      f.Close()
                                                  End Sub)))
        Finally
            q.Acl = seed
            Assert.True(repo.UpdateAcl(q))
            ModUIPubDef.LogOut(0, True)
        End Try
        Assert.Equal("1:Designer", shown)
    End Sub
End Class
