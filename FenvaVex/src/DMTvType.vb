' Document tree node kinds; DocWithNoManage has no explicit value, so it takes 3, after Doc.
Option Strict Off

Namespace FenvaVex
Public Enum DMTvType As Integer
    None = 0

    Docs = 1
    Doc = 2

    '解决文档是创建人在另外一个部门的时候，其他人看不到的问题
    DocWithNoManage

    FolderRW = 4
    FolderR = 5
    FolderW = 6

    FindDocs = 7
End Enum
End Namespace
