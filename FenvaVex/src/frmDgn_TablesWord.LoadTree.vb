' Loads the data tables of one template library into a table grid and a tree, and edits grouping
' and sort settings for them. On load the form connects its repositories, reads the tables through
' GetTables, builds and fills grdTable, then builds the tree in the grid's row order and clicks
' the first node. The group grid buttons and the sort combo boxes all call ChangeOn, and the group
' grid handlers also refresh AdjustBtnState. On closing, CheckChanged offers to save pending tab
' edits, and if any save occurred the library version is incremented before the form may close.
Imports ESCommon.Keys
Imports ESMsgCodes
Imports ESBasic.Models.印品.模板
Imports ESCommon.数据字典
Imports ESBasic.Component
Imports ESCommon.数据字典.DB
Imports ESCommon.印品
Imports ESCommon.模板库
Imports ESBasic.Object.SearchBox

Namespace FenvaVex
Partial Friend Class frmDgn_TablesWord
	Inherits BaseDialogForm

	''' <summary>
	''' 显示数据字典
	''' </summary>
	''' <param name="rtId">当前选项的模板库Id</param>
	''' <remarks></remarks>
	Public Overloads Function ShowAndReturn(rtId As String) As DialogResult
		' The id must be stored before the base call shows the form, because the Load handler
		' reads m_sRtId through GetTables and SetForm_GrdTable.
		m_sRtId = rtId
		Return MyBase.ShowAndReturn()
	End Function

	''' <summary>
	''' Fills m_oTabs and m_oRtts for the current library; Load runs it before InitGrdTable, which
	''' reads m_oTabs.
	''' </summary>
	Private Sub GetTables()
		'向repo发布条件
		Dim oCon As New CESType_FilterTable
		oCon.rtId = m_sRtId
		m_oTabs = m_oTabRepo.GetAll(oCon, True, True, False)
		m_oRtts = m_oRtRepo.GetRtTablesOnRt(m_sRtId)
	End Sub

	'=========================================================================
	'   以下是树对象
	'=========================================================================
	'将所有的数据表加到表节点下，并建立分支
	Private Sub ShowTree()
		' The tree is rebuilt from empty, with one root node (id 0) that has an empty parent key.
		Call tv.Clear()
		AddNode(CESEnum_tvType.Tables, 0, ResourceControl.LoadResString("R35939", "全部表"), "", "", False)

		Dim i As Integer
		' Rows are walked in grid order, so the tree follows the grid's sort by Num; the value in
		' column 1 of each row is the key looked up in m_oTabs.
		For i = 0 To grdTable.RowCount - 1
			AddTableToTree(m_oTabs.Item(grdTable.Text(i, 1)))
		Next

	End Sub

	Private Sub AddTableToTree(ByRef t As ESDBTableWord)
		Dim teKey As String
		AddNode(CESEnum_tvType.Table, t.Id, t.Name, "", "", True)
		' The table node and its three children all use t.Id, so NodeKey must combine type and id
		' to keep their keys distinct.
		teKey = NodeKey(CESEnum_tvType.Table, t.Id)
		AddNode(CESEnum_tvType.Flds, t.Id, ResourceControl.LoadResString("R35940", "字段"), teKey, "", False)
		AddNode(CESEnum_tvType.Grp, t.Id, ResourceControl.LoadResString("R35941", "分类显示"), teKey, "", False)
		AddNode(CESEnum_tvType.Ord, t.Id, ResourceControl.LoadResString("R35942", "默认排序"), teKey, "", False)

		Call tv.GetNode(teKey).Expand()

		' False here because the field node was just created and has no children to clear.
		Call AddColToTree(t, False)
	End Sub

	Private Sub AddColToTree(ByRef t As ESDBTableWord, Optional ByVal bDelete As Boolean = False)
		Dim teKey As String
		Dim f As ESDBFieldWord
		Dim i As Integer
		Dim nodeFld As TreeNode	'字段节点
		Dim nodeDel As TreeNode	'当前删除节点

		'-----------------------------------------------------------------
		'  将所有字段加到字段节点下
		'-----------------------------------------------------------------
		teKey = NodeKey(CESEnum_tvType.Flds, t.Id)
		' When rebuilding, every existing child of the field node is removed first so fields are
		' not listed twice.
		If bDelete = True Then
			nodeDel = tv.GetNode(teKey).Nodes(0)
			Do While Not nodeDel Is Nothing
				nodeFld = nodeDel
				' The next sibling is captured before the current node is removed, since it cannot
				' be reached from a removed node.
				nodeDel = nodeFld.NextNode
				Call tv.Remove(nodeFld.Name)
			Loop
			nodeFld = Nothing
			nodeDel = Nothing
		End If

		For i = 0 To t.Fields.Count - 1
			f = t.Fields.Item(i)
			AddNode(CESEnum_tvType.Fld, f.Id, f.Name, teKey, "", False)
			f = Nothing
		Next

	End Sub

	'=========================================================================
	'   以下是分组、排序控件的事件响应
	'=========================================================================
	Private Sub CboGrpNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		ChangeOn()
	End Sub

	Private Sub CboGrpOrdType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
		' Picking the first entry (index 0) does not raise ChangeOn; any later entry does.
		If sender.SelectedIndex > 0 Then
			ChangeOn()
		End If
	End Sub

	Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
		' A new group row is appended with the pair 0 and 1 and counts as a change.
		grdGrp.RowCount = grdGrp.RowCount + 1
		grdGrp.SetRow(grdGrp.RowCount - 1, 0, 1)
		AdjustBtnState()
		ChangeOn()
	End Sub

	Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
		' The last remaining row is never deleted; it is reset to the 0 and 1 pair instead, so the
		' group grid keeps at least one row.
		If grdGrp.RowCount = 1 Then
			grdGrp.SetRow(0, 0, 1)
			btnRemove.Enabled = False
			ChangeOn()
		Else
			grdGrp.Rows.Remove(grdGrp.CurrentRow)
			AdjustBtnState()
			ChangeOn()
		End If
	End Sub

	Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
		Call grdGrp.UpRow(-1)
		AdjustBtnState()
		ChangeOn()
	End Sub

	Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
		Call grdGrp.DownRow(-1)
		AdjustBtnState()
		ChangeOn()
	End Sub

	Private Sub grdGrp_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdGrp.CellEndEdit
		ChangeOn()
		AdjustBtnState()
	End Sub

	Private Sub AdjustBtnState()
		'按钮状态的调整
		If grdGrp.RowCount = 1 And grdGrp.Text(0, 1) = "0" And grdGrp.Text(0, 2) = "1" Then
			btnRemove.Enabled = False
		Else
			btnRemove.Enabled = True
		End If

		' Up is disabled on the first row; with 3 rows and row 1 current both Up and Down are
		' enabled, and with row 2 current only Down turns off.
		If grdGrp.RowCount = 1 Or grdGrp.CurrentRowIndex = 0 Then
			btnUp.Enabled = False
		Else
			btnUp.Enabled = True
		End If

		If grdGrp.RowCount = 1 Or grdGrp.RowCount = 0 Or grdGrp.CurrentRowIndex = grdGrp.RowCount - 1 Then
			btnDown.Enabled = False
		Else
			btnDown.Enabled = True
		End If
	End Sub

	Private Sub grdGrp_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGrp.SelectionChanged
		AdjustBtnState()
	End Sub

	Private Sub CboOrdNo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _cboOrdNo_1.SelectedIndexChanged, _cboOrdNo_2.SelectedIndexChanged, _cboOrdNo_3.SelectedIndexChanged
		ChangeOn()
	End Sub

	Private Sub CboOrdType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _cboOrdType_1.SelectedIndexChanged, _cboOrdType_2.SelectedIndexChanged, _cboOrdType_3.SelectedIndexChanged
		ChangeOn()
	End Sub

	Private Sub frmDgn_Tables_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			m_oTabRepo = New ESDBTableWordRepo
			Call m_oTabRepo.Connect(ModUIPubDef.g_newConnState, "", "")
			m_oRtRepo = New ESRtTableWordRepo
			Call m_oRtRepo.Connect(ModUIPubDef.g_newConnState, "", "")
			m_oDba = DBHelper.CreateDba(ModUIPubDef.g_newConnState, "")
			Dim i As Integer
			' Clears the captions of the first three tab pages and places the tab control just
			' below the toolbar tb.
			For i = 0 To 2
				tabs.TabPages(i).Text = ""
			Next
			tabs.Top = tb.Height

			InitGrdFld_SetDataTypeCbo()

			InitToolBar()
			' Order matters: the tables must be read before the grid is filled, and the grid
			' filled before ShowTree reads its rows.
			GetTables()
			InitGrdTable()
			ShowTree()
			ClickTvByKey(0)	'激活第1个
			' Set only after the grid, tree and first node click are done.
			m_bMonitorChange = True
			InitForm_SearchBox()

		Catch ex As Exception
			' Any failure skips the rest of the setup steps and is reported through ErrorControl
			' with the form title.
			ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)

		End Try
	End Sub

	Private Sub InitGrdTable()
		Dim g As Ocx11.MyGrid
		g = grdTable
		g.ClearCols()
		Call g.AddCol(ResourceControl.LoadResString("R35943", "表名"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.Text, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
		Call g.AddCol(ResourceControl.LoadResString("R35945", "已创建"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, False, False, "", DataGridViewImageCellLayout.Normal)
		Call g.AddCol(ResourceControl.LoadResString("R35946", "样式"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
		Call g.AddCol(ResourceControl.LoadResString("R35949", "隐藏"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
		' The last three columns have width 0 and carry the table id, the old name and the Num
		' sort value.
		Call g.AddCol("tableId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
		Call g.AddCol("oldName", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
		Call g.AddCol("Num", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

		' Emptied before SetForm_GrdTable resizes it to the table count.
		g.RowCount = 0
		g.Columns(g.ColumnIndex(2)).ReadOnly = True

		g = Nothing

		SetForm_GrdTable()
	End Sub

	'将获取的数据显示到表格grdTable上
	Private Sub SetForm_GrdTable()
		Dim sKey As String
		Dim i, iCount As Integer

		Dim oRtTableRepo As ESRtTableWordRepo
		Dim oRtts As ESRtTablesWord

		' A separate repository is opened here and the library's table settings are read again
		' instead of reusing m_oRtts.
		oRtTableRepo = New ESRtTableWordRepo
		Call oRtTableRepo.Connect(ModUIPubDef.g_newConnState, "", "")
		oRtts = oRtTableRepo.GetRtTablesOnRt(m_sRtId)

		Dim oRtt As ESRtTableWord
		Dim oTab As ESDBTableWord

		sKey = ""
		iCount = m_oTabs.Count
		If grdTable.CurrentRowIndex >= 0 Then
			' Remembers the selected row's key so the same table can be selected again after the
			' rows are rebuilt and sorted.
			sKey = grdTable.Text(grdTable.CurrentRowIndex, 5)
		End If
		With grdTable
			.RowCount = iCount
			For i = 0 To iCount - 1
				oTab = m_oTabs.Item(i)
				oRtt = oRtts.Item(oTab.Name)
				' Each row's settings are found by table name; the style caption uses resource "R"
				' & (35981 + Style - 1), so Style 1 gives R35981 and Style 3 gives R35983.
				Call .SetRow(i, oTab.Name, oTab.Created, ResourceControl.LoadResString("R" & (35981 + oRtt.Style - 1)), oRtt.Hidden, oTab.Id, oTab.Name, oRtt.Num)
				oTab = Nothing
			Next i

			Call grdTable.AutoResizeColumns()
			Call .Sort("Num", SortOrder.Ascending)

			If sKey <> "" Then
				' Re-selects the remembered row; with nothing remembered, the first row is chosen
				' only when no table is current yet.
				.SelectedRow(.FindRow(5, sKey, 0))
			Else
				If m_oTab Is Nothing And m_oTabs.Count > 0 Then .SelectedRow(0)
			End If

			If .RowCount > 0 AndAlso Not (.CurrentRow Is Nothing) Then
				' Moves the current cell to column 2, which InitGrdTable made read-only.
				.CurrentCell = .CurrentRow.Cells(2)
			End If
		End With
	End Sub

	Private Function GrdTable_GetKey() As String
		Dim i As Integer = grdTable.CurrentRowIndex
		' Returns an empty key when the grid has no current row.
		If i = -1 Then
			GrdTable_GetKey = ""
		Else
			GrdTable_GetKey = grdTable.Text(i, 5)
		End If
	End Function

	Private Sub frmDgn_Tables_FormClosing(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Dim oTmpRepo As ESTmpWordRepo
		If m_oTabs.Count = 0 Then Return
		' Passing False for bResetTab means declining the save never calls ResetTab while closing.
		Call CheckChanged(False, False)

		If m_bSaveOccured Then
			oTmpRepo = New ESTmpWordRepo
			Call oTmpRepo.Connect(ModUIPubDef.g_newConnState, "", "")
			If oTmpRepo.IncrementVer(m_sRtId) = False Then
				ErrorControl.EchoError(oTmpRepo.ErrNumber, oTmpRepo.ErrDescription, Me.Text, True, 0)
				' If the version cannot be incremented, the error is shown and closing is
				' cancelled so the form stays open.
				e.Cancel = True
				Return
			End If
		End If
	End Sub

	Private Sub CheckChanged(ByVal focusTabChanged As Boolean, ByRef bResetTab As Boolean)
		Dim sMsg As String

		If m_bChangedOnTab Then
			sMsg = ResourceControl.LoadResString("R35951", "修改了 @ ,要保存吗?")
			' GetErrMsg fills the "@" in the prompt with the name GetChgedTypeName returns.
			sMsg = ErrorControl.GetErrMsg(sMsg, GetChgedTypeName())
			If MsgBox(sMsg, MsgBoxStyle.YesNo, ResourceControl.LoadResString("R14")).Equals(MsgBoxResult.Yes) Then
				Call SaveChgOnTabs()
			Else
				' Answering No resets the tab only when the caller allows it and either the focus
				' tab did not change or tab 2 is selected; for example False, True with tab 1
				' selected skips the reset.
				If bResetTab AndAlso (Not focusTabChanged Or tabs.SelectedIndex = 2) Then ResetTab()
			End If
		End If
	End Sub
End Class
End Namespace
