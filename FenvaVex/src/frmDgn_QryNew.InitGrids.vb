' Part of the query designer dialog that lays out its grids and fills them from the query being
' edited (m_oQry) and from the table list. InitTables loads m_oDbTabs and the table combo.
' InteSubTableAndFlds fills grdSubTab and caches a field list per table id in m_hFlds. InitTree
' then builds its nodes from grdSubTab. ShowGrdFldData shows the cached fields of m_iDtId after
' GetFields has refreshed that table's field-name dropdown. Grid cells are addressed by 1-based
' column position throughout (SetRow order, Text(row, n), SetDropDown(n), FindRow(n)), so
' reordering any AddCol call shifts every reader of that grid.
Namespace FenvaVex
Partial Public Class frmDgn_QryNew
    Inherits BaseDialogForm
#Region "成员变量"


    ''设计
    ''Hashtable，key=m_iDtId;value=cESQryFlds(一个数据表字段列表)


#End Region

#Region "加载"

    ''' <summary>
    ''' Builds the column layout of all four grids; the AddCol order fixes the positions that
    ''' SetRow, Text and SetDropDown use elsewhere in this class.
    ''' </summary>
    Private Sub InitGrd()
        Try
            With Me.grdFld
                .ClearCols()
                ' The category column starts at width 0; ShowGrdFldData widens it to 60 only for
                ' the main table when chkShowClass is checked.
                .AddCol(ResourceControl.LoadResString(CStr(53933), "分类"), _
                       0, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString(CStr(53921), "字段名"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.Combo, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString(CStr(53922), "排序"), 45, Ocx11.MyGrid.CESEnum_GridColEditStyle.Combo, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString(CStr(53923), "查找条件"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString(CStr(53924), "隐藏"), 60, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString(CStr(53980), "数据格式"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.Button, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)



                ' Zero-width unnamed column (position 7) receives DataFormat in ShowGrdFldData,
                ' while the visible format column (position 6) receives the font class name.
                .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

                .AddCol(ResourceControl.LoadResString("R35950", "别名"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.TextBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString("R60051", "超级链接"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.Button, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

                '20170830  在冻结列之前添加列，以免之前的无间隔的冻结列也被划分到前端顶部单独显示的冻结列中，否则效果不好。

                .Columns(ResourceControl.LoadResString(CStr(53921), "字段名")).Frozen = True
            End With


            ' Sort-order choices for position 3: i = 0..2 loads resource ids 53915..53917 with
            ' values 0..2, so i = 1 pairs resource 53916 with value 1, which matches the
            ' CInt(OrdType) that ShowGrdFldData writes into this column.
            Dim clst As New System.Collections.ArrayList
            Dim i As Integer
            For i = 0 To 2
                clst.Add(New Ocx11.CboItem(ResourceControl.LoadResString(CStr(53915 + i)), i))
            Next
            Me.grdFld.SetDropDown(3, clst)

            ' Positions 6, 7 and 8 are zero-width slots that GetAuth fills with AuthBy, DeptIds
            ' and AuthId; the popup handlers read and write position 7 as the department ids
            ' behind the visible range text in position 3.
            With Me.grdAuth
                .ClearCols()
                .AddCol("id", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString(CStr(53925), "角色名称"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString(CStr(53926), "部门范围"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.Button, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString(CStr(53927), "查阅"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString(CStr(53928), "导出数据"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

                .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString("R25838", "打印"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            End With

            ' Position 1 is the "is designer" checkbox and position 2 the hidden user id that
            ' GetDesigner searches with FindRow(2, ...).
            With Me.grdDesigner
                .ClearCols()
                .AddCol("", 50, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol("id", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString(CStr(53929), "设计者姓名"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            End With

            ' Position 1 (name) and position 3 (DtId) are what InitTree reads to create one tree
            ' node per sub-table; position 4 holds the JoinCond object whose description is shown
            ' in position 2.
            With Me.grdSubTab
                .ClearCols()
                .AddCol(ResourceControl.LoadResString("R53965", "子表名"), 90, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString("R53966", "关联条件"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.Button, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol("DtId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)  '隐藏列
                .AddCol("JoinCond", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)  '隐藏列(cESJoinCond)
                .AddCol(ResourceControl.LoadResString("R53973", "去重"), 70, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox, Ocx11.MyGrid.CESEnum_GridColDataType.Text, _
                       DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                ' Starts empty; InteSubTableAndFlds later sets RowCount to the query's sub-table
                ' count.
                .RowCount = 0
            End With


        Catch EX As Exception
            ' Any failure is only reported, so grids set up after the failing call keep their
            ' previous columns.
            Call ErrorControl.EchoError(-1, EX.Message, Me.Text, True, 0)
        End Try
    End Sub

    ''显示Grid=grdFld的数据
    Private Sub ShowGrdFldData()
        ' Refreshes the position-2 dropdown with the fields of m_iDtId before rows are written, so
        ' FldId values have matching combo items.
        GetFields()

        ' A table id with no entry in m_hFlds gives Nothing here, and the grid is then left empty
        ' because RowCount was already reset.
        Dim oCESFlds As cESQryFlds = DirectCast(m_hFlds.Item(m_iDtId), cESQryFlds)
        Me.grdFld.RowCount = 0
        If oCESFlds Is Nothing Then Exit Sub

        Dim iIndex As Integer = 0
        For Each oCESFId As cESQryFld In oCESFlds
            Me.grdFld.RowCount = Me.grdFld.RowCount + 1
            ' Values go to positions 1..9 in order: IsGrp, FldId (shown via the field dropdown),
            ' sort type as 0..2, filter, hidden, font class name, DataFormat (hidden), alias and
            ' link name.
            Me.grdFld.SetRow(iIndex, oCESFId.IsGrp, oCESFId.FldId, CInt(oCESFId.OrdType), oCESFId.IsFilter, oCESFId.Hidden, _
                             modFldFormat.GetFontClassName(CType(oCESFId.FormatClass, modFldFormat.CESEnum_FontClass)), oCESFId.DataFormat, oCESFId.Alias, oCESFId.GetLinkRtName())
            iIndex = iIndex + 1
        Next


        ' The category checkbox only applies when the shown table is the main data source selected
        ' in cbotbName.
        chkShowClass.Visible = m_iDtId = Me.cbotbName.ItemData
        ' ColumnIndex(1) maps position 1 (category) to the index that Columns expects.
        Dim intColumnIndex As Integer = Me.grdFld.ColumnIndex(1)
        ' The column is shown at width 60 only when both conditions hold; otherwise it is
        ' collapsed to width 0 and hidden.
        If m_iDtId = Me.cbotbName.ItemData AndAlso chkShowClass.Checked Then
            Me.grdFld.Columns(intColumnIndex).Width = 60
            Me.grdFld.Columns(intColumnIndex).Visible = True
        Else
            Me.grdFld.Columns(intColumnIndex).Width = 0
            Me.grdFld.Columns(intColumnIndex).Visible = False
        End If
    End Sub

    '设置子表和节点名称
    Private Sub InteSubTableAndFlds()
        ' Copies each sub-table's fields, and then the main table's fields, into fresh cESQryFlds
        ' lists in m_hFlds keyed by table id. ShowGrdFldData later reads these lists by m_iDtId.
        With m_oQry
            '设置子表grd
            Me.grdSubTab.RowCount = .SubTabCount
            Dim i As Integer
            Dim oCESSubTab As cESQrySubTab
            Dim oCESFId As cESQryFld
            Dim oCESFIds As cESQryFlds

            For i = 0 To .SubTabCount - 1
                oCESSubTab = .GetSubTab(i)
                ' JoinCond is stored twice: as readable text from MakeJoinCondDesc in position 2
                ' and as the raw object in hidden position 4.
                Me.grdSubTab.SetRow(i, oCESSubTab.DtName, MakeJoinCondDesc(oCESSubTab.JoinCond), oCESSubTab.DtId, oCESSubTab.JoinCond, oCESSubTab.IsDistinct)
                '保存字段描述
                oCESFIds = New cESQryFlds
                Dim j As Integer
                For j = 0 To oCESSubTab.Flds.Count - 1
                    ' Sub-table field copies do not set IsGrp; grouping is only shown for the main
                    ' table.
                    oCESFId = New cESQryFld
                    oCESFId.DtId = oCESSubTab.Flds.Item(j).DtId
                    oCESFId.FldId = oCESSubTab.Flds.Item(j).FldId
                    oCESFId.FldName = oCESSubTab.Flds.Item(j).FldName
                    oCESFId.OrdType = oCESSubTab.Flds.Item(j).OrdType
                    oCESFId.IsFilter = oCESSubTab.Flds.Item(j).IsFilter
                    oCESFId.Hidden = oCESSubTab.Flds.Item(j).Hidden
                    oCESFId.DataFormat = oCESSubTab.Flds.Item(j).DataFormat
                    oCESFId.Alias = oCESSubTab.Flds.Item(j).Alias
                    oCESFId.StdId = oCESSubTab.Flds.Item(j).StdId
                    oCESFId.FldLinks = oCESSubTab.Flds.Item(j).FldLinks
                    oCESFIds.Add(oCESFId.FldName, oCESFId, oCESFId.FldId)
                Next
                ' Keyed by DtId, the same value written to grdSubTab position 3 and used as the
                ' tree node key, so selecting a node can find its field list.
                Me.m_hFlds.Add(oCESSubTab.DtId, oCESFIds)
            Next

            '添加主表字段
            oCESFIds = New cESQryFlds
            For i = 0 To .FldCount - 1
                oCESFId = New cESQryFld
                oCESFId.DtId = .Fld(i).DtId
                oCESFId.FldId = .Fld(i).FldId
                oCESFId.FldName = .Fld(i).FldName
                oCESFId.OrdType = .Fld(i).OrdType
                oCESFId.IsFilter = .Fld(i).IsFilter
                oCESFId.Hidden = .Fld(i).Hidden
                oCESFId.IsGrp = .Fld(i).IsGrp

                oCESFId.DataFormat = .Fld(i).DataFormat
                oCESFId.Alias = .Fld(i).Alias
                oCESFId.StdId = .Fld(i).StdId
                oCESFId.FldLinks = .Fld(i).FldLinks
                oCESFIds.Add(oCESFId.FldName, oCESFId, oCESFId.FldId)
            Next
            ' The main table's list is keyed by the data source DtId, which ShowGrdFldData
            ' compares with cbotbName.ItemData to decide whether the category column applies.
            Me.m_hFlds.Add(.Ds.DtId, oCESFIds)
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the table tree from scratch: a root with key 0, then the main data source, then one
    ''' node per grdSubTab row. It must run after grdSubTab is filled, because it reads sub-tables
    ''' from the grid rather than from m_oQry.
    ''' </summary>
    Private Sub InitTree()
        '清空树结构
        If Me.tv.Nodes.Count > 0 Then
            Me.tv.Clear()
        End If
        tv.AddNode(0, ResourceControl.LoadResString("R53906", "数据源"), "", "", "", False)

        If Not Me.cbotbName.ItemData Is Nothing Then '数据源
            Me.tv.AddNode(Me.cbotbName.ItemData, Me.cbotbName.Text)
        End If

        If grdSubTab.RowCount > 0 Then
            Dim i As Integer
            For i = 0 To grdSubTab.RowCount - 1
                ' Node key is the DtId in position 3 and its text is the name in position 1.
                Me.tv.AddNode(Me.grdSubTab.Text(i, 3), Me.grdSubTab.Text(i, 1))
            Next
        End If


        ' The panel is refreshed only after the tree holds its final nodes.
        ChangePanel()
    End Sub

    ''' <summary>
    ''' Loads every table available to the logged-in user into m_oDbTabs, but lists only created
    ''' tables and views in cbotbName, keyed by table id.
    ''' </summary>
    Private Sub InitTables()
        Try
            cbotbName.Clear()
            ' m_oDbTabs keeps all returned tables, including those not shown in the combo, and
            ' GetFields searches this list by id.
            m_oDbTabs = SimpleQry.GetTablesForDesigner(g_newConnState.loginInfo.userId, True, False, False)
            Dim iTotal As Integer = m_oDbTabs.Count
            ' With no tables the combo stays cleared and the loop is skipped.
            If iTotal = 0 Then
                Exit Sub
            End If
            Dim i As Integer
            For i = 0 To iTotal - 1
                Dim oTab As ESDBTable = m_oDbTabs.Item(i)
                If oTab.Created OrElse oTab.IsView Then
                    Me.cbotbName.AddItem(oTab.Id, oTab.Name, True)
                    oTab = Nothing
                End If
            Next
        Catch EX As Exception
            Call ErrorControl.EchoError(-1, EX.Message, Me.Text, True, 0)
        End Try
    End Sub


    ''' <summary>
    ''' Fills the position-2 field-name dropdown of grdFld for table m_iDtId. It first uses the
    ''' cached table in m_oDbTabs; if that has no fields, it loads the table from m_oTabRepo and
    ''' swaps it into the cache.
    ''' </summary>
    Private Sub GetFields()
        Try


            Dim oCESFlds As New ESDBFields

            ' A table id missing from the cache raises an error using the repository's last error
            ' number and text, which the Catch below reports.
            m_oTab = m_oDbTabs.FindId(m_iDtId)
            If m_oTab Is Nothing Then
                Err.Raise(m_oTabRepo.ErrNumber, Description:=m_oTabRepo.ErrDescription)
            End If
            ' The position is remembered so the reloaded table can be put back at the same index.
            Dim iOldIndex As Integer = m_oDbTabs.IndexOf(m_oTab)
            oCESFlds = m_oTab.Fields
            Dim iTotal As Integer = oCESFlds.Count
            ' Zero cached fields triggers a single repository load; the loaded table replaces the
            ' cached one so later calls skip this step.
            If iTotal = 0 Then
                '先从对象库获取
                m_oTab = m_oTabRepo.GetOne(m_iDtId, True, False, False)
                If m_oTab Is Nothing Then
                    Err.Raise(m_oTabRepo.ErrNumber, Description:=m_oTabRepo.ErrDescription)
                End If
                oCESFlds = m_oTab.Fields
                iTotal = oCESFlds.Count
                If iTotal = 0 Then
                    ' When the table still has no fields, the method returns before SetDropDown,
                    ' so the dropdown keeps the items from the previous call.
                    Exit Sub
                End If

                '替换缓存的table
                m_oDbTabs.RemoveById(m_iDtId)
                m_oDbTabs.Insert(iOldIndex, m_oTab)
            End If

            Dim oList As New System.Collections.ArrayList
            Dim i As Integer
            For i = 0 To iTotal - 1
                ' Each combo item shows the field name and carries the field Id; this Id is what
                ' ShowGrdFldData writes into position 2.
                oList.Add(New Ocx11.CboItem(oCESFlds.Item(i).Name, oCESFlds.Item(i).Id))
            Next
            Me.grdFld.SetDropDown(2, oList)
            oCESFlds = Nothing
            oList = Nothing
        Catch EX As Exception
            ' Reports Err.Number and Err.Description, so an error raised above keeps the
            ' repository's code and message.
            Call ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        End Try
    End Sub

#End Region

#Region "Grid--授权"

    ''' <summary>
    ''' Clearing the department range empties the hidden id slot (position 7) and puts back the same
    ''' default text that GetAuth shows for an empty range.
    ''' </summary>
    Private Sub grdAuth_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdAuth.popClear
        Me.grdAuth.Text(rowIndex, 7) = ""
        Me.grdAuth.Text(rowIndex, columnIndex) = ResourceControl.LoadResString("21638")
    End Sub

    ''' <summary>
    ''' Opens the department picker for an authorization row and stores the picked ids in hidden
    ''' position 7 and the picked names in the clicked cell.
    ''' </summary>
    Private Sub GrdAuth_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grdAuth.popup
        On Error GoTo L1
        ' Rows whose hidden position 6 (AuthBy) holds 1 get no picker.
        If grdAuth.Text(e.RowIndex, 6) = 1 Then
            Exit Sub
        End If
        ' The current ids from position 7 are passed in so the picker can start from the existing
        ' selection; multi-select is on.
        Dim str As String = Me.grdAuth.Text(e.RowIndex, 7), strOut As String = "", bMulti As Boolean = True, strCancelID As String = "", bAlwaysOut As Boolean = False, bCancel As Boolean = False
        ' A False result or an empty output leaves the row unchanged.
        If PubSelectFunc.SelectDept(str, strOut, bMulti, strCancelID, bAlwaysOut, bCancel, False) Then
            If strOut = "" Then
                Exit Sub
            End If
            ' The output is split on '|': the first part goes to the id slot and the second to the
            ' visible text. Output without a '|' makes s(1) out of range, and the error is
            ' reported through L1.
            Dim s() As String = strOut.Split("|"c)
            '优化方案是将Text保存为ID ，并设置属性ReadOnly = True
            Me.grdAuth.Text(e.RowIndex, 7) = s(0)
            Me.grdAuth.Text(e.RowIndex, e.ColumnIndex) = s(1)
        End If
L0:
        Exit Sub
L1:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Sub
#End Region

#Region "Qry基本操作"

    ''' <summary>
    ''' Every selection change in the field grid calls CmdStyle.
    ''' </summary>
    Private Sub grdFld_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdFld.SelectionChanged
        CmdStyle()
    End Sub

    ''' <summary>
    ''' Fills grdAuth with one row per entry of m_oQry.Acl. Role-based entries show RoleId and
    ''' RoleName; all others show UserId and UserName.
    ''' </summary>
    Private Sub GetAuth()
        On Error GoTo L1
        Dim oAuth As cBOAci
        Dim oACL As cBOAcl = m_oQry.Acl
        Me.grdAuth.RowCount = oACL.Count
        Dim i As Integer

        For i = 0 To oACL.Count - 1
            oAuth = oACL.Item(i)
            ' An empty DeptNames is shown as the resource-21638 default. Position 4 is always set
            ' True, and positions 6 to 9 hold AuthBy, DeptIds, AuthId and Prt, in the slots
            ' InitGrd reserved.
            Me.grdAuth.SetRow(i, IIf(oAuth.AuthBy = cBOAci.enumAuthBy.enumAuthBy_按角色, oAuth.RoleId, oAuth.UserId), IIf(oAuth.AuthBy = cBOAci.enumAuthBy.enumAuthBy_按角色, oAuth.RoleName, oAuth.UserName), IIf(oAuth.DeptNames = "", ResourceControl.LoadResString("21638"), oAuth.DeptNames), _
             True, _
                    oAuth.Export, oAuth.AuthBy, oAuth.DeptIds, oAuth.AuthId, oAuth.Prt)
            ' Per-user entries cannot edit the department range in position 3.
            If oAuth.AuthBy = cBOAci.enumAuthBy.enumAuthBy_按用户 Then
                Me.grdAuth.CellReadonly(i, 3) = True
            End If
        Next
        Me.grdAuth.AutoResizeColumns()
L0:
        Exit Sub
L1:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Sub

    ''' <summary>
    ''' Lists current designers first (checked), then, unless m_bOnlyAuth is set, every other
    ''' available designer (unchecked).
    ''' </summary>
    Private Sub GetDesigner()
        Dim oUsers As New ESUsers
        Dim bEff As Boolean
        Dim oUser As ESUser

        On Error GoTo L1
        oUsers = SimpleQry.GetDesigners
        '先根据现有的qry->designerIds添加
        Dim Ids() As String = Split(m_oQry.DesignerIds, ",")
        Dim strNames() As String = Split(m_oQry.DesignerNames, ",")
        Dim iCount As Integer = UBound(Ids) + 1
        With Me.grdDesigner
            .RowCount = iCount
            Dim i As Integer
            For i = 0 To iCount - 1
                ' Users are looked up by name, not by id; bEff ends True only if the user exists
                ' and is not the logged-in user.
                oUser = oUsers.Item(strNames(i))
                bEff = Not oUser Is Nothing
                If bEff Then
                    bEff = oUser.Id <> goUser.Id
                End If
                .SetRow(i, True, Ids(i), strNames(i))
                ' Rows for unknown users and for the current user are locked, as are all rows in
                ' authorization-only mode.
                If Not bEff OrElse m_bOnlyAuth Then
                    .Rows(i).ReadOnly = True
                End If
            Next

            '再添加其他的
            If Not m_bOnlyAuth Then
                Dim j As Integer
                Dim oUser2 As ESUser
                ' Skips any designer whose id is already in position 2, found by FindRow from row
                ' 0, so no user appears twice.
                For i = 0 To oUsers.Count - 1
                    oUser2 = oUsers.Item(i)
                    j = .FindRow(2, oUser2.Id, 0)
                    If j < 0 Then
                        .RowCount = .RowCount + 1

                        .SetRow(.RowCount - 1, False, oUser2.Id, oUser2.Name)
                    End If
                Next
            End If

            .AutoResizeColumns()
        End With
L0:
        ' Runs on both the normal path and the error path through Resume L0.
        oUsers = Nothing
        oUser = Nothing
        Exit Sub
L1:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Sub
#End Region
End Class


End Namespace
