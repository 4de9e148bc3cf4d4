''' <summary>
''' The signed-in user's paging options as EsXlUI's grids read them: whether lists are shown
''' page by page, and the rows per page.
''' </summary>
Friend Class shq
    Friend Shared MultiPage As Boolean
    Friend Shared PageSize As Integer
End Class
