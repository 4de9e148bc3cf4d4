' Presents a DataTable in a grid as a pick dialog, hands the grid to uo_Search on load, and
' reports the choice through OkHandler. SetMultiSelect only stores its flag, and the Load handler
' applies it to the grid, so it must be called before the form is shown. Pressing OK or
' double-clicking a data row raises OkHandler with the grid and then closes the form; Cancel
' closes without raising it.
Namespace FenvaVex
Public Class frmPub_SearchGrid
    Public Event OkHandler(ByVal Grid As Ocx11.MyGrid)
    ''' <summary>
    ''' Held until Load copies it to both multi-select properties of the grid.
    ''' </summary>
    Private m_bMultiSelect As Boolean

    Public Sub SetHeader(ByVal headerName As String)
        Me.Text = headerName
    End Sub
    Public Sub SetMultiSelect(ByVal flag As Boolean)
        m_bMultiSelect = flag
    End Sub

    Public Sub SetDataSource(ByVal dt As DataTable)
        Me.Grid.SetDataSource(dt, "", "", SortOrder.None, Nothing)
    End Sub

    Public Sub SetDataSource(ByVal dt As DataTable, ByVal hiddenCols As String)
        Me.Grid.SetDataSource(dt, hiddenCols, "", SortOrder.None, Nothing)
    End Sub

    ''' <summary>Shows the rows of dt (the columns hiddenCols hidden); the OkHandler subscribers read the chosen row.</summary>
    Public Overloads Function ShowAndReturn(ByVal dt As DataTable, ByVal hiddenCols As String) As DialogResult
        SetDataSource(dt, hiddenCols)
        Return ShowAndReturn()
    End Function

    ''' <summary>As ShowAndReturn(dt, hiddenCols); with addBlank an empty last column "_blank" fills the grid's width.</summary>
    Public Overloads Function ShowAndReturn(ByVal dt As DataTable, ByVal hiddenCols As String, ByVal addBlank As Boolean) As DialogResult
        ' The column is added to the caller's own table, so calling this twice on the same table
        ' throws a duplicate-name exception.
        If addBlank Then dt.Columns.Add("_blank")
        Return ShowAndReturn(dt, hiddenCols)
    End Function

    Private Sub frmPub_SearchGrid_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Grid.MultiSelect = m_bMultiSelect
        Grid.ChkMultiSelect = m_bMultiSelect
        uo_Search.Grid = Grid
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        RaiseEvent OkHandler(Grid)
        ' Subscribers run before Close, while the grid still holds the selection.
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub Grid_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Grid.CellDoubleClick
        ' Row index -1 is the header row, so double-clicking a header does not confirm.
        If e.RowIndex < 0 Then Return
        btnOk_Click(btnOk, New EventArgs)
    End Sub

End Class
End Namespace
