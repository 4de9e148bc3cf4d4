' A single-choice picker. ShowAndReturn fills a two-column grid from the dictionary, with the key
' hidden and the text shown, moves the current cell to the row whose key equals initKey, and reads
' the current row back into the ByRef arguments on OK. The OK button or a double-click closes the
' dialog only while a row is current.
Namespace FenvaVex
''' <summary>
''' Picks one item of a list (key → text) from a grid: on OK initKey is the chosen key, dispVal its text
''' and outCell the text too (the cell the caller fills).
''' </summary>
Public Class frmPub_ComboToGrid
    Inherits BaseDialogForm
    Private WithEvents grd As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .RowHeadersVisible = False, .Name = "grd"}
    Private WithEvents btnOk As New Button With {.Text = "确定", .Dock = DockStyle.Bottom, .Name = "btnOk"}

    Public Sub New()
        Me.Text = ResourceControl.LoadResString("R29460", "填充字段")
        Me.ClientSize = New Drawing.Size(320, 360)
        ' Column 0 holds the hidden key; the visible column's header is the form title.
        grd.Columns.Add("k", "") : grd.Columns.Add("v", Me.Text)
        grd.Columns(0).Visible = False
        grd.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.Controls.Add(grd) : Me.Controls.Add(btnOk)
    End Sub

    Public Overloads Function ShowAndReturn(ByRef dispVal As String, ByRef outCell As String, ByVal items As IDictionary(Of String, String), ByRef initKey As String) As DialogResult
        For Each kv In items
            grd.Rows.Add(kv.Key, kv.Value)
            ' Dictionary keys are unique, so at most one row becomes current here.
            If kv.Key = initKey Then grd.CurrentCell = grd.Rows(grd.RowCount - 1).Cells(1)
        Next
        ' Any result other than OK is returned as Cancel and leaves every ByRef argument
        ' untouched.
        If ShowAndReturn() <> DialogResult.OK Then Return DialogResult.Cancel
        initKey = CStr(grd.CurrentRow.Cells(0).Value)
        dispVal = CStr(grd.CurrentRow.Cells(1).Value)
        outCell = dispVal
        Return DialogResult.OK
    End Function

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click, grd.CellDoubleClick
        If grd.CurrentRow Is Nothing Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
