' Maps a document-management node type to the icon key used when that node is displayed.
Namespace FenvaVex
Public Class DMKey

    Friend Shared Function NodeIcon(ByVal tp As Integer) As String
        Select Case tp
            Case DMTypeEnum.EnumDmRoot
                NodeIcon = "DmCenter"
            Case DMTypeEnum.EnumDmRepository
                NodeIcon = "Dm"
            Case DMTypeEnum.EnumNoManageDm
                NodeIcon = "DmNoManage"
            Case DMTypeEnum.EnumCommonFolder, DMTypeEnum.EnumDesignFolder
                NodeIcon = "Folder"
            Case Else
                ' Any type not listed above, including an unknown value, gets FolderR.
                NodeIcon = "FolderR"
        End Select
    End Function


End Class
End Namespace
