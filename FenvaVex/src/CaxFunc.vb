' Reads a CAX data dictionary (XML text from CaxEntryWrapper.GetDDCax) into ESDBTable and
' ESDBField objects, and renders those tables or one dictionary enum as a nested XML tree of
' "type" elements holding "option" elements whose syntax attributes spell out document field or
' enum paths. GetCaxTables fetches the dictionary, selects "tab" nodes and converts each through
' XmlToCaxTable, which maps field data types with TransCaxDataTypeToBaseType. GetCaxTabsStru then
' turns such a collection into XML, calling GetCaxTabStru per table. GetCAXData separately asks
' the calling document object to refresh its tables through a late-bound call. Every member is
' Shared, and no state is kept between calls.
Option Explicit On
Imports System.Xml

Namespace FenvaVex
Public Class CaxFunc
    '获取CAD关联表格语法结构
    '输入
    '   -- caxCaller : 调用对象, xxEntry类的形式
    '   -- tableNames : 要获取的表格名称，多个的话用逗号分隔。例如："Structure,MC"
    '   -- localDbFileName :  本地数据库的全名
    Public Shared Sub GetCAXData(ByVal caxCaller As Object, ByVal docType As Integer, ByVal tableNames As String, ByRef localDbFileName As String)
        ' An empty table list returns at once, before the caller is checked or any refresh is
        ' attempted.
        If tableNames = "" Then Exit Sub

        If caxCaller Is Nothing Then
            Err.Raise(-1, , ResourceControl.LoadResString("R45907", "请确保打开了与此表单相关的cad类型文档"))
        End If

        Dim bReturn As Boolean, emsg As String = ""

        ' The copy-back flags passed below are False, True, True, so LateCall writes the callee's
        ' values for the second and third arguments back into this array, and the next lines read
        ' the updated file name and message from it.
        Dim refreshArgs() As Object = {tableNames, localDbFileName, emsg}
        bReturn = CBool(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateCall(caxCaller, Nothing, "RefreshTable", refreshArgs, Nothing, Nothing, New Boolean() {False, True, True}, False))
        localDbFileName = CStr(refreshArgs(1))
        emsg = CStr(refreshArgs(2))
        ' On failure the message returned by the caller is appended to the localized text before
        ' raising.
        If bReturn = False Then
            Err.Raise(-1, , ResourceControl.LoadResString("R45908", "获取 Cax 文档数据失败，") + emsg)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Builds a root "type" labelled with the current-document text, one child "type" per table
    ''' keyed as the path "/&lt;label&gt;/TableName/", and one option per field. An empty collection
    ''' returns "" rather than a bare root.
    ''' </summary>
    Friend Shared Function GetCaxTabsStru(ByVal caxTabs As ESDBTables) As String
        If caxTabs.Count = 0 Then Return ""

        Dim xmlDoc As New XmlDocument, element As XmlElement, pElement As XmlElement
        Dim caxtab As ESDBTable
        Dim i As Integer

        pElement = xmlDoc.CreateElement("type")
        pElement.SetAttribute("name", "<" & ResourceControl.LoadResString("R45909", "当前文档") & ">")
        pElement.SetAttribute("key", "<" & ResourceControl.LoadResString("R45909", "当前文档") & ">")
        pElement.SetAttribute("flag", 0)

        For i = 0 To caxTabs.Count - 1
            caxtab = caxTabs.Item(i)
            element = xmlDoc.CreateElement("type")
            pElement.AppendChild(element)
            element.SetAttribute("name", caxtab.Name)
            element.SetAttribute("key", "/<" & ResourceControl.LoadResString("R45909", "当前文档") & ">/" & caxtab.Name & "/")
            element.SetAttribute("flag", 0)
            ' The child's name attribute must already be set here, because GetCaxTabStru reads it
            ' to build each field's syntax.
            GetCaxTabStru(caxtab, element)
        Next i

        GetCaxTabsStru = pElement.OuterXml
    End Function

    ''' <summary>
    ''' The named enum must exist in the dictionary, since its attributes are read below without a
    ''' check. For AutoCAD, an enum shown as "Color" and a member shown as "Red", an option's syntax
    ''' is "AutoCAD" + the localized enum word + ".Color.Red".
    ''' </summary>
    Friend Shared Function GetCaxEnum(ByVal caxDocType As CESEnum_CaxDocType, ByVal caxDD As String, ByVal name As String) As String
        Dim xmlDoc As New XmlDocument, element As XmlElement, pElement As XmlElement
        Dim enumData As XmlElement, caxOption As XmlElement

        xmlDoc.LoadXml(caxDD)
        enumData = CType(xmlDoc.SelectSingleNode("//dd/enums/enum[@name = '" + name + "']"), XmlElement)

        pElement = xmlDoc.CreateElement("type")
        With pElement
            .SetAttribute("name", "<" & GetCaxDispName(caxDocType) & ResourceControl.LoadResString("R6394", "枚举") & "." & enumData.GetAttribute("dispName") & ">")
            .SetAttribute("key", "<" & GetCaxDispName(caxDocType) & ResourceControl.LoadResString("R6394", "枚举") & "." & enumData.GetAttribute("dispName") & ">")
            .SetAttribute("flag", 0)
        End With

        Dim childNode As XmlElement
        ' Each child node is cast to XmlElement, so the enum must contain only element children.
        For Each childNode In enumData.ChildNodes
            caxOption = xmlDoc.CreateElement("option")
            pElement.AppendChild(caxOption)
            caxOption.SetAttribute("syntax", GetCaxDispName(caxDocType) + ResourceControl.LoadResString("R6394", "枚举") & "." & enumData.GetAttribute("dispName") + "." + childNode.GetAttribute("dispName"))
        Next childNode

        GetCaxEnum = pElement.OuterXml
    End Function

    ''' <summary>
    ''' Example: label "L", table name "Structure", field "Len" gives the syntax "L.Structure.Len".
    ''' </summary>
    Private Shared Sub GetCaxTabStru(ByVal caxTab As ESDBTable, ByRef tabNode As XmlElement)
        For Each fld As ESDBField In caxTab.Fields
            Dim element As XmlElement = tabNode.OwnerDocument.CreateElement("option")
            tabNode.AppendChild(element)
            element.SetAttribute("syntax", ResourceControl.LoadResString("R45909", "当前文档") & "." + tabNode.GetAttribute("name") & "." + fld.Name)
        Next
    End Sub

    Friend Shared Function GetCaxTables(ByVal caxType As CESEnum_CaxDocType) As ESDBTables
        ' An empty name list means every table in the dictionary.
        GetCaxTables = GetCaxTables(caxType, "")
    End Function

    Friend Shared Function GetCaxTable(ByVal caxTabXml As String, ByVal tabName As String) As ESDBTable
        Dim doc As New XmlDocument

        doc.LoadXml(caxTabXml)
        If doc Is Nothing Then Return Nothing

        ' A table with this internal name must exist, because XmlToCaxTable reads attributes from
        ' the node it gets.
        Dim tabNode As XmlElement = CType(doc.SelectSingleNode("//dd/tabs/tab[@name='" & tabName & "']"), XmlElement)

        GetCaxTable = XmlToCaxTable(tabNode)
    End Function
    ''' <summary>
    ''' The "name" attribute becomes RealName and "dispName" becomes Name, both for the table and
    ''' for each "flds/fld" child.
    ''' </summary>
    Private Shared Function XmlToCaxTable(ByVal tabNode As XmlElement) As ESDBTable
        Dim caxTab As ESDBTable = New ESDBTable

        caxTab.RealName = tabNode.GetAttribute("name")
        caxTab.Name = tabNode.GetAttribute("dispName")

        '取表格的所有字段
        Dim fldNodes As XmlNodeList = tabNode.SelectNodes("flds/fld")
        Dim fldNode As XmlElement, caxField As ESDBField

        Dim fldDT As CESEnum_CAXDataType
        For Each fldNode In fldNodes
            caxField = New ESDBField
            caxField.RealName = fldNode.GetAttribute("name")
            caxField.Name = fldNode.GetAttribute("dispName")
            ' The raw "dt" text is kept on the field, then converted with CInt, so it must be
            ' numeric.
            caxField.DataType = fldNode.GetAttribute("dt")

            fldDT = CType(CInt(caxField.DataType), CESEnum_CAXDataType)
            caxField.BaseType = TransCaxDataTypeToBaseType(fldDT)

            ' The "isPK" text must be a value CBool accepts.
            caxField.IsPk = CBool(fldNode.GetAttribute("isPK"))

            caxTab.Fields.Add(caxField)
        Next
        XmlToCaxTable = caxTab
    End Function

    Friend Shared Function GetCaxTables(ByVal caxType As CESEnum_CaxDocType, ByVal tabNames As String) As ESDBTables
        Dim caxTabs As New ESDBTables

        Dim caxDD As String, xmlDoc As XmlDocument
        caxDD = GetCaxDD(caxType)
        ' A missing dictionary yields an empty collection instead of an error.
        If caxDD = "" Then Return caxTabs

        xmlDoc = New XmlDocument
        xmlDoc.LoadXml(caxDD)
        If xmlDoc Is Nothing Then Return caxTabs

        Dim tabsNode As XmlElement = CType(xmlDoc.SelectSingleNode("//dd/tabs"), XmlElement)
        Dim tabNodes As XmlNodeList
        Dim xpath As String = ""

        ' Example: "Structure,MC" builds "or @name='Structure'or @name='MC'", and Mid from
        ' position 4 drops the leading "or ", giving "//tab[@name='Structure'or @name='MC']".
        ' Names are not trimmed, so a space after a comma becomes part of the name.
        If tabNames <> "" Then '要自定获取的表格名称列表
            Dim aryTabs() As String = Split(tabNames, ",")
            Dim j As Integer
            For j = 0 To UBound(aryTabs)
                xpath = xpath & "or @name='" & aryTabs(j) & "'"
            Next

            xpath = "//tab[" & Mid(xpath, 4) & "]"
        Else
            ' Without names only direct "tab" children of the tabs node are taken, while the
            ' filtered path above searches the whole document.
            xpath = "tab"
        End If

        tabNodes = tabsNode.SelectNodes(xpath)

        Dim tabNode As XmlElement, caxTab As ESDBTable
        For Each tabNode In tabNodes
            caxTab = XmlToCaxTable(tabNode)
            ' Tables are keyed by their internal name, not their display name.
            caxTabs.Add(caxTab.RealName, caxTab, 0)
        Next

        GetCaxTables = caxTabs
    End Function

    Friend Shared Function GetCaxDD(ByVal caxType As CESEnum_CaxDocType) As String
        ' The error message from the wrapper is discarded; the overload below returns it by
        ' reference.
        Return (CaxEntryWrapper.GetDDCax(caxType, ""))
    End Function

    Friend Shared Function GetCaxDD(ByVal caxType As CESEnum_CaxDocType, ByRef errMsg As String) As String
        Return (CaxEntryWrapper.GetDDCax(caxType, errMsg))
    End Function

    Friend Shared Function TransCaxDataTypeToBaseType(ByVal dt As CESEnum_CAXDataType) As CESEnum_BaseType
        Select Case dt
            ' Booleans, enums, integers, reals and reference integers are all treated as numbers;
            ' any type not listed falls back to text.
            Case CESEnum_CAXDataType.CAXDD_DATATYPE_BOOL, CESEnum_CAXDataType.CAXDD_DATATYPE_ENUM, CESEnum_CAXDataType.CAXDD_DATATYPE_INTEGER, CESEnum_CAXDataType.CAXDD_DATATYPE_REAL, CESEnum_CAXDataType.CAXDD_DATATYPE_REFINT
                TransCaxDataTypeToBaseType = CESEnum_BaseType.ftNumber
            Case CESEnum_CAXDataType.CAXDD_DATATYPE_DATE
                TransCaxDataTypeToBaseType = CESEnum_BaseType.ftDate
            Case Else
                TransCaxDataTypeToBaseType = CESEnum_BaseType.ftChars
        End Select
    End Function

    Friend Shared Function GetCaxName(ByVal caxType As CESEnum_CaxDocType) As String
        ' Only the three listed document types get a name; any other value returns "".
        Select Case caxType
            Case CESEnum_CaxDocType.kCaxTypeAcad
                Return "CAD"
            Case CESEnum_CaxDocType.kCaxTypeProe
                Return "Pro/Enginerer"
            Case CESEnum_CaxDocType.kCaxTypeSldWorks
                Return "SolidWorks"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' These shorter names are the prefixes used in enum labels and syntax built by GetCaxEnum.
    ''' </summary>
    Friend Shared Function GetCaxDispName(ByVal caxType As CESEnum_CaxDocType) As String
        Select Case caxType
            Case CESEnum_CaxDocType.kCaxTypeAcad
                Return "AutoCAD"
            Case CESEnum_CaxDocType.kCaxTypeProe
                Return "ProE"
            Case CESEnum_CaxDocType.kCaxTypeSldWorks
                Return "SolidWorks"
            Case Else
                Return ""
        End Select
    End Function
End Class
End Namespace
