' Reads a CAX system's data dictionary as XML through a late-bound caller object and turns it into
' ESDBTables of ESDBField entries, with each CAX data type mapped to a base type. It also renders
' those tables as a nested XML tree of type and option nodes under a current-document root.
' GetCaxTables depends on GetCaxDD for its XML; GetCaxTabsStru depends on GetCaxTabStru for each
' table's fields.
Namespace FenvaVex
Module modCaxFunc


    ''' <summary>
    ''' Shared caller instance created when the module is first used; the functions below take their
    ''' caller as a parameter and do not read it.
    ''' </summary>
    Public g_oCaxCaller As New CAXCaller


    ''' <summary>
    ''' Any value that matches none of the four enum members gives "Unknown".
    ''' </summary>
    Public Function GetCaxName(ByVal caxType As Integer) As String
        Select Case caxType
            Case ESCaxController.ESEnum_CaxType.CAX_AUTOCAD
                Return "AutoCAD"
            Case ESCaxController.ESEnum_CaxType.CAX_PROE
                Return "Pro/Engineer"
            Case ESCaxController.ESEnum_CaxType.CAX_SOLIDWORKS
                Return "SolidWorks"
            Case ESCaxController.ESEnum_CaxType.CAX_UG
                Return "UG"
            Case Else
                Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Raises an error when no caller is given, or when the called object reports text in its error
    ''' argument.
    ''' </summary>
    Public Function GetCaxDD(ByVal caxCaller As Object, ByVal caxType As Integer) As String
        If caxCaller Is Nothing Then
            Err.Raise(-1, , "GetCaxDD() error, CaxCaller 未赋值")
        End If

        Dim sErr As String = ""
        Dim oArgs() As Object = {caxType, sErr}
        ' Only the second argument, the error text, is copied back from the late-bound GetDD call
        ' into oArgs.
        Dim bCopyBack() As Boolean = {False, True}
        Dim sXML As String = CStr(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateCall(caxCaller, Nothing, "GetDD", oArgs, Nothing, Nothing, bCopyBack, False))
        sErr = CStr(oArgs(1))
        If Len(sErr) > 0 Then
            Err.Raise(-1, , "获取 cax 数据结构出错，" & sErr)
        End If

        Return sXML
    End Function

    Public Function GetCaxTables(ByVal caxCaller As Object, ByVal caxType As Integer, Optional ByVal tabNames As String = "") As ESDBTables
        Dim oTabs As New ESDBTables()

        ' Expects XML with a dd/tabs element holding tab elements, each with flds/fld children.
        Dim sXML As String = GetCaxDD(caxCaller, caxType)
        Dim doc As New Xml.XmlDocument()
        doc.LoadXml(sXML)
        Dim root As Xml.XmlElement = doc.SelectSingleNode("//dd/tabs")

        Dim sxpath As String = ""
        Dim tmpArr() As String
        ' For "A,B" the loop builds "or @name='A'or @name='B'". Mid from position 4 drops the
        ' leading "or ", giving "//tab[@name='A'or @name='B']", which matches by name anywhere in
        ' the document. An empty list uses the relative path "tab" to select every tab directly
        ' under the tabs element.
        If tabNames <> "" Then
            tmpArr = Split(tabNames, ",")
            Dim i As Integer
            For i = 0 To UBound(tmpArr)
                sxpath = sxpath & "or @name='" & tmpArr(i) & "'"
            Next
            sxpath = "//tab[" & Mid(sxpath, 4) & "]"
        Else
            sxpath = "tab"
        End If

        Dim oTabNodes As Xml.XmlNodeList = root.SelectNodes(sxpath)

        Dim oTable As New ESDBTable()
        For Each tabNode As Xml.XmlElement In oTabNodes
            oTable = New ESDBTable
            oTable.RealName = tabNode.GetAttribute("name")
            oTable.Name = tabNode.GetAttribute("dispName")

            Dim oFldNodes As Xml.XmlNodeList = tabNode.SelectNodes("flds/fld")
            For Each fldNode As Xml.XmlElement In oFldNodes
                Dim oFld As New ESDBField()
                oFld.RealName = fldNode.GetAttribute("name")
                oFld.Name = fldNode.GetAttribute("dispName")
                ' DataType keeps the raw dt text, and BaseType holds its mapped value. A
                ' non-numeric dt makes CInt throw.
                oFld.DataType = fldNode.GetAttribute("dt")
                oFld.BaseType = TransCaxDataTypeToBaseType(CInt(fldNode.GetAttribute("dt")))
                ' Only the exact text "1" marks a primary key.
                oFld.IsPk = fldNode.GetAttribute("isPK") = "1"

                oTable.Fields.Add(oFld)
            Next

            oTabs.Add(oTable)
        Next

        Return oTabs
    End Function

    ''' <summary>
    ''' 将 cax 的数据类型转换到 es 的基础数据类型，方便处理
    ''' </summary>
    Public Function TransCaxDataTypeToBaseType(ByVal dt As Integer) As CESEnum_BaseType
        Dim res As CESEnum_BaseType
        Select Case dt
            Case DDEnum_DataTypeEnum.VB_VARCHAR, DDEnum_DataTypeEnum.VB_CHAR, DDEnum_DataTypeEnum.VB_DATETIME, DDEnum_DataTypeEnum.VB_MULTI_TEXT, DDEnum_DataTypeEnum.VB_Flow
                res = CESEnum_BaseType.Didb_String
            Case DDEnum_DataTypeEnum.VB_INTEGER
                res = CESEnum_BaseType.Didb_Integer
            Case Else   '虽然 cax 结构中还包括 short、ushort、uint、long、ulong、float、double 等类型，但是将它们针对 es 的实体表、范型表不大合适，所以转为 double
                res = CESEnum_BaseType.Didb_Double
        End Select

        Return res
    End Function

    ''' <summary>
    ''' Returns "" for an empty collection. Otherwise it returns the root type element's XML, and
    ''' that element is never attached to doc.
    ''' </summary>
    Public Function GetCaxTabsStru(ByRef caxTabs As ESDBTables) As String
        If caxTabs.Count = 0 Then Return ""

        Dim doc As New Xml.XmlDocument()
        Dim rootTypeNode As Xml.XmlElement
        Dim typeNode As Xml.XmlElement
        Dim oCaxtab As ESDBTable

        rootTypeNode = doc.CreateElement("type")
        rootTypeNode.SetAttribute("name", "<当前文档>")
        rootTypeNode.SetAttribute("key", "<当前文档>")
        rootTypeNode.SetAttribute("flag", "0")

        Dim i As Integer
        ' The loop reads the collection with indexes 1 to Count.
        For i = 1 To caxTabs.Count
            oCaxtab = caxTabs.Item(i)

            typeNode = doc.CreateElement("type")
            rootTypeNode.AppendChild(typeNode)
            typeNode.SetAttribute("name", oCaxtab.Name)
            ' For a table shown as Parts, the key becomes "/<当前文档>/Parts/".
            typeNode.SetAttribute("key", "/" & "<当前文档>" & "/" & oCaxtab.Name & "/")
            typeNode.SetAttribute("flag", "0")

            GetCaxTabStru(oCaxtab, typeNode, doc)
        Next

        Return rootTypeNode.OuterXml
    End Function

    ''' <summary>
    ''' Appends one option node per field. Its syntax joins a fixed prefix, the table node's name
    ''' attribute and the field display name with dots.
    ''' </summary>
    Private Sub GetCaxTabStru(ByRef caxTab As ESDBTable, ByRef tabNode As Xml.XmlElement, ByRef doc As Xml.XmlDocument)
        Dim oOptionNode As Xml.XmlElement

        For Each oCaxFld As ESDBField In caxTab.Fields
            oOptionNode = doc.CreateElement("option")
            tabNode.AppendChild(oOptionNode)
            oOptionNode.SetAttribute("syntax", "当前文档." & tabNode.GetAttribute("name") & "." & oCaxFld.Name)
        Next
    End Sub

End Module
End Namespace
