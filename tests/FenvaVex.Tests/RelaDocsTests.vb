' Runs the add-in's related-documents dialog for record 2 of 员工登记 and drives it from a 300 ms UI
' timer in three stages: tick every document of folder F1 and add them, note the related names and
' delete the first, then close. Each tick first closes any message box or error form, or any form
' past the deadline, so the modal call always returns. Afterwards ES_DmDocRela must keep only one
' document for record 2, and that record's rows are deleted again.
Imports CLDBCommon
Imports FenvaVex

''' <summary>The add-in's 相关文档 (FenvaVexOperator.CaseRelaDocs): the documents related to a record, kept in ES_DmDocRela.</summary>
Public Class RelaDocsTests
    ''' <summary>Record 2 gets 产品说明 and 安装手册 (checked in the repository 技术文档库); 产品说明 is taken away again.</summary>
    <Fact>
    Public Sub DocumentsAreRelatedToTheRecordAndTakenAway()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim dba = DBHelper.CreateDba(g_newConnState, "")
        dba.ExecSql("delete from ES_DmDocRela where RcId='2'")
        ' stage counts the clicks made, until bounds the run at 20 s, and rela holds the related
        ' names read before the delete.
        Dim stage As Integer = 0, until As Date = Now.AddSeconds(20), rela As New List(Of String)
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 ' Newest form first; only one form is closed per tick, and
                                 ' MessageBoxForm is matched by type name.
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                                     If o.Visible AndAlso (o.GetType().Name = "MessageBoxForm" OrElse TypeOf o Is frmPub_EchoError OrElse Now > until) Then o.Close() : Exit Sub
                                 Next
                                 Dim f As frmDm_DocRelaRepCase = Application.OpenForms.OfType(Of frmDm_DocRelaRepCase).FirstOrDefault(Function(x) x.Visible)
                                 ' Waits while the dialog is disabled, as when a message it raised
                                 ' is still open; stage 3 means all three clicks are done.
                                 If f Is Nothing OrElse Not f.Enabled OrElse stage = 3 Then Exit Sub
                                 Dim g As DataGridView = CType(f.Controls.Find("grdRela", True)(0), DataGridView)
                                 ' Stage 0 adds, 1 deletes and 2 closes.
                                 Dim btn As String = {"cmdAdd", "cmdDel", "cmdClose"}(stage)
                                 If stage = 0 Then
                                     Dim tv As Ocx11.MyTree = CType(f.Controls.Find("tv", True)(0), Ocx11.MyTree)
                                     tv.SelectedNode = tv.GetNode("F1")
                                     Dim docs As Ocx11.MyGrid = CType(f.Controls.Find("uoDocs", True)(0), uo_DmsData).grd
                                     For r As Integer = 0 To docs.RowCount - 1
                                         docs.Checked(r) = True
                                     Next
                                 ElseIf stage = 1 Then
                                     ' Column 1 of grdRela holds the names; making row 0 current
                                     ' makes the delete remove the first one, 产品说明.
                                     rela = g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToList()
                                     g.CurrentCell = g.Rows(0).Cells(1)
                                 End If
                                 ' stage moves on before the click is queued, so the next tick
                                 ' cannot press the same button again.
                                 stage += 1
                                 f.BeginInvoke(New Action(AddressOf CType(f.Controls.Find(btn, True)(0), Button).PerformClick))
                             End Sub
        tmr.Start()
        Dim caller As Object = Nothing
        Call New FenvaVexOperator().CaseRelaDocs("2", "员工登记", caller)
        tmr.Dispose()
        ' group_concat lists the remaining DocIds in order; "2" means exactly one document, id 2,
        ' is left.
        Dim left As String = CStr(dba.ExecQuery("select group_concat(DocId order by DocId) from ES_DmDocRela where RcId='2'").fields(0))
        dba.ExecSql("delete from ES_DmDocRela where RcId='2'")
        ModUIPubDef.LogOut(0, True)
        Assert.Equal(3, stage)
        Assert.Equal({"产品说明", "安装手册"}, rela)
        Assert.Equal("2", left)
        Assert.Null(caller)
    End Sub
End Class
