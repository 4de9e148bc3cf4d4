Namespace FenvaVex
''' <summary>A BI dashboard of the workbench's tree: its object id and name as the BI server lists them.</summary>
Public Class DashBoard_New
    Public Property Id As Integer
    Public Property Name As String = ""
End Class
End Namespace
