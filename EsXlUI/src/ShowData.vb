' Converts a recordset into a DataTable and binds it to a grid with optional excluded columns,
' frozen columns and sort order, and reports the grid page size from shq settings.
Option Compare Text
Option Strict Off
Option Explicit On

Imports ESCore3
Imports CLDBCommon
Public Class ShowData

    Friend Shared Sub ShowData(gd As Ocx11.MyGrid, rs As IESRecordset, Optional sExcludeCols As String = "", Optional sFrozenCols As String = "", Optional shortSort As SortOrder = SortOrder.None)
        Dim dt As System.Data.DataTable

        Dim s As String = String.Empty
        dt = TransData.TransRs(rs, "", Nothing, 0, 0)
        s += vbCrLf + CStr(Now)
        gd.SetDataSource(dt, sExcludeCols, sFrozenCols, shortSort, Nothing, True, Nothing)
        s += vbCrLf + CStr(Now)
        dt = Nothing
    End Sub

    Friend Shared Function getGridPageSize() As Integer
        ' Returns 0 whenever shq.MultiPage is false, regardless of shq.PageSize.
        Return IIf(shq.MultiPage, shq.PageSize, 0)
    End Function

End Class
