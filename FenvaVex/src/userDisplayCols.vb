' Builds the XML that lists the columns shown for each node type, as a field element named by the
' type holding one c child per column, each c carrying a display caption in fldName. GetShowField
' reads the user's saved field list from g_oUserOpt.ShowField. It falls back to the built-in
' column list from GetDefaultCol through SetDefaultCol, or rebuilds the saved entry through
' ReplaceCol. Captions always come from GetColName, so they follow the current resource strings
' rather than whatever was saved.
Imports System.Xml

Namespace FenvaVex
Public Class userDisplayCols

    ''' <summary>
    ''' Example: SetDefaultCol("report", True) returns a field named "report" with two c children,
    ''' lockstate and datatable, each with its caption from GetColName in fldName.
    ''' </summary>
    Friend Shared Function SetDefaultCol(ByVal sType As String, ByVal bName As Boolean) As String
        Dim arrCols() As String
        Dim i As Integer, Ubnd As Integer
        Dim o As XmlElement, p As XmlElement

        Dim oDoc As New XmlDocument()

        Dim sColx As String = GetDefaultCol(sType)

        arrCols = Split(sColx, ",")
        Ubnd = UBound(arrCols)

        p = oDoc.CreateElement("field")
        p.SetAttribute("name", sType)

        For i = 0 To Ubnd
            o = oDoc.CreateElement("c")
            o.InnerText = arrCols(i)
            ' With bName False the c elements carry only the column key, no caption.
            If bName Then
                o.SetAttribute("fldName", GetColName(arrCols(i)))
            End If
            p.AppendChild(o)
        Next

        SetDefaultCol = p.OuterXml

        p = Nothing
        o = Nothing

        If IsArray(arrCols) Then
            Erase arrCols
        End If
    End Function

    Friend Shared Function GetColName(ByVal col As String) As String
        Dim uCol As String
        Dim retInt As Integer

        ' Matching is case-insensitive, so "tName" from the default lists matches "TNAME".
        uCol = UCase(col)
        If uCol = "DATATABLE" Then
            retInt = 5409
        ElseIf uCol = "LOCKSTATE" Then
            retInt = 5410
        ElseIf uCol = "LSTFILLERNAME" Then
            retInt = 5411
        ElseIf uCol = "FILLDATE" Then
            retInt = 5412
        ElseIf uCol = "FILLUSERNAME" Then
            retInt = 5413
        ElseIf uCol = "FILLDEPTNAME" Then
            retInt = 5414
        ElseIf uCol = "RCDESC" Then
            retInt = 5406   '5406-工程描述
        ElseIf uCol = "PRINTTIME" Then
            retInt = 5423
        ElseIf uCol = "LSTFILLDATE" Then
            retInt = 5424
        ElseIf uCol = "REPLACERNAME_LSTFILL" Then
            retInt = 5425
        ElseIf uCol = "TNAME" Then
            retInt = 5403 '工程名称
        ElseIf uCol = "CREBYNAME" Then
            retInt = 5404 '创建人
        ElseIf uCol = "CREDATE" Then
            retInt = 5405 '创建日期
        ElseIf uCol = "WIDESC" Then
            retInt = 5406 '工程描述
        ElseIf uCol = "DLDATE" Then
            retInt = 5407 '截至日期
        ElseIf uCol = "COMDATE" Then
            retInt = 5408 '完成日期
        ElseIf uCol = "COMBYNAME_A" Then
            retInt = 5425 '完成人
        ElseIf uCol = "PRINTFREQUENCY" Then
            retInt = 5426 '打印次数
        Else
            ' Any unlisted column falls through to resource id 0.
            retInt = 0
        End If

        GetColName = ResourceControl.LoadResString(retInt)
    End Function

    Friend Shared Function GetDefaultCol(ByVal sType As String) As String
        Dim sDefault As String = String.Empty

        ' Matching here is case-sensitive, and any other type leaves the list as the empty string.
        Select Case sType
            Case "report"
                sDefault = "lockstate,datatable"
            Case "works"
                sDefault = "tName,CreByName,CreDate,wiDesc,dlDate,ComDate,ComByName_A"
            Case "work"
                sDefault = "CreByName,CreDate,ComDate,datatable"
            Case "workings"
                sDefault = "tName,CreByName,CreDate,wiDesc,dlDate"
            Case "working"
                sDefault = "CreByName,CreDate,dlDate,datatable"
        End Select

        GetDefaultCol = sDefault
    End Function

    '获取指定节点下的显示字段
    Friend Shared Function GetShowField(ByVal sType As String) As String
On Error GoTo eh
        Dim oNode As XmlElement = Nothing
        Dim oNodeC As XmlElement = Nothing
        Dim objXml As New XmlDocument
        ' The saved setting is expected to be a fields root holding field elements keyed by name.
        Dim sColLst As String = g_oUserOpt.ShowField

        ' No saved setting still yields an empty root, so the lookup below simply finds nothing
        ' and the defaults are used.
        If sColLst = "" Then
            oNodeC = objXml.CreateElement("fields")
        Else
            objXml.LoadXml(sColLst)
            oNodeC = objXml.DocumentElement
        End If

        If Not (oNodeC Is Nothing) Then
            ' The type is pasted into the XPath as is, so a type containing an apostrophe makes
            ' the query fail and ends at eh.
            oNode = oNodeC.SelectSingleNode("field[@name='" & sType & "']")
        End If

        If oNode Is Nothing Then
            objXml.LoadXml(SetDefaultCol(sType, True))
            oNode = objXml.DocumentElement
        Else
            ' A saved entry keeps its column order, but its captions are regenerated.
            ReplaceCol(oNode, sType)
        End If

        GetShowField = oNode.OuterXml

eo:
        oNode = Nothing
        oNodeC = Nothing
        Exit Function
' Any failure, such as malformed saved XML, makes the function return an empty string instead of
' raising.
eh:
        GetShowField = ""
        Resume eo
    End Function

    '稳定节点的值，但属性可变
    Friend Shared Sub ReplaceCol(ByRef node As XmlElement, ByVal sType As String)

        Dim oChild As XmlElement
        Dim oNode As XmlElement = Nothing
        Dim oDoc As New XmlDocument
        oNode = oDoc.CreateElement("field")
        oNode.SetAttribute("name", sType)

        ' Only c children are copied, so other saved children and attributes besides name are
        ' dropped.
        For Each oChild In node.ChildNodes
            If oChild.Name = "c" Then
                Dim tempnode As XmlElement
                tempnode = oDoc.CreateElement("c")
                tempnode.InnerText = oChild.InnerText
                tempnode.SetAttribute("fldName", GetColName(oChild.InnerText))
                oNode.AppendChild(tempnode)
            End If
        Next

        oChild = Nothing
        ' The caller's reference is replaced by a new element owned by a separate document, so it
        ' must not be inserted into the original document without importing it.
        node = oNode

    End Sub
End Class
End Namespace
