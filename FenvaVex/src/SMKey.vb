' Maps a tree-view node type to the short icon key string used for that node; the three department
' kinds share one key, and every type not listed falls back to the folder key.
Namespace FenvaVex
Public Class SMKey
    Friend Shared Function NodeIcon(ByVal tp As SMTvType) As String
        Select Case tp
            Case SMTvType.Org
                Return "org"
            Case SMTvType.Dept, SMTvType.OuterDept, SMTvType.UserDept
                Return "dept"
            Case SMTvType.Role
                Return "role"
            Case SMTvType.RoleGroup
                Return "roleGrp"
            Case SMTvType.User
                Return "user"
            Case SMTvType.Security
                Return "safe"
            Case SMTvType.Sms
                Return "sms"
            Case SMTvType.Email
                Return "mail"
            Case SMTvType.NFS
                Return "nfs"
            Case SMTvType.Task
                Return "task"
            Case SMTvType.Log
                Return "log"
            Case SMTvType.Im
                Return "esim"
            Case SMTvType.Sess
                Return "sess"
            ' Unlisted types get the generic key rather than an error, so a new node type still
            ' shows an icon.
            Case Else
                Return "folder"
        End Select
    End Function
End Class
End Namespace
