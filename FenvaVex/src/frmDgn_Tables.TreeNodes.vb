' Drives the table designer's tree, tab pages, toolbar and menus. Selecting a node decodes its key
' into a node type and item id, picks one of five tab pages, and reloads table details when the
' selection moves to a different table. It then rebuilds the context menus and toolbar from
' per-type key strings that InitPopMenu_Tree fills. Tree keys are built by NodeKey and split back
' by SplitNodeKey_. Edits to text boxes and grids call ChangeOn, and m_bMonitorChange is switched
' off while pages are refilled in code. Deleting a table or field goes through m_oRepo first; the
' collections, tree nodes and grid rows are updated afterwards.
Imports System.Windows.Forms.TreeNode
Imports Microsoft.VisualBasic.Constants
Imports System.ComponentModel
Imports Ocx11


Namespace FenvaVex
Partial Friend Class frmDgn_Tables
    Inherits BaseDialogForm

#Region "================================= 事件 ================================= "
    '---------------------------------------------------------------------------
    '【tv_AfterSelect】单击节点
    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        ' Holds the type of the node selected before this one, so that stepping from a field back
        ' to its own fields folder can skip refilling the page.
        Dim nodTpOld As frmDgn_Tables.CESEnum_tvType
        Dim nodTp As frmDgn_Tables.CESEnum_tvType
        Dim nodName As String = ""
        Dim nodTxt As String = ""
        ' Ten menu items, filled first from the action drop-down and then from the tree pop-up, so
        ' that one filtered key list can be applied to both menus.
        Dim arrMnuName(9) As ToolStripMenuItem
        Dim blnOtherTable As Boolean

        Try
            ' Stops the right panel from painting while the tab switch and refill run; the Finally
            ' block resumes painting even after a caught exception.
            DrawingControl.SuspendDrawing(SplitContainer1.Panel2)
            nodTpOld = m_oState.NodType

            ' Keeps control events raised by filling the page from counting as user edits; it is
            ' set back to True at the end of the Try block.
            m_bMonitorChange = False

            nodTxt = e.Node.Text

            ' Decodes keys built by NodeKey. For example, "N3_17" gives node type 3 and nodName
            ' "17", and "N3" gives an empty nodName.
            SplitNodeKey_(e.Node.Name, nodTp, nodName)
            m_oState.NodType = nodTp  '当前节点类型
            m_oState.NodKey = e.Node.Name
            m_oState.ItemKey = nodName
            m_oState.ItemText = nodTxt

            Dim nPageIdx As Integer
            Dim sTabName As String = ""
            ' -1 means leave the current tab page as it is.
            nPageIdx = -1  '定位到Tab

            ' Node types map to pages: Tables 2, Table 0, Flds 1, Grp 3, Ord 4. The table name
            ' comes from the node itself or from an ancestor, depending on the node's depth.
            If nodTp = frmDgn_Tables.CESEnum_tvType.Tables Then '单击到tables
                nPageIdx = 2
                '打开表单页时，重置搜索框
                SearchBoxTables.Reset()
            ElseIf nodTp = frmDgn_Tables.CESEnum_tvType.Table Then
                nPageIdx = 0
                sTabName = e.Node.Text
            ElseIf nodTp = frmDgn_Tables.CESEnum_tvType.Flds Then '单击到flds
                nPageIdx = 1
                sTabName = e.Node.Parent.Text
                '打开表单页时，重置搜索框
                SearchBoxFlds.Reset()
            ElseIf nodTp = frmDgn_Tables.CESEnum_tvType.Fld Then
                ' A field node sits under a fields folder, which sits under the table node, so the
                ' table name is the grandparent's text. If page 1 is already showing, the page is
                ' left unchanged.
                sTabName = e.Node.Parent.Parent.Text
                If tabs.SelectedIndex = 1 Then
                Else
                    nPageIdx = 1
                End If
            ElseIf nodTp = frmDgn_Tables.CESEnum_tvType.Grp Then
                nPageIdx = 3
                sTabName = e.Node.Parent.Text
            ElseIf nodTp = frmDgn_Tables.CESEnum_tvType.Ord Then
                nPageIdx = 4
                sTabName = e.Node.Parent.Text
            End If
            ' blnOtherTable is set only when a table name was found and differs from m_oTab, or
            ' when no table is loaded yet. For the Tables node the name is empty, so it stays
            ' False.
            If sTabName <> "" Then
                '不是表节点，判断是否同一张表
                If m_oTab Is Nothing Then
                    blnOtherTable = True
                ElseIf m_oTab.Name <> sTabName Then
                    blnOtherTable = True
                End If
            End If
            ' A field node clicked while page 1 is open would otherwise skip ShowTab, which would
            ' leave the previous table's fields in the grid.
            If nodTp = frmDgn_Tables.CESEnum_tvType.Fld And nPageIdx = -1 And blnOtherTable Then  '选择另一表的字段，转到基本信息，强行刷新
                nPageIdx = 1
            End If
            ' 如果左侧树一直点 字段 下的一个个字段 就不刷新界面；点别的刷
            If nodTpOld = frmDgn_Tables.CESEnum_tvType.Fld And nodTp = frmDgn_Tables.CESEnum_tvType.Flds And Not blnOtherTable Then
                nPageIdx = -1
            End If

            If nPageIdx >= 0 Then
                ' blnOtherTable tells ShowTab whether it must load the table named sTabName.
                ShowTab(nPageIdx, blnOtherTable, sTabName)
            End If

            If nodTp = frmDgn_Tables.CESEnum_tvType.Fld Then
                ' Moves the fields grid to the row whose id matches the selected field node.
                SetRow_GrdFldById(nodName)
            End If

            arrMnuName(0) = _mnuTreePop_0
            arrMnuName(1) = _mnuTreePop_1
            arrMnuName(2) = _mnuTreePop_2
            arrMnuName(3) = _mnuTreePop_3
            arrMnuName(4) = _mnuTreePop_4
            arrMnuName(5) = _mnuTreePop_5
            arrMnuName(6) = _mnuTreePop_6
            arrMnuName(7) = _mnuTreePop_7
            arrMnuName(8) = _mnuTreePop_8
            arrMnuName(9) = _mnuTreePop_9
            Dim keys2 As String
            ' A comma-separated list of menu entries for this node type. Entries are removed by
            ' replacing ",text," with ",", so an entry matches only when a comma stands on both
            ' sides of it.
            keys2 = m_arrTreePopup(m_oState.NodType)
            ' For a table node, which entry is dropped depends on whether the toolbar's "create"
            ' button is enabled. One more entry is dropped when there are no tables.
            If nodTp = frmDgn_Tables.CESEnum_tvType.Table Then
                If tb.Items("create").Enabled = False Then
                    keys2 = Replace(keys2, "," & LoadResString("R35907") & ",", ",")
                Else
                    keys2 = Replace(keys2, "," & LoadResString("R35763") & ",", ",")
                End If
                If m_oTabs.Count <= 0 Then
                    keys2 = Replace(keys2, "," & LoadResString("R35954") & ",", ",")
                End If
            End If
            If nodTp = frmDgn_Tables.CESEnum_tvType.Fld Then
                ' For a field node, the same entry is dropped when the table has fewer than two
                ' fields.
                If m_oTab.Fields.Count < 2 Then
                    keys2 = Replace(keys2, "," & LoadResString("R35954") & ",", ",")
                End If
            End If

            ' The same filtered list is applied to the action drop-down here and to the tree
            ' pop-up below; each call passes that menu's own item count.
            AdjustMenu(keys2, arrMnuName, mnuTreeAction.DropDownItems.Count)

            arrMnuName(0) = mnuTreePop0
            arrMnuName(1) = mnuTreePop1
            arrMnuName(2) = mnuTreePop2
            arrMnuName(3) = mnuTreePop3
            arrMnuName(4) = mnuTreePop4
            arrMnuName(5) = mnuTreePop5
            arrMnuName(6) = mnuTreePop6
            arrMnuName(7) = mnuTreePop7
            arrMnuName(8) = mnuTreePop8
            arrMnuName(9) = mnuTreePop9
            AdjustMenu(keys2, arrMnuName, mnuTreeMenu.Items.Count)

            ' Applies the toolbar string for this node type; AdjustToolBar then corrects it for
            ' the current page.
            AdjustToolBar(m_arrToolbar(m_oState.NodType), tb)
            Dim sNames As String
            sNames = ""
            If nodTp = frmDgn_Tables.CESEnum_tvType.Flds Then
                '检测字段数据域是否存在
                Dim i As Integer, aDD As ESDataDomain
                ' Tables marked InLinkServer skip the data-domain check.
                If m_oTab.InLinkServer Then
                Else
                    ' Column 4 of each row is looked up as a key in m_oDDs. Rows whose domain is
                    ' not found add their column 2 text to sNames, and all of them are reported in
                    ' one message.
                    For i = 0 To grdFld.RowCount - 1
                        aDD = m_oDDs.Item(grdFld.Text(i, 4))
                        If aDD Is Nothing Then
                            AppItemToList(grdFld.Text(i, 2), sNames)
                        End If
                    Next
                    aDD = Nothing

                    If sNames <> "" Then
                        '提示数据域不存在
                        EchoMsg(ErrMsg(35994, sNames))
                    End If
                End If
                ' When multi-select is on, the multi-row menu state is recomputed after the
                ' toolbar has been set.
                If grdFld.ChkMultiSelect Then MultiMenuStatus()
            End If

            m_bMonitorChange = True
        Catch ex As Exception
            ' Any error while handling the click is reported under the caption "Click Node".
            EchoError(ex, -1, "Click Node", 0)
        Finally
            DrawingControl.ResumeDrawing(SplitContainer1.Panel2)
        End Try
    End Sub

    ''' <summary>
    ''' 调整工具条状态
    ''' </summary>
    ''' <param name="keys">保留使用(按钮:0:不可用,1:可用)，其他禁用：例keys = "flds,up:1,down:0; create:0,save:0,open"</param>
    ''' <param name="tb">工具条控件</param>
    ''' <remarks></remarks>
    Public Sub AdjustToolBar(ByVal keys As String, ByRef tb As ToolStrip)
        ' Every item is disabled first, and only the listed keys are enabled again. For example,
        ' "back,save:0,flds" enables back and flds and leaves save and all others disabled. With
        ' no tables, everything stays disabled.
        Dim vRtn() As String
        Dim isEnable As Boolean
        Dim k As Integer, n As Integer
        With tb
            For k = 0 To .Items.Count - 1
                .Items.Item(k).Enabled = False
            Next
            If m_oTabs.Count = 0 Then
                Exit Sub
            End If

            vRtn = Split(keys, ",")
            n = UBound(vRtn)
            For k = 0 To n
                Dim key As String = vRtn(k)
                isEnable = True
                ' An entry may carry ":value"; any value other than "0" enables the item, and a
                ' bare name enables it.
                If InStr(key, ":") > 0 Then
                    key = Split(vRtn(k), ":")(0)
                    isEnable = (Split(vRtn(k), ":")(1) <> "0")
                End If
                ' Each key must match the name of a toolbar item.
                With .Items(key)
                    .Enabled = isEnable
                End With
            Next
            ' These checks run after the list so that they can override it using the current page
            ' and the data.
            CheckTbrUpDown()
            CheckTbrCreate()
            CheckTbrDelete()
            MultiMenuStatus()
        End With
    End Sub

    '------------------------------------------------------------------------------------------------
    '【txtAlias_TextChanged】文本更改
    Private Sub txtAlias_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlias.TextChanged
        ' Edits to the alias, the table name, the sheet combo and the required box all call
        ' ChangeOn.
        ChangeOn()
    End Sub

    '------------------------------------------------------------------------------------------------
    '【txtTableName_TextChanged】文本更改
    Private Sub txtTableName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTableName.TextChanged
        ChangeOn()
    End Sub

    '【grid cell 的进入编辑事件】
    Private Sub grdFld_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grdFld.EditingControlShowing
        If Me.grdFld.CurrentCell.ReadOnly Then Exit Sub
    End Sub

    '【 grid 编辑完成】
    Private Sub grdFld_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFld.CellEndEdit
    End Sub


    Private Sub cboSheetName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSheetName.SelectedIndexChanged
        ChangeOn()
    End Sub

    Private Sub chkRequired_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRequired.CheckedChanged
        ChangeOn()
    End Sub

    Private Sub grdFld_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdFld.SelectionChanged
        ' Recomputes the up/down buttons whenever the fields grid selection moves.
        CheckTbrUpDown()
    End Sub
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Appends a row at the end and fills it through SetRow with 0 and 1, then refreshes the
        ' button states.
        Me.grdGrp.RowCount += 1
        Me.grdGrp.SetRow(Me.grdGrp.RowCount - 1, 0, 1)
        AdjustBtnState()
        ChangeOn()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' The last remaining row is reset through SetRow instead of being removed, so the group
        ' grid never becomes empty.
        If Me.grdGrp.RowCount = 1 Then
            Me.grdGrp.SetRow(0, 0, 1)
            '清空第一行，锁定删除按钮
            Me.btnRemove.Enabled = False
            ChangeOn()
        Else
            Me.grdGrp.Rows.Remove(Me.grdGrp.CurrentRow)
            AdjustBtnState()
            ChangeOn()
        End If

    End Sub
    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' Moves the current row; the button states are refreshed because the row may now be first
        ' or last.
        Me.grdGrp.UpRow()
        AdjustBtnState()
        ChangeOn()

    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Me.grdGrp.DownRow()
        AdjustBtnState()
        ChangeOn()

    End Sub

    Private Sub grdGrp_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdGrp.CellEndEdit
        ChangeOn()
        AdjustBtnState()
    End Sub

    ''' <summary>
    ''' 锁定/解锁 删除按钮
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AdjustBtnState()
        ' Remove is disabled only when the single remaining row is in the reset state, where
        ' column 1 is "0" and column 2 is "1".
        If Me.grdGrp.RowCount = 1 And Me.grdGrp.Text(0, 1) = CStr(0) And Me.grdGrp.Text(0, 2) = CStr(1) Then
            Me.btnRemove.Enabled = False
        Else
            Me.btnRemove.Enabled = True
        End If
        ' Up is off on the first row or when there is only one row; Down is off on the last row or
        ' when there are zero or one rows.
        If Me.grdGrp.RowCount = 1 Or Me.grdGrp.CurrentRowIndex = 0 Then
            Me.btnUp.Enabled = False
        Else
            Me.btnUp.Enabled = True
        End If
        If Me.grdGrp.RowCount = 1 Or Me.grdGrp.RowCount = 0 Or Me.grdGrp.CurrentRowIndex = Me.grdGrp.RowCount - 1 Then
            Me.btnDown.Enabled = False
        Else
            Me.btnDown.Enabled = True
        End If
    End Sub

    Private Sub grdGrp_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdGrp.SelectionChanged
        AdjustBtnState()
    End Sub

    Private Sub grdFld_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles grdFld.DragDrop
        ChangeOn()
    End Sub

    Private Sub grdFld_SelectedIndexChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal itemData As Object, ByVal text As String) Handles grdFld.SelectedIndexChanged
        ' Column 4 holds the data domain. Base types 1, 2, 3, 6 and 8 unlock columns 12 and 14.
        ' Any other type locks both and sets them to "False", so no stale True is kept.
        If columnIndex = 4 Then
            SetDataType_(rowIndex, text)
            If m_oDDs.Item(text).BaseType = CType(2, CESEnum_BaseType) OrElse m_oDDs.Item(text).BaseType = CType(1, CESEnum_BaseType) OrElse m_oDDs.Item(text).BaseType = CType(8, CESEnum_BaseType) OrElse m_oDDs.Item(text).BaseType = CType(3, CESEnum_BaseType) OrElse m_oDDs.Item(text).BaseType = CType(6, CESEnum_BaseType) Then
                grdFld.CellReadonly(rowIndex, 12) = False
                grdFld.CellReadonly(rowIndex, 14) = False
            Else
                grdFld.CellReadonly(rowIndex, 12) = True
                grdFld.Text(rowIndex, 12) = CStr(False)
                grdFld.CellReadonly(rowIndex, 14) = True
                grdFld.Text(rowIndex, 14) = CStr(False)
            End If
        End If
        If columnIndex = 13 Then
            ' Writes the chosen text from column 13 back into that cell.
            grdFld.Text(rowIndex, 13) = text
        End If
    End Sub
#End Region

#Region "================================= 函数 ================================= "

    '【AddNode】增加根节点
    Private Sub AddNode(ByVal tp As frmDgn_Tables.CESEnum_tvType, Optional ByVal key As String = "", Optional ByVal txt As String = "", Optional ByVal fnodeKey As String = "", Optional ByVal icon As String = "", Optional ByVal expand As Boolean = False)
        Dim sIcon As String = Nothing
        ' An explicit icon overrides the type's default icon. The same image is used for the
        ' normal and the selected state.
        If Not icon = "" Then sIcon = icon Else sIcon = NodeIcon(tp)
        tv.AddNode(NodeKey(tp, key), txt, fnodeKey, sIcon, sIcon, Nothing, expand)
    End Sub

    Private Sub ShowTab(ByVal index As Integer, ByVal focusTabChanged As Boolean, ByVal tableName As String)
        ' Pending changes are checked before the page switches; ChangeOff then stops the switch
        ' itself from marking the form as changed.
        CheckChanged(focusTabChanged)
        ChangeOff()
        Me.tabs.TabPages(index).Visible = True
        Me.tabs.SelectedIndex = index
        ' Assumes exactly five pages (0 to 4). The target page is made visible before the others
        ' are hidden.
        For i As Integer = 0 To 4
            If i <> index Then Me.tabs.TabPages(i).Visible = False
        Next
        ' The table is loaded only when the selection moved to another table and a name was given;
        ' otherwise m_oTab is kept.
        If focusTabChanged And Not tableName = "" Then
            m_oTab = m_oTabs.Item(tableName)
            SetForm_TableInfo(m_oTab)
        End If
    End Sub

    '重置当前标签
    Private Sub ResetTab()
        ' Uses the same page indices as tv_AfterSelect to reload the open page. Any other index
        ' shows a message instead.
        If tabs.SelectedIndex = 2 Then
            InitGrdTable()
        ElseIf tabs.SelectedIndex = 0 Then
            SetForm_TableInfo(m_oTab, False)
        ElseIf tabs.SelectedIndex = 1 Then
            SetForm_InitTabFlds(m_oTab)
        ElseIf tabs.SelectedIndex = 4 Then
            SetForm_TabOrdBy()
        ElseIf tabs.SelectedIndex = 3 Then
            SetForm_TabGrp(m_oTab)
        Else
            MsgBox(LoadResString("R35952"))
        End If

    End Sub

    '检查工具条是否可用
    Private Sub CheckTbrUpDown()
        ' The up/down checks cover only the tables page (2) and the fields page (1). The tables
        ' page also updates create/unCreate.
        If Me.tabs.SelectedIndex = 2 Then
            Me.CheckCmd(Me.grdTable)
            CheckTbrCreate()
        ElseIf Me.tabs.SelectedIndex = 1 Then
            Me.CheckCmd(Me.grdFld)
        End If
    End Sub

    '检查删除相关按钮是否可用
    Private Sub CheckTbrDelete()
        If Me.tabs.SelectedIndex = 2 Then
            ' On the fields page, delete and link need more than one field, which matches
            ' DeleteFlds refusing to remove every field.
            Me.tb.Items("delete").Enabled = m_oTabs.Count > 0
            Me.tb.Items("refInfo").Enabled = m_oTabs.Count > 0
        ElseIf Me.tabs.SelectedIndex = 1 Then
            Me.tb.Items("link").Enabled = m_oTab.Fields.Count > 1
            Me.tb.Items("delete").Enabled = m_oTab.Fields.Count > 1
            Me.tb.Items("refInfo").Enabled = m_oTab.Fields.Count > 0
            Me.tb.Items("prop").Enabled = m_oTab.Fields.Count > 0
        End If
    End Sub

    '【CheckTbrCreate】检查工具条是否可用
    Private Sub CheckTbrCreate(Optional ByRef oTab As ESRtTable = Nothing)
        ' Only the Tables and Table nodes affect create/unCreate, which mirror the table's Created
        ' flag. With no current table, both keep their state.
        If m_oState.NodType = frmDgn_Tables.CESEnum_tvType.Tables Or m_oState.NodType = frmDgn_Tables.CESEnum_tvType.Table Then
            If oTab Is Nothing Then oTab = GetNowTab()
            If oTab Is Nothing Then Exit Sub
            Me.tb.Items("create").Enabled = Not oTab.Created
            Me.tb.Items("unCreate").Enabled = oTab.Created
        End If
    End Sub

    '【CheckCmd】检查工具条是否可用
    Private Sub CheckCmd(ByRef grd As MyGrid)
        ' Leaves up/down unchanged while the grid is in multi-select mode.
        If grd.ChkMultiSelect Then Exit Sub
        With grd
            If .RowCount <= 1 Then
                Me.tb.Items("up").Enabled = False
                Me.tb.Items("down").Enabled = False
            Else
                ' For example, with 5 rows and rows 0–1 selected, up is disabled and down is
                ' enabled.
                Me.tb.Items("up").Enabled = (.FristSelectedRowIndex > 0)
                Me.tb.Items("down").Enabled = (.LastSelectedRowIndex < .RowCount - 1)
            End If
        End With
    End Sub

    '【NodeIcon】节点图标
    Private Function NodeIcon(ByRef tp As frmDgn_Tables.CESEnum_tvType) As String
        ' Tables and any other unlisted type fall to Case Else and get the folder icon.
        Select Case tp
            Case frmDgn_Tables.CESEnum_tvType.Table : Return "table"
            Case frmDgn_Tables.CESEnum_tvType.Flds : Return "folder"
            Case frmDgn_Tables.CESEnum_tvType.Fld : Return "field"
            Case frmDgn_Tables.CESEnum_tvType.Grp : Return "folder"
            Case frmDgn_Tables.CESEnum_tvType.Ord : Return "folder"
            Case Else : Return "folder"
        End Select
    End Function

    '【NodeKey】获取树上节点标识 
    Private Function NodeKey(ByVal tp As frmDgn_Tables.CESEnum_tvType, Optional ByVal realKey As String = "") As String
        ' Concatenates the enum's numeric value. For example, type 3 with realKey "17" gives
        ' "N3_17"; with no realKey it gives "N3".
        Dim sKey As String = "N" & tp
        If Not realKey = "" Then
            sKey = sKey & "_" & realKey
        End If
        Return sKey
    End Function

    '【SplitNodeKey】根据节点key解析出tvKey对应的类型和ID
    Private Sub SplitNodeKey_(ByVal tvKey As String, ByRef tp As frmDgn_Tables.CESEnum_tvType, ByRef realKey As String)
        Dim p As Integer
        Dim typeCD As String
        ' Splits at the first underscore only, so an id may itself contain underscores.
        p = InStr(1, tvKey, "_")
        If p > 0 Then
            typeCD = Mid(tvKey, 1, p - 1)
            realKey = Mid(tvKey, p + 1)
        Else
            typeCD = tvKey
            realKey = ""
        End If
        ' Drops the leading "N" and converts the remaining digits to the node type.
        tp = Mid(typeCD, 2)
    End Sub

    '初始化表层树的弹出菜单（工具条不初始化）
    Private Sub InitPopMenu_Tree()
        ' Grp and Ord share the Flds menu string. The toolbar strings use AdjustToolBar's "name"
        ' or "name:0/1" syntax.
        m_arrTreePopup(frmDgn_Tables.CESEnum_tvType.Table) = LoadResString("R35975")
        m_arrTreePopup(frmDgn_Tables.CESEnum_tvType.Flds) = LoadResString("R35976")
        m_arrTreePopup(frmDgn_Tables.CESEnum_tvType.Fld) = LoadResString("R35977")
        m_arrTreePopup(frmDgn_Tables.CESEnum_tvType.Grp) = LoadResString("R35976")
        m_arrTreePopup(frmDgn_Tables.CESEnum_tvType.Ord) = LoadResString("R35976")
        m_arrToolbar(frmDgn_Tables.CESEnum_tvType.Tables) = "back:0,save:0,prop,flds,up,down,refInfo,delete,create:0,unCreate:0"
        m_arrToolbar(frmDgn_Tables.CESEnum_tvType.Table) = "back,save:0,flds,refInfo,delete,create:0,unCreate:0"
        m_arrToolbar(frmDgn_Tables.CESEnum_tvType.Flds) = "back,save:0,prop,link,up,down,refInfo,delete"
        m_arrToolbar(frmDgn_Tables.CESEnum_tvType.Fld) = "back,save:0,prop,link,up,down,refInfo,delete"
        m_arrToolbar(frmDgn_Tables.CESEnum_tvType.Grp) = "back,save:0"
        m_arrToolbar(frmDgn_Tables.CESEnum_tvType.Ord) = "back,save:0"
    End Sub


    '【DeleteItem】删除表中数据
    '说  明：检查是否可删除和对表结构的影响后的删除，删除表或者字段
    Private Sub DeleteItem()
        Dim row As Integer
        ' On the fields page, the checked rows supply ids (column 17) and names (column 19).
        ' Without multi-select, the current row is used, falling back to row 0.
        If Me.tabs.SelectedIndex = 1 Then
            If grdFld.ChkMultiSelect Then
                Dim ids As New List(Of Integer)
                Dim nms As New List(Of String)
                Dim i As Integer
                For i = 0 To grdFld.RowCount - 1
                    If grdFld.Checked(i) Then
                        ids.Add(grdFld.Text(i, 17))
                        nms.Add(grdFld.Text(i, 19))
                    End If
                Next

                DeleteFlds(String.Join(",", nms.ToArray), ids.ToArray)
            Else
                row = grdFld.CurrentRowIndex
                If row < 0 Then row = 0
                DeleteFlds(grdFld.Text(row, 19), grdFld.Text(row, 17))
            End If
        Else
            Dim oTab As ESRtTable
            Dim tableId As Integer
            oTab = GetNowTab()
            tableId = oTab.Id
            ' The table id is recorded in m_sDeleteTabIds only when DeleteTable reports success.
            ' m_bSaveOccured is set either way.
            If DeleteTable(oTab.Name) Then AppItemToList(tableId, m_sDeleteTabIds)
        End If
        m_bSaveOccured = True
    End Sub

    '【DeleteTable】删除表
    Private Function DeleteTable(ByVal name As String) As Boolean
        ' Returns False when the table is missing, when the user answers No, or on an error. True
        ' is set only after m_oRepo.Delete succeeds.
        On Error GoTo errH
        Dim oTab As ESRtTable
        Dim tableId As Integer
        Dim i As Integer
        oTab = m_oTabs.Item(name)
        If oTab Is Nothing Then
            EchoMsg(LoadResString("R35957"))
            Return False
        End If
        '提示删除表
        If ErrorControl.EchoMsg(ErrMsg(35978, name), QuestionStyle, LoadResString(14)).Equals(System.Windows.Forms.DialogResult.No) Then
            Exit Function
        End If
        tableId = oTab.Id
        If Not Me.m_oRepo.Delete(oTab) Then
            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        End If
        Me.m_bTabRngChanged = True
        DeleteTable = True
        '更新集合
        Me.m_oTabs.Remove(name)
        Me.m_oTab = Nothing
        ' The key is rebuilt from the id, so it must match the key used when the table node was
        ' added.
        Me.tv.Remove(NodeKey(frmDgn_Tables.CESEnum_tvType.Table, tableId)) '移除节点

        If m_oTabs.Count = 0 Then
            Me.grdTable.RowCount = 0
        Else
            '移除表格行
            For i = 0 To Me.grdTable.RowCount - 1
                ' Column 10 holds the table id; only the first matching row is removed.
                If grdTable.Text(i, 10) = tableId Then
                    Me.grdTable.Rows.RemoveAt(i)
                    Exit For
                End If
            Next
        End If

        '默认单击表节点
        Me.ClickTvByKey(NodeKey(frmDgn_Tables.CESEnum_tvType.Tables, 0))
        Exit Function
errH:
        Call ErrorControl.EchoError(Err.Number, Err.Description, "deleteTable")
    End Function

    '【DeleteFlds】删除字段
    Private Sub DeleteFlds(ByVal fldNames As String, ParamArray fldIds() As Integer)
        On Error GoTo errH
        Dim s As String, xRow As Integer
        If m_oTab Is Nothing Then
            EchoMsg(LoadResString("R35957"))
            Exit Sub
        End If
        ' Stops when every row is checked, so the table keeps at least one field.
        If grdFld.RowCount = grdFld.CheckedRowsCount Then
            EchoMsg(LoadResString("R21320", "至少保留一个字段"))
            Exit Sub
        End If
        '希望删除字段？
        If ErrorControl.EchoMsg(ErrMsg(35979, fldNames), QuestionStyle, LoadResString(14)).Equals(System.Windows.Forms.DialogResult.No) Then
            Exit Sub
        End If

        For Each id As Integer In fldIds
            ' The string form of the id is used both for the repository call and for matching
            ' column 17 in the grid.
            s = id
            If Not m_oRepo.DeleteFlds(m_oTab, s) Then
                ' This repository error text is replaced by a "field is referenced" message. Any
                ' failure jumps to errH, so the remaining ids are not deleted.
                If m_oRepo.ErrDescription.IndexOf("Error in ESRtField.DeleteFlds: (0)") >= 0 Then
                    ' ESRtField.DeleteFlds 重新定义的错误描述
                    Err.Raise(m_oRepo.ErrNumber, , LoadResString("R21318", "该字段已被引用，不能删除。"))
                Else
                    Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
                End If
            End If
            Me.m_bTabRngChanged = True
            '删除节点
            Me.tv.Remove(NodeKey(frmDgn_Tables.CESEnum_tvType.Fld, s))
            If m_oTab.Fields.Count = 0 Then
                Me.grdFld.RowCount = 0
            Else
                '移除表格行
                For xRow = 0 To Me.grdFld.RowCount - 1
                    If grdFld.Text(xRow, 17) = s Then
                        Me.grdFld.Rows.RemoveAt(xRow)
                        Exit For
                    End If
                Next
            End If

            '默认单击表节点
            Me.ClickTvByKey(NodeKey(frmDgn_Tables.CESEnum_tvType.Flds, m_oTab.Id))
            m_bMonitorChange = False
            SetForm_InitTabOrd(m_oTab)
            SetForm_initTabGrp(m_oTab)
            m_bMonitorChange = True
        Next

        Exit Sub
errH:
        Call ErrorControl.EchoError(Err.Number, Err.Description, "deleteFlds")
    End Sub

    '【刷新树节点】
    Private Sub RefreshNode_(Optional ByVal key As String = "")
        Dim node As TreeNode
        If key = "" Then
            ' An empty key means the current node. Setting SelectedNode raises AfterSelect before
            ' the node is expanded.
            node = tv.CurrentNode()
        Else
            node = tv.Nodes.Item(key)
        End If
        If Not node Is Nothing Then
            tv.SelectedNode = node
            node.Expand()
        End If
    End Sub

#End Region
End Class
End Namespace
