Imports CLDBCommon
Imports FenvaVex

''' <summary>Area W: the workbench (uo_Data) as the main window makes it, signed in as the seeded administrator.</summary>
Public Class WorkbenchTests
    Private Shared Function Open(ByRef host As Form) As uo_Data
        Assert.True(ModUIPubDef.LoginBase(True, DBSettings.Server, DBSettings.Port, "ESApp", "admin", "admin123"))
        Dim uo As New uo_Data With {.Dock = DockStyle.Fill}
        host = New Form With {.Width = 1200, .Height = 800}
        host.Controls.Add(uo)
        host.Show()
        uo.InitAll()
        Application.DoEvents()
        Return uo
    End Function

    ''' <summary>The main grid's rows (first column each).</summary>
    Private Shared Function Rows(ByVal uo As uo_Data) As List(Of String)
        Dim g As Ocx11.MyGrid = CType(uo.Controls.Find("UoData", True)(0), Uo_MainDetailData).MainGrid
        Return g.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("StaffNo").Value)).ToList()
    End Function

    ''' <summary>C21 and C24: the template's node lists the seeded records; the search text S002 leaves 李四 alone.</summary>
    <Fact>
    Public Sub TemplateNodeListsRecordsAndSearchFiltersThem()
        Dim host As Form = Nothing
        Dim uo As uo_Data = Open(host)
        Dim tv As Ocx11.MyNewTree = CType(uo.Controls.Find("tv", True)(0), Ocx11.MyNewTree)
        tv.SelectedNode = tv.GetNode(TvNodeKey.NodeKey(CESEnum_DataTvType.TmpRWC, "1"))
        Application.DoEvents()
        Assert.Contains("S002", Rows(uo))
        Assert.Contains("S003", Rows(uo))
        Dim bar As ToolStrip = CType(uo.Controls.Find("tbGrd", True)(0), ToolStrip)
        bar.Items("txtFilter").Text = "S002"
        bar.Items("btnFilter").PerformClick()
        Application.DoEvents()
        Assert.Equal({"S002"}, Rows(uo))
        host.Close()
        ModUIPubDef.LogOut(0, True)
    End Sub
End Class
