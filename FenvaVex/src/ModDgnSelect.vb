Namespace FenvaVex
''' <summary>The designer's pickers of a template class and of a database table.</summary>
Module ModDgnSelect
    ''' <summary>Picks a template class; True with its id, full name and name when one was picked.</summary>
    Public Function SelectTmpClass(ByRef classId As Integer, ByRef classFullName As String, ByRef className As String,
                                   ByVal allowNone As Boolean, ByVal multi As Boolean, ByVal title As String) As Boolean
        Dim frm As New frmDgn_selectTmpClass
        Return frm.ShowAndReturn(classId, classFullName, className, title) = DialogResult.OK
    End Function

    ''' <summary>Picks one of the tables the user may design; True with its id (tableId) and name (sqlTableName).</summary>
    Public Function SelectTable(ByRef tableId As String, ByVal includeCollect As Boolean, ByVal noSys As Boolean, ByVal setMbObj As Boolean,
                                ByRef resetTable As Boolean, ByVal tableType As String, ByVal createdOnly As Boolean, ByRef sqlTableName As String) As Boolean
        Dim oTabs As ESDBTables = SimpleQry.GetTablesForDesigner(g_newConnState.loginInfo.userId, True, False, False)
        Dim dt As New DataTable()
        dt.Columns.Add(ResourceControl.LoadResString("R53906", "数据源"), GetType(String))
        For Each t As ESDBTable In oTabs
            If Not createdOnly OrElse t.Created OrElse t.IsView Then dt.Rows.Add(t.Name)
        Next
        Dim picked As String = ""
        Dim frm As New frmPub_SearchGrid
        frm.SetHeader(ResourceControl.LoadResString("R53906", "数据源"))
        frm.SetMultiSelect(False)
        AddHandler frm.OkHandler, Sub(g As Ocx11.MyGrid) If g.CurrentRowIndex >= 0 Then picked = g.Text(g.CurrentRowIndex, 1)
        frm.SetDataSource(dt)
        frm.ShowDialog()
        If picked = "" Then Return False
        tableId = CStr(oTabs(picked).Id)
        sqlTableName = picked
        Return True
    End Function

    ''' <summary>Picks a standard class of kind stdType (newAllowed: one may be made there, then addNew); True with its id and name.</summary>
    Public Function EditSelectStdClass(ByVal stdType As CESEnum_StdType, ByRef classId As Integer, ByRef className As String,
                                       ByVal hideClass As String, ByVal newAllowed As Boolean, ByRef addNew As Boolean) As Boolean
        Dim frm As New frmDgn_SelectStdClass
        EditSelectStdClass = (frm.ShowAndReturn(stdType, classId, className, hideClass, newAllowed, addNew) = DialogResult.OK)
        frm.Dispose()
    End Function
End Module
End Namespace
