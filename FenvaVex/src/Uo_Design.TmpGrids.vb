' Fills the shared grid `grd` with one kind of designer object at a time: templates and queries,
' fill standards, banners, navigation maps, or recently opened templates. Each ShowGrid_ routine
' builds a DataTable, records the 1-based column positions of the key fields in `m_oState`, and
' binds the table through `grd.SetDataSource`. Which rows appear depends on the current user's
' flags `IsAuthAdmin`, `IsAdministrator` and `IsDesigner`, and the dgn column marks rows the user
' is authorized to design. Helper functions turn enum values into localized labels. `NewItem`
' sends the New toolbar button to an editor chosen by `m_oState.NodType`.
Option Strict Off
Option Explicit On
Imports ESCommonClass
Imports ESInterface11
Imports ESBasic
Imports ESBasic.Helper
Imports ESBasic.Constants
Imports ESBasic.Security
Imports ESBasic.Db
Imports ESBasic.ObjectManagement
Imports ESBasic.ObjectManagement.Trees
Imports ESBasic.Widgets
Imports ESBasic.Geometries
Imports ESBasic.Network
Imports ESBasic.Zip
Imports ESBasic.Win32
Imports ESBasic.FileSystem
Imports ESBasic.Misc
Imports ESMBCore11
Imports ESMBCore11.Model
Imports ESMBCore11.Model.Scripts
Imports ESMBCore11.Adapter
Imports ESMBCore11.Codes
Imports ESMBCore11.Env
Imports ESMBCore11.Catalogs
Imports ESMBCore11.UI
Imports ESMBCore11.Db
Imports Ocx11

Namespace FenvaVex
Partial Public Class Uo_Design
	Inherits FenvaVex.Uo_BaseControl


	''展示临时
	Private Sub ShowGrid_Tmp(Optional ByVal tmpClass As String = "")
		Dim i As Integer, j As Integer, lTmp As Integer
		'查询表
		Dim objs As New cBOs
		Dim tbl As DataTable

		On Error GoTo ErrorHandler

		m_sRtNameList = ""

		' Column order matters: the zero-based row(n) writes below and the 1-based positions
		' stored in m_oState both depend on it. For example, objId is the 8th column, so .Id = 8
		' and it is written as row(7).
		tbl = New DataTable
		tbl.Columns.Add(ResourceControl.LoadResString("R60072", "对象类别"), GetType(String))
		tbl.Columns.Add(ResourceControl.LoadResString("R60073", "对象编号"), GetType(String))
		tbl.Columns.Add(ResourceControl.LoadResString("R60074", "对象名称"), GetType(String))
		tbl.Columns.Add(ResourceControl.LoadResString("R60075", "分类名称"), GetType(String))
		tbl.Columns.Add(ResourceControl.LoadResString("R60047", "创建者"), GetType(String))
		tbl.Columns.Add(ResourceControl.LoadResString("R60060", "最后修改"), GetType(String))
		tbl.Columns.Add(ResourceControl.LoadResString("R60061", "最后修改时间"), GetType(Date))
		tbl.Columns.Add("objId", GetType(Integer))
		tbl.Columns.Add("objType", GetType(Integer))
		tbl.Columns.Add(ResourceControl.LoadResString("R60076", "状态"), GetType(String))
		tbl.Columns.Add("rtId", GetType(String))
		tbl.Columns.Add("state", GetType(Integer))
		tbl.Columns.Add("dgn", GetType(Integer))


		' These are 1-based column numbers into the table above: 8 objId, 3 name, 13 dgn, 11 rtId.
		With m_oState
			.Id = 8
			.Name = 3
			.Dgn = 13
			.RtId = 11
		End With

		j = 0
		If tmpClass <> "" Then
			j = CInt(tmpClass)
		End If

		Dim bo As New cBO
		' The three role branches below are mutually exclusive, so each call adds rows from at
		' most one of them. A user who is neither an authorization admin nor an administrator or
		' designer gets an empty table.
		If goUser.IsAuthAdmin = False And (goUser.IsAdministrator = True Or goUser.IsDesigner = True) Then
			' For a plain administrator or designer, the query is scoped to the login user id, and
			' every returned row gets dgn = 1.
			objs = SimpleQry.GetAllBOsForDesigner(-1, g_newConnState.loginInfo.userId, j, {CESEnum_objType.emRuleTmp, CESEnum_objType.emFastQry, CESEnum_objType.emSMSQry, CESEnum_objType.emWordTemp})
			For i = 0 To objs.Count - 1
				bo = objs(i)
				With bo
					lTmp = .ObjType
					Dim row As DataRow = tbl.NewRow
					row(0) = GetObjTypeName(.ObjType)
					row(1) = .No
					row(2) = .Name
					row(3) = .ClassFullName
					row(4) = .CreUName
					row(5) = .UpdUName
					row(6) = .UpdTime
					row(7) = .ObjId
					row(8) = lTmp
					row(9) = IIf(.CheckOut = True, ResourceControl.LoadResString("R60077", "被打开"), "")
					row(10) = .RtId
					row(11) = IIf(.CheckOut = True, 1, 0)
					row(12) = 1
					tbl.Rows.Add(row)

					' Matching names are appended with a leading comma, which is stripped after
					' the loops.
					If .ClassId.ToString = tmpClass Then
						m_sRtNameList += "," & .Name
					End If
				End With
			Next
		End If

		Dim publishTmps As New cBOs
		Dim authedTmps As New cBOs

		' For an authorization admin who can also design, the query with user id 0 supplies the
		' rows. The user-scoped query only decides dgn, by a lookup on the key "O_" plus the
		' object id.
		If goUser.IsAuthAdmin = True And (goUser.IsAdministrator = True Or goUser.IsDesigner = True) Then
			publishTmps = SimpleQry.GetAllBOsForDesigner(-1, 0, j, {CESEnum_objType.emRuleTmp, CESEnum_objType.emFastQry, CESEnum_objType.emSMSQry, CESEnum_objType.emWordTemp})
			authedTmps = SimpleQry.GetAllBOsForDesigner(-1, g_newConnState.loginInfo.userId, j, {CESEnum_objType.emRuleTmp, CESEnum_objType.emFastQry, CESEnum_objType.emSMSQry, CESEnum_objType.emWordTemp})
			Dim bAuthed As Integer = 0
			For i = 0 To publishTmps.Count - 1
				bo = publishTmps(i)
				' bAuthed is reassigned only when the authorized set is non-empty. If that set is
				' empty, every row keeps the initial value 0.
				If authedTmps.Count > 0 Then
					If authedTmps.Item("O_" & bo.ObjId) IsNot Nothing Then
						bAuthed = 1
					Else
						bAuthed = 0
					End If
				End If
				With bo
					lTmp = .ObjType
					Dim row As DataRow = tbl.NewRow
					row(0) = GetObjTypeName(.ObjType)
					row(1) = .No
					row(2) = .Name
					row(3) = .ClassFullName
					row(4) = .CreUName
					row(5) = .UpdUName
					row(6) = .UpdTime
					row(7) = .ObjId
					row(8) = lTmp
					row(9) = IIf(.CheckOut = True, ResourceControl.LoadResString("R60077", "被打开"), "")
					row(10) = .RtId
					row(11) = IIf(.CheckOut = True, 1, 0)
					row(12) = bAuthed
					tbl.Rows.Add(row)

					If .ClassId.ToString = tmpClass Then
						m_sRtNameList += "," & .Name
					End If
				End With
			Next
		End If

		' An authorization admin who is neither administrator nor designer sees the user-0 result,
		' with dgn fixed at 0.
		If goUser.IsAuthAdmin = True And goUser.IsAdministrator = False And goUser.IsDesigner = False Then
			objs = SimpleQry.GetAllBOsForDesigner(-1, 0, j, {CESEnum_objType.emRuleTmp, CESEnum_objType.emFastQry, CESEnum_objType.emSMSQry, CESEnum_objType.emWordTemp})
			For i = 0 To objs.Count - 1
				bo = objs(i)
				With bo
					lTmp = .ObjType
					Dim row As DataRow = tbl.NewRow
					row(0) = GetObjTypeName(.ObjType)
					row(1) = .No
					row(2) = .Name
					row(3) = .ClassFullName
					row(4) = .CreUName
					row(5) = .UpdUName
					row(6) = .UpdTime
					row(7) = .ObjId
					row(8) = lTmp
					row(9) = IIf(.CheckOut = True, ResourceControl.LoadResString("R60077", "被打开"), "")
					row(10) = .RtId
					row(11) = IIf(.CheckOut = True, 1, 0)
					row(12) = 0
					tbl.Rows.Add(row)

					If .ClassId.ToString = tmpClass Then
						m_sRtNameList += "," & .Name
					End If
				End With
			Next
		End If

		grd.FilteringEnabled = True
		grd.ChkMultiSelect = False
		' The position list names the internal columns objId, objType, rtId, state and dgn.
		' Binding runs with checkbox multi-select off, and the m_chkMulti setting is applied
		' afterwards.
		grd.SetDataSource(tbl, "8,9,11,12,13", "", SortOrder.None, Nothing)

		grd.ChkMultiSelect = m_chkMulti.Checked

		' Strips the leading comma, so ",A,B" becomes "A,B". An empty list stays empty.
		If Not String.IsNullOrEmpty(m_sRtNameList) Then
			m_sRtNameList = m_sRtNameList.Substring(1)
		End If

		m_oState.BEmpty = (grd.RowCount = 0)

		InitTmpMultiSelect()
' The label is also reached on success by falling through. Err.Number is then 0, so only a real
' failure is reported.
ErrorHandler:
		objs = Nothing
		If Err.Number <> 0 Then
			EchoError(Err.Number, Err.Description, "show template", True, 0)
		End If
	End Sub

	''转换实体对象类型为字符串
	Private Function GetObjTypeName(ByVal objType As CESEnum_objType) As String
		' Types without a case, including any value outside the enum, get the unknown-object
		' label.
		Dim sTmp As String = ""
		Select Case objType
			Case CESEnum_objType.emRuleTmp
				sTmp = ResourceControl.LoadResString("R60078", "模板")
			Case CESEnum_objType.emWordTemp
				sTmp = ResourceControl.LoadResString("R61200", "word模板")
			Case CESEnum_objType.emFastQry
				sTmp = ResourceControl.LoadResString("R60079", "自定义查询")
			Case CESEnum_objType.emSMSQry
				sTmp = ResourceControl.LoadResString("R60080", "短信查询")
			Case CESEnum_objType.emBannerGroup
				sTmp = ResourceControl.LoadResString("R60019", "栏目")
			Case CESEnum_objType.emRtMap
				sTmp = ResourceControl.LoadResString("R60018", "导航图")
			Case Else
				sTmp = ResourceControl.LoadResString("R60081", "未知对象")
		End Select
		Return sTmp
	End Function

	'查询规范
	Private Sub ShowGrid_Std()
		' Lists all fill standards returned for the login user, with type and predefined labels
		' and the hidden numeric fields needed by later actions.
		Dim i As Integer, j As Integer, lTmp As Integer
		'查询表
		Dim fillStds As New ESFillStds
		Dim tbl As DataTable
		Dim row As DataRow

		On Error GoTo ErrorHandler
		tbl = New DataTable
		tbl.Columns.Add("id", GetType(Integer))
		tbl.Columns.Add(ResourceControl.LoadResString("R60057", "规范名称"), GetType(String))
		tbl.Columns.Add(ResourceControl.LoadResString("R60082", "类型"), GetType(String))
		tbl.Columns.Add(ResourceControl.LoadResString("R60042", "预定义"), GetType(String))
		tbl.Columns.Add(ResourceControl.LoadResString("R60059", "分类全名称"), GetType(String))
		tbl.Columns.Add(ResourceControl.LoadResString("R60047", "创建者"), GetType(String))
		tbl.Columns.Add(ResourceControl.LoadResString("R60060", "最后修改"), GetType(String))
		tbl.Columns.Add(ResourceControl.LoadResString("R60061", "最后修改时间"), GetType(Date))
		tbl.Columns.Add("stdType", GetType(Integer))
		tbl.Columns.Add("builtIn", GetType(Integer))
		tbl.Columns.Add("CLassId", GetType(Integer))

		''计算列与内容
		''确定列
		With m_oState
			' These are 1-based positions in the table: 1 id, 2 name, 9 stdType, 10 builtIn, 11
			' ClassId.
			.Id = 1
			.Name = 2
			.StdType = 9
			.BuiltIn = 10
			.ClassId = 11
		End With

		fillStds = SimpleQry.GetFillStds(CESEnum_StdType.emAll, False, g_newConnState.loginInfo.userId, "", "")
		j = fillStds.Count
		' With no standards the sub returns before binding, so grd is not rebound.
		If j = 0 Then Exit Sub
		For i = 0 To j - 1
			Dim fillStd As StdBase = fillStds(i)
			With fillStd
				lTmp = .StdType
				row = tbl.NewRow
				row(0) = .Id
				row(1) = .Name
				row(2) = GetStdTypeName(.StdType)
				' Column 4 shows the localized "yes" label only for built-in standards. Column 10
				' keeps the raw BuiltIn value.
				row(3) = IIf(.BuiltIn = True, ResourceControl.LoadResString("R60032", "是"), "")
				row(4) = .ClassFullName
				row(5) = .CreUName
				row(6) = .UpdUName
				row(7) = .UpdTime
				row(8) = lTmp
				row(9) = .BuiltIn
				row(10) = .ClassId
				tbl.Rows.Add(row)
			End With
		Next

		grd.ChkMultiSelect = False
		grd.FilteringEnabled = True
		' "1,9,10,11" are the positions of id, stdType, builtIn and ClassId.
		grd.SetDataSource(tbl, "1,9,10,11", "", SortOrder.None, Nothing) '合成规范列表的id列号，状态列号，dgn列号

ErrorHandler:
		fillStds = Nothing
		If Err.Number <> 0 Then
			EchoError(Err.Number, Err.Description, "", True, 0)
		End If
	End Sub

	''' <summary>
	''' Lists banners that the user may see. An authorization admin sees every banner, and anyone
	''' else sees only those in their authorized designer set. The dgn column is 1 for banners in
	''' that set.
	''' </summary>
	Private Sub ShowGrid_Banner()
		On Error GoTo ErrorHandler

		Dim banners As cESBanners
		Dim banner As cESBanner
		Dim i As Integer
		Dim sBuiltin As String
		Dim tbl As DataTable
		Dim row As DataRow
		Dim multyObjs As New cBOs
		tbSortSave.Enabled = False
		tbl = New DataTable
		tbl.Columns.Add("id", GetType(Integer))
		tbl.Columns.Add(ResourceControl.LoadResString("R60083", "栏目名称"), GetType(String))

		tbl.Columns.Add(ResourceControl.LoadResString("R60084", "是否预定义"), GetType(String))
		tbl.Columns.Add("dgn", GetType(Integer))
		tbl.Columns.Add("buildIn", GetType(Integer))
		tbl.Columns.Add("buildInId", GetType(Integer))

		' These are 1-based positions in the table: 1 id, 2 name, 4 dgn, 5 buildIn, 6 buildInId.
		With m_oState
			.Id = 1
			.Name = 2
			.Dgn = 4
			.BuiltIn = 5
			.BuiltInId = 6
		End With

		banners = SimpleQry.GetBanners(2, 0)
		sBuiltin = ResourceControl.LoadResString("R60085", "否")

		Dim lBuiltIn As Integer
		lBuiltIn = 0

		Dim bAuthedAdmin As Boolean = False
		If goUser.IsAdministrator OrElse goUser.IsDesigner Then
			' Only administrators and designers query their authorized banners. For anyone else
			' multyObjs stays an empty collection.
			multyObjs = SimpleQry.GetAllBOsForDesigner(-1, g_newConnState.loginInfo.userId, 0, {CESEnum_objType.emBannerGroup})
		End If
		If goUser.IsAuthAdmin Then
			bAuthedAdmin = True
		End If
		' Returns before binding when the user is not an authorization admin and has no authorized
		' banners, so the grid is not rebound.
		If bAuthedAdmin = False AndAlso multyObjs.Count = 0 Then
			Return
		End If

		For i = 0 To banners.Count - 1
			banner = banners(i)
			If banner.BuiltIn Then
				sBuiltin = ResourceControl.LoadResString("R60032", "是")
			Else
				sBuiltin = ResourceControl.LoadResString("R60085", "否")
			End If
			' The lookup by "O_" plus the banner id gives Nothing for banners outside the
			' authorized set. That result decides both the dgn value and whether a non-admin sees
			' the row.
			Dim tmpAuth As cBO = multyObjs.Item("O_" & banner.BannerId)
			If tmpAuth IsNot Nothing Then
				lBuiltIn = 1
			Else
				lBuiltIn = 0
			End If
			If tmpAuth IsNot Nothing OrElse bAuthedAdmin Then
				row = tbl.NewRow
				row(0) = banner.BannerId
				row(1) = banner.BannerName
				row(2) = sBuiltin
				row(3) = lBuiltIn
				row(4) = banner.BuiltIn
				row(5) = banner.BuiltInId
				tbl.Rows.Add(row)
			End If
		Next

		grd.ChkMultiSelect = False
		grd.FilteringEnabled = True
		' "1,4,5,6" are the positions of id, dgn, buildIn and buildInId.
		grd.SetDataSource(tbl, "1,4,5,6", "", SortOrder.None, Nothing)

ErrorHandler:
		banners = Nothing
		banner = Nothing
		If Err.Number <> 0 Then
			EchoError(Err.Number, Err.Description, "", True, 0)
		End If
	End Sub

	''' <summary>
	''' Lists navigation maps using the same three exclusive role branches as the template grid. The
	''' table has three columns: name, id and dgn.
	''' </summary>
	Private Sub ShowGrid_Nav()
		On Error GoTo ErrorHandler

		Dim j As Integer
		Dim obj As cBO
		Dim multyObjs As New cBOs
		Dim tbl As DataTable
		Dim row As DataRow

		tbSortSave.Enabled = False
		tbl = New DataTable
		tbl.Columns.Add(ResourceControl.LoadResString("R60086", "导航名称"), GetType(String))
		tbl.Columns.Add("id", GetType(Integer))
		tbl.Columns.Add("dgn", GetType(Integer))

		' These are 1-based positions: 1 name, 2 id, 3 dgn.
		With m_oState
			.Name = 1
			.Id = 2
			.Dgn = 3
		End With

		If Not goUser.IsAuthAdmin And (goUser.IsAdministrator Or goUser.IsDesigner) Then
			multyObjs = SimpleQry.GetAllBOsForDesigner(1, g_newConnState.loginInfo.userId, 0, {CESEnum_objType.emRtMap})
			For j = 0 To multyObjs.Count - 1
				obj = multyObjs(j)
				row = tbl.NewRow
				row(0) = obj.Name
				row(1) = obj.ObjId
				row(2) = 1
				tbl.Rows.Add(row)
			Next
		End If
		Dim publishObjs As New cBOs
		Dim authedObjs As New cBOs

		' Rows come from the user-0 query. dgn is 1 only when the object id is in the user-scoped
		' result, and stays 0 if that result is empty.
		If goUser.IsAuthAdmin And (goUser.IsAdministrator Or goUser.IsDesigner) Then
			publishObjs = SimpleQry.GetAllBOsForDesigner(1, 0, 0, {CESEnum_objType.emRtMap})
			authedObjs = SimpleQry.GetAllBOsForDesigner(1, g_newConnState.loginInfo.userId, 0, {CESEnum_objType.emRtMap})
			Dim bAuthed As Integer = 0
			For j = 0 To publishObjs.Count - 1
				obj = publishObjs(j)
				If authedObjs.Count > 0 Then
					If authedObjs.Item("O_" & obj.ObjId) IsNot Nothing Then
						bAuthed = 1
					Else
						bAuthed = 0
					End If
				End If
				row = tbl.NewRow
				row(0) = obj.Name
				row(1) = obj.ObjId
				row(2) = bAuthed
				tbl.Rows.Add(row)
			Next
		End If

		If goUser.IsAuthAdmin And Not goUser.IsAdministrator And Not goUser.IsDesigner Then
			multyObjs = SimpleQry.GetAllBOsForDesigner(1, 0, 0, {CESEnum_objType.emRtMap})
			For j = 0 To multyObjs.Count - 1
				obj = multyObjs(j)
				row = tbl.NewRow
				row(0) = obj.Name
				row(1) = obj.ObjId
				row(2) = 0
				tbl.Rows.Add(row)
			Next
		End If

		grd.ChkMultiSelect = False
		grd.FilteringEnabled = True
		' "2,3" are the positions of id and dgn.
		grd.SetDataSource(tbl, "2,3", "", SortOrder.None, Nothing)

ErrorHandler:
		multyObjs = Nothing
		obj = Nothing
		If Err.Number <> 0 Then
			EchoError(Err.Number, Err.Description, "", True, 0)
		End If
	End Sub

	'最近使用
	Private Sub ShowGrid_RecentOpen()
		' Rebuilds the template grid from the user's recent list, with the same column layout and
		' m_oState positions as ShowGrid_Tmp, except that state is typed String here.
		Try
			grd.ClearCols()
			Dim tbl As New DataTable
			tbl.Columns.Add(ResourceControl.LoadResString("R60072", "对象类别"), GetType(String))
			tbl.Columns.Add(ResourceControl.LoadResString("R60073", "对象编号"), GetType(String))
			tbl.Columns.Add(ResourceControl.LoadResString("R60074", "对象名称"), GetType(String))
			tbl.Columns.Add(ResourceControl.LoadResString("R60075", "分类名称"), GetType(String))
			tbl.Columns.Add(ResourceControl.LoadResString("R60047", "创建者"), GetType(String))
			tbl.Columns.Add(ResourceControl.LoadResString("R60060", "最后修改"), GetType(String))
			tbl.Columns.Add(ResourceControl.LoadResString("R60061", "最后修改时间"), GetType(Date))
			tbl.Columns.Add("objId", GetType(Integer))
			tbl.Columns.Add("objType", GetType(Integer))
			tbl.Columns.Add(ResourceControl.LoadResString("R60076", "状态"), GetType(String))
			tbl.Columns.Add("rtId", GetType(String))
			tbl.Columns.Add("state", GetType(String))
			tbl.Columns.Add("dgn", GetType(Integer))

			With m_oState
				.Id = 8
				.Name = 3
				.Dgn = 13
				.RtId = 11
			End With
			Dim tmps As String = goUser.RecentDgnTmps
			' InStr is 1-based, so only a bar after the first character trims the list to its
			' first part. For example, "a,b|c" becomes "a,b", while "|c" is kept unchanged.
			If InStr(tmps, "|") > 1 Then '小于1无效
				tmps = Split(tmps, "|")(0)
			End If
			' With an empty list, the existing rows are cleared and nothing is rebound.
			If Len(tmps) = 0 Then grd.Rows.Clear() : Exit Sub

			Dim arrRecentTmps() As String
			arrRecentTmps = Split(tmps, ",")

			Dim lMaxCount As Integer = 0
			Dim lTmpCount As Integer = UBound(arrRecentTmps)
			Dim lIndex As Integer = 0
			Dim lRecIndex As Integer = 0

			Dim findObj As New CESType_FilterObj
			findObj.UserId = g_newConnState.loginInfo.userId
			findObj.OpType = 1
			findObj.ObjTypes = "1,6"
			Dim tmps1 As cBOs = SimpleQry.GetAllBOsForDesigner(findObj)
			' The outer loop walks the recent ids in their saved order, so rows appear in that
			' order. Exit For keeps only the first object whose RtId matches each id, and ids with
			' no match add no row.
			For lRecIndex = 0 To lTmpCount
				For lIndex = 0 To tmps1.Count - 1
					If tmps1(lIndex).RtId = arrRecentTmps(lRecIndex) Then
						With tmps1(lIndex)
							Dim strTmp As Integer = .ObjType
							Dim row As DataRow = tbl.NewRow
							row(0) = GetObjTypeName(.ObjType)
							row(1) = .No
							row(2) = .Name
							row(3) = .ClassFullName
							row(4) = .CreUName
							row(5) = .UpdUName
							row(6) = .UpdTime
							row(7) = .ObjId
							row(8) = strTmp
							row(9) = IIf(.CheckOut = True, ResourceControl.LoadResString("26025"), "")
							row(10) = .RtId
							row(11) = IIf(.CheckOut = True, 1, 0)
							row(12) = 1
							tbl.Rows.Add(row)
						End With
						Exit For
					End If
				Next
			Next

			grd.FilteringEnabled = True
			grd.ChkMultiSelect = False
			grd.SetDataSource(tbl, "8,9,11,12,13", "", SortOrder.None, Nothing)

			grd.ChkMultiSelect = m_chkMulti.Checked
			grd.AutoResizeRows()
			' BEmpty is set after binding from the grid's row count, and InitTmpMultiSelect then
			' runs on the bound rows.
			m_oState.BEmpty = (grd.RowCount <= 0)
			InitTmpMultiSelect()
		Catch ex As Exception
			' Any failure is reported with the parent's caption as context instead of a fixed
			' label.
			EchoError(-1, ex.Message, Parent.Text, True, 0)
		End Try
	End Sub

	''' <summary>
	''' Maps an id-reuse setting to its localized label. Values without a case get the generic
	''' unknown label.
	''' </summary>
	Private Function GetReuseName(ByVal reuseType As CESEnum_IdReuse) As String
		Dim sTmp As String
		Select Case reuseType
			Case CESEnum_IdReuse.emNoReuse
				sTmp = ResourceControl.LoadResString("R60087", "不可重用")
			Case CESEnum_IdReuse.emReuseAtDay
				sTmp = ResourceControl.LoadResString("R60088", "当天可重用")
			Case CESEnum_IdReuse.emReuseAtMonth
				sTmp = ResourceControl.LoadResString("R60089", "当月可重用")
			Case CESEnum_IdReuse.emReuseAtYear
				sTmp = ResourceControl.LoadResString("R60090", "当年可重用")
			Case CESEnum_IdReuse.emReuseAtAny
				sTmp = ResourceControl.LoadResString("R60091", "任意可重用")
			Case Else
				sTmp = ResourceControl.LoadResString("R60092", "未知")
		End Select
		Return sTmp
	End Function

	''' <summary>
	''' Maps a standard type to its display label for the standards grid. stdFormControl uses a
	''' literal string, and unmatched types get the unknown label.
	''' </summary>
	Private Function GetStdTypeName(ByVal stdType As CESEnum_StdType) As String
		Dim sTmp As String
		Select Case stdType
			Case CESEnum_StdType.emVirable
				sTmp = ResourceControl.LoadResString("R60001", "系统变量")
			Case CESEnum_StdType.emAutoId
				sTmp = ResourceControl.LoadResString("R60002", "自动编号")
			Case CESEnum_StdType.emDropList
				sTmp = ResourceControl.LoadResString("R60003", "下拉列表")
			Case CESEnum_StdType.emTree
				sTmp = ResourceControl.LoadResString("R60005", "树形选择")
			Case CESEnum_StdType.emList
				sTmp = ResourceControl.LoadResString("R60004", "列表选择")
			Case CESEnum_StdType.e2DBarcode
				sTmp = ResourceControl.LoadResString("R60006", "二维码模型")
			Case CESEnum_StdType.emDeviceDataCollector
				sTmp = ResourceControl.LoadResString("R60099", "信息采集设备")
			Case CESEnum_StdType.emEsignature
				sTmp = ResourceControl.LoadResString("R25715", "电子签章")
			Case CESEnum_StdType.stdFormControl
				sTmp = "选择框控件"
			Case Else
				sTmp = ResourceControl.LoadResString("R60092", "未知")
		End Select
		Return sTmp
	End Function

	''' <summary>
	''' Drops the per-view state object. NewItem and the ShowGrid_ routines dereference m_oState, so
	''' it must be assigned again before they run.
	''' </summary>
	Friend Sub RemoveUserDefine()
		m_oState = Nothing
	End Sub

	Private Sub grd_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.RowEnter
		' In checkbox multi-select mode, entering a row does not drive RowColChanged, so the
		' current item changes only in single-select mode.
		If grd.ChkMultiSelect = False Then
			RowColChanged(e.RowIndex, e.ColumnIndex, True, 0)
		End If
	End Sub

	Private Sub tbNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNew.Click

		NewItem()

	End Sub

	Private Sub NewItem()
		' Dispatches on the selected tree node type, which must already be in m_oState. Several
		' editors receive m_oState.ItemKey as the target class, and unlisted node types do
		' nothing.
		Select Case m_oState.NodType
			Case 21
				NewBanner()
			Case 20
				NewMap()
			Case 3
				EditStd()
			Case 5
				EditAutoId("", m_oState.ItemKey)
			Case 6
				EditDropdown("", m_oState.ItemKey)
			Case 8
				EditTree("", m_oState.ItemKey)
			Case 7
				EditList("", m_oState.ItemKey)
			Case 9
				Edit2dBarcode(0, m_oState.ItemKey)
			Case 13
				EditDataType()
			Case 17
				EditView(0, m_oState.ItemKey)
			Case 18, 19
				EditFDataBase()
			Case 22, 25, 26, 27
				NewCaxWriter()
			Case 24
				EditMbFunc()
			Case Else

		End Select
	End Sub

	Private Sub NewCaxWriter()

		EditCaxWriter("")

	End Sub

	Private Sub EditCaxWriter(ByVal ruleId As String)

	End Sub

	Private Sub EditMbFunc(Optional ByVal funcId As Integer = 0)
		' Login feature level 2 and above gets only an informational message.
		If g_newConnState.loginInfo.feature >= 2 Then
			EchoMsg("此功能已挪至 iESWeb2 网站，请打开浏览器进行设计")
			Exit Sub
		End If
	End Sub

	Private Sub EditFDataBase(Optional ByVal id As Integer = 0)
		Dim bIsEdit As Integer
		Dim sName As String = ""
		Dim bRet As Boolean
		' bIsEdit keeps the id as it was passed in, so the check after the dialog tests whether
		' this was a creation (id 0).
		bIsEdit = id
		bRet = CMControl.EditFDataBase(id, sName)
		' A tree node is added under the parent key built from 18 only when a new item was saved.
		' Its key is built from 19 and id, and the grid is then refreshed.
		If bRet AndAlso bIsEdit = 0 Then
			tv.AddNode(TvNodeKey.NodeKey(19, id), sName, TvNodeKey.NodeKey(18), DesignKey.NodeIcon(12), "", False, False, False)
			RefreshGrid()
		End If
	End Sub

	Private Sub EditView(Optional ByVal id As Integer = 0, Optional ByVal classId As String = "")
		Dim lClassId As Integer
		Dim bDeleted As Boolean
		' An empty classId means class 0. Any other value must be numeric, because CInt has no
		' error handling here.
		If classId = "" Then
			lClassId = 0
		Else
			lClassId = CInt(classId)
		End If
		bDeleted = False
		Dim sName As String = ""
		If CMControl.EditView(id, sName, True, lClassId, bDeleted) Then
			RefreshNode_()
		End If
		' Deletion is handled separately from the dialog's return value: view nodes are removed
		' and the class nodes rebuilt, even if the refresh above did not run.
		If bDeleted Then
			RemoveView()
			AddView_Class()
		End If
	End Sub

	Private Sub EditDataType(Optional ByVal name As String = "")
		Dim bRet As Boolean
		' The tree node is refreshed only when the data-type editor returns True.
		bRet = CMControl.EditDataType(name)
		If bRet = True Then
			RefreshNode_()
		End If
	End Sub

End Class
End Namespace
