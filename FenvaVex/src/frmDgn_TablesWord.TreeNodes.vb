' Manages the table designer's tree of tables and fields, its tab pages, its toolbar and its
' grids. Tree node keys pack a node type and a record id into one string, built by NodeKey and
' split by SplitNodeKey_. The selected tab, grid selection and current node type decide which
' toolbar buttons are enabled. Deleting a table or field first goes through the repositories, then
' updates m_oTabs, m_oTab and m_oRtts, removes the tree node and grid row, and reselects a parent
' node. Control edits call ChangeOn to mark unsaved work.
Namespace FenvaVex
Partial Friend Class frmDgn_TablesWord
	Inherits BaseDialogForm
	
	'¶¨µ±Ç°×´Ì¬
	
	'¶¨ÊÇ·ñ¼àÊÓ±ä»¯
	'¶¨ÊÇ·ñ·¢Éú¹ý±£´æ²Ù×÷
	'¶¨¿Í»§¶Ë²ÙÊ±µÄ¶ÔÏó
	'¶¨Â·ÓÉ±ÊÊÇ·ñÓÃ
	
	' ÒÔÏÂÊÇUI³£Á¿¶¨Òå
	
	Private Enum CESEnum_Fld
		''' <summary>
		''' Column indexes of the field grid, read through grdFld.Text(row, column); numbering
		''' starts at 1.
		''' </summary>
		FldName = 1
		DataType = 2
		StdName = 3
		Hidden = 4
		StdId = 5
		InnerType = 6
		FldId = 7
		BaseType = 8
		OldName = 9
	End Enum
	''' <summary>
	''' Tree node kinds. NodeKey writes the numeric value into each node key, so changing a value
	''' changes the keys that are built and parsed.
	''' </summary>
	Private Enum CESEnum_tvType
		Tables = 0
		Table = 1
		Flds = 2
		Fld = 3
		Grp = 4
		Ord = 5
	End Enum
	
	''' <summary>
	''' Tab page indexes, compared with tabs.SelectedIndex; ShowTab assumes they run 0 to 4.
	''' </summary>
	Private Enum CESEnum_TabName
		Table = 0
		Flds = 1
		All = 2
		Grp = 3
		Ord = 4
	End Enum
	
	''' <summary>
	''' Column indexes of the table grid; DeleteTable matches rows on the TableId column.
	''' </summary>
	Private Enum CESEnum_Table
		TableName = 1
		Created = 2
		Style = 3
		Hidden = 4
		TableId = 5
		OldTabName = 6
		Num = 7
	End Enum
	
	''' <summary>
	''' Holds the current tree selection; CheckTbrCreate reads NodType from m_oState.
	''' </summary>
	Private Structure StateSet
		Public NodType As CESEnum_tvType
		Public NodKey As String
		Public ItemKey As String
		Public ItemText As String
	End Structure
    '----------------------------------------------------------------
	Private Sub CheckTbrCreate(Optional ByRef oTab As ESDBTableWord = Nothing)
		' Create and unCreate are only updated on the root or a table node; on other node kinds
		' they keep their previous state.
		If m_oState.NodType = CESEnum_tvType.Tables Or m_oState.NodType = CESEnum_tvType.Table Then
			If oTab Is Nothing Then
				' oTab is ByRef, so a caller that passed Nothing gets back the table that
				' GetNowTab found.
				oTab = GetNowTab
			End If
			If oTab Is Nothing Then Exit Sub
			' The two buttons are always opposite: a created table offers only unCreate.
			tb.Items.Item("create").Enabled = (Not oTab.Created)
			tb.Items.Item("unCreate").Enabled = oTab.Created
		End If
	End Sub
	
	'ÅÐ¶Ï¹¤¾ßÀ¸deleteÊÇ·ñÈ¨ÏÞ
	Private Sub CheckTbrDelete()
		' On the fields page, delete needs at least two fields, so the last field of a table
		' cannot be deleted. Other pages leave the button as it is.
		If tabs.SelectedIndex = CESEnum_TabName.All Then
			tb.Items.Item("delete").Enabled = (m_oTabs.Count > 0)
		ElseIf tabs.SelectedIndex = CESEnum_TabName.Flds Then 
			tb.Items.Item("delete").Enabled = (m_oTab.Fields.Count > 1)
		End If
	End Sub
	
	'¶¨Ñ¡ÔñÒ³
	Private Sub ShowTab(ByVal index As Integer, ByVal focusTabChanged As Boolean, ByVal tableName As String)
		Dim i As Integer
		
		' Pending edits are checked before the page switch, and ChangeOff runs afterwards so the
		' switch itself is not counted as an edit.
		CheckChanged(focusTabChanged, True)
		
		ChangeOff()
		' The target page is shown and selected before the others are hidden, so a page stays
		' visible throughout the switch.
		tabs.TabPages.Item(index).Visible = True
		tabs.SelectedIndex = index
		For i = 0 To 4
			If i <> index Then
				tabs.TabPages.Item(i).Visible = False
			End If
		Next 
		
		' The current table is reloaded by name only when focus moved and a name was given;
		' otherwise m_oTab stays as it was.
		If focusTabChanged And tableName <> "" Then
			m_oTab = m_oTabs.Item(tableName)
			SetForm_TableInfo(m_oTab, True)
		End If
	End Sub
	
	'¶¨ÖØÐÂ×°Ïî
	Private Sub ResetTab()
		' Reloads whichever page is selected from the in-memory objects; an unknown index only
		' shows a message.
		If tabs.SelectedIndex = CESEnum_TabName.All Then
			InitGrdTable()
		ElseIf tabs.SelectedIndex = CESEnum_TabName.Table Then 
			SetForm_TableInfo(m_oTab, False)
		ElseIf tabs.SelectedIndex = CESEnum_TabName.Flds Then 
			SetForm_InitTabFlds(m_oTab)
		ElseIf tabs.SelectedIndex = CESEnum_TabName.Ord Then 
			SetForm_TabOrdBy()
		ElseIf tabs.SelectedIndex = CESEnum_TabName.Grp Then 
			' Group data comes from the route table in m_oRtts keyed by the current table's name.
			SetForm_TabGrp(m_oRtts.Item(m_oTab.Name))
		Else
			MsgBox(ResourceControl.LoadResString("R35952"))
		End If
	End Sub
	
	Private Sub CheckTbrUpDown()
		If tabs.SelectedIndex = CESEnum_TabName.All Then
			CheckCmd(grdTable)
			CheckTbrCreate()
		ElseIf tabs.SelectedIndex = CESEnum_TabName.Flds Then 
			CheckCmd(grdFld)
		End If
	End Sub
	
	'¶È¹¤¾ßÀ¸up/down
	Private Sub CheckCmd(ByRef grd As Ocx11.MyGrid)
		With grd
			' With fewer than two rows, both buttons are off. Example: 5 rows with rows 0 to 1
			' selected gives up disabled (first is 0) and down enabled (last 1 < 4).
			If .RowCount <= 1 Then
				tb.Items.Item("up").Enabled = False
				tb.Items.Item("down").Enabled = False
			Else
				tb.Items.Item("up").Enabled = (.FristSelectedRowIndex > 0)
				tb.Items.Item("down").Enabled = (.LastSelectedRowIndex < .RowCount - 1)
			End If
		End With
	End Sub
	
	'¶Ä²»Í¬ÀàÐÍtv½ÚµãÈ¡Í¬ÀàÐÍicoÃû³Æ
	Private Function NodeIcon(ByRef tp As CESEnum_tvType) As String
		Dim sTmp As String
		
		' Root, group and order nodes fall to Case Else and share the folder icon with the fields
		' node.
		Select Case tp
			Case CESEnum_tvType.Table
				sTmp = "table"
			Case CESEnum_tvType.Flds
				sTmp = "folder"
			Case CESEnum_tvType.Fld
				sTmp = "field"
			Case Else
				sTmp = "folder"
		End Select
		NodeIcon = sTmp
	End Function
	
	Private Sub AddNode(ByVal tp As CESEnum_tvType, Optional ByVal key As String = "", Optional ByVal txt As String = "", Optional ByVal fnodeKey As String = "", Optional ByVal icon As String = "", Optional ByVal expand As Boolean = False)
		Dim sTmp As String
		' An explicit icon name overrides the default for the node kind.
		If icon <> "" Then
			sTmp = icon
		Else
			sTmp = NodeIcon(tp)
		End If
		' The expand flag is passed as the string "True" or "False".
		tv.AddNode(NodeKey(tp, key), txt, fnodeKey, sTmp, CStr(expand), False, False, False, Nothing)
	End Sub
	
	Private Function NodeKey(ByVal tp As CESEnum_tvType, Optional ByVal realKey As String = "") As String
		Dim sTmp As String
		' Example: Fld with key "12" gives "N3_12"; Tables with no key gives "N0", and with key
		' "0" gives "N0_0".
		sTmp = "N" & CStr(tp)
		If realKey <> "" Then
			sTmp = sTmp & "_" & realKey
		End If
		NodeKey = sTmp
	End Function
	
	Private Sub SplitNodeKey_(ByVal tvKey As String, ByRef tp As CESEnum_tvType, ByRef realKey As String)
		Dim iPos As Integer
		Dim sTmp As String
		' Splits at the first underscore only, so "N3_12_a" gives type 3 and key "12_a"; with no
		' underscore the key is empty. The type is the text after the leading "N".
		iPos = InStr(1, tvKey, "_")
		If iPos > 0 Then
			sTmp = Mid(tvKey, 1, iPos - 1)
			realKey = Mid(tvKey, iPos + 1)
		Else
			sTmp = tvKey
			realKey = ""
		End If
		tp = CInt(Mid(sTmp, 2))
	End Sub
	
	Private Sub InitToolBar()
        ' Each entry is a comma-separated list of toolbar item names, for indexes 0 to 5.
        m_arrToolbar(0) = "save:0,prop,flds,up,down,delete,create:0,unCreate:0"
        m_arrToolbar(1) = "save:0,flds,delete,create:0,unCreate:0"
        m_arrToolbar(2) = "save:0,up,down,delete"
        m_arrToolbar(3) = "save:0,up,down,delete"
        m_arrToolbar(4) = "save:0"
        m_arrToolbar(5) = "save:0"
    End Sub
	
	Private Sub DeleteItem()
		Dim oTab As ESDBTableWord
		Dim iTab As Integer
		
		' With no current field row, the index is negative and row 0 is used instead.
		If tabs.SelectedIndex = CESEnum_TabName.Flds Then
			Dim curRow As Integer
			curRow = grdFld.CurrentRowIndex
			If curRow < 0 Then curRow = 0
			DeleteFlds(grdFld.Text(curRow, CESEnum_Fld.FldName), CInt(grdFld.Text(curRow, CESEnum_Fld.FldId)))
		Else
			oTab = GetNowTab()
			iTab = oTab.Id
			DeleteTable(oTab.Name)
		End If
		' The flag is set after either branch returns.
		m_bSaveOccured = True
	End Sub
	
	'Éµ³ýÒ»¸ö±í?°üÀ¨±í¶ÔÏó,Â·ÓÉ±íºÍ×Ö¶Î¶ÔÏó.³ýÁËÉ¾³ýµÄÃ»Ì«¶àÒâÒå,²»ÖªµÀÉ¾³ýÁË¸ÃÊ²?ÃÀî
	Private Function DeleteTable(ByVal name As String) As Boolean
		On Error GoTo ErrHandler
		
		Dim tabId As Integer
		Dim rttoRepo As ESRtTableWordRepo
		Dim tabfo As ESDBTableWord
		
		' An unknown name shows a message and returns False without touching the database.
		tabfo = m_oTabs.Item(name)
		
		If tabfo Is Nothing Then
			EchoMsg(ResourceControl.LoadResString("R35957"))
			Exit Function
		End If
		
		' Answering No ends the call before any repository work.
		If EchoMsg(ErrMsg(35978, name), QuestionStyle, ResourceControl.LoadResString(14)).Equals(System.Windows.Forms.DialogResult.No) Then
			Exit Function
		End If
		
		tabId = tabfo.Id
		
		' The route table is deleted before the table record. A failure in either raises to
		' ErrHandler, which reports it and skips CommitTrans.
		rttoRepo = New ESRtTableWordRepo
		rttoRepo.Connect(g_newConnState, "", "")
		If Not rttoRepo.Delete(m_sRtId, m_oDba, m_oRtts.Item(tabfo.Name)) Then
			Err.Raise(rttoRepo.ErrNumber, , rttoRepo.ErrDescription)
		End If
		
		If Not m_oTabRepo.Delete(tabfo.Id) Then
			Err.Raise(m_oTabRepo.ErrNumber, , m_oTabRepo.ErrDescription)
		End If
		
		m_oDba.CommitTrans()
		
		' The in-memory collections, tree and grid change only after the commit has succeeded.
		DeleteTable = True
		
		m_oTabs.Remove(name)
		m_oTab = Nothing
		
		' The node key uses the id captured before the table was removed from m_oTabs.
		tv.Remove(NodeKey(CESEnum_tvType.Table, CStr(tabId)))
		
		Dim i As Integer
		' With no tables left, the grid is emptied. Otherwise only the first row whose TableId
		' matches is removed.
		If m_oTabs.Count = 0 Then
			grdTable.RowCount = 0
		Else
			For i = 0 To grdTable.RowCount - 1
				If grdTable.Text(i, CESEnum_Table.TableId) = tabId Then
					grdTable.Rows.RemoveAt(i)
					Exit For
				End If
			Next 
		End If
		' Selects the root node, whose key here is "N0_0".
		ClickTvByKey(NodeKey(CESEnum_tvType.Tables, CStr(0)))
		Exit Function
		
ErrHandler: 
		EchoError(Err.Number, Err.Description, "", True, 0)
	End Function
	
	'Éµ³ý×Ö¶Î
	Private Sub DeleteFlds(ByVal fldNames As String, ByVal fldId As Integer)
		On Error GoTo ErrHandler
		
		Dim rttoRepo As ESRtFieldWordRepo
        Dim objRepo As ESDBFieldWordRepo
		Dim oRtTable As ESRtTableWord
		Dim oDBFD As ESDBFieldWord
		Dim name As String
		Dim i As Integer
		
		' A current table is required, because the field, its route table and the refreshed pages
		' are all found through m_oTab.
		If m_oTab Is Nothing Then
			EchoMsg(ResourceControl.LoadResString("R35957"))
			Exit Sub
		End If
		
		If EchoMsg(ErrMsg(35979, fldNames), QuestionStyle, ResourceControl.LoadResString(14)).Equals(System.Windows.Forms.DialogResult.No) Then
			Exit Sub
		End If
		
		objRepo = New ESDBFieldWordRepo
		objRepo.Connect(g_newConnState, "", "")
		' The field record is deleted by table id and field id. The route field is deleted
		' afterwards by its own id, looked up by the field name.
		If Not objRepo.Delete(m_oTab.Id, CStr(fldId)) Then
			Err.Raise(objRepo.ErrNumber, , objRepo.ErrDescription)
		End If
		
		name = m_oTab.Name
		' The field is read from m_oTab before GetTables reloads the collections, because the
		' reloaded table no longer holds it.
		oDBFD = m_oTab.Fields.ItemById(fldId)
		oRtTable = m_oRtts.Item(m_oTab.Name)
		rttoRepo = New ESRtFieldWordRepo
		rttoRepo.Connect(g_newConnState, "", "")
		rttoRepo.Delete(oRtTable, CStr(oRtTable.Fields.Item(oDBFD.Name).Id), oDBFD.Name)
		
		' GetTables replaces the table objects, so m_oTab is fetched again by the saved name.
		GetTables()
		m_oTab = m_oTabs.Item(name)
		tv.Remove(NodeKey(CESEnum_tvType.Fld, CStr(fldId)))
		
		
		' An empty field list clears the grid. Otherwise the row whose FldId matches is removed.
		If m_oTab.Fields.Count = 0 Then
			grdFld.RowCount = 0
		Else
			For i = 0 To grdFld.RowCount - 1
				If grdFld.Text(i, CESEnum_Fld.FldId) = fldId Then
					grdFld.Rows.RemoveAt(i)
					Exit For
				End If
			Next 
		End If
		
		' Reselects the table's fields folder, then rebuilds the order and group pages from the
		' route table.
		ClickTvByKey(NodeKey(CESEnum_tvType.Flds, CStr(m_oTab.Id)))
        SetForm_InitTabOrd(m_oRtts.Item(m_oTab.Name))
        SetForm_initTabGrp(m_oRtts.Item(m_oTab.Name))
		Exit Sub
		
ErrHandler: 
		EchoError(Err.Number, Err.Description, "", True, 0)
	End Sub
	
	'ÖØ¶¨ÖÃ½Úã?¸ü?±íÏÔÖ¾£°£¨true/false£±
	Private Sub RefreshNode_(Optional ByVal key As String = "")
        Dim node As System.Windows.Forms.TreeNode

        ' With no key, the tree's current node is used. A missing node leaves the selection
        ' unchanged.
        If key = "" Then
            node = tv.CurrentNode
        Else
            node = tv.Nodes(key)
        End If

        If Not (node Is Nothing) Then
            tv.SelectedNode = node
            node.Expand()
        End If
	End Sub
    '--------------------------------------------------------------------------------
    'Öðµã¿Ø¼þÏìÓ¦´úÂë·ÖÀà
    '-------------------------------------------------------------------------------
    '´¦Àíµã¿Ø¼þtxtTableName_TextChanged
    Private Sub txtTableName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTableName.TextChanged
        ChangeOn()
    End Sub
    '´¦Àíµã¿Ø¼þgrdFld_SelectionChanged
    Private Sub grdFld_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdFld.SelectionChanged

        CheckTbrUpDown()
    End Sub
    '´¦Àíµã¿Ø¼þgrdFld_DragDrop
    Private Sub grdFld_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdFld.DragDrop
        ChangeOn()
    End Sub
    '´¦Àíµã¿Ø¼þgrdFld_SelectedIndexChanged
    Private Sub grdFld_SelectedIndexChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal itemData As Object, ByVal text As String) Handles grdFld.SelectedIndexChanged

        ' Only a change in the DataType column is passed to SetDataType_, together with the
        ' current row.
        If columnIndex = CESEnum_Fld.DataType Then
            SetDataType_(grdFld.CurrentRowIndex, text)


        End If
    End Sub

    Private Sub InitForm_SearchBox()
        SearchBoxFlds.Grid = grdFld
        SearchBoxTables.Grid = grdTable
    End Sub
    '´¦Àíµã¿Ø¼þgrdFld_popup
    Private Sub grdFld_popup(ByVal ender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grdFld.popup

        Dim iStdId As Integer
        Dim sStdName As String
        ' Pending edits are checked before a standard can be picked, but only while save is
        ' enabled.
        If tb.Items.Item("save").Enabled Then
            CheckChanged(False, True)
        End If

        If e.ColumnIndex = CESEnum_Fld.StdName Then
            ' BaseType may hold a number or a name. The value 6 and the text esBaseTypePic both
            ' block setting a standard.
            If IsNumeric(grdFld.Text(e.RowIndex, CESEnum_Fld.BaseType)) Then
                If grdFld.Text(e.RowIndex, CESEnum_Fld.BaseType) = 6 Then
                    EchoMsg(ResourceControl.LoadResString("R21308", "此数据项不允许设置数据规范。"))
                    Exit Sub
                End If
            ElseIf grdFld.Text(e.RowIndex, CESEnum_Fld.BaseType) = "esBaseTypePic" Then 
                EchoMsg(ResourceControl.LoadResString("R21308", "此数据项不允许设置数据规范。"))
                Exit Sub
            End If
            ' An empty StdId cell is treated as 0.
            iStdId = CInt(IIf(grdFld.Text(e.RowIndex, CESEnum_Fld.StdId) = "", 0, grdFld.Text(e.RowIndex, CESEnum_Fld.StdId)))
            sStdName = ""
            ' The grid is updated only when SetFldStd returns True; stdId and stdName come back
            ' ByRef.
            If SetFldStd(iStdId, sStdName) Then
                grdFld.Text(e.RowIndex, CESEnum_Fld.StdName) = sStdName
                grdFld.Text(e.RowIndex, CESEnum_Fld.StdId) = iStdId
            End If
        End If
    End Sub
    '´¦Àíµã¿Ø¼þgrdFld_popClear
    Private Sub grdFld_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdFld.popClear
        ' Only a non-empty StdName cell leads to clearing, after the user confirms.
        If grdFld.RowCount = 0 Then Exit Sub
        If grdFld.Text(rowIndex, columnIndex) <> "" Then
            ' ÒÔÏÂ¶Ô×ÖµäÓò¶ÔÏóÇå³ý±ê×¼
            If columnIndex = CESEnum_Fld.StdName Then
                Dim oFld As ESDBFieldWord
                Dim sFldName As String
                If System.Windows.Forms.MessageBox.Show(ResourceControl.LoadResString("21315", "是否清除数据规范?"), ResourceControl.LoadResString("R14", "提示"), System.Windows.Forms.MessageBoxButtons.OKCancel) = System.Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If

                ' The field is found through the OldName column, so the lookup still works if the
                ' name cell has been edited.
                sFldName = grdFld.Text(rowIndex, CESEnum_Fld.OldName)
                oFld = m_oTab.Fields.Item(sFldName)
                Dim objRepo As ESDBFieldWordRepo
                objRepo = New ESDBFieldWordRepo
                objRepo.Connect(g_newConnState, "", "")
                If Not objRepo.RemoveStds(oFld.Id) Then
                    Err.Raise(objRepo.ErrNumber, , objRepo.ErrDescription)
                End If
                ' m_bMonitorChange is off while the cells and field object are cleared, and is
                ' turned back on afterwards.
                m_bMonitorChange = False
                grdFld.Text(rowIndex, CESEnum_Fld.StdId) = ""
                grdFld.Text(rowIndex, CESEnum_Fld.StdName) = ""

                oFld.StdId = 0
                oFld.StdName = ""
                oFld.StdType = 0
                m_bMonitorChange = True
            End If
        End If
    End Sub

    Private Function SetFldStd(ByRef stdId As Integer, ByRef stdName As String) As Boolean
        Dim iStdType As Integer
        Dim sFilter As String
        Dim sTypes As String = ""
        sFilter = ""
        AppItemToList(CStr(1), sTypes, ",", False)
        AppItemToList(CStr(3), sTypes, ",", False)
        AppItemToList(CStr(4), sTypes, ",", False)
        ' The result and the chosen id and name come straight from CMControl.SelectStds.
        SetFldStd = CMControl.SelectStds(False, False, stdId, stdName, iStdType, sTypes, sFilter)
    End Function
    '´¦Àíµã¿Ø¼þoptHidden_CheckedChanged
    Private Sub optHidden_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHidden.CheckedChanged
        ' ChangeOn runs only when Hidden is chosen for a route table that is currently visible.
        If sender.Checked Then

            Dim oRttableWord As ESRtTableWord = m_oRtts.Item(m_oTab.Name)
            If Not oRttableWord.Hidden Then

                ChangeOn()
            End If
        End If
    End Sub
    '´¦Àíµã¿Ø¼þoptVisible_CheckedChanged
    Private Sub optVisible_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optVisible.CheckedChanged
        ' The mirror of optHidden: ChangeOn runs only when Visible is chosen for a route table
        ' that is currently hidden.
        If sender.Checked Then

            Dim oRttableWord As ESRtTableWord = m_oRtts.Item(m_oTab.Name)
            If oRttableWord.Hidden Then

                ChangeOn()
            End If
        End If
    End Sub

End Class
End Namespace
