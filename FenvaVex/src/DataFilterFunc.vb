' Builds what the front end needs to set filter conditions: display names for system columns, text
' for comparison operators, and an XML list of filterable tables and fields. The four
' FilterTablesToXml overloads all produce the same shape. That shape is a tabs element holding one
' tab per table, each with fld children that carry id, name and dataType. The Object overload
' checks the runtime type and forwards to the matching typed overload. Tables left without fld
' children are dropped, and if no table remains the result is an empty string rather than an empty
' tabs element.
Imports System.Xml

Namespace FenvaVex
''' <summary>
''' 数据过滤的函数库
''' </summary>
''' <remarks></remarks>
Public Class DataFilterFunc
    ''' <summary>
    ''' 取得字段的通用名称，只有系统名称才需要特别定义
    ''' </summary>
    ''' <param name="col">字段名称</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GetColName(ByVal col As String) As String
        ' The match ignores case because of UCase, and any column not listed gives an empty
        ' string. RCDESC and WIDESC share resource 5406, and REPLACERNAME_LSTFILL and COMBYNAME_A
        ' share 5425.
        Select Case UCase(col)
            Case "DATATABLE" : Return LoadResString(5409)
            Case "LOCKSTATE" : Return LoadResString(5410)
            Case "LSTFILLERNAME" : Return LoadResString(5411)
            Case "FILLDATE" : Return LoadResString(5412)
            Case "FILLUSERNAME" : Return LoadResString(5413)
            Case "FILLDEPTNAME" : Return LoadResString(5414)
            Case "RCDESC" : Return LoadResString(5406)
            Case "PRINTTIME" : Return LoadResString(5423)
            Case "LSTFILLDATE" : Return LoadResString(5424)
            Case "REPLACERNAME_LSTFILL" : Return LoadResString(5425)
            Case "TNAME" : Return LoadResString(5403)
            Case "CREBYNAME" : Return LoadResString(5404)
            Case "CREDATE" : Return LoadResString(5405)
            Case "WIDESC" : Return LoadResString(5406)
            Case "DLDATE" : Return LoadResString(5407)
            Case "COMDATE" : Return LoadResString(5408)
            Case "COMBYNAME_A" : Return LoadResString(5425)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' 将传入的表格集合转化为Xml文件,用于前台设置过滤条件
    ''' </summary>
    ''' <param name="tables">表格集合</param>
    ''' <param name="ignoreHidden">是否忽略隐藏的字段,默认是</param>
    ''' <returns>
    ''' 格式：
    ''' <tabs>
    '''     <tab id="" name="" >
    '''         <fld id="" name="" dataType="" dispName="" />
    '''     </tab>
    ''' </tabs>
    ''' </returns>
    ''' <remarks></remarks>
    Friend Shared Function FilterTablesToXml(ByVal tables As ESRtTables, Optional ByVal ignoreHidden As Boolean = True) As String
        'Init variables
        Dim xmlDoc As New XmlDocument()
        Dim xmlStr As String = ""
        Dim doc As XmlElement = xmlDoc.CreateElement("tabs")
        Dim elemTab As XmlElement
        Dim elemFld As XmlElement

        ' Every tab element is built before its fields are checked, and it is kept only if it ends
        ' up with at least one child.
        For Each tab As ESRtTable In tables
            elemTab = xmlDoc.CreateElement("tab")

            With elemTab
                .SetAttribute("id", tab.Id)
                ' The alias is used when it is non-empty, otherwise the table name; IIf evaluates
                ' both branches before it chooses.
                .SetAttribute("name", IIf(tab.Alias.Length = 0, tab.Name, tab.Alias))
            End With

            For Each fld As ESRtField In tab.Fields
                Dim addAble As Boolean = True

                ' With the default ignoreHidden of True, hidden fields stay eligible; only passing
                ' False leaves hidden fields out.
                If ignoreHidden = False Then
                    addAble = Not fld.Hidden
                End If

                ' A field is emitted only when IsFindFld is set and it passed the hidden check
                ' above.
                If fld.IsFindFld Then
                    If addAble Then
                        elemFld = xmlDoc.CreateElement("fld")
                        elemTab.AppendChild(elemFld)
                        With elemFld
                            .SetAttribute("id", fld.Id)
                            .SetAttribute("name", IIf(fld.Alias.Length = 0, fld.Name, fld.Alias))
                            .SetAttribute("dataType", fld.BaseType)
                        End With
                    End If
                End If
            Next

            ' For example, a table whose fields all have IsFindFld False gets no fld children and
            ' never reaches the output.
            If elemTab.HasChildNodes Then
                doc.AppendChild(elemTab)
            End If
        Next

        If doc.HasChildNodes Then
            ' OuterXml of the tabs element, which was never added to xmlDoc, serialises it and its
            ' children without an XML declaration.
            xmlStr = doc.OuterXml
        End If

        FilterTablesToXml = xmlStr
    End Function

    ''' <summary>
    ''' 将传入的表格集合转化为Xml文件,用于前台设置过滤条件
    ''' </summary>
    ''' <param name="qry">查询对象</param>
    ''' <param name="ignoreHidden">是否忽略隐藏的字段,默认是</param>
    ''' <returns>
    '''格式：
    ''' <tabs>
    '''     <tab id="" name="" >
    '''         <fld id="" name="" dataType="" dispName="" />
    '''     </tab>
    ''' </tabs>
    ''' </returns>
    ''' <remarks></remarks>
    Friend Shared Function FilterTablesToXml(ByVal qry As cESQry, Optional ByVal ignoreHidden As Boolean = True) As String
        'Init variables
        Dim xmlDoc As New XmlDocument()
        Dim xmlStr As String = ""
        Dim doc As XmlElement = xmlDoc.CreateElement("tabs")
        Dim elemTab As XmlElement
        Dim elemFld As XmlElement

        Dim fldId As Integer
        Dim subId As Integer
        Dim i As Integer
        Dim fld As cESQryFld
        Dim tab As cESQrySubTab
        'end

        '主表
        elemTab = xmlDoc.CreateElement("tab")

        With elemTab
            .SetAttribute("id", qry.Ds.DtId)
            .SetAttribute("name", qry.Ds.DtName)
        End With

        For fldId = 0 To qry.FldCount - 1
            fld = qry.Fld(fldId)
            Dim addAble As Boolean = True

            ' This follows the same rule as the ESRtTables overload: hidden fields are left out
            ' only when ignoreHidden is False.
            If ignoreHidden = False Then
                addAble = Not fld.Hidden
            End If

            If fld.IsFilter Then
                If addAble Then
                    elemFld = xmlDoc.CreateElement("fld")
                    elemTab.AppendChild(elemFld)
                    With elemFld
                        .SetAttribute("id", fld.FldId)
                        ' String.IsNullOrEmpty sends both an empty alias and Nothing to FldName.
                        .SetAttribute("name", IIf(String.IsNullOrEmpty(fld.Alias), fld.FldName, fld.Alias))
                        .SetAttribute("dataType", fld.BaseType)
                    End With
                End If
            End If
        Next

        ' If no main-table field is a filter field, the main tab is skipped, and only sub-tables
        ' can appear in the output.
        If elemTab.HasChildNodes Then
            doc.AppendChild(elemTab)
        End If
        '-- end

        '子表
        For subId = 0 To qry.SubTabCount - 1
            tab = qry.GetSubTab(subId)
            elemTab = xmlDoc.CreateElement("tab")

            With elemTab
                .SetAttribute("id", tab.DtId)
                .SetAttribute("name", tab.DtName)
            End With

            For i = 0 To tab.Flds.Count - 1
                fld = tab.Fld(i)

                ' Sub-table fields are checked against Hidden whatever ignoreHidden says, so
                ' hidden sub-table fields are always left out.
                If fld.IsFilter AndAlso Not fld.Hidden Then
                    elemFld = xmlDoc.CreateElement("fld")
                    elemTab.AppendChild(elemFld)
                    With elemFld
                        .SetAttribute("id", fld.FldId)
                        .SetAttribute("name", IIf(String.IsNullOrEmpty(fld.Alias), fld.FldName, fld.Alias))
                        .SetAttribute("dataType", fld.BaseType)
                    End With
                End If
            Next

            If elemTab.HasChildNodes Then
                doc.AppendChild(elemTab)
            End If
        Next

        If doc.HasChildNodes Then
            xmlStr = doc.OuterXml
        End If

        FilterTablesToXml = xmlStr
    End Function

    ''' <summary>
    ''' 将传入的表格集合转化为Xml文件,用于前台设置过滤条件
    ''' </summary>
    ''' <param name="list">查询对象</param>
    ''' <returns>
    ''' 格式：
    ''' <tabs>
    '''     <tab id="" name="" >
    '''         <fld id="" name="" dataType="" dispName="" />
    '''     </tab>
    ''' </tabs>
    ''' </returns>
    ''' <remarks>
    '''     统计清单用这个函数获取过滤字段,
    ''' </remarks>
    Friend Shared Function FilterTablesToXml(ByVal list As ESStdList) As String
        'Init variables
        Dim xmlDoc As New XmlDocument()
        Dim xmlStr As String = ""
        Dim doc As XmlElement = xmlDoc.CreateElement("tabs")
        Dim elemTab As XmlElement
        Dim elemFld As XmlElement

        Dim fldId As Integer
        Dim fld As CESType_ListFld

        elemTab = xmlDoc.CreateElement("tab")
        With elemTab
            .SetAttribute("id", list.Ds.DtId)
            .SetAttribute("name", list.Ds.DtName)
        End With

        ' Every list field becomes a fld, with no filter or hidden check, and it is named by
        ' DispName instead of an alias.
        For fldId = 0 To list.CountListFld - 1
            fld = list.ListFld(fldId)
            elemFld = xmlDoc.CreateElement("fld")
            elemTab.AppendChild(elemFld)
            With elemFld
                .SetAttribute("id", fld.FldId)
                .SetAttribute("name", fld.DispName)
                .SetAttribute("dataType", fld.BaseType)
            End With
        Next

        ' With CountListFld at zero the tab has no children and the result is an empty string.
        If elemTab.HasChildNodes Then
            doc.AppendChild(elemTab)
        End If


        If doc.HasChildNodes Then
            xmlStr = doc.OuterXml
        End If

        FilterTablesToXml = xmlStr
    End Function

    ''' <summary>
    ''' 将传入的表格集合转化为Xml文件,用于前台设置过滤条件
    ''' </summary>
    ''' <param name="obj">表格集合/查询对象/清单对象(ESStdList)</param>
    ''' <returns>
    ''' 格式：
    ''' <tabs>
    '''     <tab id="" name="" >
    '''         <fld id="" name="" dataType="" dispName="" />
    '''     </tab>
    ''' </tabs>
    ''' </returns>
    ''' <remarks></remarks>
    Friend Shared Function FilterTablesToXml(ByVal obj As Object) As String
        FilterTablesToXml = ""

        ' DirectCast gives the argument its static type, so overload resolution picks the typed
        ' version instead of calling this one again. Nothing, or an object of any other type,
        ' leaves the empty string set above.
        If TypeOf obj Is cESQry Then
            FilterTablesToXml = FilterTablesToXml(DirectCast(obj, cESQry))
        ElseIf TypeOf obj Is ESStdList Then
            FilterTablesToXml = FilterTablesToXml(DirectCast(obj, ESStdList))
        ElseIf TypeOf obj Is ESRtTables Then
            FilterTablesToXml = FilterTablesToXml(DirectCast(obj, ESRtTables))
        End If
    End Function

    ''' <summary>
    ''' Six operators map to fixed symbols; every other value reads a resource string at 27519 plus
    ''' the value minus 7. For example, value 7 gives 27519 and value 9 gives 27521.
    ''' </summary>
    Friend Shared Function GetOpName(ByVal opType As CESEnum_CompOp) As String
        Select Case opType
            Case CESEnum_CompOp.OpEqual : Return "="
            Case CESEnum_CompOp.OpNotEqual : Return "<>"
            Case CESEnum_CompOp.OpGT : Return ">"
            Case CESEnum_CompOp.OpGE : Return ">="
            Case CESEnum_CompOp.OpLT : Return "<"
            Case CESEnum_CompOp.OpLE : Return "<="
            Case Else
                Return LoadResString(27519 + opType - 7)
        End Select
    End Function
End Class
End Namespace
