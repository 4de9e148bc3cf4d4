' Works out which context-menu commands are visible or enabled in the designer, using the selected
' tree node type (m_oState.NodType), the current user's roles and the values in the current grid
' row. MenuStateChanged computes the tree-menu flags in m_oMenuState from the node type and item
' key, then calls TreeMenuState, which copies those flags onto the tPop menu items and decides
' which separators to show. RowColChanged computes the grid-menu flags (the bG… members) for one
' row and passes them to GridMenuState when show is True. m_oMenuState is the shared state, and
' both TreeMenuState and GridMenuState only read whatever flags it already holds.
Imports Ocx11

Namespace FenvaVex
Partial Public Class Uo_Design
    Inherits Uo_BaseControl

    ''' <summary>
    ''' Recomputes the tree context-menu flags for the current node and then applies them through
    ''' TreeMenuState.
    ''' </summary>
    Private Sub MenuStateChanged()
        ' Users who are authorization admins but neither administrators nor designers skip the
        ' recomputation, so TreeMenuState applies whatever flags m_oMenuState already holds.
        If Not goUser.IsAdministrator AndAlso Not goUser.IsDesigner AndAlso goUser.IsAuthAdmin Then
            TreeMenuState()
            Return
        End If

        '节点菜单
        m_oMenuState.newClass = (m_oState.NodType = 1 OrElse m_oState.NodType = 2 OrElse m_oState.NodType = 5 OrElse m_oState.NodType = 6 OrElse _
            m_oState.NodType = 7 OrElse m_oState.NodType = 8 OrElse m_oState.NodType = 9 OrElse m_oState.NodType = 17 OrElse _
            (m_oState.NodType = 22 AndAlso (m_oState.ItemKey = 1 OrElse m_oState.ItemKey = 2 OrElse m_oState.ItemKey = 3)) OrElse _
            m_oState.NodType = 25 OrElse m_oState.NodType = 26 OrElse m_oState.NodType = 27)
        ' Sorting classes is offered exactly where creating a class is offered.
        m_oMenuState.classSort = m_oMenuState.newClass
        m_oMenuState.Import = (m_oState.NodType = 1 OrElse m_oState.NodType = 2)
        ' Export needs Import (node type 1 or 2) and at least one grid row; the non-short-circuit
        ' And evaluates both sides.
        m_oMenuState.Export = m_oMenuState.Import And grd.RowCount > 0
        m_oMenuState.bNew = (m_oState.NodType = 5 OrElse m_oState.NodType = 6 OrElse m_oState.NodType = 7 OrElse m_oState.NodType = 8 OrElse _
                   m_oState.NodType = 9 OrElse m_oState.NodType = 13 OrElse m_oState.NodType = 17 OrElse m_oState.NodType = 18 OrElse _
                   m_oState.NodType = 19 OrElse m_oState.NodType = 21 OrElse m_oState.NodType = 20 OrElse m_oState.NodType = 22 OrElse _
                   m_oState.NodType = 25 OrElse m_oState.NodType = 26 OrElse m_oState.NodType = 27 OrElse m_oState.NodType = 24)

        ' For node types 5–9 and 25–27 the item key must not be "0", and for type 17 it must not
        ' be empty. For example, type 6 with key "0" gives False, while type 6 with key "4" gives
        ' True. Type 2 and type 19 always qualify.
        m_oMenuState.bProp = (m_oState.NodType = 2 OrElse m_oState.NodType = 19 OrElse _
                   ((m_oState.NodType = 5 OrElse m_oState.NodType = 6 OrElse m_oState.NodType = 7 OrElse m_oState.NodType = 8 OrElse m_oState.NodType = 9) And m_oState.ItemKey <> "0") OrElse _
                   (m_oState.NodType = 17 And m_oState.ItemKey <> "") OrElse _
                   (m_oState.NodType = 25 AndAlso m_oState.ItemKey <> "0") OrElse _
                   (m_oState.NodType = 26 AndAlso m_oState.ItemKey <> "0") OrElse _
                   (m_oState.NodType = 27 AndAlso m_oState.ItemKey <> "0"))
        ' Same conditions as bProp except that node type 19 is not included.
        m_oMenuState.bDel = (m_oState.NodType = 2 OrElse _
                   ((m_oState.NodType = 5 OrElse m_oState.NodType = 6 OrElse m_oState.NodType = 7 OrElse m_oState.NodType = 8 OrElse m_oState.NodType = 9) And m_oState.ItemKey <> "0") OrElse _
                   (m_oState.NodType = 17 And m_oState.ItemKey <> "") OrElse _
                   (m_oState.NodType = 25 AndAlso m_oState.ItemKey <> "0") OrElse _
                   (m_oState.NodType = 26 AndAlso m_oState.ItemKey <> "0") OrElse _
                   (m_oState.NodType = 27 AndAlso m_oState.ItemKey <> "0"))
        m_oMenuState.bUnreg = (m_oState.NodType = 19)

        ' Backup and Restore share this flag, which is set only on node type 12 for
        ' administrators.
        m_oMenuState.bDB = (m_oState.NodType = 12 AndAlso goUser.IsAdministrator)

        ' The template-order flag is True only on node type 2 when m_sRtNameList holds more than
        ' one comma-separated entry: "a,b" splits into 2 parts and gives True, while "a" or an
        ' empty string splits into 1 part and gives False.
        If m_oState.NodType = 2 Then
            If m_sRtNameList.Split(","c).Length > 1 Then
                m_oMenuState.bGOrdTmp = True
            Else
                m_oMenuState.bGOrdTmp = False
            End If
        Else
            m_oMenuState.bGOrdTmp = False
        End If
        TreeMenuState()
    End Sub

    ''' <summary>
    ''' Pushes the flags in m_oMenuState onto the tree popup items, then shows separators only
    ''' between visible groups.
    ''' </summary>
    Private Sub TreeMenuState()
        Dim bShowMenu As Boolean = False


        tPopNewClass.Visible = m_oMenuState.newClass
        tPopSort.Visible = m_oMenuState.classSort
        tPopImport.Visible = m_oMenuState.Import
        tPopExport.Visible = m_oMenuState.Export
        tPopNew.Visible = m_oMenuState.bNew
        tPopProp.Visible = m_oMenuState.bProp
        tPopDel.Visible = m_oMenuState.bDel
        tPopUnreg.Visible = m_oMenuState.bUnreg
        tPopBackup.Visible = m_oMenuState.bDB
        tPopRestore.Visible = m_oMenuState.bDB
        ' The template-order item also needs a non-empty state, which is not part of bGOrdTmp
        ' itself.
        tPopTmpOrd.Visible = m_oMenuState.bGOrdTmp AndAlso Not m_oState.BEmpty

        '不参照（与参照）
        tPopRefers.Visible = (tv.CurrentNode().Name = TvNodeKey.NodeKey(17))
        ' Both this line and the one above compare tv.CurrentNode().Name with keys built by
        ' TvNodeKey.NodeKey, so a node must be selected when this runs.
        tPopNoRefers.Visible = (tv.CurrentNode().Name = TvNodeKey.NodeKey(3) OrElse tv.CurrentNode().Name = TvNodeKey.NodeKey(5, 0) OrElse tv.CurrentNode().Name = TvNodeKey.NodeKey(6, 0) OrElse tv.CurrentNode().Name = TvNodeKey.NodeKey(7, 0) OrElse tv.CurrentNode().Name = TvNodeKey.NodeKey(8, 0) OrElse tv.CurrentNode().Name = TvNodeKey.NodeKey(9, 0))

        ' bShowMenu records whether any item above the current separator is visible. Each
        ' separator shows only when something earlier is visible and its own group is visible, so
        ' the menu never starts with a separator. Example: only bNew and bProp are True, so
        ' SepImport and SepNew stay hidden, bShowMenu becomes True after bNew, and SepProp shows.
        bShowMenu = m_oMenuState.newClass Or m_oMenuState.classSort
        tPopSepImport.Visible = bShowMenu And (m_oMenuState.Import Or m_oMenuState.Export)
        If Not bShowMenu Then
            bShowMenu = m_oMenuState.Import Or m_oMenuState.Export
        End If
        tPopSepNew.Visible = bShowMenu And m_oMenuState.bNew
        If Not bShowMenu Then
            bShowMenu = m_oMenuState.bNew
        End If
        tPopSepProp.Visible = bShowMenu And m_oMenuState.bProp
        If Not bShowMenu Then
            bShowMenu = m_oMenuState.bProp
        End If
        tPopSepDel.Visible = bShowMenu And m_oMenuState.bDel
        If Not bShowMenu Then
            bShowMenu = m_oMenuState.bDel
        End If
        tPopSepUnreg.Visible = bShowMenu And m_oMenuState.bUnreg
        If Not bShowMenu Then
            bShowMenu = m_oMenuState.bUnreg
        End If
        tPopSepBackup.Visible = bShowMenu And m_oMenuState.bDB
        If Not bShowMenu Then
            bShowMenu = m_oMenuState.bDB
        End If
        ' bShowMenu already includes bDB here, so whenever bDB is True this separator shows
        ' between Backup and Restore, even when Backup is the first visible item.
        tPopSepRestore.Visible = bShowMenu And m_oMenuState.bDB
    End Sub

    ''' <summary>
    ''' Computes the grid-menu flags for rowIndex, reading cells by column index (for example column
    ''' 9 is compared with 1, 2 and 6, and column 12 with "1"). It returns early while m_bShowData
    ''' is set or before login, which leaves every flag as it was. checkedRowsCount only affects
    ''' unregister and workflow deletion.
    ''' </summary>
    Private Sub RowColChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer, Optional ByVal show As Boolean = True, Optional ByVal checkedRowsCount As Integer = 0)
        If m_bShowData Then Return
        If Not g_newConnState.loginInfo.loginOk Then Return

        Dim bNew As Boolean = False
        Dim bProp As Boolean = False
        Dim bDel As Boolean = False
        Dim bRefers As Boolean = False
        Dim bUnreg As Boolean = False
        ' bAuth starts True and is lowered only for document-like node types (0, 1, 2, 20, 21)
        ' whose row fails the Dgn check.
        Dim bAuth As Boolean = True

        '文档
        m_oMenuState.bGNewTmp = (goUser.IsAdministrator OrElse goUser.IsDesigner) AndAlso (m_oState.NodType = 1 OrElse m_oState.NodType = 2 OrElse m_oState.NodType = 0)
        ' bGOpened is updated only for non-empty node types 0, 1 and 2; otherwise it keeps its
        ' previous value, which the later checks still read.
        If Not m_oState.BEmpty Then
            If m_oState.NodType = 1 OrElse m_oState.NodType = 2 OrElse m_oState.NodType = 0 Then
                m_oMenuState.bGOpened = (grd.Text(rowIndex, 12) = "1")
            End If
        End If

        ' The Dgn cell is used directly as the Boolean condition. With no rows on one of these
        ' node types, the second branch sets bAuth to False.
        If (m_oState.NodType = 2 OrElse m_oState.NodType = 1 OrElse m_oState.NodType = 21 OrElse m_oState.NodType = 20 OrElse m_oState.NodType = 0) AndAlso grd.RowCount > 0 AndAlso grd.Text(rowIndex, m_oState.Dgn) Then
            bAuth = True
        ElseIf m_oState.NodType = 2 OrElse m_oState.NodType = 1 OrElse m_oState.NodType = 21 OrElse m_oState.NodType = 20 OrElse m_oState.NodType = 0 Then
            bAuth = False
        End If

        '系统管理员所有权限
        If g_oAclRule.AdminDesignAll AndAlso goUser.Name.ToLower = "admin" Then
            bAuth = True
        End If

        If m_oMenuState.bGNewTmp Then
            ' bGSaveAs and bGEditTmpWord are taken from the broad bGEdit before the lines below
            ' narrow it, so this order matters. Column 9 = 6 gives EditTmpWord True, Edit False
            ' and SaveAs False; column 9 = 2 gives Edit False and SaveAs True; column 9 = 1 gives
            ' Edit and SaveAs True.
            m_oMenuState.bGEdit = (Not m_oState.BEmpty) AndAlso Not m_oMenuState.bGOpened AndAlso bAuth
            m_oMenuState.bGClose = m_oMenuState.bGOpened AndAlso bAuth
            m_oMenuState.bGSaveAs = m_oMenuState.bGEdit
            m_oMenuState.bGEditTmpWord = (m_oMenuState.bGEdit AndAlso grd.RowCount > 0 AndAlso grd.Text(rowIndex, 9) = 6)
            If m_oMenuState.bGEdit Then
                m_oMenuState.bGEdit = (grd.RowCount > 0 AndAlso grd.Text(rowIndex, 9) = 1)
            End If
            If m_oMenuState.bGSaveAs Then
                m_oMenuState.bGSaveAs = (grd.RowCount > 0 AndAlso grd.Text(rowIndex, 9) <= 2)
            End If
            ' Replacing the template file follows the narrowed bGEdit, that is, column 9 equal to
            ' 1.
            m_oMenuState.bGReplaceTmpFile = m_oMenuState.bGEdit
        End If

        '建立
        bNew = (goUser.IsAdministrator OrElse goUser.IsDesigner) AndAlso (m_oState.NodType = 3 OrElse m_oState.NodType = 5 OrElse m_oState.NodType = 6 OrElse _
                   m_oState.NodType = 7 OrElse m_oState.NodType = 8 OrElse m_oState.NodType = 13 OrElse m_oState.NodType = 17 OrElse _
                   m_oState.NodType = 18 OrElse m_oState.NodType = 21 OrElse m_oState.NodType = 20 OrElse m_oState.NodType = 22 OrElse _
                   m_oState.NodType = 24 OrElse m_oState.NodType = 9 OrElse m_oState.NodType = 25 OrElse m_oState.NodType = 26 OrElse m_oState.NodType = 27)
        ' On node type 3, New also needs rows and a current row whose StdType cell is not 1.
        If bNew AndAlso m_oState.NodType = 3 Then
            bNew = (grd.RowCount > 0 AndAlso grd.Text(rowIndex, m_oState.StdType) <> 1)
        End If
        m_oMenuState.bGNew = bNew

        '执行（打开、设计、删除数据、重新生成）
        m_oMenuState.bGExec = (m_oState.BEmpty AndAlso (m_oState.NodType = 7 OrElse m_oState.NodType = 8 OrElse m_oState.NodType = 17 OrElse m_oState.NodType = 10 OrElse m_oState.NodType = 6))

        '属性
        bProp = (goUser.IsAdministrator OrElse goUser.IsDesigner) AndAlso grd.RowCount > 0 AndAlso (m_oState.NodType = 1 OrElse m_oState.NodType = 2 OrElse m_oState.NodType = 5 OrElse m_oState.NodType = 6 OrElse _
                   m_oState.NodType = 7 OrElse m_oState.NodType = 8 OrElse m_oState.NodType = 3 OrElse m_oState.NodType = 13 OrElse _
                   m_oState.NodType = 17 OrElse m_oState.NodType = 18 OrElse m_oState.NodType = 21 OrElse m_oState.NodType = 20 OrElse _
                   m_oState.NodType = 22 OrElse m_oState.NodType = 0 OrElse m_oState.NodType = 24 OrElse m_oState.NodType = 9 OrElse _
                   m_oState.NodType = 25 OrElse m_oState.NodType = 26 OrElse m_oState.NodType = 27)
        ' On node type 3, rows whose StdType is 1 get no properties.
        If bProp AndAlso m_oState.NodType = 3 Then
            bProp = (grd.Text(rowIndex, m_oState.StdType) <> 1)
        End If

        ' Document node types also require the row to be unopened and authorized. Node types 21
        ' and 20 are then reassigned below, and those later assignments win.
        If m_oState.NodType = 1 OrElse m_oState.NodType = 2 OrElse m_oState.NodType = 0 Then
            m_oMenuState.bGProp = (bProp AndAlso Not m_oMenuState.bGOpened AndAlso bAuth)
        Else
            m_oMenuState.bGProp = bProp
        End If
        If m_oState.NodType = 21 Then
            ' Node type 21 allows properties for rows that are not built-in, or whose BuiltInId is
            ' "7".
            m_oMenuState.bGProp = (bProp AndAlso bAuth AndAlso (grd.Text(rowIndex, m_oState.BuiltIn) = False OrElse grd.Text(rowIndex, m_oState.BuiltInId) = "7"))
        End If
        If m_oState.NodType = 20 Then
            m_oMenuState.bGProp = (bProp AndAlso grd.Text(rowIndex, m_oState.Dgn) = "1")
        End If
        m_oMenuState.bGDesign = False
        ' Design is offered only on node type 24 when the grid has rows.
        If m_oState.NodType = 24 AndAlso grd.RowCount > 0 Then
            m_oMenuState.bGDesign = True
        End If
        '删除
        bDel = (goUser.IsAdministrator OrElse goUser.IsDesigner) AndAlso grd.RowCount > 0 AndAlso (m_oState.NodType = 1 OrElse m_oState.NodType = 2 OrElse m_oState.NodType = 3 OrElse m_oState.NodType = 5 OrElse _
                   m_oState.NodType = 6 OrElse m_oState.NodType = 7 OrElse m_oState.NodType = 8 OrElse m_oState.NodType = 13 OrElse _
                   m_oState.NodType = 17 OrElse m_oState.NodType = 21 OrElse m_oState.NodType = 20 OrElse m_oState.NodType = 22 OrElse _
                   m_oState.NodType = 0 OrElse m_oState.NodType = 24 OrElse m_oState.NodType = 9 OrElse _
                   m_oState.NodType = 25 OrElse m_oState.NodType = 26 OrElse m_oState.NodType = 27)
        ' On node types 6, 13, 21 and 3, built-in rows cannot be deleted. On type 13, when column
        ' 11 is False, only the user named in column 8 may delete the row.
        If bDel Then
            If m_oState.NodType = 6 OrElse m_oState.NodType = 13 OrElse m_oState.NodType = 21 Then
                bDel = Not CBool(grd.Text(rowIndex, m_oState.BuiltIn))
                If bDel AndAlso m_oState.NodType = 13 AndAlso Not CBool(grd.Text(rowIndex, 11)) Then
                    bDel = (grd.Text(rowIndex, 8) = goUser.Name)
                End If
            End If
            If m_oState.NodType = 3 Then
                bDel = Not CBool(grd.Text(rowIndex, m_oState.BuiltIn))
            End If
        End If
        ' Deletion on document node types follows the same opened and authorization rule as
        ' properties, and node type 20 additionally needs Dgn equal to "1".
        If m_oState.NodType = 1 OrElse m_oState.NodType = 2 OrElse m_oState.NodType = 0 Then
            m_oMenuState.bGDel = (bDel AndAlso Not m_oMenuState.bGOpened AndAlso bAuth)
        Else
            m_oMenuState.bGDel = bDel
        End If
        If m_oState.NodType = 20 Then
            m_oMenuState.bGDel = (bDel AndAlso grd.Text(rowIndex, m_oState.Dgn) = "1")
        End If

        ' Update is offered only for document rows whose column 9 is 6.
        m_oMenuState.bGUpd = (goUser.IsAdministrator OrElse goUser.IsDesigner) AndAlso grd.RowCount > 0 AndAlso (m_oState.NodType = 1 OrElse m_oState.NodType = 2 OrElse m_oState.NodType = 0) AndAlso grd.Text(rowIndex, 9) = 6 AndAlso bAuth

        '权限
        m_oMenuState.bGAuth = grd.RowCount > 0 AndAlso (m_oState.NodType = 2 OrElse m_oState.NodType = 1 OrElse m_oState.NodType = 21 OrElse m_oState.NodType = 20 OrElse m_oState.NodType = 0) AndAlso Not m_oMenuState.bGOpened
        ' On node type 21, rows with BuiltInId "2" or "3" get no authorization item. For document
        ' node types bGAuth may be replaced again further down.
        If m_oState.NodType = 21 Then
            m_oMenuState.bGAuth = (m_oMenuState.bGAuth AndAlso grd.Text(rowIndex, m_oState.BuiltInId) <> "3" AndAlso grd.Text(rowIndex, m_oState.BuiltInId) <> "2")
        End If

        '初始化
        m_oMenuState.bGInit = grd.RowCount > 0 AndAlso (goUser.IsAdministrator OrElse goUser.IsDesigner) AndAlso (m_oState.NodType = 1 OrElse m_oState.NodType = 2 OrElse m_oState.NodType = 0) AndAlso _
           (m_oMenuState.bGOpened = False AndAlso bAuth AndAlso grd.Text(rowIndex, 9) = 1)

        '索引
        m_oMenuState.bGIndex = (grd.RowCount > 0 AndAlso m_oState.NodType = 14)
        '导出表样
        m_oMenuState.bGExport = m_oMenuState.bGInit
        ' Exporting the table layout is available wherever Init or Update is available, that is,
        ' column 9 equal to 1 or 6.
        m_oMenuState.bGExport = m_oMenuState.bGExport OrElse m_oMenuState.bGUpd
        '导入表样
        m_oMenuState.bGImport = grd.RowCount > 0 AndAlso (goUser.IsAdministrator OrElse goUser.IsDesigner) AndAlso _
                         (m_oState.NodType = 1 OrElse m_oState.NodType = 2 OrElse m_oState.NodType = 0) AndAlso m_oMenuState.bGOpened = False AndAlso bAuth AndAlso _
                        (grd.Text(rowIndex, 9) = 1 OrElse grd.Text(rowIndex, 9) = 6)

        '删数据
        m_oMenuState.bGDelData = m_oMenuState.bGInit
        ' Deleting data is allowed for Init rows (column 9 = 1) and also for column 9 = 6 rows
        ' under the same role and authorization conditions.
        m_oMenuState.bGDelData = m_oMenuState.bGDelData OrElse (grd.RowCount > 0 AndAlso (goUser.IsAdministrator OrElse goUser.IsDesigner) AndAlso bAuth AndAlso _
                        (m_oState.NodType = 1 OrElse m_oState.NodType = 2 OrElse m_oState.NodType = 0) AndAlso grd.Text(rowIndex, 9) = 6)

        '被参照(被引用),不被参照
        If grd.RowCount > 0 Then
            ' The node types listed here always allow references when rows exist; node type 3
            ' depends on StdType not being 1.
            bRefers = (m_oState.NodType = 5 OrElse m_oState.NodType = 6 OrElse m_oState.NodType = 7 OrElse m_oState.NodType = 8 OrElse m_oState.NodType = 17 OrElse _
                m_oState.NodType = 14 OrElse m_oState.NodType = 15 OrElse m_oState.NodType = 16 OrElse m_oState.NodType = 9 OrElse m_oState.NodType = 13)
            If bRefers = False AndAlso m_oState.NodType = 3 Then
                bRefers = (grd.Text(rowIndex, m_oState.StdType) <> 1)
            End If
        End If
        m_oMenuState.bGRefers = bRefers

        '重新登记
        m_oMenuState.bGReg = (grd.RowCount > 0 AndAlso m_oState.NodType = 19)

        '取消登记
        If grd.RowCount > 0 Then
            bUnreg = (m_oState.NodType = 18)
            ' Node type 19 allows unregistering only when column 5 is non-empty, and any checked
            ' rows turn unregistering off.
            If bUnreg = False AndAlso m_oState.NodType = 19 Then
                bUnreg = (grd.Text(rowIndex, 5) <> "")
            End If
            If checkedRowsCount > 0 Then
                bUnreg = False
            End If
        End If
        m_oMenuState.bGUnreg = bUnreg

        '打开
        If goUser.IsAdministrator OrElse goUser.IsDesigner Then
            If grd.RowCount > 0 Then
                m_oMenuState.bGOpen = (m_oState.NodType = 20 AndAlso grd.Text(rowIndex, m_oState.Dgn) = "1")
                '排序
                m_oMenuState.bSortDown = (m_oState.NodType = 21 AndAlso rowIndex < grd.RowCount - 1)
                m_oMenuState.bSortUp = (m_oState.NodType = 21 AndAlso rowIndex > 0)
                m_oMenuState.bSortSave = (m_oState.NodType = 21)
            End If
        End If

        '文档对象
        If (m_oState.NodType = 3 Or m_oState.NodType = 5 Or m_oState.NodType = 6 Or m_oState.NodType = 7 Or m_oState.NodType = 8 Or m_oState.NodType = 9) And grd.RowCount > 0 Then
            ' Replaces the SaveAs value computed earlier: node types 3 and 5–9 with rows always
            ' allow it, and node type 3 is narrowed right after.
            m_oMenuState.bGSaveAs = True
        End If

        '文档(设为1级或设为非1级)
        If (m_oMenuState.bGSaveAs And m_oState.NodType = 3) Then
            m_oMenuState.bGSaveAs = (grd.Text(rowIndex, m_oState.StdType) <> 1)
        End If
        ' Changing class is True only when all of these hold: the grid has rows, the user is an
        ' administrator or designer, the node type is document-like, the row is unopened, bAuth is
        ' True and column 9 is 1, 2 or 6.
        If grd.RowCount > 0 Then
            If goUser.IsAdministrator OrElse goUser.IsDesigner Then
                If m_oState.NodType = 1 OrElse m_oState.NodType = 2 OrElse m_oState.NodType = 0 Then
                    If m_oMenuState.bGOpened = False Then
                        If bAuth Then
                            If (grd.Text(rowIndex, 9) = 1 OrElse grd.Text(rowIndex, 9) = 2 OrElse grd.Text(rowIndex, 9) = 6) Then
                                m_oMenuState.bGChangeClass = True
                            Else
                                m_oMenuState.bGChangeClass = False
                            End If
                        Else
                            m_oMenuState.bGChangeClass = False
                        End If
                    Else
                        m_oMenuState.bGChangeClass = False
                    End If
                Else
                    m_oMenuState.bGChangeClass = False
                End If
            Else
                m_oMenuState.bGChangeClass = False
            End If
        Else
            m_oMenuState.bGChangeClass = False
        End If

        '单据
        m_oMenuState.bDataObj = (m_oState.NodType = 1 OrElse m_oState.NodType = 2 OrElse m_oState.NodType = 0)

        ' When RWHasDesignAuth is set on document node types, bGAuth is replaced, dropping the
        ' earlier row and opened conditions: it is True for administrators when ExcludeAdmin is
        ' set, otherwise it equals bAuth.
        If m_oMenuState.bDataObj AndAlso g_oAclRule.RWHasDesignAuth Then
            If goUser.IsAdministrator AndAlso g_oAclRule.ExcludeAdmin Then
                m_oMenuState.bGAuth = True
            Else
                m_oMenuState.bGAuth = bAuth
            End If
        End If

        ' Deleting a workflow needs the final narrowed bGEdit and at most one checked row in
        ' multi-select mode.
        If grd.ChkMultiSelect AndAlso checkedRowsCount > 1 Then
            m_oMenuState.bGDelWorkFlow = False
        Else
            m_oMenuState.bGDelWorkFlow = (m_oMenuState.bGEdit AndAlso HasWorkFlow(rowIndex))
        End If

        ' Passing show = False updates the flags without refreshing the grid menu.
        If show Then
            GridMenuState()
        End If
    End Sub
End Class

End Namespace
