Imports CLDBCommon
Imports FenvaVex

''' <summary>Area K: a template's workflow, its tasks made in frmDgn_wfTask, saved and read back.</summary>
Public Class WorkflowTests
    ''' <summary>B12: a task named in its dialog, with a message, saved with the workflow of template 2 and read back.</summary>
    <Fact>
    Public Sub TaskIsMadeSavedAndReadBack()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim repo As New cWorkflowRepo
        repo.Connect(g_newConnState)
        repo.Delete("2")
        Dim wf As cWorkflow = repo.GetFull("2")
        Dim t As New cWfTask With {.RtId = "2"}
        Dim done As Boolean = False
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Visible AndAlso TypeOf f Is frmDgn_wfTask)
                                 If frm Is Nothing OrElse done Then Exit Sub
                                 done = True
                                 frm.Controls.Find("txtTaskName", True)(0).Text = "登记"
                                 CType(frm.Controls.Find("chkIfMsg1", True)(0), CheckBox).Checked = True
                                 frm.Controls.Find("txtMessage1", True)(0).Text = "请登记"
                                 CType(frm.Controls.Find("CmdOk", True)(0), Button).PerformClick()
                             End Sub
        tmr.Start()
        Assert.True(ModMain_new.EditTask(t, True, "审批"))
        tmr.Dispose()
        wf.Tasks.Add(t)
        Assert.True(repo.Save(wf), repo.ErrDescription)
        Dim back As cWfTask = repo.GetFull("2").Tasks.Single()
        Assert.Equal("登记", back.TName)
        Assert.Equal("请登记", back.Notices.Single().NoticeSpec)
        Assert.True(repo.Delete("2"))
        ModUIPubDef.LogOut(0, True)
    End Sub
End Class
