Imports System.Xml
''' <summary>The workbench's settings in Setting.xml: the search fields of a node, the detail tables' page filter, the frozen columns.</summary>
Partial Public Class SettingXmlHelper
    ''' <summary>
    ''' The search fields kept for the node rtId (item "Filter_rtId": &lt;filter&gt;&lt;item&gt;&lt;fld rtTName=".." rtfName=".."/&gt;...),
    ''' Nothing when none are kept.
    ''' </summary>
    Public Shared Function GetFilterXml(ByVal rtId As String) As XmlNode
        Dim v As String = GetSetting("Filter_" & rtId)
        If v = "" Then Return Nothing
        Dim doc As New XmlDocument
        doc.LoadXml(v)
        Return doc.DocumentElement
    End Function

    ''' <summary>Whether the search text also filters the detail table id (item "PageFilter_id" 1).</summary>
    Public Shared Function GetPageFilter(ByVal id As Object) As Boolean
        Return GetSetting("PageFilter_" & CStr(id)) = "1"
    End Function

    ''' <summary>The columns the user froze per grid (item "LockCol_userId": key:count;...).</summary>
    Public Shared Sub GetLockColFromXml(ByVal userId As Integer, ByRef cols As Dictionary(Of String, Integer))
        cols = New Dictionary(Of String, Integer)
        For Each kv As String In GetSetting("LockCol_" & userId).Split(";"c)
            Dim p() As String = kv.Split(":"c)
            If p.Length = 2 AndAlso IsNumeric(p(1)) Then cols(p(0)) = CInt(p(1))
        Next
    End Sub
End Class
