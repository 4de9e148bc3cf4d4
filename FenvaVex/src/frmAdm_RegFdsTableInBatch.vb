' Lets an administrator set the names for a batch of tables from one external data source in a
' grid, then registers each table. ShowAndReturn stores the database, DBMS type, source name and
' tables in fields and adds one grid row per table, in collection order. Save runs on OK and reads
' grid row i back for table i, so the rows and m_oTabs must stay aligned. For each table Save
' fetches the native column definitions, fills in the source details and any missing fields, then
' saves the table. The first failure shows a message and keeps the dialog open, but the tables
' before it are already saved.
Namespace FenvaVex
''' <summary>Registers several tables of an external data source at once, each under the name given in its row, with all its columns.</summary>
Friend Class frmAdm_RegFdsTableInBatch
    Inherits frmAdm_SMForm

    ''' <summary>
    ''' Column 0 (the real name) is read-only, so only column 1, the name to register under, can be
    ''' edited; no rows can be added.
    ''' </summary>
    Private ReadOnly grd As DataGridView = AddField("", New DataGridView With {.Name = "grd", .AllowUserToAddRows = False, .RowHeadersVisible = False,
        .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}, 220)
    Private m_sDb, m_sDsName As String
    Private m_iDbmsType As Integer
    Private m_oTabs As ESDBTables

    ''' <summary>Registers tables (their RealName, Schem, IsView; Name: the name to register them under) of source dsName; True when all were kept.</summary>
    Public Overloads Function ShowAndReturn(ByVal db As String, ByVal dbmsType As Integer, ByVal dsName As String, ByVal tables As ESDBTables) As Boolean
        Me.Text = "注册数据表"
        m_sDb = db : m_iDbmsType = dbmsType : m_sDsName = dsName : m_oTabs = tables
        grd.Columns.Add("RealName", ResourceControl.LoadResString("R60024", "名称"))
        grd.Columns.Add("Name", ResourceControl.LoadResString("R60031", "别名"))
        grd.Columns(0).ReadOnly = True
        For Each t As ESDBTable In tables
            grd.Rows.Add(t.RealName, t.Name)
        Next
        Return Me.ShowDialog() = DialogResult.OK
    End Function

    Protected Overrides Function Save() As Boolean
        Dim fds As New ESDataSourceRepo
        fds.Connect(g_newConnState)
        Dim ds As cESDataSource = fds.GetOne(m_sDsName)
        If ds Is Nothing Then Return Failed(fds.ErrNumber, fds.ErrDescription)
        For i As Integer = 0 To m_oTabs.Count - 1
            Dim t As ESDBTable = m_oTabs.Item(i)
            ' A table with Id 0 has not been registered yet and passes an empty old name; any
            ' other table passes its current name to saveRegFldsTable before the name is replaced
            ' from the grid.
            Dim oldName As String = If(t.Id = 0, "", t.Name)
            Dim sErr As String = ""
            t.Name = ClearSpecChar(CStr(grd.Rows(i).Cells(1).Value))
            If Not Valid_ObjName(t.Name, sErr) Then Return Failed(-1, t.RealName & ": " & sErr)
            Dim link As String = "", canMap As Boolean
            ' When the source's SqlHomeInst is set, an empty source name is passed instead of
            ' m_sDsName.
            Dim cols As DDColumns = fds.GetNativeTabDef(If(ds.SqlHomeInst, "", m_sDsName), m_iDbmsType, m_sDb, t.RealName, t.Schem, link, canMap)
            If cols Is Nothing Then Return Failed(fds.ErrNumber, t.RealName & ": " & fds.ErrDescription)
            t.DsId = ds.Id : t.FdsName = m_sDsName : t.Catalog = m_sDb : t.FdsDbmsType = m_iDbmsType
            t.LinkName = link : t.CanMap = canMap And Not t.IsView : t.Created = True
            For Each c As CESType_DDColumn In cols
                ' Columns already in Fields are skipped, so the table keeps its existing field
                ' definitions and only new columns are added.
                If t.Fields.ContainsKey(c.columnName) Then Continue For
                t.Fields.Add(New ESDBField With {.Name = c.columnName, .RealName = If(m_iDbmsType = CESEnum_DBMSType.DBMSType_SqlSvr, "[" & c.columnName & "]", c.columnName),
                    .InnerType = c.mapType, .BaseType = c.baseType, .DataType = c.dataType, .L = c.Length, .NotNull = Not c.nullable})
            Next
            If Not g_oEMnew.saveRegFldsTable(t, oldName) Then Return Failed(g_oEMnew.ErrNumber, t.RealName & ": " & g_oEMnew.ErrDescription)
        Next
        Return True
    End Function

    Private Function Failed(ByVal number As Integer, ByVal desc As String) As Boolean
        ErrorControl.EchoError(number, desc, Me.Text)
        Return False
    End Function
End Class
End Namespace
