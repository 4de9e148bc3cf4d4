' Shows one page of rows that the caller supplies and turns page-bar clicks, typed page numbers
' and header clicks into PageIndexChangedWithOrderBy requests; it never fetches rows itself. The
' page index, page size, page count and sort are held in fields. ShowData and header clicks record
' the sort, SetPageInfo alone sets the page size, and ShowPageInfo recomputes the page count and
' clamps the index, updating the page box and button states. Sets of column numbers, built from
' comma lists in ShowData, decide which cells raise CellEnter and OpenLinkCase.
Namespace FenvaVex
''' <summary>
''' The paged grid: a MyGrid with a page bar (first/previous/page number/next/last, the page filter
''' and the multi-select, preview and statistic check boxes). The caller fetches one page of rows
''' and hands it to ShowData; paging and header clicks raise PageIndexChangedWithOrderBy so the
''' caller fetches the asked page in the asked order. A page size of 0 means all rows on one page.
''' </summary>
Public Class Uo_PageData
    Inherits UserControl

    ''' <summary>
    ''' Raised by GoPage and by header clicks with the stored page size, so the owner fetches that
    ''' page in that order and hands it back through ShowData.
    ''' </summary>
    Public Event PageIndexChangedWithOrderBy(ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As SortOrder)
    ''' <summary>
    ''' Always asks for page 1, because turning the filter on or off changes the set of rows.
    ''' </summary>
    Public Event PageFilterClick(ByVal checked As Boolean, ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As SortOrder)
    ''' <summary>
    ''' columnIndex is the grid's RealColumnIndex of the resized column, not its display position.
    ''' </summary>
    Public Event ColWidthChanged(ByVal columnIndex As Integer, ByVal name As String, ByVal headerText As String, ByVal width As Integer)
    Public Event CellContentClick()
    ''' <summary>
    ''' Raised only for cells in picture, link or multi-file columns, with style telling which of
    ''' the three applies.
    ''' </summary>
    Public Event CellEnter(ByVal r As Integer, ByVal c As Integer, ByVal v As String, ByVal style As CESEnum_PicOrLink)
    Public Event OpenLinkCase(ByVal r As Integer, ByVal c As Integer, ByVal linkInfo As String)

    Public WithEvents dataGrid As New Ocx11.MyGrid
    Public pnlPage As New FlowLayoutPanel
    Private lblTitle As New Label
    Private WithEvents btnFirst As New Button, btnPrev As New Button, btnNext As New Button, btnLast As New Button
    Private WithEvents txtPage As New TextBox
    Private lblInfo As New Label
    Private WithEvents chkFilter As New CheckBox, chkMulti As New CheckBox
    Private chkPreview As New CheckBox, chkStatistic As New CheckBox

    ''' <summary>
    ''' Page index, never below 1 and clamped to the page count by ShowPageInfo.
    ''' </summary>
    Private m_nPageIndex As Integer = 1
    ''' <summary>
    ''' Set only by SetPageInfo, where 0 means unpaged; the pageSize given to ShowData or
    ''' ShowPageInfo changes the page count but not this field.
    ''' </summary>
    Private m_nPageSize As Integer
    ''' <summary>
    ''' Page count, at least 1 even with no rows, so GoPage always accepts page 1.
    ''' </summary>
    Private m_nPageCount As Integer = 1
    Private m_sSortName As String = ""
    Private m_eSortMode As SortOrder = SortOrder.None
    ''' <summary>
    ''' Sets of column numbers parsed by ColSet, checked against the grid's RealColumnIndex in the
    ''' cell handlers.
    ''' </summary>
    Private m_oPicCols As New HashSet(Of Integer), m_oLinkCols As New HashSet(Of Integer)
    Private m_oMultiFileCols As New HashSet(Of Integer), m_oFldLinkCols As New HashSet(Of Integer)

    Public Sub New()
        dataGrid.Dock = DockStyle.Fill
        ' The order comes from the caller's query; a header click is passed on through
        ' headerClicked so the page is fetched again.
        dataGrid.AutoSort = False
        dataGrid.ReadOnly = False
        pnlPage.Dock = DockStyle.Bottom
        pnlPage.Height = 28
        pnlPage.WrapContents = False
        lblTitle.AutoSize = True
        lblInfo.AutoSize = True
        txtPage.Width = 40
        btnFirst.Text = "|<" : btnPrev.Text = "<" : btnNext.Text = ">" : btnLast.Text = ">|"
        chkFilter.Text = ResourceControl.LoadResString("R60003", "筛选")
        chkMulti.Text = ResourceControl.LoadResString("R60004", "多选")
        chkPreview.Text = ResourceControl.LoadResString("R60005", "预览")
        chkStatistic.Text = ResourceControl.LoadResString("R60006", "统计")
        btnFirst.Name = "btnFirst" : btnPrev.Name = "btnPrev" : btnNext.Name = "btnNext" : btnLast.Name = "btnLast"
        For Each b As Button In {btnFirst, btnPrev, btnNext, btnLast}
            b.Width = 30
        Next
        For Each c As CheckBox In {chkFilter, chkMulti, chkPreview, chkStatistic}
            c.AutoSize = True
            ' The four boxes stay hidden until the owner turns them on through pgFilterShow,
            ' ShowMultiSelect, ShowPreviewSelect and ShowStatisticSelect.
            c.Visible = False
        Next
        ' The flow panel lays these out left to right in this order.
        pnlPage.Controls.AddRange(New Control() {lblTitle, btnFirst, btnPrev, txtPage, btnNext, btnLast, lblInfo, chkFilter, chkMulti, chkPreview, chkStatistic})
        Controls.Add(dataGrid)
        ' Added after the grid, the page bar is docked first and takes its strip, and the grid
        ' fills what is left.
        Controls.Add(pnlPage)
        ' Starts with a page count of 1 and the info "/ 1  (0)", and leaves all four navigation
        ' buttons disabled.
        ShowPageInfo("", 0, 0, 1)
    End Sub

#Region "Properties"
    Public Property CurrentPageIndex As Integer
        Get
            Return m_nPageIndex
        End Get
        Set(value As Integer)
            m_nPageIndex = value
            ' The page box always follows the index; setting it raises no event.
            txtPage.Text = CStr(value)
        End Set
    End Property
    Public ReadOnly Property PageSize As Integer
        Get
            Return m_nPageSize
        End Get
    End Property
    Public ReadOnly Property SortName As String
        Get
            Return m_sSortName
        End Get
    End Property
    Public ReadOnly Property SortMode As SortOrder
        Get
            Return m_eSortMode
        End Get
    End Property
    ''' <summary>Set when the shown rows are stale: the owner asks for them again when it next shows this page.</summary>
    Public Property RefreshData As Boolean = True
    Public Property PopGridHeader As ContextMenuStrip
    Public Property PageOnTop As Boolean
        Get
            Return pnlPage.Dock = DockStyle.Top
        End Get
        Set(value As Boolean)
            pnlPage.Dock = If(value, DockStyle.Top, DockStyle.Bottom)
        End Set
    End Property
    Public Property ShowTitle As Boolean
        Get
            Return lblTitle.Visible
        End Get
        Set(value As Boolean)
            lblTitle.Visible = value
        End Set
    End Property
    Public Property pgFilterShow As Boolean
        Get
            Return chkFilter.Visible
        End Get
        Set(value As Boolean)
            chkFilter.Visible = value
        End Set
    End Property
    Public Property pgFilterChecked As Boolean
        Get
            Return chkFilter.Checked
        End Get
        Set(value As Boolean)
            ' Unhooking the handler while setting keeps a change made in code from raising
            ' PageFilterClick; only the user's click raises it.
            RemoveHandler chkFilter.CheckedChanged, AddressOf chkFilter_CheckedChanged
            chkFilter.Checked = value
            AddHandler chkFilter.CheckedChanged, AddressOf chkFilter_CheckedChanged
        End Set
    End Property
    Public Property ShowMultiSelect As Boolean
        Get
            Return chkMulti.Visible
        End Get
        Set(value As Boolean)
            chkMulti.Visible = value
        End Set
    End Property
    ''' <summary>On: the grid shows its check column for picking several rows.</summary>
    Public Property MultiChecked As Boolean
        Get
            Return chkMulti.Checked
        End Get
        Set(value As Boolean)
            ' Unlike pgFilterChecked, a change made here also switches the grid's ChkMultiSelect
            ' through chkMulti_CheckedChanged.
            chkMulti.Checked = value
        End Set
    End Property
    Public Property ShowPreviewSelect As Boolean
        Get
            Return chkPreview.Visible
        End Get
        Set(value As Boolean)
            chkPreview.Visible = value
        End Set
    End Property
    Public Property PreviewChecked As Boolean
        Get
            Return chkPreview.Checked
        End Get
        Set(value As Boolean)
            chkPreview.Checked = value
        End Set
    End Property
    Public Property ShowStatisticSelect As Boolean
        Get
            Return chkStatistic.Visible
        End Get
        Set(value As Boolean)
            chkStatistic.Visible = value
        End Set
    End Property
    Public Property StatisticChecked As Boolean
        Get
            Return chkStatistic.Checked
        End Get
        Set(value As Boolean)
            chkStatistic.Checked = value
        End Set
    End Property
    ''' <summary>Whether the multi-select box can be ticked.</summary>
    Public Property MultiSelectEnabled As Boolean
        Get
            Return chkMulti.Enabled
        End Get
        Set(value As Boolean)
            chkMulti.Enabled = value
        End Set
    End Property
    ''' <summary>Designer settings of a statistic row and a search box, which this page bar does not draw.</summary>
    Public Property GrdStatisticVisible As Boolean
    Public Property ShowSearchBox As Boolean
    Public Property StatisticPos As CESEnum_StatisticPos
    Public Property StatisticType As CESEnum_StatisticType
    Public Property ClickCellToChecked As Boolean
        Get
            Return dataGrid.ClickCellToChecked
        End Get
        Set(value As Boolean)
            dataGrid.ClickCellToChecked = value
        End Set
    End Property
#End Region

    ''' <summary>Paged (byPage) with pageSize rows a page, or all rows on one page.</summary>
    Public Sub SetPageInfo(ByVal byPage As Boolean, ByVal pageSize As Integer)
        ' byPage False stores 0 whatever pageSize is, so later requests ask for all rows on one
        ' page.
        m_nPageSize = IIf(byPage, pageSize, 0)
    End Sub

    Public Sub ClearSort()
        ' Raises nothing; the next request simply carries no sort.
        m_sSortName = ""
        m_eSortMode = SortOrder.None
    End Sub

    Public Sub ClearCols()
        dataGrid.ClearCols()
    End Sub

    Public Sub SetColumnwidth(ByVal columnName As String, Optional ByVal width As Integer = 0)
        If width > 0 AndAlso dataGrid.Columns.Contains(columnName) Then dataGrid.Columns(columnName).Width = width
    End Sub

    ''' <summary>
    ''' Shows one page of rows: hiddenCols, picCols, linkCols, fldLinkCols and multiFileCols are
    ''' comma lists of 1-based column numbers; the page bar shows pageIndex of the pages recordNum
    ''' rows make at pageSize a page.
    ''' </summary>
    Public Sub ShowData(ByVal data As DataTable, ByVal hiddenCols As String, ByVal sortName As String, ByVal sortMode As SortOrder,
                        Optional ByVal title As String = "", Optional ByVal pageSize As Integer = 0, Optional ByVal recordNum As Integer = 0,
                        Optional ByVal pageIndex As Integer = 1, Optional ByVal picCols As String = "", Optional ByVal linkCols As String = "",
                        Optional ByVal linkNos As String(,) = Nothing, Optional ByVal fldLinkCols As String = "",
                        Optional ByVal dataFormat As Dictionary(Of String, String) = Nothing, Optional ByVal rcIdColIdx As Integer = 0,
                        Optional ByVal rnColIdx As Integer = 0, Optional ByVal multiFileCols As String = "")
        m_sSortName = sortName
        m_eSortMode = sortMode
        m_oPicCols = ColSet(picCols) : m_oLinkCols = ColSet(linkCols)
        m_oFldLinkCols = ColSet(fldLinkCols) : m_oMultiFileCols = ColSet(multiFileCols)
        dataGrid.SetDataSource(data, hiddenCols, sortName, sortMode, dataFormat, True)
        ' Unpaged data reports its own row count: 57 rows with pageSize 0 give one page and the
        ' info "(57)", whatever recordNum says.
        ShowPageInfo(title, pageSize, If(data IsNot Nothing AndAlso pageSize = 0, data.Rows.Count, recordNum), pageIndex)
        ' Marks the shown rows as current once they are drawn.
        RefreshData = False
    End Sub

    Public Sub ShowPageInfo(ByVal title As String, ByVal pageSize As Integer, ByVal recordNum As Integer, ByVal pageIndex As Integer)
        lblTitle.Text = title
        ' The division is floating: 45 records at 20 a page give Ceiling(2.25) = 3 pages; 0
        ' records still give 1 page, and pageSize 0 always gives 1.
        m_nPageCount = If(pageSize > 0, Math.Max(1, CInt(Math.Ceiling(recordNum / pageSize))), 1)
        ' Clamps into the range 1 to the page count, so 5 with 3 pages becomes 3 and 0 becomes 1;
        ' the property also writes the page box.
        CurrentPageIndex = Math.Min(Math.Max(1, pageIndex), m_nPageCount)
        lblInfo.Text = "/ " & m_nPageCount & "  (" & recordNum & ")"
        ' First and Previous are enabled only past page 1, Next and Last only before the last
        ' page.
        btnFirst.Enabled = m_nPageIndex > 1 : btnPrev.Enabled = btnFirst.Enabled
        btnNext.Enabled = m_nPageIndex < m_nPageCount : btnLast.Enabled = btnNext.Enabled
    End Sub

    ''' <summary>Asks the owner for page n; a page outside 1 to the page count is not asked for.</summary>
    Private Sub GoPage(ByVal n As Integer)
        ' With 3 pages, typing 9 or 0 puts the current page back into the box and asks for
        ' nothing.
        If n < 1 OrElse n > m_nPageCount Then
            txtPage.Text = CStr(m_nPageIndex)
            Return
        End If
        ' The index is set before raising, so handlers that read CurrentPageIndex see the
        ' requested page.
        CurrentPageIndex = n
        RaiseEvent PageIndexChangedWithOrderBy(n, m_nPageSize, m_sSortName, m_eSortMode)
    End Sub

    Private Shared Function ColSet(ByVal cols As String) As HashSet(Of Integer)
        Dim s As New HashSet(Of Integer)
        ' A Nothing list counts as empty, and blank or non-numeric parts are skipped: "2, 5,x"
        ' gives {2, 5}, and duplicates collapse.
        For Each p As String In If(cols, "").Split(","c)
            If IsNumeric(p) Then s.Add(CInt(p))
        Next
        Return s
    End Function

    Private Sub btnFirst_Click(sender As Object, e As EventArgs) Handles btnFirst.Click
        GoPage(1)
    End Sub
    Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
        GoPage(m_nPageIndex - 1)
    End Sub
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        GoPage(m_nPageIndex + 1)
    End Sub
    Private Sub btnLast_Click(sender As Object, e As EventArgs) Handles btnLast.Click
        GoPage(m_nPageCount)
    End Sub
    Private Sub txtPage_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtPage.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Marks the Enter key handled so the text box does not process it further.
            e.Handled = True
            ' Val turns text into a number: "abc" gives 0, which GoPage rejects, and "2.7" rounds
            ' to page 3.
            GoPage(CInt(Val(txtPage.Text)))
        End If
    End Sub
    Private Sub chkFilter_CheckedChanged(sender As Object, e As EventArgs) Handles chkFilter.CheckedChanged
        RaiseEvent PageFilterClick(chkFilter.Checked, 1, m_nPageSize, m_sSortName, m_eSortMode)
    End Sub
    Private Sub chkMulti_CheckedChanged(sender As Object, e As EventArgs) Handles chkMulti.CheckedChanged
        ' The grid's check column follows the box, whether it is ticked by the user or through
        ' MultiChecked.
        dataGrid.ChkMultiSelect = chkMulti.Checked
    End Sub

    ''' <summary>
    ''' The new sort is stored so that later paging keeps it, and the same page is asked for again
    ''' in the new order.
    ''' </summary>
    Private Sub dataGrid_headerClicked(ByVal sortName As String, ByVal sortMode As SortOrder) Handles dataGrid.headerClicked
        m_sSortName = sortName
        m_eSortMode = sortMode
        RaiseEvent PageIndexChangedWithOrderBy(m_nPageIndex, m_nPageSize, sortName, sortMode)
    End Sub
    Private Sub dataGrid_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dataGrid.ColumnHeaderMouseClick
        ' A right-click on any column header shows the header menu at the mouse pointer, but only
        ' when the owner has set one.
        If e.Button = MouseButtons.Right AndAlso PopGridHeader IsNot Nothing Then PopGridHeader.Show(Cursor.Position)
    End Sub
    Private Sub dataGrid_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dataGrid.ColumnWidthChanged
        ' Only a width the user drags is reported, not the grid's own sizing.
        If Control.MouseButtons = MouseButtons.Left Then
            RaiseEvent ColWidthChanged(dataGrid.RealColumnIndex(e.Column.Index), e.Column.Name, e.Column.HeaderText, e.Column.Width)
        End If
    End Sub
    Private Sub dataGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dataGrid.CellContentClick
        RaiseEvent CellContentClick()
    End Sub
    Private Sub dataGrid_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dataGrid.CellEnter
        ' The sets hold the grid's real column numbers, so the displayed index is mapped before
        ' lookup. A column in several sets counts as picture first, then link, then multi-file;
        ' any other column raises nothing.
        Dim c As Integer = dataGrid.RealColumnIndex(e.ColumnIndex)
        Dim style As CESEnum_PicOrLink
        If m_oPicCols.Contains(c) Then
            style = CESEnum_PicOrLink.EPic
        ElseIf m_oLinkCols.Contains(c) Then
            style = CESEnum_PicOrLink.ELink
        ElseIf m_oMultiFileCols.Contains(c) Then
            style = CESEnum_PicOrLink.EMultiLink
        Else
            Return
        End If
        RaiseEvent CellEnter(e.RowIndex, c, dataGrid.Text(e.RowIndex, c), style)
    End Sub
    Private Sub dataGrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dataGrid.CellDoubleClick
        ' Clicks on the header row or the row-header column have an index below 0 and are ignored.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
        Dim c As Integer = dataGrid.RealColumnIndex(e.ColumnIndex)
        ' Only columns listed in fldLinkCols open a link; Uo_MainDetailData passes this event on
        ' to its owner.
        If m_oFldLinkCols.Contains(c) Then RaiseEvent OpenLinkCase(e.RowIndex, c, dataGrid.Text(e.RowIndex, c))
    End Sub
End Class
End Namespace
