' A modal dialog for registering a data-source table or view, or for editing one already
' registered. The caller uses ShowAndReturn, which stores its arguments in fields and shows the
' form. Load then builds both grids and fills grdFld from GetNativeTabDef. When a display name was
' passed in, Load also loads the stored ESDBTable into m_oTab and lays its saved field settings
' over the rows. grdAuth is filled by ShowAcl only when TabPage2 is first selected, or by Valid.
' OK merges the grid rows into m_oTab, rebuilds its ACL and saves through g_oEMnew; the id and
' display name go back to the caller only after a successful save.
Namespace FenvaVex
Friend Class frmAdm_RegFdsTable
	Inherits FenvaVex.BaseDialogForm
	
	
	''' <summary>
	''' Used by Load to look up the data source and to build the default display name
	''' "&lt;ds&gt;_&lt;table&gt;"; it is also stored as the table's FdsName.
	''' </summary>
	Private m_sDsName As String
    ''' <summary>
    ''' Set in Load from the data source's Id and copied into the table at save.
    ''' </summary>
    Private m_iDsId As Integer = 0
    ''' <summary>
    ''' Controls whether the rewrite and map columns of grdAuth are visible, whether those cells are
    ''' read-only, and whether real names are wrapped in brackets for SQL Server.
    ''' </summary>
    Private m_iDbmsType As CESEnum_DBMSType
	Private m_sDb As String
	Private m_sTableName As String
	''' <summary>
	''' Holds the registered name passed in; an empty value means a new table. It is passed
	''' unchanged to saveRegFldsTable and replaced by the text box value only after the save
	''' succeeds.
	''' </summary>
	Private m_sDispName As String
	Private m_sSchem As String
	''' <summary>
	''' Written from m_oTab.Id after a successful save, and handed back through ShowAndReturn's
	''' tabId.
	''' </summary>
	Private m_iTableId As Integer ' 返回值
	''' <summary>
	''' "V" marks a view. cmdOk_Click compares it exactly for IsView, while Load and ShowAcl compare
	''' it upper-cased.
	''' </summary>
	Private m_sType As String
	
	''' <summary>
	''' Starts as an empty new table. Load replaces it with the stored table when a display name was
	''' supplied, and cmdOk_Click merges the grid into whichever one is held.
	''' </summary>
	Private m_oTab As New ESDBTable
	Private m_oRepo As New ESDBTableRepo
	
	''' <summary>
	''' Both are passed to GetNativeTabDef in Load and copied into the table at save. m_bCanMap is
	''' forced to False for views, and when it is False the map cells in grdAuth become read-only.
	''' </summary>
	Private m_sLinkName As String
	Private m_bCanMap As Boolean
	''' <summary>
	''' Stops ShowAcl from rebuilding grdAuth, and losing checkbox edits, on later tab switches.
	''' Valid calls ShowAcl without setting this flag.
	''' </summary>
	Private m_bIsClickedPic1 As Boolean '用户是否单击了用户权限选项
	
	
	''' <summary>
	''' Column identifiers for grdFld, starting at 1. Their order must match the AddCol order in
	''' InitGrd, because every grdFld.Text and ColumnIndex call relies on it.
	''' </summary>
	Private Enum Enum_Fld
		GrdColName = 1
		GrdColMapType
		GrdColMust
		GrdColDispName
		GrdColIcon
		GrdColIconType
		GrdColBaseType
		GrdcolDataType
		GrdColL
    End Enum

	
	''' <summary>
	''' Column identifiers for grdAuth, in the same order as its AddCol calls: hidden id, name,
	''' extract, rewrite, map.
	''' </summary>
	Private Enum Enum_grdAuth
		AuthColId = 1
		AuthColName
		AuthColqry
		AuthColRewrite
		AuthColMap
    End Enum
	
	
	' 显示窗体，并返回
	Public Overloads Function ShowAndReturn(ByVal db As String, _
								  ByVal dbmsType As Integer, _
								  ByVal dsName As String, _
								  ByVal tabName As String, _
								  ByVal schem As String, _
								  ByVal tabType As String, _
								  ByRef dispName As String, _
	                              ByRef tabId As Integer) As System.Windows.Forms.DialogResult
		' The arguments are copied to fields before ShowDialog because Load, which runs inside
		' ShowDialog, reads them. dbmsType is converted implicitly from Integer to the enum.
		m_sDb = db
		m_iDbmsType = dbmsType
		m_sDsName = dsName
		m_sTableName = tabName
		m_sDispName = dispName
		m_sSchem = schem
        m_sType = tabType
		
		ShowAndReturn = Me.ShowDialog
		
		' On Cancel, or on a failed save, the ByRef dispName and tabId keep the caller's values.
		If ShowAndReturn = System.Windows.Forms.DialogResult.OK Then
			tabId = m_iTableId
			dispName = m_sDispName
		End If
		
	End Function
	
	''' <summary>
	''' Rebuilds both grids from scratch. Load calls it after ShowAndReturn has set m_iDbmsType,
	''' which decides two column widths. The baseType, dataType and l columns have width 0: they are
	''' hidden but carry the native definition that cmdOk_Click reads.
	''' </summary>
	Private Sub InitGrd()
        Dim arr As ArrayList
        With grdFld
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R37408", "列名"), 60, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R37409", "数据类型"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R37410", "必填"), 55, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleCheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, False, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R37411", "显示列名"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleText, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R37425", "图形/附件"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleList, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R37413", "图形文件类型"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleList, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("baseType", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("dataType", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("l", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .RowCount = 0
        End With
		' Must shows the source column's nullability from Load and cannot be edited.
		grdFld.Columns(grdFld.ColumnIndex(Enum_Fld.GrdColMust)).ReadOnly = True
		arr = New Collections.ArrayList
		' The blank " " item is the "none" choice; grdFld_CellContentClick writes the same " "
		' value.
		arr.Add(New Ocx11.CboItem(" "))
		arr.Add(New Ocx11.CboItem("bmp"))
		arr.Add(New Ocx11.CboItem("gif"))
		arr.Add(New Ocx11.CboItem("jpg"))
		arr.Add(New Ocx11.CboItem("jpeg"))
		arr.Add(New Ocx11.CboItem("tif"))
		arr.Add(New Ocx11.CboItem("png"))
        grdFld.SetDropDown((Enum_Fld.GrdColIconType), arr)
		
		arr = New Collections.ArrayList
		arr.Add(New Ocx11.CboItem(" "))
		arr.Add(New Ocx11.CboItem(ResourceControl.LoadResString("R37423", "图形")))
		arr.Add(New Ocx11.CboItem(ResourceControl.LoadResString("R37424", "附件")))
		grdFld.SetDropDown((Enum_Fld.GrdColIcon), arr)
		
        With grdAuth
            .ClearCols()
            .AddCol("id", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R37414", "设计者姓名"), 180, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleLabel, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R37415", "可提取"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleCheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            ' For Sybase, PostgreSQL and TiDB the rewrite and map columns are still added, but
            ' with width 0. This keeps the Enum_grdAuth positions valid for every DBMS.
            If (Not (m_iDbmsType = CESEnum_DBMSType.DBMSType_Sybase)) And (Not (m_iDbmsType = CESEnum_DBMSType.DBMSType_PostgreSQL)) And (Not (m_iDbmsType = CESEnum_DBMSType.DBMSType_TIDB)) Then
                .AddCol(ResourceControl.LoadResString("R37416", "可回写"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleCheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            Else
                .AddCol(ResourceControl.LoadResString("R37416", "可回写"), 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleCheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            End If

            If (Not (m_iDbmsType = CESEnum_DBMSType.DBMSType_Sybase)) And (Not (m_iDbmsType = CESEnum_DBMSType.DBMSType_PostgreSQL)) And (Not (m_iDbmsType = CESEnum_DBMSType.DBMSType_TIDB)) Then
                .AddCol(ResourceControl.LoadResString("R37417", "可映射"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleCheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            Else
                .AddCol(ResourceControl.LoadResString("R37417", "可映射"), 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEditStyleCheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.GridDataTypeText, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            End If

            .RowCount = 0
        End With
    End Sub
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
		
	End Sub
	
	''' <summary>
	''' Returns True only when the display name is filled in, no two rows share a display column
	''' name, and the designer permission check is passed. Errors go to LocalErr, which shows them
	''' and returns False.
	''' </summary>
	Private Function Valid() As Boolean
		
		On Error GoTo LocalErr
		Dim AclNoActived As Boolean
		Dim sList As String
		Dim i As Integer
		
		Valid = False
		
		If txtDisplayName.Text = "" Then
            ErrorControl.RaiseError(37418, (Me.Text))
		End If
		
		'判断有无重复字段
		i = 0
		sList = ""
        Dim loopTo As Integer
        loopTo = grdFld.RowCount - 1
        For i = 0 To loopTo
            ' Both the list and the name are wrapped in commas so that only whole entries match.
            ' For example, with sList "ID,Name", a row named "Nam" searches ",Nam," inside
            ' ",ID,Name," and gets 0, so no duplicate is reported.
            If InStr(("," & sList & ","), ("," & grdFld.Text(i, Enum_Fld.GrdColDispName) & ",")) > 0 Then
                ErrorControl.RaiseError(37419, Me.Text)
            End If

            sList = IIf(sList = "", grdFld.Text(i, Enum_Fld.GrdColDispName), (sList & "," & grdFld.Text(i, Enum_Fld.GrdColDispName)))
        Next i

		' Loads the stored ACL into grdAuth when the tab was never opened. Without this the loop
		' below would see an empty grid.
		If m_bIsClickedPic1 = False Then
			ShowAcl()
		End If
		
		' A row with only Map checked does not count as a granted permission; cmdOk_Click drops
		' such rows as well.
		AclNoActived = True
		For i = 0 To grdAuth.RowCount - 1
            If CBool(grdAuth.Text(i, Enum_grdAuth.AuthColqry)) Or CBool(grdAuth.Text(i, Enum_grdAuth.AuthColRewrite)) Then
                AclNoActived = False
                Exit For
            End If
        Next i

		' If the user answers Yes, the form switches to the permissions tab and returns False, so
		' the save stops. If No, the save goes on with no designer permissions.
		If AclNoActived Then
            If MsgBox(ResourceControl.LoadResString("R37420", "您还没有设置设计者使用权限，需要现在设置么？"), vbYesNo, ResourceControl.LoadResString("R14")) = MsgBoxResult.Yes Then
				
                ' tab页跳到设计者权限页
                tsp.SelectedIndex = 1

				Me.tsp.Focus()
				Exit Function
			End If
		End If
		
		
		Valid = True
LocalExit:
		Exit Function
		
LocalErr:
		Valid = False
		ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
		Resume LocalExit
	End Function
	
	''' <summary>
	''' Runs Valid, then copies the form values into m_oTab. Grid rows are merged into
	''' m_oTab.Fields: matching stored fields are reused, renamed ones are re-keyed, new rows are
	''' added and stored fields with no row are removed. The ACL is then rebuilt and the table
	''' saved.
	''' </summary>
	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		On Error GoTo LocalErr
		Dim newTab As Boolean
		Dim i As Integer
		Dim DsCols As Dictionary(Of String, String)
		Dim c As Integer
		Dim dc As CESType_DtDesignerACI
		Dim acl As ESDtDesignerAcl
		Dim newFld As ESDBField
		Dim sColName As String
		Dim bModifies As Boolean
		Dim bNewFld As Boolean
		Dim j As Integer
		
		'数据合法性检查
		If Not Valid Then
			Exit Sub
		End If
		
		'保存数据到对象
		
		With m_oTab
			' RealName comes from txtTableName, which Load filled with m_sTableName.
			.Name = txtDisplayName.Text
			.RealName = txtTableName.Text
			.FdsName = m_sDsName
            .DsId = m_iDsId
            .LinkName = m_sLinkName
            .CanMap = m_bCanMap
			.IsView = (m_sType = "V")
			.Schem = m_sSchem
			.Catalog = m_sDb
			.FdsDbmsType = m_iDbmsType
			.Created = True
		End With
		
		' Maps each stored field's real column name, without brackets, to its field name. Each
		' entry that a grid row matches is removed, so the entries left at the end are stored
		' fields whose column is no longer in the grid.
		DsCols = New Dictionary(Of String, String)
        For i = 0 To m_oTab.Fields.Count - 1
            sColName = m_oTab.Fields.Item(i).RealName
            ' Strips SQL Server brackets so both loops compare plain names: "[Order Id]" becomes
            ' "Order Id".
            If Strings.Left(sColName, 1) = "[" And Strings.Right(sColName, 1) = "]" Then
                sColName = Mid(sColName, 2, Len(sColName) - 2)
            End If
            DsCols.Add(sColName, m_oTab.Fields.Item(i).Name)
        Next i
        newFld = Nothing
		' A new table skips all matching, and every grid row becomes a new field.
		newTab = m_sDispName = ""
		
        For j = 0 To grdFld.RowCount - 1
            sColName = (grdFld.Text(j, Enum_Fld.GrdColName))
            If Strings.Left(sColName, 1) = "[" And Strings.Right(sColName, 1) = "]" Then
                sColName = Mid(sColName, 2, Len(sColName) - 2)
            End If

            bNewFld = newTab
            bModifies = False
            ' Fields appear to be keyed by display name. A matched field whose display name
            ' changed is removed under its old name and re-added after it is updated below.
            If Not newTab Then
                If DsCols.ContainsKey(sColName) AndAlso m_oTab.Fields.ContainsKey(DsCols(sColName)) Then
                    newFld = m_oTab.Fields.Item(DsCols(sColName))
                    DsCols.Remove(sColName)
                    If newFld.Name <> grdFld.Text(j, Enum_Fld.GrdColDispName) Then
                        bModifies = True
                        m_oTab.Fields.Remove(newFld.Name)
                    End If
                Else
                    ' Rows with no stored field, such as columns added to the source since the
                    ' last save, become new fields.
                    bNewFld = True
                End If
            End If
            If bNewFld Then
                newFld = New ESDBField
            End If
            ' Brackets are added back for SQL Server: "Order Id" is saved as "[Order Id]". Load
            ' accepts real names with or without brackets.
            If m_iDbmsType = CESEnum_DBMSType.DBMSType_SqlSvr Then
                sColName = "[" & sColName & "]"
            End If

            With newFld
                .Name = grdFld.Text(j, Enum_Fld.GrdColDispName)
                .RealName = sColName
                .InnerType = grdFld.Text(j, Enum_Fld.GrdColMapType)
                ' A Must cell holding " " means the column is optional; any other value marks it
                ' NotNull.
                .NotNull = IIf(grdFld.Rows(j).Cells(grdFld.RealColumnIndex(Enum_Fld.GrdColMust)).Value = " ", False, True)
                ' The picture/attachment choice overrides the native base type. Otherwise the
                ' hidden baseType value is used, and an empty value means PlainText.
                If (grdFld.Text(j, Enum_Fld.GrdColIcon)) = ResourceControl.LoadResString("R37423", "图形") Then
                    .BaseType = CESEnum_BaseType.PicAttach
                ElseIf (grdFld.Text(j, Enum_Fld.GrdColIcon)) = ResourceControl.LoadResString("R37424", "附件") Then
                    .BaseType = CESEnum_BaseType.Appendix
                ElseIf (grdFld.Text(j, Enum_Fld.GrdColBaseType)) = "" Then
                    .BaseType = CESEnum_BaseType.PlainText
                Else
                    .BaseType = CInt(grdFld.Text(j, Enum_Fld.GrdColBaseType))
                End If
                .PicType = grdFld.Text(j, Enum_Fld.GrdColIconType)
                .DataType = grdFld.Text(j, Enum_Fld.GrdcolDataType)
                ' Plain-text lengths up to 32767 are stored as L. A longer length leaves L unset
                ' and switches to LongText only when the map type is "ntext" (in any case). A
                ' length that is not numeric makes CLng raise, and the save stops in LocalErr.
                If .BaseType = CESEnum_BaseType.PlainText Then
                    If CLng(grdFld.Text(j, Enum_Fld.GrdColL)) <= 32767 Then
                        .L = CInt(grdFld.Text(j, Enum_Fld.GrdColL))
                    ElseIf String.Compare(.InnerType, "ntext", True) = 0 Then
                        .BaseType = CESEnum_BaseType.LongText
                    End If
                End If
            End With
            ' A reused field that was not renamed is updated in place and is not added again.
            If bNewFld Or bModifies Then
                m_oTab.Fields.Add(newFld)
            End If
        Next j
        ' Removes the stored fields left in DsCols, which had no matching grid row.
        If DsCols.Count > 0 Then
            For Each sColName In DsCols.Values
                m_oTab.Fields.Remove(sColName)
            Next
        End If
        ' The ACL is rebuilt from scratch; only rows with extract or rewrite checked produce an
        ' entry. Flags are stored as 1 or 0.
        acl = New ESDtDesignerAcl
        For c = 0 To grdAuth.RowCount - 1 Step 1
            If CBool(grdAuth.Text(c, Enum_grdAuth.AuthColqry)) Or CBool(grdAuth.Text(c, Enum_grdAuth.AuthColRewrite)) Then
                dc = New CESType_DtDesignerACI
                With dc
                    .UserId = grdAuth.Text(c, Enum_grdAuth.AuthColId)
                    .Qry = IIf(CBool(grdAuth.Text(c, Enum_grdAuth.AuthColqry)), 1, 0)
                    .Rewrite = IIf(CBool(grdAuth.Text(c, Enum_grdAuth.AuthColRewrite)), 1, 0)
                    .Map = IIf(CBool(grdAuth.Text(c, Enum_grdAuth.AuthColMap)), 1, 0)
                End With
                acl.Add(dc)
            End If
        Next c

        ' Replaces any ACL that Load brought in with the stored table.
        m_oTab.Acl = acl

        '保存
        If Not g_oEMnew.saveRegFldsTable(m_oTab, m_sDispName) Then
            ' A failed save goes to LocalErr with the repository's error number and text. The
            ' dialog stays open and DialogResult is not set to OK.
            Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
        End If
		'更新对话框信息
		
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' These values are read by ShowAndReturn once ShowDialog returns OK.
        m_sDispName = txtDisplayName.Text
        m_iTableId = m_oTab.Id
        Me.Close()

LocalExit:
        Exit Sub
LocalErr:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume LocalExit
	End Sub
	
	Private Shared Sub AlignTab()

    End Sub
	
	''' <summary>
	''' Builds the grids, fetches the native column definition of the table, and for an existing
	''' registration overlays the saved settings. Any error is shown and the load stops at that
	''' point, leaving the grid as far as it was filled.
	''' </summary>
	Private Sub frmAdm_RegFdsTable_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo LocalErr
		Dim c As Integer
		Dim col As CESType_DDColumn
		Dim cols As DDColumns
		Dim ds As cESDataSource
		Dim oFds As ESDataSourceRepo
		Dim r As Integer
		Dim rCount As Integer
		
		Call AlignTab()
		
		Call InitGrd()
		
		cols = New DDColumns
		ds = New cESDataSource
		oFds = New ESDataSourceRepo
		Call oFds.Connect(g_newConnState, "", "")
		
		ds = oFds.GetOne(m_sDsName)
        If ds Is Nothing Then
            ' A missing data source is raised with the repository's error and ends the load before
            ' any columns are fetched.
            Err.Raise(oFds.ErrNumber, , oFds.ErrDescription)
        End If
        m_iDsId = ds.Id
        
        Dim dsName As String
        ' The data source name is passed to GetNativeTabDef only for ESDataSource types that are
        ' not SqlHomeInst; every other case passes "".
        If ds.DsType <> CESEnum_DSType.ESDataSource Then
            dsName = ""
        Else
            If (ds.SqlHomeInst) Then
                dsName = ""
            Else
                dsName = m_sDsName
            End If
        End If
        cols = oFds.GetNativeTabDef(dsName, m_iDbmsType, m_sDb, m_sTableName, m_sSchem, m_sLinkName, m_bCanMap)
		m_bCanMap = m_bCanMap And UCase(m_sType) <> "V"
		'另外一个表是视图，映射信息不能修改
		rCount = cols.Count
		If rCount <> 0 Then
			grdFld.RowCount = rCount
			For r = 0 To rCount - 1
				col = cols.Item(r)
				
                ' Values follow Enum_Fld order. The column name fills both the name and the
                ' default display name. Must is True when the column is not nullable: nullable
                ' False gives True, which negates to 1 and converts to True. Icon and icon type
                ' start as " ".
                grdFld.SetRow(r, col.columnName, col.mapType, CBool(-(col.nullable = False)), col.columnName, " ", " ", CInt(col.baseType), CInt(col.dataType), col.Length)
			Next 
		End If
		
		txtTableName.Text = m_sTableName
        ' Default display name for a new table, for example "Sales_Orders" for data source "Sales"
        ' and table "Orders".
        txtDisplayName.Text = m_sDsName & "_" & m_sTableName
		Call m_oRepo.Connect(g_newConnState, "", "")
		
		' For an existing registration, each grid row takes the stored display name, icon choice,
		' picture type and data type of its matching field. Must, base type and length still come
		' from the native definition.
		If m_sDispName <> "" Then
			txtDisplayName.Text = m_sDispName
			m_oTab = m_oRepo.GetOne(m_sDispName, True, False, False)
            If m_oTab Is Nothing Then
                Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
            End If

            Dim f As ESDBField
            For r = 0 To grdFld.RowCount - 1 Step 1
                For c = 0 To m_oTab.Fields.Count - 1
                    f = m_oTab.Fields.Item(c)
                    ' Matches either form of the real name: grid "Order Id" matches a stored
                    ' "[Order Id]" or "Order Id".
                    If "[" & grdFld.Text(r, Enum_Fld.GrdColName) & "]" = f.RealName OrElse grdFld.Text(r, Enum_Fld.GrdColName) = f.RealName Then
                        grdFld.Text(r, Enum_Fld.GrdColDispName) = f.Name
                        If f.BaseType = CESEnum_BaseType.PicAttach Then
                            grdFld.Text(r, Enum_Fld.GrdColIcon) = ResourceControl.LoadResString("R37423", "图形")
                        ElseIf f.BaseType = CESEnum_BaseType.Appendix Then
                            grdFld.Text(r, Enum_Fld.GrdColIcon) = ResourceControl.LoadResString("R37424", "附件")
                        Else
                            grdFld.Text(r, Enum_Fld.GrdColIcon) = " "
                        End If
                        grdFld.Text(r, Enum_Fld.GrdColIconType) = f.PicType
                        grdFld.Text(r, Enum_Fld.GrdcolDataType) = f.DataType
                    End If
                Next
            Next
        End If
		grdFld.AutoResizeColumns()
LocalExit:
		cols = Nothing
		ds = Nothing
		Exit Sub
		
LocalErr:
		ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
		Resume LocalExit
	End Sub
	
	''' <summary>
	''' Any content click clears the current row's picture type unless its icon choice is the
	''' picture item. The row used is CurrentRowIndex, not e.RowIndex.
	''' </summary>
	Private Sub grdFld_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFld.CellContentClick
		
		If grdFld.Text(grdFld.CurrentRowIndex, Enum_Fld.GrdColIcon) <> ResourceControl.LoadResString("R37423", "图形") Then
            grdFld.Text(grdFld.CurrentRowIndex, Enum_Fld.GrdColIconType) = " "
		End If
	End Sub

    ''' <summary>
    ''' Rebuilds grdAuth with one unchecked row per designer from SimpleQry.GetDesigners. It then
    ''' checks boxes from m_oTab.Acl, matching on user id. With no designers it leaves the grid as
    ''' it was.
    ''' </summary>
    Private Sub ShowAcl()
        Dim users As ESUsers
        Dim iUser As Integer
        Dim iRow As Integer
        Dim icount As Integer
        Dim aclItem As CESType_DtDesignerACI
        Dim acl As ESDtDesignerAcl

        users = New ESUsers
        users = SimpleQry.GetDesigners()
        icount = users.Count
        If icount = 0 Then Exit Sub

        With grdAuth
            .RowCount = icount
            acl = m_oTab.Acl
            For iUser = 1 To icount
                .SetRow((iUser - 1), users.Item(iUser - 1).Id, users.Item(iUser - 1).Name, CBool(0), CBool(0), CBool(0))
                If Not m_bCanMap Then
                    grdAuth.Rows(iUser - 1).Cells(grdFld.ColumnIndex(Enum_grdAuth.AuthColMap)).ReadOnly = True
                End If
                ' Rewrite cells are locked for views and for Sybase.
                If UCase(m_sType) = "V" OrElse (m_iDbmsType = CESEnum_DBMSType.DBMSType_Sybase) Then
                    grdAuth.Rows(iUser - 1).Cells(grdFld.ColumnIndex(Enum_grdAuth.AuthColRewrite)).ReadOnly = True
                End If
            Next iUser
            For iUser = 0 To acl.Count - 1 Step 1
                aclItem = acl.Item(iUser)
                ' FindRow returns -1 for an ACL user who is no longer a designer. That entry is
                ' not shown, and so it is dropped at the next save.
                iRow = .FindRow((Enum_grdAuth.AuthColId), aclItem.UserId, 0)
                If iRow > -1 Then
                    ' Stored 1 or 0 flags become checkbox Booleans.
                    .Text(iRow, Enum_grdAuth.AuthColqry) = CBool(aclItem.Qry)
                    ' Rewrite and map values are loaded only where those cells are editable, so
                    ' locked cells stay unchecked.
                    If UCase(m_sType) <> "V" AndAlso (m_iDbmsType <> CESEnum_DBMSType.DBMSType_Sybase) Then
                        .Text(iRow, Enum_grdAuth.AuthColRewrite) = CBool(aclItem.Rewrite)
                    End If
                    If m_bCanMap Then
                        .Text(iRow, Enum_grdAuth.AuthColMap) = CBool(aclItem.Map)
                    End If
                End If
            Next
        End With
        users = Nothing
        Exit Sub
    End Sub

    Private Sub tsp_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles tsp.Selected

        ' The first selection of TabPage2 loads the ACL; the flag then keeps later selections from
        ' wiping edits.
        If m_bIsClickedPic1 = False And tsp.SelectedTab.Equals(TabPage2) Then
            ShowAcl()
            m_bIsClickedPic1 = True
        End If
    End Sub

    Private Sub grdAuthCurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdAuth.CurrentCellDirtyStateChanged
        ' However, for the sake of checkbox use, we do want the CurrentCellDirtyStateChanged event to be fired so
        ' that we can respond to a single click on the checkbox. As such, we'll force the cell's commit once the 
        ' dirty state changes
        If grdAuth.IsCurrentCellDirty Then
            ' The current cell has changed it's "DirtyState" state to "dirty".  Commit the change
            grdAuth.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub grdAuthCellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdAuth.CellValueChanged
        ' The CommitEdit above makes this run on a single click. When the cell at raw grid index 4
        ' turns "True", extract and rewrite are checked on the same row.
        If e.ColumnIndex = 4 AndAlso grdAuth.Value = "True" Then
            grdAuth.Text(e.RowIndex, Enum_grdAuth.AuthColqry) = True '选择回写，自动选择提取
            grdAuth.Text(e.RowIndex, Enum_grdAuth.AuthColRewrite) = True '选择回写，自动选择提取
        End If
    End Sub

    ''' <summary>
    ''' After a header checkbox click on raw grid index 5, every row whose cell in that column reads
    ''' "True" also gets extract and rewrite checked. Rows reading anything else are not changed.
    ''' </summary>
    Public Sub grdAuthHeaderCheckChanged(ByVal sender As Object, ByVal e As Ocx11.DataGridViewCheckBoxHeaderEventArgs) Handles grdAuth.CheckBoxHeaderClicked

        Dim iCount As Integer
        Dim iRow As Integer
        iCount = grdAuth.RowCount
        For iRow = 0 To iCount - 1
            If e.ColumnIndex = 5 AndAlso grdAuth.Text(iRow, e.ColumnIndex) = "True" Then
                grdAuth.Text(iRow, Enum_grdAuth.AuthColqry) = True
                grdAuth.Text(iRow, Enum_grdAuth.AuthColRewrite) = True
            End If
        Next

    End Sub

End Class
End Namespace
