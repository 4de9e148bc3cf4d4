Option Strict Off
Option Explicit On

Namespace FenvaVex
Partial Public Class CMControl
    ''' <summary>Picks a class of WebApis (ES_WebApiClass); True with its id and full name. No class is made here, so addNew stays False.</summary>
    Public Shared Function EditSelectWebApiClass(ByRef classId As Integer, ByRef className As String, ByVal title As String, ByVal allowNew As Boolean, ByRef addNew As Boolean) As Boolean
        Dim dt As New DataTable
        dt.Columns.Add("Id", GetType(Integer))
        dt.Columns.Add(ResourceControl.LoadResString("R53902", "分类"))
        For Each c As ESWebApiClassItem In SimpleQry.GetAllWebApiClass() : dt.Rows.Add(c.Id, c.FullName) : Next
        Dim picked As Integer = -1, name As String = ""
        Dim f As New frmPub_SearchGrid
        f.SetHeader(If(title = "", ResourceControl.LoadResString("R53902", "分类"), title))
        AddHandler f.OkHandler, Sub(g As Ocx11.MyGrid)
                                    If g.CurrentRowIndex >= 0 Then picked = CInt(g.Text(g.CurrentRowIndex, 1)) : name = g.Text(g.CurrentRowIndex, 2)
                                End Sub
        f.ShowAndReturn(dt, "1")
        addNew = False
        If picked < 0 Then Return False
        classId = picked
        className = name
        Return True
    End Function

    ''' <summary>Opens the WebApi definition name (empty: a new one in class classId, frmAdm_WebApiNew); True when it was saved, name its name.</summary>
    Public Shared Function EditWebApi(ByRef name As String, ByVal classId As Integer) As Boolean
        Return New frmAdm_WebApiNew().ShowAndReturn(name, classId) = DialogResult.OK
    End Function
End Class
End Namespace
