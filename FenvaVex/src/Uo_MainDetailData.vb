' Composes the record view from a horizontal SplitContainer: the paged main grid sits in the top
' panel and the detail tabs in the bottom panel. Most members pass straight through to the main
' Uo_PageData or to the Uo_DetailTables, and the owner hands in pages of rows through SetMainData
' and SetDetailData. Paging and sort requests from either part are raised again as this control's
' own events, the detail one with its tab index. A link double-click from either part comes out as
' a single OpenLinkCase. The bottom panel starts collapsed until DetailNum or ShowDetail opens it.
Namespace FenvaVex
''' <summary>
''' The workbench's record view: the paged main grid (Uo_PageData) above the detail tables
''' (Uo_DetailTables, a tab for each detail table), the detail part shown when ShowDetail.
''' </summary>
Public Class Uo_MainDetailData
    Inherits UserControl

    ''' <summary>
    ''' Raised again from the main grid's request for a page, so the owner can fetch it; pageIndex
    ''' is at least 1, and pageSize 0 asks for all rows on one page.
    ''' </summary>
    Public Event PageIndexChangedWithOrderBy(ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As SortOrder)
    ''' <summary>
    ''' Raised again from a detail tab's request, with tabIndex telling which detail table wants the
    ''' page in the given order.
    ''' </summary>
    Public Event PageIndexChangedWithOrderByOnTabPage(ByVal tabIndex As Integer, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As SortOrder)
    ''' <summary>
    ''' Raised for a double-click on a link column of the main grid or of any detail tab; r and c do
    ''' not tell which of the two the cell belongs to.
    ''' </summary>
    Public Event OpenLinkCase(ByVal r As Integer, ByVal c As Integer, ByVal linkInfo As String)

    ''' <summary>
    ''' WithEvents lets the handlers at the end of the class receive the main grid's paging and link
    ''' events.
    ''' </summary>
    Private WithEvents m_oMain As New Uo_PageData
    Private WithEvents m_oDetail As New Uo_DetailTables
    Private m_oSplit As New SplitContainer

    Public Sub New()
        m_oSplit.Dock = DockStyle.Fill
        ' Horizontal orientation stacks Panel1, which holds the main grid, above Panel2, which
        ' holds the details.
        m_oSplit.Orientation = Orientation.Horizontal
        m_oMain.Dock = DockStyle.Fill
        m_oDetail.Dock = DockStyle.Fill
        m_oSplit.Panel1.Controls.Add(m_oMain)
        m_oSplit.Panel2.Controls.Add(m_oDetail)
        ' The details start hidden; setting DetailNum above zero or ShowDetail to True opens the
        ' bottom panel.
        m_oSplit.Panel2Collapsed = True
        Controls.Add(m_oSplit)
    End Sub

    Public ReadOnly Property MainGrid As Ocx11.MyGrid
        Get
            ' Hands out the inner MyGrid itself, so rows or columns changed through it do not
            ' update the page bar, which changes only through ShowPageInfo.
            Return m_oMain.dataGrid
        End Get
    End Property
    Public ReadOnly Property uoDetailTables As Uo_DetailTables
        Get
            Return m_oDetail
        End Get
    End Property
    Public Property MainCurrentPageIndex As Integer
        Get
            Return m_oMain.CurrentPageIndex
        End Get
        Set(value As Integer)
            ' Goes through Uo_PageData.CurrentPageIndex, which also writes the page box but raises
            ' no paging event.
            m_oMain.CurrentPageIndex = value
        End Set
    End Property
    Public ReadOnly Property MainPageSize As Integer
        Get
            ' Changed only by SetMainPageInfo; 0 means the main grid is unpaged.
            Return m_oMain.PageSize
        End Get
    End Property
    Public ReadOnly Property MainSortName As String
        Get
            Return m_oMain.SortName
        End Get
    End Property
    Public ReadOnly Property MainSortMode As SortOrder
        Get
            Return m_oMain.SortMode
        End Get
    End Property
    Public Property ShowDetail As Boolean
        Get
            ' Reads the collapsed state of the bottom panel, so setting it directly can show an
            ' empty detail part even with no tabs.
            Return Not m_oSplit.Panel2Collapsed
        End Get
        Set(value As Boolean)
            m_oSplit.Panel2Collapsed = Not value
        End Set
    End Property
    ''' <summary>The number of detail tables; none hides the detail part.</summary>
    Public Property DetailNum As Integer
        Get
            Return m_oDetail.TabCount
        End Get
        Set(value As Integer)
            m_oDetail.TabCount = value
            ' Showing follows the tab count: for example, 0 collapses the detail part and 2 opens
            ' it.
            ShowDetail = value > 0
        End Set
    End Property
    Public WriteOnly Property DetailCaption(ByVal index As Integer) As String
        Set(value As String)
            m_oDetail.TabCaption(index) = value
        End Set
    End Property
    Public Property ShowMultiSelect As Boolean
        Get
            Return m_oMain.ShowMultiSelect
        End Get
        Set(value As Boolean)
            m_oMain.ShowMultiSelect = value
        End Set
    End Property
    Public Property MultiChecked As Boolean
        Get
            Return m_oMain.MultiChecked
        End Get
        Set(value As Boolean)
            m_oMain.MultiChecked = value
        End Set
    End Property
    Public Property ShowPreviewSelect As Boolean
        Get
            Return m_oMain.ShowPreviewSelect
        End Get
        Set(value As Boolean)
            m_oMain.ShowPreviewSelect = value
        End Set
    End Property
    Public Property PreviewChecked As Boolean
        Get
            Return m_oMain.PreviewChecked
        End Get
        Set(value As Boolean)
            m_oMain.PreviewChecked = value
        End Set
    End Property
    Public Property ShowStatisticSelect As Boolean
        Get
            Return m_oMain.ShowStatisticSelect
        End Get
        Set(value As Boolean)
            m_oMain.ShowStatisticSelect = value
        End Set
    End Property
    Public Property StatisticChecked As Boolean
        Get
            Return m_oMain.StatisticChecked
        End Get
        Set(value As Boolean)
            m_oMain.StatisticChecked = value
        End Set
    End Property

    Public Sub SetMainPageInfo(ByVal byPage As Boolean, ByVal pageSize As Integer)
        ' With byPage False the stored page size becomes 0, so later requests from the main grid
        ' ask for all rows.
        m_oMain.SetPageInfo(byPage, pageSize)
    End Sub
    Public Sub ShowPageInfo(ByVal title As String, ByVal pageSize As Integer, ByVal recordNum As Integer, Optional ByVal pageIndex As Integer = 1)
        m_oMain.ShowPageInfo(title, pageSize, recordNum, pageIndex)
    End Sub
    ''' <summary>The main grid's height when the detail tables show under it.</summary>
    Public Sub SetUoDetaiDataSize(ByVal mainHeight As Integer)
        ' Only a height strictly between 0 and the split's height is applied; with a split 500
        ' high, 300 moves the splitter, while 0 or 600 leave it where it is.
        If mainHeight > 0 AndAlso mainHeight < m_oSplit.Height Then m_oSplit.SplitterDistance = mainHeight
    End Sub

    ''' <summary>Shows one page of the main table: pageSize 0 shows all rows on one page.</summary>
    Public Sub SetMainData(ByVal pageSize As Integer, ByVal recordNum As Integer, ByVal data As DataTable, ByVal hiddenCols As String,
                           ByVal sortName As String, ByVal sortMode As SortOrder, ByVal name As String, ByVal pageIndex As Integer,
                           ByVal picCols As String, ByVal linkCols As String, ByVal linkNos As String(,), ByVal fldLinkCols As String,
                           ByVal dataFormat As Dictionary(Of String, String), ByVal rcIdColIdx As Integer, ByVal rnColIdx As Integer,
                           Optional ByVal multiFileCols As String = "")
        ' The arguments are reordered for Uo_PageData.ShowData, and name becomes its page bar
        ' title. The pageSize here only shapes the page count shown; the stored page size stays as
        ' SetMainPageInfo set it.
        m_oMain.ShowData(data, hiddenCols, sortName, sortMode, name, pageSize, recordNum, pageIndex, picCols, linkCols, linkNos,
                         fldLinkCols, dataFormat, rcIdColIdx, rnColIdx, multiFileCols)
    End Sub

    ''' <summary>Shows one page of the detail table index.</summary>
    Public Sub SetDetailData(ByVal index As Integer, ByVal pageSize As Integer, ByVal data As DataTable, ByVal hiddenCols As String,
                             ByVal sortName As String, ByVal sortMode As SortOrder, ByVal recordNum As Integer, ByVal pageIndex As Integer,
                             ByVal picCols As String, ByVal linkCols As String, ByVal linkNos As String(,),
                             ByVal popGridHeader As ContextMenuStrip, ByVal fldLinkCols As String, ByVal linkInfo As Object,
                             ByVal rcIdColIdx As Integer, ByVal rnColIdx As Integer, Optional ByVal multiFileCols As String = "")
        ' The rows go into tab index first, then that same tab gets its header menu and its page
        ' bar.
        m_oDetail.InitData(data, index, hiddenCols, sortName, sortMode, picCols, linkCols, linkNos, fldLinkCols, Nothing, rcIdColIdx, rnColIdx, multiFileCols)
        m_oDetail.SetPopGridHeader(index, popGridHeader)
        m_oDetail.ShowPageInfo(index, pageSize, recordNum, pageIndex)
    End Sub

    ''' <summary>Counts the checked numeric columns of the main grid's rows into the page bar's title.</summary>
    Public Sub Statistic()
        ' Sums each visible column whose ValueType is Double, Decimal or Integer over all rows now
        ' in the grid; columns with no ValueType or another type are skipped.
        Dim g As Ocx11.MyGrid = m_oMain.dataGrid
        Dim sums As New List(Of String)
        For Each c As DataGridViewColumn In g.Columns
            If Not c.Visible OrElse c.ValueType Is Nothing OrElse Not (c.ValueType Is GetType(Double) OrElse c.ValueType Is GetType(Decimal) OrElse c.ValueType Is GetType(Integer)) Then Continue For
            Dim s As Double = 0
            For Each r As DataGridViewRow In g.Rows
                ' Empty or non-numeric cells add nothing: the cells 3, blank and 4.5 sum to 7.5.
                If r.Cells(c.Index).Value IsNot Nothing AndAlso IsNumeric(r.Cells(c.Index).Value) Then s += CDbl(r.Cells(c.Index).Value)
            Next
            ' Each sum is written as header=value, and the sums are joined with two spaces, for
            ' example "Qty=12  Price=7.5".
            sums.Add(c.HeaderText & "=" & s)
        Next
        ' The joined sums replace the page bar's title, keeping the page size and page index; the
        ' record count passed is the number of rows now in the grid.
        m_oMain.ShowPageInfo(String.Join("  ", sums), m_oMain.PageSize, g.Rows.Count, m_oMain.CurrentPageIndex)
    End Sub

    Private Sub m_oMain_PageIndexChangedWithOrderBy(pageIndex As Integer, pageSize As Integer, sortName As String, sortMode As SortOrder) Handles m_oMain.PageIndexChangedWithOrderBy
        RaiseEvent PageIndexChangedWithOrderBy(pageIndex, pageSize, sortName, sortMode)
    End Sub
    Private Sub m_oDetail_PageIndexChangedWithOrderByOnTabPage(tabIndex As Integer, pageIndex As Integer, pageSize As Integer, sortName As String, sortMode As SortOrder) Handles m_oDetail.PageIndexChangedWithOrderByOnTabPage
        RaiseEvent PageIndexChangedWithOrderByOnTabPage(tabIndex, pageIndex, pageSize, sortName, sortMode)
    End Sub
    ''' <summary>
    ''' One handler serves both parts, so links from the main grid and from the detail tabs reach
    ''' the owner through the same event.
    ''' </summary>
    Private Sub m_oMain_OpenLinkCase(r As Integer, c As Integer, linkInfo As String) Handles m_oMain.OpenLinkCase, m_oDetail.OpenLinkCase
        RaiseEvent OpenLinkCase(r, c, linkInfo)
    End Sub
End Class
End Namespace
