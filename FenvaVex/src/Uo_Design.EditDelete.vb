' Handles the edit, property, authority, delete, reorder and create actions for the rows and nodes
' of a design grid and tree. Standard items are edited through CMControl editors: a successful
' edit refreshes the tree node, and an edit that reports a new item replaces the current standard
' entry. DeleteItem dispatches by node type to routines that confirm, delete through a repository
' connected with g_newConnState, and then either remove the grid row and set m_bDeleteData or
' reload the grid themselves. Errors are shown through ErrorControl, from On Error handlers,
' Try/Catch blocks or DeleteItem's catch. Option Strict Off lets grid text convert implicitly to
' Integer and Boolean.
Option Strict Off
Option Explicit On

Imports CLDBCommon
Imports CLDBCCES
Imports ESDm
Imports ESSd
Imports ESRp
Imports ESLu
Imports ESEd
Imports ESWf
Imports ESMbCore
Imports ESMbCore.EsMbConst
Imports ESTl
Imports ESTp
Imports ESUi
Imports ESUp


Namespace FenvaVex
Partial Public Class Uo_Design
	Inherits FenvaVex.Uo_BaseControl
	
	Private Sub EditStd()
		If GRD.RowCount = 0 Then
			Return
		End If

		' The StdType column of the current row picks the editor, and tables and views are not
		' editable here. An empty ItemKey is passed as class 0, and any other key is converted
		' from text, so "12" becomes 12.
		Select Case CType(grd.Text(grd.CurrentRowIndex, m_oState.StdType), CESEnum_StdType)
			Case CESEnum_StdType.StdTable, CESEnum_StdType.StdView
				Return
			Case CESEnum_StdType.StdAutoId
				EditAutoId("", IIf(m_oState.ItemKey = "", 0, m_oState.ItemKey))
			Case CESEnum_StdType.StdDropdown
				EditDropdown("", IIf(m_oState.ItemKey = "", 0, m_oState.ItemKey))
			Case CESEnum_StdType.StdTree
				EditTree("", IIf(m_oState.ItemKey = "", 0, m_oState.ItemKey))
			Case CESEnum_StdType.StdList
				EditList("", IIf(m_oState.ItemKey = "", 0, m_oState.ItemKey))
			Case CESEnum_StdType.stdFormControl
				EditFormControl("", IIf(m_oState.ItemKey = "", 0, m_oState.ItemKey))
		End Select
	End Sub

	''' <summary>
	''' The refresh and the replacement are independent. A successful edit refreshes the node, and a
	''' new item is handled whether or not the edit succeeded.
	''' </summary>
	Private Sub EditAutoId(Optional ByVal name As String = "", Optional ByVal classId As Integer = 0)
		Dim bIsNew As Boolean = False

		If CMControl.EditAutoId(name, classId, bIsNew) Then
			RefreshNode_()
		End If

		' bIsNew starts False and is tested only after the editor call. RemoveStd runs before
		' AddStd_Class, so the current entry is dropped before one of the AutoId type is added.
		If bIsNew Then
			RemoveStd()
			AddStd_Class(CESEnum_StdType.StdAutoId)
		End If
	End Sub

	Private Sub EditDropdown(Optional ByVal name As String = "", Optional ByVal classId As Integer = 0)
		Dim bIsNew As Boolean = False

		If CMControl.EditDropdown(name, classId, bIsNew) Then
			RefreshNode_()
		End If

		If bIsNew Then
			RemoveStd()
			AddStd_Class(CESEnum_StdType.StdDropdown)
		End If
	End Sub

	Private Sub EditTree(Optional ByVal name As String = "", Optional ByVal classId As Integer = 0)
		Dim bIsNew As Boolean = False
		' This is the only editor wrapper with its own handler, so an error here is shown with the
		' parent control's text. The other wrappers let errors propagate to their caller.
		On Error GoTo ErrorHandler

		If CMControl.EditTree(name, classId, bIsNew) Then
			RefreshNode_()
		End If

		If bIsNew Then
			RemoveStd()
			AddStd_Class(CESEnum_StdType.StdTree)
		End If

		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, Me.Parent.Text)
	End Sub

	Private Sub EditList(Optional ByVal name As String = "", Optional ByVal classId As Integer = 0)
		Dim bIsNew As Boolean = False

		If CMControl.EditList(name, classId, bIsNew) Then
			RefreshNode_()
		End If

		If bIsNew Then
			RemoveStd()
			AddStd_Class(CESEnum_StdType.StdList)
		End If
	End Sub

	''' <summary>
	''' This wrapper only refreshes the node, and bIsNew is never consulted.
	''' </summary>
	Private Sub EditFormControl(Optional ByVal name As String = "", Optional ByVal classId As Integer = 0)
		Dim bIsNew As Boolean = False

		If CMControl.EditFormControl(name, classId, bIsNew) Then
			RefreshNode_()
		End If
	End Sub

	''' <summary>
	''' This wrapper takes an item id rather than a name. Otherwise it follows the same
	''' refresh-then-replace pattern with the StdBarcode type.
	''' </summary>
	Private Sub Edit2dBarcode(Optional ByVal id As Integer = 0, Optional ByVal classId As Integer = 0)
		Dim bIsNew As Boolean = False

		If CMControl.Edit2dBarcode(id, classId, bIsNew) Then
			RefreshNode_()
		End If

		If bIsNew Then
			RemoveStd()
			AddStd_Class(CESEnum_StdType.StdBarcode)
		End If
	End Sub

	''' <summary>
	''' The dialog opens in NewBanner mode with id 0. Only an OK result reloads the grid.
	''' </summary>
	Private Sub NewBanner()
		Dim dlg As New frmDgn_Banner

		If dlg.ShowAndReturn(frmDgn_Banner.CESEnum_BannerOpType.NewBanner, 0, False, True) = Windows.Forms.DialogResult.OK Then
			RefreshGrid()
		End If
	End Sub

	Private Sub NewMap()
		Dim dlg As New frmDgn_Map
		If dlg.ShowAndReturn(0) = Windows.Forms.DialogResult.OK Then
			RefreshGrid()
		End If
	End Sub

	Private Sub tbProp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbProp.Click
		ShowProp()
	End Sub

	Private Sub BannerProp()
		Dim bBuiltIn As Boolean
		Dim dlg As New frmDgn_Banner

		' The built-in flag comes from comparing the text of fixed column 3 with the localized
		' "yes" resource string, rather than from the BuiltIn column used by BannerAuth. The
		' banner id comes from cell 0.
		bBuiltIn = IIf(grd.Text(grd.CurrentRowIndex, 3) = ResourceControl.LoadResString("R60032", "是"), True, False)

		If dlg.ShowAndReturn(frmDgn_Banner.CESEnum_BannerOpType.Prop, grd.CurrentRow.Cells(0).Value, bBuiltIn, True) = Windows.Forms.DialogResult.OK Then
			RefreshGrid()
		End If
	End Sub


	Private Sub MapProp(ByVal type As Integer)

		Try
			If grd.CurrentRow Is Nothing Then
				Return
			End If

			Dim bDgn As Boolean

			' The map id is read from grid column 2 and reloaded through cESMapRepo. The auth
			' dialog therefore receives the stored map, not the grid values.
			Dim mapId As Integer = grd.Text(grd.CurrentRowIndex, 2)
			Dim mapOne As cESMap = New cESMap
			Dim bodbc As New cESMapRepo
			bodbc.Connect(g_newConnState)

			mapOne = bodbc.GetOne(mapId)
			' A repository error is reported through ErrNumber instead of an exception, so it is
			' checked before the dialog opens.
			If bodbc.ErrNumber <> 0 Then
				ErrorControl.EchoError(bodbc.ErrNumber, bodbc.ErrDescription, Me.Parent.Text)
				Return
			End If


			' The Dgn column text is converted implicitly to Boolean. A non-boolean value throws,
			' and the Catch below shows it with code -1.
			bDgn = grd.Text(grd.CurrentRowIndex, m_oState.Dgn)
			Dim authinfo As frmDgn_MapAuth = New frmDgn_MapAuth
			If authinfo.ShowAndReturn(mapOne, type, bDgn) = Windows.Forms.DialogResult.OK Then
				RefreshGrid()
			End If

		Catch ex As Exception
			ErrorControl.EchoError(-1, ex.Message, Me.Parent.Text)
		End Try
	End Sub

	Private Sub tbAuth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbAuth.Click
		ShowAuth()
	End Sub
	Private Sub BannerAuth()
		Dim b_dgn As Boolean
		Dim bBuiltIn As Boolean
		Dim dlg As New frmDgn_Banner

		If grd.CurrentRow Is Nothing Then
			Return
		End If

		bBuiltIn = grd.Text(grd.CurrentRowIndex, m_oState.BuiltIn)
		b_dgn = grd.Text(grd.CurrentRowIndex, m_oState.Dgn)
		' The dialog result is ignored, so the grid is not reloaded after an authority change.
		dlg.ShowAndReturn(frmDgn_Banner.CESEnum_BannerOpType.Auth, grd.Text(grd.CurrentRowIndex, m_oState.Id), bBuiltIn, b_dgn)
	End Sub

	Private Sub tbDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDelete.Click
		DeleteItem()
	End Sub

	Private Sub DeleteItem()
		' The flag is reset before dispatch so that only a delete routine that removed a row
		' triggers the RefreshGrid below. Node types with no matching case do nothing.
		m_bDeleteData = False
		Try
			Select Case m_oState.NodType
				Case 21
					BannerDelete()
				Case 20
					MapDelete()

				Case 0, 1, 2
					DeleteTmp()
				Case 3
					DeleteStd()
				Case 5
					DeleteAutoId()
				Case 6
					DeleteDropdown()
				Case 8
					DeleteTree()
				Case 7
					DeleteList()
				Case 9
					DeleteStd2dBarcode()
				Case 13
					DeleteDataType()
				Case 17
					DeleteView()
				Case 22, 25, 26, 27
					DeleteCaxWriter()
				Case 24
					DeleteMbFunc()
			End Select

			If m_bDeleteData Then
				RefreshGrid()
			End If
		Catch ex As Exception
			' This catches exceptions that the delete routines do not handle themselves, such as
			' CInt failing on a non-numeric Id cell.
			ErrorControl.EchoError(ex, -1)
		End Try
	End Sub

	Private Sub DeleteCaxWriter()
	End Sub
	Private Sub DeleteMbFunc()
		Dim iId As Integer
		' Function deletion requires a login feature level of 2 or more, and otherwise returns
		' silently.
		If CInt(g_newConnState.loginInfo.feature) < 2 Then
			Return
		End If

		Dim ofunc As New EsMbFunc
		ofunc.Connect(g_newConnState)

		Dim crow As DataGridViewRow
		Dim sDel As String
		Dim ids As New Dictionary(Of DataGridViewRow, Integer)
		sDel = ""
		For Each crow In grd.SelectedRows
			' Each name is prepended to the list. Selecting A, then B, then C builds "A", then "B,
			' A", then "C, B, A".
			sDel = grd.Text(crow.Index, m_oState.Name) + IIf(sDel = "", sDel, ", " & sDel)
			' The ids are read before any row is removed, as a removal moves the rows after it.
			ids(crow) = grd.Text(crow.Index, m_oState.Id)
		Next
		If ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(50211), sDel), ErrorControl.QuestionStyle(), ResourceControl.LoadResString("14")).Equals(DialogResult.No) Then
			Return
		End If

		' Deletion stops at the first repository failure. Rows already removed stay removed, and
		' m_bDeleteData stays True so the grid is still refreshed.
		For Each crow In grd.SelectedRows
			iId = ids(crow)

			If Not ofunc.Delete(iId) Then
				ErrorControl.EchoError(ofunc.Err)
				Return
			End If
			grd.Rows.Remove(crow)
			m_bDeleteData = True
		Next
	End Sub

	Private Sub DeleteStd2dBarcode()
		' The key is read from the Id column and the display name comes from GetProp. The
		' confirmation shows the name, while the key overload deletes by id.
		Dim sKey As String = grd.Text(grd.CurrentRowIndex, m_oState.Id)
		Dim iType As String = ""
		Dim sName As String = ""
		GetProp(iType, sName, 1)

		If ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(50211), sName), ErrorControl.QuestionStyle(), ResourceControl.LoadResString("14")).Equals(DialogResult.No) Then
			Return
		End If

		DeleteStd2dBarcode(CInt(sKey))
	End Sub

	''' <summary>
	''' This overload performs no confirmation and is also used by DeleteStd after it has asked. It
	''' removes whichever row is current, so the current row must still be the deleted item.
	''' </summary>
	Private Sub DeleteStd2dBarcode(ByVal iStdId As Integer)
		Dim obar As New ESStd2dBarCodeRepo
		obar.Connect(g_newConnState)
		If Not obar.Delete(iStdId) Then
			ErrorControl.EchoError(obar)
			Return
		End If
		grd.Rows.RemoveAt(grd.CurrentRowIndex)
		m_bDeleteData = True
	End Sub

	''' <summary>
	''' A data domain is deleted by its name, not by an id.
	''' </summary>
	Private Sub DeleteDataType()
		Dim obj As New ESDataDomainRepo
		On Error GoTo ErrorHandler

		Dim dataDomainName As String

		dataDomainName = grd.Text(grd.CurrentRowIndex, m_oState.Name)

		If ErrorControl.EchoMsg(ResourceControl.LoadResString(26015) & dataDomainName & "?", ErrorControl.QuestionStyle(), ResourceControl.LoadResString("14")).Equals(DialogResult.Yes) Then
			obj.Connect(g_newConnState)
			If Not obj.Delete(dataDomainName) Then
				' A repository failure is turned into an Err.Raise so the handler below reports
				' it. Resume ExitProc then skips the row removal, leaving m_bDeleteData False.
				Err.Raise(obj.ErrNumber, , obj.ErrDescription)
			End If
			grd.Rows.RemoveAt(grd.CurrentRowIndex)
			m_bDeleteData = True
		End If

ExitProc:
		obj = Nothing
		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, "")
		Resume ExitProc
	End Sub

	Private Sub DeleteView()
		Dim iViewId As Integer
		Dim obj As New ESDBViewRepo
		On Error GoTo ErrorHandler

		' The view is deleted by its Id column, while the confirmation shows its Name column.
		' Failure follows the same Err.Raise path as DeleteDataType.
		iViewId = grd.Text(grd.CurrentRowIndex, m_oState.Id)

		If ErrorControl.EchoMsg(ResourceControl.LoadResString(26015) & grd.Text(grd.CurrentRowIndex, m_oState.Name) & "?", ErrorControl.QuestionStyle(), ResourceControl.LoadResString("14")).Equals(DialogResult.Yes) Then
			obj.Connect(g_newConnState)
			If Not obj.Delete(iViewId) Then
				Err.Raise(obj.ErrNumber, , obj.ErrDescription)
			End If
			grd.Rows.RemoveAt(grd.CurrentRowIndex)
			m_bDeleteData = True
		End If

ExitProc:
		obj = Nothing
		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, "")
		Resume ExitProc
	End Sub

	Private Sub DeleteStd()
		Dim iStdId As Integer
		If grd.RowCount = 0 Then
			Return
		End If

		' This test relies on the enum's numeric order placing the table and view types at or
		' below StdView, so neither can be deleted here.
		If CType(grd.Text(grd.CurrentRowIndex, m_oState.StdType), CESEnum_StdType) <= CESEnum_StdType.StdView Then
			Return
		End If

		If ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(50211), grd.Text(grd.CurrentRowIndex, m_oState.Name)), ErrorControl.QuestionStyle(), ResourceControl.LoadResString("14")).Equals(DialogResult.No) Then
			Return
		End If

		' Confirmation happens once here, before dispatch. The key overloads called below do not
		' ask again.
		iStdId = grd.Text(grd.CurrentRowIndex, m_oState.Id)
		Select Case CType(grd.Text(grd.CurrentRowIndex, m_oState.StdType), CESEnum_StdType)
			Case CESEnum_StdType.StdAutoId
				DeleteAutoId(iStdId)
			Case CESEnum_StdType.StdDropdown
				DeleteDropdown(iStdId)
			Case CESEnum_StdType.StdTree
				DeleteTree(iStdId)
			Case CESEnum_StdType.StdList
				DeleteList(iStdId)
			Case CESEnum_StdType.StdBarcode
				DeleteStd2dBarcode(iStdId)
		End Select
	End Sub

	''' <summary>
	''' The AutoId, Dropdown, Tree and List pairs share one pattern. The parameterless form reads
	''' the key and name and asks for confirmation, and the key form deletes and removes the current
	''' row.
	''' </summary>
	Private Sub DeleteAutoId()
		Dim sKey As String = grd.Text(grd.CurrentRowIndex, m_oState.Id)
		Dim iType As String = ""
		Dim sName As String = ""
		GetProp(iType, sName, 1)

		If ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(50211), sName), ErrorControl.QuestionStyle(), ResourceControl.LoadResString("14")).Equals(DialogResult.No) Then
			Return
		End If

		DeleteAutoId(CInt(sKey))
	End Sub
	Private Sub DeleteAutoId(ByVal key As Integer)
		Dim obj As New ESStdAutoIdRepo
		On Error GoTo ErrorHandler

		obj.Connect(g_newConnState)
		' On failure the handler shows the error and Resume ExitProc skips the row removal, so the
		' grid keeps the row and m_bDeleteData stays False.
		If Not obj.Delete(key) Then
			Err.Raise(obj.ErrNumber, , obj.ErrDescription)
		End If
		grd.Rows.RemoveAt(grd.CurrentRowIndex)
		m_bDeleteData = True

ExitProc:
		obj = Nothing
		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, "")
		Resume ExitProc
	End Sub

	Private Sub DeleteDropdown()
		Dim sKey As String = grd.Text(grd.CurrentRowIndex, m_oState.Id)
		Dim iType As String = ""
		Dim sName As String = ""
		GetProp(iType, sName, 1)

		If ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(50211), sName), ErrorControl.QuestionStyle(), ResourceControl.LoadResString("14")).Equals(DialogResult.No) Then
			Return
		End If

		DeleteDropdown(CInt(sKey))
	End Sub

	Private Sub DeleteDropdown(ByVal key As Integer)
		Dim std As New ESStdDropdown
		Dim std1 As New ESStdDropdownRepo
		On Error GoTo ErrorHandler

		std1.Connect(g_newConnState)
		' A failed delete is raised as an error, so the row is kept and no refresh is requested.
		If Not std1.Delete(key) Then
			Err.Raise(std1.ErrNumber, , std1.ErrDescription)
		End If
		grd.Rows.RemoveAt(grd.CurrentRowIndex)
		m_bDeleteData = True

ExitProc:
		std = Nothing
		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, "")
		Resume ExitProc
	End Sub

	Private Sub DeleteTree()
		Dim sKey As String = grd.Text(grd.CurrentRowIndex, m_oState.Id)
		Dim iType As String = ""
		Dim sName As String = ""
		GetProp(iType, sName, 1)

		If ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(50211), sName), ErrorControl.QuestionStyle(), ResourceControl.LoadResString("14")).Equals(DialogResult.No) Then
			Return
		End If

		DeleteTree(CInt(sKey))
	End Sub

	Private Sub DeleteTree(ByVal key As Integer)
		Dim tree As New ESStdTreeRepo
		On Error GoTo ErrorHandler

		tree.Connect(g_newConnState)
		' A failed delete is raised as an error, so the row is kept and no refresh is requested.
		If Not tree.Delete(key) Then
			Err.Raise(tree.ErrNumber, , tree.ErrDescription)
		End If
		grd.Rows.RemoveAt(grd.CurrentRowIndex)
		m_bDeleteData = True

ExitProc:
		tree = Nothing
		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, "")
		Resume ExitProc
	End Sub

	Private Sub DeleteList()
		Dim sKey As String = grd.TExt(grd.currentRowIndex, m_oState.Id)
		Dim iType As String = ""
		Dim sName As String = ""
		GetProp(iType, sName, 1)

		If ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString(50211), sName), ErrorControl.QuestionStyle(), ResourceControl.LoadResString("14")).Equals(DialogResult.No) Then
			Return
		End If

		DeleteList(CInt(sKey))
	End Sub

	Private Sub DeleteList(ByVal key As Integer)
		Dim list As New ESStdListRepo
		On Error GoTo ErrorHandler

		list.Connect(g_newConnState)
		' A failed delete is raised as an error, so the row is kept and no refresh is requested.
		If Not list.Delete(key) Then
			Err.Raise(list.ErrNumber, , list.ErrDescription)
		End If
		grd.Rows.RemoveAt(grd.CurrentRowIndex)
		m_bDeleteData = True

ExitProc:
		list = Nothing
		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, "")
		Resume ExitProc
	End Sub

	Private Sub BannerDelete()
		Dim bid As Integer
		Dim bodbc As cESBannerRepo

		On Error GoTo ErrorHandler

		' Confirmation is asked before the current row is checked. The banner id is then taken
		' from cell 0.
		If ErrorControl.EchoMsg(ResourceControl.LoadResString("R60093", "确定删除？"), ErrorControl.QuestionStyle()).Equals(DialogResult.No) Then
			Return
		End If

		bodbc = New cESBannerRepo
		bodbc.Connect(g_newConnState)
		bid = CInt(grd.CurrentRow.Cells(0).Value)
		If Not bodbc.Delete(bid) Then
			Err.Raise(bodbc.ErrNumber, , bodbc.ErrDescription)
		End If

		' The grid is reloaded here and m_bDeleteData is not set, so DeleteItem does not refresh a
		' second time.
		RefreshGrid()
ExitProc:
		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, "uo_Dgn.bannerDelete")
		Resume ExitProc
	End Sub


	Private Sub MapDelete()
		Dim bid As Integer
		Dim bodbc As cESMapRepo

		On Error GoTo ErrorHandler

		' Unlike BannerDelete, this checks the current row before asking. The map id is read from
		' cell 1.
		If grd.CurrentRow Is Nothing Then
			Return
		End If

		If ErrorControl.EchoMsg(ResourceControl.LoadResString("R60093", "确定删除？"), ErrorControl.QuestionStyle()).Equals(DialogResult.No) Then
			Return
		End If

		bid = CInt(grd.CurrentRow.Cells(1).Value)

		bodbc = New cESMapRepo
		bodbc.Connect(g_newConnState)
		If Not bodbc.Delete(bid) Then
			Err.Raise(bodbc.ErrNumber, , bodbc.ErrDescription)
		End If

		RefreshGrid()
ExitProc:
		Exit Sub
ErrorHandler:
		ErrorControl.EchoError(Err.Number, Err.Description, "uo_Dgn.mapDelete")
		Resume ExitProc
	End Sub

	Private Sub tbSortUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSortUp.Click
		' Only banner nodes (type 21) can be reordered. The first row cannot move up.
		Select Case m_oState.NodType
			Case 21
				If grd.CurrentRow Is Nothing Then
					Return
				End If

				If grd.CurrentRowIndex = 0 Then
					Return
				End If

				grd.UpRow()
				' Enabling the save button marks the order as changed but unsaved.
				tbSortSave.Enabled = True
		End Select
	End Sub

	Private Sub tbSortDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbSortDown.Click
		Select Case m_oState.NodType
			Case 21
				If grd.CurrentRow Is Nothing Then
					Return
				End If

				' The last row, at index RowCount - 1, cannot move down.
				If grd.CurrentRowIndex = grd.RowCount - 1 Then
					Return
				End If

				grd.DownRow()
				tbSortSave.Enabled = True
		End Select
	End Sub

	Private Sub NewTmp()
		Dim grpid As Integer = 0
		' A class node named like "N2_15" yields group 15 from the text after the underscore. Any
		' other node creates the template in group 0.
		If tv.CurrentNode.Name.StartsWith("N" & 2) Then
			grpid = tv.CurrentNode.Name.Split("_")(1)
		End If

		CesControl.NewTmp(grpid)
		ModUIPubDef.g_fCaxMain.RemoveTabPageFirstSelect(4)
	End Sub

	Private Sub NewQry()
		Dim grpid As Integer = 0
		' The group id is parsed from the node name as in NewTmp, so "N2_15" opens the query
		' editor for group 15.
		If tv.CurrentNode.Name.StartsWith("N" & 2) Then
			grpid = tv.CurrentNode.Name.Split("_")(1)
		End If

		If CMControl.EditQry(grpid) Then
			RefreshNode_()
		End If
	End Sub

	Private Sub NewSMQry()
		' The editor is called with 0 and False, and a successful result refreshes the tree node.
		If CMControl.EditSMQry(0, False) Then
			RefreshNode_()
		End If
	End Sub

	''' <summary>The class of the selected class node (NewQry's "N2_<id>"), 0 for any other node: where
	''' CMControl.EditSMQry puts a new SMS query, so that RefreshNode_ lists it.</summary>
	Friend Function NodeClassId() As Integer
		' When the node type is 2, ItemKey must hold an integer for CInt to succeed. A key of "7"
		' returns class 7.
		Return If(m_oState.NodType = 2, CInt(m_oState.ItemKey), 0)
	End Function

	Private Sub mWorkFlow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mWorkFlow.Click
		ShowWorkFlow()
	End Sub

	Private Sub ShowWorkFlow()
		Dim tmpKey As String = ""
		Dim tmpName As String = ""

		Dim sMsg As String
		Dim sRcName As String

		' GetProp supplies the selected template's key and name. An empty key means nothing usable
		' is selected, so the workflow is not opened.
		GetProp(tmpKey, tmpName, 1)
		If tmpKey = "" Then
			Return
		End If

		' The workflow opens only when IsTmpClosed returns True for the template.
		If Not IsTmpClosed(tmpKey) Then
			Return
		End If

		sRcName = ""
		' When forms of this template are checked out, the warning names the filler from sRcName.
		' Answering No cancels before the workflow opens.
		If TmpHasCheckoutRC(tmpKey, sRcName) Then
			sMsg = ResourceControl.LoadResString("R61206", "有用户正在填报此模板的表单，修改模板可能会造成该用户填报的数据错误，是否继续？")
			sMsg &= ResourceControl.LoadResString("R29455", "填报人为:") & sRcName
			If ErrorControl.EchoMsg(sMsg, MessageBoxButtons.YesNo).Equals(DialogResult.No) Then
				Return
			End If
		End If

		CMControl.ShowWorkFlow(tmpKey, tmpName)
	End Sub
End Class
End Namespace
