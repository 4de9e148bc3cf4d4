Namespace FenvaVex
''' <summary>Picks a field of the given tables' fields (a list a table) as "table.field|id".</summary>
Friend Class frmDgn_SelectFields2
    Inherits frmAdm_SMForm

    Private ReadOnly lstFlds As ListBox = AddField(ResourceControl.LoadResString("R35902", "字段"), New ListBox With {.Name = "lstFlds"}, 200)
    Private ReadOnly m_oIds As New List(Of Integer)

    ''' <summary>The fields of tabs but the one of id exceptId; on OK selected is "table.field|id" ("" with none chosen). multi: not offered here (one field).</summary>
    Public Overloads Function ShowAndReturn(ByVal tabs As List(Of ESRtFields), ByRef selected As String, ByVal exceptId As String, ByVal multi As Boolean) As DialogResult
        Me.Text = ResourceControl.LoadResString("R35902", "字段")
        For Each flds As ESRtFields In tabs
            For Each f As ESRtField In flds
                If CStr(f.Id) = exceptId Then Continue For
                lstFlds.Items.Add(f.DtName & "." & f.Name)
                m_oIds.Add(f.Id)
            Next
        Next
        ShowAndReturn = Me.ShowDialog()
        If ShowAndReturn = DialogResult.OK Then selected = If(lstFlds.SelectedIndex < 0, "", lstFlds.SelectedItem & "|" & m_oIds(lstFlds.SelectedIndex))
    End Function
End Class
End Namespace
