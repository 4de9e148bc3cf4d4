' Wraps repository lookups for departments, roles, users, tables, templates, standards, rules,
' menus and business objects so each caller gets a finished result in one call. Most functions
' build a fresh repository, connect it with the shared g_newConnState, call one getter, and throw
' an Exception carrying the repository's ErrDescription when the getter returns Nothing. Several
' rule getters check ErrNumber instead, and the watermark lookup checks ErrDescription, so each
' error test must match its repository. Choices that depend on the signed-in user read goUser and
' g_oAclRule. DataFilterStr2Object and its two _getNodeAttr helpers turn filter XML into a
' condition object without touching a repository.
Namespace FenvaVex
Module SimpleQry
    Sub debug_log(ByVal s As String)
        ' No dialog is shown: each call appends s and a CRLF to uilog.txt in the
        ' application base directory, and AppendAllText creates the file if it is missing.
        Dim tmpFile = AppDomain.CurrentDomain.BaseDirectory & "uilog.txt"
        IO.File.AppendAllText(tmpFile, s & vbCrLf)
    End Sub

    ''' <summary>
    ''' Looks up a department by its number and returns its Id, with the name and outer flag passed
    ''' back through the ByRef arguments; a missing department raises an exception rather than
    ''' returning 0.
    ''' </summary>
    Function DeptIdByNo(ByVal deptNo As String, Optional ByRef deptName As String = "", Optional ByRef isOuter As Boolean = False) As Integer
        Dim oRepo As New ESDeptRepo
        oRepo.Connect(g_newConnState, "", "")

        Dim oDept = oRepo.GetOne(deptNo)
        If oDept Is Nothing Then
            ' The ByRef outputs are reset before the throw, so a caller that catches the exception
            ' sees an empty name and False instead of stale values.
            DeptIdByNo = 0
            deptName = ""
            isOuter = False
            Throw New Exception(oRepo.ErrDescription)
        End If

        DeptIdByNo = oDept.Id
        deptName = oDept.Name
        isOuter = oDept.IsOuter
    End Function

    ''' <summary>
    ''' Same lookup as DeptIdByNo but keyed by numeric Id and returning only the name; a missing
    ''' department throws.
    ''' </summary>
    Function DeptName(ByVal deptId As Integer) As String
        Dim oRepo As New ESDeptRepo
        oRepo.Connect(g_newConnState, "", "")

        Dim oDept = oRepo.GetOne(deptId)
        If oDept Is Nothing Then
            DeptName = ""
            Throw New Exception(oRepo.ErrDescription)
        End If

        DeptName = oDept.Name
    End Function

    ''' <summary>
    ''' Note the order change: outer goes to GetList first and rootIds second; outer -1 and an empty
    ''' rootIds are the defaults passed when the caller gives neither.
    ''' </summary>
    Function GetDepts(Optional ByVal rootIds As String = "", Optional ByVal outer As Int32 = -1) As ESDepts
        Dim oRepo As New ESDeptRepo
        oRepo.Connect(g_newConnState, "", "")

        GetDepts = oRepo.GetList(outer, rootIds)
        If GetDepts Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function
    ''' <summary>
    ''' Single-argument GetList overload taking a list of department ids as one string.
    ''' </summary>
    Function GetDeptsById(ByVal deptIds As String) As ESDepts
        Dim oRepo As New ESDeptRepo
        oRepo.Connect(g_newConnState, "", "")

        GetDeptsById = oRepo.GetList(deptIds)
        If GetDeptsById Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' The fourth GetList argument is fixed at True for every call through this overload.
    ''' </summary>
    Function GetRoles(Optional ByVal canAssignOnly As Boolean = False, Optional ByVal inDeptIds As String = "", Optional ByVal includeSubDept As Boolean = False) As ESRoles
        Dim oRepo As New ESRoleRepo
        oRepo.Connect(g_newConnState, "", "")

        GetRoles = oRepo.GetList(canAssignOnly, inDeptIds, includeSubDept, True)
        If GetRoles Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' The overload is chosen by argument type, so a single String argument selects this id-list
    ''' version rather than the optional-parameter one.
    ''' </summary>
    Function GetRoles(ByVal roleIds As String) As ESRoles
        Dim oRepo As New ESRoleRepo
        oRepo.Connect(g_newConnState, "", "")

        GetRoles = oRepo.GetList(roleIds)
        If GetRoles Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    Function GetRole(ByVal roleId As Integer) As ESRole
        Dim oRepo As New ESRoleRepo
        oRepo.Connect(g_newConnState, "", "")

        GetRole = oRepo.GetOne(roleId, False)
        If GetRole Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Unlike GetRole, a missing role does not throw: a null result from GetOne is reported as not
    ''' built in.
    ''' </summary>
    Function RoleIsBuiltIn(ByVal roleId As Integer) As Boolean
        Dim oRepo As New ESRoleRepo
        oRepo.Connect(g_newConnState, "", "")

        Dim oRole = oRepo.GetOne(roleId, False)
        If oRole Is Nothing Then
            RoleIsBuiltIn = False
        Else
            RoleIsBuiltIn = oRole.BuiltIn
        End If
    End Function

    Function GetRoleGroups() As ESRoleGroups
        Dim oRepo As New ESRoleGroupRepo
        oRepo.Connect(g_newConnState, "", "")

        GetRoleGroups = New ESRoleGroups

        GetRoleGroups = oRepo.GetList()
        If GetRoleGroups Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    Function GetRoleClasses() As ESRoleClasses
        Dim oRepo As New ESRoleClassRepo
        oRepo.Connect(g_newConnState, "", "")

        GetRoleClasses = New ESRoleClasses
        GetRoleClasses = oRepo.GetList()
        If GetRoleClasses Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Designers are scoped by the current user's Id, DeptId and OrgId read from goUser, so goUser
    ''' must be set before calling.
    ''' </summary>
    Function GetDesigners() As ESUsers
        Dim oRepo As New ESUserRepo
        oRepo.Connect(g_newConnState, "", "")

        GetDesigners = New ESUsers
        GetDesigners = oRepo.GetAllDesigner(goUser.Id, goUser.DeptId, goUser.OrgId)
        If GetDesigners Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Every argument is forwarded to GetList in the same order, followed by a fixed False;
    ''' defaults of 0, -1 and empty strings are passed through unchanged.
    ''' </summary>
    Function GetUsers(Optional ByVal roleName As String = "", _
                      Optional ByVal roleId As Int32 = 0, _
                      Optional ByVal uType As Int32 = -1, _
                      Optional ByVal deptIds As String = "", _
                      Optional ByVal withSubDept As Boolean = False, _
                      Optional ByVal inUserIds As String = "", _
                      Optional ByVal validOnly As Boolean = False, _
                      Optional ByVal mgrId As Integer = 0) As ESUsers

        Dim oRepo As New ESUserRepo
        oRepo.Connect(g_newConnState, "", "")

        GetUsers = New ESUsers
        GetUsers = oRepo.GetList(roleName, roleId, uType, deptIds, withSubDept, inUserIds, validOnly, mgrId, False)
        If GetUsers Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' GetAll is always called with an empty string argument here.
    ''' </summary>
    Function GetDataDomains() As ESDataDomains
        Dim oRepo As New ESDataDomainRepo
        oRepo.Connect(g_newConnState, "", "")

        GetDataDomains = New ESDataDomains
        GetDataDomains = oRepo.GetAll("")

        If GetDataDomains Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Returns the simple field list for the table with the given dtId.
    ''' </summary>
    Function GetSimpleFlds(ByVal dtId As Int32) As ESDBFields
        Dim oRepo As New ESDBFieldRepo
        oRepo.Connect(g_newConnState, "", "")

        GetSimpleFlds = New ESDBFields
        GetSimpleFlds = oRepo.GetAllSimple(dtId)
        If GetSimpleFlds Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function


    ''' <summary>
    ''' get all tables and system fields which have type of qry and can be used by current user
    ''' </summary>
    Function GetTablesForDesigner(ByVal userId As Integer, _
                                  Optional ByVal qry As Boolean = False, _
                                  Optional ByVal rewrite As Boolean = False, _
                                  Optional ByVal map As Boolean = False) As ESDBTables
        ' At least one of the three flags must be set; with all False the function fails before
        ' any connection is made.
        If qry = False And rewrite = False And map = False Then
            Throw New Exception("Error from SimpleQry.GetTablesForDesigner: One of qry/rewrite/map must be true.")
        End If
        ' admin用户并且允许 admin 授权所有
        If g_oAclRule.AdminDesignAll AndAlso goUser.Name.ToLower = "admin" Then
            ' The name is lowered before comparing, so any casing of admin matches; userId 0 is
            ' then passed to the repository in place of the caller's id when AdminDesignAll is on.
            userId = 0
        End If
        Dim oRepo As New ESDBTableRepo
        oRepo.Connect(g_newConnState, "", "")

        GetTablesForDesigner = New ESDBTables
        ' Only one flag is honoured, in the order qry, rewrite, map; for example rewrite=True with
        ' map=True calls GetAllForDesigner_Write and map is ignored.
        If qry Then
            GetTablesForDesigner = oRepo.GetAllForDesigner_Qry(userId, True)
        ElseIf rewrite Then
            GetTablesForDesigner = oRepo.GetAllForDesigner_Write(userId, True)
        ElseIf map Then
            GetTablesForDesigner = oRepo.GetAllForDesigner_Map(userId, True)
        End If

        If GetTablesForDesigner Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Returns the repository's answer directly; no error state is checked, so a failed query
    ''' surfaces only as whatever CheckDtExist returns.
    ''' </summary>
    Function CheckDtExists(ByVal dtName As String) As Boolean
        Dim oRepo As New ESDBTableRepo
        oRepo.Connect(g_newConnState, "", "")

        Return oRepo.CheckDtExist(dtName)
    End Function

    ''' <summary>
    ''' withFlds defaults to True and withRts to False; both are forwarded with the caller's filter.
    ''' </summary>
    Function GetDBTables(ByVal filter As CESType_FilterTable, _
                            Optional ByVal withFlds As Boolean = True, _
                            Optional ByVal withRts As Boolean = False) As ESDBTables
        Dim oRepo As New ESDBTableRepo
        oRepo.Connect(g_newConnState, "", "")

        GetDBTables = New ESDBTables
        GetDBTables = oRepo.GetAll(filter, withFlds, withRts)
        If GetDBTables Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Result comes straight from the repository with no ErrDescription check.
    ''' </summary>
    Function CheckCanUseOpenquery(dts As ESDBTables) As Boolean
        Dim oRepo As New ESDBTableRepo
        oRepo.Connect(g_newConnState, "", "")

        Return oRepo.CheckCanUseOpenquery(dts)
    End Function

    ''' <summary>
    ''' Parses table definitions from the supplied XML through GetAllFromXml with an empty second
    ''' argument and False.
    ''' </summary>
    Function GetCaxTablesFromXml(ByVal caxXml As String) As ESDBTables
        Dim oRepo As New ESDBTableRepo
        oRepo.Connect(g_newConnState, "", "")

        GetCaxTablesFromXml = New ESDBTables
        GetCaxTablesFromXml = oRepo.GetAllFromXml(caxXml, "", False)

        If GetCaxTablesFromXml Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' The class and designer ids are packed into a CESType_FilterDropdown; 0 for either is passed
    ''' through as-is.
    ''' </summary>
    Function GetDropdowns(Optional ByVal classId As Int32 = 0, Optional ByVal designerId As Int32 = 0) As ESStdDropdowns
        Dim oRepo As New ESStdDropdownRepo
        oRepo.Connect(g_newConnState, "", "")

        GetDropdowns = New ESStdDropdowns
        Dim filter As New CESType_FilterDropdown
        filter.ClassId = classId
        filter.DesignerId = designerId
        GetDropdowns = oRepo.GetAll(filter, False)

        If GetDropdowns Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function
    ''' <summary>
    ''' Same filter as GetDropdowns, but GetAll receives an extra True third argument.
    ''' </summary>
    Function GetStdLists(Optional ByVal classId As Int32 = 0, Optional ByVal designerId As Int32 = 0) As ESStdLists
        Dim oRepo As New ESStdListRepo

        oRepo.Connect(g_newConnState, "", "")

        GetStdLists = New ESStdLists

        Dim filter As New CESType_FilterDropdown
        filter.ClassId = classId
        filter.DesignerId = designerId
        GetStdLists = oRepo.GetAll(filter, False, True)

        If GetStdLists Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Converts filter XML into a condition object: the root element's op attribute becomes cond.op
    ''' and each child element becomes one CondList item.
    ''' </summary>
    Function DataFilterStr2Object(ByVal filter As String) As CESType_DataFilterCond
        Dim cond As New CESType_DataFilterCond
        ' An empty string yields a condition with no items and no XML parsing; malformed non-empty
        ' XML makes LoadXml throw.
        If filter = "" Then Return cond
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(filter)
        Dim ele As Xml.XmlElement = xmlDoc.DocumentElement
        cond.op = ele.GetAttribute("op")
        For Each child As Xml.XmlElement In ele.ChildNodes
            Dim item As New CESType_DataFilterCondItem
            ' Attribute names differ from property names: op1 maps to op with "=" as default,
            ' rtTName to TName, rtfName to FName.
            item.op = _getNodeAttr(child, "op1", "=")
            item.TName = _getNodeAttr(child, "rtTName", "")
            item.FName = _getNodeAttr(child, "rtfName", "")
            ' v1 fills v and v2 fills v1, an offset of one that must be kept when adding fields.
            item.v = _getNodeAttr(child, "v1", "")
            item.v1 = _getNodeAttr(child, "v2", "")
            ' The enum defaults make these two calls resolve to the Integer overload of
            ' _getNodeAttr, so a missing or non-numeric value falls back to the enum default.
            item.DateValueType = _getNodeAttr(child, "itemData", CesEnum_FilterDateType.DateAndTime)
            item.BaseType = _getNodeAttr(child, "dataType", CESEnum_BaseType.Long_)
            cond.CondList.Add(item)
        Next
        Return cond
    End Function
    ''' <summary>
    ''' Returns the attribute text when the attribute exists, otherwise dftValue.
    ''' </summary>
    Function _getNodeAttr(ByVal node As Xml.XmlElement, ByVal attrName As String, ByVal dftValue As String) As String
        Dim v As String = dftValue
        ' Presence is tested rather than emptiness, so an attribute written as op1="" returns ""
        ' and not the default "=".
        If Not node.Attributes.GetNamedItem(attrName) Is Nothing Then
            v = node.GetAttribute(attrName)
        End If
        Return v
    End Function
    ''' <summary>
    ''' Integer variant: reads the attribute as text and parses it, falling back to dftValue.
    ''' </summary>
    Function _getNodeAttr(ByVal node As Xml.XmlElement, ByVal attrName As String, ByVal dftValue As Integer) As Integer
        Dim iDft = dftValue.ToString
        Dim v As String = iDft
        If Not node.Attributes.GetNamedItem(attrName) Is Nothing Then
            v = node.GetAttribute(attrName)
        End If
        Dim n As Integer
        ' When the attribute is absent, v holds the default's own text, which parses back to the
        ' same number; a present but unparsable value such as "abc" also ends in dftValue.
        If Integer.TryParse(v, n) Then
            Return n
        End If
        Return dftValue
    End Function

    ''' <summary>
    ''' Adds NotMultiFlds to the usual class and designer filter; withDetail is forwarded and the
    ''' third GetAll argument is fixed at True.
    ''' </summary>
    Function GetStdTrees(Optional ByVal classId As Int32 = 0, Optional ByVal designerId As Int32 = 0, Optional notMultiFlds As Boolean = False, Optional ByVal withDetail As Boolean = False) As ESStdTrees
        Dim oRepo As New ESStdTreeRepo
        oRepo.Connect(g_newConnState, "", "")

        GetStdTrees = New ESStdTrees
        Dim filter As New CESType_FilterDropdown
        filter.ClassId = classId
        filter.DesignerId = designerId
        filter.NotMultiFlds = notMultiFlds
        GetStdTrees = oRepo.GetAll(filter, withDetail, True)

        If GetStdTrees Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Lookup by numeric id; a missing tree throws with the repository's message.
    ''' </summary>
    Function GetTree(ByVal id As Integer) As ESStdTree
        Dim oRepo As New ESStdTreeRepo
        oRepo.Connect(g_newConnState, "", "")

        GetTree = oRepo.GetOne(id)
        If GetTree Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function
    ''' <summary>
    ''' Lookup by name; otherwise identical to the id overload.
    ''' </summary>
    Function GetTree(ByVal name As String) As ESStdTree
        Dim oRepo As New ESStdTreeRepo
        oRepo.Connect(g_newConnState, "", "")

        GetTree = oRepo.GetOne(name)
        If GetTree Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Builds a dropdown filter for fill standards from the type, designer, type list and name.
    ''' </summary>
    Function GetFillStds(Optional ByVal stdType As CESEnum_StdType = Nothing, _
                         Optional ByVal exlcudeThisType As Boolean = False, _
                         Optional ByVal designerId As Int32 = 0, _
                         Optional ByVal stdTypes As String = "", _
                         Optional ByVal stdName As String = "") As ESFillStds

        Dim oRepo As New ESFillStdRepo
        oRepo.Connect(g_newConnState, "", "")

        GetFillStds = New ESFillStds
        Dim filter As New CESType_FilterDropdown
        With filter
            ' Nothing for an enum equals 0, so a stdType of 0 sets no type filter and
            ' exlcudeThisType is then ignored.
            If stdType <> Nothing Then
                .stdType = stdType
                .StdTypeIsExcludeFilter = exlcudeThisType
            End If

            .DesignerId = designerId
            .StdTypes = stdTypes
            .Name = stdName
        End With
        GetFillStds = oRepo.GetAll(filter)

        If GetFillStds Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    Function Get2dBarcodes(Optional ByVal classId As Int32 = 0, Optional ByVal designerId As Int32 = 0) As ESStd2dBarCodes
        Dim oRepo As New ESStd2dBarCodeRepo
        oRepo.Connect(g_newConnState, "", "")

        Get2dBarcodes = New ESStd2dBarCodes
        Dim filter As New CESType_FilterDropdown
        filter.ClassId = classId
        filter.DesignerId = designerId
        Get2dBarcodes = oRepo.GetAll(filter)

        If Get2dBarcodes Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    '20100915 获取选定的一组规则的sql，参见 cRuleSqlClient.vb
    Function GetRuleQrys(ByVal ruleIds As String) As cRuleQrys
        ' Wraps a comma-style id string in a CESType_FilterRule with only Ids set before querying.
        Dim oRepo As New cRuleQryRepo
        oRepo.Connect(g_newConnState, "", "")

        GetRuleQrys = New cRuleQrys
        Dim filter As New CESType_FilterRule
        filter.Ids = ruleIds

        GetRuleQrys = oRepo.GetAll(filter)
        If GetRuleQrys Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function
    Function GetRuleQrys(ByVal filter As CESType_FilterRule, Optional ByVal fromLocalDB As Boolean = False) As cRuleQrys
        Dim oRepo As New cRuleQryRepo
        ' fromLocalDB switches to ConnectLocal using only the db part of g_newConnState; otherwise
        ' the shared connection is used.
        If fromLocalDB Then
            oRepo.ConnectLocal(g_newConnState.db, "")
        Else
            oRepo.Connect(g_newConnState, "", "")
        End If


        GetRuleQrys = New cRuleQrys
        GetRuleQrys = oRepo.GetAll(filter)
        If GetRuleQrys Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Returns rule insert data-table entries matching the filter.
    ''' </summary>
    Function GetRulesMail(filter As CESType_FilterRule) As cRuleInsDTs
        Dim oRepo As New cRuleInsDTRepo
        oRepo.Connect(g_newConnState, "", "")

        GetRulesMail = New cRuleInsDTs
        GetRulesMail = oRepo.GetList(filter)

        If GetRulesMail Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    Function GetRuleInsDTs(ByVal ruleIds As String) As cRuleInsDTs
        Dim oRepo As New cRuleInsDTRepo
        oRepo.Connect(g_newConnState, "", "")

        GetRuleInsDTs = oRepo.GetList(ruleIds)
        ' Failure is detected by ErrNumber rather than a null result, so a Nothing return with
        ' ErrNumber 0 reaches the caller without an exception.
        If oRepo.ErrNumber <> 0 Then Throw New Exception(oRepo.ErrDescription)
    End Function

    Function GetRuleUpds(ByVal ruleIds As String) As cRuleUpds
        Dim oRepo As New cRuleUpdRepo
        oRepo.Connect(g_newConnState, "", "")

        ' Same ErrNumber-based error test as GetRuleInsDTs.
        GetRuleUpds = oRepo.GetList(ruleIds)
        If oRepo.ErrNumber <> 0 Then Throw New Exception(oRepo.ErrDescription)
    End Function
    Function GetRuleDelDetails(ByVal ruleIds As String) As cRuleDelDetails
        Dim oRepo As New cRuleDelDetailRepo
        oRepo.Connect(g_newConnState, "", "")

        ' Same ErrNumber-based error test as GetRuleInsDTs.
        GetRuleDelDetails = oRepo.GetList(ruleIds)
        If oRepo.ErrNumber <> 0 Then Throw New Exception(oRepo.ErrDescription)
    End Function
    Function GetRuleInsDetails(ByVal ruleIds As String) As cRuleInsDetails
        Dim oRepo As New cRuleInsDetailRepo
        oRepo.Connect(g_newConnState, "", "")

        ' Same ErrNumber-based error test; the filter overload below tests for Nothing instead.
        GetRuleInsDetails = oRepo.GetList(ruleIds)
        If oRepo.ErrNumber <> 0 Then Throw New Exception(oRepo.ErrDescription)
    End Function

    Function GetRuleInsDetails(filter As CESType_FilterRule) As cRuleInsDetails
        Dim oRepo As New cRuleInsDetailRepo
        oRepo.Connect(g_newConnState, "", "")

        GetRuleInsDetails = New cRuleInsDetails
        ' Filter-based overload uses GetAll and throws on a null result.
        GetRuleInsDetails = oRepo.GetAll(filter)
        If GetRuleInsDetails Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    Function GetRuleNewCases(ByVal ruleIds As String) As cRuleNewCases
        Dim oRepo As New cRuleNewCaseRepo
        oRepo.Connect(g_newConnState, "", "")

        ' Same ErrNumber-based error test as GetRuleInsDTs.
        GetRuleNewCases = oRepo.GetList(ruleIds)
        If oRepo.ErrNumber <> 0 Then Throw New Exception(oRepo.ErrDescription)
    End Function
    Function GetRuleDelCases(ByVal ruleIds As String) As cRuleDelCases
        Dim oRepo As New cRuleDelCaseRepo
        oRepo.Connect(g_newConnState, "", "")

        ' Same ErrNumber-based error test as GetRuleInsDTs.
        GetRuleDelCases = oRepo.GetList(ruleIds)
        If oRepo.ErrNumber <> 0 Then Throw New Exception(oRepo.ErrDescription)
    End Function

    Function GetRuleNewWords(ByVal ruleIds As String) As cRuleNewWords
        Dim oRepo As New cRuleNewWordRepo
        oRepo.Connect(g_newConnState, "", "")

        ' Same ErrNumber-based error test as GetRuleInsDTs.
        GetRuleNewWords = oRepo.GetList(ruleIds)
        If oRepo.ErrNumber <> 0 Then Throw New Exception(oRepo.ErrDescription)
    End Function

    '20111117里面全是属性，写不复杂，过程就免了，不用包装了
    Function GetNewVersionOfRuleFilter(ByVal filterVB6 As CESType_FilterRule) As CESType_FilterRule
        ' 20111209 add rule type and super rule type
        Dim filter As New CESType_FilterRule
        ' Copies seven properties into a new filter; any other property of filterVB6 is not
        ' carried over and keeps its default in the result.
        With filter
            .Ids = filterVB6.Ids
            .Names = filterVB6.Names
            .Op = filterVB6.Op
            .rtIds = filterVB6.rtIds
            .RuleType = filterVB6.RuleType
            .SuperRuleType = filterVB6.SuperRuleType
            .wftId = filterVB6.wftId
        End With

        Return filter
    End Function

    '20101207
    Function GetRttsFromLocalDB(ByVal rtId As String) As ESRtTables
        ' Reads runtime tables from the local database through ConnectLocal, using the same GetAll
        ' arguments as GetRtts.
        Dim oRepo As New ESRtTableRepo
        oRepo.ConnectLocal(g_newConnState.db, "")

        GetRttsFromLocalDB = New ESRtTables
        GetRttsFromLocalDB = oRepo.GetAll(rtId, True, False, False)
        If GetRttsFromLocalDB Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function
    ''' <summary>
    ''' Same query as GetRttsFromLocalDB but over the shared connection.
    ''' </summary>
    Function GetRtts(ByVal rtId As String) As ESRtTables
        Dim oRepo As New ESRtTableRepo
        oRepo.Connect(g_newConnState, "", "")

        GetRtts = New ESRtTables
        GetRtts = oRepo.GetAll(rtId, True, False, False)
        If GetRtts Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function


    ''' <summary>
    ''' Filter-based overload; GetAll receives True and False after the filter.
    ''' </summary>
    Function GetRtts(ByVal filter As CESType_FilterRtTable) As ESRtTables
        Dim oRepo As New ESRtTableRepo
        oRepo.Connect(g_newConnState, "", "")

        GetRtts = New ESRtTables
        GetRtts = oRepo.GetAll(filter, True, False)
        If GetRtts Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function
    ''' <summary>
    ''' Returns all Word templates with no filtering.
    ''' </summary>
    Function GetWordTmps() As ESTmpWords
        Dim oRepo As New ESTmpWordRepo
        oRepo.Connect(g_newConnState, "", "")

        GetWordTmps = New ESTmpWords
        GetWordTmps = oRepo.GetAll()
        If GetWordTmps Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    Function GetTmps(ByVal designerId As Int32, _
                     Optional ByVal dgn As Boolean = False, _
                     Optional ByVal qry As Boolean = False, _
                     Optional ByVal rewrite As Boolean = False, _
                     Optional ByVal map As Boolean = False, _
                     Optional ByVal simple As Boolean = False, _
                     Optional ByVal withWorkflow As Boolean = False) As cTmps
        Dim oRepo As New cTmpRepo
        oRepo.Connect(g_newConnState, "", "")


        GetTmps = New cTmps
        ' All six flags are forwarded unchanged; unlike GetTablesForDesigner, no flag is required
        ' and no admin override applies.
        GetTmps = oRepo.GetAllForDesigner(designerId, dgn, qry, rewrite, map, simple, withWorkflow)
        If GetTmps Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    Function GetTmps(Optional ByVal withWorkflow As Boolean = False, Optional classId As Integer = 0) As cTmps
        Dim oRepo As New cTmpRepo
        oRepo.Connect(g_newConnState, "", "")

        GetTmps = New cTmps
        ' When withWorkflow is True, classId is not used at all; otherwise it is passed with an
        ' empty string to GetAll.
        If withWorkflow Then
            GetTmps = oRepo.GetAll_WithWorkflow()
        Else
            GetTmps = oRepo.GetAll("", classId)
        End If

        If GetTmps Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function
    ''' <summary>
    ''' Overload resolution separates this from the others by its two leading Int32 arguments; the
    ''' fourth GetAll argument is fixed at False.
    ''' </summary>
    Function GetTmps(ByVal userId As Int32, ByVal agentId As Int32, Optional ByVal canFill As Boolean = True) As cTmps
        Dim oRepo As New cTmpRepo
        oRepo.Connect(g_newConnState, "", "")

        GetTmps = New cTmps
        GetTmps = oRepo.GetAll(userId, agentId, canFill, False)
        If GetTmps Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    Function GetTmpClasses() As ESTmpClasss
        Dim oRepo As New ESTmpClassRepo
        oRepo.Connect(g_newConnState, "", "")

        GetTmpClasses = New ESTmpClasss
        ' GetAll is called with 0 as its argument.
        GetTmpClasses = oRepo.GetAll(0)
        If GetTmpClasses Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Returns the class chain for the given childPath through GetTree.
    ''' </summary>
    Function GetTmpClassTree(ByVal childPath As String) As ESTmpClasss
        Dim oRepo As New ESTmpClassRepo
        oRepo.Connect(g_newConnState, "", "")

        GetTmpClassTree = New ESTmpClasss
        GetTmpClassTree = oRepo.GetTree(childPath)
        If GetTmpClassTree Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    Function GetMenuOfDesigner(ByVal userId As Int32, _
                                    Optional ByVal qry As Boolean = False, _
                                    Optional ByVal rewrite As Boolean = False, _
                               Optional ByVal map As Boolean = False) As cMenus
        ' admin用户并且允许 admin 授权所有
        If g_oAclRule.AdminDesignAll AndAlso goUser.Name.ToLower = "admin" Then
            ' Same admin override as GetTablesForDesigner: userId becomes 0 when AdminDesignAll is
            ' on and the current user name lowers to admin.
            userId = 0
        End If
        Dim oRepo As New cMenuRepo
        oRepo.Connect(g_newConnState, "", "")

        GetMenuOfDesigner = New cMenus
        GetMenuOfDesigner = oRepo.GetAllOfDesigner(userId, qry, rewrite, map)
        If GetMenuOfDesigner Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function
    ' for Menu Qry/ReWrite 2013.6.25
    Function GetAllBOsForDesigner(ByVal opType As Int32, ByVal userId As Int32, ByVal classId As Int32, ParamArray objType() As CESEnum_objType) As cBOs
        Dim filter As CESType_FilterObj
        Dim strObjType As String = ""
        ' Joins the object types as their integer values with commas and no spaces, for example
        ' types valued 3 and 5 give "3,5"; an empty ParamArray gives an empty string.
        For i As Integer = 0 To objType.Length - 1
            If i > 0 Then
                strObjType &= ","
            End If
            strObjType &= CInt(objType(i)).ToString()
        Next
        Dim oRepo As New cBORepo
        oRepo.Connect(g_newConnState, "", "")

        ' The filter's fields are set directly, and classId is stored as rtClassId.
        With filter
            .OpType = opType
            .ObjTypes = strObjType
            .UserId = userId
            .rtClassId = classId
        End With
        GetAllBOsForDesigner = New cBOs
        GetAllBOsForDesigner = oRepo.GetAllForDesigner(filter)
        If GetAllBOsForDesigner Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Takes a ready-made filter and skips the object-type string building.
    ''' </summary>
    Function GetAllBOsForDesigner(ByVal filter As CESType_FilterObj) As cBOs
        Dim oRepo As New cBORepo
        oRepo.Connect(g_newConnState, "", "")

        GetAllBOsForDesigner = New cBOs
        GetAllBOsForDesigner = oRepo.GetAllForDesigner(filter)
        If GetAllBOsForDesigner Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Builds the same filter as GetAllBOsForDesigner but queries GetAll instead of
    ''' GetAllForDesigner.
    ''' </summary>
    Function GetAllBOs(ByVal opType As Int32, ByVal userId As Int32, ByVal classId As Int32, ParamArray objType() As CESEnum_objType) As cBOs
        Dim filter As CESType_FilterObj
        Dim strObjType As String = ""
        For i As Integer = 0 To objType.Length - 1
            If i > 0 Then
                strObjType &= ","
            End If
            strObjType &= CInt(objType(i)).ToString()
        Next
        Dim oRepo As New cBORepo
        oRepo.Connect(g_newConnState, "", "")

        With filter
            .OpType = opType
            .ObjTypes = strObjType
            .UserId = userId
            .rtClassId = classId
        End With
        GetAllBOs = New cBOs
        GetAllBOs = oRepo.GetAll(filter)
        If GetAllBOs Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' 这个方法只用于 assigntmp2.aspx，它是已脱离VB6，该方法以后不再复杂脱离VB6
    ''' </summary>
    Sub AssignTmpAuth2(ByRef rootDeptId As Integer, ByRef sameRoleWithCurrentUser As Boolean)
        ' Reads the ACL rule and derives, through the ByRef arguments, the root department and
        ' whether only the current user's role applies.
        Dim oRepo As New ESGlobalSafeRepo
        oRepo.Connect(g_newConnState, "", "")

        Dim oRule As CESType_AclRule = oRepo.GetAclRule()

        ' This throw happens before the outputs are set, so on failure the caller's variables keep
        ' their incoming values.
        If oRule Is Nothing Then Throw New Exception(oRepo.ErrDescription)

        ' Defaults mean no department restriction (-1) and no role restriction; these stand when
        ' RWScope is 0.
        rootDeptId = -1
        sameRoleWithCurrentUser = False

        If oRule.RWScope = 0 Then Exit Sub

        ' RWDeptSet 1 scopes to the user's department, 2 to the user's organisation; any other
        ' value leaves -1.
        If oRule.RWDeptSet = 1 Then
            rootDeptId = goUser.DeptId
        ElseIf oRule.RWDeptSet = 2 Then
            rootDeptId = goUser.OrgId
        End If

        ' Only RWRoleSet 1 sets the flag; other values keep False.
        If oRule.RWRoleSet = 1 Then
            sameRoleWithCurrentUser = True
        End If
    End Sub

    ''' <summary>
    ''' Delegates to g_oEMnew and reports, rather than throws, any error message it returns.
    ''' </summary>
    Function UseNewVersionOfSaveForm(ByVal rtId As String, _
                                      ByVal wftId As Int32) As Boolean
        Dim errMsg = ""
        UseNewVersionOfSaveForm = False
        UseNewVersionOfSaveForm = g_oEMnew.UseNewVersionOfSaveForm(rtId, wftId, errMsg)
        ' The result is still returned after the message is echoed, so callers cannot tell a
        ' failure from a genuine False.
        If errMsg <> "" Then EchoMsg(errMsg)
    End Function

    Sub DumpSqlite(ByVal flag As String)
    End Sub
    Sub Debug_PromptNewVersion()
        EchoMsg("new version")
    End Sub
    ''' <summary>
    ''' Returns banners for the builtIn value and userId, with userId defaulting to 0.
    ''' </summary>
    Public Function GetBanners(ByVal builtIn As Integer, Optional ByVal userId As Integer = 0) As cESBanners
        Dim banners As New cESBanners
        Dim oRep As New cESBannerRepo
        oRep.Connect(g_newConnState, "", "")

        banners = oRep.GetAll(builtIn, userId)
        ' Error is detected through ErrNumber, not through a null result.
        If oRep.ErrNumber <> 0 Then Throw (New Exception(oRep.ErrDescription))
        Return banners
    End Function

    Function GetAllCAxWriter(docType As CESEnum_CaxDocType) As cRuleCadWriters
        Dim oRepo As New cRuleCadWriterRepo
        ' Connect is called with the connection state alone, without the two empty strings used
        ' elsewhere.
        oRepo.Connect(g_newConnState)

        GetAllCAxWriter = oRepo.GetAll(docType)
        If GetAllCAxWriter Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Returns every data source with no filtering.
    ''' </summary>
    Function GetAllDataSource() As cESDataSources
        Dim oRepo As New ESDataSourceRepo
        oRepo.Connect(g_newConnState, "", "")

        GetAllDataSource = New cESDataSources
        GetAllDataSource = oRepo.GetAll()
        If GetAllDataSource Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' A stdType of Nothing is passed as 0 to GetAll.
    ''' </summary>
    Function GetAllStdClass(Optional ByVal stdType As CESEnum_StdType = Nothing) As ESStdClass
        Dim oRepo As New ESStdClassRepo
        oRepo.Connect(g_newConnState, "", "")
        GetAllStdClass = New ESStdClass
        GetAllStdClass = oRepo.GetAll(stdType)
        If GetAllStdClass Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Takes the standard types as one string; it differs from the enum overload only in parameter
    ''' type.
    ''' </summary>
    Function GetAllStdClass(Optional ByVal stdTypes As String = "") As ESStdClass
        Dim oRepo As New ESStdClassRepo
        oRepo.Connect(g_newConnState, "", "")
        GetAllStdClass = New ESStdClass
        GetAllStdClass = oRepo.GetAll(stdTypes)
        If GetAllStdClass Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function

    ''' <summary>
    ''' Returns all view classes with no filtering.
    ''' </summary>
    Function GetAllViewClass() As ESViewClass
        Dim oRepo As New ESViewClassRepo
        oRepo.Connect(g_newConnState, "", "")
        GetAllViewClass = New ESViewClass
        GetAllViewClass = oRepo.GetAll
        If GetAllViewClass Is Nothing Then Throw New Exception(oRepo.ErrDescription)
    End Function
    Function GetWaterMarking(rtId As String, sheetId As Integer) As ESWaterMarking
        Dim obj As New ESSheetPropRepo
        obj.Connect(g_newConnState, "", "")
        GetWaterMarking = obj.GetWaterMarking(rtId, sheetId)
        ' Error is detected by a non-empty ErrDescription and raised through Err.Raise with number
        ' -1, so callers see a different exception path from the other functions.
        If obj.ErrDescription <> "" Then Err.Raise(-1, , obj.ErrDescription)
    End Function

End Module
End Namespace
