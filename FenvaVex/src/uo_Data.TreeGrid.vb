' Builds the left-hand tree of a data-browsing control and switches the right-hand panel to match
' the node the user picks. AddTmp is the main builder. It reads the user's menus, adds class
' folders through AddTmp_Class, adds one node per menu item, and adds placeholder children for
' grouping and time folders. AddNotice and AddTmpNotice add the notice branch. Selecting a node
' runs tv_AfterSelect, which fills the shared m_oState from the node key and then calls
' RefreshGrid. RefreshGrid uses m_oState.RealType to choose which data loader fills the grid, and
' afterwards reapplies any saved frozen-column count.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Namespace FenvaVex
Partial Public Class uo_Data

    Inherits Uo_BaseControl

#Region "变量定义"


    ''' <summary>
    ''' Extra condition text. When it is empty, the Done root may be shown as a map instead of a
    ''' grid, if the user option asks for that.
    ''' </summary>
    Private m_sCond As String


    ''' <summary>
    ''' 冻结列 表名&列数
    ''' </summary>
    ''' <remarks></remarks>
    Private m_hFrozenCols As Dictionary(Of String, Integer)

    ''' <summary>
    ''' 图片预览
    ''' </summary>
    ''' <remarks></remarks>
    Private m_frmImagePreview As frmPub_ImagePreview

#End Region

#Region "Tree的节点"

    ''' <summary>
    ''' Builds the notice branch. The root has an "all notices" node, with the valid and expired
    ''' nodes as its children. A template-notice node also sits under the root and gets one subtree
    ''' per template. The keb variable carries the parent key from one step to the next.
    ''' </summary>
    Private Sub AddNotice()

        Dim ken As String
        Dim keb As String

        ken = TvNodeKey.NodeKey(CESEnum_DataTvType.NoticeRoot)
        tv.AddNode(ken, ResourceControl.LoadResString(42021), "", DataKey.NodeIcon(CESEnum_DataTvType.NoticeRoot))

        keb = ken

        '所有通知
        ken = TvNodeKey.NodeKey(CESEnum_DataTvType.Notice)
        tv.AddNode(ken, ResourceControl.LoadResString(42027), keb, DataKey.NodeIcon(CESEnum_DataTvType.Notice))
        keb = ken

        '有效通知
        ken = TvNodeKey.NodeKey(CESEnum_DataTvType.ValidNotice)
        tv.AddNode(ken, m_sValue, keb, DataKey.NodeIcon(CESEnum_DataTvType.ValidNotice))

        '过期通知
        ken = TvNodeKey.NodeKey(CESEnum_DataTvType.ExpiredNotice)
        tv.AddNode(ken, m_sOverDue, keb, DataKey.NodeIcon(CESEnum_DataTvType.ExpiredNotice))

        '表单通知
        keb = TvNodeKey.NodeKey(CESEnum_DataTvType.NoticeRoot)
        ken = TvNodeKey.NodeKey(CESEnum_DataTvType.TmpNotice)
        tv.AddNode(ken, ResourceControl.LoadResString(42030), keb, DataKey.NodeIcon(CESEnum_DataTvType.TmpNotice))

        AddTmpNotices()
    End Sub

    ''' <summary>
    ''' Loads every template for the designer and gives each one its own notice subtree under the
    ''' template-notice node. The err_ label is reached both on normal completion and on failure, so
    ''' Err.Number is what tells the two apart.
    ''' </summary>
    Private Sub AddTmpNotices()
        Dim rts As ESTmpNotices = New ESTmpNotices
        Dim objP As ESTmpNoticeRepo = New ESTmpNoticeRepo
        Dim i As Integer

        On Error GoTo err_

        objP.Connect(g_newConnState, "", "")

        rts = objP.GetAllForDesigner(0)
        ' A Nothing result means the repository failed. Its stored error is raised so that the
        ' shared handler below reports it.
        If rts Is Nothing Then
            Err.Raise(objP.ErrNumber, , objP.ErrDescription)
        End If

        For i = 0 To rts.Count - 1
            AddTmpNotice(rts(i).RtId, rts(i).RtName)
        Next

err_:
        rts = Nothing
        If Err.Number Then
            EchoError(Err.Number, Err.Description, Err.Source, True)
        End If
    End Sub

    ''' <summary>
    ''' Adds one template node under the template-notice node, keyed by template id, with its own
    ''' valid and expired children. Keying the children by rtId keeps them distinct from the global
    ''' valid and expired nodes.
    ''' </summary>
    Private Sub AddTmpNotice(ByVal rtId As String, ByVal rtName As String)
        Dim ken As String
        Dim keb As String

        keb = TvNodeKey.NodeKey(CESEnum_DataTvType.TmpNotice)
        ken = TvNodeKey.NodeKey(CESEnum_DataTvType.Tmp, rtId)
        tv.AddNode(ken, rtName, keb,
                    DataKey.NodeIcon(CESEnum_DataTvType.Tmp))
        keb = ken


        '有效通知
        ken = TvNodeKey.NodeKey(CESEnum_DataTvType.TmpValidNotice, rtId)
        tv.AddNode(ken, m_sValue, keb, DataKey.NodeIcon(CESEnum_DataTvType.TmpValidNotice))

        '过期通知
        ken = TvNodeKey.NodeKey(CESEnum_DataTvType.TmpExpiredNotice, rtId)
        tv.AddNode(ken, m_sOverDue, keb, DataKey.NodeIcon(CESEnum_DataTvType.TmpExpiredNotice))
    End Sub

#End Region

#Region "Tree for Class"

    ''' <summary>
    ''' Adds only the class folders that the user's menus actually reach. Pass one collects the Path
    ''' of each class whose FullName appears in the menus list. GetTmpClassTree expands those paths
    ''' into a set of class ids. Pass two adds every class whose ClassId is in that set.
    ''' </summary>
    Private Sub AddTmp_Class(ByVal menus As String)
        Dim cs As ESTmpClasss = New ESTmpClasss
        Dim css As ESTmpClasss
        Dim i As Integer
        Dim clsIds As String = ""

        On Error GoTo err_

        cs = SimpleQry.GetTmpClasses
        For i = 0 To cs.Count - 1
            With cs.Item(i)
                If ItemExists(.FullName, menus) Then
                    AppItemToList(.Path, clsIds)
                End If
            End With
        Next
        css = SimpleQry.GetTmpClassTree(clsIds)
        ' The id list is reused: it held paths for the tree query and now holds the class ids that
        ' the query returned.
        clsIds = ""
        For i = 0 To css.Count - 1
            AppItemToList(css(i).ClassId, clsIds)
        Next

        For i = 0 To cs.Count - 1
            With cs.Item(i)
                If ItemExists(.ClassId, clsIds) Then
                    Class_AddToTree(.FullName, .ClassName, .SuperFullName)
                End If
            End With
        Next

        cs = Nothing
        css = Nothing

        On Error GoTo 0

        Exit Sub

err_:
        ' Errors are reported with the parent form's caption as their source, not with the raw
        ' error source.
        EchoError(Err.Number, Err.Description, Parent.Text)

    End Sub

    ''' <summary>
    ''' The parent key is empty for a top-level class. If the parent folder has not been added yet,
    ''' the node is attached to the plain folder key instead, so the result depends on parents
    ''' coming before children in the class list.
    ''' </summary>
    Private Sub Class_AddToTree(ByVal id As String, ByVal name As String, ByVal superFullName As String)
        Dim kep As String
        Dim ken As String

        ken = TvNodeKey.NodeKey(CESEnum_DesignTvType.Folder)
        If String.IsNullOrEmpty(superFullName) Then
            kep = ""
        Else
            kep = TvNodeKey.NodeKey(CESEnum_DesignTvType.Folder, superFullName)
            If tv.GetNode(kep) Is Nothing Then
                kep = ken
            End If
        End If

        tv.AddNode(TvNodeKey.NodeKey(CESEnum_DesignTvType.Folder, id),
            name, kep, DesignKey.NodeIcon(CESEnum_DesignTvType.Folder))
    End Sub

#End Region

#Region "数据菜单"

    ''' <summary>
    ''' Builds the data tree from the user's menus and returns, through key and map, the node key or
    ''' map id of the start item when a banner id is set. It also fills m_sGrpIds and m_sRtIds, plus
    ''' the banner's recent id and name lists.
    ''' </summary>
    Private Sub AddTmp(ByRef key As String, ByRef map As String)
        Dim menud As cMenuRepo = New cMenuRepo
        Dim menus As cMenus
        Dim itmType As CESEnum_DataTvType
        Dim nodType As CESEnum_DataTvType
        Dim hasGrp As Boolean, hasRT As Boolean
        Dim i As Integer, j As Integer
        Dim ken As String
        Dim kep As String
        Dim sMenus As String
        Dim recentIds As String = ""
        Dim recentNames As String = ""
        Dim ids As String
        Dim nms As String

        On Error GoTo err_

        If g_oUserOpt.ShowRecentUse Then
            Dim du As ESUserRepo = New ESUserRepo
            du.Connect(g_newConnState)
            du.RefreshUiCustom(goUser)

            ' RecentFillTmps holds "ids|names", where each half is a comma list. For example,
            ' "3,7|Orders,Stock" gives recentIds "3,7" and recentNames "Orders,Stock".
            If goUser.RecentFillTmps <> "" Then
                recentIds = goUser.RecentFillTmps.Split("|"c)(0)
                recentNames = goUser.RecentFillTmps.Split("|"c)(1)
            End If
        End If

        menud.Connect(g_newConnState)

        menus = menud.GetAll(g_newConnState.loginInfo.userId, g_newConnState.loginInfo.agentId, , m_iBannerId)
        If menus Is Nothing Then
            Err.Raise(menud.ErrNumber, , menud.ErrDescription)
        End If

        Dim ico As Integer

        ' The count is captured once and both loops below reuse it.
        ico = menus.Count

        If Not String.IsNullOrEmpty(recentIds) Then
            ' With a non-zero agent, only recent ids that match a template menu item are kept, in
            ' their recent order, and the cleaned list is written back to the user object. Names
            ' are rebuilt from the matching menu items, so ids and names stay paired.
            If g_newConnState.loginInfo.agentId <> 0 Then
                Dim reIdArr As String() = recentIds.Split(",".ToCharArray)
                Dim tmpReIds As String = ""
                Dim tmpReNames As String = ""
                For Each id In reIdArr
                    For i = 0 To menus.Count - 1
                        With menus.Item(i)
                            If .ObjType = CESEnum_objType.Tmp AndAlso .Id = id Then
                                AppItemToList(.Id, tmpReIds)
                                AppItemToList(.Name, tmpReNames)
                                Exit For
                            End If
                        End With
                    Next
                Next

                recentIds = tmpReIds
                recentNames = tmpReNames
                If Not String.IsNullOrEmpty(recentIds) Then
                    goUser.RecentFillTmps = recentIds & "|" & recentNames
                End If
            End If
        End If

        sMenus = ""
        For i = 0 To ico - 1
            AppItemToList(menus(i).MenuPath, sMenus)
        Next

        ' The class folders must exist before the items are added, because each item node names
        ' its folder as the parent.
        AddTmp_Class(sMenus)

        For i = 0 To ico - 1
            With menus.Item(i)
                hasGrp = False
                hasRT = False
                kep = .MenuPath

                Dim add As Boolean

                add = True

                ' Map items never become tree nodes. They go into the navigation drop-down, and a
                ' start map is returned through map.
                If .ObjType <> CESEnum_objType.Map Then
                    'Add Pre folder
                    If kep = "" Then
                        ' An item with no menu path is placed in a default folder, whose name
                        ' comes from a resource string.
                        kep = ResourceControl.LoadResString(27643)
                    End If
                    AddClassToTree_(tv.GetTree, kep, "", CESEnum_DataTvType.Folder)
                    nodType = CESEnum_DataTvType.Folder

                    ' Item type codes map to node types. Any unknown code is treated as "TRWC".
                    ' Only the report-style types set hasRT, and "Q" and "TW" never get a grouping
                    ' placeholder.
                    Select Case .ItmType
                        Case "V"
                            itmType = CESEnum_DataTvType.View
                            hasGrp = .HasGrp

                        Case "Q"
                            itmType = CESEnum_DataTvType.Qry

                        Case "W"
                            itmType = CESEnum_DataTvType.TmpWord
                            hasGrp = .HasGrp

                        Case "TRW"
                            itmType = CESEnum_DataTvType.TmpRW
                            hasRT = True
                            hasGrp = .HasGrp

                        Case "TRWC"
                            itmType = CESEnum_DataTvType.TmpRWC
                            hasRT = True
                            hasGrp = .HasGrp

                        Case "TR"
                            itmType = CESEnum_DataTvType.TmpRO
                            hasRT = True
                            hasGrp = .HasGrp

                        Case "TW"
                            itmType = CESEnum_DataTvType.TmpWO

                        Case Else
                            itmType = CESEnum_DataTvType.TmpRWC
                            hasRT = True
                            hasGrp = .HasGrp
                    End Select
                    ' A dashboard is skipped entirely, with no node, unless its id appears as
                    ' "|id|" in m_DashBoardIdList and a BI URL is set.
                    If .objType = CESEnum_objType.DashBoard Then
                        If String.IsNullOrEmpty(m_DashBoardIdList) Then
                            Continue For
                        End If
                        If m_DashBoardIdList.IndexOf("|" & .Id & "|") = -1 Then
                            Continue For
                        End If
                        If String.IsNullOrEmpty(m_BIUrl) Then
                            Continue For
                        End If
                        itmType = CESEnum_DataTvType.DashBoard
                    End If
                Else
                    add = False
                    tbNavi.Visible = True
                    Call AddItem(.Name, .Id)
                    If m_iBannerId > 0 Then
                        If .IsStart Then
                            map = .Id
                        End If
                    End If
                End If

                If add Then

                    'Add New Item
                    ken = TvNodeKey.NodeKey(itmType, .Id)

                    If m_iBannerId > 0 Then
                        If .IsStart Then
                            key = ken
                        End If

                        ' Wrapping both lists in commas lets ",id," match whole entries only, so
                        ' id 12 does not match inside 123.
                        recentIds = "," & recentIds & ","
                        If recentIds.IndexOf("," & .Id & ",") > -1 Then
                            m_sBaRecentIds = m_sBaRecentIds &
                                IIf(m_sBaRecentIds = "", .Id, "," & .Id)
                        End If

                        recentNames = "," & recentNames & ","
                        If recentNames.IndexOf("," & .Name & ",") > -1 Then
                            m_sBaRecentNames = m_sBaRecentNames &
                                IIf(m_sBaRecentNames = "", .Name, "," & .Name)
                        End If
                    End If

                    tv.AddNode(ken, .Name, TvNodeKey.NodeKey(nodType, kep), DataKey.NodeIcon(itmType))

                    ' A "..." child under the item gives it an expander. These DataFolder and
                    ' TimeFolder children are resolved back to their parent item in
                    ' tv_AfterSelect.
                    If hasGrp Then
                        AppItemToList(ken, m_sGrpIds)
                        AddPathToTree_(tv.GetTree, "...", CESEnum_DataTvType.DataFolder, ken, True)
                    End If

                    If hasRT Then
                        AppItemToList(ken, m_sRtIds)
                        If g_oUserOpt.TimeOnReport Then
                            AddPathToTree_(tv.GetTree, "...", CESEnum_DataTvType.TimeFolder, ken, True)
                        End If
                    End If
                End If
            End With
        Next

err_:

        menus = Nothing

        If Err.Number Then
            EchoError(Err.Number, Err.Description, Err.Source, True)
        End If
    End Sub

    ''' <summary>
    ''' The item's Name stores the map id, which NaviClick reads back to choose the map to show.
    ''' </summary>
    Private Sub AddItem(ByVal text As String, ByVal name As String)
        Dim oItem As ToolStripMenuItem

        oItem = tbNavi.DropDownItems.Add(text)
        With oItem
            .AutoToolTip = True
            .BackColor = System.Drawing.SystemColors.Control
            .Name = name
            .Size = New System.Drawing.Size(152, 22)
        End With

        AddHandler oItem.Click, AddressOf NaviClick
    End Sub

    Private Sub NaviClick(ByVal sender As Object, ByVal e As EventArgs)

        m_oMenuState.Init()

        AdjustMenu()

        Call ShowMap(CType(sender, System.Windows.Forms.ToolStripMenuItem).Name)
    End Sub

    Public Sub RefreshNode(ByVal objType As CESEnum_objType, ByVal itmType As String, ByVal id As String)
        If objType = CESEnum_objType.Map Then
            ShowMap(id)
            Exit Sub
        End If

        Dim nodType As CESEnum_DataTvType
        Dim ken As String

        Select Case itmType
            Case "V"
                nodType = CESEnum_DataTvType.View
            Case "Q"
                nodType = CESEnum_DataTvType.Qry
            Case "W"
                nodType = CESEnum_DataTvType.TmpWord
            Case "TRW"
                nodType = CESEnum_DataTvType.TmpRW
            Case "TRWC"
                nodType = CESEnum_DataTvType.TmpRWC
            Case "TR"
                nodType = CESEnum_DataTvType.TmpRO
            Case "TW"
                nodType = CESEnum_DataTvType.TmpWO
            Case "ToDo"
                nodType = CESEnum_DataTvType.Todo
            Case "Done"
                nodType = CESEnum_DataTvType.Done
            Case Else
                nodType = CESEnum_DataTvType.TmpRWC
        End Select

        If objType = CESEnum_objType.DashBoard Then
            nodType = CESEnum_DataTvType.DashBoard
        End If

        ken = TvNodeKey.NodeKey(nodType, id)

        RefreshNode_(ken)
    End Sub

    Private Sub RefreshNode_(Optional ByVal key As String = "")
        Dim node As TreeNode

        ' An empty key means the current node is refreshed.
        If key = "" Then
            node = tv.CurrentNode
        Else
            node = tv.GetNode(key)
        End If

        ' Clearing the selection first makes the TreeView raise AfterSelect again even when the
        ' node is already selected, which forces the grid to reload.
        If Not node Is Nothing Then
            tv.SelectedNode = Nothing
            tv.SelectedNode = node
        End If

        InitBIUrl()
    End Sub

    ''' <summary>
    ''' Decodes the picked node into m_oState and reloads the right-hand panel. The busy flag lets a
    ''' caller that already shows the wait cursor keep control of it.
    ''' </summary>
    Private Sub tv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv.AfterSelect
        Dim busy As Boolean
        Dim realType As CESEnum_DataTvType
        Dim lastType As CESEnum_DataTvType
        Dim key As String
        Dim id As String
        Dim prv_rtId As String
        Dim cur_rtId As String

        busy = UseWaitCursor

        If Not busy Then
            WaitCursor()
        End If

        prv_rtId = String.Empty
        cur_rtId = String.Empty
        key = String.Empty

        lastType = m_oState.NodType
        prv_rtId = m_oState.RtId
        cur_rtId = e.Node.Name

        ' The node's Name is its full key. SplitNodeKey yields the node type and the item part,
        ' and the item part becomes RtId.
        Call TvNodeKey.SplitNodeKey(cur_rtId, realType, key)

        m_oState.Init()
        m_oGridHeader.Init()

        With m_oState
            .NodType = realType
            .NodKey = cur_rtId
            .ItemKey = key
            .RealType = realType
            .RtId = key
        End With

        ' For placeholder children, DataKey.GetParentNodeKey fills the state from the parent item,
        ' so the previous-item comparison below sees the real item and not the folder.
        If realType = CESEnum_DataTvType.DataFolder _
        Or realType = CESEnum_DataTvType.TimeFolder Then
            Call DataKey.GetParentNodeKey(cur_rtId, realType, m_oState)
        End If

        ' Moving to a different item or node type clears the text filter and sets BChange. That
        ' makes the grid reload from page 1 with default sorting and closes any open image
        ' preview.
        If prv_rtId <> m_oState.RtId Or lastType <> m_oState.NodType Then
            m_oState.DataFilter = ""
            m_oState.BChange = True
            txtFilter.Text = ""
            txtFilter.Width = 100
        End If

        If realType = CESEnum_DataTvType.FilterFolder Then
            Call DataKey.GetDataKey(cur_rtId, m_oState)
        End If

        m_sName = e.Node.Text

        ' Drawing of the right panel is suspended while the grid is rebuilt, and the Finally block
        ' always resumes it, even when loading throws.
        ModUIFunc.DrawingControl.SuspendDrawing(Me.sptV.Panel2)

        Try
            If m_oState.BChange Then
                Me.UoData.SetMainPageInfo(g_oUserOpt.MultiPage, g_oUserOpt.PageSize)
                Me.UoData.ShowPreviewSelect = False
                If m_frmImagePreview IsNot Nothing AndAlso m_frmImagePreview.Visible Then
                    m_frmImagePreview.CloseFrom()
                    m_frmImagePreview = Nothing
                End If
                Call RefreshGrid(1)
            Else
                Call RefreshGrid()
            End If

            If Not busy Then
                ApplyCursor()
            End If

            If Me.UoData.StatisticChecked Then
                Me.UoData.Statistic()
            End If
        Catch ex As Exception
            If Not busy Then
                ApplyCursor()
            End If
            Call EchoError(ex)
        Finally
            ModUIFunc.DrawingControl.ResumeDrawing(Me.sptV.Panel2)
        End Try

        Me.UoData.Visible = m_oState.RealType <> CESEnum_DataTvType.RecentUse
        Me.btnFilter.Visible = m_oState.RealType <> CESEnum_DataTvType.RecentUse
        Me.txtFilter.Visible = m_oState.RealType <> CESEnum_DataTvType.RecentUse
        Me.btnFilterDown.Visible = m_oState.RealType <> CESEnum_DataTvType.RecentUse

        ' The steps below run only for a query node the user clicked with the mouse. Selection set
        ' from code never auto-creates a new case.
        If m_oState.RealType <> CESEnum_DataTvType.Qry _
        Or e.Action.Equals(TreeViewAction.ByMouse) = False Then
            Exit Sub
        End If

        If m_oMenuState.bNew = True _
        AndAlso g_oUserOpt.QryAutoFill = True Then
            Call NewCase()
        End If
    End Sub

    ''' <summary>
    ''' Clears the grid's columns and its detail tabs, resets the paging info to zero rows, and
    ''' shows the grid side, so every loader starts from an empty grid.
    ''' </summary>
    Private Sub ResetGrid()

        With grd
            .ClearCols()
        End With

        Call PrepareDetTbs(0)

        Call Me.UoData.ShowPageInfo("", g_oUserOpt.PageSize, 0)

        Call ShowGrid(True)
    End Sub

    ''' <summary>
    ''' Showing the grid hides the map. The history root uses the list panel, while every other node
    ''' uses the data grid and its filter controls.
    ''' </summary>
    Private Sub ShowGrid(ByVal visible As Boolean)

        Me.UoMap.Visible = (Not visible)

        Me.pnlLv.Visible = visible And m_oState.NodType = CESEnum_DataTvType.HistoryRoot

        Me.UoData.Visible = (visible And m_oState.NodType <> CESEnum_DataTvType.HistoryRoot)
        Me.tbGrd.Visible = (visible And m_oState.NodType <> CESEnum_DataTvType.HistoryRoot)
        Me.txtFilter.Visible = Me.tbGrd.Visible
        Me.btnFilter.Visible = Me.tbGrd.Visible
        Me.btnFilterDown.Visible = Me.tbGrd.Visible

        If Me.UoData.Visible Then
            Me.UoData.Dock = DockStyle.Fill
        End If
    End Sub

    ''' <summary>
    ''' Switches to the map view. An empty id leaves the map side shown but with nothing loaded. A
    ''' non-numeric id fails in CInt and is reported through the handler.
    ''' </summary>
    Private Sub ShowMap(ByVal mapId As String)

        On Error GoTo err_

        Call ShowGrid(False)

        Call UoMap.Refresh()

        If mapId = "" Then

            Exit Sub
        End If
        Me.UoMap.MapId = CInt(mapId)

        Call UoMap.LoadMap()

        ' Clearing the tree selection means that picking the same node again still raises
        ' AfterSelect.
        Me.tv.SelectedNode = Nothing

        Exit Sub
err_:
        EchoError(Err.Number, Err.Description, "uo_Data.showMap")
    End Sub

    ''' <summary>
    ''' Reloads while keeping the grid's current page, page size and sort. It then reselects the row
    ''' matching wiId, or rcId if wiId is empty.
    ''' </summary>
    Friend Sub RefreshGrid(Optional ByVal rcId As String = "", Optional ByVal wiId As String = "")
        RefreshGrid(UoData.MainCurrentPageIndex, UoData.MainPageSize, UoData.MainSortName, UoData.MainSortMode)
        FixedPositionOnGrid(rcId, wiId)
    End Sub

    ''' <summary>
    ''' Reloads at the given page with the default page size and no sorting. tv_AfterSelect uses it
    ''' with page 1 after the item changes.
    ''' </summary>
    Private Sub RefreshGrid(ByVal pageIndex As Integer)
        RefreshGrid(pageIndex, ShowData.PageSize, "", SortOrder.None)
    End Sub

    Private Sub FixedPositionOnGrid(ByVal rcId As String, ByVal wiId As String)
        If rcId = "" And wiId = "" Then
            Exit Sub
        End If

        Dim row As Integer = -1

        If wiId <> "" Then
            ' wiId takes priority over rcId. If no row matches, FindRow's -1 leaves the selection
            ' as it is.
            row = grd.FindRow(m_oGridHeader.wiId, wiId, 0)
        ElseIf rcId <> "" Then
            row = grd.FindRow(m_oGridHeader.rcId, rcId, 0)
        End If

        If row <> -1 Then
            grd.SelectedRow(row)
        End If
    End Sub

    ''' <summary>
    ''' Central loader. It resets the grid, runs the loader that fits m_oState.RealType, clears
    ''' BChange, and then freezes columns using the key built from the node suffix.
    ''' </summary>
    Private Sub RefreshGrid(ByVal pageIndex As Integer,
                            ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As System.Windows.Forms.SortOrder)
        Dim bShowMap As Boolean = False

        m_oState.BRefresh = True
        m_oGridHeader.Init()

        ResetGrid()

        Dim key As String = ""
        Dim nodeKey As String = ""


        Select Case m_oState.RealType
            Case CESEnum_DataTvType.TodoRoot
                Call ShowGrid_wi(CESEnum_wiState.At, pageIndex, pageSize, sortName, sortMode)

            Case CESEnum_DataTvType.Todo
                Call ShowData_Wi(m_oState.RtId, CESEnum_wiState.At, pageIndex, pageSize, sortName, sortMode)
                Dim canBatch As Boolean = False
                Dim pid() As String = m_oState.RtId.Split("/"c)
                If pid.Length = 2 Then
                    canBatch = CanBatchDealWi(pid(1))
                End If
                UoData.ShowMultiSelect = canBatch
                nodeKey = "/Todo"

            Case CESEnum_DataTvType.DoneRoot
                Call ShowGrid_wi(CESEnum_wiState.Done, pageIndex, pageSize, sortName, sortMode)
                bShowMap = g_oUserOpt.ShowDoneWi = CESEnum_ShowDoneWi.ShowByMap And m_sCond.Length = 0

            Case CESEnum_DataTvType.Done
                Call ShowData_Wi(m_oState.RtId, CESEnum_wiState.Done, pageIndex, pageSize, sortName, sortMode)
                nodeKey = "/Done"

            Case CESEnum_DataTvType.Hanging
                Call ShowGrid_wi(CESEnum_wiState.Hanging, pageIndex, pageSize, sortName, sortMode)

            Case CESEnum_DataTvType.TmpRW, CESEnum_DataTvType.TmpRO, CESEnum_DataTvType.TmpRWC
                Call ShowTmpData(m_oState.RtId, pageIndex, pageSize, sortName, sortMode)
                nodeKey = "/Tmp"

            Case CESEnum_DataTvType.TmpWO
                ' Write-only templates load just their tab definitions and no grid data. The first
                ' tab's id still feeds the frozen-column key.
                m_oTabsNew = CesControl.GetTabs_new_(m_oState.RtId)
                nodeKey = "/Tmp"
                bShowMap = True

            Case CESEnum_DataTvType.View
                Call ShowQryData(CInt(m_oState.RtId), pageIndex, pageSize, sortName, sortMode)
                nodeKey = "/View"

            Case CESEnum_DataTvType.NoticeRoot, CESEnum_DataTvType.Notice,
                CESEnum_DataTvType.TmpNotice, CESEnum_DataTvType.Tmp, CESEnum_DataTvType.ValidNotice,
                CESEnum_DataTvType.ExpiredNotice,
                CESEnum_DataTvType.TmpValidNotice, CESEnum_DataTvType.TmpExpiredNotice

                ShowNotices()
                bShowMap = True

            Case CESEnum_DataTvType.RecentUse
                ShowRecentUse()
                bShowMap = True
            Case CESEnum_DataTvType.DashBoard
                ' A dashboard opens in the external browser as a BI URL that carries the login
                ' token and the object id. The grid stays empty.
                System.Diagnostics.Process.Start(m_BIUrl & "/Home/Board?QZToken=" & g_newConnState.loginInfo.authToken &
                                                 "&objId=" & m_oState.RtId)
            Case CESEnum_DataTvType.TmpWord
                ShowWordData(m_oState.RtId, pageIndex, pageSize, sortName, sortMode)
                bShowMap = True
            Case Else
                bShowMap = True
        End Select

        RowColChanged(grd.CurrentRowIndex)

        If m_oState.BChange Then
            m_oState.BChange = False
        End If

        ' Views key frozen columns by their own id, while the other types use the first tab's id.
        ' If there is no tab, the key stays empty and nothing is frozen.
        If Not String.IsNullOrEmpty(nodeKey) Then
            If m_oState.RealType <> CESEnum_DataTvType.View Then
                If m_oTabsNew IsNot Nothing AndAlso m_oTabsNew.Count > 0 Then
                    key = m_oTabsNew.Item(0).Id & nodeKey
                End If
            Else
                key = m_oState.RtId & nodeKey
            End If
        End If

        ' The stored count leaves out the grid's own helper columns, so the index is shifted past
        ' them. Example: a saved count of 2 with "_chkMultiSelect" then "_rowNum" in front gives
        ' freeze 3, and Columns(3) is the one marked frozen.
        If key <> "" AndAlso m_hFrozenCols.ContainsKey(key) Then
            Dim freeze As Integer = m_hFrozenCols(key) - 1
            If grd.Columns(0).Name = "_rowNum" Then
                freeze += 1
            ElseIf grd.Columns(0).Name = "_chkMultiSelect" Then
                freeze += 1
                If grd.Columns(1) IsNot Nothing AndAlso grd.Columns(1).Name = "_rowNum" Then
                    freeze += 1
                End If
            End If
            ' A saved count of 0 with no helper columns gives -1, so no column is frozen.
            If freeze >= 0 Then
                grd.Columns(freeze).Frozen = True
            End If
        End If

    End Sub

#End Region


End Class
End Namespace
