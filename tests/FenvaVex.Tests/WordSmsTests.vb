Imports System.Reflection
Imports CLDBCommon
Imports DocumentFormat.OpenXml.Packaging
Imports W = DocumentFormat.OpenXml.Wordprocessing
Imports FenvaVex

''' <summary>Word templates and SMS commands, signed in as the seeded administrator.</summary>
Public Class WordSmsTests
    ''' <summary>Opens a dialog with open; a timer on the UI thread gives act the dialog captioned caption
    ''' (closing it when it stays open, and message boxes in its way); after 20 s every form is closed.</summary>
    Private Shared Function Dialog(Of T)(ByVal open As Func(Of T), ByVal caption As String, ByVal act As Action(Of Form)) As T
        Dim done As Boolean = False, acted As Boolean = False, started As DateTime = Now
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.Text = caption)
                                 ' a message in the way (not the main window): its first button answers it
                                 For Each m As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible AndAlso f IsNot frm AndAlso f IsNot g_fCaxMain).ToList()
                                     Dim b As Button = m.Controls.OfType(Of Button).FirstOrDefault()
                                     If b IsNot Nothing Then b.PerformClick() Else m.Close()
                                 Next
                                 If (Now - started).TotalSeconds > 20 Then
                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToList() : f.Close() : Next
                                 ElseIf frm IsNot Nothing AndAlso Not done Then
                                     done = True
                                     ' after the tick, so the timer goes on while what act opens is up
                                     frm.BeginInvoke(Sub()
                                                         act(frm)
                                                         acted = True
                                                     End Sub)
                                 ElseIf frm IsNot Nothing AndAlso acted Then
                                     frm.Close()
                                 End If
                             End Sub
        tmr.Start()
        Dim r As T = open()
        tmr.Dispose()
        Assert.True(acted)
        Return r
    End Function

    Private Shared Function Ctl(ByVal f As Object, ByVal name As String) As Object
        Dim fl As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        Dim p As PropertyInfo = f.GetType().GetProperty(name, fl)
        Return If(p IsNot Nothing, p.GetValue(f), f.GetType().GetField(name, fl).GetValue(f))
    End Function

    ''' <summary>The id of the SMS query command name (its design object's RtId), 0 when none.</summary>
    Private Shared Function CmdId(ByVal name As String) As Integer
        Dim r As New cBORepo
        r.Connect(g_newConnState)
        Dim l As cBOs = r.GetAll(New CESType_FilterObj With {.ObjTypes = "3", .ObjNames = name})
        Return If(l.Count = 0, 0, CInt(l(0).RtId))
    End Function

    Private Shared Function Click(ByVal f As Object, ByVal name As String) As Boolean
        Dim c As Object = Ctl(f, name)
        If TypeOf c Is ToolStripItem Then CType(c, ToolStripItem).PerformClick() Else CType(c, Button).PerformClick()
        Return True
    End Function

    ''' <summary>The main window (the program's g_fCaxMain) on its designer tab with the class 人事 selected; its Uo_Design.</summary>
    Private Shared Function Designer() As Control
        ModUIPubDef.g_fCaxMain = New Frm_CAXMain
        ModUIPubDef.g_fCaxMain.Show()
        Dim tab = CType(ModUIPubDef.g_fCaxMain.Controls.Find("tabMain", True)(0), TabControl)
        tab.SelectedTab = tab.TabPages("3")
        Dim tv As Ocx11.MyNewTree = CType(Ctl(tab.TabPages("3").Controls(0), "tv"), Ocx11.MyNewTree)
        tv.SelectedNode = tv.GetNode("N2_1")
        Return tab.TabPages("3").Controls(0)
    End Function

    ''' <summary>A Word template made from its dialog with a document naming {Contract.Title} and
    ''' {Contract.Amount}; its table Contract is created from the tables' dialog. An empty name is refused.</summary>
    <Fact>
    Public Sub WordTemplateIsMadeAndItsTableCreated()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim doc As String = IO.Path.Combine(IO.Path.GetTempPath(), "w13.docx")
        Using d As WordprocessingDocument = WordprocessingDocument.Create(doc, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
            d.AddMainDocumentPart().Document = New W.Document(New W.Body(New W.Paragraph(New W.Run(New W.Text("合同 {Contract.Title} 金额 {Contract.Amount}")))))
        End Using
        Dim repo As New ESTmpWordRepo
        repo.Connect(g_newConnState)
        For Each old As ESTmpWord In repo.GetAll().FindAll(Function(x) x.RtName = "W13合同") : repo.Delete(old.RtId) : Next
        Assert.False(Dialog(Function() CesControl.NewTmpWord(1), "Word模板", Sub(f) Click(f, "btnOk")))
        Assert.True(Dialog(Function() CesControl.NewTmpWord(1), "Word模板",
                           Sub(f)
                               CType(Ctl(f, "txtName"), TextBox).Text = "W13合同"
                               CType(Ctl(f, "txtFile"), TextBox).Text = doc
                               Click(f, "btnOk")
                           End Sub))
        Dim t As ESTmpWord = repo.GetAll().Find(Function(x) x.RtName = "W13合同")
        Dim tr As New ESDBTableWordRepo
        tr.Connect(g_newConnState)
        Dim tabs As ESDBTablesWord = tr.GetAll(New CESType_FilterTable With {.rtId = t.RtId}, True)
        Assert.Equal("Title,Amount", String.Join(",", tabs.Item("Contract").Fields.Cast(Of ESDBFieldWord).Select(Function(x) x.Name)))
        Dialog(Function()
                   CMControl.ShowTablesWord(t.RtId)
                   Return True
               End Function, "管理数据表 35900",
               Sub(f)
                   CType(Ctl(f, "tv"), TreeView).SelectedNode = CType(Ctl(f, "tv"), Ocx11.MyTree).GetNode("N1_" & tabs.Item("Contract").Id)
                   CType(Ctl(f, "create"), ToolStripItem).PerformClick()
               End Sub)
        Dim c As ESDBTableWord = tr.GetAll(New CESType_FilterTable With {.rtId = t.RtId}, True).Item("Contract")
        Assert.True(c.Created)
        Assert.True(tr.Create(c, False) AndAlso tr.Delete(c.Id) AndAlso repo.Delete(t.RtId))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A Word template saved as a new number and name: the copy has its file, its table
    ''' W13Src_Dt as W13Copy_Dt (created as the source's was) and its rule writing into the renamed table.
    ''' Closed on its finishing page instead, it saves nothing and answers Cancel.</summary>
    <Fact>
    Public Sub WordTemplateIsSavedAs()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESTmpWordRepo, tr As New ESDBTableWordRepo, rr As New cRuleUpdRepo
        repo.Connect(g_newConnState) : tr.Connect(g_newConnState) : rr.Connect(g_newConnState)
        Dim clean As Action = Sub()
                                  For Each old As ESTmpWord In repo.GetAll().FindAll(Function(x) x.RtName = "W13Src" OrElse x.RtName = "W13Copy") : repo.Delete(old.RtId) : Next
                                  For Each d As ESDBTableWord In tr.GetAll(Nothing, True).Cast(Of ESDBTableWord).Where(Function(x) x.Name = "W13Src_Dt" OrElse x.Name = "W13Copy_Dt").ToList()
                                      If d.Created Then tr.Create(d, False)
                                      tr.Delete(d.Id)
                                  Next
                                  For Each x As cRuleUpd In rr.GetAll(New CESType_FilterRule With {.Names = "W13Upd"}) : rr.Delete(x.RuleId) : Next
                              End Sub
        clean()
        Dim doc As String = IO.Path.Combine(IO.Path.GetTempPath(), "w13s.docx")
        IO.File.WriteAllText(doc, "{W13Src_Dt.Title}")
        Dim t As New ESTmpWord With {.RtName = "W13Src", .WordNo = "W13S", .ClassId = 1}
        Assert.True(repo.Save(t) AndAlso repo.SaveFile(t.RtId, doc, 0) AndAlso tr.PlaceFields(t.RtId, {"W13Src_Dt.Title"}))
        Assert.True(tr.Create(tr.GetAll(New CESType_FilterTable With {.rtId = t.RtId}).Item("W13Src_Dt"), True))
        Assert.True(rr.Add(New cRuleUpd With {.RtId = t.RtId, .RuleName = "W13Upd", .Op = "0", .DestTab = "W13Src_Dt", .UpdSpec = "Title='x'", .FilterCond = "本报表.W13Src_Dt.Title<>''"}))
        ' closed on its finishing page without saving: Cancel, and no copy
        Assert.Equal(DialogResult.Cancel, Dialog(Function() New frmDgn_TmpWordSaveAs().ShowAndReturn(t.RtId), ResourceControl.GetErrMsg(ResourceControl.LoadResString("R27225"), 1),
               Sub(f)
                   CType(Ctl(f, "txtRepNo"), Control).Text = "W13C"
                   CType(Ctl(f, "txtRepName"), Control).Text = "W13Copy"
                   Click(f, "cmdNext") : Click(f, "cmdNext") : f.Close()
               End Sub))
        Assert.Null(repo.GetAll().Find(Function(x) x.RtName = "W13Copy"))
        Dim r As DialogResult = Dialog(Function() New frmDgn_TmpWordSaveAs().ShowAndReturn(t.RtId), ResourceControl.GetErrMsg(ResourceControl.LoadResString("R27225"), 1),
               Sub(f)
                   CType(Ctl(f, "txtRepNo"), Control).Text = "W13C"
                   CType(Ctl(f, "txtRepName"), Control).Text = "W13Copy"
                   Click(f, "cmdNext") : Click(f, "cmdNext") : Click(f, "cmdOK")
               End Sub)
        Assert.Equal(DialogResult.OK, r)
        Dim c As ESTmpWord = repo.GetAll().Find(Function(x) x.RtName = "W13Copy")
        Assert.Equal("W13C", c.WordNo)
        Dim file As String = ""
        Assert.True(repo.GetTmpFile(c.RtId, file, "docx", 0, True))
        Assert.Equal("{W13Src_Dt.Title}", IO.File.ReadAllText(file))
        Dim ct As ESDBTableWord = tr.GetAll(New CESType_FilterTable With {.rtId = c.RtId}).Item("W13Copy_Dt")
        Assert.True(ct.Created)
        Assert.Equal("Title", ct.Fields.Cast(Of ESDBFieldWord).Single().Name)
        Dim cr As cRuleUpd = rr.GetAll(New CESType_FilterRule With {.rtIds = c.RtId}).Single()
        Assert.Equal("W13Copy_Dt|本报表.W13Copy_Dt.Title<>''", cr.DestTab & "|" & cr.FilterCond)
        clean()
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>Template 1 filled by SMS: its fields StaffNo and StaffName under the code YG, saved and
    ''' read back; a message in that form is read, one naming another field is not.</summary>
    <Fact>
    Public Sub SmsFillCommandIsSavedAndReadsAMessage()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESSmCmdFillRepo
        repo.Connect(g_newConnState)
        Dialog(Function()
                   CMControl.ShowMsgFill("1")
                   Return True
               End Function, "28200 设置短信 填报格式",
               Sub(f)
                   CType(Ctl(f, "chkAllow"), CheckBox).Checked = True
                   Dim tv As Ocx11.MyTree = CType(Ctl(f, "tv"), Ocx11.MyTree)
                   For Each n As TreeNode In tv.Nodes(0).Nodes
                       If n.Text <> "StaffNo" AndAlso n.Text <> "StaffName" Then Continue For
                       n.Checked = True
                       ' as the user's check raises it
                       f.GetType().GetMethod("tv_NodeCheckChanged", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {n})
                   Next
                   CType(Ctl(f, "txtAlias"), Control).Text = "YG"
                   CType(Ctl(f, "cmdOK"), Control).Enabled = True
                   Click(f, "cmdOK")
               End Sub)
        Dim c As ESSmCmd_Fill = repo.GetOne(CESEnum_KeyName.ESKN_RTTABLEID, "1", False)
        Assert.Equal("YG", c.CmdName)
        Dim dtls As String = ""
        Assert.True(repo.parseXml2(c, "YG # StaffNo 9 ,StaffName 王五", dtls))
        Assert.Contains(">王五<", dtls)
        Assert.False(repo.parseXml2(c, "YG # Salary 9", dtls))
        Assert.True(repo.Delete(c.CmdId))
        ModUIPubDef.LogOut(0, True)
    End Sub
    ''' <summary>The SMS query command CXYG (parameter no, Staff filtered by it, the reply naming the staff's
    ''' name) made with the designer tab's class 人事 selected (新建 → 短信查询) for the role 所有人员: it lands in 人事,
    ''' whose list shows it, and is read back; run on "CXYG#S002" it answers with 李四. A reply without a value for
    ''' its variable is refused. A test under another name fails with a number the dialog raises; the name check
    ''' after it says "taken" with number 0, as frmDgn_smQry.CheckInfo reads it.</summary>
    <Fact>
    Public Sub SmsQueryCommandIsSavedAndAnswers()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESSmCmdQryRepo
        repo.Connect(g_newConnState)
        If CmdId("CXYG") > 0 Then repo.Delete(CmdId("CXYG"))
        Dim fl As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim fill As Action(Of Form, String) =
            Sub(f, vars)
                f.GetType().GetField("m_sParams", fl).SetValue(f, "<params><option name=""no""/></params>")
                f.GetType().GetField("m_sDS", fl).SetValue(f, "Staff")
                f.GetType().GetField("m_sFilter", fl).SetValue(f, "Staff.StaffNo=no")
                f.GetType().GetField("m_sVars", fl).SetValue(f, vars)
                CType(Ctl(f, "txtCmd"), System.Windows.Forms.Control).Text = "CXYG"
                CType(Ctl(f, "txtRecv"), System.Windows.Forms.Control).Text = "姓名 ${name}"
                Dim g As Ocx11.MyGrid = CType(Ctl(f, "grdQry"), Ocx11.MyGrid)
                g.RowCount = 1
                g.Text(0, 1) = "所有人员" : g.Text(0, 3) = "1" : g.Text(0, 6) = "0"
                Click(f, "cmdOk")
            End Sub
        Assert.False(Dialog(Function() CMControl.EditSMQry(0, False), "命令设计 21616", Sub(f) fill(f, "")))
        Dim uo As Control = Designer(), grd As Ocx11.MyGrid = CType(Ctl(uo, "grd"), Ocx11.MyGrid)
        Dialog(Function() Click(uo, "mPopMsg"), "命令设计 21616", Sub(f) fill(f, "<vars><var name=""name"">Staff.StaffName</var></vars>"))
        Assert.Contains("CXYG", Enumerable.Range(0, grd.RowCount).Select(Function(i) CStr(grd.Text(i, 3))))
        ModUIPubDef.g_fCaxMain.Dispose() : ModUIPubDef.g_fCaxMain = Nothing
        Dim r As New cBORepo
        r.Connect(g_newConnState)
        Assert.Equal(1, r.GetAll(New CESType_FilterObj With {.ObjTypes = "3", .ObjNames = "CXYG"})(0).ClassId)
        Dim id As Integer = CmdId("CXYG")
        Dim m As ESSmCmdQry = repo.GetOne(id, True)
        Assert.Equal(1, m.Acl(0).RoleId)
        Assert.True(repo.Execute_Test(m, "CXYG#S002"))
        Assert.Equal("姓名 李四", m.RtnVars)
        Assert.False(repo.Execute_Test(m, "CY#S002"))
        Assert.Equal(-1, repo.ErrNumber)
        Assert.False(repo.CheckUnique("CXYG"))
        Assert.Equal(0, repo.ErrNumber)
        Assert.True(repo.Delete(id))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>An SMS command for the role 所有人员 (role 1) and the user admin (user 1) is saved with both rights
    ''' (they were taken for one role twice, R52993); 取消 on a new command is no save.</summary>
    <Fact>
    Public Sub SmsQueryCommandForRoleAndUserOfOneIdIsSaved()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESSmCmdQryRepo
        repo.Connect(g_newConnState)
        If CmdId("CXRY") > 0 Then repo.Delete(CmdId("CXRY"))
        Dim fl As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Assert.True(Dialog(Function() CMControl.EditSMQry(0, False), "命令设计 21616",
                           Sub(f)
                               f.GetType().GetField("m_sDS", fl).SetValue(f, "Staff")
                               f.GetType().GetField("m_sVars", fl).SetValue(f, "<vars><var name=""name"">Staff.StaffName</var></vars>")
                               CType(Ctl(f, "txtCmd"), Control).Text = "CXRY"
                               CType(Ctl(f, "txtRecv"), Control).Text = "姓名 ${name}"
                               Dim g As Ocx11.MyGrid = CType(Ctl(f, "grdQry"), Ocx11.MyGrid)
                               g.RowCount = 2
                               g.Text(0, 1) = "所有人员" : g.Text(0, 3) = "1" : g.Text(0, 6) = "0"
                               g.Text(1, 1) = "admin" : g.Text(1, 3) = "1" : g.Text(1, 6) = "1"
                               Click(f, "cmdOk")
                           End Sub))
        Dim id As Integer = CmdId("CXRY")
        Dim acl As cBOAcl = repo.GetOne(id, True).Acl
        Assert.True(repo.Delete(id))
        Assert.Equal("0:1:0,1:0:1", String.Join(",", acl.Select(Function(a) CInt(a.AuthBy) & ":" & a.RoleId & ":" & a.UserId)))
        Assert.False(Dialog(Function() CMControl.EditSMQry(0, False), "命令设计 21616", Sub(f) Click(f, "cmdCancel")))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>添加角色 of an SMS command: the role picker's OK with no role ticked keeps the picker open, and 取消 then
    ''' adds no row (an empty row made 保存 fail converting "" to Integer).</summary>
    <Fact>
    Public Sub RolePickerWithNothingTickedAddsNoRow()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim stayed As Boolean = False, asked As Boolean = False, opened As Boolean = False, rows As Integer = -1, started As DateTime = Now
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso f.Modal)
                                 If top Is Nothing Then Exit Sub
                                 If (Now - started).TotalSeconds > 20 Then
                                     top.Close()
                                 ElseIf top.GetType().Name = "frmPub_SelectRole" Then
                                     stayed = asked
                                     asked = True
                                     Click(top, If(stayed, "cmdCancel", "cmdOk"))
                                 ElseIf TypeOf top Is frmDgn_smQry AndAlso Not opened Then
                                     opened = True
                                     CType(Ctl(top, "SSTab1"), TabControl).SelectedIndex = 1 ' 查阅权限, where 添加角色 is
                                     top.BeginInvoke(New Action(Sub() Click(top, "cmdAddRole")))
                                 ElseIf TypeOf top Is frmDgn_smQry AndAlso asked Then
                                     rows = CType(Ctl(top, "grdQry"), Ocx11.MyGrid).RowCount
                                     Click(top, "cmdCancel")
                                 End If
                             End Sub
        tmr.Start()
        CMControl.EditSMQry(0, False)
        tmr.Dispose()
        ModUIPubDef.LogOut(0, True)
        Assert.True(stayed)
        Assert.Equal(0, rows)
    End Sub
    ''' <summary>A Word template's parameter 合同号 (a number) added in its formulas' dialog, opened by the
    ''' designer tab's 表间公式 on its row in 人事 (the object type the designer reads), saved and read back; a
    ''' parameter without a name is refused first.</summary>
    <Fact>
    Public Sub WordTemplateParameterIsSaved()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESTmpWordRepo
        repo.Connect(g_newConnState)
        For Each old As ESTmpWord In repo.GetAll().FindAll(Function(x) x.RtName = "W13参数") : repo.Delete(old.RtId) : Next
        Dim t As New ESTmpWord With {.RtName = "W13参数", .ClassId = 1}
        Assert.True(repo.Save(t))
        Dim uo As Control = Designer(), grd As Ocx11.MyGrid = CType(Ctl(uo, "grd"), Ocx11.MyGrid)
        grd.CurrentCell = grd.Rows(Enumerable.Range(0, grd.RowCount).First(Function(i) CStr(grd.Text(i, 3)) = "W13参数")).Cells(2)
        Dialog(Function() Click(uo, "mPopRule1"), "表间公式",
               Sub(f)
                   Dim tv As Ocx11.MyTree = CType(Ctl(f, "tv"), Ocx11.MyTree)
                   tv.SelectedNode = tv.GetNode("1")
                   Click(f, "cmdAdd")
                   Click(f, "cmdOk")
                   Dim g As Ocx11.MyGrid = CType(Ctl(f, "grd"), Ocx11.MyGrid)
                   g.Text(0, 1) = "合同号"
                   g.Value(0, 2) = 2
                   Click(f, "cmdOk")
               End Sub)
        ModUIPubDef.g_fCaxMain.Dispose() : ModUIPubDef.g_fCaxMain = Nothing
        Dim p As ESWordParam = repo.GetOne(t.RtId, CESEnum_KeyName.esByRt, False, "", True, False).Param(0)
        Assert.Equal("合同号", p.ParamName)
        Assert.Equal(CInt(ESEnum_WordParamType.Number), p.ParamType)
        Assert.True(repo.Delete(t.RtId))
        ModUIPubDef.LogOut(0, True)
    End Sub
    ''' <summary>A custom query made in its designer as the designer tree's 新建 opens it: Staff, its fields StaffNo
    ''' and StaffName picked (new rows: unsorted, no data format), the role 所有人员 (named in the picker's role column)
    ''' given; saved and read back.</summary>
    <Fact>
    Public Sub CustomQueryIsMadeAndReadBack()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim safe As New ESGlobalSafeRepo ' the designer tab reads the design rules first (Uo_Design.Init)
        safe.Connect(g_newConnState)
        g_oAclRule = safe.GetAclRule
        Dim repo As New ESQryRepo
        repo.Connect(g_newConnState)
        Dim old As cESQry = repo.GetOne("t_员工查询", False, 0, False)
        If old IsNot Nothing Then repo.Delete(old)
        Dim started = Now, state = 0, roles = ""
        Dim press As Action(Of Form, String) = Sub(f, n) f.BeginInvoke(New Action(Sub() Click(f, n)))
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Visible)
                                 If (Now - started).TotalSeconds > 20 Then
                                     For Each o In Application.OpenForms.Cast(Of Form).ToList() : o.Close() : Next
                                 ElseIf TypeOf top Is frmPub_SelectQryFlds OrElse TypeOf top Is frmPub_SelectRole Then
                                     Dim g As Ocx11.MyGrid = CType(Ctl(top, "grd"), Ocx11.MyGrid), col = If(TypeOf top Is frmPub_SelectRole, 2, 1)
                                     For i = 0 To g.RowCount - 1
                                         roles &= g.Text(i, col) & ";"
                                         g.Checked(i) = {"StaffNo", "StaffName", "所有人员"}.Contains(CStr(g.Text(i, col)))
                                     Next
                                     press(top, If(col = 2, "cmdOk", "btnOk"))
                                 ElseIf TypeOf top Is frmDgn_QryNew Then
                                     state += 1
                                     If state = 1 Then
                                         CType(Ctl(top, "txtQryName"), Control).Text = "t_员工查询"
                                         CType(Ctl(top, "txtNo"), Control).Text = "T14"
                                         CType(Ctl(top, "cbotbName"), Ocx11.MyNoEditCbo).ItemData = 1
                                         CType(Ctl(top, "tv"), Ocx11.MyTree).SelectedNode = CType(Ctl(top, "tv"), Ocx11.MyTree).GetNode("1")
                                     End If
                                     ' the rights are on their own page, as the user opens it
                                     If state = 2 Then CType(Ctl(top, "SSTab1"), TabControl).SelectedTab = CType(Ctl(top, "TabPage1"), TabPage)
                                     press(top, {"btnSelFlds", "cmdAddRole", "cmdOk"}(Math.Min(state, 3) - 1))
                                 ElseIf top IsNot Nothing Then
                                     top.Close()
                                 End If
                             End Sub
        tmr.Start()
        Dim saved As Boolean = CMControl.EditQry(0)
        tmr.Dispose()
        Dim q As cESQry = repo.GetOne("t_员工查询", True, 0, True)
        If q IsNot Nothing Then repo.Delete(q)
        ModUIPubDef.LogOut(0, True)
        Assert.True(saved)
        Assert.Contains(";所有人员;", roles)
        Assert.Equal("Staff:StaffNo,StaffName", q.Ds.DtName & ":" & String.Join(",", q.Flds.Select(Function(f) f.FldName)))
        Assert.All(q.Flds, Sub(f) Assert.Equal("0:", f.OrdType & ":" & f.DataFormat))
        Assert.Equal("所有人员", q.Acl(0).RoleName)
    End Sub

    ''' <summary>In the custom query designer, with Staff's field StaffNo picked, the main table changed to Supplier
    ''' (made for it; no fields yet) shows an empty field grid (Staff's rows stayed, to be saved under Supplier).</summary>
    <Fact>
    Public Sub CustomQueryTableWithoutFieldsShowsNoRows()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim safe As New ESGlobalSafeRepo
        safe.Connect(g_newConnState)
        g_oAclRule = safe.GetAclRule
        Dim tr As New ESRtTableRepo, sup As New ESRtTable With {.DtId = 2, .Name = "Supplier"}
        tr.Connect(g_newConnState)
        Assert.True(tr.Create(sup), tr.ErrDescription)
        Dim started = Now, state = 0, rows = -1
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 Dim top As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(o) o.Visible)
                                 If (Now - started).TotalSeconds > 20 Then
                                     For Each o In Application.OpenForms.Cast(Of Form).ToList() : o.Close() : Next
                                 ElseIf TypeOf top Is frmPub_SelectQryFlds Then
                                     Dim g As Ocx11.MyGrid = CType(Ctl(top, "grd"), Ocx11.MyGrid)
                                     For i = 0 To g.RowCount - 1 : g.Checked(i) = CStr(g.Text(i, 1)) = "StaffNo" : Next
                                     top.BeginInvoke(New Action(Sub() Click(top, "btnOk")))
                                 ElseIf TypeOf top Is frmDgn_QryNew Then
                                     state += 1
                                     Dim cbo As Ocx11.MyNoEditCbo = CType(Ctl(top, "cbotbName"), Ocx11.MyNoEditCbo), tv As Ocx11.MyTree = CType(Ctl(top, "tv"), Ocx11.MyTree)
                                     If state = 1 Then
                                         cbo.ItemData = 1
                                         tv.SelectedNode = tv.GetNode("1")
                                         top.BeginInvoke(New Action(Sub() Click(top, "btnSelFlds")))
                                     Else
                                         cbo.ItemData = 2
                                         tv.SelectedNode = tv.GetNode("2")
                                         rows = CType(Ctl(top, "grdFld"), Ocx11.MyGrid).RowCount
                                         Click(top, "cmdCancel")
                                     End If
                                 End If
                             End Sub
        tmr.Start()
        CMControl.EditQry(0)
        tmr.Dispose()
        Assert.True(tr.UnCreateTable(sup), tr.ErrDescription)
        ModUIPubDef.LogOut(0, True)
        Assert.Equal(2, state)
        Assert.Equal(0, rows)
    End Sub
End Class
