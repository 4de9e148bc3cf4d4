' A picker dialog that shows a DataTable in a grid and hands back chosen column values through
' ShowAndReturn's ByRef argument. ShowAndReturn stores its arguments in fields and then calls
' ShowDialog, whose Load event fills the grid from them. OK or a double-click builds the result
' from the checked rows in multi mode, or from the current row otherwise. Cancel closes without
' setting OK, so nothing is returned.
Namespace FenvaVex
Public Class frmDgn_SelectObject
    Inherits BaseDialogForm

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private m_Ds As DataTable
    Private m_bMulti As Boolean
    Private m_sHiddenCol As String
    Private m_sRetCol As String
    Private m_sSelectedFlds As String


    Private Sub frmDgn_SelectObject_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InitGrd()
    End Sub

    ''' <summary>
    ''' selectedFlds is assigned only when the result is OK, so after a cancel the caller's value is
    ''' unchanged. retCol holds comma-separated column names.
    ''' </summary>
    Public Function ShowAndReturn(ByVal ds As DataTable, ByVal multi As Boolean, ByVal retCol As String, ByRef selectedFlds As String, Optional ByVal hiddenCol As String = "") As DialogResult
        m_Ds = ds
        m_bMulti = multi
        m_sHiddenCol = hiddenCol
        m_sRetCol = retCol

        ' The fields must be set before this line, because Load, and so InitGrd, runs inside
        ' ShowDialog.
        Dim ret As DialogResult = Me.ShowDialog()
        If ret = Windows.Forms.DialogResult.OK Then
            selectedFlds = m_sSelectedFlds
        End If
        Return ret
    End Function

    Private Sub InitGrd()
        ' A multiple choice is made with the rows' check boxes (cmdOK reads grd.Checked).
        grd.ChkMultiSelect = m_bMulti
        grd.SetDataSource(m_Ds, m_sHiddenCol)
        grd.MultiSelect = m_bMulti
        If grd.RowCount > 0 Then grd.SelectedRow(0)
        SearchBox1.Grid = grd

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Clearing the result first stops a repeated OK from appending to an earlier result.
        m_sSelectedFlds = ""
        Dim flds() As String = Split(m_sRetCol, ",")


        If m_bMulti Then
            For i As Integer = 0 To grd.RowCount - 1
                If grd.Checked(i) Then
                    Dim tmp As String = ""
                    For Each fld As String In flds
                        AppItemToList(grd.Text(i, fld), tmp)
                    Next
                    ' Each checked row's column values are first gathered in tmp, then added to
                    ' the result as one item with a "," separator.
                    AppItemToList(tmp, m_sSelectedFlds, ",")
                End If
            Next
        Else
            For Each fld As String In flds
                ' In single mode only the current row is read.
                AppItemToList(grd.Text(grd.CurrentRowIndex, fld), m_sSelectedFlds)
            Next
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub grd_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grd.MouseDoubleClick
        ' A double-click acts as OK. In multi mode it returns the checked rows, not the row that
        ' was clicked.
        cmdOK_Click(sender, e)
    End Sub


End Class
End Namespace
