Imports CLDBCommon
Imports FenvaVex

''' <summary>Area Q: a custom query made in frmDgn_QryNew (CMControl.EditQry), saved, and read back.</summary>
Public Class QryDesignTests
    Private Shared Function C(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Opens the designer; a timer runs each step, one a tick, on it (closing a message box it opened first).</summary>
    Private Shared Function Run(ByVal show As Func(Of Boolean), ByVal ParamArray steps() As Action(Of Form)) As Boolean
        Dim i As Integer = 0
        Dim tmr As New Timer With {.Interval = 400}
        AddHandler tmr.Tick, Sub()
                                 Dim f As Form = Nothing
                                 For Each o As Form In Application.OpenForms
                                     If TypeOf o Is frmDgn_QryNew AndAlso o.Visible Then f = o
                                 Next
                                 For Each o As Form In Application.OpenForms
                                     If o IsNot f AndAlso o.Visible AndAlso o.Modal Then o.Close() : Exit Sub
                                 Next
                                 If f Is Nothing OrElse i >= steps.Length Then Exit Sub
                                 i += 1
                                 steps(i - 1)(f)
                             End Sub
        tmr.Start()
        Run = show()
        tmr.Dispose()
        Assert.Equal(steps.Length, i)
    End Function

    Private Shared Sub Click(ByVal f As Form)
        f.BeginInvoke(New Action(Sub() C(Of Button)(f, "cmdOk").PerformClick()))
    End Sub

    <Fact>
    Public Sub QueryIsSavedAndReadBack()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        ModUIPubDef.g_oAclRule = New CESType_AclRule   ' as the designer tab sets it
        Dim repo As New ESQryRepo
        repo.Connect(g_newConnState)
        Dim old = repo.GetOne("t_员工名单", False, 0, False)
        If old IsNot Nothing Then repo.Delete(old)
        Dim ok = Run(Function() CMControl.EditQry(1),
                     Sub(f) Click(f),   ' no name: refused with a message
                     Sub(f)
                         C(Of TextBox)(f, "txtQryName").Text = "t_员工名单"
                         C(Of TextBox)(f, "txtNo").Text = "TQ1"
                         C(Of Ocx11.MyNoEditCbo)(f, "cbotbName").ItemData = 1
                         Dim tv = C(Of TreeView)(f, "tv")
                         tv.SelectedNode = tv.Nodes("1")
                         Dim g = C(Of Ocx11.MyGrid)(f, "grdFld")
                         g.RowCount = 1
                         g.Text(0, 2) = "2"
                         g.Text(0, 8) = "姓名"
                         Dim a = C(Of Ocx11.MyGrid)(f, "grdAuth")
                         a.RowCount = 1
                         a.SetRow(0, 0, "", "", True, True, 0, "", 0, False)
                         Click(f)
                     End Sub)
        Assert.True(ok)
        Dim back = repo.GetOne("t_员工名单", True, 0, False)
        Assert.Equal("Staff", back.Ds.DtName)
        Assert.Equal("StaffName", back.Fld(0).FldName)
        Assert.Equal("姓名", back.Fld(0).Alias)
        Assert.True(back.Acl(0).Export)
        Dim shown As String = ""
        Run(Function() CMControl.EditQry("t_员工名单", False, 0),
            Sub(f)
                shown = C(Of TextBox)(f, "txtNo").Text & ";" & C(Of Ocx11.MyGrid)(f, "grdAuth").RowCount
                f.Close()
            End Sub)
        Assert.Equal("TQ1;1", shown)
        repo.Delete(back)
        ModUIPubDef.LogOut(0, True)
    End Sub
End Class
