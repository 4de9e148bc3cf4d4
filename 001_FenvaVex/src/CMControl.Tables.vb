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

    ''' <summary>Edits the list standard name, as EditDropdown.</summary>
    Public Shared Function EditList(ByRef name As String, ByVal classId As Integer, ByRef isNew As Boolean) As Boolean
        Return EditStd(New frmAdm_StdList, name, classId, isNew)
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

    ''' <summary>The indexes of data table dtId (dtName).</summary>
    Public Shared Sub ManageIndex(ByVal dtId As Integer, ByVal dtName As String)
        Dim frm As New frmAdm_ManageIndex
        frm.ShowAndReturn(dtId, dtName)
        frm.Dispose()
    End Sub

    ''' <summary>Orders the standard classes of kind stdType under superId; True when the order was kept.</summary>
    Public Shared Function OrderStdClass(ByVal superId As Integer, ByVal stdType As CESEnum_StdType) As Boolean
        Dim frm As New frmDgn_StdClassOrder
        OrderStdClass = (frm.ShowAndReturn(superId, stdType) = DialogResult.OK)
        frm.Dispose()
    End Function

    ''' <summary>Shows the numbers field rtfId already holds under auto-id stdId, from which the standard's next number is set.</summary>
    Public Shared Function ShowInitAutoId(ByVal stdId As String, ByVal rtfId As String, ByRef autoId As ESStdAutoId) As Boolean
        Dim frm As New frmDgn_ShowInitAutoId
        ShowInitAutoId = (frm.ShowAndReturn(stdId, rtfId, autoId) = DialogResult.OK)
        frm.Dispose()
    End Function

    ''' <summary>Picks data standards (frmDgn_SelectStd); True on OK with their ids, names, kind(s) and the list's table.</summary>
    Public Shared Function SelectStds(ByVal find2dBarcode As Boolean, ByVal findSign As Boolean, ByRef stdIds As String, ByRef stdNames As String, ByRef stdType As Integer, ByRef stdTypes As String, ByRef stdDtName As String) As Boolean
        Dim frm As New frmDgn_SelectStd
        SelectStds = (frm.ShowAndReturn(find2dBarcode, findSign, stdIds, stdNames, stdType, stdTypes, stdDtName) = DialogResult.OK)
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
