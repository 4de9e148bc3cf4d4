' Loads an external data source into the editing form and reads it back. ShowAndReturn fetches the
' source by id, or starts a new one, and shows the form. The Load handler fills the type and join
' lists and copies the source's server, port and database into the page for its DBMS type. The
' type list, its item data and the tab pages share one index order, so choosing a type switches to
' its page. AssignDsProp writes the form back into m_oDs, which TestConnect then uses for a trial
' connection.
Namespace FenvaVex
Partial Public Class frmSys_ds

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>Edits the external data source id (0: a new one); on OK id and name are those saved.</summary>
    Public Overloads Function ShowAndReturn(ByRef id As Integer, ByRef name As String) As DialogResult
        m_oRepo = New ESDataSourceRepo
        m_oRepo.Connect(g_newConnState)
        m_oDs = Nothing
        ' An id that is not found in the list also falls through to a new, empty source.
        If id <> 0 Then m_oDs = m_oRepo.GetAll().ItemById(id)
        If m_oDs Is Nothing Then m_oDs = New cESDataSource
        ShowAndReturn = MyBase.ShowAndReturn()
        If ShowAndReturn = DialogResult.OK Then
            id = m_oDs.Id
            name = m_sDsName
        End If
    End Function

    Private Sub frmSys_ds_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Positions here are the DBMS type values: each item's data is its index, and the tab page
        ' array in cboDbmsType_SelectedIndexChanged uses the same order.
        Dim names() As String = {"SQL Server", "Oracle", "Access", "MySql", "Sybase", "Informix", "DB2ForWindows", "DB2ForAS400", "Sql AnyWhere", "DM", "PostgreSQL", "GBase8S"}
        For i As Integer = 0 To names.Length - 1
            cboDbmsType.AddItem(i, names(i))
        Next
        cboJoinType.AddItem(0, ResourceControl.LoadResString("R53552", "本地"))
        cboJoinType.AddItem(1, ResourceControl.LoadResString("R53553", "远程"))
        ' The join type always starts at 本地; the source's values are not read for it here.
        cboJoinType.SelectedIndex = 0
        With m_oDs
            txtDsname.Text = .Name
            ' Selecting by DbmsType relies on the index order above and switches the tab page
            ' through the change handler.
            cboDbmsType.SelectedIndex = .DbmsType
            Select Case .DbmsType
                Case CESEnum_DBMSType.DBMSType_MSSQLServer
                    ' A SQL Server port of 0 is shown as 1433, while Sybase shows its stored port
                    ' as is.
                    txtsrc.Text = .Server : txtPort.Text = CStr(IIf(.Port = 0, 1433, .Port)) : txtDB.Text = .Db
                Case CESEnum_DBMSType.DBMSType_Access : txtSelpath.Text = .Server
                Case CESEnum_DBMSType.DBMSType_Sybase
                    txtdatasrc.Text = .Server : txtSPort.Text = CStr(.Port) : txtSDb.Text = .Db
                Case CESEnum_DBMSType.DBMSType_OraODBC, CESEnum_DBMSType.DBMSType_OraOLEDB : txtOsrc.Text = .Server : txtOraSchem.Text = .Db
                Case CESEnum_DBMSType.DBMSType_Informix : txtIds.Text = .Server : txtIDb.Text = .Db
                Case CESEnum_DBMSType.DBMSType_MYSQL : txtMds.Text = .Server : txtMDb.Text = .Db
                Case CESEnum_DBMSType.DBMSType_DB2 : txtDds.Text = .Server : txtDDb.Text = .Db
                Case CESEnum_DBMSType.DBMSType_DB2400 : txtDds400.Text = .Server : txtDDb400.Text = .Db
                Case CESEnum_DBMSType.DBMSType_Sap : txtSADs.Text = .Server : txtSADb.Text = .Db
                Case CESEnum_DBMSType.DBMSType_DM : txtDMS.Text = .Server : txtDMN.Text = .Db
                Case CESEnum_DBMSType.DBMSType_PGSQL : txtPgS.Text = .Server : txtPgN.Text = .Db
                Case CESEnum_DBMSType.DBMSType_GBase8S : txtSapS.Text = .Server
            End Select
            ' Only a non-empty user id selects the account option.
            RboptUid1.Checked = .Uid <> ""
            txtUid.Text = .Uid : txtPwd.Text = .Pwd
        End With
        ' Called directly because CheckedChanged fires only on a change, and the enabled state of
        ' the text boxes must match the loaded values either way.
        RboptUid_CheckedChanged(Nothing, Nothing)
        ' Runs after txtsrc is filled, because whether the local option is offered depends on that
        ' box.
        setCboTransType()
    End Sub

    ''' <summary>The form's entries into m_oDs: the server, port and database of the chosen type's page, and the account.</summary>
    Private Sub AssignDsProp()
        With m_oDs
            .Name = txtDsname.Text
            ' ItemData is the index added in the Load handler, which is the DBMS type value.
            .DbmsType = CInt(cboDbmsType.ItemData)
            ' Port and database are cleared first so values typed on another type's page do not
            ' carry over; Access and GBase8S keep port 0 and an empty database.
            .Port = 0 : .Db = ""
            Select Case .DbmsType
                Case CESEnum_DBMSType.DBMSType_MSSQLServer
                    ' SqlHomeInst is set only for SQL Server; other types leave its earlier value.
                    .Server = txtsrc.Text : .Port = CInt(txtPort.Text) : .Db = txtDB.Text : .SqlHomeInst = chkLocal.Checked
                Case CESEnum_DBMSType.DBMSType_Access : .Server = txtSelpath.Text
                Case CESEnum_DBMSType.DBMSType_Sybase
                    .Server = txtdatasrc.Text : .Port = CInt(txtSPort.Text) : .Db = txtSDb.Text
                Case CESEnum_DBMSType.DBMSType_OraODBC, CESEnum_DBMSType.DBMSType_OraOLEDB : .Server = txtOsrc.Text : .Db = txtOraSchem.Text
                Case CESEnum_DBMSType.DBMSType_Informix : .Server = txtIds.Text : .Db = txtIDb.Text
                Case CESEnum_DBMSType.DBMSType_MYSQL : .Server = txtMds.Text : .Db = txtMDb.Text
                Case CESEnum_DBMSType.DBMSType_DB2 : .Server = txtDds.Text : .Db = txtDDb.Text
                Case CESEnum_DBMSType.DBMSType_DB2400 : .Server = txtDds400.Text : .Db = txtDDb400.Text
                Case CESEnum_DBMSType.DBMSType_Sap : .Server = txtSADs.Text : .Db = txtSADb.Text
                Case CESEnum_DBMSType.DBMSType_DM : .Server = txtDMS.Text : .Db = txtDMN.Text
                Case CESEnum_DBMSType.DBMSType_PGSQL : .Server = txtPgS.Text : .Db = txtPgN.Text
                Case CESEnum_DBMSType.DBMSType_GBase8S : .Server = txtSapS.Text
            End Select
            ' With the other account option chosen, the user id and password are stored empty
            ' whatever the boxes hold.
            .Uid = CStr(IIf(RboptUid1.Checked, txtUid.Text, ""))
            .Pwd = CStr(IIf(RboptUid1.Checked, txtPwd.Text, ""))
        End With
    End Sub

    ''' <summary>Opens a connection to m_oDs; False, with the server's answer shown, when it cannot be made.</summary>
    Private Function TestConnect() As Boolean
        Dim st As New CESTypeConnState
        ' The connection is built only from m_oDs, so AssignDsProp must have run first.
        st.dbmsType = CType(m_oDs.DbmsType, DBMSTypes)
        st.dbServer = m_oDs.Server : st.dbPort = m_oDs.Port
        st.dbUser = m_oDs.Uid : st.dbPwd = m_oDs.Pwd
        Try
            ' Open followed by Close only proves that a connection can be made; any exception from
            ' constructing or opening it is shown with its message, and False is returned.
            Dim dba As New cDBAccessor(st, m_oDs.Db)
            dba.Open()
            dba.Close()
            Return True
        Catch ex As Exception
            EchoError(-1, ResourceControl.LoadResString("R53525", "连接数据源失败：") & ex.Message, Me.Text, True, 0)
            Return False
        End Try
    End Function

    ''' <summary>The transaction choices: a source on another server than the application's can only join a distributed one.</summary>
    Private Sub setCboTransType()
        cboTransType.Clear()
        ' 本地事务 is offered only when the SQL Server box is empty, ".", or the application's own
        ' server. SelectedIndex 0 then picks it, and otherwise picks 分布式事务.
        If txtsrc.Text = "" OrElse txtsrc.Text = "." OrElse txtsrc.Text = g_newConnState.dbServer Then cboTransType.AddItem(0, ResourceControl.LoadResString("R53548", "本地事务"))
        cboTransType.AddItem(1, ResourceControl.LoadResString("R53549", "分布式事务"))
        cboTransType.SelectedIndex = 0
    End Sub

    Private Sub cboDbmsType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboDbmsType.SelectedIndexChanged
        Dim pages() As TabPage = {TbpSqlServer, TbpOracle, tbpAccess, TbpMySql, TbpSybase, TbpInformix, TbpDB2ForWindows, TbpDB2ForAS400, TbpSqlAnyWhere, tbpDM, tbpPostgres, tabSapHana}
        ' An index of -1 (nothing chosen) leaves the current page as it is.
        If cboDbmsType.SelectedIndex >= 0 Then TabDbs.SelectedTab = pages(cboDbmsType.SelectedIndex)
    End Sub

    Private Sub RboptUid_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RboptUid0.CheckedChanged, RboptUid1.CheckedChanged
        txtUid.Enabled = RboptUid1.Checked
        txtPwd.Enabled = RboptUid1.Checked
    End Sub

    Private Sub cmdTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTest.Click
        If Not Valid() Then Exit Sub
        ' The form's values are written into m_oDs already here, before any save.
        AssignDsProp()
        If TestConnect() Then MsgBox(ResourceControl.LoadResString("R53526", "连接成功。"), MsgBoxStyle.Information, ResourceControl.LoadResString("R14"))
    End Sub

End Class
End Namespace
