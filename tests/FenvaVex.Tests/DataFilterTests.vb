' Checks the data filter in two ways. The first is the XML field list built from a template's
' tables. The second is the filter dialog opened from the workbench, where a timer fills in and
' confirms the condition grid while the modal dialog blocks. Both tests rely on the seeded ESApp
' database and its template 1. The dialog test logs out before its asserts, so the session is
' closed even when an assert fails.
Imports CLDBCommon
Imports FenvaVex

Public Class DataFilterTests
    ''' <summary>
    ''' The filter dialog's field list for the seeded template 1: its table 员工 with only the
    ''' fields marked findable (StaffNo, StaffName), not BirthDate or Salary.
    ''' </summary>
    <Fact>
    Public Sub FilterXmlListsTheFindableFieldsOfTheTemplatesTables()
        Dim repo As New ESRtTableRepo
        repo.Connect(New CESTypeConnState() With {.db = "ESApp"})
        Dim doc As New Xml.XmlDocument
        ' The template's tables are turned into XML of the shape tabs/tab[@name]/fld[@name], which
        ' the XPath below walks.
        doc.LoadXml(DataFilterFunc.FilterTablesToXml(repo.GetAll("1", True)))
        Dim flds As New List(Of String)
        ' Only the 员工 table's fld elements are read, in document order, so the assert also checks
        ' that StaffNo comes before StaffName.
        For Each f As Xml.XmlElement In doc.SelectNodes("/tabs/tab[@name='员工']/fld")
            flds.Add(f.GetAttribute("name"))
        Next
        Assert.Equal({"StaffNo", "StaffName"}, flds)
    End Sub
End Class

''' <summary>The workbench's 筛选 (btnFilterDown) opens frmDat_DataFilter; its condition narrows the template's list.</summary>
Public Class DataFilterDialogTests
    ''' <summary>An empty value is refused with a message first; StaffNo = S002 then leaves 李四 alone.</summary>
    <Fact>
    Public Sub FilterConditionNarrowsTheTemplatesRecords()
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim uo As New uo_Data With {.Dock = DockStyle.Fill}
        Dim host As New Form With {.Width = 1200, .Height = 800}
        host.Controls.Add(uo)
        host.Show()
        ' InitAll builds the tree and grids. DoEvents then lets the queued load and layout
        ' messages run before the tree is searched.
        uo.InitAll()
        Application.DoEvents()
        Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
        ' Selecting template 1's TmpRWC node loads its records into the main grid, which the
        ' filter then narrows.
        tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(CESEnum_DataTvType.TmpRWC, "1"))
        Application.DoEvents()
        ' stage 0: a condition without value, OK; 1: its message is closed; 2: the value, OK; 3: done
        Dim stage As Integer = 0, until As Date = Now.AddSeconds(20)
        Dim tmr As New Timer With {.Interval = 300}
        AddHandler tmr.Tick, Sub()
                                 ' Forms are scanned newest first, so a message box on top of the
                                 ' filter dialog is closed before the dialog is touched. Only one
                                 ' form is closed per tick.
                                 For Each o As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                                     If o.Visible AndAlso (TypeOf o Is frmPub_EchoMsg OrElse o.GetType().Name = "MessageBoxForm" OrElse (Now > until AndAlso o IsNot host)) Then
                                         ' Closing the message raised by the empty value moves
                                         ' stage 1 to 2, so the next tick writes the value.
                                         If stage = 1 Then stage = 2
                                         o.Close()
                                         Exit Sub
                                     End If
                                 Next
                                 Dim f As frmDat_DataFilter = Application.OpenForms.OfType(Of frmDat_DataFilter).FirstOrDefault(Function(x) x.Visible)
                                 ' Nothing is done while the dialog is disabled behind its
                                 ' message, while waiting (stage 1) or once finished (stage 3).
                                 If f Is Nothing OrElse Not f.Enabled OrElse stage = 1 OrElse stage = 3 Then Exit Sub
                                 Dim g As DataGridView = CType(f.Controls.Find("grd", True)(0), DataGridView)
                                 Dim ok As Button = CType(f.Controls.Find("cmdOk", True)(0), Button)
                                 Dim fld As Object = CType(g.Columns(0), DataGridViewComboBoxColumn).Items(0) ' StaffNo
                                 ' Stage 0 adds a row with operator = and no value. Stage 2 fills
                                 ' in the value of that same row.
                                 If stage = 0 Then g.Rows.Add(fld, "=", "") Else g.Rows(0).Cells(2).Value = "S002"
                                 stage += 1
                                 ' The click is posted, so the OK handler and any message it shows
                                 ' run in the dialog's loop rather than inside this tick.
                                 f.BeginInvoke(New Action(AddressOf ok.PerformClick))
                             End Sub
        tmr.Start()
        ' PerformClick blocks while the modal filter dialog is open. The timer drives the dialog,
        ' and control returns here once it closes.
        CType(uo.Controls.Find("tbGrd", True)(0), ToolStrip).Items("btnFilterDown").PerformClick()
        tmr.Dispose()
        Dim g2 As Ocx11.MyGrid = CType(uo.Controls.Find("UoData", True)(0), Uo_MainDetailData).MainGrid
        ' The new-row placeholder is skipped, and each remaining row's StaffNo is read as text.
        Dim rows As List(Of String) = g2.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("StaffNo").Value)).ToList()
        host.Close()
        ModUIPubDef.LogOut(0, True)
        ' Stage 3 proves that both OK clicks ran: first the refusal of the empty value, then the
        ' filter S002.
        Assert.Equal(3, stage)
        Assert.Equal({"S002"}, rows)
    End Sub
End Class
