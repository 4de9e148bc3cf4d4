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
        Return EditStd(New frmAdm_StdDropdown, name, classId, isNew)
    End Function

    ''' <summary>Edits the tree standard name, as EditDropdown.</summary>
    Public Shared Function EditTree(ByRef name As String, ByVal classId As Integer, ByRef isNew As Boolean) As Boolean
        Return EditStd(New frmAdm_StdTree, name, classId, isNew)
    End Function

    ''' <summary>Edits the auto-id standard name, as EditDropdown.</summary>
    Public Shared Function EditAutoId(ByRef name As String, ByVal classId As Integer, ByRef isNew As Boolean) As Boolean
        Return EditStd(New frmAdm_StdAutoId, name, classId, isNew)
    End Function

    ''' <summary>Edits the 2-D bar code model id (0 for a new one in classId); isNew tells whether one was made.</summary>
    Public Shared Function Edit2dBarcode(ByVal id As Integer, ByVal classId As Integer, ByRef isNew As Boolean) As Boolean
        Dim frm As New frmAdm_Std2dBarcode
        Dim name As String = ""
        Edit2dBarcode = frm.ShowAndReturn(classId, id, False, name)
        isNew = (id = 0) And Edit2dBarcode
        frm.Dispose()
    End Function

    Private Shared Function EditStd(ByVal frm As Object, ByRef name As String, ByVal classId As Integer, ByRef isNew As Boolean) As Boolean
        isNew = (name = "")
        EditStd = (frm.ShowAndReturn(name, classId, False) = DialogResult.OK)
        isNew = isNew And EditStd
        frm.Dispose()
    End Function

End Class
End Namespace
