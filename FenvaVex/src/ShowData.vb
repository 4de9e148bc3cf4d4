' Turns server recordsets into DataTables and hands them to display controls. One SetDataSource
' overload fills a plain MyGrid. The other passes the table, together with the counts returned by
' TransData.TransRs and paging options, to a Uo_MainDetailData. ShowGrid_new prepares the header
' and state, fills in the record count, and then calls that second overload. PageSize reads the
' global user options.
Imports CLDBCommon
Imports Ocx11
Imports ESCore3
Imports ESServerClient
Namespace FenvaVex
Public Class ShowData
    '''<summary>
    ''' 内部使用函数，将从服务器上获取的记录集转换为适合用于界面显示的格式，并放到数据表单内存中。
    ''' </summary>
    ''' <param name="g">要在网格控件上显示DataTable数据</param>
    ''' <param name="rs">记录集</param>
    ''' <param name="hiddenCols">界面上需要隐藏的列</param>
    Friend Shared Sub SetDataSource(ByVal g As MyGrid, ByVal rs As IESRecordset, Optional ByVal hiddenCols As String = "", Optional ByVal sortName As String = "", Optional ByVal sortType As SortOrder = SortOrder.None)
        Dim rtData As DataTable
        Dim rtStr As String
        rtStr = ""
        ' The DataTable is built before the grid call and handed over whole, with hiddenCols and
        ' the sort settings passed through.
        rtData = TransData.TransRs(rs)
        rtStr = rtStr & vbCrLf & Now
        g.SetDataSource(rtData, hiddenCols, sortName, sortType, Nothing)
        rtStr = rtStr & vbCrLf & Now
        rtData = Nothing
    End Sub
    ''' <summary>
    ''' 内部使用函数，将从服务器上获取的记录集转换为适合用于界面显示的格式，并放到数据表单内存中。
    ''' </summary>
    ''' <param name="rs">记录集</param>
    ''' <param name="recordNum">记录总数</param>
    ''' <param name="hiddenCols">界面上需要隐藏的列</param>
    Friend Shared Sub SetDataSource(ByVal uoData As Uo_MainDetailData, ByVal rs As IESRecordset, _
                            ByVal recordNum As Integer, ByVal hiddenCols As String, _
                            ByVal sortName As String, ByVal sortMode As SortOrder, ByVal name As String, ByVal pageIndex As Integer, _
                            Optional ByVal picCols As String = "", Optional ByVal linkCols As String = "", _
                            Optional ByVal linkNos As String(,) = Nothing, _
                            Optional ByVal fldLinkCols As String = "", _
                            Optional ByVal dataFormat As Dictionary(Of String, String) = Nothing, Optional ByVal multiFileCols As String = "")
        Dim lrs As DataTable
        Dim wCount As Integer, wTranFile As Integer

        '多页
        lrs = TransData.TransRs(rs, linkCols, linkNos, wCount, wTranFile)

        ' The page size comes straight from g_oUserOpt.PageSize, not from PageSize(), so it is
        ' passed even when MultiPage is off.
        uoData.SetMainData(g_oUserOpt.PageSize, recordNum, lrs, hiddenCols, sortName, sortMode, name, pageIndex, picCols, linkCols, linkNos, fldLinkCols, dataFormat, wCount, wTranFile, multiFileCols)
        lrs = Nothing
    End Sub
    ''' <summary>
    ''' 内部使用函数，将从服务器上获取的记录集转换为适合用于界面显示的格式，并放到数据表单内存中。
    ''' </summary>
    ''' <param name="recordNum">记录总数</param>
    ''' <param name="rs">记录集</param>
    ''' <param name="hiddenCols">界面上需要隐藏的列</param>
    Friend Shared Sub ShowGrid_new(ByRef mGridHeader As dataGridHeader, ByRef state As dataStateSet, ByRef recordNum As Integer, ByRef uoData As Uo_MainDetailData, _
                            ByRef rs As IESRecordset, ByVal hiddenCols As String, _
                            ByVal sortName As String, ByVal sortMode As SortOrder, ByVal name As String, ByVal pageIndex As Integer, _
                            Optional ByVal picCols As String = "", Optional ByVal linkCols As String = "", _
                            Optional ByVal linkNos As String(,) = Nothing, _
                            Optional ByVal fldLinkCols As String = "", _
                            Optional ByVal dataFormat As Dictionary(Of String, String) = Nothing, Optional ByVal multiFileCols As String = "")
        '显示数据
        mGridHeader.Init()
        Dim tmps As String = ""
        If Not (rs Is Nothing) Then
            ' Hidden columns are worked out against the recordset; with no recordset, state.HCols
            ' gets an empty string and the hiddenCols argument is not used.
            tmps = mGridHeader.GetHiddenCols(rs, hiddenCols, True) '获取需要隐藏的列
        End If
        state.HCols = tmps
        If Not (rs Is Nothing) Then
            ' BEmpty is only updated when a recordset exists; otherwise it keeps its previous
            ' value.
            state.BEmpty = rs.eof
        End If

        ' recordNum is ByRef, so the filled-in count reaches the caller: passing 0 with a 25-row
        ' recordset leaves recordNum at 25, while a nonzero count is kept as given.
        If recordNum = 0 And Not (rs Is Nothing) Then
            recordNum = rs.rowCount
        End If
        '记录集可能为NOTHING（当定位时指定的ID超出其所在页的范围，会清空记录集）
        SetDataSource(uoData, rs, recordNum, tmps, sortName, sortMode, name, pageIndex, picCols, linkCols, linkNos, fldLinkCols, dataFormat, multiFileCols)
    End Sub

    ''' <summary>
    ''' 返回每页记录数，不分页则返回0
    ''' </summary>
    Friend Shared Function PageSize() As Integer
        ' IIf evaluates both branches and returns Object, which is converted to Integer; for
        ' example, MultiPage True with PageSize 50 gives 50.
        PageSize = IIf(g_oUserOpt.MultiPage, g_oUserOpt.PageSize, 0)
    End Function

End Class
End Namespace
