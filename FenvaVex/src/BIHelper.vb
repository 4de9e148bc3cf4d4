Namespace FenvaVex
''' <summary>The BI dashboards the workbench lists (no BI server runs here; its address is ES_Home's BIUrl).</summary>
Public Class BIHelper
    ''' <summary>The ids of the dashboards as "|id|id|".</summary>
    Public Shared Function GetDashBoardIdList(ByVal connState As CESTypeConnState) As String
        Return g_oEMnew.GetDashBoardIdList()
    End Function
End Class
End Namespace
