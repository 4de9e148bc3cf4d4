' Collects pairs of a destination field and a source, where the source is either a source field
' name or a literal value, and copies one record's data into destination tables by SQL. InitRt
' picks the source table set for an id and resets state when the id changes. PushFldsPair then
' gathers the pairs. GetSrcFlds reports the referenced source tables and fields as XML. TransData
' resolves each pair through GetFldObj and ESF2XLF to physical table and column names, then
' updates single-row tables in place and inserts rows into Normal tables from an XML buffer. It
' opens a transaction only when the accessor has none.
Imports CLDBCommon, ESCDTParam
Imports System.Runtime.InteropServices
Imports System.Xml

Public Class CVbaPub

    ''' <summary>
    ''' Used only as an element factory; the XML trees built in GetSrcFlds and TransData are never
    ''' appended to the document itself.
    ''' </summary>
    Dim m_oXml As New XmlDocument
    ''' <summary>
    ''' Cache of fields resolved against m_oSrcTabs, keyed "Table.Field"; filled by GetFldObj and
    ''' emptied by Clear.
    ''' </summary>
    Dim m_hFlds As New Generic.Dictionary(Of String, ESRtField)
    ''' <summary>
    ''' Maps each destination field name to the ordered sources pushed for it. An item added with a
    ''' key is a literal value and an item without one is a field name (see PushFldsPair).
    ''' </summary>
    Dim m_hInitFlds As New Generic.Dictionary(Of String, Collection)
    ''' <summary>
    ''' Named parameters set through SetWordParam; WordParam exposes them.
    ''' </summary>
    Dim m_hWordParam As New Generic.Dictionary(Of String, Object)

    Public m_oSrcTabs As ESRtTables

    ''' <summary>
    ''' TransData exits at once while this is False; InitRt and SetWordParam set it, and Clear
    ''' resets it.
    ''' </summary>
    Public m_bHasInitData As Boolean
    Public m_sRtId As String
    Dim m_sConn As String
    Dim m_oDba As IDBAccessor

    Friend Sub Clear()
        Me.m_bHasInitData = False
        Me.m_sRtId = ""
        Me.m_hFlds.Clear()
        Me.m_hInitFlds.Clear()
        Me.m_oSrcTabs = Nothing
        m_hWordParam.Clear()

    End Sub
    Friend Sub Init(ByRef conn As String)
        m_sConn = conn
        m_oDba = DBHelper.CreateDba2Local(m_sConn, "")
    End Sub

    Public Sub New()
        Me.Init(g_newConnState.db)
    End Sub

    ''' <summary>
    ''' State is wiped only when the id differs, so calling again with the same id keeps earlier
    ''' pushed pairs and the field cache. srcTabs is ByRef, so when it is loaded here the caller
    ''' receives the loaded set as well.
    ''' </summary>
    Friend Sub InitRt(ByVal rtId As String, Optional ByRef srcTabs As ESRtTables = Nothing)
        If rtId <> Me.m_sRtId Then
            Clear()
            Me.m_sRtId = rtId
            If srcTabs Is Nothing Then
                Dim o As New ESRtTableRepo
                o.Connect(g_newConnState, "", "")
                srcTabs = o.GetRtTablesOnRt(rtId, True)
            End If

            Me.m_oSrcTabs = srcTabs

        End If


        ' Set even when the id is unchanged, which re-arms TransData without reloading anything.
        Me.m_bHasInitData = True

    End Sub

    ''' <summary>
    ''' Appends srcFld to the collection for destFld, creating the collection on first use. A
    ''' Nothing source is stored as an empty string.
    ''' </summary>
    Friend Sub PushFldsPair(ByVal destFld As String, ByVal srcFld As String, Optional ByVal isValue As Boolean = False)
        '存入fld的名字
        '仅仅按照fld存入，不区分是fldName 还是FldValue. 但是都是字符串。

        If srcFld Is Nothing Then
            srcFld = ""
        End If

        Dim c As Collection
        If m_hInitFlds.ContainsKey(destFld) Then
            c = m_hInitFlds.Item(destFld)
            If isValue Then
                ' A literal gets the key GetHashCode + position - 1, converted to a string. For
                ' example, with hash 500 and two items already present, the new third item gets
                ' key "502". TransData recomputes the same number to tell literals from field
                ' names.
                c.Add(srcFld, c.GetHashCode + c.Count)
            Else
                c.Add(srcFld)
            End If
            m_hInitFlds.Item(destFld) = c

        Else
            c = New Collection

            If isValue Then
                ' First item: Count is 0, so the key is the bare hash, which fits the same hash +
                ' position - 1 rule.
                c.Add(srcFld, c.GetHashCode)
            Else
                c.Add(srcFld)
            End If

            m_hInitFlds.Add(destFld, c)


        End If


    End Sub

    ''' <summary>
    ''' Resolves "Table.Field" or a bare "Field"; a bare name takes the first table in tabs order
    ''' that has it. Results for the source set (m_oSrcTabs) are cached as "Table.Field" until
    ''' Clear, but only qualified names read the cache. Returns Nothing when the table or field is
    ''' missing, and t is then left as passed in.
    ''' </summary>
    Friend Function GetFldObj(ByVal fldName As String, ByRef tabs As ESRtTables, ByRef t As ESRtTable) As ESRtField
        Dim i As Integer, f As ESRtField
        Dim tabName As String = String.Empty
        Dim fName As String = String.Empty
        If InStr(fldName, ".") > 0 Then
            ' The cache is consulted only for qualified names and only when the source table set
            ' is passed. Bare names always walk the tables, though they still add to the cache.
            If tabs Is m_oSrcTabs AndAlso m_hFlds.ContainsKey(fldName) Then
                f = m_hFlds.Item(fldName)
                t = tabs.ItemById(f.RttId)
                Return f
            Else
                ' Only the first two dot-separated parts are used, so "A.B.C" resolves as table A,
                ' field B.
                tabName = Split(fldName, ".")(0)
                fName = Split(fldName, ".")(1)
            End If
        Else
            fName = fldName
        End If

        Dim tab As ESRtTable = Nothing
        f = Nothing

        If Len(tabName) > 0 Then
            If tabs.ContainsKey(tabName) = False Then
                Return Nothing
            Else
                tab = tabs.Item(tabName)
            End If
            If tab.Fields.Exists(fName) = False Then
                Return Nothing
            Else
                f = tab.Fields.Item(fName)
            End If
        Else
            ' Tables are searched by index, so when several tables share a field name the lowest
            ' index wins.
            For i = 0 To tabs.Count - 1
                tab = tabs.Item(i)
                If tab.Fields.Exists(fName) = True Then
                    f = tab.Fields.Item(fName)
                    Exit For
                End If
            Next
        End If
        If f Is Nothing Then
            Return Nothing
        Else
            ' For a bare name, the matched table's name is used so the cache key is still
            ' "Table.Field".
            If tabName = "" Then
                tabName = tab.Name
            End If
            If tabs Is m_oSrcTabs AndAlso m_hFlds.ContainsKey(tabName & "." & fName) = False Then
                m_hFlds.Add(tabName & "." & fName, f)
            End If
            ' t comes from the field's own table id rather than the loop variable, so it is set
            ' the same way for qualified and bare names.
            t = tabs.ItemById(f.RttId)
            Return f


        End If
  

    End Function

    ''' <summary>
    ''' Sheet name is "T" plus the table id, with "_" plus HeadMark for sheet-style tables; the
    ''' field name is "F" plus the field id. For example, table 12 and field 7 give "T12" and "F7",
    ''' or "T12_3" with HeadMark 3. Returns Nothing when the sheet, or the field on it, is absent.
    ''' </summary>
    Friend Function ESF2XLF(ByRef esf As ESRtField, ByVal t As ESRtTable, ByRef xlTabs As XlTables) As XlField
        If esf Is Nothing Then
            Return Nothing
        Else
            Dim desSheet As String = "T" & t.Id
            If t.Style = CESEnum_TabStyle.CESTab_Sheets Then
                desSheet += "_" & esf.HeadMark
            End If
            ' OrElse stops before Item is called on a sheet that does not exist.
            If xlTabs.Exists(desSheet) = False OrElse xlTabs.Item(desSheet).Fields.Exists("F" & esf.Id) = False Then

                Return Nothing
            End If
            Return xlTabs.Item(desSheet).Fields.Item("F" & esf.Id)
        End If
     
    End Function


    ''' <summary>
    ''' 返回xml字符串。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function GetSrcFlds() As String
        ' Returns an empty string, not an empty <rtts/>, when nothing was pushed.
        If m_hInitFlds.Count = 0 Then
            Return ""
        End If
        Dim tParentNode As XmlElement
        tParentNode = m_oXml.CreateElement("rtts")

        Dim i As Integer, j As Integer, f As ESRtField, t As ESRtTable
        Dim c As Collection
        Dim tabNode As XmlElement
        Dim rows As Integer = m_hInitFlds.Count
        Dim fIds As String = ""
        ' Literal values go through the same lookup as field names; only entries that resolve to a
        ' source field add anything to the XML.
        For Each c In m_hInitFlds.Values

            For j = 1 To c.Count
                f = GetFldObj(c(j), m_oSrcTabs, t)
                If f Is Nothing Then

                Else
                    ' Table-style tables list their fields in a comma-separated fid attribute of
                    ' "tableId|fieldId" pairs, e.g. "12|7,12|9". Other styles get one child f
                    ' element per field.
                    If t.Style = CESEnum_TabStyle.Table Then
                        tabNode = PushTNode(t.Id, t.Name, tParentNode)
                        fIds = tabNode.GetAttribute("fid")

                        PubFunc.AppItemToList(t.Id.ToString & "|" & f.Id.ToString, fIds, ",", False)
                        tabNode.SetAttribute("fid", fIds)
                    Else
                        tabNode = PushTNode(t.Id, t.Name, tParentNode)
                        PushFNode(f.Id, f.Name, tabNode)
                    End If
                End If
            Next


        Next

        Return tParentNode.OuterXml
    End Function

    ''' <summary>
    ''' Finds the t element with this numeric id under the parent, or creates it, so each table
    ''' appears once however many of its fields are pushed.
    ''' </summary>
    Private Function PushTNode(ByVal iD As Integer, ByVal name As String, ByRef parentNode As XmlElement) As XmlElement
        Dim result As XmlElement
        result = parentNode.SelectSingleNode("t[@id=" & iD & "]")
        If result Is Nothing Then
            result = m_oXml.CreateElement("t")
            parentNode.AppendChild(result)
            result.SetAttribute("id", iD)
            result.SetAttribute("name", name)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Same find-or-create rule for f elements under a table node, so a field pushed twice is
    ''' listed once.
    ''' </summary>
    Private Sub PushFNode(ByVal iD As Integer, ByVal name As String, ByRef parentNode As XmlElement)
        Dim eFn As XmlElement
        eFn = parentNode.SelectSingleNode("f[@id=" & iD & "]")
        If eFn Is Nothing Then
            eFn = m_oXml.CreateElement("f")
            parentNode.AppendChild(eFn)
            eFn.SetAttribute("id", iD)
            eFn.SetAttribute("name", name)
        End If
    End Sub

    ''' <summary>
    ''' newkk is the key of the destination record and oldkk the key of the source record.
    ''' changedFlds is read and rewritten as "table:col1,col2;table2:col" with the destination
    ''' tables and columns touched here.
    ''' </summary>
    Friend Sub TransData(ByVal newkk As String, ByVal oldkk As String, ByRef destTabs As ESRtTables, ByRef destXlTabs As XlTables, ByRef srcXlTabs As XlTables, ByRef changedFlds As String)
        If Not m_bHasInitData Then
            Exit Sub
        End If

        Dim strS() As String
        Dim sValues As String
        Dim byPar As CLDBCommon.cESParams
        Dim hasBegin As Boolean

        Dim preSql As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer


        Dim destF As ESRtField
        Dim destTab As ESRtTable
        Dim destXlTab As XlTable


        Dim srcF As ESRtField
        Dim srcTab As ESRtTable
        Dim isValue As Boolean
        Dim sVal As Object
        Dim srcFld As String
        Dim srcXlF As XlField = Nothing
        Dim srcXlTab As XlTable = Nothing


        Dim destXlF As XlField = Nothing
        Dim destXlTab1 As XlTable = Nothing
        Dim c As Collection
        Dim ssrs As CLDBCommon.IESRecordset

        Dim valueNode As XmlElement
        Dim tabNode As XmlElement
        Dim fldNode As XmlElement
        Dim destTabName As String
        Dim destFld As String
        Dim nRecordCount As Integer
        Dim curRecordCount As Integer
        Dim usedFId As String
        Dim fId As String
        Dim hasChangedFlds As New Generic.Dictionary(Of String, String)


        byPar = New CLDBCommon.cESParams

        ' Each entry must contain a colon; an entry without one makes Split(...)(1) throw. A table
        ' name repeated in the input makes Dictionary.Add throw.
        If Len(changedFlds) > 0 Then
            strS = Split(changedFlds, ";")
            For i = 0 To UBound(strS)
                hasChangedFlds.Add(Split(strS(i), ":")(0), Split(strS(i), ":")(1))
            Next
        End If

        ' A transaction already open on the accessor is left to its owner; this method commits
        ' only the one it began itself. RollBackTrans undoes either.
        hasBegin = m_oDba.inTrans
        If Not hasBegin Then
            m_oDba.BeginTrans()
        End If

        Dim oldEf As ESRtField = Nothing
        Dim oldevalue As Object = Nothing

        Dim eRoot As XmlElement
        eRoot = m_oXml.CreateElement("Datas")
        For Each destFld In m_hInitFlds.Keys
            If destFld = "" Then
                Continue For
            End If


            ' A destination field that cannot be resolved or has no mapped physical column is
            ' skipped entirely, including the changed-field bookkeeping.
            destF = GetFldObj(destFld, destTabs, destTab)
            destXlF = ESF2XLF(destF, destTab, destXlTabs)

            If destXlF Is Nothing Then
                Continue For
            End If
            destXlTab = destXlF.Parent


            c = m_hInitFlds.Item(destFld)


            For k = 1 To c.Count
                If destXlTab.Style = CESEnum_TabStyle.Table OrElse destXlTab.Style = CESEnum_TabStyle.CESTab_Sheets Then
                    ' A Table-style destination holds one row, so only the last pushed source is
                    ' applied. With three sources, only item 3 is used. Sheet-style destinations
                    ' pass this test but match neither branch below, so nothing is written for
                    ' them.
                    If destXlTab.Style = CESEnum_TabStyle.Table AndAlso k <> c.Count Then
                        Continue For
                    Else

                    End If
                Else


                End If

                ' Rebuilds the key PushFldsPair gave a literal at position k. A match means item k
                ' is a value; otherwise it is a source field name to resolve.
                If c.Contains(c.GetHashCode + k - 1) Then
                    isValue = True
                    oldevalue = c.Item(k)
                    oldEf = Nothing
                Else
                    'FldValue
                    oldEf = GetFldObj(c.Item(k), Me.m_oSrcTabs, srcTab)
                    isValue = False
                    srcXlF = ESF2XLF(oldEf, srcTab, srcXlTabs)
                    If srcXlF Is Nothing Then
                        Continue For
                    End If
                    srcXlTab = srcXlF.Parent
                End If


                If destXlTab.Style = CESEnum_TabStyle.Table Then
                    If isValue Then
                        If oldevalue Is Nothing Then
                            Continue For
                        End If
                        ' An empty literal leaves the destination column unchanged.
                        If CStr(oldevalue).Length > 0 Then
                            preSql = "update " & destXlTab.LocalName & " set " & destXlF.LocalName & "='" & CStr(oldevalue).Replace("'", "''") & "' where kk='" & Replace(newkk, "'", "''") & "' "
                            m_oDba.ExecSql(preSql, byPar, , False)
                        End If
                    Else

                        preSql = "select " & srcXlF.LocalName & " from " & srcXlTab.LocalName & " where kk='" & Replace(oldkk, "'", "''") & "'"

                        ssrs = m_oDba.ExecQuery(preSql, byPar)
                        Using ssrs
                            ' The copy runs only when the source record's first value is
                            ' non-empty, so an empty or blank source does not overwrite the
                            ' destination.
                            If CStr(ssrs.fields(0, "")) <> "" Then


                                ' Copies through a subquery, so the value moves inside the
                                ' database rather than through this code. Placeholders are swapped
                                ' by plain text replacement, with single quotes doubled in the
                                ' keys.
                                preSql = "update @t1 set @f1=(select @f0 from @t0 where kk='@kk0') where kk='@kk1' "
                                preSql = Replace(preSql, "@t1", destXlTab.LocalName)
                                preSql = Replace(preSql, "@f1", destXlF.LocalName)
                                preSql = Replace(preSql, "@kk1", Replace(newkk, "'", "''"))
                                preSql = Replace(preSql, "@t0", srcXlTab.LocalName)
                                preSql = Replace(preSql, "@f0", srcXlF.LocalName)
                                preSql = Replace(preSql, "@kk0", Replace(oldkk, "'", "''"))
                                m_oDba.ExecSql(preSql, byPar, , False)
                            End If
                        End Using

                    End If
                ElseIf destXlTab.Style = CESEnum_TabStyle.Normal Then

                    ' Normal-style destinations are buffered as Datas/Table/Field/Value nodes and
                    ' inserted as rows after all fields are processed. One Table node is kept per
                    ' physical table.
                    tabNode = eRoot.SelectSingleNode("Table[@name='" & destXlTab.LocalName & "']")
                    If tabNode Is Nothing Then
                        tabNode = m_oXml.CreateElement("Table")
                        eRoot.AppendChild(tabNode)
                        tabNode.SetAttribute("name", destXlTab.LocalName)
                        tabNode.SetAttribute("style", destXlTab.Style)
                        tabNode.SetAttribute("recordNum", 0)
                        nRecordCount = 0
                        usedFId = ""
                    Else
                        ' recordNum holds the largest number of values gathered so far for any
                        ' field of this table.
                        nRecordCount = CInt(tabNode.GetAttribute("recordNum"))
                        usedFId = tabNode.GetAttribute("Flds")
                    End If

                    PubFunc.AppItemToList(destXlF.LocalName, usedFId, ",", False)
                    tabNode.SetAttribute("Flds", usedFId)

                    ' Field nodes are keyed by the destination field name as pushed, while the
                    ' Flds attribute lists physical column names. The insert below pairs the two
                    ' by order of first appearance.
                    fldNode = tabNode.SelectSingleNode("Field[@name='" & destFld & "']")
                    If fldNode Is Nothing Then
                        fldNode = m_oXml.CreateElement("Field")
                        tabNode.AppendChild(fldNode)
                        fldNode.SetAttribute("name", destFld)
                        j = 0
                    Else
                        ' j continues from the values this field already has, so several sources
                        ' for one field stack into consecutive row numbers.
                        j = fldNode.ChildNodes.Count
                    End If
                    If isValue Then

                        valueNode = m_oXml.CreateElement("Value")
                        fldNode.AppendChild(valueNode)
                        ' A literal adds exactly one value, numbered i = j + 1.
                        valueNode.SetAttribute("v", IIf(oldevalue Is Nothing OrElse oldevalue = "", "", oldevalue))
                        valueNode.SetAttribute("i", j + 1)
                        j += 1
                    Else
                        preSql = "select " & srcXlF.LocalName & " from " & srcXlTab.LocalName & " where kk='" & Replace(oldkk, "'", "''") & "'"


                        ssrs = m_oDba.ExecQuery(preSql, byPar)
                        Using ssrs
                            ' Every source row becomes one value. For example, three rows give i =
                            ' j+1 to j+3, and j advances by 3.
                            If Not ssrs.eof AndAlso ssrs.rowCount > 0 Then
                                For i = 1 To ssrs.rowCount
                                    valueNode = m_oXml.CreateElement("Value")
                                    fldNode.AppendChild(valueNode)
                                    valueNode.SetAttribute("v", ssrs.fields(0, ""))
                                    valueNode.SetAttribute("i", j + i)
                                    ssrs.MoveNext()
                                Next
                                j += ssrs.rowCount
                            End If
                        End Using


                    End If

                    ' Example: field A copies 3 rows and field B gets one literal, so recordNum
                    ' becomes 3. Rows 1 to 3 are inserted, and B has a value only in row 1.
                    If nRecordCount < j Then

                        tabNode.SetAttribute("recordNum", j)

                    End If

                End If

            Next

            ' Every resolved non-sheet destination column is recorded as changed, even when its
            ' sources wrote nothing.
            If destXlTab.Style <> CESEnum_TabStyle.CESTab_Sheets Then

                destTabName = destXlTab.LocalName
                If hasChangedFlds.ContainsKey(destTabName) Then
                    fId = hasChangedFlds.Item(destTabName)
                    PubFunc.AppItemToList(destXlF.LocalName, fId, ",", False)
                    hasChangedFlds.Item(destTabName) = fId
                Else
                    hasChangedFlds.Add(destTabName, destXlF.LocalName)
                End If
            End If

        Next

        ' changedFlds keeps its incoming text when there is nothing to record.
        If hasChangedFlds.Count > 0 Then
            changedFlds = JoinHash(hasChangedFlds, ";", ":", True)
        End If

        ' With nothing buffered, the own transaction is committed here. The insert loop then has
        ' no nodes, and the later inTrans check does not commit a second time.
        If eRoot.HasChildNodes = False Then
            If Not hasBegin AndAlso m_oDba.inTrans Then
                m_oDba.CommitTrans()
            End If
        End If

        For Each tabNode In eRoot.ChildNodes
            nRecordCount = CInt(tabNode.GetAttribute("recordNum"))

            ' The column list is the table's Flds attribute plus kk and rn. The record key and the
            ' row number are appended to every row.
            preSql = "insert into " & tabNode.GetAttribute("name") & "(" & tabNode.GetAttribute("Flds") & ",kk,rn)"
            For j = 1 To nRecordCount
                sValues = ""
                For Each fldNode In tabNode.ChildNodes
                    ' A field with fewer values than recordNum contributes '' to the rows it
                    ' lacks.
                    valueNode = fldNode.SelectSingleNode("Value[@i='" & j & "']")
                    If valueNode Is Nothing Then
                        sVal = ""
                    Else
                        sVal = valueNode.GetAttribute("v")
                    End If
                    PubFunc.AppItemToList("'" & Replace(CStr(sVal), "'", "''") & "'", sValues, ",", True)
                Next


                sValues &= ",'" & Replace(newkk, "'", "''") & "'," & j
                m_oDba.ExecSql(preSql & " values(" & sValues & ")", byPar, , False)

            Next

        Next

        ' Commits only a transaction this call began and that is still open.
        If Not hasBegin AndAlso m_oDba.inTrans Then
            m_oDba.CommitTrans()
        End If

    End Sub

    ''' <summary>
    ''' Rolls back whatever transaction the accessor has open, whether TransData began it or a
    ''' caller did.
    ''' </summary>
    Friend Sub RollBackTrans()
        If m_oDba.inTrans Then

            m_oDba.RollbackTrans()
        End If
    End Sub

    ''' <summary>
    ''' Adds or replaces the parameter and marks the object as holding data, so TransData will run
    ''' even when InitRt was never called.
    ''' </summary>
    Friend Sub SetWordParam(ByVal paramName As String, ByVal v As Object)
        If m_hWordParam.ContainsKey(paramName) Then
            m_hWordParam.Item(paramName) = v
        Else
            m_hWordParam.Add(paramName, v)
        End If
        m_bHasInitData = True
    End Sub
    ''' <summary>
    ''' Returns the live dictionary, not a copy, and only when data is marked and at least one
    ''' parameter exists; otherwise Nothing.
    ''' </summary>
    Friend Function WordParam() As Generic.Dictionary(Of String, Object)
        Return IIf(Me.m_bHasInitData AndAlso m_hWordParam.Count > 0, m_hWordParam, Nothing)
    End Function
End Class
