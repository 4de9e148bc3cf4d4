Imports System.Reflection
Imports CLDBCommon
Imports FenvaVex

''' <summary>The designer's dialogs, signed in as the seeded administrator.</summary>
Public Class DesignerTests
    ''' <summary>Opens a dialog with open and, from a timer on the UI thread, fills it with fill and clicks ok
    ''' (closing it when it stays open).</summary>
    Private Shared Function Dialog(Of T)(ByVal open As Func(Of T), ByVal caption As String, ByVal ok As String, ByVal fill As Action(Of Form)) As T
        Dim done As Boolean = False
        Dim tmr As New Timer With {.Interval = 200}, errTmr As New Timer With {.Interval = 300}
        ' the error a check shows is closed by a timer of its own, the dialog staying open behind it
        AddHandler errTmr.Tick, Sub()
                                    For Each e As Form In Application.OpenForms.OfType(Of frmPub_EchoError).ToList()
                                        e.Close()
                                    Next
                                End Sub
        errTmr.Start()
        AddHandler tmr.Tick, Sub()
                                 Dim frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.Text = caption)
                                 If frm Is Nothing OrElse done Then Exit Sub
                                 done = True
                                 fill(frm)
                                 CType(Ctl(frm, ok), Control).Select()
                                 CType(Ctl(frm, ok), IButtonControl).PerformClick()
                                 If frm.Visible Then frm.Close()
                             End Sub
        tmr.Start()
        Dim r As T = open()
        tmr.Dispose()
        errTmr.Dispose()
        Assert.True(done)
        Return r
    End Function

    ''' <summary>A control of the dialog by its field's name.</summary>
    Private Shared Function Ctl(ByVal f As Form, ByVal name As String) As Object
        Return f.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f)
    End Function

    ''' <summary>A template class made under 人事 from its dialog; a second of its name is refused.</summary>
    <Fact>
    Public Sub TemplateClassIsMadeAndItsNameKeptUnique()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim id As Integer = 0, superId As Integer = 1, name As String = ""
        Assert.True(Dialog(Function() CMControl.EditClass(id, superId, name), "定义分类", "btnOk", Sub(f) CType(Ctl(f, "txtName"), Control).Text = "T6分类"))
        Dim repo As IcBOClassRepo = cBOClassRepoFacotry.Create(ESClassType.TmpClass, g_newConnState)
        Assert.Equal("人事\T6分类", repo.GetAll(0).ItemById(id).ClassFullName)
        Assert.False(repo.Save(New cBOClass With {.ClassName = "T6分类", .SuperId = 1}))
        Assert.True(repo.Delete(id))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>Template 2's options and rights changed in its properties and read back; an empty name or another
    ''' template's number stops the save.</summary>
    <Fact>
    Public Sub TemplatePropertiesAreSavedAndReadBack()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim name As String = ""
        Assert.False(Dialog(Function() CMControl.TmpProp("2", name, 0), "模板属性", "btnOK", Sub(f) CType(Ctl(f, "txtName"), Control).Text = ""))
        Assert.False(Dialog(Function() CMControl.TmpProp("2", name, 0), "模板属性", "btnOK", Sub(f) CType(Ctl(f, "txtNum"), Control).Text = "T01"))
        Assert.True(Dialog(Function() CMControl.TmpProp("2", name, 2), "模板属性", "btnOK",
                           Sub(f)
                               CType(Ctl(f, "chkAftSvAutoClose"), CheckBox).Checked = True
                               CType(Ctl(f, "rboProAll"), RadioButton).Checked = True
                               CType(Ctl(f, "GrdAuth"), Ocx11.MyGrid).CheckedCell(0, 5) = False
                           End Sub))
        Dim repo As New cTmpRepo
        repo.Connect(g_newConnState)
        Dim t As cTmp = repo.GetOne("2", CESEnum_KeyName.esByRt, False)
        Assert.True(t.Prop.CloseAfterSave)
        Assert.Equal(CESEnum_ProtectType.Sheet, t.Prop.ProtectType)
        Assert.True(repo.GetAcl(t, "供应商登记"))
        Assert.False(t.Acl(0).C)
        ' no right to create: nobody may fill it; given back
        Assert.Equal(0, repo.GetAll(1, 0, True, False).Where(Function(x) x.RtId = "2").Count())
        t.Prop.CloseAfterSave = False : t.Prop.ProtectScope = 0 : t.Prop.ProtectType = CESEnum_ProtectType.None : t.Acl(0).C = True
        Assert.True(repo.UpdateProp(t, True, True) AndAlso repo.SaveAcl(t, 1))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>模板属性's 确定 keeps the rights its 权限 page does not show (本地保存 and 删除明细, as 角色授权's 填报 gives them).</summary>
    <Fact>
    Public Sub TemplatePropertiesKeepTheRightsTheyDoNotShow()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New cTmpRepo, t As New cTmp, name As String = ""
        repo.Connect(g_newConnState)
        Assert.True(repo.GetAcl(t, "供应商登记"))
        t.Acl(0).SaveLocal = True : t.Acl(0).DeleteDetails = True
        Assert.True(repo.SaveAcl(t, 1))
        Assert.True(Dialog(Function() CMControl.TmpProp("2", name, 2), "模板属性", "btnOK", Sub(f)
                                                                                        End Sub))
        Assert.True(repo.GetAcl(t, "供应商登记"))
        Dim kept() As Boolean = {t.Acl(0).SaveLocal, t.Acl(0).DeleteDetails}
        t.Acl(0).SaveLocal = False : t.Acl(0).DeleteDetails = False
        Assert.True(repo.SaveAcl(t, 1))
        Assert.Equal({True, True}, kept)
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>批量修改模板属性 sets the options ticked (手机填报, 网页填报) on the template picked (T98甲,乙, its name holding a
    ''' comma), not on T98甲, and keeps the picked one's other options.</summary>
    <Fact>
    Public Sub BatchPropertiesAreSetOnThePickedTemplate()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New cTmpRepo, a As String = "", b As String = ""
        repo.Connect(g_newConnState)
        Assert.True(repo.Create("T98甲", 1, a, "T98A") AndAlso repo.Create("T98甲,乙", 1, b, "T98B"), repo.ErrDescription)
        Try
            Dim t As cTmp = repo.GetOne(b, CESEnum_KeyName.esByRt, False)
            t.Prop.CloseAfterSave = True
            Assert.True(repo.UpdateProp(t, False, False))
            Assert.Equal(DialogResult.OK, Dialog(Function() New frmDgn_TmpPropBatch().ShowAndReturn(), "批量修改模板属性", "btnOK",
                                                 Sub(f)
                                                     ' as the picker leaves them
                                                     f.GetType().GetField("m_sSelTmpIds", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, b)
                                                     CType(Ctl(f, "txtTmps"), Control).Text = "T98甲,乙"
                                                     CType(Ctl(f, "chkWebFillable"), CheckBox).Checked = True
                                                     CType(Ctl(f, "rdoWebFillableYes"), RadioButton).Checked = True
                                                     CType(Ctl(f, "chkMbEnable"), CheckBox).Checked = True
                                                     CType(Ctl(f, "rdoMbEnableYes"), RadioButton).Checked = True
                                                 End Sub))
            t = repo.GetOne(b, CESEnum_KeyName.esByRt, False)
            Assert.Equal({True, False, True, True}, {t.MbEnable, repo.GetOne(a, CESEnum_KeyName.esByRt, False).MbEnable, t.Prop.WebFillable, t.Prop.CloseAfterSave})
        Finally
            repo.Delete(a) : repo.Delete(b)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>A new template (the add-in's TmpNew) stays offered to its maker after its first save's 权限 page
    ''' is closed with 确定: the page shows the maker's right that the template was made with.</summary>
    <Fact>
    Public Sub NewTemplateKeepsItsMakersRightAtItsFirstSave()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim rtId As String = "", name As String = "", tmps As New cTmpRepo, menus As New cMenuRepo
        tmps.Connect(g_newConnState) : menus.Connect(g_newConnState)
        Assert.True(tmps.Create("T66新模板", 0, rtId, "T66"), tmps.ErrDescription)
        Try
            Assert.True(Dialog(Function() CMControl.TmpProp(rtId, name, 2), "模板属性", "btnOK", Sub(f)
                                                                                           End Sub))
            Assert.Contains(menus.GetAll(1, 0), Function(m) m.Name = "T66新模板")
        Finally
            tmps.Delete(rtId)
            ModUIPubDef.LogOut(0, True)
        End Try
    End Sub

    ''' <summary>The application backed up from its dialog into a folder, and the file restored into another database
    ''' with its tables as they were.</summary>
    <Fact>
    Public Sub ApplicationIsBackedUpAndRestored()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "dg-bak-" & Guid.NewGuid().ToString("N"))
        Assert.True(Dialog(Function() CMControl.BackupDB(), "备份应用系统", "CmdOK", Sub(f) CType(Ctl(f, "TxtDBPath"), Control).Text = dir))
        Dim file As String = IO.Directory.GetFiles(dir, "*.bak").Single()
        Dim bk As New ESBackUpRepo
        bk.Connect(g_newConnState, "ESAppDgRestore")
        Assert.True(bk.RestoreApp(file), bk.ErrDescription)
        Dim repo As New cTmpRepo
        repo.Connect(g_newConnState, "ESAppDgRestore")
        Assert.Equal("员工登记", repo.GetOne("1", CESEnum_KeyName.esByRt, False).Name)
        ' the tables come back as they were backed up, their AUTO_INCREMENT columns too
        Dim serial = Function(db As String) Count("select count(*) from information_schema.columns where table_schema='" & db & "' and extra like '%auto_increment%'", New cESParams())
        Assert.Equal(serial("ESApp"), serial("ESAppDgRestore"))
        IO.Directory.Delete(dir, True)
        ModUIPubDef.LogOut(0, True)
    End Sub
End Class
