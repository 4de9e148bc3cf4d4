Imports System.Xml
Imports CLDBCommon
Namespace FenvaVex
''' <summary>
''' The import wizard's own members: it is opened for a template (ShowAndReturn), reads each chosen
''' workbook's first sheet (a header row naming the table's fields) into a table of the local
''' database (the application's name + "Init"), previews it a page at a time, and on 完成 puts the
''' rows into the template's tables (or, for an import task, gives back its settings).
''' </summary>
Partial Public Class frmAdm_InitData
    Private m_sName As String
    Private m_bForTask As Boolean
    Private m_sXmlData As String = ""

    ''' <summary>Imports data into template rtId's tables; forTask only sets the import up and gives its settings in xmlData.</summary>
    Public Overloads Function ShowAndReturn(ByVal rtId As String, ByVal name As String, Optional ByVal forTask As Boolean = False, Optional ByRef xmlData As String = "") As DialogResult
        m_sRtId = rtId
        m_sName = name
        m_bForTask = forTask
        ShowDialog()
        If DialogResult = DialogResult.OK Then xmlData = m_sXmlData
        Return DialogResult
    End Function

    Private Sub frmAdm_InitData_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Text = Text & " - " & m_sName
            m_oDba = DBHelper.CreateDba2Local(g_newConnState.db & "Init", "")
            m_oRttRepo.Connect(g_newConnState, "", "")
            m_oTabs = m_oRttRepo.GetAll(m_sRtId, True, True)
            If m_oTabs Is Nothing Then Throw New Exception(m_oRttRepo.ErrDescription)
            If m_oTabs.Count = 0 Then Throw New Exception(LoadResString("R54932", "该模板上没有定义主表或主表上没有定义主键！"))
            For Each t As ESRtTable In m_oTabs
                If t.RefName = "" Then t.RefName = IIf(t.RealName = "", t.Name, t.RealName)
            Next
            m_oMainTable = m_oTabs(0)
            Dim wf As New cWorkflowRepo
            wf.Connect(g_newConnState, "", "")
            m_bHasWf = wf.GetWfTasks(m_sRtId, 0) <> ""
            m_oPara = m_oXml.AppendChild(m_oXml.CreateElement("para"))
            m_oPara.SetAttribute("rtId", m_sRtId)
            cbo_MainTable.AddItem(m_oMainTable.Id, m_oMainTable.Name, True)
            cbo_MainTable.SelectedIndex = 0
            cbo_ReporterFiller.AddItem(EnumReporterFiller.MySelf, LoadResString("R54906", "本人"), True)
            cbo_ReporterFiller.AddItem(EnumReporterFiller.FromMainTableFields, LoadResString("R54907", "主表字段"), True)
            cbo_ReporterFiller.SelectedIndex = 0
            For Each f As ESRtField In m_oMainTable.Fields
                cbo_MainFields.AddItem(f.Name, f.Name, True)
            Next
            Rb_FromFile.Checked = True
            Rb_NotConnectWorkflow.Checked = True
            grd_Option.ClearCols()
            grd_Option.AddCol(LoadResString("R54924", "数据表"), 150)
            grd_Option.AddCol(LoadResString("R54925", "记录数"), 80)
            grd_Option.AddCol(LoadResString("R54926", "导入文件"), 300)
            ' A row a key field of the main table: the detail table's field (1) that holds it, the key's name (3) and type (4).
            grd_Join.ClearCols()
            grd_Join.AddCol(LoadResString("R54927", "子表字段"), 150, MyGrid.CESEnum_GridColEditStyle.Combo)
            grd_Join.AddCol(LoadResString("R54928", "主表字段"), 150)
            grd_Join.AddCol("pk", 0)
            grd_Join.AddCol("tp", 0)
            For Each c As ColInfo In TableCols(m_oMainTable, False)
                If Not c.IsPk Then Continue For
                grd_Join.RowCount += 1
                grd_Join.SetRow(grd_Join.RowCount - 1, "", c.Name, c.Name, CInt(c.DataType))
            Next
            Tc_Pages.SelectTab(Tp_Main)
            WizardShowPage()
        Catch ex As Exception
            EchoError(-1, ex.Message, "frmAdm_InitData.Load", True, 0)
            Close()
        End Try
    End Sub

    ''' <summary>The staged tables go with the wizard.</summary>
    Private Sub frmAdm_InitData_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If m_oDba Is Nothing OrElse m_oTabs Is Nothing Then Exit Sub
        Try
            For Each t As ESRtTable In m_oTabs
                m_oDba.ExecSql("drop table if exists " & BracketFormat(t.Name))
                m_oDba.ExecSql("drop table if exists " & BracketFormat(t.Name & "_Old"))
            Next
        Catch ex As Exception
            EchoError(-1, ex.Message, "frmAdm_InitData.FormClosing", True, 0)
        End Try
    End Sub

    Private Sub cmd_SelMainFile_Click(sender As Object, e As EventArgs) Handles cmd_SelMainFile.Click
        Dim openFD As New OpenFileDialog With {.Filter = "(*.xls;*.xlsx)|*.xls;*.xlsx"}
        If openFD.ShowDialog() <> DialogResult.OK Then Exit Sub
        LoadMainFile(openFD.FileName)
    End Sub

    ''' <summary>The main table's rows are read from fileName (and previewed).</summary>
    Private Sub LoadMainFile(ByVal fileName As String)
        txt_MainFile.Text = fileName
        Dim arrColInfo() As ColInfo = Nothing
        If m_oTableColInfoDic.ContainsKey(m_oMainTable.Name) Then m_oTableColInfoDic.Remove(m_oMainTable.Name)
        If ReadXls2LocalDB(txt_MainFile.Text, m_oMainTable, uoPageInitData, arrColInfo, lbl_PreviewData) Then m_oTableColInfoDic.Add(m_oMainTable.Name, arrColInfo)
        WizardShowPage()
    End Sub

    ''' <summary>The database fields of table t (from 1; 0 is the staged row's number rowId), with RcId first when withRcId.</summary>
    Private Function TableCols(ByVal t As ESRtTable, ByVal withRcId As Boolean) As List(Of ColInfo)
        Dim l As New List(Of ColInfo) From {New ColInfo With {.Name = "rowId", .DataType = ESDataTypes.ESDtInt4}}
        If withRcId Then l.Add(New ColInfo With {.Name = "RcId", .DataType = ESDataTypes.ESDtInt4, .InnerType = DBHelper.InnerType(g_newConnState.dbmsType, ESDataTypes.ESDtInt4)})
        Dim ps As New cESParams
        ps.SetValue(-1, "DtId", t.DtId, ESDataTypes.ESDtInt4)
        Using rs As IESRecordset = DBHelper.CreateDba(g_newConnState, "").ExecQuery("select FldName,RealName,DataType,L,IsPk from ES_DtFld where DtId=? and IsVirtual=0 order by No,FldId", ps)
            Do While Not rs.eof
                Dim c As New ColInfo With {.Name = IIf(rs.fieldsText("RealName") = "", rs.fieldsText("FldName"), rs.fieldsText("RealName")),
                    .DataType = CType(CInt(rs.fields("DataType")), ESDataTypes), .IsPk = CInt(rs.fields("IsPk")) = 1}
                c.InnerType = DBHelper.InnerType(g_newConnState.dbmsType, c.DataType, CInt(rs.fields("L")))
                l.Add(c)
                rs.MoveNext()
            Loop
        End Using
        Return l
    End Function

    ''' <summary>
    ''' Reads the first sheet of fileName (its first row names the columns) into the local table of
    ''' t: the columns named like a field of t, a cell's text as a value of its field's type (the main table's rows get their record ids, a detail table's rows
    ''' their main rows' as its join is recorded, DeleteNoJoinData), shown on page; arrCol gets the staged columns. False, with the reason in lbl,
    ''' when no column fits or a detail table's file lacks a field of its join.
    ''' </summary>
    Private Function ReadXls2LocalDB(ByVal fileName As String, ByVal t As ESRtTable, ByVal page As Uo_PageData, ByRef arrCol() As ColInfo, ByVal lbl As Control) As Boolean
        m_bCanNext = False
        Try
            Dim rows(,) As Object = CesControl.ReadXlsData(fileName, 1, 0, True)
            Dim isMain As Boolean = t Is m_oMainTable
            Dim cols As List(Of ColInfo) = TableCols(t, True)
            Dim used As New List(Of ColInfo) From {cols(0)}
            used.Add(cols(1))
            For c As Integer = 0 To rows.GetUpperBound(1)
                For Each f As ColInfo In cols
                    If f.Name <> "rowId" AndAlso f.Name <> "RcId" AndAlso String.Equals(f.Name, CStr(rows(0, c)), StringComparison.OrdinalIgnoreCase) Then used.Add(New ColInfo With {.Name = f.Name, .DataType = f.DataType, .IsPk = f.IsPk, .InnerType = f.InnerType, .ColIndex = c})
                Next
            Next
            If used.Count = 2 Then
                lbl.Text = ResourceControl.GetErrMsg(LoadResString("R54946", "导入文件的第一行没有表 @ 的字段"), t.Name)
                Return False
            End If
            arrCol = used.ToArray
            Dim sErr As String = ""
            If Not isMain Then CheckJoin(arrCol, sErr)
            If sErr <> "" Then lbl.Text = sErr : Return False
            m_oDba.ExecSql("drop table if exists " & BracketFormat(t.Name))
            m_oDba.ExecSql("create table " & BracketFormat(t.Name) & " (rowId int not null auto_increment invisible primary key," & FormatFields(arrCol, True) & ")")
            Dim sql As String = "insert into " & BracketFormat(t.Name) & " (" & SplitJointColName(arrCol) & ") values (" & String.Join(",", Enumerable.Repeat("?", arrCol.Length - 1)) & ")"
            For r As Integer = 1 To rows.GetUpperBound(0)
                Dim ps As New cESParams
                For i As Integer = 1 To arrCol.Length - 1
                    Dim v As String = If(arrCol(i).Name = "RcId", If(isMain, DBHelper.GetSysId_s(g_newConnState, CESEnum_SysId.SysIdRcId), ""), CStr(rows(r, arrCol(i).ColIndex)))
                    Dim f As New BOFld With {.DataType = arrCol(i).DataType, .FldNameDisp = arrCol(i).Name}
                    f.SetValue(v, 0, True)
                    ps.SetValue(-1, arrCol(i).Name, f.Value(0), arrCol(i).DataType, v = "")
                Next
                m_oDba.ExecSql(sql, ps)
            Next
            page.Tag = rows.GetUpperBound(0)
            ShowPageData(page, t, 1, page.PageSize, "", SortOrder.None, m_oDba)
            lbl.Text = ResourceControl.GetErrMsg(LoadResString("R54929", "预览数据：@ 行"), rows.GetUpperBound(0))
            m_bCanNext = True
            Return True
        Catch ex As Exception
            lbl.Text = ex.Message
            EchoError(-1, ex.Message, "frmAdm_InitData.ReadXls2LocalDB", True, 0)
            Return False
        End Try
    End Function

    ''' <summary>A page of the rows staged for t.</summary>
    Private Sub ShowPageData(ByVal page As Uo_PageData, ByVal t As ESRtTable, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As SortOrder, ByVal dba As IDBAccessor)
        Dim n As Integer
        Using rs As IESRecordset = dba.ExecQuery("select count(*) from " & BracketFormat(t.Name))
            n = CInt(rs.fields(0))
        End Using
        Dim sql As String = "select * from " & BracketFormat(t.Name) & IIf(sortName = "", " order by rowId", " order by " & BracketFormat(sortName) & IIf(sortMode = SortOrder.Descending, " desc", ""))
        If pageSize > 0 Then sql &= " limit " & (Math.Max(pageIndex, 1) - 1) * pageSize & "," & pageSize
        Using rs As IESRecordset = dba.ExecQuery(sql)
            page.ShowData(TransData.TransRs(rs), "", sortName, sortMode, t.Name, pageSize, n, pageIndex)
        End Using
    End Sub

    Private Sub ShowPageTitleAndDesc(ByVal tab As TabPage)
        lbl_Title.Text = m_sName
        lbl_Desc.Text = IIf(tab Is Tp_Main, LoadResString("R54901", "选择数据来源和表单填报人"), IIf(tab Is Tp_Wf, LoadResString("R54912", "请选择数据流转方式"),
                        IIf(tab Is Tp_Option, LoadResString("R54918", "点击[下一步]选择其他导入文件，再点击[完成]开始导入"), LoadResString("R54923", "选择要导入的文件"))))
    End Sub

    ''' <summary>完成 is offered on the page of the chosen files once the main table's rows are at hand.</summary>
    Private Function CheckCanOk() As Boolean
        Return Tc_Pages.SelectedTab Is Tp_Option AndAlso grd_Option.RowCount > 0
    End Function

    ''' <summary>"[name] type,..." (withType) or "[name],..." of the columns from 1.</summary>
    Private Shared Function FormatFields(ByVal arrCol() As ColInfo, ByVal withType As Boolean) As String
        Return String.Join(",", arrCol.Skip(1).Select(Function(c) BracketFormat(c.Name) & IIf(withType, " " & c.InnerType, "")))
    End Function

    ''' <summary>The server's temporary table #name of the columns and the row number ExcelServerRn, to fill and copy from.</summary>
    Private Function _tempTableDef(ByVal name As String, ByVal arrCol() As ColInfo) As BOTable
        Dim b As New BOTable
        b.SetTableName("#" & name)
        For i As Integer = 1 To arrCol.Length - 1
            b.AddField(arrCol(i).Name, arrCol(i).DataType)
        Next
        b.AddField("ExcelServerRn", ESDataTypes.ESDtInt4)
        Return b
    End Function

    ''' <summary>err names the detail table's fields the joins use that its file lacks.</summary>
    Private Sub CheckJoin(ByVal arrCol() As ColInfo, ByRef err As String)
        For i As Integer = 0 To grd_Join.RowCount - 1
            Dim fk As String = CStr(grd_Join.FormattedValue(i, 1)).Trim
            If fk <> "" AndAlso Not CheckColExistFromFile(fk, arrCol) Then PubFunc.AppItemToList(fk, err, ",", False)
        Next
        If err <> "" Then err = ResourceControl.GetErrMsg(LoadResString("R54951", "导入文件没有关联字段 @"), err)
    End Sub

    ''' <summary>The staged rows of the detail table chosen that match no staged row of the main table go; the others take the record id
    ''' of the main row they match (of the first, the one DelRepetitiveData keeps of a repeated key). A main table without key joins none.</summary>
    Private Sub DeleteNoJoinData()
        Dim cond As String = ""
        For i As Integer = 0 To grd_Join.RowCount - 1
            PubFunc.AppItemToList("m." & BracketFormat(grd_Join.Text(i, 3)) & "=d." & BracketFormat(CStr(grd_Join.FormattedValue(i, 1))), cond, " and ")
        Next
        If cond = "" Then Throw New Exception(LoadResString("R54932", "该模板上没有定义主表或主表上没有定义主键！"))
        m_oDba.ExecSql("delete d from " & BracketFormat(cbo_SelTable.Text) & " d where not exists (select 1 from " & BracketFormat(m_oMainTable.Name) & " m where " & cond & ")")
        m_oDba.ExecSql("update " & BracketFormat(cbo_SelTable.Text) & " d set RcId=(select min(m.RcId) from " & BracketFormat(m_oMainTable.Name) & " m where " & cond & ")")
    End Sub

    ''' <summary>完成: the settings go back (import task), or the staged rows go into the tables and become records; 取消 closes.</summary>
    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        If Not CheckCanOk() Then Close() : Exit Sub
        Try
            m_oPara.SetAttribute("file", txt_MainFile.Text)
            m_oPara.SetAttribute("reporter", CStr(cbo_ReporterFiller.ItemData))
            m_oPara.SetAttribute("reporterFld", cbo_MainFields.Text)
            m_oPara.SetAttribute("wf", IIf(Rb_nextWorkflow.Checked, 2, IIf(Rb_TemporarilySave.Checked, 1, 0)))
            m_oPara.SetAttribute("tId", IIf(Rb_nextWorkflow.Checked, CStr(cbo_WfTask.ItemData), "0"))
            If Chk_SelCfgFile.Checked AndAlso txt_SaveCfgFilePath.Text <> "" Then m_oXml.Save(txt_SaveCfgFilePath.Text)
            If Not m_bForTask Then ImportStaged()
            m_sXmlData = m_oXml.OuterXml
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            EchoError(-1, ex.Message, "frmAdm_InitData.cmdOk_Click", True, 0)
        End Try
    End Sub

    ''' <summary>Each chosen table's staged rows (repeated keys shown and left out) go into its table; the main table's new rows become records of the template.</summary>
    Private Sub ImportStaged()
        Dim oDba As IDBAccessor = DBHelper.CreateDba(g_newConnState, "")
        For r As Integer = 0 To grd_Option.RowCount - 1
            Dim t As ESRtTable = m_oTabs.Item(grd_Option.Text(r, 1))
            If Not m_oTableColInfoDic.ContainsKey(t.Name) Then Continue For
            ' The rows the table holds already (name_Old) are left out as repeated keys too.
            m_oDba.ExecSql("drop table if exists " & BracketFormat(t.Name & "_Old"))
            m_oDba.ExecSql("create table " & BracketFormat(t.Name & "_Old") & " select * from " & BracketFormat(g_newConnState.db) & "." & BracketFormat(t.RefName))
            If Not DelRepetitiveData(m_oDba, t.Name, m_oTableColInfoDic(t.Name)) Then Exit Sub
            SaveLocalDataToDB(t, m_oTableColInfoDic(t.Name), oDba)
        Next
        Dim rcIds As New List(Of String), userIds As New List(Of Integer)
        Dim byFld As Boolean = CInt(cbo_ReporterFiller.ItemData) = EnumReporterFiller.FromMainTableFields
        Using rs As IESRecordset = m_oDba.ExecQuery("select RcId" & IIf(byFld, "," & BracketFormat(cbo_MainFields.Text), "") & " from " & BracketFormat(m_oMainTable.Name))
            Do While Not rs.eof
                Dim ps As New cESParams
                ps.SetValue(-1, "RcId", rs.fieldsText(0), ESDataTypes.ESDtInt4)
                Using x As IESRecordset = oDba.ExecQuery("select count(*) from " & BracketFormat(m_oMainTable.RefName) & " where RcId=?", ps)
                    If CInt(x.fields(0)) > 0 Then
                        rcIds.Add(rs.fieldsText(0))
                        userIds.Add(If(byFld, UserIdOf(oDba, rs.fieldsText(1)), g_newConnState.loginInfo.userId))
                    End If
                End Using
                rs.MoveNext()
            Loop
        End Using
        If Not g_oEMnew.InitDataCases(m_sRtId, rcIds.ToArray, userIds.ToArray, CInt(m_oPara.GetAttribute("wf")), CInt(Val(m_oPara.GetAttribute("tId")))) Then
            Throw New Exception(g_oEMnew.ErrDescription)
        End If
                EchoMsg(ResourceControl.GetErrMsg(LoadResString("R54930", "导入 @ 条记录"), rcIds.Count))
    End Sub

    ''' <summary>The user named (name or login) in a reporter cell; the signed-in user when none is.</summary>
    Private Shared Function UserIdOf(ByVal dba As IDBAccessor, ByVal name As String) As Integer
        Dim ps As New cESParams
        ps.SetValue(-1, "UserName", name, ESDataTypes.ESDtString)
        ps.SetValue(-1, "UserLogin", name, ESDataTypes.ESDtString)
        Using rs As IESRecordset = dba.ExecQuery("select UserId from ES_User where UserName=? or UserLogin=?", ps)
            Return If(rs.eof, g_newConnState.loginInfo.userId, CInt(rs.fields(0)))
        End Using
    End Function
End Class
End Namespace
