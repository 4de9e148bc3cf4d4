' Lets the user tick fields of a table in a modal grid dialog and hands the picks back to the
' caller. ShowAndReturn stores the table and current comma list, then opens the form. Load fills
' the grid with fields not already in that list. OK rebuilds the list from checked rows, and only
' then does ShowAndReturn copy it back.
Imports System.Windows.Forms

Namespace FenvaVex
Public Class frmPub_SelectQryFlds
    Dim m_sFlds As String '所选数据项列表
    Dim m_oTab As ESDBTable
    Public Overloads Function ShowAndReturn(ByRef oTab As ESDBTable, ByRef flds As String) As DialogResult
        m_oTab = oTab
        m_sFlds = flds
        Me.ShowDialog()

        ' Only an OK result overwrites the caller's flds; Cancel or closing the window leaves it
        ' unchanged.
        If Me.DialogResult.Equals(Windows.Forms.DialogResult.OK) Then
            flds = m_sFlds
        End If

        Return Me.DialogResult

    End Function
    Private Sub FrmPub_SelectQryFlds_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitGrdHead()
        Catch ex As Exception
            ' Errors while filling the grid are reported, but the form still opens.
            ErrorControl.EchoError(ex, -1, "", 0)
        End Try
    End Sub
    'grd_Data初始化
    Private Sub InitGrdHead()
        With grd
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R53921"), 200, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            ' Width 0 keeps the id column out of sight while its text stays readable on OK.
            .AddCol("fldId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.None, Ocx11.MyGrid.CESEnum_GridColDataType.Text, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
        End With
        For i As Integer = 0 To m_oTab.Fields.Count - 1
            Dim f As ESDBField = m_oTab.Fields.Item(i)
            ' Fields already listed are skipped, so a list "3,7" leaves fields 3 and 7 out of the
            ' grid.
            If Not PubFunc.ItemExists(CStr(f.Id), m_sFlds, ",") Then
                grd.RowCount = grd.RowCount + 1
                grd.SetRow(grd.RowCount - 1, f.Name, f.Id)
            End If
            f = Nothing
        Next 'i

        grd.AutoResizeColumns()
    End Sub
    'OK按钮--获取用户选中的数据项
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim flds As String = ""
        For i As Integer = 0 To grd.RowCount - 1
            If grd.Checked(i) Then
                ' Each item is grid column 2's text, a colon, then column 1's text, so items
                ' differ in shape from the plain ids matched on load.
                PubFunc.AppItemToList(grd.Text(i, 2) & ":" & grd.Text(i, 1), flds, ",", False)
            End If
        Next 'i
        ' Replaces the list wholesale; with nothing checked it becomes an empty string.
        m_sFlds = flds

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
