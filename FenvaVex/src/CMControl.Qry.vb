Namespace FenvaVex
Partial Public Class CMControl
    ''' <summary>A new custom query in the template class classId; True when it was saved.</summary>
    Public Shared Function EditQry(ByVal classId As Integer) As Boolean
        Return EditQry("", False, classId)
    End Function

    ''' <summary>Designs the custom query qryName ("" a new one in class classId), or only its rights (onlyAuth); True when saved.</summary>
    Public Shared Function EditQry(ByVal qryName As String, ByVal onlyAuth As Boolean, ByVal classId As Integer) As Boolean
        Return New frmDgn_QryNew().ShowAndReturn(qryName, onlyAuth, classId) = DialogResult.OK
    End Function
End Class
End Namespace
