' Two plain data holders: one pairs a folder id with read, write and manage flags, and the other
' records a folder's id, name and parent id.
Namespace FenvaVex
Public Class FolderAuth
    Public FolderId As String
    Public Read As Boolean
    Public Write As Boolean
    Public Manage As Boolean
    ''' <summary>
    ''' Any flag left out defaults to False, so the permission is denied unless it is given.
    ''' </summary>
    Public Sub New(ByVal Fid As String, Optional ByVal R As Boolean = False, Optional ByVal W As Boolean = False, Optional ByVal M As Boolean = False)
        FolderId = Fid
        Read = R
        Write = W
        Manage = M
    End Sub
End Class

Public Class FolderStru
    Public FolderId As String
    Public FolderName As String
    Public ParentsId As String
    ''' <summary>
    ''' ParentsId is an empty string when no parent is given.
    ''' </summary>
    Public Sub New(ByVal Fid As String, ByVal FName As String, Optional ByVal PId As String = "")
        FolderId = Fid
        FolderName = FName
        ParentsId = PId
    End Sub
End Class
End Namespace
