' Modal dialog for moving tables and their fields between two collections: the old set, which
' ShowAndReturn hands back to the caller on OK, and the new set. Each collection is mirrored row
' for row in a table grid. Entering a table row makes it that side's current table, and ChangeRow
' rebuilds the matching field grid. The move buttons act on checked rows: they append the moved
' items to the other side, then delete the source rows from the highest index down. The
' collections are changed directly as the user works, and OK is accepted only once every old table
' has at least one field.
Namespace FenvaVex
Friend Class frmDgn_EditWordTable
    Inherits BaseDialogForm
    ''' <summary>
    ''' Collections being edited. Row i of grdOldTab or grdNewTab is kept showing item i of the
    ''' matching collection, which ChangeRow and the table move handlers depend on.
    ''' </summary>
    Private m_OldTabs As ESDBTablesWord
    Private m_NewTabs As ESDBTablesWord
    ''' <summary>
    ''' Table chosen on each side by the last RowEnter, or Nothing when that side is empty. The
    ''' field move buttons and the rename handler act on these.
    ''' </summary>
    Private m_OldTab As ESDBTableWord
    Private m_NewTab As ESDBTableWord

    ''' <summary>
    ''' Points the dialog's fields at the given collections and shows the dialog modally. Only on OK
    ''' does it write m_OldTabs back into the caller's variable; newTabs is never written back.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef oldTabs As ESDBTablesWord, ByVal newTabs As ESDBTablesWord) As DialogResult
        m_OldTabs = oldTabs
        m_NewTabs = newTabs
        ShowAndReturn = Me.ShowDialog
        If ShowAndReturn = System.Windows.Forms.DialogResult.OK Then
            oldTabs = m_OldTabs
        End If
    End Function

    Private Sub frmDgn_EditWordTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitGrd()
        InitData()
    End Sub

    ''' <summary>
    ''' Gives each of the four grids one string column, sized to the grid width less the row header
    ''' and 60 pixels, with multi-select check boxes. Only the new-table grid uses a text box edit
    ''' style, so new table names are the only ones the user can type over.
    ''' </summary>
    Private Sub InitGrd()
        grdNewTab.ClearCols()
        grdNewTab.AddCol("", grdNewTab.Width - grdNewTab.RowHeadersWidth - 60, Ocx11.MyGrid.CESEnum_GridColEditStyle.Grid_Edit_TextBox, _
                              Ocx11.MyGrid.CESEnum_GridColDataType.Grid_DataType_String, DataGridViewContentAlignment.MiddleCenter, _
                              -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        grdNewTab.ChkMultiSelect = True

        grdNewFld.ClearCols()
        grdNewFld.AddCol("", grdNewFld.Width - grdNewFld.RowHeadersWidth - 60, Ocx11.MyGrid.CESEnum_GridColEditStyle.Grid_Edit_View, _
                              Ocx11.MyGrid.CESEnum_GridColDataType.Grid_DataType_String, DataGridViewContentAlignment.MiddleCenter, _
                              -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        grdNewFld.ChkMultiSelect = True

        grdOldTab.ClearCols()
        grdOldTab.AddCol("", grdOldTab.Width - grdOldTab.RowHeadersWidth - 60, Ocx11.MyGrid.CESEnum_GridColEditStyle.Grid_Edit_View, _
                              Ocx11.MyGrid.CESEnum_GridColDataType.Grid_DataType_String, DataGridViewContentAlignment.MiddleCenter, _
                              -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        grdOldTab.ChkMultiSelect = True

        grdOldFld.ClearCols()
        grdOldFld.AddCol("", grdOldFld.Width - grdOldFld.RowHeadersWidth - 60, Ocx11.MyGrid.CESEnum_GridColEditStyle.Grid_Edit_View, _
                              Ocx11.MyGrid.CESEnum_GridColDataType.Grid_DataType_String, DataGridViewContentAlignment.MiddleCenter, _
                              -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        grdOldFld.ChkMultiSelect = True
    End Sub

    ''' <summary>
    ''' Rows are added in collection order so grid row index equals collection index. Old table rows
    ''' are made read-only.
    ''' </summary>
    Private Sub InitData()
        Dim tab As ESDBTableWord
        For Each tab In m_NewTabs
            grdNewTab.RowCount += 1
            grdNewTab.SetRow(grdNewTab.RowCount - 1, tab.Name)
        Next
        For Each tab In m_OldTabs
            grdOldTab.RowCount += 1
            grdOldTab.SetRow(grdOldTab.RowCount - 1, tab.Name)
            grdOldTab.Rows(grdOldTab.RowCount - 1).ReadOnly = True
        Next
    End Sub

    ''' <summary>
    ''' Renames the current new table from the edited cell after PureString cleaning. If the result
    ''' is empty or Nothing, the previous name is written back to the cell, so the row never stays
    ''' blank. Relies on RowEnter having set m_NewTab to this row.
    ''' </summary>
    Private Sub grdNewTab_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdNewTab.CellEndEdit
        Dim name As String
        name = modValid.PureString(grdNewTab.Text(grdNewTab.CurrentRowIndex, 1), "")
        If String.IsNullOrEmpty(name) = False Then
            m_NewTab.Name = name
        End If
        grdNewTab.Text(grdNewTab.CurrentRowIndex, 1) = m_NewTab.Name
    End Sub

    Private Sub grdNewTab_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdNewTab.RowEnter
        ChangeRow(e.RowIndex, False)
    End Sub
    Private Sub grdOldTab_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdOldTab.RowEnter
        ChangeRow(e.RowIndex, True)
    End Sub

    ''' <summary>
    ''' Makes item row of one side the current table and rebuilds that side's field grid from its
    ''' Fields. If that collection is empty, the current table and the field grid are cleared
    ''' instead.
    ''' </summary>
    Private Sub ChangeRow(ByVal row As Integer, ByVal isOld As Boolean)
        Dim fld As ESDBFieldWord
        If isOld = True Then
            If m_OldTabs.Count = 0 Then
                m_OldTab = Nothing
                grdOldFld.RowCount = 0
                Return
            End If
            m_OldTab = m_OldTabs.Item(row)
            grdOldFld.RowCount = 0
            For Each fld In m_OldTab.Fields
                grdOldFld.RowCount += 1
                grdOldFld.SetRow(grdOldFld.RowCount - 1, fld.Name)
                ' Old fields with a nonzero Id become read-only rows; fields with Id 0 stay
                ' editable.
                If fld.Id <> 0 Then
                    grdOldFld.Rows(grdOldFld.RowCount - 1).ReadOnly = True
                End If
            Next
        Else
            If m_NewTabs.Count = 0 Then
                m_NewTab = Nothing
                grdNewFld.RowCount = 0
                Return
            End If
            m_NewTab = m_NewTabs.Item(row)
            grdNewFld.RowCount = 0
            For Each fld In m_NewTab.Fields
                grdNewFld.RowCount += 1
                grdNewFld.SetRow(grdNewFld.RowCount - 1, fld.Name)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Moves each checked new table into the old collection under the name shown in its grid row.
    ''' Names the old collection already holds as keys are skipped and reported together in one
    ''' message.
    ''' </summary>
    Private Sub cmdAddTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddTab.Click
        If grdNewTab.RowCount = 0 Then Return
        Dim idxs As String = ""
        Dim existedTabs As String = ""
        Dim i As Integer
        Dim tabName As String
        For i = 0 To grdNewTab.RowCount - 1
            If grdNewTab.Checked(i) = True Then
                tabName = grdNewTab.Text(i, 1)
                If m_OldTabs.ContainsKey(tabName) = True Then
                    PubFunc.AppItemToList(tabName, existedTabs, ",", False)
                Else
                    PubFunc.AppItemToList(CStr(i), idxs, ",", False)
                    m_OldTabs.Add(tabName, m_NewTabs.Item(i), 0)
                    grdOldTab.RowCount += 1
                    grdOldTab.SetRow(grdOldTab.RowCount - 1, tabName)
                End If
            End If
        Next
        ' Indexes were gathered in ascending order, so they are removed from last to first. With
        ' rows 1 and 3 checked, row 3 goes before row 1; removing 1 first would shift the table at
        ' 3 to index 2 and remove the wrong one.
        If String.IsNullOrEmpty(idxs) = False Then
            Dim resultStrings As String() = idxs.Split(New Char() {","c})
            If resultStrings.Length > 0 Then
                For i = resultStrings.Length - 1 To 0 Step -1
                    m_NewTabs.RemoveAt(CInt(resultStrings(i)))
                    grdNewTab.Rows.Remove(grdNewTab.Rows(CInt(resultStrings(i))))
                Next
            End If
        End If

        If String.IsNullOrEmpty(existedTabs) = False Then
            ErrorControl.EchoMsg(ResourceControl.GetErrMsg(ResourceControl.LoadResString("R62904", "已经包含了名为 @ 的数据表"), existedTabs))
        End If

        ' Refreshes both current tables and field grids from whichever row each grid now has
        ' current, since rows were added and removed under them.
        Call ChangeRow(grdOldTab.CurrentRowIndex, True)
        Call ChangeRow(grdNewTab.CurrentRowIndex, False)
    End Sub

    ''' <summary>
    ''' Moves checked old tables to the end of the new collection. Unlike cmdAddTab it checks no
    ''' names, and it uses the same descending removal so earlier indexes stay valid.
    ''' </summary>
    Private Sub cmdDelTab_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelTab.Click
        Dim i As Integer
        Dim idxs As String = ""
        For i = 0 To grdOldTab.RowCount - 1
            If grdOldTab.Checked(i) Then
                m_NewTabs.Add(m_OldTabs.Item(i))
                grdNewTab.RowCount += 1
                grdNewTab.SetRow(grdNewTab.RowCount - 1, m_OldTabs.Item(i).Name)
                PubFunc.AppItemToList(CStr(i), idxs, ",", False)
            End If
        Next
        If String.IsNullOrEmpty(idxs) = False Then
            Dim resultStrings As String() = idxs.Split(New Char() {","c})
            If resultStrings.Length > 0 Then
                For i = resultStrings.Length - 1 To 0 Step -1
                    m_OldTabs.RemoveAt(CInt(resultStrings(i)))
                    grdOldTab.Rows.Remove(grdOldTab.Rows(CInt(resultStrings(i))))
                Next
            End If
        End If
        ChangeRow(grdNewTab.CurrentRowIndex, False)
        ChangeRow(grdOldTab.CurrentRowIndex, True)
    End Sub

    ''' <summary>
    ''' Moves checked fields of the current new table into the current old table, keyed by name.
    ''' Names the old table already holds are skipped and reported together. indexs and names are
    ''' built in step, so element i of each refers to the same moved field.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim i As Integer
        Dim indexs As String = ""
        Dim names As String = ""
        Dim fldName As String
        Dim existedFlds As String = ""
        ' Nothing happens until an old table has been selected.
        If m_OldTab Is Nothing Then Return

        For i = 0 To grdNewFld.RowCount - 1
            If grdNewFld.Checked(i) Then
                fldName = grdNewFld.Text(i, 1)
                If m_OldTab.Fields.ContainsKey(fldName) Then
                    PubFunc.AppItemToList(fldName, existedFlds, ",", False)
                Else
                    m_OldTab.Fields.Add(fldName, m_NewTab.Fields.Item(fldName), 0)
                    grdOldFld.RowCount += 1
                    grdOldFld.SetRow(grdOldFld.RowCount - 1, fldName)
                    PubFunc.AppItemToList(CStr(i), indexs, ",", False)
                    PubFunc.AppItemToList(fldName, names, ",", False)
                End If
            End If
        Next

        If String.IsNullOrEmpty(indexs) = False Then
            Dim resultStrings As String() = indexs.Split(New Char() {","c})
            Dim nameStrings As String() = names.Split(New Char() {","c})
            If resultStrings.Length > 0 Then
                ' Fields leave the new table by name but leave the grid by index, walking
                ' backwards so the remaining grid indexes stay put.
                For i = resultStrings.Length - 1 To 0 Step -1
                    m_NewTab.Fields.Remove(nameStrings(i))
                    grdNewFld.Rows.Remove(grdNewFld.Rows(CInt(resultStrings(i))))
                Next
            End If
        End If

        If String.IsNullOrEmpty(existedFlds) = False Then
            ErrorControl.EchoMsg(ResourceControl.GetErrMsg(ResourceControl.LoadResString("R62905", "字段名 @ 已存在"), existedFlds))
        End If
    End Sub

    ''' <summary>
    ''' Moves checked fields of the current old table back to the current new table, with no
    ''' duplicate check. It then removes them from the old table by name and from its grid by
    ''' descending index, as cmdAdd does.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim i As Integer
        Dim indexs As String = ""
        Dim names As String = ""
        ' A current new table is required because AddFld2New adds into it.
        If m_NewTab Is Nothing Then Return
        For i = 0 To grdOldFld.RowCount - 1
            If grdOldFld.Checked(i) Then
                AddFld2New(i)
                PubFunc.AppItemToList(CStr(i), indexs, ",", False)
                PubFunc.AppItemToList(grdOldFld.Text(i, 1), names, ",", False)
            End If
        Next
        If String.IsNullOrEmpty(indexs) = False Then
            Dim resultStrings As String() = indexs.Split(New Char() {","c})
            Dim nameStrings As String() = names.Split(New Char() {","c})
            If resultStrings.Length > 0 Then
                For i = resultStrings.Length - 1 To 0 Step -1
                    m_OldTab.Fields.Remove(nameStrings(i))
                    grdOldFld.Rows.Remove(grdOldFld.Rows(CInt(resultStrings(i))))
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks the field up in the old table by the name shown in the grid row and appends it to the
    ''' new table. It uses Add_NotAddKey rather than the keyed Add used in cmdAdd, then appends a
    ''' matching grid row.
    ''' </summary>
    Private Sub AddFld2New(ByVal oldFldRow As Integer)
        Dim name As String = grdOldFld.Text(oldFldRow, 1)

        m_NewTab.Fields.Add_NotAddKey(m_OldTab.Fields.Item(name))
        grdNewFld.RowCount += 1
        grdNewFld.SetRow(grdNewFld.RowCount - 1, name)
    End Sub

    ''' <summary>
    ''' Closing without setting DialogResult makes ShowDialog return Cancel, so ShowAndReturn leaves
    ''' the caller's variable alone.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Refuses OK while any old table has no fields, naming the first such table found. Otherwise,
    ''' setting DialogResult closes the modal dialog and lets ShowAndReturn see OK.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Dim tab As ESDBTableWord
        For Each tab In m_OldTabs
            If tab.Fields.Count = 0 Then
                ErrorControl.EchoMsg(ResourceControl.GetErrMsg(ResourceControl.LoadResString("R62906", "数据表 @ 中未添加字段"), tab.Name))
                Return
            End If
        Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub
End Class
End Namespace
