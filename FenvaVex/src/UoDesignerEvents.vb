' Lets any code raise two shared events, one of them carrying an rtId string, through public Raise
' methods; handlers attach to the class rather than to an instance.
Namespace FenvaVex
Public Class UoDesignerEvents
    Public Shared Event TmpDesignChanged(sender As Object, ByVal rtId As String)
    Public Shared Event TmpAclChanged(sender As Object)

    Public Shared Sub RaiseEventTmpDesignChanged(sender As Object, ByVal rtId As String)
        RaiseEvent TmpDesignChanged(sender, rtId)
    End Sub

    Public Shared Sub RaiseEventTmpAclChanged(sender As Object)
        RaiseEvent TmpAclChanged(sender)
    End Sub
End Class
End Namespace
