Imports CLDBCommon
Imports FenvaVex

Public Class DataFilterTests
    ''' <summary>
    ''' The filter dialog's field list for the seeded template 1: its table 员工 with only the
    ''' fields marked findable (StaffNo, StaffName), not BirthDate or Salary.
    ''' </summary>
    <Fact>
    Public Sub FilterXmlListsTheFindableFieldsOfTheTemplatesTables()
        Dim repo As New ESRtTableRepo
        repo.Connect(New CESTypeConnState() With {.db = "ESApp"})
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(DataFilterFunc.FilterTablesToXml(repo.GetAll("1", True)))
        Dim flds As New List(Of String)
        For Each f As Xml.XmlElement In doc.SelectNodes("/tabs/tab[@name='员工']/fld")
            flds.Add(f.GetAttribute("name"))
        Next
        Assert.Equal({"StaffNo", "StaffName"}, flds)
    End Sub
End Class
