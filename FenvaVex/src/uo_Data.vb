' Builds and drives the data navigation control: a tree of recent-use, to-do, done and hanging
' work items, templates, notices and data filters, beside a grid taken from UoData. The
' constructor wires resources, layout, frozen columns and designer events. Init resets the state
' object and queues InitTree on the UI thread, which clears and rebuilds the tree and picks a
' starting node. ShowTree_Wi fills the work-item branches and records node keys in comma lists.
' GetComFilter turns m_sCond or the user options into a date-range string, which GetComFilterXml
' merges as condition XML into the state's filter.
Imports ESBasic
Imports ESBasic.Constants
Imports ESBasic.Helpers
Imports ESBasic.Runtime
Imports zxing

Imports ES.Data
Imports ES.Core

Imports ESMbBase

Imports System.Management
Imports ESFramework.ESMb

Imports ES.Core.Helpers

Imports System.Xml

Imports System.ComponentModel
Imports Ocx11.Ctl
Imports ES.Win.UI
Imports ES.Win.UI.Helpers

Imports ES.Win.Data
Imports ES.Win.Web

Imports ES.Win.MB
Imports ES.Win.MB.Helpers

Imports ES.Data.Models
Imports System.Linq

Namespace FenvaVex
Partial Public Class uo_Data
    Inherits Uo_BaseControl

    Friend WithEvents mPopLockCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPopUnLockCol As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tPopBatchImportExcel As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mPopLock As ToolStripMenuItem

    Private WithEvents mPopUnlock As ToolStripMenuItem

    Private WithEvents mPopNotice As ToolStripMenuItem

    Private WithEvents mPopNoticeClose As ToolStripMenuItem

    Private WithEvents mPopDoc As ToolStripMenuItem

    Private WithEvents mPopSepLock As ToolStripSeparator

    Private WithEvents mPopSepNotice As ToolStripSeparator

    Private WithEvents mPopSepRela As ToolStripSeparator

    Private WithEvents btnFilterDown As ToolStripButton
    Private WithEvents mPopStopProc As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents mStopProc As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tbBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents mBack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mPopBack As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tPopPrint As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents pnlLv As MetroFramework.Controls.MetroPanel

    Private WithEvents imgTvData As ImageList
    Private WithEvents imgTvDataBlack18 As ImageList
    Private WithEvents imgTvDataBlue18 As ImageList

    Private WithEvents tbData As Ocx11.MyToolStrip
    Private WithEvents tbGrd As Ocx11.MyToolStrip

    Friend WithEvents mWordSubTmp As ToolStripMenuItem
    Private WithEvents tbCreateWord As ToolStripButton
    Friend WithEvents mPopCreateWord As ToolStripMenuItem

    '数据表
    Private WithEvents grd As Ocx11.MyGrid

    ''' <summary>
    ''' Comma-separated keys of done work-item nodes, appended by ShowTree_Wi through AppItemToList.
    ''' </summary>
    Private m_sRtIds As String = ""
    ''' <summary>
    ''' Comma-separated keys of work-item nodes whose menu item reports HasGrp, collected the same
    ''' way.
    ''' </summary>
    Private m_sGrpIds As String = ""

    Public Event eventDoubleClick As eventDoubleClickEventHandler

    Private m_sName As String = String.Empty

    Private m_iBannerId As Integer = 0

    Public Sub New()
        m_sCond = ""
        m_arrLinkNos = Nothing
        m_hFrozenCols = New Dictionary(Of String, Integer)
        m_frmImagePreview = Nothing
        InitializeComponent()
        ' The grid is not created here but borrowed from the embedded UoData control, so grid
        ' events handled through WithEvents come from that control's MainGrid.
        grd = UoData.MainGrid
        txtFilter.Control.MinimumSize = New Size(100, 0) ' Mono lays a tool strip's text box out at its preferred width (0), not its Size
        ResourceControl.ShowRes(popGrid)
        ResourceControl.ShowRes(popGridHeader)
        m_sOverDue = ResourceControl.LoadResString(42029)
        m_sValue = ResourceControl.LoadResString(42028)
        ' A stored tree width of zero means no saved layout, so the designer's splitter distance
        ' is kept.
        If g_oGridLayout.treeWidth <> 0 Then
            sptV.SplitterDistance = g_oGridLayout.treeWidth
        End If
        ' Frozen column settings are keyed by the logged-in user id and loaded into m_hFrozenCols
        ' before any grid is shown.
        SettingXmlHelper.GetLockColFromXml(g_newConnState.loginInfo.userId, m_hFrozenCols)
        ' Both handlers stay attached for the life of the control; the design handler rebuilds
        ' only when the changed template is the current one.
        AddHandler UoDesignerEvents.TmpDesignChanged, AddressOf OnTmpDesignChanged
        AddHandler UoDesignerEvents.TmpAclChanged, AddressOf OnTmpAclChanged
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' A fresh state object is created before the tree is built, so the filter and selection
        ' state from an earlier session are discarded.
        m_oState = New dataStateSet
        ' Queued on the UI thread, so InitTreeQueued runs after Init returns.
        BeginInvoke(New MyDelegate(AddressOf InitTreeQueued))
    End Sub

    ''' <summary>
    ''' Holds eleven slots, indexes 0 through 10, since VB array bounds are inclusive.
    ''' </summary>
    Private m_arrTransPar(10) As Object

    Public Property BannerId() As Integer
        Get
            Return m_iBannerId
        End Get
        Set(ByVal value As Integer)
            ' Setting a banner hides the list panel and shows the data view; InitTree and
            ' ShowTree_Wi also read this id, and it must be zero for notice nodes to appear.
            m_iBannerId = value
            pnlLv.Visible = False
            UoData.Visible = True
        End Set
    End Property


    Private Sub OnTmpDesignChanged(ByVal sender As Object, ByVal rtId As String)
        ' The template map is refreshed for every changed template, even one not on screen, so
        ' later navigation sees current data.
        g_oEMnew.refreshTmpTableWithMap(rtId)
        If (rtId <> CurrentRtId_()) Then
            Exit Sub
        End If
        m_oTabsNew = CesControl.GetTabs_new_(rtId, 0)

        RefreshForm()
    End Sub

    Private Sub OnTmpAclChanged(ByVal sender As Object)
        RefreshForm()
    End Sub


    Dim m_bIsTreeLoad As Boolean = False
    Dim m_bIsDetailLoad As Boolean = False
    Dim m_bOnSetFilterTextAlign As Boolean = False

    Dim m_sBaRecentIds As String = ""
    Dim m_sBaRecentNames As String = ""
    Private m_BIUrl As String
    Private m_DashBoardIdList As String

    Public Sub InitBIUrl()
        ' BI settings are read only when the login's feature level is at least 6; otherwise
        ' m_BIUrl and m_DashBoardIdList keep their earlier values.
        If (g_newConnState.loginInfo.feature >= 6) Then
            Dim oRepo As New ESHomeRepo
            oRepo.Connect(g_newConnState, "", "")
            Dim oHome As ESHome = oRepo.GetOne(True)
            If oHome.UseBI Then
                m_BIUrl = oHome.GetBIUrl(g_newConnState.server)
                ' The dashboard list is fetched only when a BI URL was actually produced.
                If Not String.IsNullOrEmpty(m_BIUrl) Then
                    m_DashBoardIdList = BIHelper.GetDashBoardIdList(g_newConnState)
                End If
            End If
        End If
    End Sub

    Private Sub InitTree(Optional ByVal key As String = "")
        ' The tree and item list are emptied before the login check, so a logged-out session ends
        ' with an empty tree.
        tv.Clear()

        ClearItem()
        tbNavi.Visible = False

        If (Not g_newConnState.loginInfo.loginOk) Then
            Exit Sub
        End If


        Dim node As TreeNode
        Dim strKey As String = ""
        ' Any failure below jumps to Handle, reports the error and resumes at Release, which skips
        ' setting m_bIsTreeLoad.
        On Error GoTo Handle

        '若有最近节点，加入最近
        If g_oUserOpt.ShowRecentUse Then
            tv.AddNode(TvNodeKey.NodeKey(CESEnum_DataTvType.RecentUse), _
                       ResourceControl.LoadResString("R27703", "最近使用"), _
                       "", _
                       DataKey.NodeIcon(CESEnum_DataTvType.RecentUse), _
                       "", _
                       False, False, False)
        End If


        If (g_oUserOpt.ShowTodo) Then
            tv.AddNode(TvNodeKey.NodeKey(CESEnum_DataTvType.TodoRoot), _
                       ResourceControl.LoadResString(27639), _
                       "", _
                       DataKey.NodeIcon(CESEnum_DataTvType.TodoRoot), _
                       "", _
                       False, False, False)
        End If

        If (g_oUserOpt.ShowDoneWi <> CESEnum_ShowDoneWi.NONE) Then
            tv.AddNode(TvNodeKey.NodeKey(CESEnum_DataTvType.DoneRoot), _
                       ResourceControl.LoadResString(27640), _
                       "", _
                       DataKey.NodeIcon(CESEnum_DataTvType.DoneRoot), _
                       "", _
                       False, False, False)
        End If
        If (g_oUserOpt.ShowDoing) Then
            tv.AddNode(TvNodeKey.NodeKey(CESEnum_DataTvType.Hanging), _
                       ResourceControl.LoadResString(27641), _
                       "", _
                       DataKey.NodeIcon(CESEnum_DataTvType.Hanging), _
                       "", _
                       False, False, False)
        End If

        If ((g_oUserOpt.ShowTodo) OrElse (g_oUserOpt.ShowDoneWi <> CESEnum_ShowDoneWi.NONE)) Then

            Dim nState As CESEnum_wiState
            If g_oUserOpt.ShowTodo AndAlso g_oUserOpt.ShowDoneWi <> CESEnum_ShowDoneWi.NONE Then
                nState = CESEnum_wiState.Both
            ElseIf g_oUserOpt.ShowTodo Then
                nState = CESEnum_wiState.ToDo
            ElseIf g_oUserOpt.ShowDoneWi <> CESEnum_ShowDoneWi.NONE Then
                nState = CESEnum_wiState.Done
            End If
            ShowTree_Wi(nState)

        End If

        InitBIUrl()

        Dim sMapKey As String = ""

        ' AddTmp receives strKey and sMapKey, which the selection and map steps below read; they
        ' are expected to come back filled.
        AddTmp(strKey, sMapKey)

        ' Notice nodes are added only without a banner, for designers or notice admins, and never
        ' while working as an agent.
        If m_iBannerId = 0 And (goUser.IsDesigner Or goUser.IsNoticeAdmin) And (Not g_newConnState.loginInfo.workAsAgent) Then
            AddNotice()
        End If

        ShowDataFilters("", -1)

        ' An explicit key overrides whatever key AddTmp supplied; if neither matches a node, the
        ' first root node is selected.
        If key <> "" Then
            strKey = key
        End If
        node = tv.GetNode(strKey)

        If node Is Nothing And tv.Nodes.Count > 0 Then
            node = tv.Nodes.Item(0)
        End If


        ' Clearing first ensures no earlier selection remains when no node is found.
        tv.SelectedNode = Nothing
        If Not node Is Nothing Then
            tv.SelectedNode = node
        End If

        ' The map is opened only on a default load; a caller asking for a specific key gets that
        ' node instead.
        If (sMapKey <> "") And (key = "") Then
            ShowMap(sMapKey)
        End If

        m_bIsTreeLoad = True
Release:
        node = Nothing
        Exit Sub
Handle:
        ErrorControl.EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        Resume Release
    End Sub


    Private Sub ShowTree_Wi(ByVal state As CESEnum_wiState)
        ShowTree_Wi(state, "")
    End Sub

    Private Sub ShowTree_Wi(ByVal state As CESEnum_wiState, ByVal rtId As String)
        Dim oRoot As New cMenus
        Dim oCmRepo As New cMenuRepo

        oCmRepo.Connect(g_newConnState, "", "")
        Dim i As Int32
        Dim node As TreeNode = Nothing
        Dim strPath As String
        Dim pId As Int32
        Dim sFilter As String = ""
        ' Only fetches that include done items take a date filter; "all" is cleared to an empty
        ' filter meaning no date limit, while "no" is passed on as returned.
        If state >= CESEnum_wiState.Done Then
            sFilter = GetComFilter()
        End If
        If sFilter = "all" Then
            sFilter = ""
        End If
        oRoot = oCmRepo.GetWiTree(g_newConnState.loginInfo.userId, state, g_newConnState.loginInfo.agentId, 0, sFilter, rtId, m_iBannerId)
        If (oRoot Is Nothing) Then
            ' A null tree is turned into a VB error carrying the repository's own number and
            ' description, so the caller's handler reports it.
            Err.Raise(oCmRepo.ErrNumber, , oCmRepo.ErrDescription)
        End If
        Dim pkgDic As New Dictionary(Of String, Integer)
        For i = 0 To oRoot.Count - 1
            Dim stateR As CESEnum_wiState
            Dim oCm As CESType_ESMenuItem = oRoot.Item(i)
            Dim arrMenu As String()
            stateR = oCm.Menu
            ' Menu ids are split on "-"; the first part names the node, and its text before "/"
            ' names a shared group node, e.g. id "12/3-45" gives node part "12/3" under group
            ' "12".
            arrMenu = Split(oCm.Id, "-")
            Dim iconTodo As String = DataKey.NodeIcon(IIf(stateR = CESEnum_wiState.ToDo, CESEnum_DataTvType.Todo, CESEnum_DataTvType.Done))
            Dim pkey As String = TvNodeKey.NodeKey(IIf(stateR = CESEnum_wiState.ToDo, CESEnum_DataTvType.TodoRoot, CESEnum_DataTvType.DoneRoot))

            If (stateR = CESEnum_wiState.ToDo) Or 2 Then
                Dim strPid As String = Split(arrMenu(0), "/")(0)
                Dim key2 As String = TvNodeKey.NodeKey(IIf(stateR = CESEnum_wiState.ToDo, CESEnum_DataTvType.Todo, CESEnum_DataTvType.Done), strPid)
                node = tv.GetNode(key2)
                If node Is Nothing Then

                    ' The group node is created once, captioned with the item's Path, under the
                    ' to-do or done root; later items with the same group reuse it.
                    tv.AddNode(key2, oCm.Path, pkey, iconTodo, "", False, False, False)

                End If
                pkey = key2
            End If

            Dim key As String = TvNodeKey.NodeKey(IIf(stateR = CESEnum_wiState.ToDo, CESEnum_DataTvType.Todo, CESEnum_DataTvType.Done), arrMenu(0))
            node = tv.GetNode(key)
            strPath = oCm.Name & "(" & oCm.MenuPath & ")"
            If stateR = CESEnum_wiState.ToDo Then
                ' For to-do items the numeric MenuPath values are summed per group key, e.g. two
                ' items with 3 and 2 give the group a total of 5.
                If pkgDic.ContainsKey(pkey) Then
                    pId = pkgDic(pkey)
                    pId += oCm.MenuPath
                    pkgDic(pkey) = pId
                Else
                    pkgDic.Add(pkey, oCm.MenuPath)
                End If
            End If

            If node Is Nothing Then

                tv.AddNode(key, strPath, pkey, iconTodo, "", False, False, False)
            Else
                ' An existing node keeps its place and children; only its caption "Name(MenuPath)"
                ' is refreshed.
                node.Text = strPath
            End If
            If oCm.HasGrp Then
                Call AppItemToList(key, m_sGrpIds, ",", False)


                ' A "..." placeholder child is added so the node shows an expander before its data
                ' folders are loaded.
                TvNodeKey.AddPathToTree_(tv.GetTree, "...", CESEnum_DataTvType.DataFolder, key, True, "")

            End If
            If (stateR = CESEnum_wiState.Done) Then
                '加入工时节点

                If g_oUserOpt.TimeOnWork = True Then
                    ' Done items also get a time-folder placeholder, only when the user tracks
                    ' time on work.
                    TvNodeKey.AddPathToTree_(tv.GetTree, "...", CESEnum_DataTvType.TimeFolder, key, True, "")
                End If
                Call AppItemToList(key, m_sRtIds, ",", False)

            End If
            oCm = Nothing
        Next
        Dim item As KeyValuePair(Of String, Integer)
        ' Group captions are rebuilt from each node's tooltip plus the summed count, e.g. tooltip
        ' text followed by "(5)".
        For Each item In pkgDic
            node = tv.GetNode(item.Key)
            node.Text = node.ToolTipText & "(" & item.Value.ToString & ")"
        Next

        oRoot = Nothing
        node = Nothing
    End Sub

    Private Function GetComFilter() As String
        Dim arr() As String
        Dim strStart, strEnd As String
        Dim strUnit As String = ""
        strStart = ""
        strEnd = ""
        On Error GoTo Handle
        ' With no explicit condition, the user's done-item options decide: NONE returns "no", ALL
        ' returns "all", otherwise a rolling window is built.
        If m_sCond = "" Then
            If g_oUserOpt.ShowDoneWi = CESEnum_ShowDoneWi.NONE Then
                GetComFilter = "no"
                Exit Function
            ElseIf g_oUserOpt.ShowDoneWi = CESEnum_ShowDoneWi.ALL Then
                GetComFilter = "all"
                Exit Function
            End If
            Select Case g_oUserOpt.WiDateUnit
                Case CESEnum_TimeUnit.Year
                    strUnit = "yyyy"
                Case CESEnum_TimeUnit.Month
                    strUnit = "m"
                Case CESEnum_TimeUnit.Week
                    strUnit = "ww"
                Case CESEnum_TimeUnit.Day
                    strUnit = "d"
            End Select
            strEnd = Now()
            ' The window starts the day after today minus WiDateNum units and ends now; with Day
            ' units and a count of 7 it covers today and the six days before it.
            strStart = DateAdd("d", 1, DateAdd(strUnit, -1 * g_oUserOpt.WiDateNum, Today))
        Else
            ' An explicit condition is "all" or "start,end"; a value without a comma makes arr(1)
            ' fail, which lands in Handle and returns an empty string.
            If m_sCond = "all" Then
                GetComFilter = "all"
                Exit Function
            End If
            arr = Split(m_sCond, ",", , CompareMethod.Binary)
            If arr(0) <> "" Then
                strStart = arr(0)
            End If
            If arr(1) <> "" Then
                ' The end date is pushed to the last second of its day so the whole end day is
                ' included.
                strEnd = arr(1) & " 23:59:59"
            End If
        End If
        ' The result is always "start,end", either side possibly empty, e.g. ",B 23:59:59" when
        ' only an end was given.
        GetComFilter = strStart & "," & strEnd
Release:
        Exit Function
Handle:
        GetComFilter = ""
        ErrorControl.EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        Resume Release
    End Function

    Private Function GetComFilterXml() As String

        On Error GoTo Handle
        Dim strFilter As String = GetComFilter()

        If strFilter = "all" Then
            ' With no date limit the state's existing filter is returned unchanged.
            GetComFilterXml = m_oState.Filter
            Exit Function
        ElseIf strFilter = "no" Then
            GetComFilterXml = "no"
            Exit Function
        End If

        Dim arr() As String = Split(strFilter, ",")
        Dim strStart As String = arr(0)
        Dim strEnd As String = arr(1)

        Dim oDoc As New XmlDocument
        oDoc.XmlResolver = Nothing
        Dim oRoot, oCondStart, oCondEnd As XmlElement
        If m_oState.Filter = "" Then
            oRoot = oDoc.CreateElement("conds")
        Else
            ' Date conditions are appended to the current filter's root, so other conditions in
            ' m_oState.Filter are kept alongside them.
            oDoc.LoadXml(m_oState.Filter)
            oRoot = oDoc.DocumentElement
        End If

        ' A start date becomes a cond element on field wi.comDate with operator ">=", and an end
        ' date one with "<=".
        If strStart <> "" Then
            oCondStart = oDoc.CreateElement("cond")
            oRoot.AppendChild(oCondStart)

            With oCondStart
                .SetAttribute("f", "wi.comDate")
                .SetAttribute("op", ">=")
                .SetAttribute("v", strStart)
            End With

        End If

        If strEnd <> "" Then
            oCondEnd = oDoc.CreateElement("cond")
            oRoot.AppendChild(oCondEnd)

            With oCondEnd
                .SetAttribute("f", "wi.comDate")
                .SetAttribute("op", "<=")
                .SetAttribute("v", strEnd)
            End With

        End If
        ' A root with no conditions yields an empty string, not an empty "conds" element, so
        ' callers can test for no filter.
        If oRoot.HasChildNodes Then
            GetComFilterXml = oRoot.OuterXml
        Else
            GetComFilterXml = ""
        End If
Release:
        oRoot = Nothing
        oCondStart = Nothing
        oCondEnd = Nothing
        Exit Function
Handle:
        GetComFilterXml = ""
        ErrorControl.EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        Resume Release
    End Function

End Class
End Namespace
