' Shows one named database view as a paged, searchable grid inside a dialog. The caller passes the
' view name to ShowAndReturn, and loading the form then shows page 1 with no filter. ShowGrid does
' every fetch: it gets one page from the view repository, turns the recordset into a DataTable,
' binds it to the grid and updates the pager. Paging and the search button both call ShowGrid
' again with the current search text.
Namespace FenvaVex
Public Class frmRun_PopView
    Inherits BaseDialogForm

    Private m_oView As New ESDBViewRepo
    Private m_sViewName As String
    Private Const cstPageSize As Integer = 50

#Region "公开方法"

    ''' <summary>
    ''' The name must be stored before the base dialog shows, because the Load handler reads it.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal viewName As String) As DialogResult
        Me.m_sViewName = viewName
        MyBase.ShowAndReturn()
        Return Me.DialogResult
    End Function

#End Region

#Region "私有方法"


    Private Sub frmRun_PopView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.page.SetPageInfo(True, cstPageSize)
        ShowGrid(1, cstPageSize, "")
    End Sub

    Private Sub ShowGrid(ByVal pageIndex As Integer, ByVal pageSize As Integer, ByVal filter As String)
        Dim RecordCount As Integer
        Dim oRs As CLDBCommon.IESRecordset
        Dim oDt As DataTable
        Dim sHiddenCols As String
        On Error GoTo L1

        Me.m_oView.Connect(g_newConnState, "", "")

        If Not Me.m_oView.GetData(Me.m_sViewName, pageSize, pageIndex, RecordCount, oRs, filter) Then

            ' Raising here jumps to L1, which reports the error and resumes at L0 so the recordset
            ' is still released.
            Err.Raise(Me.m_oView.ErrNumber, , Me.m_oView.ErrDescription)
        End If

        oDt = TransData.TransRs(oRs)
        sHiddenCols = GetHiddenCols(oRs)
        Me.grd.SetDataSource(oDt, sHiddenCols)
        Me.page.ShowPageInfo(Me.m_sViewName, pageSize, RecordCount, pageIndex)
L0:
        oRs = Nothing
        Exit Sub
L1:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Sub

    ''' <summary>
    ''' The search box text is passed again, so paging keeps the current filter.
    ''' </summary>
    Private Sub page_PageIndexChanged(ByVal pageIndex As Integer, ByVal pageSize As Integer) Handles page.PageIndexChanged
        ShowGrid(pageIndex, pageSize, Me.txtSearchContent.Text.Trim())
    End Sub

    Private Function GetHiddenCols(ByVal oRs As CLDBCommon.IESRecordset) As String
        Dim s As String
        s = ""
        ' When the first field is "_rowNum", "1" is passed as the hidden-column list. Otherwise an
        ' empty list is passed.
        If oRs.fieldName(0) = "_rowNum" Then
            s = "1" '第一列是行号时，隐藏
        End If
        GetHiddenCols = s
    End Function

#End Region

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        ' A new search always starts again from page 1.
        ShowGrid(1, cstPageSize, Me.txtSearchContent.Text.Trim())
    End Sub
End Class
End Namespace
