Imports CLDBCommon
Imports FenvaVex

Partial Public Class TablesDesignTests
    ''' <summary>The tables dialog of template 1 (CMControl.ShowTables) opened at the tree's entry key, then fill and act as Dialog gives them.</summary>
    Private Shared Sub ShowTablesAt(ByVal key As String, ByVal fill As Action(Of Form), ByVal act As Func(Of Form, Boolean))
        Dialog(Of Boolean)(Function()
                               CMControl.ShowTables("1")
                               Return True
                           End Function, Sub(f)
                                             Dim tv As Ocx11.MyNewTree = CType(f.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
                                             tv.SelectedNode = tv.GetNode(key)
                                             fill(f)
                                         End Sub, act)
    End Sub

    ''' <summary>The designer tab's nodes: the seeded data types (日期 a date type), the system variables, the user,
    ''' system and external tables each apart, a user table with the names of the templates it is on (用于模板);
    ''' the 2-D bar code kind (licence level 2) shows no class at level 0.</summary>
    <Fact>
    Public Sub DesignerTabListsDataTypesSystemVariablesAndTables()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState)
        dba.ExecSql("insert into ES_Dt (DtId,DtName,RealName,Created,CreTime,BuiltIn,DsId) values (9321,'T32Sys','T32Sys',1,now(),1,0),(9322,'T32Ext','T32Ext',1,now(),0,9)", New cESParams())
        Dim errors As String = "", frm As New Frm_CAXMain, closer As New Timer With {.Interval = 300}
        AddHandler closer.Tick, Sub()
                                    For Each e As Form In Application.OpenForms.OfType(Of frmPub_EchoError).ToList()
                                        errors &= e.Controls.Find("txtDesc", True)(0).Text & ";"
                                        e.Close()
                                    Next
                                End Sub
        closer.Start()
        Try
            frm.Show()
            Dim tab = CType(frm.Controls.Find("tabMain", True)(0), TabControl)
            tab.SelectedTab = tab.TabPages("3")
            Dim uo As Control = tab.TabPages("3").Controls(0)
            Dim tv = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree), grd = CType(uo.Controls.Find("uoGrd", True)(0), Uo_BorderGrid).grd
            Dim names = Function(key As String)
                            tv.SelectedNode = tv.GetNode(key)
                            Return Enumerable.Range(0, grd.RowCount).Select(Function(i) grd.Text(i, 2)).ToArray()
                        End Function
            Assert.Contains("日期", names("N13"))
            Assert.Equal({"当前用户", "当前用户部门", "当前用户登录名"}, names("N4_0").OrderBy(Function(s) s.Length))
            For Each k As String In {"N14", "N15", "N16"}
                Dim l = names(k)
                Assert.Equal({k = "N14", k = "N15", k = "N16"}, {"Staff", "T32Sys", "T32Ext"}.Select(Function(n) l.Contains(n)))
            Next
            Assert.Equal("员工登记", grd.Text(Array.IndexOf(names("N14"), "Staff"), 4))
            Assert.Null(tv.GetNode("N9_2"))
            Assert.Equal("", errors)
        Finally
            closer.Dispose()
            frm.Dispose()
            dba.ExecSql("delete from ES_Dt where DtId in (9321,9322)", New cESParams())
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>The view dialog's table picker (frmDgn_SelectObject, a multiple choice) gives the tables ticked.</summary>
    <Fact>
    Public Sub ViewTablePickerGivesTheTickedTables()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim name As String = "", deleted As Boolean, picked As String = Nothing
        Dialog(Function() CMControl.EditView(0, name, True, 1, deleted), Sub(f) CType(f.Controls.Find("btnTables", True)(0), Button).PerformClick(),
               Function(f)
                   If f.Name = "frmDgn_SelectObject" Then
                       Dim grd As Ocx11.MyGrid = CType(f.Controls.Find("grd", True)(0), Ocx11.MyGrid)
                       grd.Checked(Enumerable.Range(0, grd.RowCount).First(Function(i) grd.Text(i, 1) = "Staff")) = True
                       CType(f.Controls.Find("cmdOK", True)(0), Button).PerformClick()
                       Return False
                   End If
                   picked = f.Controls.Find("txtTables", True)(0).Text
                   CType(f.Controls.Find("cmdCancel", True)(0), Button).PerformClick()
                   Return True
               End Function)
        Assert.Equal("Staff", picked)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>The auto-id standards' classes are ordered in frmDgn_StdClassOrder, as the designer tree's 分类排序 opens it.</summary>
    <Fact>
    Public Sub AutoIdClassesAreOrdered()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESStdClassRepo With {.StdType = CESEnum_StdType.AutoId}, cls As IcBOClassRepo = repo
        repo.Connect(g_newConnState)
        Dim a As New cBOClass With {.ClassName = "T32甲"}, b As New cBOClass With {.ClassName = "T32乙"}
        Assert.True(cls.Save(a) And cls.Save(b))
        Dim ordered As Boolean = Dialog(Function() CMControl.OrderStdClass(0, CESEnum_StdType.AutoId), Sub(f)
                                                                                                      End Sub,
                                        Function(f)
                                            If f.Name <> "frmDgn_StdClassOrder" Then
                                                Dismiss(f)
                                                Return False
                                            End If
                                            CType(f.Controls.Find("grd", True)(0), Ocx11.MyGrid).SelectedRow(0)
                                            CType(f.Controls.Find("cmdDown", True)(0), Button).PerformClick()
                                            CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                            Return True
                                        End Function)
        Dim names = repo.GetAll(CESEnum_StdType.AutoId).Cast(Of ESStdClassItem).Select(Function(c) c.Name).ToArray()
        Assert.True(cls.Delete(a.ClassId) And cls.Delete(b.ClassId))
        Assert.True(ordered)
        Assert.Equal({"T32乙", "T32甲"}, names)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A field's web link naming a field of its table ({StaffName}) is kept as the field's id, which the tables
    ''' designer shows as {Staff.StaffName}; a name that is no field of the table is refused first.</summary>
    <Fact>
    Public Sub WebLinkNamingAFieldIsKept()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESRtFieldRepo, t As ESRtTable = StaffTab(), refused As Boolean
        repo.Connect(g_newConnState)
        Dim rf As ESRtField = t.Fields.Item("StaffNo")
        Dim saved As Boolean = Dialog(Function() ModMain_new.SetLink(t, rf), Sub(f)
                                                                                CType(f.Controls.Find("cboType", True)(0), ComboBox).SelectedIndex = 1
                                                                                f.Controls.Find("txtUrl", True)(0).Text = "http://hr/?n={Foo}"
                                                                                CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                                                            End Sub,
                                      Function(f)
                                          If f.GetType().Name <> "frmDgn_FldHpl" Then
                                              refused = True
                                              Dismiss(f)
                                              Return False
                                          End If
                                          f.Controls.Find("txtUrl", True)(0).Text = "http://hr/?n={StaffName}"
                                          CType(f.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                                          Return True
                                      End Function)
        Dim url As String = StaffTab().Fields.Item("StaffNo").FldLinks(0).LinkToUrl
        Assert.True(repo.RemoveLink(rf))
        Assert.True(saved And refused)
        Assert.Equal("http://hr/?n={" & t.Fields.Item("StaffName").Id & "}", url)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A web link kept as field ids ({2}/{1}) shows its fields' names when the tables designer opens again.</summary>
    <Fact>
    Public Sub WebLinkShowsItsFieldNamesWhenReopened()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESRtFieldRepo, t As ESRtTable = StaffTab(), shown As String = ""
        repo.Connect(g_newConnState)
        Dim rf As ESRtField = t.Fields.Item("StaffNo")
        rf.LinkType = Enum_LinkType.linkToUrl
        rf.FldLinks.Add(New ESRtFldLink With {.LinkToUrl = "{" & t.Fields.Item("StaffName").Id & "}/{" & rf.Id & "}"})
        Assert.True(repo.SaveLink(rf))
        Try
            ShowTablesAt("N2_1", Sub(f)
                                 End Sub,
                         Function(f)
                             Dim grd As Ocx11.MyGrid = CType(f.Controls.Find("grdFld", True)(0), Ocx11.MyGrid)
                             shown = grd.Text(grd.FindRow(2, "StaffNo"), 16)
                             f.Close()
                             Return True
                         End Function)
        Finally
            repo.RemoveLink(rf)
            ModUIPubDef.LogOut(0, True)
        End Try
        Assert.Equal("{Staff.StaffName}/{Staff.StaffNo}", shown)
    End Sub

    ''' <summary>A field's alias saved from its own entry (字段 → StaffName) is kept, and the dialog stays on that entry asking nothing (the save
    ''' built the field entries again, and the entry the tree took next asked to save again: (5) index, on 分类显示); after a refused save
    ''' (another field renamed, an empty name) too (the refusal had renamed the field: (91)), and after one the database refuses (StaffName
    ''' given the name of Staff's field Extra86, which the template does not place), and after one its column refuses (RcId).</summary>
    <Fact>
    Public Sub FieldSavedFromItsOwnEntryStaysOnIt()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESRtTableRepo
        repo.Connect(g_newConnState)
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState)
        dba.ExecSql("insert into ES_DtFld (FldId,DtId,No,FldName,RealName,BaseType,DataType,InnerType,L,NotNull,IsPk) values (9386,1,9,'Extra86','Extra86',2,1,'nvarchar(100)',20,0,0)", New cESParams())
        Dim t As ESRtTable = repo.GetAll("1", True).Item("Staff"), key As String = "N3_" & t.Fields.Item("StaffName").Id, shown As String = "", stepNo As Integer
        ShowTablesAt(key, Sub(f)
                          End Sub,
                     Function(f)
                         If f.Name <> "frmDgn_Tables" Then
                             shown &= f.Name & ";"
                             Dismiss(f)
                             Return False
                         End If
                         Dim grd As Ocx11.MyGrid = CType(f.Controls.Find("grdFld", True)(0), Ocx11.MyGrid)
                         stepNo += 1
                         If stepNo = 1 Then ' a mistake first: StaffNo renamed and the third row's name emptied, refused
                             grd.Text(0, 2) = "StaffNo80"
                             grd.Text(2, 2) = ""
                         ElseIf stepNo = 2 Then
                             grd.Text(2, 2) = grd.Text(2, 19)
                             grd.Text(grd.FindRow(19, "StaffName", 0), 2) = "Extra86"
                         ElseIf stepNo = 3 Then ' 89: a name the column's rename refuses (the record id's column)
                             grd.Text(grd.FindRow(19, "StaffName", 0), 2) = "RcId"
                         ElseIf stepNo = 4 Then
                             For i As Integer = 0 To grd.RowCount - 1
                                 grd.Text(i, 2) = grd.Text(i, 19)
                             Next
                             grd.Text(grd.FindRow(19, "StaffName", 0), 21) = "姓名80"
                         End If
                         If stepNo < 5 Then
                             CType(f.Controls.Find("tb", True)(0), ToolStrip).Items("save").PerformClick()
                             Return False
                         End If
                         shown &= CType(f.Controls.Find("tv", True)(0), TreeView).SelectedNode.Name
                         f.Close()
                         Return True
                     End Function)
        Dim kept As String = repo.GetAll("1", True).Item("Staff").Fields.Item("StaffName").Alias
        dba.ExecQuery("select StaffName from Staff where RcId=1") ' the refused renames left the column its name
        Assert.True(repo.SaveFlds(t))
        dba.ExecSql("delete from ES_DtFld where FldId=9386", New cESParams())
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("frmPub_EchoError;frmPub_EchoError;frmPub_EchoError;" & key, shown)
        Assert.Equal("姓名80", kept)
    End Sub

    ''' <summary>Two fields' names exchanged in one save of the field grid (BirthDate and Salary, 必填 ticked on the first row): each field
    ''' keeps its cell and takes its new name and flag (the second row took the first row's field again by its old name, the other was lost);
    ''' its RealName and the made table's column go with its name, so a record's value stays with its field.</summary>
    <Fact>
    Public Sub FieldNamesExchangedInOneSaveKeepTheirCells()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESRtTableRepo
        repo.Connect(g_newConnState)
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState)
        Dim born As String = dba.ExecQuery("select BirthDate from Staff where RcId=1").get_fieldsText("BirthDate")
        Dim t As ESRtTable = repo.GetAll("1", True).Item("Staff"), key As String = "N3_" & t.Fields.Item("BirthDate").Id, shown As String = ""
        ShowTablesAt(key, Sub(f)
                              Dim grd As Ocx11.MyGrid = CType(f.Controls.Find("grdFld", True)(0), Ocx11.MyGrid)
                              Dim b As Integer = grd.FindRow(19, "BirthDate"), s As Integer = grd.FindRow(19, "Salary")
                              grd.Text(b, 2) = "Salary"
                              grd.Text(s, 2) = "BirthDate"
                              grd.CheckedCell(b, 6) = True
                              CType(f.Controls.Find("tb", True)(0), ToolStrip).Items("save").PerformClick()
                          End Sub,
                     Function(f)
                         If f.Name <> "frmDgn_Tables" Then shown &= f.Name & ";"
                         If f.Name <> "frmDgn_Tables" Then Dismiss(f) Else f.Close()
                         Return f.Name = "frmDgn_Tables"
                     End Function)
        Dim saved As ESRtFields = repo.GetAll("1", True).Item("Staff").Fields
        Dim rs As IESRecordset = dba.ExecQuery("select Salary,(select RealName from ES_DtFld where FldId=3) as RealCol from Staff where RcId=1")
        Dim moved() As String = {rs.get_fieldsText("Salary"), rs.get_fieldsText("RealCol")}
        Assert.True(repo.SaveFlds(t))
        ModUIPubDef.LogOut(0, True)
        Assert.Equal("", shown)
        Assert.Equal({born, "Salary"}, moved)
        Assert.Equal({"B5", "B4", "True"}, {saved.Item("BirthDate").DataRng, saved.Item("Salary").DataRng, CStr(saved.Item("Salary").NotNull)})
    End Sub
End Class
