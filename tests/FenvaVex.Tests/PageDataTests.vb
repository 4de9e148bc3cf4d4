Imports FenvaVex

Public Class PageDataTests
    ''' <summary>
    ''' A caller shows page 1 of 25 rows at 10 a page, sorted by Name: "last" asks for page 3 in that
    ''' order; on page 3 "next" asks for nothing, and a header click asks for the same page in the new order.
    ''' </summary>
    <Fact>
    Public Sub PageButtonsAskForPagesThatExistInTheShownOrder()
        Dim frm As New Form, uo As New Uo_PageData With {.Dock = DockStyle.Fill}
        frm.Controls.Add(uo)
        frm.Show()
        Dim asked As New List(Of String)
        AddHandler uo.PageIndexChangedWithOrderBy, Sub(p, size, name, mode) asked.Add(p & " " & size & " " & name & " " & mode.ToString())
        Dim dt As New DataTable
        dt.Columns.Add("Name")
        For i As Integer = 1 To 10
            dt.Rows.Add("n" & i)
        Next
        uo.SetPageInfo(True, 10)
        uo.ShowData(dt, "", "Name", SortOrder.Descending, "", uo.PageSize, 25, 1)
        CType(uo.Controls.Find("btnLast", True)(0), Button).PerformClick()
        uo.ShowData(dt, "", "Name", SortOrder.Descending, "", uo.PageSize, 25, 3)
        CType(uo.Controls.Find("btnNext", True)(0), Button).PerformClick()
        uo.dataGrid.GetType().GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(uo.dataGrid, {New DataGridViewCellMouseEventArgs(0, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))})
        frm.Close()
        Assert.Equal({"3 10 Name Descending", "3 10 Name Ascending"}, asked)
    End Sub
End Class
