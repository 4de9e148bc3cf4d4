' Runs the buttons and the load and save path of a query design dialog that edits m_oQry: its data
' source table, filter, fields, sub-tables, reminders, designers, and the role and user grants
' listed in grdAuth. On load, the form resolves the class name, sets up the grids and tables, and
' connects the repositories. It then either loads the saved query through GetInfo, when m_sQryName
' is set, or makes the current user the designer. OK runs SaveFlds, then Valid (which calls
' ValidFld), then copies the controls into m_oQry, rebuilds its Acl from grdAuth, and saves.
' m_bOnlyAuth switches the whole form to grants only: design tabs are removed, design checks are
' skipped, and only the Acl is saved.
#Region "Imports"

Imports ESBasic
Imports ESBasic.Net
Imports ESBasic.ObjectManagement
Imports ESCore
Imports ESDataAdapter
Imports ESEAI.CommCom
Imports ESEAI.Common
Imports ESFPCore
Imports ESMbCore
Imports MetroFramework.Controls
Imports Ocx11.MetroControls

#End Region

Namespace FenvaVex
Partial Public Class frmDgn_QryNew
    Inherits BaseDialogForm

#Region "成员变量"

#End Region

#Region "控件"

#End Region

	'修改用户记录

	Private Sub AddUserItems(ByVal sIds As String, ByVal sNames As String)

		' Adds each picked user to grdAuth unless that user is already there. sIds and sNames are
		' comma lists matched by position.
		Try
			Dim arrUids() As String
			Dim arrNames() As String

			Dim sUids As String
			Dim i As Integer

			If sIds = "" Then
				Exit Sub
			End If

			' Collects the ids of user grants (column 6 equal to 1) as ",5,12". The leading comma,
			' plus the trailing one added in the test below, makes the InStr search match whole
			' ids only.
			sUids = ""
			For i = 0 To grdAuth.RowCount - 1
				If grdAuth.get_Text(i, 6) = 1 Then
					sUids = sUids & "," & grdAuth.get_Text(i, 1)
				End If
			Next i

			arrUids = Split(sIds, ",")
			arrNames = Split(sNames, ",")

			For i = 0 To UBound(arrUids)
				' Example: looking for ",1," in ",5,12," gives 0, so user 1 is added, while ",12,"
				' is found and skipped.
				If InStr(sUids & ",", "," & arrUids(i) & ",") = 0 Then
					'不存在
					grdAuth.RowCount = grdAuth.RowCount + 1
					' The 1 among the values is the user marker that the duplicate check above
					' reads from column 6.
					grdAuth.SetRow(grdAuth.RowCount - 1, arrUids(i), arrNames(i), "", True, False, 1, "", 0)
				End If
			Next i

		Catch ex As Exception
			ErrorControl.EchoError(-1, ex.Message, MyBase.Text, True, 0)
		End Try

	End Sub

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub cmdClass_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClass.Click
		On Error GoTo ErrorHandler

		With m_oQry
			' An empty box clears the stored class before the picker opens, so the picker gets no
			' old selection.
			If Len(txtClass.Text) = 0 Then '清空 
				.ClassFullName = ""
				.ClassName = ""
				.ClassId = 0
			End If

			' On True the box shows m_oQry.ClassFullName after the picker call.
			If SelectTmpClass(.ClassId, .ClassFullName, .ClassName, True, False, "") Then
				txtClass.Text = .ClassFullName
			End If
		End With

ExitHandler:
		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, MyBase.Text, True, 0)
		Resume ExitHandler
	End Sub

	Private Sub cmdDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDel.Click

		If grdFld.RowCount = 0 Then
			Exit Sub
		End If

		On Error GoTo ErrorHandler

		If Not grdFld.CurrentRow Is Nothing Then
			' Removes only the current field row. CmdStyle runs after every removal or move.
			grdFld.Rows.RemoveAt(grdFld.CurrentRowIndex)
			CmdStyle()
		End If


		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, MyBase.Text, True, 0)
	End Sub

	Private Sub cmdDelRole_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelRole.Click
		'删除记录

		Try
			Dim i As Integer

			If grdAuth.RowCount = 0 Then
				Exit Sub
			End If

			' Walks from the last row upward, so removing a row never shifts the index of a row
			' not yet visited. Removing row 3 of 5 leaves rows 0 to 2 where they were.
			For i = grdAuth.RowCount - 1 To 0 Step -1
				If grdAuth.get_Checked(i) = True Then
					grdAuth.Rows.RemoveAt(i)
				End If
			Next i


		Catch ex As Exception
			ErrorControl.EchoError(-1, ex.Message, MyBase.Text, True, 0)
		End Try

	End Sub


	Private Sub cmdExp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExp.Click
		'表达式
		Dim sExp As String
		Dim bHavaParam As Boolean
		Dim eExpType As Enum_ExpDataType
		Dim eUseFor As Enum_esExpUseFor
		Dim eBaseTabType As Enum_ExpDataType
		Dim sBaseTabName As String
		Dim sBaseTabFldName As String '基准表关键字字段名
		Dim sBaseTabFldValue As String '基准表 关键字字段值
		Dim bNeedTestBaseTab As Boolean
		Dim lClassId As Integer
		Dim sClassName As String
		Dim sClassFullName As String
		Dim sErrorMsg As String
		sExp = txtfilter.Text

		bHavaParam = False
		eExpType = Enum_ExpDataType.dtNULL
		' The expression editor is opened in data source mode against the table named in
		' cbotbName. The other arguments start empty or zero.
		eUseFor = Enum_esExpUseFor.ufDs
		eBaseTabType = Enum_ExpDataType.dtNULL
		sBaseTabName = cbotbName.Text
		sBaseTabFldName = ""
		sBaseTabFldValue = ""
		bNeedTestBaseTab = False
		lClassId = 0
		sClassName = ""
		sClassFullName = ""
		sErrorMsg = ""
		If CMControl.InputExp(sExp, bHavaParam, eExpType, eUseFor, eBaseTabType, sBaseTabName, sBaseTabFldName, sBaseTabFldValue, bNeedTestBaseTab, lClassId, sClassName, sClassFullName, sErrorMsg) Then
			' The box is rewritten only when the editor returned True and the text actually
			' changed.
			If sExp <> txtfilter.Text Then
				txtfilter.Text = sExp
			End If
		End If
	End Sub

	Private Sub cmdSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelect.Click
		On Error GoTo ErrorHandler

		Dim sTableType As String
		Dim lTableId As String
		Dim bResetTable As Boolean
		Dim bSetValue As Boolean
		Dim bIncludeCollect As Boolean
		Dim bNoSys As Boolean
		Dim bSetMbObj As Boolean
		Dim oItem As ESDBTable
		Dim sqltablename As String = ""
		sTableType = ""
		lTableId = ""
		bResetTable = False
		bSetValue = False
		bIncludeCollect = False
		bNoSys = False
		bSetMbObj = False

		' SelectTable reports two things: whether a table was chosen (bSetValue) and whether the
		' table list must be rebuilt (bResetTable). The rebuild below runs even when no table was
		' chosen.
		bSetValue = SelectTable(lTableId, bIncludeCollect, bNoSys, bSetMbObj, bResetTable, sTableType, True, sqltablename)

		If bResetTable Then
			'要求重新初始化数据源表

			Call InitTables()
		End If

		If Not bSetValue Then
			Exit Sub
		End If

		' The id comes back as a string and is converted with CInt for the lookup.
		oItem = m_oDbTabs.FindId(CInt(lTableId))

		' A chosen table missing from m_oDbTabs also triggers InitTables, so the combo can show it
		' before ItemData is set.
		If Not bResetTable Then
			If Not (oItem Is Nothing) Then
			Else
				'没有重新初始化数据源集，所以将此表加入数据源集
				Call InitTables()
			End If
		End If

		cbotbName.ItemData = lTableId


		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, MyBase.Text, True, 0)
	End Sub


	Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		On Error GoTo ErrorHandler

		Dim bSetRmd As Boolean
		Dim i As Integer
		Dim oAuth As cBOAci
		Dim oFld As cESQryFld
		Dim oAcl As New cBOAcl
		oAuth = Nothing '权限

		Dim bRet As Boolean
		Dim sIds As String

		sIds = ""

		''消息提醒内容设置
		Dim sReminds As String
		Dim sRemindope As String
		Dim sRemindnum As String
		Dim sRemindpersion As String

		sReminds = ""
		sRemindope = ""
		sRemindnum = ""
		sRemindpersion = ""

		' SaveFlds has to run before Valid, because ValidFld counts the fields held in m_hFlds.
		SaveFlds()
		If Not Valid() Then
			Exit Sub
		End If

		With m_oQry
			If Not m_bOnlyAuth Then
				.Name = ClearSpecChar(txtQryName.Text)
				.No = txtNo.Text
				.Ds.DtId = cbotbName.ItemData
				.Ds.DtName = cbotbName.Text
				.Ds.DtFilter = txtfilter.Text

				bSetRmd = .AutoRmd '原值

				.AutoRmd = chkSch.Checked
				' bSetRmd ends up True only when the reminder switch differs from the stored
				' value.
				bSetRmd = (bSetRmd <> .AutoRmd)

				' Each reminder channel counts only when automatic reminders are on; with chkSch
				' off, all three become False.
				.RmdByIm = .AutoRmd And chkSchIm.Checked
				.RmdByMail = .AutoRmd And chkSchMail.Checked
				.RmdBySm = .AutoRmd And chkSchSm.Checked
				.ImSpec = NoticeDesc2Spec(Trim(txtMessage1.Text), True)
				.EmailTitle = NoticeDesc2Spec(Trim(txtTitle2.Text), True)
				.EmailBody = NoticeDesc2Spec(Trim(txtMessage2.Text), True)
				.SmSpec = NoticeDesc2Spec(Trim(txtMessage3.Text), True)

				.Ds.IsDistinct = chkIsDistinct.Checked
				SaveSubTabsAndFlds()
				.HasGrp = chkShowClass.Checked

				'设计者
				For i = 0 To grdDesigner.RowCount - 1
					' Designer rows ticked in column 1 add their id (column 2) and name (column 3)
					' to comma lists. sReminds holds the names here.
					If grdDesigner.get_Text(i, 1) = "True" Then
						AppItemToList(grdDesigner.get_Text(i, 2), sIds, ",", False)
						AppItemToList(grdDesigner.get_Text(i, 3), sReminds, ",", False)
					End If
				Next i
				.DesignerIds = sIds
				.DesignerNames = sReminds

				' An empty m_sQryName means a new query, so the creator fields are set only then.
				' The updater fields are set on every save.
				If m_sQryName = "" Then
					'新增
					.CreUid = g_newConnState.loginInfo.userId
					.CreUName = g_newConnState.loginInfo.userName
					.CreTime = Now
				End If

				.UpdUid = g_newConnState.loginInfo.userId
				.UpdUName = g_newConnState.loginInfo.userName
				.UpdTime = Now
			End If

			'授权信息
			oAcl = m_oQry.Acl
			oAcl.Clear()

			For i = 0 To grdAuth.RowCount - 1
				oAuth = New cBOAci

				With oAuth
					.AuthBy = grdAuth.get_Text(i, 6)
					' AuthBy 0 marks a role grant and 1 a user grant. The id and name go into the
					' matching pair of fields, and the other pair gets 0 or "".
					.RoleId = IIf(.AuthBy = 0, grdAuth.get_Text(i, 1), 0)
					.UserId = IIf(.AuthBy = 1, grdAuth.get_Text(i, 1), 0)
					.RoleName = IIf(.AuthBy = 0, grdAuth.get_Text(i, 2), "")
					.UserName = IIf(.AuthBy = 1, grdAuth.get_Text(i, 2), "")
					.DeptNames = grdAuth.get_Text(i, 3)
					.R = IIf(grdAuth.get_Text(i, 4) = True, 1, 0)
					.Export = IIf(grdAuth.get_Text(i, 5) = True, 1, 0)
					.DeptIds = grdAuth.get_Text(i, 7)
					.AuthId = grdAuth.get_Text(i, 8)
					' DeptScope is 1 when department ids are given and 0 when column 7 is empty.
					.DeptScope = IIf(.DeptIds = "", 0, 1)
					.Prt = IIf(grdAuth.get_Text(i, 9) = True, 1, 0)
				End With

				oAcl.Add(oAuth)
			Next i
		End With

		bRet = False
		' Grants-only mode saves just the Acl through UpdateAcl, while the full Save stores the
		' query together with its Acl.
		If m_bOnlyAuth Then
			'只发布权限

			bRet = m_oRepo.UpdateAcl(m_oQry)
		Else
			'考虑到多个权限的发布，所以 m_oRepo.Save不仅保存当前查询，
			'还会用m_oQry.Acl更新系统中此查询的所有权限情况
			bRet = m_oRepo.Save(m_oQry)
		End If

		If bRet = False Then
			' A failed save raises the repository's error into ErrorHandler, so the dialog stays
			' open and DialogResult is not set.
			Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
		End If

		' Only after a successful save is the query added to the user's recent items (the 10 is
		' passed along as given) and a refresh message sent.
		ModUIPubDef.g_oEMnew.SaveURecent(g_newConnState.loginInfo.userId, Enum_URecType.urt_Qry, m_oQry.Id, 10)
		m_fIM.SendESMsg(CESEnum_IMesop.opRefreshQry, "", "", "", "", "", "")
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
ExitHandler:
		oFld = Nothing
		oAcl = Nothing
		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, MyBase.Text, True, 0)
		Resume ExitHandler
	End Sub


	Private Function Valid() As Boolean
		On Error GoTo ErrorHandler

		' Valid becomes True only if execution reaches the end. Any error raised on the way lands
		' in ErrorHandler with Valid still False.
		Valid = False
		If Not m_bOnlyAuth Then
			If ClearSpecChar(txtQryName.Text) = "" Then
				ErrorControl.RaiseError(53918, "")
			End If

			' A name of more than 50 characters after ClearSpecChar is rejected.
			If ClearSpecChar(txtQryName.Text).Length > 50 Then
				' The length limits (50 for the name, 20 for the number) show a message and exit
				' rather than raise. The @ in the text is filled with the limit.
				ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R53959", "查询名称长度不能大于 @"), 50))
				Exit Function
			End If

			If ClearSpecChar(cbotbName.Text) = "" Then
				' Each failed check switches SSTab1 to the page holding the bad input.
				SSTab1.SelectedTab = TabPage0

				ErrorControl.RaiseError(53919, "")
			End If

			If ClearSpecChar(txtNo.Text) = "" Then
				ErrorControl.RaiseError(53943, "")
			End If

			If Not ValidFld() Then
				Exit Function
			End If

			If ClearSpecChar(txtNo.Text).Length > 20 Then
				ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R53960", "查询编号长度不能大于 @"), 20))
				Exit Function
			End If


			' With reminders on, at least one channel must be ticked, and each ticked channel
			' needs its text. Mail needs both title and body.
			If chkSch.Checked Then
				If Not (chkSchIm.Checked Or chkSchMail.Checked Or chkSchSm.Checked) Then
					SSTab1.SelectedTab = tpSch

					ErrorControl.RaiseError(53955, "")
				End If

				If (chkSchIm.Checked = True) AndAlso (txtMessage1.Text = "") Then
					SSTab1.SelectedTab = tpSch
					' tvRmd nodes 0, 1 and 2 are selected for the message, mail and SMS texts.
					Me.tvRmd.SelectedNode = Me.tvRmd.Nodes(0)
					ErrorControl.RaiseError(53974, "请设置消息提醒内容")
				End If

				If (chkSchMail.Checked = True) Then
					If (txtMessage2.Text = "" OrElse txtTitle2.Text = "") Then
						SSTab1.SelectedTab = tpSch
						Me.tvRmd.SelectedNode = Me.tvRmd.Nodes(1)
						ErrorControl.RaiseError(53975, "请设置邮件提醒内容")
					End If
				End If

				If (chkSchSm.Checked = True) AndAlso (txtMessage3.Text = "") Then
					SSTab1.SelectedTab = tpSch
					Me.tvRmd.SelectedNode = Me.tvRmd.Nodes(2)
					ErrorControl.RaiseError(53976, "请设置短信提醒内容")
				End If

				' An empty schedule description counts as no schedule set.
				If (txtSch.Text = "") Then
					SSTab1.SelectedTab = tpSch

					ErrorControl.RaiseError(53956, "")
				End If
			End If
		End If

		' At least one grant row is required in both modes.
		If grdAuth.RowCount = 0 Then
			SSTab1.SelectedTab = TabPage1

			ErrorControl.RaiseError(53937, "")
		End If

		Valid = True
ExitHandler:
		Exit Function
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, MyBase.Text, True, 0)
		Resume ExitHandler
	End Function

	Private Function ValidFld() As Boolean
		'字段设置检查

		Dim iFldCt As Integer
		Dim iGrpCt As Integer '分类字段数
		Dim i, iSubTabId, j As Integer
		Dim oTabFlds As cESQryFlds
		Dim oFld As cESQryFld
		Dim bValidFld As Boolean

		bValidFld = False
		iFldCt = 0
		iGrpCt = 0

		' Fields are looked up in m_hFlds by table id: the main table through cbotbName.ItemData,
		' each sub-table through column 3 of grdSubTab.
		oTabFlds = m_hFlds.Item(cbotbName.ItemData)
		If Not oTabFlds Is Nothing Then
			For i = 0 To oTabFlds.Count - 1
				oFld = oTabFlds.Item(i)
				iFldCt = iFldCt + 1
				' Group fields are counted only while chkShowClass is ticked, and at least one is
				' then required.
				If chkShowClass.Checked = True AndAlso oFld.IsGrp = True Then
					iGrpCt = iGrpCt + 1
				End If
			Next
		End If

		If iFldCt = 0 Then
			SSTab1.SelectedTab = TabPage0
			ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R53964", "请在@中添加字段"), cbotbName.Text))
		ElseIf chkShowClass.Checked = True AndAlso iGrpCt = 0 Then
			SSTab1.SelectedTab = TabPage0
			ErrorControl.EchoMsg(ResourceControl.LoadResString("R53920", "分类名称不能为空"))
		Else

			'验证子表是否有字段
			For j = 0 To grdSubTab.RowCount - 1
				iSubTabId = grdSubTab.get_Text(j, 3)

				oTabFlds = m_hFlds.Item(iSubTabId)
				' A sub-table with no entry or with zero fields fails the check, and its name from
				' column 1 goes into the message.
				If oTabFlds Is Nothing OrElse oTabFlds.Count = 0 Then
					SSTab1.SelectedTab = TabPage0
					ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R53964", "请在@中添加字段"), grdSubTab.get_Text(j, 1)))
					Exit Function
				End If
			Next

			bValidFld = True
		End If

		Return bValidFld
	End Function


	Private Sub cmdSch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSch.Click
		On Error GoTo ErrorHandler

		Dim bSuccess As Boolean
		With m_oQry
			bSuccess = SetSchedule(.Schedule, "")
		End With

		If bSuccess Then
			txtSch.Text = m_oQry.Schedule.Description

			' A schedule accepted by SetSchedule but with an empty description is reported using
			' the schedule's own error.
			If txtSch.Text = "" Then
				Err.Raise(m_oQry.Schedule.ErrNumber, , m_oQry.Schedule.ErrDescription)
			End If
		End If

		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, MyBase.Text, True, 0)
	End Sub

	Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
		Try

			' The first row cannot move up, nor the last row move down. Both buttons return early
			' at those edges.
			If grdFld.CurrentRowIndex = 0 Then
				Exit Sub
			End If

			grdFld.UpRow(-1)
			CmdStyle()

		Catch ex As Exception
			ErrorControl.EchoError(-1, ex.Message, MyBase.Text, True, 0)
		End Try
	End Sub

	Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
		Try

			If grdFld.CurrentRowIndex = grdFld.RowCount - 1 Then
				Exit Sub
			End If

			grdFld.DownRow(-1)
			CmdStyle()

		Catch ex As Exception
			ErrorControl.EchoError(-1, ex.Message, MyBase.Text, True, 0)
		End Try
	End Sub

	Private Sub frmDgn_Qry_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo ErrorHandler

		' Grants-only mode locks the name, number and class and removes the field and schedule
		' tabs.
		If m_bOnlyAuth Then
			txtNo.Enabled = False
			txtQryName.Enabled = False
			txtClass.Enabled = False
			Me.cmdClass.Visible = False

			SSTab1.TabPages.Remove(TabPage0)
			grdDesigner.Enabled = False
			SSTab1.TabPages.Remove(tpSch)
		End If

		' The stored class id is turned into its name and full name through a separate class
		' repository before any other setup.
		If m_oQry.ClassId <> 0 Then
			Dim oTmpClass As ESTmpClass
			Dim oRepo As New ESTmpClassRepo

			oRepo.Connect(g_newConnState, "", "")

			oTmpClass = oRepo.GetOne(m_oQry.ClassId)
			If oRepo.ErrNumber <> 0 Then
				Err.Raise(oRepo.ErrNumber, Me.Text, oRepo.ErrDescription)
			End If

			m_oQry.ClassFullName = oTmpClass.FullName
			m_oQry.ClassName = oTmpClass.ClassName

			txtClass.Text = oTmpClass.FullName
		End If

		Call InitGrd()

		If Not m_bOnlyAuth Then
			Call InitTables()
		End If

		Call InitRmdTree()

		' Both repositories are connected before GetInfo, which reads through m_oRepo.
		m_oRepo.Connect(g_newConnState, "", "")
		m_oTabRepo.Connect(g_newConnState, "", "")

		' GetInfo replaces m_oQry with the saved query. For a new query, the current user becomes
		' the only designer.
		If m_sQryName <> "" Then
			GetInfo()
		Else
			m_oQry.DesignerIds = goUser.Id
			m_oQry.DesignerNames = goUser.Name

		End If

		Call InteSubTableAndFlds()
		Call InitTree()
		Call InitNotices()
		Call GetDesigner()

		' Grants-only mode stops here, skipping SetEnabled, CmdStyle and the feature check.
		If m_bOnlyAuth Then
			Exit Sub
		End If

		SetEnabled()
		CmdStyle()

		' A feature level of 0 or below turns off reminders and removes the schedule tab.
		If g_newConnState.loginInfo.feature <= 0 Then
			chkSch.Checked = False
			SSTab1.TabPages.Remove(tpSch)
		End If

		SSTab1.SelectedIndex = 0
		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, MyBase.Text, True, 0)
	End Sub

	Private Sub GetInfo()
		'获取查询的基本信息

		Try
			Dim oTab As ESDBTable

			' A Nothing result raises the repository's error, which the Catch below shows.
			m_oQry = m_oRepo.GetOne(m_sQryName, True, 0, False)
			If m_oQry Is Nothing Then
				Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
			End If

			With m_oQry
				txtQryName.Text = m_sQryName
				txtNo.Text = .No
				txtClass.Text = .ClassFullName

				If Not m_bOnlyAuth Then
					oTab = m_oDbTabs.FindId(m_oQry.Ds.DtId)
					' If the data source table is not among the tables the user may design, a
					' message is shown and the form closes without loading the rest.
					If oTab Is Nothing Then
						ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("53961", "用户对此自定义查询的数据源表 @ 没有设计权限，所以不能修改此自定义查询。"), m_oQry.Ds.DtName))
						Me.Close()
						Exit Sub
					End If

					cbotbName.ItemData = .Ds.DtId
					txtfilter.Text = .Ds.DtFilter
					chkShowClass.Checked = .HasGrp
					chkIsDistinct.Checked = .Ds.IsDistinct

					' The reminder controls are filled only when automatic reminders are on, so
					' for other queries they keep their defaults.
					If .AutoRmd Then
						chkSch.Checked = .AutoRmd
						chkSchIm.Checked = .RmdByIm
						chkSchMail.Checked = .RmdByMail
						chkSchSm.Checked = .RmdBySm
						txtMessage1.Text = .ImSpec
						txtTitle2.Text = .EmailTitle
						txtMessage2.Text = .EmailBody
						txtMessage3.Text = .SmSpec
						txtSch.Text = .Schedule.Description
					End If
				End If
			End With


			Call GetAuth()
			''手机，只有手机版时才获取信息，未初始化时执行新建
			If g_newConnState.loginInfo.feature >= 2 Then
				m_oMbQry.Conn(g_newConnState)
				If Not m_oMbQry.GetOne(m_oQry.Id) Then
					Throw New Exception(m_oMbQry.ErrDescription)
				End If
			End If

		Catch ex As Exception
			ErrorControl.EchoError(-1, ex.Message, MyBase.Text, True, 0)

		End Try
	End Sub

End Class
End Namespace
