' Shows, read-only, where one data standard is used. The repository's recordset becomes a
' DataTable whose first three columns are renamed template, data table and field, and the table is
' bound to the grid. If the lookup fails, the error is shown and Abort is returned without opening
' the dialog.
Namespace FenvaVex
''' <summary>Where a data standard is used: the template (or Word) tables' fields that take it.</summary>
Friend Class frmAdm_StdRef
    Inherits frmAdm_SMForm

    Private ReadOnly grd As DataGridView = AddField("", New DataGridView With {.Name = "grd", .ReadOnly = True, .AllowUserToAddRows = False, .RowHeadersVisible = False,
        .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}, 220)

    ''' <summary>The uses of standard stdId.</summary>
    Public Overloads Function ShowAndReturn(ByVal stdId As Integer) As DialogResult
        Me.Text = ResourceControl.LoadResString("R35986", "引用")
        ' With Cancel hidden, the dialog closes through OK, whose base Save returns True.
        cmdCancel.Visible = False
        Dim repo As New ESFillStdRepo
        repo.Connect(g_newConnState)
        Dim rs As CLDBCommon.IESRecordset = repo.GetRefInfo(stdId)
        If rs Is Nothing Then
            ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text)
            Return DialogResult.Abort
        End If
        Dim dt As DataTable = CLDBCommon.TransData.TransRs(rs)
        dt.Columns(0).ColumnName = ResourceControl.LoadResString("R60078", "模板")
        dt.Columns(1).ColumnName = ResourceControl.LoadResString("R27231", "数据表")
        dt.Columns(2).ColumnName = ResourceControl.LoadResString("R35902", "字段")
        grd.DataSource = dt
        Return Me.ShowDialog()
    End Function
End Class
End Namespace
