' Tests the designer's save-as, template export and import, and the banner and navigation map
' dialogs by running the real modal calls while timers answer them. Modal hands each newly visible
' dialog once to the test's act, and a second timer closes message boxes and enforces a 20 s
' limit. Fld reaches private controls and fields by reflection, and Click presses a button found
' that way. Each test logs in, creates its objects, checks what the repositories read back, then
' deletes the objects and logs out.
Imports System.Reflection
Imports CLDBCommon
Imports FenvaVex

''' <summary>Save-as, export/import of templates, banners and navigation maps.</summary>
Partial Public Class DesignerTests
    ''' <summary>
    ''' Runs open; each dialog it shows is handed once to act (by its type name), which fills it and
    ''' clicks; message boxes are closed. After 20 s every open form is closed and the test fails.
    ''' </summary>
    Private Shared Function Modal(Of T)(ByVal open As Func(Of T), ByVal act As Action(Of Form)) As T
        ' seen holds the dialogs already handed to act, so each form gets act once however many
        ' ticks see it. timedOut turns true after 20 s.
        Dim seen As New HashSet(Of Form), started As DateTime = DateTime.Now, timedOut As Boolean = False
        Dim tmr As New Timer With {.Interval = 250}, msgTmr As New Timer With {.Interval = 300}
        ' message boxes and the fallback on a timer of their own: a timer does not tick again while its handler runs
        AddHandler msgTmr.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        ' Once timedOut is set, every open form is closed, message
                                        ' box or not, which unwinds open.
                                        If timedOut OrElse TypeOf f Is frmPub_EchoError OrElse TypeOf f Is frmPub_EchoMsg OrElse f.GetType().Name = "MessageBoxForm" Then f.Close()
                                    Next
                                    ' The flag is set after the closing loop, so the forced
                                    ' closing starts on the next tick, 300 ms later.
                                    timedOut = timedOut OrElse (DateTime.Now - started).TotalSeconds > 20
                                End Sub
        AddHandler tmr.Tick, Sub()
                                 ' Only visible forms count, so act reaches a dialog after it is
                                 ' shown rather than while it is built.
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).ToList()
                                     ' seen.Add returns False for a form met before, which keeps
                                     ' act to one call per form instance.
                                     If Not (TypeOf f Is frmPub_EchoError OrElse TypeOf f Is frmPub_EchoMsg OrElse f.GetType().Name = "MessageBoxForm") AndAlso seen.Add(f) Then act(f)
                                 Next
                             End Sub
        msgTmr.Start()
        tmr.Start()
        Try
            Return open()
        Finally
            tmr.Dispose()
            msgTmr.Dispose()
            ' This runs after both timers are gone, so a time-out fails the test only once the
            ' forms are closed.
            Assert.False(timedOut)
        End Try
    End Function

    ''' <summary>A control or field of a form (or control) by name.</summary>
    Private Shared Function Fld(ByVal f As Object, ByVal name As String) As Object
        ' GetProperty and GetField do not return a base type's private members, so the loop walks
        ' up through BaseType.
        Const b As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.FlattenHierarchy
        Dim t As Type = f.GetType()
        Do While t IsNot Nothing
            ' At each level of the hierarchy, a property is tried before a field of the same name.
            Dim p As PropertyInfo = t.GetProperty(name, b)
            If p IsNot Nothing Then Return p.GetValue(f)
            Dim fi As FieldInfo = t.GetField(name, b)
            If fi IsNot Nothing Then Return fi.GetValue(f)
            t = t.BaseType
        Loop
        ' This is reached only when neither the type nor any of its bases has a property or field
        ' of that name.
        Throw New Exception(f.GetType().Name & " has no " & name)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal button As String)
        ' The member must implement IButtonControl, and PerformClick runs its click handler.
        CType(Fld(f, button), IButtonControl).PerformClick()
    End Sub

    ''' <summary>Template 1 saved as a copy with its placed table, exported and imported again under a new name
    ''' (its own name is taken: the import asks for another).</summary>
    <Fact>
    Public Sub TemplateIsSavedAsExportedAndImported()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New cTmpRepo
        repo.Connect(g_newConnState)
        ' Templates left from an earlier run under the two names used here are deleted first.
        For Each t As cTmp In repo.GetAll("T7副本,T7导入", 0)
            repo.Delete(t.RtId)
        Next
        ' The queue gives the input box one name per prompt: first template 1's own name, which is
        ' taken, then T7副本.
        Dim copyId As String = "", names As New Queue(Of String)({"员工登记", "T7副本"})
        ' the taken name is refused before the copy is made
        Assert.True(Modal(Function() CMControl.TmpSaveAs("1", copyId), Sub(f)
                                                                           If Not TypeOf f Is FrmPubInput Then Exit Sub
                                                                           CType(Fld(f, "txtContent"), Control).Text = names.Dequeue()
                                                                           Click(f, "cmdOk")
                                                                       End Sub))
        Dim file As String = IO.Path.GetTempFileName()
        ' The copy is exported to an empty temp file, and the import below reads it back.
        Assert.True(CesControl.ExportTmps(copyId, file))
        ' T7副本 still exists during the import, so the import asks for another name and gets T7导入.
        Assert.True(Modal(Function() CesControl.ImportTmps(file), Sub(f)
                                                                      If Not TypeOf f Is FrmPubInput Then Exit Sub
                                                                      CType(Fld(f, "txtContent"), Control).Text = "T7导入"
                                                                      Click(f, "cmdOk")
                                                                  End Sub))
        Dim imported As cTmp = repo.GetAll("T7导入", 0)(0)
        Dim rtt As New ESRtTableRepo
        rtt.Connect(g_newConnState)
        ' The imported template's first table must be Staff with 4 fields, which shows that the
        ' placed table survived export and import.
        Assert.Equal("Staff", rtt.GetAll(imported.RtId, True)(0).Name)
        Assert.Equal(4, rtt.GetAll(imported.RtId, True)(0).Fields.Count)
        Assert.True(repo.Delete(copyId) AndAlso repo.Delete(imported.RtId))
        IO.File.Delete(file)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A banner made with two objects (an empty name refused first) shows only them on its workbench; a map
    ''' made with two boxes shows them in the workbench's map.</summary>
    <Fact>
    Public Sub BannerAndMapAreMadeAndShown()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim tries As Integer = 0
        ' pick ticks the items ending in 员工登记 and 员工查询, presses OK with an empty name that is
        ' refused, then presses OK again with the given name. Forms of other types are ignored.
        Dim pick As Action(Of Form, String) = Sub(f, name)
                                                  If Not (TypeOf f Is frmDgn_Banner OrElse TypeOf f Is frmDgn_Map) Then Exit Sub
                                                  Dim lst As CheckedListBox = Fld(f, "lstItems")
                                                  For i As Integer = 0 To lst.Items.Count - 1
                                                      If CStr(lst.Items(i)).EndsWith("员工登记") OrElse CStr(lst.Items(i)).EndsWith("员工查询") Then lst.SetItemChecked(i, True)
                                                  Next
                                                  CType(Fld(f, "txtName"), Control).Text = ""
                                                  Click(f, "cmdOk")
                                                  CType(Fld(f, "txtName"), Control).Text = name
                                                  Click(f, "cmdOk")
                                              End Sub
        ' The banner is found afterwards by its name among GetAll(0, 1).
        Assert.Equal(DialogResult.OK, Modal(Function() New frmDgn_Banner().ShowAndReturn(frmDgn_Banner.CESEnum_BannerOpType.NewBanner, 0, False, True), Sub(f) pick(f, "T20栏目")))
        Dim banners As New cESBannerRepo
        banners.Connect(g_newConnState)
        Dim b As cESBanner = banners.GetAll(0, 1).Find(Function(x) x.BannerName = "T20栏目")
        Dim menus As New cMenuRepo
        menus.Connect(g_newConnState)
        ' SetEquals ignores order: the banner's menus must be exactly the two ticked objects, no
        ' more and no fewer.
        Assert.True(New HashSet(Of String)({"员工登记", "员工查询"}).SetEquals(menus.GetAll(1, 0, False, b.BannerId).Select(Function(m) m.Name)))
        Assert.Equal(DialogResult.OK, Modal(Function() New frmDgn_Map().ShowAndReturn(0), Sub(f) pick(f, "T20导航")))
        ' The map is read back as the menu entry named T20导航, whose Id is the map id.
        Dim mapId As Integer = CInt(menus.GetAll(1, 0).Find(Function(m) m.Name = "T20导航").Id)
        Dim uo As New Uo_Map With {.MapId = mapId}
        uo.LoadMap()
        ' The map control's first child is a ListView with one item per box, in the order the
        ' boxes were chosen.
        Dim lv As ListView = uo.Controls(0)
        Assert.Equal({"员工登记", "员工查询"}, lv.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray())
        Assert.Equal("Qry|3|2", lv.Items(1).Tag)
        Dim maps As New cESMapRepo
        maps.Connect(g_newConnState)
        Assert.True(banners.Delete(b.BannerId) AndAlso maps.Delete(mapId))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>A banner made with two navigation maps, the second the one it starts on, lists both in its workbench's
    ''' navigation and opens on the second.</summary>
    <Fact>
    Public Sub BannerOpensOnItsStartMap()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ' b stays Nothing until the banner is found, so the Finally deletes a banner only if one
        ' was made.
        Dim maps As New cESMapRepo, banners As New cESBannerRepo, b As cESBanner = Nothing, frm As New Frm_CAXMain
        maps.Connect(g_newConnState)
        banners.Connect(g_newConnState)
        ' Each map gets one box, to template 1 and template 2 respectively. Save gives each map
        ' the MapId used later.
        Dim m1 As New cESMap With {.MapName = "T49导航一", .Items = New List(Of cESMapItem) From {New cESMapItem With {.ToType = "Tmp", .ObjId = 1, .Text = "员工登记"}}}
        Dim m2 As New cESMap With {.MapName = "T49导航二", .Items = New List(Of cESMapItem) From {New cESMapItem With {.ToType = "Tmp", .ObjId = 2, .Text = "供应商登记"}}}
        Assert.True(maps.Save(m1) AndAlso maps.Save(m2))
        Try
            Assert.Equal(DialogResult.OK, Modal(Function() New frmDgn_Banner().ShowAndReturn(frmDgn_Banner.CESEnum_BannerOpType.NewBanner, 0, False, True),
                                                Sub(f)
                                                    Dim lst As CheckedListBox = Fld(f, "lstItems")
                                                    ' Only the first map is ticked, while the second is
                                                    ' picked as start in cboStart. The asserts show that
                                                    ' the banner lists both.
                                                    lst.SetItemChecked(lst.Items.IndexOf("导航图: T49导航一"), True)
                                                    CType(Fld(f, "cboStart"), ComboBox).SelectedItem = "导航图: T49导航二"
                                                    CType(Fld(f, "txtName"), Control).Text = "T49栏目"
                                                    Click(f, "cmdOk")
                                                End Sub))
            b = banners.GetAll(0, 1).Find(Function(x) x.BannerName = "T49栏目")
            frm.Show()
            Dim tab = CType(frm.Controls.Find("tabMain", True)(0), TabControl)
            ' The banner's tab page is keyed by its BannerId as text.
            tab.SelectedTab = tab.TabPages(b.BannerId.ToString)
            ' Twenty rounds of DoEvents let the page's content load before it is inspected.
            For i As Integer = 1 To 20 : Application.DoEvents() : Next
            Dim uo As uo_Data = Assert.IsType(Of uo_Data)(tab.SelectedTab.Controls(0))
            ' The page opens on its start map, so the map control must hold m2's id.
            Assert.Equal(m2.MapId, CType(Fld(uo, "UoMap"), Uo_Map).MapId)
            Dim navi As ToolStripDropDownButton = Fld(uo, "tbNavi")
            Assert.True(New HashSet(Of String)({"T49导航一", "T49导航二"}).SetEquals(navi.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text)))
        Finally
            ' The Finally disposes the main form and deletes the banner and both maps even when an
            ' assert fails.
            frm.Dispose()
            If b IsNot Nothing Then banners.Delete(b.BannerId)
            maps.Delete(m1.MapId)
            maps.Delete(m2.MapId)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub
End Class
