' Shows the edit log of one record in a paged grid. ShowAndReturn stores the record id and opens
' the dialog; Load sets up paging and fetches the first page. Each later page or sort change from
' the grid control fetches again through the same GetData overload.
Namespace FenvaVex
Public Class frmRun_RcEditLog
    Private m_sRcId As String
    Private Sub frmRun_RcEditLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '设置分页数 先加载。SysScale才正确
        UoRcLogs.ShowMultiSelect = True
        UoRcLogs.ShowMultiSelect = False
        UoRcLogs.SetPageInfo(g_oUserOpt.MultiPage, g_oUserOpt.PageSize)

        GetData()
    End Sub

    ''' <summary>
    ''' Every page or sort change runs a fresh repository query rather than paging data already
    ''' loaded.
    ''' </summary>
    Private Sub uoRcLogs_PageIndexChangedWithOrderBy(ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal sortName As String, ByVal sortMode As System.Windows.Forms.SortOrder) Handles UoRcLogs.PageIndexChangedWithOrderBy
        GetData(pageIndex, pageSize, sortName, sortMode)
    End Sub

    Private Sub GetData()
        ' Default first load: page 1, system page size, no sort column, ascending.
        GetData(1, ShowData.PageSize(), "", CESEnum_OrdType.ASC)
    End Sub

    ''' <summary>
    ''' 根据查询条件清单数据
    ''' </summary>
    Private Sub GetData(ByVal page As Integer, ByVal size As Integer, ByVal sort As String, ByVal order As CESEnum_OrdType)
        Dim recCnt As Integer
        Dim oDm As New ESLogRepo
        oDm.Connect(g_newConnState)

        Dim oFilter As New CESType_FilterLog
        ' Only the stored record id narrows the query.
        oFilter.rcIds = m_sRcId
        Dim rs As CLDBCommon.IESRecordset = oDm.GetAll(oFilter, recCnt, size, page, sort, order)
        Dim dt As DataTable = TransData.TransRs(rs)
        ' recCnt, passed to GetAll above, is handed on here as the total record count for the
        ' pager.
        UoRcLogs.ShowData(dt, "", sort, order, "", size, recCnt, page, , , , "")
    End Sub

    Public Overloads Function ShowAndReturn(ByVal rcId As String) As System.Windows.Forms.DialogResult
        ' Must be set before ShowDialog, because Load fetches the log immediately using this id.
        Me.m_sRcId = rcId
        Me.ShowDialog()
        Return MyBase.DialogResult
    End Function

End Class
End Namespace
