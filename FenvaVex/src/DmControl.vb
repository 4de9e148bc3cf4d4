' Shows the repository property dialog for a repository id and returns the dialog's result,
' reporting any exception through ErrorControl.
Namespace FenvaVex
Public Class DmControl
    Friend Shared Function RepositoryProp(ByVal dmId As Integer, ByRef dmName As String) As DialogResult
        Dim f As frmDm_DMRepositoryProp
        Try
            f = New frmDm_DMRepositoryProp
            RepositoryProp = f.ShowAndReturn(dmId, dmName)

        Catch ex As Exception
            ' After an exception the function returns the default DialogResult.None.
            Call ErrorControl.EchoError(CLng(-1), ex.Message, ex.Source, True, 0)
        End Try
        f = Nothing

    End Function

End Class
End Namespace
