' Builds the design tree on the left of the designer control and turns a node selection into a
' grid and menu refresh. Init puts a search box and a multi-select check box into the grid
' toolbar, reads the rule ACL and then calls InitTree. InitTree empties the tree and adds root
' groups according to the user's roles and the licence feature level. Each Add… routine adds a
' root node and fills in child class nodes from SimpleQry or a repository. Nodes are keyed by
' TvNodeKey.NodeKey(type, id), and children find their parent by that same key, so a parent must
' be added before its children. tv_AfterSelect splits the selected key back into type and id,
' stores them in m_oState and reloads the grid.
Imports System.IO
Imports Ocx11.MyGrid
Imports Newtonsoft.Json

Namespace FenvaVex
Partial Public Class Uo_Design
    Inherits Uo_BaseControl

#Region "全局成员定义，属性设置"
#Region "与窗口相关的控件定义"

    ' // 以下的目录图象序号（均以0为基础）必须对应DESIGN_IMGTV...
    Private WithEvents imgTvDesign As System.Windows.Forms.ImageList
    Private WithEvents imgTvDesignBlack18 As System.Windows.Forms.ImageList
    Private WithEvents imgTvDesignBlue18 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Not created by the designer: the constructor points it at the grid inside uoGrd, so
    ''' WithEvents handlers attach to that inner grid.
    ''' </summary>
    Private WithEvents grd As Ocx11.MyGrid

#End Region

#Region " 属性定义: "

    ''' <summary>
    ''' Compared in tv_AfterSelect to tell a re-selection of the same node, where the grid row is
    ''' kept, from a move to another node, where the row resets to 0.
    ''' </summary>
    Private m_sTreeCurNodeKey As String = ""  '记录当前选中的tv Node节点

    '记录要删除的规则
    Private m_sRtNameList As String = ""

    ''' <summary>
    ''' Hosted on the right of tbGrd and bound to grd in Init.
    ''' </summary>
    Private m_uoSearch As New Ocx11.SearchBoxControl
    Private WithEvents m_chkMulti As New CheckBox

    '表头排序集合
    Private m_GridSort As Dictionary(Of String, KeyValuePair(Of String, SortOrder)) = SettingXmlHelper.LoadGridSort()
#End Region


#Region " 控件调用初始化"
    ''' <summary>
    ''' The grid assignment has to come after InitializeComponent, because uoGrd is only created
    ''' there.
    ''' </summary>
    Public Sub New()

        ' 设计器支持所必需的
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化

        Me.grd = Me.uoGrd.grd

    End Sub

#End Region

#End Region


#Region " 特定事件定义/引发"
#End Region

    Public Overrides Sub Init()
        ' The rest of Init needs the base initialisation to have run first.
        MyBase.Init()

        '初始化状态
        m_oState = New DesignNodeInfo

        '初始化TOOLBAR
        Dim tsch As New ToolStripControlHost(m_uoSearch, "uo_GrdSearch")
        tsch.Alignment = ToolStripItemAlignment.Right
        tsch.Margin = New Padding(0, 2, 0, 0)
        tsch.BackColor = Color.Transparent
        tbGrd.Items.Add(tsch)

        ' Binds the search box to the same grid that RefreshGrid fills.
        m_uoSearch.Grid = Me.grd

        '初始化 m_chkMulti 控件(可多选)
        m_chkMulti.Text = ResourceControl.LoadResString("R61204", "可多选") '可多选
        Dim ch As New ToolStripControlHost(m_chkMulti)
        ch.Alignment = ToolStripItemAlignment.Left
        ch.Margin = New Padding(5, 2, 0, 0)
        ch.BackColor = Color.Transparent
        tbGrd.Items.Add(ch)

        ' The grid starts in single-select mode, whatever m_chkMulti shows.
        grd.MultiSelect = False

        '读规则表，记录该用户对规则表的操作权限
        Dim oDBWrapper As New ESGlobalSafeRepo
        oDBWrapper.Connect(g_newConnState, "", "")
        g_oAclRule = oDBWrapper.GetAclRule
        ' A failed ACL read only shows the error, with the repository's own number and text; the
        ' tree still loads.
        If g_oAclRule Is Nothing Then
            ErrorControl.EchoError(oDBWrapper.ErrNumber, oDBWrapper.ErrDescription, "", True, 0)
        End If

        InitTree("")

        ' With no licence features (0 or less), the message toolbar button and menu item are
        ' hidden.
        If g_newConnState.loginInfo.feature <= 0 Then
            tbMsg.Visible = False
            mMsg.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' 重新加载树
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitTree(Optional ByVal key As String = "")
        Me.tv.Clear()

        If Not g_newConnState.loginInfo.loginOk Then
            Return
        End If

        ' True only for an auth admin who is neither administrator nor designer. Such a user gets
        ' the module, navigation and banner roots but not Recent, data standards or mobile nodes.
        Dim lbolIsAuth As Boolean = Not goUser.IsAdministrator And Not goUser.IsDesigner And goUser.IsAuthAdmin

        '以下为管理员使用的加载规则
        If goUser.IsAdministrator OrElse goUser.IsDesigner OrElse goUser.IsAuthAdmin Then

            If lbolIsAuth = False Then
                Dim sKey As String = TvNodeKey.NodeKey(0)
                tv.AddNode(sKey, ResourceControl.LoadResString("R60000", "最近打开"), "", DesignKey.NodeIcon(0), "", False, False, False)
            End If

            '模块
            AddTmp()

            ' 3 Std 数据规范：
            If lbolIsAuth = False Then
                AddStd()
            End If

        End If

        ' 12 DB:
        If goUser.IsDBAdmin OrElse goUser.IsDesigner Then
            AddDB()
        End If

        '18 外部数据源
        If goUser.IsDBAdmin Then
            AddDS()
        End If

        '+ 导航图
        '+ 栏目
        If goUser.IsAdministrator OrElse goUser.IsDesigner OrElse goUser.IsAuthAdmin Then
            AddNav()
            AddBanner()

            '移动应用
            If lbolIsAuth = False Then
                AddCaxWriter()

                AddMbNodesOnTv()
            End If
        End If


        ' This only changes menu and toolbar visibility; it adds no tree node.
        AddTmpWord()

        '---------------------------------------------------------------
        Dim nd As TreeNode = tv.GetNode(key)
        ' An empty or unknown key, such as the "" passed from Init, falls back to the first root
        ' node. Which node that is depends on the user's roles.
        If nd Is Nothing Then nd = Me.tv.Nodes(0)
        ' Clearing first makes the next assignment a real change, so AfterSelect runs and the grid
        ' reloads even when the same node is chosen again.
        tv.SelectedNode = Nothing
        tv.SelectedNode = nd

        nd = Nothing

    End Sub

    '单文件表单模块
    Private Sub AddCaxWriter()
    End Sub

    ''' <summary>
    ''' Each class hangs under NodeKey(tvNodeType, SuperId), with no check that the parent exists;
    ''' Class_AddToTree, by contrast, falls back to its root.
    ''' </summary>
    Private Sub AddCaxWriterClass(ByVal classType As ESClassType, ByVal tvNodeType As CESEnum_DesignTvType)


        Dim sImgKey As String = DesignKey.NodeIcon(22)


        Dim iccr As IcBOClassRepo = cBOClassRepoFacotry.Create(classType, g_newConnState)
        Dim cbcs As cBOClasss = iccr.GetAll(classType)
        ' On a repository error nothing is added, and the message shows under the parent control's
        ' caption.
        If iccr.ErrNumber <> 0 Then
            ErrorControl.EchoError(iccr.ErrNumber, iccr.ErrDescription, Me.Parent.Text, True, 0)
            Exit Sub
        End If

        Dim sKeyUp, sKeyMe As String
        For ii As Integer = 0 To cbcs.Count - 1
            sKeyUp = TvNodeKey.NodeKey(tvNodeType, cbcs.Item(ii).SuperId)
            sKeyMe = TvNodeKey.NodeKey(tvNodeType, cbcs.Item(ii).ClassId)
            tv.AddNode(sKeyMe, cbcs.Item(ii).ClassName, sKeyUp, sImgKey, "", False, False, False)
        Next
    End Sub

    ''' <summary>
    ''' 加载模版
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AddTmpWord()
        ' This only ever turns the template items on. At feature levels of 3 or below they keep
        ' whatever visibility they already had.
        If g_newConnState.loginInfo.feature > 3 Then
            mTmpWord.Visible = True
            tbTmpWord.Visible = True
            mPopTmpWord.Visible = True
        End If
    End Sub

    Private Sub AddMbNodesOnTv()

        ' Mobile nodes need feature level 2 or higher; below that, neither node is added.
        If g_newConnState.loginInfo.feature < 2 Then Return

        Dim sKeyNode As String
        sKeyNode = TvNodeKey.NodeKey(23)
        tv.AddNode(sKeyNode, ResourceControl.LoadResString("R60008", "移动应用"), "", DesignKey.NodeIcon(1), "", False, False, False)

        '移动应用XX库
        Dim nodeKey As String
        nodeKey = TvNodeKey.NodeKey(24)
        ' A fixed child of the mobile root with no further children loaded here.
        tv.AddNode(nodeKey, ResourceControl.LoadResString("R60009", "手机应用模块"), sKeyNode, DesignKey.NodeIcon(1), "", False, False, False)
    End Sub

    Private Sub AddTmp()
        On Error GoTo ErrHandle

        Dim sKeyNode As String
        sKeyNode = TvNodeKey.NodeKey(1)
        tv.AddNode(sKeyNode, ResourceControl.LoadResString("R60010", "功能模块"), "", DesignKey.NodeIcon(1), "", False, False, False)

        ' Class nodes need the module root added above to exist. Errors inside AddTmp_Class are
        ' reported by its own handler, not this one.
        AddTmp_Class()

        Exit Sub
ErrHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Parent.Text, True, 0)
    End Sub

    Private Sub AddTmp_Class()
        Dim ti As Integer
        Dim ocBOClass As New ESTmpClasss
        Dim oClass As ESTmpClass
        On Error GoTo errHandle
        ocBOClass = SimpleQry.GetTmpClasses()

        For ti = 0 To ocBOClass.Count - 1 Step 1
            oClass = ocBOClass.Item(ti)
            ' Classes are added in the order the query returns them, so each parent should come
            ' before its children.
            Class_AddToTree(oClass.ClassId, oClass.ClassName, oClass.SuperId)
            oClass = Nothing
        Next ti
        ocBOClass = Nothing
        Exit Sub
errHandle:
        ErrorControl.EchoError(Err.Number, Err.Description, Parent.Text, True, 0)
    End Sub

    Private Sub Class_AddToTree(ByVal id As Integer, ByVal name As String, ByVal superId As Integer)
        Dim supKey As String
        Dim key As String = TvNodeKey.NodeKey(1)
        ' superId 0 means a top-level class under the module root. A parent key that is not yet in
        ' the tree also falls back to the root, so a class listed before its parent lands there.
        If superId = 0 Then
            supKey = key
        Else
            supKey = TvNodeKey.NodeKey(2, superId)
            If tv.GetNode(supKey) Is Nothing Then
                supKey = key
            End If
        End If
        tv.AddNode(TvNodeKey.NodeKey(2, id), name, supKey, DesignKey.NodeIcon(2), "", False, False, False)

    End Sub

    Private Sub AddStd()
        Dim stdNames() As String
        ' The number of standard kinds grows with the feature level: 5 names at level 0 or below,
        ' 6 at level 1, 7 at levels 2 to 4 and 8 at level 5 or higher.
        If (g_newConnState.loginInfo.feature >= 2) And (g_newConnState.loginInfo.feature < 5) Then
            stdNames = New String() {ResourceControl.LoadResString("R60001", "系统变量"),
                                     ResourceControl.LoadResString("R60002", "自动编号"),
                                     ResourceControl.LoadResString("R60003", "下拉列表"),
                                     ResourceControl.LoadResString("R60004", "列表选择"),
                                     ResourceControl.LoadResString("R60005", "树形选择"),
                                      ResourceControl.LoadResString("R60006", "二维码模型"),
                                      ResourceControl.LoadResString("R60099", "信息采集设备")}
        ElseIf g_newConnState.loginInfo.feature >= 5 Then
            stdNames = New String() {ResourceControl.LoadResString("R60001", "系统变量"),
                                     ResourceControl.LoadResString("R60002", "自动编号"),
                                     ResourceControl.LoadResString("R60003", "下拉列表"),
                                     ResourceControl.LoadResString("R60004", "列表选择"),
                                     ResourceControl.LoadResString("R60005", "树形选择"),
                                        ResourceControl.LoadResString("R60006", "二维码模型"),
                                        ResourceControl.LoadResString("R60099", "信息采集设备"),
                                        ResourceControl.LoadResString("R25715", "电子签章")}    '添加电子签章节点
        ElseIf (g_newConnState.loginInfo.feature > 0) Then
            stdNames = New String() {ResourceControl.LoadResString("R60001", "系统变量"),
                                     ResourceControl.LoadResString("R60002", "自动编号"),
                                     ResourceControl.LoadResString("R60003", "下拉列表"),
                                     ResourceControl.LoadResString("R60004", "列表选择"),
                                     ResourceControl.LoadResString("R60005", "树形选择"),
                                     ResourceControl.LoadResString("R60099", "信息采集设备")}
        Else
            stdNames = New String() {ResourceControl.LoadResString("R60001", "系统变量"),
                                     ResourceControl.LoadResString("R60002", "自动编号"),
                                     ResourceControl.LoadResString("R60003", "下拉列表"),
                                     ResourceControl.LoadResString("R60004", "列表选择"),
                                     ResourceControl.LoadResString("R60005", "树形选择")}
        End If

        Dim i As Integer, key As String
        key = TvNodeKey.NodeKey(3)
        With tv
            .AddNode(key, ResourceControl.LoadResString("R60007", "数据规范"), "", DesignKey.NodeIcon(3), "", False, False, False)
            ' Node type comes from position, i+4. With 5 names the kinds get types 4 to 8; with 8
            ' names, types 4 to 11.
            For i = 0 To stdNames.Length - 1
                '第一层节点ID恢复0，防止其子节点时动态加载时判断为0失败
                .AddNode(TvNodeKey.NodeKey(i + 4, 0), stdNames(i), key, DesignKey.NodeIcon(i + 4), "", False, False, False)
            Next
        End With

        '放后面加载，否则会覆盖掉标准块
        AddStd_Class()
    End Sub

    Private Sub AddStd_Class(Optional ByVal stdType As CESEnum_StdType = CESEnum_StdType.S_all)

        Try
            Dim ss As Integer
            Dim oClass As ESStdClass = New ESStdClass
            ' S_all fetches the classes of every standard kind in one list; StdClass_AddToTree
            ' routes each one to its kind's subtree.
            oClass = SimpleQry.GetAllStdClass(stdType)

            Dim oStdClass As ESStdClassItem
            For ss = 0 To oClass.Count - 1 Step 1
                oStdClass = oClass.Item(ss)
                StdClass_AddToTree(oStdClass.Id, oStdClass.Name, oStdClass.SuperId, oStdClass.StdType)
                oStdClass = Nothing
            Next ss

        Catch ex As System.Exception
            ' Any failure stops the loop, and the classes already added stay in the tree.
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try

    End Sub

    Private Sub StdClass_AddToTree(ByVal id As Integer, ByVal name As String, ByVal superId As Integer, ByVal stdType As CESEnum_StdType)

        Dim ndType As CESEnum_DesignTvType = StdTypeToNodeType(stdType)
        ' A kind whose node the licence leaves out (AddStd) shows none of its classes.
        If tv.GetNode(TvNodeKey.NodeKey(ndType, 0)) Is Nothing Then Exit Sub

        Dim sKeyMe, sKeyUp As String
        sKeyMe = TvNodeKey.NodeKey(ndType, id)
        ' A superId of 0 gives NodeKey(ndType, 0), which is the kind node AddStd created. That is
        ' why those kind nodes carry id 0.
        sKeyUp = TvNodeKey.NodeKey(ndType, superId)

        tv.AddNode(sKeyMe, name, sKeyUp, DesignKey.NodeIcon(ndType), "", False, False, False)

    End Sub

    Private Sub AddDB()
        Dim i As Integer, dbNames() As String

        ' The array index plus 13 gives the node type, so index 0 (data types) becomes type 13 and
        ' index 4 (views) becomes type 17.
        dbNames = New String() {ResourceControl.LoadResString("R60011", "数据类型"),
                                ResourceControl.LoadResString("R60012", "用户表"),
                                ResourceControl.LoadResString("R60013", "系统表"),
                                ResourceControl.LoadResString("R60014", "外部表"),
                                ResourceControl.LoadResString("R60015", "视图")}

        Dim key As String = TvNodeKey.NodeKey(12)

        With tv
            .AddNode(key, ResourceControl.LoadResString("R60016", "数据库管理"), "", DesignKey.NodeIcon(12), "", False, False, False)

            For i = 13 To 17
                .AddNode(TvNodeKey.NodeKey(i), dbNames(i - 13), key, DesignKey.NodeIcon(i), "", False, False, False)
            Next
        End With

        ' View classes hang under the type-17 views node, so they must load after the loop above.
        AddView_Class()

    End Sub

    Private Sub AddView_Class()
        Try
            Dim ss As Integer
            Dim oClass As New ESViewClass
            oClass = SimpleQry.GetAllViewClass()

            Dim oViewClass As ESViewClassItem
            For ss = 0 To oClass.Count() - 1 Step 1
                oViewClass = oClass.Item(ss)
                ViewClass_AddToTree(oViewClass.Id, oViewClass.Name, oViewClass.SuperId)
                oViewClass = Nothing
            Next ss
        Catch ex As Exception
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try

    End Sub

    Private Sub ViewClass_AddToTree(ByVal classId As Integer, ByVal name As String, ByVal superId As Integer)
        Dim sKeyUp As String
        Dim sKeyMe As String
        ' View class nodes share node type 17 with the views group node and are told apart only by
        ' their id.
        sKeyMe = TvNodeKey.NodeKey(17, classId)
        ' Top-level view classes (superId 0) attach to the group key NodeKey(17), which has no id;
        ' nested ones attach to NodeKey(17, superId).
        If superId = 0 Then
            sKeyUp = TvNodeKey.NodeKey(17)
        Else
            sKeyUp = TvNodeKey.NodeKey(17, superId)
        End If

        tv.AddNode(sKeyMe, name, sKeyUp, DesignKey.NodeIcon(0), "", False, False, False)
    End Sub

    Private Sub AddDS()

        Dim key As String
        Dim ds As New cESDataSources
        Dim i, iCount As Integer

        ' Any error ends loading with an error message; the root node and the sources already added
        ' stay in the tree.
        On Error GoTo ExitPoint

        key = TvNodeKey.NodeKey(18)
        tv.AddNode(key, ResourceControl.LoadResString("R60017", "外部数据源"), "", DesignKey.NodeIcon(19), "", False, False, False)

        ds = SimpleQry.GetAllDataSource()
        iCount = ds.Count

        ' An empty list jumps to ExitPoint with Err.Number still 0, so only the empty root node is
        ' shown and no message appears.
        If iCount = 0 Then
            GoTo ExitPoint
        End If

        Dim ods As cESDataSource
        For i = 0 To iCount - 1
            ods = ds.Item(i)
            ' Each data source becomes a type-19 node directly under the root. Sources are not
            ' nested.
            tv.AddNode(TvNodeKey.NodeKey(19, ods.Id), ods.Name, key, DesignKey.NodeIcon(12), "", False, False, False)
            ods = Nothing
        Next i

ExitPoint:
        If Err.Number <> 0 Then ErrorControl.EchoError(Err.Number, Err.Description, Parent.Text, True, 0)
        ds = Nothing

    End Sub
    '导航图
    Private Sub AddNav()

        Dim key As String
        key = TvNodeKey.NodeKey(20)
        ' Only the root node is added here; no child nodes are loaded.
        tv.AddNode(key, ResourceControl.LoadResString("R60018", "导航图"), "", DesignKey.NodeIcon(20), "", False, False, False)

    End Sub

    '栏目
    Private Sub AddBanner()

        Dim key As String
        key = TvNodeKey.NodeKey(21)
        ' Like AddNav, this adds just the root node.
        tv.AddNode(key, ResourceControl.LoadResString("R60019", "栏目"), "", DesignKey.NodeIcon(21), "", False, False, False)

    End Sub

    '下面添加树控的事件
    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect

        Dim bNewWait As Boolean
        Dim iType As Integer
        Dim sKey, sName, sId As String

        Try
            ' Records whether a wait cursor was already on. The cursor is restored only if this
            ' handler turned it on, so an enclosing operation keeps its wait cursor.
            bNewWait = Me.UseWaitCursor
            If Not bNewWait Then
                Me.WaitCursor()
            End If

            ' Marks the current operation as coming from the tree before the grid reloads.
            m_sOpType = "t"
            Me.lvRecOpen.Visible = False

            '在这儿，由于没有在表格中选择行，所以将COL=0，ROW=maxInteger
            m_oState.Init()

            ' 设置当前项
            If m_sTreeCurNodeKey = tv.CurrentNode.Name Then
                ' The same node chosen again, for example after InitTree reloads with its key,
                ' keeps the grid's current row.
                m_iGridCurIndex = Me.grd.CurrentRowIndex
            Else
                m_sTreeCurNodeKey = tv.CurrentNode.Name
                m_iGridCurIndex = 0
            End If

            '刷新表格
            '在左侧树中改变选择时，原表头不应该再参与排序
            Me.grd.ClearCols()
            sKey = e.Node.Name
            sName = e.Node.Text
            sId = String.Empty
            ' Splits the node name back into its node type and item id; a group node such as
            ' NodeKey(12) has no id of its own.
            TvNodeKey.SplitNodeKey(sKey, iType, sId)

            ' The state is filled before RefreshGrid and MenuStateChanged are called, so both run
            ' with the newly selected node.
            With m_oState
                .NodKey = sKey
                .NodType = iType
                .ItemKey = sId
                .ItemName = sName
            End With

            m_oMenuState.Init()
            RefreshGrid()
            MenuStateChanged()

            If Not bNewWait Then
                Me.ApplyCursor()
            End If

        Catch ex As Exception
            ' The cursor is restored before the error message so the message does not appear under
            ' a wait cursor.
            If Not bNewWait Then
                Me.ApplyCursor()
            End If
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub


End Class
End Namespace
