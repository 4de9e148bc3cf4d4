' Shows web API request log entries in a paged, sortable grid, filtered by a date range chosen in
' a combo box and by optional search text. Load connects the repository, fills the combo and shows
' page 1. Every later trigger (combo change, search button, pager events, header click, log
' clearing) goes through ShowGrid, which builds a filter, fetches one page and hands the rows to
' the grid and the totals to the pager. The last sort column and order are kept in fields so that
' paging keeps them. Init must run before ShowGrid, because it connects the repository and sets
' the page size.
Imports ESCore3

Namespace FenvaVex
Public Class frmAdm_WebApiRequestLog
    ''' <summary>
    ''' Values are stored as item data in cboKey and read back by ShowGrid; log_none means no date
    ''' limit.
    ''' </summary>
    Private Enum DateType
        log_none
        log_today
        log_yesterday
        log_thisWeek
        log_thisMonth
        log_find
    End Enum

    Private m_oLogRepo As New ESWebApiRequestLogRepo
    Private Const cstPageSize As Integer = 50
    ''' <summary>
    ''' Holds the sort of the last successful load and is updated only after the grid is filled, so
    ''' a failed fetch leaves paging on the previous sort.
    ''' </summary>
    Private m_sortName As String = ""
    Private m_sortOrder As SortOrder = SortOrder.None
    ''' <summary>
    ''' Hides the base version and returns the form's DialogResult as it stands once the base call
    ''' returns.
    ''' </summary>
    Public Overloads Function ShowAndReturn() As DialogResult
        MyBase.ShowAndReturn()
        Return Me.DialogResult
    End Function
    Private Sub frmAdm_WebApiRequestLog_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Init()
            ShowGrid(1)
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try
    End Sub
    Private Sub Init()
        m_oLogRepo.Connect(ModUIPubDef.g_newConnState, "", "")
        page.SetPageInfo(True, cstPageSize)
        grd.AutoSort = False
        cboKey.Items.Clear()
        cboKey.AddItem(DateType.log_today, ResourceControl.LoadResString("R37705", "今天"), True)
        cboKey.AddItem(DateType.log_yesterday, ResourceControl.LoadResString("R37706", "昨天"), True)
        cboKey.AddItem(DateType.log_thisWeek, ResourceControl.LoadResString("R37707", "本周"), True)
        cboKey.AddItem(DateType.log_thisMonth, ResourceControl.LoadResString("R37708", "本月"), True)
        cboKey.AddItem(DateType.log_none, ResourceControl.LoadResString("R85694", "全部"), True)
        ' Index 4 is the fifth item added, log_none, so the first load is unfiltered.
        cboKey.SelectedIndex = 4
        ' Attached only after the initial selection is set, so that setting it does not run an
        ' extra ShowGrid before Load's own call.
        AddHandler cboKey.SelectedIndexChanged, AddressOf cboKey_SelectedIndexChanged
    End Sub
    ''' <summary>
    ''' The defaults mean that callers passing no arguments (combo change, search, filter check)
    ''' return to page 1 and drop the current sort.
    ''' </summary>
    Private Sub ShowGrid(Optional ByVal pageIndex As Integer = 1, Optional ByVal sort As String = "", Optional ByVal order As SortOrder = SortOrder.None)
        Dim oTblFilter As New CESType_FilterWebApiRequestLog
        If cboKey.ItemData <> DateType.log_none Then
            With oTblFilter
                Select Case cboKey.ItemData
                    Case DateType.log_today
                        .startDate = Today()
                        .endDate = Today()
                    Case DateType.log_yesterday
                        .startDate = DateAdd(DateInterval.Day, -1, Today())
                        .endDate = DateAdd(DateInterval.Day, -1, Today())
                    Case DateType.log_thisWeek
                        Dim ddd As Integer = Weekday(Today(), FirstDayOfWeek.Monday)
                        ' With Monday as first day, Weekday gives 1 for Monday through 7 for
                        ' Sunday; on a Thursday it gives 4, so the offset is 1-4 = -3 days, back
                        ' to Monday.
                        .startDate = DateAdd(DateInterval.Day, 1 - Weekday(Today(), FirstDayOfWeek.Monday), Today())
                        .endDate = Today()
                    Case DateType.log_thisMonth
                        ' Builds a "year-month-1" string and parses it, giving the first day of
                        ' the current month.
                        .startDate = CDate(Year(Today()) & "-" & Month(Today()) & "-1")
                        .endDate = Today()
                End Select
            End With
        End If
        ' The untrimmed text is tested, so whitespace-only input sets likeStr to an empty string.
        If String.IsNullOrEmpty(txtSearch.Text) = False Then
            oTblFilter.likeStr = txtSearch.Text.Trim()
        End If

        Dim totalRecord As Integer
        Try
            Using oRs As CLDBCommon.IESRecordset = m_oLogRepo.GetAll(oTblFilter, totalRecord, page.PageSize, pageIndex, sort, order)
                ' Nothing signals a repository failure; its error is shown and the grid and pager
                ' keep their previous contents.
                If oRs Is Nothing Then
                    ErrorControl.EchoError(m_oLogRepo.ErrNumber, m_oLogRepo.ErrDescription, Me.Text)
                    Exit Sub
                End If
                Dim oTbl As DataTable = TransData.TransRs(oRs)
                Dim hiddenCols As String = GetHiddenCols(oRs)
                grd.SetDataSource(oTbl, hiddenCols, sort, order, PubFunc.FixDateSecondFmt(oTbl))
                m_sortName = sort
                m_sortOrder = order
                page.ShowPageInfo("", page.PageSize, totalRecord, pageIndex)
            End Using
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub page_PageIndexChanged(ByVal pageIndex As Integer, pageSize As Integer) Handles page.PageIndexChanged
        Try
            ShowGrid(pageIndex, m_sortName, m_sortOrder)
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Returns "1" as the hidden-column list when the first field is _rowNum, otherwise an empty
    ''' list.
    ''' </summary>
    Private Function GetHiddenCols(oRs As CLDBCommon.IESRecordset) As String
        Dim hiddenCols As String = ""
        If oRs.fieldName(0) = "_rowNum" Then
            hiddenCols = "1"
        Else
            hiddenCols = ""
        End If
        Return hiddenCols
    End Function
    Private Sub cboKey_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ShowGrid()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try

    End Sub
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Try
            ShowGrid()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try
    End Sub
    Private Sub page_PageFilterChecked(ByVal checked As Boolean, ByVal pageIndex As Integer, ByVal pageSize As Integer) Handles page.PageFilterChecked
        Try
            ShowGrid()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the current page while applying the new sort.
    ''' </summary>
    Private Sub grd_headerClicked(ByVal sortName As String, ByVal sortMode As SortOrder) Handles grd.headerClicked
        Try
            ShowGrid(page.CurrentPageIndex, sortName, sortMode)
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try
    End Sub

    Private Sub btnClearLog_Click(sender As Object, e As EventArgs) Handles btnClearLog.Click
        Try
            ' Only an explicit No cancels; any other answer goes on to clear.
            If ErrorControl.EchoMsg(ResourceControl.LoadResString("R85633", "是否清除日志？"), MessageBoxButtons.YesNo).Equals(System.Windows.Forms.DialogResult.No) Then Exit Sub
            If Not m_oLogRepo.ClearLog() Then
                ErrorControl.EchoError(m_oLogRepo.ErrInfo)
                Exit Sub
            End If
            ' Reloads page 1 unsorted, which also resets the stored sort fields.
            ShowGrid(1, "", SortOrder.None)
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text)
        End Try
    End Sub

End Class
End Namespace
