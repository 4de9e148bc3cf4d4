' Hosts a set of tabbed tables, giving each tab page its own Uo_PageData grid, which is created
' lazily the first time the page is shown and always sits as that page's first child control.
' Callers address a table by its tab index, and the indexed members cast Controls(0) of that page
' and forward the call to the grid. Grid events for paging, column width, cell clicks and the page
' filter are relayed upward with the selected tab index added. CellEnter and OpenLinkCase come
' only from the grid held in m_oCurrPageData, which follows the last shown or selected page.
' Setting TabCount rebuilds all pages from scratch.
Imports MetroFramework
Imports ESSignPad
Imports ESSignPad.Control
Imports ESSignPad.DataType
Namespace FenvaVex
Public Class Uo_DetailTables
    Inherits Uo_BaseControl
    '翻页时触发事件
    'tableIndex 子单表的索引从0开始，个案编辑表单，索引0为主单表，其余为副单表依次类推
    '事件退射器，通过事件将索引长传到editForm
    Delegate Sub PageIndexChangedWithOrderByOnTabPageEventHandler(ByVal selectedTabPageIndex As Integer, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As System.Windows.Forms.SortOrder)
    Public Event PageIndexChangedWithOrderByOnTabPage As PageIndexChangedWithOrderByOnTabPageEventHandler
    '改变列宽度
    '事件退射器，通过事件将索引长传到editForm
    Delegate Sub ColumnWidthChangeEventHandler(ByVal tableIndex As Integer, ByVal columnIndex As Integer, ByVal Name As String, ByVal headerText As String, ByVal width As Integer)
    Public Event ColumnWidthChange As ColumnWidthChangeEventHandler
    Delegate Sub CellEnterEventHandler(ByVal r As Integer, ByVal c As Integer, ByVal v As String, style As CESEnum_PicOrLink)
    Public Event CellEnter As CellEnterEventHandler
    Delegate Sub OpenLinkCaseEventHandler(ByVal r As Integer, ByVal c As Integer, ByVal linkInfo As String)
    Public Event OpenLinkCase As OpenLinkCaseEventHandler

    Delegate Sub StatisticChangeEventHandler()
    Public Event StatisticChange As StatisticChangeEventHandler
    '当前页数据
    Private WithEvents m_oCurrPageData As Uo_PageData

    Public Sub New()
        Me.InitializeComponent()
        '无页时，页区域为0
        Me.tab.Padding = New Point(0, 0)
    End Sub
    '取得或设置索引指定的子单记录当前页码
    '子单表序号从0开始，依次是主单表，子单1表...依次排序，个案编辑时使用
    Default Public Property CurrentPageIndex(ByVal Index As Integer) As Integer
        Get
            ' The page at Index must already hold a Uo_PageData, which happens only after ShowUo
            ' has run for it: page 0 in PrepareDetTbs, the others when first selected. Otherwise
            ' Controls(0) throws, and the same holds for every indexed member below.
            Return CType(Me.tab.TabPages(Index).Controls(0), Uo_PageData).CurrentPageIndex
        End Get
        Set(ByVal Value As Integer)
            CType(Me.tab.TabPages(Index).Controls(0), Uo_PageData).CurrentPageIndex = Value
        End Set
    End Property
    ''' <summary>
    ''' 记录状态仪中代码表只全部/按页翻译设置查看
    ''' </summary>
    ''' <param name="index">代码表序号(相应标签页号｡从0开始)</param>
    ''' <param name="byPage">按页翻译|页大小</param>
    ''' <remarks></remarks>
    Public Sub SetPageInfo(ByVal index As Integer, ByVal byPage As Boolean, ByVal pageSize As Integer)
        CType(Me.tab.TabPages(index).Controls(0), Uo_PageData).SetPageInfo(byPage, pageSize)
    End Sub
    ''' <summary>
    ''' 取得指定索引的单表的页大小
    ''' </summary>
    ''' <param name="Index">单表索引，从0开始</param>
    ''' <returns></returns>
    Public ReadOnly Property PageSize(ByVal Index As Integer) As Integer
        Get
            Return CType(Me.tab.TabPages(Index).Controls(0), Uo_PageData).PageSize
        End Get
    End Property
    ''' <summary>
    ''' 取得或设置子单表数量，不含主单表
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    Public Property TabCount() As Integer
        Get
            ' Counts every tab page currently in the control.
            Return Me.tab.TabCount
        End Get
        Set(ByVal value As Integer)
            ' Any set rebuilds every page: going from 3 to 2 removes all three pages and adds two
            ' new empty ones, so existing grids and their data are discarded, not kept.
            PrepareDetTbs(value)
        End Set
    End Property

    '设置指定索引的单表标题
    '参数：
    'Index：单表索引，从0开始，标题行序从0开始
    'value：要设置的值
    Public WriteOnly Property TabCaption(ByVal Index As Integer) As String
        Set(ByVal value As String)
            ' With no pages the caption is silently ignored; with pages, an Index out of range
            ' still throws.
            If Me.tab.TabCount = 0 Then
                Return
            End If
            '设置标题行值
            Me.tab.TabPages(Index).Text = value
        End Set
    End Property
    '取得指定索引的单表的用于排序的列名
    Public ReadOnly Property SortName(ByVal Index As Integer) As String
        Get
            If Me.tab.TabCount = 0 Then
                ' With no tables there is no sort column, so an empty name is returned instead of
                ' touching a page.
                Return ""
            End If
            Return CType(Me.tab.TabPages(Index).Controls(0), Uo_PageData).SortName
        End Get
    End Property
    ''' <summary>
    ''' 取得指定指定索引单表的排序方式
    ''' </summary>
    ''' <param name="Index">单表索引，从0开始</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property sortMode(ByVal Index As Integer) As SortOrder
        Get
            If Me.tab.TabCount = 0 Then
                ' Same guard as SortName: no tables means no sort order.
                Return SortOrder.None
            End If
            Return CType(Me.tab.TabPages(Index).Controls(0), Uo_PageData).SortMode
        End Get
    End Property

    Public Sub ClearSort(ByVal index As Integer)
        CType(Me.tab.TabPages(index).Controls(0), Uo_PageData).ClearSort()
    End Sub
    Public Sub ClearCols(ByVal index As Integer)
        CType(tab.TabPages(index).Controls(0), Uo_PageData).ClearCols()
    End Sub
    '更新各子单表数据
    Public Sub RefreshData()
        Dim tpage As TabPage
        For Each tpage In tab.TabPages
            If tpage.HasChildren Then
                ' Only flags grids that already exist. tab_SelectedIndexChanged reads this flag to
                ' decide whether switching to that tab asks for a reload, while pages without a
                ' grid always ask when first selected.
                CType(tpage.Controls(0), Uo_PageData).RefreshData = True
            End If
        Next
    End Sub
    '设置指定索引的单表数据
    Public Sub InitData(ByVal data As DataTable, ByVal index As Integer, ByVal hiddenCols As String, ByVal sortName As String, ByVal sortMode As System.Windows.Forms.SortOrder, _
        Optional ByVal picCols As String = "", Optional ByVal linkCols As String = "", Optional ByVal linkNos As String(,) = Nothing, _
    Optional ByVal fldLinkCols As String = "", Optional ByVal dataFormat As Dictionary(Of String, String) = Nothing, Optional rcIdColIdx As Integer = 0, Optional rnColIdx As Integer = 0, Optional multiFileCols As String = "")
        ' Fills the grid, then raises StatisticChange so listeners learn the table's content
        ' changed.
        CType(tab.TabPages(index).Controls(0), Uo_PageData).ShowData(data, hiddenCols, sortName, _
            sortMode, "", 0, 0, 1, picCols, linkCols, linkNos, fldLinkCols, dataFormat, rcIdColIdx, rnColIdx, multiFileCols)
        OnStatisticChange()
    End Sub
    ''' <summary>
    ''' 设置指定单表的表格列头菜单
    ''' </summary>
    ''' <param name="index">索引，从0开始</param>
    ''' <param name="popGridHeader">菜单</param>
    ''' <remarks></remarks>
    Public Sub SetPopGridHeader(ByVal index As Integer, ByRef popGridHeader As System.Windows.Forms.ContextMenuStrip)
        CType(tab.TabPages(index).Controls(0), Uo_PageData).PopGridHeader = popGridHeader
    End Sub
    ''设置指定索引的单表指定列宽
    Public Sub SetColwidth(ByVal index As Integer, ByVal columnName As String, Optional ByVal width As Integer = 0)
        CType(Me.tab.TabPages(index).Controls(0), Uo_PageData).SetColumnwidth(columnName, width)
    End Sub
    ''当被设计器设置列宽时，引发事件
    ''事件退射器，向下传事件
    Public Sub OnGetColwidth(ByVal columnIndex As Integer, ByVal name As String, ByVal headerText As String, ByVal width As Integer)
        ' The grid's width event carries no table index, so the selected tab is taken as the grid
        ' that raised it.
        Dim l As Integer = tab.SelectedIndex
        RaiseEvent ColumnWidthChange(l, columnIndex, name, headerText, width)
    End Sub
    Public Sub OnStatisticChange()
        RaiseEvent StatisticChange()
    End Sub

    Public Sub ShowPageInfo(ByVal index As Integer, ByVal pageSize As Integer, _
    ByVal recordNum As Integer, ByVal pageIndex As Integer)
        CType(Me.tab.TabPages(index).Controls(0), Uo_PageData).ShowPageInfo("", pageSize, recordNum, pageIndex)
    End Sub
    '建立子单表
    Private Sub PrepareDetTbs(ByVal num As Integer)
        Dim i As Integer
        ' Negative counts are treated as zero, which leaves the control with no pages.
        If num < 0 Then
            num = 0
        End If
        i = Me.tab.TabCount
        '去除多余的单表
        RemovePage(i, 0)
        If num = 0 Then
            Return
        End If
        '创建新建的计数表
        AddPage(0, num)
        ' Only the first page gets a grid here; the others get theirs lazily in
        ' tab_SelectedIndexChanged.
        Me.tab.SelectedTab = Me.tab.TabPages(0)
        ShowUo(Me.tab.SelectedTab)
    End Sub
    '新建单表
    Private Sub AddPage(ByVal tabCount As Integer, ByVal num As Integer)
        Dim i As Integer
        Dim tp As TabPage
        '新建计数表
        If num > tabCount Then
            ' Adds num - tabCount pages, e.g. AddPage(0, 3) adds three; nothing is added when num
            ' <= tabCount.
            For i = tabCount + 1 To num
                tp = New TabPage
                Me.tab.TabPages.Add(tp)
            Next
        End If
    End Sub
    '删除指定范围的代码表
    Private Sub RemovePage(ByVal tabCount As Integer, ByVal num As Integer)
        Dim i As Integer, tb As TabPage = Nothing, Uo As Uo_PageData = Nothing
        '去除多余代码表
        If tabCount > 0 Then
            ' Walks from the highest index down so RemoveAt(i) never shifts a page not yet
            ' visited; indexes tabCount-1 down to num inclusive are removed.
            For i = tabCount - 1 To num Step -1
                tb = Me.tab.TabPages(i)
                If tb.HasChildren Then
                    Uo = tb.Controls(0)
                    ' Detaches the same four handlers ShowUo attached before the grid is disposed,
                    ' so the disposed grid keeps no delegate back to this control.
                    RemoveHandler Uo.PageIndexChangedWithOrderBy, AddressOf OnPageIndexChangedWithOrderBy
                    RemoveHandler Uo.ColWidthChanged, AddressOf OnGetColwidth
                    RemoveHandler Uo.CellContentClick, AddressOf OnStatisticChange
                    RemoveHandler Uo.PageFilterClick, AddressOf OnPageFilterClick
                    Uo.Dispose()
                    tb.Controls.Remove(Uo)
                End If
                Me.tab.TabPages.RemoveAt(i)
                tb.Dispose()
            Next
        End If
    End Sub
    '翻页
    Private Sub OnPageIndexChangedWithOrderBy(ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As SortOrder)
        '向上传事件
        RaiseEvent PageIndexChangedWithOrderByOnTabPage(tab.SelectedIndex, pageIndex, pageSize, sortName, sortMode)
    End Sub
    '去除用户自定义的区域
    '内部过程
    Friend Overrides Sub RemoveUserDefine()
        ' Removes every page together with its grid.
        RemovePage(Me.tab.TabCount, 0)
    End Sub
    '显示单表
    Public Function ShowUo(ByRef tab As TabPage) As Uo_PageData
        '创建一个通用单表用户控件，通用单表用户控件中含有所有代码表共用的属性和事件
        Dim Uo As New Uo_PageData
        ' The tab parameter shadows the field tab here, so it means the page passed in. The new
        ' grid starts with the global paging options from g_oUserOpt until SetPageInfo overrides
        ' them.
        Uo.Location = New Point(0, 0)
        '设置停靠在父窗体的左上角
        Uo.Dock = DockStyle.Fill
        Uo.SetPageInfo(g_oUserOpt.MultiPage, g_oUserOpt.PageSize)
        Uo.BringToFront()
        ' Added to an empty page, the grid becomes Controls(0), which every indexed member relies
        ' on.
        tab.Controls.Add(Uo)
        AddHandler Uo.PageIndexChangedWithOrderBy, AddressOf OnPageIndexChangedWithOrderBy
        AddHandler Uo.ColWidthChanged, AddressOf OnGetColwidth
        AddHandler Uo.CellContentClick, AddressOf OnStatisticChange
        AddHandler Uo.PageFilterClick, AddressOf OnPageFilterClick
        ShowUo = Uo
        ' Makes this grid the source of CellEnter and OpenLinkCase.
        m_oCurrPageData = Uo
    End Function

    Private Sub tab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tab.SelectedIndexChanged
        Dim bNeedChangePage As Boolean = True
        Dim tb As TabPage
        Dim LgPageData As Uo_PageData = Nothing
        tb = Me.tab.SelectedTab
        ' SelectedTab is Nothing when the control has no pages.
        If tb Is Nothing Then
            Return
        End If
        '如果已经有子控件，则说明已有代码表
        If tb.HasChildren Then
            LgPageData = tb.Controls(0)
            ' An existing grid asks for data only if RefreshData has flagged it.
            bNeedChangePage = LgPageData.RefreshData
        Else
            '创建并显示代码表
            LgPageData = ShowUo(tb)
            LgPageData.pgFilterShow = True
        End If
        If bNeedChangePage Then
            ' Requests page 1 using the grid's current page size and sort, so the listener can
            ' load data for the newly selected table.
            RaiseEvent PageIndexChangedWithOrderByOnTabPage(tab.SelectedIndex, 1, LgPageData.PageSize, LgPageData.SortName, LgPageData.SortMode)
        End If
        ' Set after the branch so a reused grid also becomes the CellEnter/OpenLinkCase source.
        m_oCurrPageData = LgPageData
        OnStatisticChange()
    End Sub
    Private Sub CurrPageData_CellEnter(ByVal r As Integer, ByVal c As Integer, ByVal v As String, style As CESEnum_PicOrLink) Handles m_oCurrPageData.CellEnter
        RaiseEvent CellEnter(r, c, v, style)
    End Sub
    Private Sub CurrPageData_OpenLinkCase(ByVal r As Integer, ByVal c As Integer, ByVal linkInfo As String) Handles m_oCurrPageData.OpenLinkCase
        RaiseEvent OpenLinkCase(r, c, linkInfo)
    End Sub
    Delegate Sub PageFilterClickOnTagPageEventHandler(ByVal checked As Boolean, ByVal selectedTabPageIndex As Integer, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As System.Windows.Forms.SortOrder)
    '事件退射器，通过事件将索引长传到editForm
    Public Event PageFilterClickOnTagPage As PageFilterClickOnTagPageEventHandler
    Private Sub OnPageFilterClick(ByVal checked As Boolean, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As SortOrder)
        ' Like the paging relay, it takes the selected tab as the source grid and adds its index.
        RaiseEvent PageFilterClickOnTagPage(checked, tab.SelectedIndex, pageIndex, pageSize, sortName, sortMode)
    End Sub
    Public Function GetPageFilterChecked(ByVal index As Integer) As Boolean
        ' Reads the filter check state straight from the grid on that page.
        Return CType(Me.tab.TabPages(index).Controls(0), Uo_PageData).pgFilterChecked
    End Function

    Public Function SetPageFilterChecked(ByVal index As Integer, ByVal checked As Boolean) As Boolean
        CType(Me.tab.TabPages(index).Controls(0), Uo_PageData).pgFilterChecked = checked
    End Function

    Public Sub ShowPageFilter(ByVal Index As Integer, ByVal show As Boolean)
        ' Tab switching also sets this to True whenever it creates a grid, so callers hide the
        ' filter by calling this afterwards.
        CType(Me.tab.TabPages(Index).Controls(0), Uo_PageData).pgFilterShow = show
    End Sub
End Class
End Namespace
