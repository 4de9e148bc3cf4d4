' Shared constants: a separator character set and a placeholder caption for loading nodes.
Namespace FenvaVex
Public Class treeNodeConst
    Public Const cstSplit = ",:|\\@"

    Public Const cstNodeLoading = "..."
End Class
End Namespace
