Namespace FenvaVex
' The designer's table, field, data-standard and data-source dialogs, as the designer tree opens them.
Partial Public Class CMControl

    ''' <summary>Edits the external data source id (0: a new one); True when it was saved, with its id and name.</summary>
    Public Shared Function EditFDataBase(ByRef id As Integer, ByRef name As String) As Boolean
        Dim frm As New frmSys_ds
        EditFDataBase = (frm.ShowAndReturn(id, name) = DialogResult.OK)
        frm.Dispose()
    End Function

    ''' <summary>Edits the drop-down standard name ("" for a new one in classId); isNew tells whether one was made.</summary>
    Public Shared Function EditDropdown(ByRef name As String, ByVal classId As Integer, ByRef isNew As Boolean) As Boolean
        Dim frm As New frmAdm_StdDropdown
        isNew = (name = "")
        EditDropdown = (frm.ShowAndReturn(name, classId, False) = DialogResult.OK)
        isNew = isNew And EditDropdown
        frm.Dispose()
    End Function

End Class
End Namespace
