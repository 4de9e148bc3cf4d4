Imports CLDBCommon
Imports Ocx11

Public Class ShowDataTests

    ' A recordset from the data layer lands in the grid: its rows, its field names, the excluded
    ' column hidden, a database null shown empty.
    <Fact>
    Public Sub RecordsetShowsInTheGrid()
        Dim rs As New IESRecordset
        rs.AddField("id", ESDataTypes.DB_INT)
        rs.AddField("name", ESDataTypes.DB_STRING)
        rs.AddRow({1, "Bob"})
        rs.AddRow({2L, DBNull.Value})
        Dim g As New MyGrid
        Using f As New Form
            f.Controls.Add(g)
            f.Show()
            EsXlUI.ShowData.ShowData(g, rs, "1")

            Assert.Equal(2, g.RowCount)
            Assert.False(g.Columns(g.ColumnIndex(1)).Visible)
            Assert.Equal("Bob", g.Text(0, 2))
            Assert.Equal("", g.Text(1, 2))
            Assert.True(rs.eof)
        End Using
    End Sub
End Class
