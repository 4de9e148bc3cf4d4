''' <summary>
''' The pager under a grid: first/previous/next/last buttons and the page line. The form loads a
''' page and reports it with ShowPageInfo; a button the user presses raises PageIndexChanged
''' with the page wanted. Check boxes for filter, preview, statistics and multi-select sit beside.
''' </summary>
Public Class MyPage
    Inherits UserControl

    ''' <summary>The user asked for page <paramref name="pageIndex"/> (1-based).</summary>
    Public Event PageIndexChanged(ByVal pageIndex As Integer, ByVal pageSize As Integer)
    ''' <summary>The user switched the filter check box; the form reloads from page 1.</summary>
    Public Event PageFilterChecked(ByVal checked As Boolean, ByVal pageIndex As Integer, ByVal pageSize As Integer)

    ''' <summary>
    ''' The top margin of 8 sets the label's text down into line with the buttons in the flow row;
    ''' the page line below uses the same margin.
    ''' </summary>
    Private ReadOnly m_oTitle As New Label With {.Name = "lblTitle", .AutoSize = True, .Margin = New Padding(3, 8, 3, 0)}
    Private ReadOnly m_oFirst As New Button With {.Name = "btnFirst", .Text = "|<", .Width = 30}
    Private ReadOnly m_oPre As New Button With {.Name = "btnPre", .Text = "<", .Width = 30}
    Private ReadOnly m_oInfo As New Label With {.Name = "lblInfo", .AutoSize = True, .Margin = New Padding(3, 8, 3, 0)}
    Private ReadOnly m_oNext As New Button With {.Name = "btnNext", .Text = ">", .Width = 30}
    Private ReadOnly m_oLast As New Button With {.Name = "btnLast", .Text = ">|", .Width = 30}
    ''' <summary>
    ''' The four check boxes start hidden; each is shown only by its *Select or ShowFilter property.
    ''' </summary>
    Private ReadOnly m_oFilter As New CheckBox With {.Name = "chkFilter", .Text = "Filter", .AutoSize = True, .Visible = False}
    Private ReadOnly m_oPreview As New CheckBox With {.Name = "chkPreview", .Text = "Preview", .AutoSize = True, .Visible = False}
    Private ReadOnly m_oStatistic As New CheckBox With {.Name = "chkStatistic", .Text = "Statistic", .AutoSize = True, .Visible = False}
    Private ReadOnly m_oMulti As New CheckBox With {.Name = "chkMulti", .Text = "Multi", .AutoSize = True, .Visible = False}

    ''' <summary>
    ''' With the defaults (20 per page, 0 rows, page 1) PageCount is 1, so the control first shows
    ''' "1 / 1  (0)" with every button disabled.
    ''' </summary>
    Private m_iPageSize As Integer = 20
    Private m_iTotal As Integer
    Private m_iPageIndex As Integer = 1
    Private m_bByPage As Boolean = True
    Private m_bShowTitle As Boolean = True
    Private m_bShowFilter, m_bPreviewSelect, m_bStatisticSelect, m_bMultiSelect As Boolean

    Public Sub New()
        ' WrapContents False keeps everything on one row, and the AddRange order below is the
        ' left-to-right order on screen.
        Dim flow As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False}
        flow.Controls.AddRange(New Control() {m_oTitle, m_oFirst, m_oPre, m_oInfo, m_oNext, m_oLast, m_oFilter, m_oPreview, m_oStatistic, m_oMulti})
        Controls.Add(flow)
        Height = 30
        ' Every button goes through GoTo_, which clamps the page, so "<" on page 1 asks for 0, is
        ' clamped to 1 and raises nothing.
        AddHandler m_oFirst.Click, Sub() GoTo_(1)
        AddHandler m_oPre.Click, Sub() GoTo_(m_iPageIndex - 1)
        AddHandler m_oNext.Click, Sub() GoTo_(m_iPageIndex + 1)
        AddHandler m_oLast.Click, Sub() GoTo_(PageCount)
        ' Changing the filter always asks for page 1 but leaves m_iPageIndex alone; the form is
        ' expected to reload and report back with ShowPageInfo.
        AddHandler m_oFilter.Click, Sub() RaiseEvent PageFilterChecked(m_oFilter.Checked, 1, m_iPageSize)
        RefreshInfo()
    End Sub

    Private ReadOnly Property PageCount As Integer
        Get
            ' Without this guard a page size of 0 would divide by zero, and CInt of the resulting
            ' infinity would throw.
            If m_iPageSize <= 0 Then Return 1
            ' 45 rows at 20 per page gives 45 / 20 = 2.25, rounded up to 3 pages; 0 rows still
            ' gives 1 page.
            Return Math.Max(1, CInt(Math.Ceiling(m_iTotal / m_iPageSize)))
        End Get
    End Property

    Private Sub GoTo_(ByVal pageIndex As Integer)
        pageIndex = Math.Max(1, Math.Min(pageIndex, PageCount))
        ' Asking for the page already shown does nothing, so a disabled or repeated move never
        ' raises PageIndexChanged.
        If pageIndex = m_iPageIndex Then Return
        ' The index and the buttons are updated before the event is raised, so a handler that
        ' reads CurrentPageIndex sees the new page.
        m_iPageIndex = pageIndex
        RefreshInfo()
        RaiseEvent PageIndexChanged(pageIndex, m_iPageSize)
    End Sub

    Private Sub RefreshInfo()
        ' With the example above on page 2 this reads "2 / 3  (45)".
        m_oInfo.Text = m_iPageIndex & " / " & PageCount & "  (" & m_iTotal & ")"
        m_oFirst.Enabled = m_iPageIndex > 1
        m_oPre.Enabled = m_iPageIndex > 1
        m_oNext.Enabled = m_iPageIndex < PageCount
        m_oLast.Enabled = m_iPageIndex < PageCount
        ' Turning paging off hides only the navigation; the title and check boxes keep their own
        ' visibility.
        For Each c As Control In New Control() {m_oFirst, m_oPre, m_oInfo, m_oNext, m_oLast}
            c.Visible = m_bByPage
        Next
    End Sub

    ''' <summary>Turns paging on or off and sets the rows per page.</summary>
    Public Sub SetPageInfo(ByVal byPage As Boolean, ByVal pageSize As Integer)
        m_bByPage = byPage
        m_iPageSize = pageSize
        RefreshInfo()
    End Sub

    ''' <summary>Shows the page the form has loaded: its title, rows per page, all rows and the page number.</summary>
    Public Sub ShowPageInfo(ByVal title As String, ByVal pageSize As Integer, ByVal totalRecord As Integer, ByVal pageIndex As Integer)
        m_oTitle.Text = title
        m_iPageSize = pageSize
        m_iTotal = totalRecord
        ' The page is raised to at least 1 but not capped at PageCount, so a page past the end
        ' shows as, for example, "5 / 3".
        m_iPageIndex = Math.Max(1, pageIndex)
        RefreshInfo()
    End Sub

    Public Property PageSize As Integer
        Get
            Return m_iPageSize
        End Get
        Set(value As Integer)
            m_iPageSize = value
            RefreshInfo()
        End Set
    End Property

    ''' <summary>The page shown (1-based); setting it raises no event.</summary>
    Public Property CurrentPageIndex As Integer
        Get
            Return m_iPageIndex
        End Get
        Set(value As Integer)
            ' Setting the page here raises no event; only the buttons in the constructor do.
            m_iPageIndex = Math.Max(1, value)
            RefreshInfo()
        End Set
    End Property

    Public Property ByPage As Boolean
        Get
            Return m_bByPage
        End Get
        Set(value As Boolean)
            m_bByPage = value
            RefreshInfo()
        End Set
    End Property

    Public Property ShowTitle As Boolean
        Get
            Return m_bShowTitle
        End Get
        Set(value As Boolean)
            ' The flag is kept in its own field because a child's Visible reads False while the
            ' control itself is hidden, which would make the getter unreliable.
            m_bShowTitle = value
            m_oTitle.Visible = value
        End Set
    End Property

    Public Property ShowFilter As Boolean
        Get
            Return m_bShowFilter
        End Get
        Set(value As Boolean)
            m_bShowFilter = value
            m_oFilter.Visible = value
        End Set
    End Property

    Public Property FilterChecked As Boolean
        Get
            Return m_oFilter.Checked
        End Get
        Set(value As Boolean)
            ' Setting Checked in code does not fire the check box's Click event, so this raises no
            ' PageFilterChecked.
            m_oFilter.Checked = value
        End Set
    End Property

    Public Property PreviewSelect As Boolean
        Get
            Return m_bPreviewSelect
        End Get
        Set(value As Boolean)
            m_bPreviewSelect = value
            m_oPreview.Visible = value
        End Set
    End Property

    Public Property PreviewChecked As Boolean
        Get
            Return m_oPreview.Checked
        End Get
        Set(value As Boolean)
            m_oPreview.Checked = value
        End Set
    End Property

    Public Property StatisticSelect As Boolean
        Get
            Return m_bStatisticSelect
        End Get
        Set(value As Boolean)
            m_bStatisticSelect = value
            m_oStatistic.Visible = value
        End Set
    End Property

    Public Property StatisticValue As Boolean
        Get
            Return m_oStatistic.Checked
        End Get
        Set(value As Boolean)
            m_oStatistic.Checked = value
        End Set
    End Property

    Public Property MultiSelect As Boolean
        Get
            Return m_bMultiSelect
        End Get
        Set(value As Boolean)
            m_bMultiSelect = value
            m_oMulti.Visible = value
        End Set
    End Property

    Public Property MultiValue As Boolean
        Get
            Return m_oMulti.Checked
        End Get
        Set(value As Boolean)
            m_oMulti.Checked = value
        End Set
    End Property

    Public Property MultiEnabled As Boolean
        Get
            ' This property keeps no field and reads the check box directly.
            Return m_oMulti.Enabled
        End Get
        Set(value As Boolean)
            m_oMulti.Enabled = value
        End Set
    End Property
End Class
