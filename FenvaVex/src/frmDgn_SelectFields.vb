' Lists each field of flds as a checked item labelled table.field, prechecking those whose RtfId
' is in ids. On OK, ids is rebuilt from the checked rows.
Namespace FenvaVex
''' <summary>Picks fields of a task's template (frmDgn_wfTask's field scope): the ids checked, comma-separated.</summary>
Friend Class frmDgn_SelectFields
    Inherits BaseDialogForm

    Private WithEvents lst As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
    Private WithEvents cmdOk As New Button With {.Text = LoadResString("R1", "确定"), .Dock = DockStyle.Right}
    Private m_oFlds As cWftFlds

    Public Sub New()
        Dim bar As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        bar.Controls.Add(cmdOk)
        Controls.Add(lst)
        Controls.Add(bar)
        Size = New Size(320, 400)
        Text = LoadResString("R35094", "选择字段")
    End Sub

    Public Overloads Function ShowAndReturn(ByVal flds As cWftFlds, ByRef ids As String) As DialogResult
        m_oFlds = flds
        ' Commas wrap both sides so ids match whole: for ids "12,3", ",12,3," contains ",3," but
        ' not ",1,".
        Dim chosen As String = "," & ids & ","
        For Each f As CESType_wftFld In flds
            lst.Items.Add(f.DtName & "." & f.RtfName, chosen.Contains("," & f.RtfId & ","))
        Next
        Dim r As DialogResult = ShowDialog()
        If r = DialogResult.OK Then
            ' On Cancel, ids is left unchanged; with nothing checked it becomes "".
            ids = ""
            ' Checked positions index flds directly, because the items were added in the same
            ' order.
            For Each i As Integer In lst.CheckedIndices
                AppItemToList(flds.Item(i).RtfId, ids, ",")
            Next
        End If
        Return r
    End Function

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        ' Setting DialogResult closes the modal dialog.
        DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
