Imports FenvaVex

Public Class StdFilterTests
    ''' <summary>
    ''' A list standard's filter fields (DataFilterFunc.FilterTablesToXml): the seeded list 部门列表 of
    ''' ES_Dept gives its table and both fields, read through ESStdListRepo.
    ''' </summary>
    <Fact>
    Public Sub ListStandardGivesItsTableAndFields()
        Dim repo As New ESStdListRepo
        repo.Connect(New CLDBCommon.CESTypeConnState() With {.db = "ESApp"})
        Dim list As ESStdList = repo.GetOne("部门列表")
        Assert.True(list IsNot Nothing, repo.ErrDescription)
        Dim xml As String = DataFilterFunc.FilterTablesToXml(list)
        Assert.Contains("name=""ES_Dept""", xml)
        Assert.Contains("<fld id=""2"" name=""部门名称"" dataType=""2"" />", xml)
    End Sub
End Class
