' Drives MyGrid through its public members and through UserGrid, a subclass that calls its
' protected mouse and key handlers as a user's click or key press would. Table supplies three rows
' out of name order, so any sort shows up in the row order. Placed hosts each grid on a shown
' Form, which the test's Using block disposes. Column numbers given to Text, Checked and FindRow
' are read through ColumnIndex and are distinct from raw Columns indexes.
Imports Ocx11

Public Class MyGridTests

    ''' <summary>Lets a test press a header or a key the way the user does.</summary>
    Private Class UserGrid
        Inherits MyGrid

        Public Sub ClickHeader(ByVal index As Integer)
            ' A row index of -1 marks the header row in DataGridViewCellMouseEventArgs.
            OnColumnHeaderMouseClick(New DataGridViewCellMouseEventArgs(index, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        End Sub

        Public Sub ClickCell(ByVal row As Integer, ByVal index As Integer, ByVal x As Integer)
            ' x is relative to the cell, which lets a test aim at a spot inside the cell such as
            ' its right edge.
            OnCellMouseClick(New DataGridViewCellMouseEventArgs(index, row, x, 5, New MouseEventArgs(MouseButtons.Left, 1, x, 5, 0)))
        End Sub

        Public Sub PressKey(ByVal key As Keys)
            OnKeyDown(New KeyEventArgs(key))
        End Sub
    End Class

    Private Shared Function Table() As DataTable
        Dim dt As New DataTable
        dt.Columns.Add("id", GetType(Integer))
        dt.Columns.Add("name", GetType(String))
        dt.Columns.Add("city", GetType(String))
        dt.Rows.Add(1, "Bob", "Oslo")
        dt.Rows.Add(2, "Ann", "Rome")
        dt.Rows.Add(3, "Cid", "Lima")
        Return dt
    End Function

    Private Shared Function Placed(ByVal g As MyGrid) As Form
        Dim f As New Form
        f.Controls.Add(g)
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub DataTableShowsRowsHidesExcludedColumnsAndSorts()
        Dim g As New UserGrid With {.ChkMultiSelect = True}
        Using Placed(g)
            Dim dt As DataTable = Table()
            Dim dv As DataView = Nothing
            ' The arguments hide column 1, sort by name descending and return the view through dv.
            ' With the check-box column added first, Columns(0) is the check-box column.
            g.SetDataSource(dt, "1", "name", SortOrder.Descending, Nothing, True, dv)

            Assert.Equal(3, g.RowCount)
            Assert.Equal("_chkMultiSelect", g.Columns(0).Name)
            Assert.False(g.Columns(g.ColumnIndex(1)).Visible)
            Assert.True(g.Columns(g.ColumnIndex(2)).Visible)
            ' Sorted by name descending the order is Cid, Bob, Ann, and logical column 2 is name.
            Assert.Equal({"Cid", "Bob", "Ann"}, {g.Text(0, 2), g.Text(1, 2), g.Text(2, 2)})
            Assert.Equal("Cid", dv(0)("name"))

            ' View row 0 is Cid, the third row added, so the write lands in dt.Rows(2).
            g.Text(0, 3) = "Quito"
            Assert.Equal("Quito", dt.Rows(2)("city"))
            Assert.Equal("Quito", g.get_Text(0, 3))
            Assert.Equal(1, g.RealColumnIndex(1))
        End Using
    End Sub

    <Fact>
    Public Sub ChecksRowsAndHeaderClickChecksAll()
        Dim g As New UserGrid With {.ChkMultiSelect = True}
        Using Placed(g)
            g.SetDataSource(Table())
            Dim raised As DataGridViewCheckBoxHeaderEventArgs = Nothing
            AddHandler g.CheckBoxHeaderClicked, Sub(s, e) raised = e

            g.Checked(1) = True
            Assert.True(g.get_Checked(1))
            Assert.False(g.Checked(0))
            Assert.Equal(1, g.CheckedRowsCount)

            ' Column 0 is the check-box column, so clicking its header checks all three rows and
            ' raises the event with Checked. The second click clears them.
            g.ClickHeader(0)
            Assert.NotNull(raised)
            Assert.Equal(0, raised.ColumnIndex)
            Assert.Equal(CheckState.Checked, raised.CheckState)
            Assert.Equal(3, g.CheckedRowsCount)

            g.ClickHeader(0)
            Assert.Equal(0, g.CheckedRowsCount)
        End Using
    End Sub

    <Fact>
    Public Sub CheckedRowsSurviveResort()
        Dim g As New UserGrid With {.ChkMultiSelect = True}
        Using Placed(g)
            Dim dv As DataView = Nothing
            g.SetDataSource(Table(), "", "", SortOrder.None, Nothing, True, dv)
            ' Before the sort, row 0 is Bob. Sorting by name ascending gives Ann, Bob, Cid, so
            ' Bob's check has to follow him to row 1.
            g.Checked(0) = True
            dv.Sort = "name ASC"
            Assert.Equal("Bob", g.Text(1, 2))
            Assert.True(g.Checked(1))
            Assert.False(g.Checked(0))
        End Using
    End Sub

    <Fact>
    Public Sub HeaderClickRaisesHeaderClickedWhenAutoSortIsOff()
        Dim g As New UserGrid
        Using Placed(g)
            g.SetDataSource(Table())
            g.AutoSort = False
            Dim got As New List(Of Object)
            AddHandler g.headerClicked, Sub(n, m)
                                            got.Add(n)
                                            got.Add(m)
                                        End Sub
            ' With AutoSort off, each click only raises headerClicked. The order alternates
            ' between ascending and descending, and the rows stay as loaded, with Bob still first.
            g.ClickHeader(1)
            g.ClickHeader(1)
            Assert.Equal(New Object() {"name", SortOrder.Ascending, "name", SortOrder.Descending}, got.ToArray())
            Assert.Equal("Bob", g.Text(0, 2))
        End Using
    End Sub

    <Fact>
    Public Sub AddedColumnsTakeRowsChecksAndRaisePopupEvents()
        Dim g As New UserGrid
        Using f As Form = Placed(g)
            ' Without ChkMultiSelect there is no check-box column, so Columns(0) is "id", hidden
            ' by its width of 0, and logical columns 1 to 3 are "id", "use" and "field".
            g.AddCol("id", 0, MyGrid.CESEnum_GridColEditStyle.GridEditStyleLabel, MyGrid.CESEnum_GridColDataType.GridDataTypeText)
            g.AddCol("use", 40, MyGrid.CESEnum_GridColEditStyle.GridEditStyleCheckBox)
            g.AddCol("field", 120, MyGrid.CESEnum_GridColEditStyle.EGCE_PopBtn)
            g.RowCount = 2
            g.SetRow(0, "a", True, "x")
            g.SetRow(1, New Object() {"b", False, "y"})

            Assert.False(g.Columns(0).Visible)
            Assert.Equal("True", g.Text(0, 2))
            Assert.True(g.CheckedCell(0, 2))
            ' Row 0's "use" box is True, and Checked(0) reports it as the row's check.
            Assert.True(g.Checked(0))
            Assert.Equal(1, g.FindRow(3, "y"))
            g.SetDropDown(1, New ArrayList From {New CboItem("a"), New CboItem("b", 2)})
            ' SetDropDown replaces logical column 1 with a combo column at the same position.
            Assert.IsType(Of DataGridViewComboBoxColumn)(g.Columns(0))
            Assert.Equal("2", g.Text(1, 1))   ' a drop-down cell reads as its item's data, as the given callers read it
            Assert.Equal(-1, g.FindRow(3, "z"))

            g.Text(1, 2) = True
            Assert.Equal(2, g.CheckedRowsCount)
            ' Clearing every box in column 2 leaves no row checked.
            g.CheckedAllCol(2, False, True)
            Assert.Equal(0, g.CheckedRowsCount)

            Dim popped As BtnPopupEventArgs = Nothing
            Dim cleared As New List(Of Integer)
            AddHandler g.popup, Sub(s, e) popped = e
            AddHandler g.popClear, Sub(r, c)
                                       cleared.Add(r)
                                       cleared.Add(c)
                                   End Sub
            ' A click 3 pixels from the right edge of the pop-button cell raises popup. Its
            ' ColumnIndex of 3 is the logical column, not the raw index 2.
            g.ClickCell(1, 2, g.Columns(2).Width - 3)
            Assert.Equal(1, popped.RowIndex)
            Assert.Equal(3, popped.ColumnIndex)

            popped = Nothing
            ' A click near the left edge of the same cell raises no popup.
            g.ClickCell(1, 2, 3)
            Assert.Null(popped)

            g.CurrentCell = g.Rows(0).Cells(2)
            ' Delete on a pop-button cell raises popClear with the row and the logical column.
            g.PressKey(Keys.Delete)
            Assert.Equal(New List(Of Integer) From {0, 3}, cleared)
        End Using
    End Sub

    ''' <summary>A list scrolled to its last column and read again (cleared, then filled narrower) still paints.</summary>
    <Fact>
    Public Sub ScrolledListReadAgainStillPaints()
        Dim g As New MyGrid
        Using Placed(g)
            Dim wide As New DataTable
            For c As Integer = 1 To 8
                wide.Columns.Add("column " & c)
            Next
            wide.Rows.Add("Bob", "Oslo", "Ann", "Rome", "Cid", "Lima", "Dan", "Kyiv")
            g.SetDataSource(wide)
            ' Making the eighth column current scrolls the grid toward its last column before the
            ' columns are cleared. The test passes if neither draw throws.
            g.CurrentCell = g.Rows(0).Cells(7)
            Using bmp As New Drawing.Bitmap(g.Width, g.Height)
                g.ClearCols()
                g.DrawToBitmap(bmp, g.ClientRectangle)
                g.SetDataSource(Table())
                g.DrawToBitmap(bmp, g.ClientRectangle)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub RowsMoveUpAndDown()
        Dim g As New MyGrid
        Using Placed(g)
            g.AddCol("n", 50)
            g.RowCount = 3
            g.SetRow(0, "a")
            g.SetRow(1, "b")
            g.SetRow(2, "c")
            g.SelectedRow(2)
            ' -1 moves the selected row, here row 2. UpRow returns its new index, swaps b and c,
            ' and the selection follows to row 1.
            Assert.Equal(1, g.UpRow(-1))
            Assert.Equal({"a", "c", "b"}, {g.Text(0, 1), g.Text(1, 1), g.Text(2, 1)})
            Assert.Equal(1, g.FristSelectedRowIndex)
            Assert.Equal(2, g.DownRow(-1))
            ' The row is already last, so a second DownRow leaves it at 2.
            Assert.Equal(2, g.DownRow(-1))
            Assert.Equal("c", g.Text(2, 1))
        End Using
    End Sub

    <Fact>
    Public Sub EditLeftUnchangedRaisesNoValueChanged()
        Dim g As New MyGrid With {.EditMode = DataGridViewEditMode.EditOnEnter}
        Using Placed(g)
            g.AddCol("n", 50)
            g.RowCount = 1
            g.Text(0, 1) = "Staff"
            Dim changed As Integer = 0
            AddHandler g.CellValueChanged, Sub(s, e) changed += 1
            g.CurrentCell = g.Rows(0).Cells(g.ColumnIndex(1))
            g.BeginEdit(False)
            ' Ending an edit without changing the text raises no CellValueChanged. Only the second
            ' edit, which changes the text, counts once.
            g.EndEdit()
            Assert.Equal(0, changed)
            g.BeginEdit(False)
            g.EditingControl.Text = "Staff2"
            g.EndEdit()
            Assert.Equal(1, changed)
        End Using
    End Sub

    <Fact>
    Public Sub CheckBoxBeingEditedTakesAValue()
        Dim g As New MyGrid With {.EditMode = DataGridViewEditMode.EditOnEnter}
        Using Placed(g)
            g.AddCol("pk", 40, MyGrid.CESEnum_GridColEditStyle.GridEditStyleCheckBox)
            g.RowCount = 1
            g.CurrentCell = g.Rows(0).Cells(g.ColumnIndex(1))
            g.BeginEdit(False)
            ' The check-box cell is in edit mode when the value is set, and the value still reads
            ' back as True.
            g.Value(0, 1) = True
            Assert.True(CBool(g.Value(0, 1)))
        End Using
    End Sub
End Class
