Imports CLDBCommon
Imports FenvaVex

''' <summary>Area S: system management's dialogs, signed in as the seeded administrator.</summary>
Public Class SysManTests
    ''' <summary>Opens a dialog with open and, from a timer on the UI thread, fills and confirms it with fill.</summary>
    Private Shared Function Dialog(Of T)(ByVal open As Func(Of T), ByVal caption As String, ByVal fill As Action(Of Form)) As T
        Dim done As Boolean = False
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso f.Text = caption)
                                 If frm Is Nothing OrElse done Then Exit Sub
                                 done = True
                                 fill(frm)
                                 CType(frm.Controls.Find("cmdOk", True)(0), Button).PerformClick()
                             End Sub
        tmr.Start()
        Dim r As T = open()
        tmr.Dispose()
        Assert.True(done)
        Return r
    End Function

    ''' <summary>D31: a department made under the organisation from its dialog.</summary>
    <Fact>
    Public Sub DepartmentIsMadeUnderTheOrganisation()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New ESDeptRepo
        repo.Connect(g_newConnState)
        repo.Delete("T31")
        Dim key As String = "_root", name As String = "", outer As Boolean, id As Integer
        Assert.True(Dialog(Function() CMControl.EditDept("", key, False, name, outer, id), "部门",
                           Sub(f)
                               f.Controls.Find("txtNo", True)(0).Text = "T31"
                               f.Controls.Find("txtName", True)(0).Text = "测试部"
                           End Sub))
        Assert.Equal("T31", key)
        Assert.Equal("_root", repo.GetOne("T31").SuperNo)
        Assert.True(repo.Delete("T31"))
        ModUIPubDef.LogOut(0, True)
    End Sub

    ''' <summary>D40: the attachment limit set in the system options is stored and read back.</summary>
    <Fact>
    Public Sub SystemOptionIsStoredAndReadBack()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Assert.Equal(DialogResult.OK, Dialog(Function() New frmAdm_SysOption().ShowDialog(), "系统选项",
                                             Sub(f)
                                                 CType(f.Controls.Find("chkAttLimit", True)(0), CheckBox).Checked = True
                                                 f.Controls.Find("txtAttLimit", True)(0).Text = "7"
                                             End Sub))
        Dim repo As New ESHomeRepo
        repo.Connect(g_newConnState)
        Dim h As ESHome = repo.GetOne(True)
        Assert.StartsWith("7", h.AttLimit)
        h.AttLimit = ""
        Assert.True(repo.Save(h, False))
        ModUIPubDef.LogOut(0, True)
    End Sub
End Class
