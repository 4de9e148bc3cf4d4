Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' A form being filled: a copy of its template's workbook in the session's folder KK, the record
''' RcId it shows, the work item it belongs to, and its tables as they stand on the sheets
''' (XlTables). Its data is read from and written to the tables' real tables, one row a table (a table by
''' row or by column a row each of its records, numbered) keyed by the record id.
''' </summary>
Public Class XlCaseBook
    Inherits XlBook

    ' The record and its workflow.
    Public KK As String = ""
    Public RcId As String = ""
    Public WiId As String = ""
    Public WftId As Integer
    Public WftName As String = ""
    Public PiId As String = ""
    Public BannerId As Integer = -1
    Public IsReadonly As Boolean
    Public WiIsReadOnly As Boolean
    Public WiIsTempSaved As Boolean
    Public IsFirst As Boolean
    Public IsCaxForm As Boolean
    Public LogoutAfterCommit As Boolean
    Public SaveRetData As Boolean
    Public CanUpd As Boolean
    Public CanRedo As Boolean
    Public CanUnprotect As Boolean
    Public ManualUnProtected As Boolean
    Public EnableShareDoc As Boolean
    Public LockSyncData As Boolean
    Public QryOnly As Boolean
    Public SaveLocal As Boolean
    Public LocalFileName As String = ""
    Public NextWftsUsers As String = ""
    Public OpenTime As Date
    ''' <summary>The values of the record as stored, by field id, when the form opened.</summary>
    Public VInDb As Object
    Public m_oCaxCaller As Object

    ' The template: its definition, properties, rules and operation groups.
    Public Tmp As cTmp
    Public TmpProp As New cTmpProp
    Public AllRules As New List(Of cRuleBase)
    Public RuleQrys As New List(Of Object)
    Public RuleUpdsManualExec As New List(Of Object)
    Public OpGrps As New List(Of cTmpOpGroup)
    Public RuleAgent As Object
    Public CanPrint As Boolean = True
    Public PrtEnabled As Boolean = True
    Public CanDeleteDetails As Boolean = True
    Public CanAutoSaveAfterFill As Boolean

    ' Where the user is: the table, field, cells and value of the selection.
    Public ActT As XlTable
    Public ActF As XlField
    Public ActV As Object
    Public ActiveRng As New XlRng

    ' Timed queries and timed saves.
    Public ExecTime As Date
    Public ExecTimeTimingSave As Date
    Public HasExecTime As Boolean
    Public HasExecTimingSave As Boolean
    ''' <summary>The rules set to 定时执行: each as Rule_Get reads it (by its id), its next run, and those whose start condition held.</summary>
    Private ReadOnly m_oTimeRule As New Dictionary(Of String, Object)
    Private ReadOnly m_oTimeNext As New Dictionary(Of String, Date)
    Private ReadOnly m_oTimeStarted As New HashSet(Of String)

    ' Changes other sessions made to a shared record, kept until applied.
    ''' <summary>The data packages other sessions saved, one a line.</summary>
    Public UpdStack As String = ""
    Public HasUpdStackPicsOrLinks As Boolean

    Private m_bChanged As Boolean
    Private m_oPrtPropRoot As Xml.XmlNode
    Private m_iPrintTimes As Integer
    Private m_bEventsOff As Boolean
    Private m_bLocalTabs As Boolean
    ''' <summary>Whether the template has a workflow: its rules then run only at the tasks they name.</summary>
    Private m_bHasWf As Boolean
    ''' <summary>Whether the rules read the record as stored rather than the form's cells (Rule_GetRepVar).</summary>
    Private m_bStoredVals As Boolean

    Public Sub New()
        BookType = CESEnum_BookType.BkCase
    End Sub

    ''' <summary>A book on template rtId with its tables, for printing a template as a form.</summary>
    Public Sub New(ByVal localConn As String, ByVal oOperator As Object, ByVal rtId As String, ByVal tables As ESRtTables)
        Me.New()
        Conn = localConn : ESClient10Operator = oOperator : Me.RtId = rtId : Me.Tables = tables
        InitTables_()
    End Sub

    Private ReadOnly Property Book As Excel.Workbook
        Get
            ' By its full name: records of one template open in books of the same name.
            Return modAddin.m_oXl.Workbooks.Cast(Of Excel.Workbook)().First(Function(b) String.Equals(b.FullName, FullName, StringComparison.OrdinalIgnoreCase))
        End Get
    End Property

    Private Function Sheet(ByVal sheetIdx As Integer) As Excel.Worksheet
        Return CType(Book.Worksheets(sheetIdx), Excel.Worksheet)
    End Function

    Private Sub SetErr(ByVal num As Integer, ByVal desc As String)
        ErrNumber = num : ErrDescription = desc
    End Sub

#Region "template"
    ''' <summary>The template's name, from the template store.</summary>
    Public Function GetRtName() As String
        Return GetRtName(RtId, Conn)
    End Function

    Public Shared Function GetRtName(ByVal rtId As String, ByVal localConn As String) As String
        Dim oRepo As New cTmpRepo
        oRepo.Connect(g_newConnState)
        Dim t As cTmp = oRepo.GetOne(rtId, CESEnum_KeyName.RtId, False)
        Return If(t Is Nothing, "", t.Name)
    End Function

    ''' <summary>
    ''' Builds XlTables from the template's tables: a table a sheet ("T" &amp; id) with its fields
    ''' ("F" &amp; field id) in the cells the template gives them.
    ''' </summary>
    Public Function InitTables_() As Boolean
        Try
            If Tables Is Nothing OrElse Tables.Count = 0 Then Init(Conn, ESClient10Operator)
            If ErrNumber <> 0 Then Return False
            For Each t As ESRtTable In Tables
                Dim xt As New XlTable With {.TabId = t.Id, .LocalName = "T" & t.Id, .Style = t.Style, .SheetId = t.SheetId,
                                            .ExtDownward = t.ExtDownward, .ExtRightward = t.ExtRightward}
                For Each f As ESRtField In t.Fields
                    If f.Rf = 0 Then Continue For
                    Dim xf As New XlField With {.FldId = f.Id, .FldName = f.Name, .LocalName = f.Name, .Parent = xt, .BaseType = f.BaseType,
                                                .isHidden = f.Hidden, .StdType = f.StdType, .stdName = f.StdName, .MergeDependFld = f.MergeDependFld}
                    ' The field's standards: a tree or list standard pops up over its cells (the control types' numbers are the kinds').
                    xf.m_oFldStdList = f.FldStdList
                    ' A picture field is filled by 附加图片 and a link field by 添加超链接 (the control types the menu state and ShowPic read).
                    If f.BaseType = CESEnum_BaseType.Pic OrElse f.BaseType = CESEnum_BaseType.Link Then xf.CtlType = If(f.BaseType = CESEnum_BaseType.Pic, CESxlEnum_ctlType.ctlPicture, CESxlEnum_ctlType.ctlAddLink)
                    If f.FldStdList.Count > 0 Then
                        With f.FldStdList(0)
                            If .StdType = CESEnum_StdType.stdTypeTree OrElse .StdType = CESEnum_StdType.stdTypeListView Then xf.CtlType = CType(.StdType, CESxlEnum_ctlType)
                            xf.StdFilter = If(.StdFilter, .StdFilterSpec, "") : xf.StdFilterSpec = .StdFilterSpec : xf.StdMia = .StdMia OrElse .BarcodeMia : xf.filterNoMatch = .FilterNoMatch
                            xf.listGrpSpec = .ListGrpSpec : xf.ListFill = .ListFill : xf.multiSel = .MultiSel : xf.TreeSeparateFill = .TreeSeparateFill
                            xf.treeRtnType = .TreeRtnType : xf.CheckDescendant = .CheckDescendant : xf.SortByNode = .SortByNode
                        End With
                    End If
                    xf.Rng0.SetRng(f.Rf, f.Cf, f.Rt, f.Ct, t.SheetId)
                    xf.Rng.SetRng(f.Rf, f.Cf, f.Rt, f.Ct, t.SheetId)
                    xt.Fields.Add(xf, "F" & f.Id)
                    If xt.Fields.Count = 1 Then
                        xt.Rng0.SetRng(f.Rf, f.Cf, f.Rt, f.Ct, t.SheetId)
                    Else
                        With xt.Rng0
                            .SetRng(Math.Min(.r1, f.Rf), Math.Min(.c1, f.Cf), Math.Max(.r2, f.Rt), Math.Max(.c2, f.Ct), t.SheetId)
                        End With
                    End If
                Next
                xt.Rng.SetRng(xt.Rng0.r1, xt.Rng0.c1, xt.Rng0.r2, xt.Rng0.c2, t.SheetId)
                ' A table by row repeats its fields' cells down RecNum rows (row x of a field at Rng.r1 + x), one by column across RecNum columns.
                If xt.Style = CESEnum_TabStyle.Row Then xt.RecNum = xt.Rng0.r2 - xt.Rng0.r1 + 1
                If xt.Style = CESEnum_TabStyle.Col Then xt.RecNum = xt.Rng0.c2 - xt.Rng0.c1 + 1
                If Not XlTables.Exists(xt.LocalName) Then XlTables.Add(xt, xt.LocalName)
            Next
            Return True
        Catch ex As Exception
            SetErr(-1, ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Reads the template's definition and properties.</summary>
    Public Sub InitTmpProp()
        Dim oRepo As New cTmpRepo
        oRepo.Connect(g_newConnState)
        Tmp = oRepo.GetOne(RtId, CESEnum_KeyName.RtId, False)
        If Tmp IsNot Nothing Then TmpProp = Tmp.Prop
    End Sub

    ''' <summary>
    ''' Loads the template's rules: AllRules all of them in their order, RuleQrys and RuleUpdsManualExec the fetch
    ''' and write-back rules the bar's 运算规则 offers (run by hand at the form's task, RuleAt; not those run only by
    ''' VBA or an operation group); RuleAgent runs them on the form's values.
    ''' </summary>
    Public Sub InitForRule()
        AllRules.Clear() : RuleQrys.Clear() : RuleUpdsManualExec.Clear()
        Dim repo As New cRuleBaseRepo, wf As New cWorkflowRepo
        repo.Connect(g_newConnState) : wf.Connect(g_newConnState)
        AllRules.AddRange(repo.GetAll(New CESType_FilterRule With {.rtIds = RtId}))
        m_bHasWf = wf.HasWorkflow(RtId)
        RuleQrys.AddRange(AllRules.Where(Function(r) RuleAt(r, True, enumRuleOP.enumRule_Change_manualApply) AndAlso Not r.AppVBA))
        RuleUpdsManualExec.AddRange(AllRules.Where(Function(r) RuleAt(r, False, Enum_RuleOp.RuleOpApp) AndAlso Not r.AppVBA))
        Dim agent As New cRuleAgent
        agent.Connect(g_newConnState)
        agent.InitForApp(RtId, g_newConnState.loginInfo.userId, RcId, KK, WiId, Tables, Nothing)
        RuleAgent = agent
    End Sub

    ''' <summary>The template's operation groups, each with its rules.</summary>
    Public Sub InitOpGrps()
        Dim repo As New cTmpOpGroupRepo
        repo.Connect(g_newConnState)
        OpGrps = repo.GetAll(RtId, 0)
    End Sub

    ''' <summary>What the user may do with the record: nothing but read it when the form is read-only; 本地保存 with the
    ''' template's right SaveLocal given to the user, a role of his or everyone (ES_BOAci).</summary>
    Public Sub GetAcl()
        CanDeleteDetails = Not (IsReadonly OrElse WiIsReadOnly)
        CanPrint = True
        Dim users As New ESUserRepo
        users.Connect(g_newConnState)
        Dim u As ESUser = users.GetUserAuth(g_newConnState.loginInfo.userId)
        SaveLocal = u IsNot Nothing AndAlso Tmp IsNot Nothing AndAlso u.AuthList.Exists(Function(a) a.ObjId = Tmp.ObjId AndAlso a.SaveLocal)
    End Sub

    ''' <summary>Whether a new record may be made from the book (its template is known).</summary>
    Public Function Create() As Boolean
        Return RtId <> "" AndAlso Not IsReadonly
    End Function

    Public Function HasRule_manualApp() As Boolean
        Return RuleQrys.Count > 0 OrElse RuleUpdsManualExec.Count > 0
    End Function

    Public Function HasNoClearFld() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Runs the rules with ids in ruleIds (comma-separated; their names when byName, as the macro ExecQuery names them), in that order: a fetch rule fills the first row it gets
    ''' into the fields of its fills, an update, insert-detail or delete-detail rule writes its table, a new- or
    ''' delete-record rule makes or deletes records of its template, a stored-procedure rule calls its procedure
    ''' (Rule_ApplyProc), a WebApi rule sends its request; a rule set to 停用 or whose condition (ExecConSpec)
    ''' does not hold is passed over. A rule that is not the template's, is of another kind or fails raises its error.
    ''' </summary>
    Public Function Rule_Apply(ByVal ruleIds As String, Optional ByVal byName As Boolean = False, Optional ByVal x2 As Boolean = False, Optional ByVal x3 As Boolean = False,
                               Optional ByVal x4 As Object = Nothing, Optional ByVal x5 As Object = Nothing, Optional ByVal x6 As String = "", Optional ByVal x7 As Object = Nothing,
                               Optional ByVal x8 As String = "", Optional ByVal x9 As Boolean = False) As Boolean
        Dim agent As cRuleAgent = RuleAgent
        For Each key As String In ruleIds.Split(","c)
            If key = "" Then Continue For
            Dim rule As cRuleBase = AllRules.Find(Function(r) If(byName, r.RuleName, r.RuleId) = key)
            If rule Is Nothing Then Err.Raise(-1, , "表间公式不存在: " & key)
            If rule.IsStopped() Then Continue For   ' 停用: it never runs
            Dim id As String = rule.RuleId
            If Not CondHolds(agent, rule.ExecConSpec) Then Continue For
            Dim ok As Boolean
            Select Case rule.RuleType
                Case Enum_RuleType.eRuleQry
                    Dim q As cRuleQry = Rule_Get(New cRuleQryRepo, id)
                    ok = Rule_ApplyQry(agent, q)
                Case Enum_RuleType.eRuleUpd
                    Dim u As cRuleUpd = Rule_Get(New cRuleUpdRepo, id)
                    Rule_GetRepVar(agent.getRepVar(u.UpdSpec & " " & u.FilterCond), 0, False, Nothing, False)
                    ok = agent.ApplyUpd(u, KK)
                Case Enum_RuleType.eRuleInsDetail
                    Dim d As cRuleInsDetail = Rule_Get(New cRuleInsDetailRepo, id)
                    Rule_GetRepVar(agent.getRepVar(d.FldSpec & " " & d.FilterCond), 0, False, Nothing, False)
                    ok = agent.ApplyInsDetail(d, KK)
                Case Enum_RuleType.eRuleDelDetail
                    Dim d As cRuleDelDetail = Rule_Get(New cRuleDelDetailRepo, id)
                    Rule_GetRepVar(agent.getRepVar(d.FilterCond), 0, False, Nothing, False)
                    ok = agent.ApplyDelDetail(d, KK)
                Case Enum_RuleType.eRuleNewCase
                    Dim n As cRuleNewCase = Rule_Get(New cRuleNewCaseRepo, id)
                    Rule_GetRepVar(agent.getRepVar(n.FldSpec), 0, False, Nothing, False)
                    ok = agent.ApplyNewCase(n, KK)
                Case Enum_RuleType.eRuleDelCase
                    Dim c As cRuleDelCase = Rule_Get(New cRuleDelCaseRepo, id)
                    Rule_GetRepVar(agent.getRepVar(c.FilterCond), 0, False, Nothing, False)
                    ok = agent.ApplyDelCase(c, KK)
                Case Enum_RuleType.eRuleProcedureQry, Enum_RuleType.eRuleProcedureExec
                    ok = Rule_ApplyProc(agent, Rule_Get(New cRuleProceduresRepo, id))
                Case Enum_RuleType.eRuleWebApiReader
                    ok = Rule_ApplyWebApiReader(agent, Rule_Get(New cRuleWebApiReaderRepo, id))
                Case Enum_RuleType.eRuleWebApiWriter
                    ok = Rule_ApplyWebApiWriter(agent, Rule_Get(New cRuleWebApiWriterRepo, id))
                Case Else
                    Err.Raise(-1, , "表单上不运行此类公式: " & rule.RuleName)
            End Select
            If Not ok Then Err.Raise(agent.ErrNumber, , agent.ErrDescription)
        Next
        Return True
    End Function

    ''' <summary>Whether rule r is of the kind (fetch, else write-back) and runs at time op (a code of that kind's) at the form's task.</summary>
    Private Function RuleAt(ByVal r As cRuleBase, ByVal fetch As Boolean, ByVal op As Integer) As Boolean
        Return r.IsFetch() = fetch AndAlso r.RunsAt(op, WftId, m_bHasWf)
    End Function

    ''' <summary>
    ''' The ids of the rules pick chooses, in the template's order, as Rule_Apply takes them; message, mail, SMS and Word
    ''' rules, which the form does not run (Rule_Apply stops on them), are passed over at their times.
    ''' </summary>
    Private Function RuleIdsWhere(ByVal pick As Func(Of cRuleBase, Boolean)) As String
        Dim notOnForm() As Integer = {Enum_RuleType.eRuleSms, Enum_RuleType.eRuleMail, Enum_RuleType.eRuleMessage, Enum_RuleType.eRuleNewWord}
        Return String.Join(",", AllRules.Where(pick).Where(Function(r) Not notOnForm.Contains(r.RuleType)).Select(Function(r) r.RuleId))
    End Function

    ''' <summary>Runs the rules pick chooses (Rule_Apply, in their order); False with the error of the first that fails.</summary>
    Private Function Rule_ApplyWhere(ByVal pick As Func(Of cRuleBase, Boolean)) As Boolean
        Try
            Return Rule_Apply(RuleIdsWhere(pick))
        Catch ex As Exception
            SetErr(Err.Number, ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Rule ruleId as the repository of its kind reads it; the repository's error is raised when it can't be read.</summary>
    Private Function Rule_Get(ByVal repo As Object, ByVal ruleId As String) As Object
        repo.Connect(g_newConnState)
        Dim r As Object = repo.GetOne(ruleId)
        If r Is Nothing Then Err.Raise(repo.ErrNumber, , repo.ErrDescription)
        Return r
    End Function

    ''' <summary>Whether condition cond ("": none, it holds) holds on the form's values; its error is raised.</summary>
    Private Function CondHolds(ByVal agent As cRuleAgent, ByVal cond As String) As Boolean
        If cond = "" Then Return True
        Rule_GetRepVar(agent.getRepVar(cond), 0, False, Nothing, False)
        If agent.AnswerIsTrue(cond, RtId, RcId, KK, WiId) Then Return True
        If agent.ErrNumber <> 0 Then Err.Raise(agent.ErrNumber, , agent.ErrDescription)
        Return False
    End Function

    ''' <summary>
    ''' Each field a fill of items names (locked ones are left) takes the value value gives for that fill (null: empty): in its row x
    ''' (row x of a table by row, column x of one by column; one-row tables their row).
    ''' </summary>
    Private Sub FillFlds(ByVal items As IEnumerable(Of ESRuleQry_FillItem), ByVal value As Func(Of ESRuleQry_FillItem, Object), Optional ByVal x As Integer = 0)
        For Each it As ESRuleQry_FillItem In items
            Dim f As XlField = XlTables.GetFld(it.RtfIdDest)
            If f Is Nothing OrElse f.isLock Then Continue For
            Dim v As Object = value(it)
            If TypeOf v Is DBNull Then v = Nothing
            ' A date goes in as a date (Value), so that the cell shows it as one.
            CType(Sheet(f.Rng.sheetIdx).Cells(RowOf(f.Parent, f, x), ColOf(f.Parent, f, x)), Excel.Range).Value = v
        Next
        m_bChanged = True
    End Sub

    ''' <summary>
    ''' Runs fetch rule q: the first row it gets goes into the fields its fills name (locked ones are left); a table by row or by column
    ''' takes a row each of the rows it gets, rows inserted (as CopyData does) when the form has fewer and the table extends.
    ''' </summary>
    Private Function Rule_ApplyQry(ByVal agent As cRuleAgent, ByVal q As cRuleQry) As Boolean
        Rule_GetRepVar(agent.getRepVar(q.RuleSpec), 0, False, Nothing, False)
        Using rs As IESRecordset = agent.ApplySimple(q.RuleSpec, CESRunRuleType.Fill, 1, RcId, WiId, RtId, KK, Tables)
            If rs Is Nothing Then Return False
            If rs.eof Then Return True
            For Each g In q.FillManner.Items.Where(Function(it) XlTables.GetFld(it.RtfIdDest) IsNot Nothing).GroupBy(Function(it) XlTables.GetFld(it.RtfIdDest).Parent)
                Dim tab As XlTable = g.Key, n As Integer = 1
                If IsRepeating(tab) Then
                    If rs.rowCount > tab.RecNum AndAlso (tab.ExtDownward OrElse tab.ExtRightward) Then
                        InsertRow(tab.Style, tab.SheetId, If(tab.Style = CESEnum_TabStyle.Row, tab.Rng.r2, tab.Rng.c2) - 1, rs.rowCount - tab.RecNum, tab)
                    End If
                    n = Math.Min(rs.rowCount, tab.RecNum)
                End If
                rs.MoveFirst()
                For x As Integer = 0 To n - 1
                    FillFlds(g, Function(it) rs.get_fields(it.FldName), x)
                    rs.MoveNext()
                Next
            Next
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Runs stored-procedure formula p as a macro's procedure call does (cESM.ExecProcedure, or getByDBFunction for a
    ''' function): each parameter takes the value of its expression on the form (none: null). A fetch formula
    ''' (eRuleProcedureQry) then fills the form: an output parameter's value the field of its fill, the first row the
    ''' procedure gives (a function's value) the fields of its fills; locked fields are left. One whose condition
    ''' (ExecCond) does not hold is passed over; the database's error is raised.
    ''' </summary>
    Private Function Rule_ApplyProc(ByVal agent As cRuleAgent, ByVal p As cRuleProcedure) As Boolean
        If Not CondHolds(agent, p.ExecCond) Then Return True
        Dim args(p.ParamSet.Count - 1) As Object
        For i As Integer = 0 To p.ParamSet.Count - 1
            args(i) = DBNull.Value
            If p.ParamSet(i).InputExpr = "" Then Continue For
            Rule_GetRepVar(agent.getRepVar(p.ParamSet(i).InputExpr), 0, False, Nothing, False)
            Using v As IESRecordset = agent.ApplySimple(p.ParamSet(i).InputExpr, CESRunRuleType.Fill, 1, RcId, WiId, RtId, KK, Tables)
                If v Is Nothing Then Return False
                If Not v.eof Then args(i) = v.get_fields(0)
            End Using
        Next
        Dim isQry As Boolean = p.RuleType = Enum_RuleType.eRuleProcedureQry, isFunc As Boolean = p.SqlObjectInfo.Type = "FUNCTION"
        Dim rs As IESRecordset = Nothing
        If Not If(isFunc, g_oEMnew.getByDBFunction(p.SqlObjectInfo.Name, rs, args),
                  g_oEMnew.ExecProcedure(p.SqlObjectInfo.Name, If(isQry, 1, 2), rs, args)) Then Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
        If Not isQry Then Return True
        Using rs
            FillFlds(p.ParamSet.Where(Function(x) x.IsOutput AndAlso x.FillItem.RtfIdDest > 0).Select(Function(x) x.FillItem),
                     Function(it) args(p.ParamSet.FindIndex(Function(x) x.FillItem Is it)))
            If rs IsNot Nothing AndAlso Not rs.eof Then FillFlds(p.FillManner.Items, Function(it) If(isFunc, rs.get_fields(0), rs.get_fields(it.Expr)))
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Runs WebApi reader r when its condition (ExecCondition) holds: its WebApi gets the form's values that FillMannerReq maps,
    ''' and the fields of its FillManner take the values of the response's fields their sources name (the first row; locked ones are left).
    ''' </summary>
    Private Function Rule_ApplyWebApiReader(ByVal agent As cRuleAgent, ByVal r As cRuleWebApiReader) As Boolean
        Dim api As ESWebApi = Nothing
        Dim resp As Object = Rule_WebApiSend(agent, r.WebApiIdDest, r.FillMannerReq, r.ExecCondition, api)
        If resp Is Nothing Then Return True
        FillFlds(r.FillManner.Items, Function(it)
                                         Dim af As ESWebApiFld = api.ResponseFld(it.Expr)
                                         If af Is Nothing Then Err.Raise(-1, , "WebApi的返回中没有: " & it.Expr)
                                         Return ESWebApi.FirstValue(resp, af.FldPath)
                                     End Function)
        Return True
    End Function

    ''' <summary>Runs WebApi writer r when its condition (ExecCond) holds: its WebApi gets the form's values that its FillManner maps.</summary>
    Private Function Rule_ApplyWebApiWriter(ByVal agent As cRuleAgent, ByVal r As cRuleWebApiWriter) As Boolean
        Rule_WebApiSend(agent, r.WebApiIdDest, r.FillManner, r.ExecCond, Nothing)
        Return True
    End Function

    ''' <summary>
    ''' When cond holds ("": always), sends the request of WebApi apiId (api) with the values of fill's expressions over the form
    ''' (ESWebApi.Call) and gives back its response; Nothing when cond does not hold. The WebApi's or an expression's error is raised.
    ''' </summary>
    Private Function Rule_WebApiSend(ByVal agent As cRuleAgent, ByVal apiId As Integer, ByVal fill As ESRuleApi_FillManner, ByVal cond As String, ByRef api As ESWebApi) As Object
        If Not CondHolds(agent, cond) Then Return Nothing
        Dim repo As New ESWebApiRepo
        repo.Connect(g_newConnState)
        api = repo.GetOne(apiId, True)
        If api Is Nothing Then Err.Raise(repo.ErrNumber, , repo.ErrDescription)
        Dim vals As New Dictionary(Of Integer, Object)
        If fill.Count > 0 Then
            Dim spec As String = String.Join(",", fill.Select(Function(it) "(" & it.Expr & ")"))
            Rule_GetRepVar(agent.getRepVar(spec), 0, False, Nothing, False)
            Using rs As IESRecordset = agent.ApplySimple(spec, CESRunRuleType.Fill, 1, RcId, WiId, RtId, KK, Tables)
                If rs Is Nothing Then Err.Raise(agent.ErrNumber, , agent.ErrDescription)
                For i As Integer = 0 To fill.Count - 1
                    Dim v As Object = rs.get_fields(i)
                    vals(fill(i).ApiFId) = If(TypeOf v Is DBNull, Nothing, v)
                Next
            End Using
        End If
        Dim resp As Object = api.Call(vals)
        If resp Is Nothing Then Err.Raise(-1, , api.ErrInfo)
        Return resp
    End Function

    ''' <summary>
    ''' Puts the form's values where its rules read them: each table spec names (RuleAgent.getRepVar's
    ''' &lt;vars&gt;&lt;t name=".."&gt;, or &lt;rtts&gt;&lt;t id=".."&gt;) gets this form's row (by KK) in its local table T&lt;id&gt;; a table
    ''' by row or by column a row each of its rows that holds a value (of the record's rows when they are read as stored), numbered in ExcelServerRn.
    ''' </summary>
    Public Sub Rule_GetRepVar(ByRef spec As String, ByVal tabId As Integer, ByVal autoSelect As Boolean, ByVal rng As XlRng, ByVal quote As Boolean)
        If spec = "" Then Exit Sub
        If Not m_bLocalTabs AndAlso Not g_oEMnew.RefreshTmp(RtId) Then Err.Raise(g_oEMnew.ErrNumber, , g_oEMnew.ErrDescription)
        m_bLocalTabs = True
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(spec)
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState)
        Try
            For Each n As Xml.XmlElement In doc.DocumentElement.SelectNodes("t")
                Dim t As ESRtTable = If(n.HasAttribute("id"), Tables.ItemById(CInt(n.GetAttribute("id"))), Tables.Item(n.GetAttribute("name")))
                If t Is Nothing OrElse Not XlTables.Exists("T" & t.Id) Then Continue For
                Dim xt As XlTable = XlTables.Item("T" & t.Id), rows As Boolean = IsRepeating(xt)
                Dim ps As New cESParams
                ps.SetValue(-1, "kk", KK, ESDataTypes.ESDtString, False)
                Dim sql As String = "delete from T" & t.Id & " where kk=?"
                dba.ExecSql(sql, ps)
                Dim stored As IESRecordset = If(m_bStoredVals, dba.ExecQuery("select * from [" & RealName(t) & "] where RcId=?" & If(rows, " order by ExcelServerRn", ""), RcParams()), Nothing)
                Dim rn As Integer = 0
                For x As Integer = 0 To If(Not rows, 0, If(stored Is Nothing, xt.RecNum, stored.rowCount) - 1)
                    Dim cols As String = "kk,ExcelServerRn", qs As String = "?,?", empty As Boolean = True
                    ps = New cESParams
                    ps.SetValue(-1, "kk", KK, ESDataTypes.ESDtString, False)
                    ps.SetValue(-1, "ExcelServerRn", rn + 1, ESDataTypes.ESDtInt4, False)
                    For Each f As XlField In xt
                        Dim v As Object = If(stored Is Nothing, GetVal(f, xt.Style, RowOf(xt, f, x), ColOf(xt, f, x)),
                                             If(stored.eof, Nothing, stored.get_fields(f.LocalName)))
                        Xl_getV(v, f.BaseType, True, True)
                        empty = empty AndAlso v Is Nothing
                        cols &= ",F" & f.FldId : qs &= ",?"
                        ps.SetValue(-1, "F" & f.FldId, v, ParamType(v), v Is Nothing)
                    Next
                    If stored IsNot Nothing Then stored.MoveNext()
                    If rows AndAlso empty Then Continue For
                    rn += 1
                    sql = "insert into T" & t.Id & " (" & cols & ") values (" & qs & ")"
                    dba.ExecSql(sql, ps)
                Next
                If stored IsNot Nothing Then stored.Dispose()
            Next
        Finally
            dba.Close()
        End Try
    End Sub

    Private Shared Function ParamType(ByVal v As Object) As ESDataTypes
        Return If(TypeOf v Is Date, ESDataTypes.esDateTime, If(TypeOf v Is Double, ESDataTypes.ESDtDouble, ESDataTypes.ESDtString))
    End Function
#End Region

#Region "cells"
    ''' <summary>
    ''' Whether the cells lie in a field: fld, its table's style and the table come back. Cells over
    ''' two fields (hasAdj) or a merged block cut (hasUnMerge) are reported.
    ''' </summary>
    Public Function CheckCellInFld(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer,
                                   ByRef fld As XlField, ByRef style As CESEnum_TabStyle, ByRef tab As XlTable,
                                   Optional ByRef hasAdj As Boolean = False, Optional ByRef hasUnMerge As Boolean = False,
                                   Optional ByRef flds As List(Of XlField) = Nothing) As Boolean
        fld = Nothing : tab = Nothing : hasAdj = False : hasUnMerge = False
        For Each t As XlTable In XlTables
            If t.SheetId <> sheetId Then Continue For
            For Each f As XlField In t
                If f.Rng.r1 <= r2 AndAlso r1 <= f.Rng.r2 AndAlso f.Rng.c1 <= c2 AndAlso c1 <= f.Rng.c2 Then
                    If fld Is Nothing Then
                        fld = f : tab = t : style = t.Style
                    Else
                        hasAdj = True
                    End If
                    If flds IsNot Nothing Then flds.Add(f)
                End If
            Next
        Next
        If fld IsNot Nothing Then
            ActiveRng.SetRng(r1, c1, r2, c2, sheetId)
            hasUnMerge = r1 < fld.Rng.r1 OrElse c1 < fld.Rng.c1 OrElse r2 > fld.Rng.r2 OrElse c2 > fld.Rng.c2
        End If
        Return fld IsNot Nothing
    End Function

    ''' <summary>The value of the cells of rng (the first cell's); its text when asText.</summary>
    Public Function GetRngVal_(ByVal rng As XlRng, ByVal firstOnly As Boolean, ByVal asText As Boolean, ByVal sep As String) As Object
        Dim c As Excel.Range = CType(Sheet(rng.sheetIdx).Cells(rng.r1, rng.c1), Excel.Range)
        Return If(asText, CObj(c.Text), c.Value2)
    End Function

    ''' <summary>The value of field fld in record row r (rows down a table by row, columns across one by column).</summary>
    Public Function GetVal(ByVal fld As XlField, ByVal style As CESEnum_TabStyle, ByVal r As Integer, ByVal c As Integer) As Object
        Return CType(Sheet(fld.Rng.sheetIdx).Cells(r, c), Excel.Range).Value2
    End Function

    ''' <summary>
    ''' Turns a cell value v into the value stored for a field of base type bt: dates from Excel's
    ''' serial numbers (isTime: also the time of day), numbers as Double, else text; an empty cell
    ''' is Nothing.
    ''' </summary>
    Public Sub Xl_getV(ByRef v As Object, ByVal bt As CESEnum_BaseType, ByVal isTime As Boolean, ByVal forDb As Boolean, Optional ByVal fmt As Integer = 0, Optional ByVal sep As String = "")
        If v Is Nothing OrElse TypeOf v Is DBNull OrElse CStr(v) = "" Then
            v = Nothing
        ElseIf bt = CESEnum_BaseType.esBaseTypeDate Then
            Dim d As Date = If(IsNumeric(v), Date.FromOADate(CDbl(v)), CDate(v))
            v = If(isTime, d, d.Date)
        ElseIf bt = CESEnum_BaseType.esBaseTypeNum Then
            v = CDbl(v)
        Else
            v = CStr(v)
        End If
    End Sub

    ''' <summary>
    ''' Fills value into the fields of fldList ("F1,F2", or "F1->F2" pairs; vals split alike by
    ''' commas when several). Locked and hidden fields are left.
    ''' </summary>
    Public Sub FillFld(ByVal fldList As String, ByVal vals As Object, ByVal deFldList As String, ByVal fldId As Integer,
                       ByVal filePath As String, ByVal info As String, ByVal append As Boolean)
        Dim keys() As String = fldList.Split(","c)
        ' A picker hands an array: a tree its values (into the one cell), a list the chosen row's columns (one a field).
        Dim a2 As String(,) = TryCast(vals, String(,)), a1 As String() = TryCast(vals, String())
        Dim vs() As String = If(a2 IsNot Nothing, Enumerable.Range(0, a2.GetLength(1)).Select(Function(j) a2(0, j)).ToArray(),
                             If(a1 IsNot Nothing, If(keys.Length > 1, a1, {String.Join(",", a1)}), If(keys.Length > 1, CStr(vals).Split(","c), New String() {CStr(vals)})))
        For i As Integer = 0 To keys.Length - 1
            Dim k As String = keys(i)
            If k.Contains("->") Then k = k.Substring(k.IndexOf("->") + 2)
            Dim f As XlField = XlTables.GetFld(k.TrimStart("F"c))
            If f Is Nothing OrElse f.isLock OrElse f.isHidden Then Continue For
            Dim c As Excel.Range = CType(Sheet(f.Rng.sheetIdx).Cells(f.Rng.r1, f.Rng.c1), Excel.Range)
            Dim v As String = If(i < vs.Length, vs(i), "")
            c.Value2 = If(append AndAlso CStr(c.Value2) <> "", CStr(c.Value2) & "," & v, v)
        Next
        m_bChanged = True
    End Sub

    ''' <summary>Notes a change of the cells by the user: the form needs saving.</summary>
    Public Sub SheetChange(ByVal sheetId As Integer, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal singleCell As Boolean)
        Dim f As XlField = Nothing, t As XlTable = Nothing
        If CheckCellInFld(sheetId, r1, c1, r2, c2, f, Nothing, t) Then m_bChanged = True : OrderAutoIds(CesEnum_AutoIdGen.IdGenExp, f.FldId)
    End Sub

    Public Sub FldsChanged(ByVal flds As Object)
        m_bChanged = True
    End Sub

    Public Function Changed() As Boolean
        Return m_bChanged
    End Function

    ''' <summary>
    ''' Inserts count records into table tab (columns after column idx when style is colTab, else rows
    ''' after row idx); the fields below or right of it move along.
    ''' </summary>
    Public Sub InsertRow(ByVal style As CESEnum_TabStyle, Optional ByVal sheetId As Integer = 0, Optional ByVal idx As Integer = 0, Optional ByVal count As Integer = 1,
                         Optional ByVal tab As XlTable = Nothing, Optional ByVal x1 As Integer = 0, Optional ByVal x2 As Boolean = False,
                         Optional ByVal x3 As Boolean = False, Optional ByVal x4 As Boolean = False, Optional ByVal x5 As Boolean = False)
        If tab Is Nothing Then tab = ActT
        If tab Is Nothing OrElse count < 1 Then Exit Sub
        Dim byRow As Boolean = style <> CESEnum_TabStyle.colTab
        If idx = 0 Then idx = If(byRow, tab.Rng.r2, tab.Rng.c2)
        Dim sh As Excel.Worksheet = Sheet(tab.SheetId)
        For i As Integer = 1 To count
            If byRow Then
                CType(sh.Rows(idx + 1), Excel.Range).Insert()
            Else
                CType(sh.Columns(idx + 1), Excel.Range).Insert()
            End If
        Next
        MoveFields(tab, byRow, idx, count)
        If byRow Then tab.Rng.r2 += count Else tab.Rng.c2 += count
        tab.RecNum += count
        m_bChanged = True
    End Sub

    ''' <summary>Deletes the record of the selection from table ActT (rcFlag colTab: the columns, else the rows); the table keeps its last one.</summary>
    Public Sub DeleteRC(ByVal rcFlag As Object, Optional ByVal base As Integer = 0, Optional ByVal num As Integer = 1, Optional ByVal tab As XlTable = Nothing,
                        Optional ByVal shIdx As Integer = 0, Optional ByVal x1 As Boolean = False, Optional ByVal x2 As Boolean = False)
        If tab Is Nothing Then tab = ActT
        If tab Is Nothing OrElse tab.RecNum <= num Then Exit Sub
        Dim byRow As Boolean = CInt(rcFlag) <> CESEnum_TabStyle.colTab
        If base = 0 Then base = If(byRow, ActiveRng.r1, ActiveRng.c1)
        Dim sh As Excel.Worksheet = Sheet(tab.SheetId)
        For i As Integer = 1 To num
            If byRow Then CType(sh.Rows(base), Excel.Range).Delete() Else CType(sh.Columns(base), Excel.Range).Delete()
        Next
        MoveFields(tab, byRow, base, -num)
        If byRow Then tab.Rng.r2 -= num Else tab.Rng.c2 -= num
        tab.RecNum -= num
        m_bChanged = True
    End Sub

    ''' <summary>Table tab's fields take n rows (columns) more; the other fields after row (column) after move along.</summary>
    Private Sub MoveFields(ByVal tab As XlTable, ByVal byRow As Boolean, ByVal after As Integer, ByVal n As Integer)
        For Each t As XlTable In XlTables
            If t.SheetId <> tab.SheetId Then Continue For
            For Each f As XlField In t
                With f.Rng
                    If t Is tab Then
                        If byRow Then .r2 += n Else .c2 += n
                    ElseIf byRow AndAlso .r1 > after Then
                        .r1 += n : .r2 += n
                    ElseIf Not byRow AndAlso .c1 > after Then
                        .c1 += n : .c2 += n
                    End If
                End With
            Next
        Next
    End Sub
#End Region

#Region "show and save"
    ''' <summary>
    ''' Shows the form: the record's data when it is stored; then the fetch rules of its opening run, before the
    ''' fields in lockFlds are locked (every field of a read-only form, which they fill too) and those in hideFlds
    ''' hidden (comma-separated field ids), and its sheets protected when its template is. False with the error when one fails.
    ''' </summary>
    Public Function Show(ByVal lockFlds As String, ByVal hideFlds As String, ByVal linkKkName As String, ByVal ParamArray other() As Object) As Boolean
        Try
            If Not IsNew Then ShowDataOnOpenCase_(other.Length > 0 AndAlso CBool(other(0)))
            If IsNew AndAlso Not OrderAutoIds(CesEnum_AutoIdGen.IdGenMercury) Then Return False
            m_bChanged = False
            ' The fetch rules of the opening: of a new form, a read-only one, one saved temporarily, else one edited or dealt with.
            Dim op As enumRuleOP = If(IsNew, enumRuleOP.enumRule_Change_openNew, If(IsReadonly, enumRuleOP.enumRule_Change_openReadOnly,
                                   If(WiIsTempSaved, enumRuleOP.enumRule_Change_openReadOnlyAfterSave, enumRuleOP.enumRule_Change_openEdit)))
            Dim filled As Boolean = Rule_ApplyWhere(Function(r) RuleAt(r, True, op))
            For Each t As XlTable In XlTables
                For Each f As XlField In t
                    f.isLock = PubFunc.ItemExists(CStr(f.FldId), lockFlds) OrElse IsReadonly
                    If PubFunc.ItemExists(CStr(f.FldId), hideFlds) Then f.isHidden = True
                    Dim sh As Excel.Worksheet = Sheet(f.Rng.sheetIdx)
                    CType(sh.Range(sh.Cells(f.Rng.r1, f.Rng.c1), sh.Cells(f.Rng.r2, f.Rng.c2)), Excel.Range).Locked = f.isLock
                Next
            Next
            ProtectBook(0)
            If Not filled Then Return False
            InitTimeQry()
            Return True
        Catch ex As Exception
            SetErr(-1, ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills the auto-id fields whose number is taken now ([when]: filling a new form, saving it, a change of the
    ''' field changedId they bind) with the next number of their standard (ESStdAutoIdRepo.Order), its {field}
    ''' parts from the fields bound to them; the record holds the number until it is kept or closed (FreeOrdered).
    ''' </summary>
    Private Function OrderAutoIds(ByVal [when] As CesEnum_AutoIdGen, Optional ByVal changedId As Integer = 0) As Boolean
        Dim repo As ESStdAutoIdRepo = Nothing
        For Each t As ESRtTable In Tables
            For Each f As ESRtField In t.Fields
                Dim xf As XlField = XlTables.GetFld(f.Id)
                If xf Is Nothing OrElse f.FldStdList.Count = 0 OrElse f.FldStdList(0).StdType <> CESEnum_StdType.AutoId OrElse f.FldStdList(0).AutoIdGen <> [when] Then Continue For
                If changedId <> 0 AndAlso (Not f.FldIdBinds.Exists(Function(b) b.BindRtfId = changedId) OrElse f.FldStdList(0).NewIdBindChg AndAlso Not IsNew) Then Continue For
                Dim vars As New Dictionary(Of String, String)
                For Each b As ESRtFldStd_BindTo In f.FldIdBinds.FindAll(Function(x) x.PartType = CESEnum_IdPartType.thisCaseVar)
                    Dim bf As XlField = XlTables.GetFld(b.BindRtfId)
                    vars(b.Content) = If(bf Is Nothing, "", CStr(GetRngVal_(bf.Rng, True, True, "")))
                Next
                If f.FldStdList(0).NoBindNoId AndAlso vars.ContainsValue("") Then Continue For
                If repo Is Nothing Then repo = New ESStdAutoIdRepo : repo.Connect(g_newConnState)
                Dim v As String = repo.Order(f.FldStdList(0).StdId, RcId, g_newConnState.loginInfo.sesId, vars)
                If v Is Nothing Then
                    SetErr(repo.ErrNumber, repo.ErrDescription)
                    Return False
                End If
                CType(Sheet(xf.Rng.sheetIdx).Cells(xf.Rng.r1, xf.Rng.c1), Excel.Range).Value2 = v
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' Shows the stored record RcId: each table's row goes into its fields' cells, the rows of a table by row (column) in the
    ''' order of their numbers (ExcelServerRn) down (across) its rows, which are inserted first where the form has fewer and the table
    ''' extends (可向下/可向右扩展), as CopyData does; else the form's rows only. withFile: the record's pictures and linked files lie in the
    ''' form's folder (cESM.CaseOpen), each shown in the cell of its number.
    ''' </summary>
    Public Sub ShowDataOnOpenCase_(Optional ByVal withFile As Boolean = False)
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState)
        Try
            For Each t As ESRtTable In Tables
                If Not XlTables.Exists("T" & t.Id) Then Continue For
                Dim xt As XlTable = XlTables.Item("T" & t.Id)
                Using rs As IESRecordset = dba.ExecQuery("select * from [" & RealName(t) & "] where RcId=? order by ExcelServerRn", RcParams())
                    If rs.eof Then Continue For
                    If IsRepeating(xt) AndAlso rs.rowCount > xt.RecNum AndAlso (xt.ExtDownward OrElse xt.ExtRightward) Then InsertRow(xt.Style, xt.SheetId, If(xt.Style = CESEnum_TabStyle.Row, xt.Rng.r2, xt.Rng.c2) - 1, rs.rowCount - xt.RecNum, xt)
                    For x As Integer = 0 To Math.Min(rs.rowCount, xt.RecNum) - 1
                        For Each f As XlField In xt
                            Dim v As Object = rs.get_fields(f.LocalName)
                            If TypeOf v Is DBNull Then v = Nothing
                            ' A date goes in as a date (Value), so that the cell shows it as one.
                            CType(Sheet(f.Rng.sheetIdx).Cells(RowOf(xt, f, x), ColOf(xt, f, x)), Excel.Range).Value = v
                            If withFile AndAlso v IsNot Nothing AndAlso (f.BaseType = CESEnum_BaseType.Pic OrElse f.BaseType = CESEnum_BaseType.Link) Then ShowFile(f, CStr(v), RowOf(xt, f, x), ColOf(xt, f, x))
                        Next
                        rs.MoveNext()
                    Next
                End Using
            Next
        Finally
            dba.Close()
        End Try
    End Sub

    ''' <summary>Shows data packages (&lt;d f="field id"&gt;value&lt;/d&gt; elements) on their fields.</summary>
    Public Sub ShowDataOnFlds(ByVal packs As Object, ByVal ParamArray other() As Object)
        Dim doc As New Xml.XmlDocument
        doc.LoadXml(CStr(packs))
        For Each n As Xml.XmlElement In doc.SelectNodes("//d[@f]")
            FillFld("F" & n.GetAttribute("f"), n.InnerText, "", 0, "", "", False)
        Next
    End Sub

    ''' <summary>Whether table xt repeats its records, by row or by column (RecNum of them).</summary>
    Private Shared Function IsRepeating(ByVal xt As XlTable) As Boolean
        Return xt.Style = CESEnum_TabStyle.Row OrElse xt.Style = CESEnum_TabStyle.Col
    End Function

    ''' <summary>The row and the column of field f's cell in record x (0-based) of table xt: down a table by row, across one by column.</summary>
    Private Shared Function RowOf(ByVal xt As XlTable, ByVal f As XlField, ByVal x As Integer) As Integer
        Return f.Rng.r1 + If(xt.Style = CESEnum_TabStyle.Row, x, 0)
    End Function

    Private Shared Function ColOf(ByVal xt As XlTable, ByVal f As XlField, ByVal x As Integer) As Integer
        Return f.Rng.c1 + If(xt.Style = CESEnum_TabStyle.Col, x, 0)
    End Function

    Private Function RealName(ByVal t As ESRtTable) As String
        Return If(t.RealName = "", t.Name, t.RealName)
    End Function

    Private Function RcParams() As cESParams
        Dim ps As New cESParams
        ps.SetValue(-1, "RcId", CInt(RcId), ESDataTypes.ESDtInt4, False)
        Return ps
    End Function

    ''' <summary>
    ''' Checks the form before saving (unless saved temporarily): the fetch rules of the save run first (保存前), then
    ''' each field its template marks required must hold a value (a new form's auto-id numbered at its save aside);
    ''' false with the error of the rule or error 24557 for the first empty field (its name goes to the message's resource text).
    ''' </summary>
    Public Function PreSave_gen(ByVal temporary As Boolean, Optional ByVal em As Object = Nothing, Optional ByVal resave As Boolean = False, Optional ByVal other As Boolean = False) As Boolean
        If temporary Then Return True
        ' The fetch rules that run before the save: its first (a new form, or one at its first task), else an edit's.
        Dim op As enumRuleOP = If(IsNew OrElse IsFirst, enumRuleOP.enumRule_Change_beforeSaveFirst, enumRuleOP.enumRule_Change_beforeSaveEdit)
        If Not Rule_ApplyWhere(Function(r) RuleAt(r, True, op)) Then Return False
        For Each t As ESRtTable In Tables
            For Each f As ESRtField In t.Fields
                If Not f.NotNull OrElse f.Rf = 0 Then Continue For
                ' A new form's auto-id taken when it is saved (保存时) gets its number in Save, after this check.
                If IsNew AndAlso f.FldStdList.Count > 0 AndAlso f.FldStdList(0).StdType = CESEnum_StdType.AutoId AndAlso f.FldStdList(0).AutoIdGen = CesEnum_AutoIdGen.IdGenCalcMax Then Continue For
                Dim xf As XlField = XlTables.GetFld(f.Id)
                If xf Is Nothing Then Continue For
                If CStr(GetRngVal_(xf.Rng, True, False, "")) = "" Then
                    SetErr(24557, ErrorControl.ErrMsg(24557, t.Name & "." & f.Name))
                    Return False
                End If
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' Writes the form's record: a row a table in its real table (a table by row or by column a row each of its records that
    ''' holds a value, numbered 1..n in ExcelServerRn), keyed by the record id, and the
    ''' record in ES_RepCase when new; not saved for now, the write-back rules of the save run (a delete rule set
    ''' also before an edit's save first, on the record as stored), the work item it was opened or made for is done
    ''' and the record goes on to the next task nextWftsUsers ("TId,TName", cESM.CheckNextWfts).
    ''' False with the error when a write or a rule fails.
    ''' </summary>
    Public Function Save(ByVal temporary As Boolean, ByRef nextWftsUsers As String, ByRef localFileName As String, ByVal ParamArray other() As Object) As Boolean
        If IsNew AndAlso Not OrderAutoIds(CesEnum_AutoIdGen.IdGenCalcMax) Then Return False
        Dim first As Boolean = IsNew OrElse IsFirst
        If Not temporary AndAlso Not first Then
            ' A delete rule that also runs before an edit's save (含修改保存前) reads the record as it is stored.
            m_bStoredVals = True
            Dim undone As Boolean = Rule_ApplyWhere(Function(r) RuleAt(r, False, ERuleOp.EROP_DEL) AndAlso RuleAt(r, False, ERuleOp.EROP_DEL_UPD))
            m_bStoredVals = False
            If Not undone Then Return False
        End If
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState)
        Try
            dba.BeginTrans()
            For Each t As ESRtTable In Tables
                If Not XlTables.Exists("T" & t.Id) Then Continue For
                Dim xt As XlTable = XlTables.Item("T" & t.Id)
                ' The files the record's pictures and links kept (ES_Pic) go with its rows; the save stores those of the form again.
                For Each f As XlField In xt
                    If f.BaseType = CESEnum_BaseType.Pic OrElse f.BaseType = CESEnum_BaseType.Link Then dba.ExecSql("delete from ES_Pic where PicNo in (select [" & f.LocalName & "] from [" & RealName(t) & "] where RcId=?)", RcParams())
                Next
                Dim sql As String = "delete from [" & RealName(t) & "] where RcId=?"
                dba.ExecSql(sql, RcParams())
                ' A row a record of the table (RecNum of a table by row or by column), numbered 1..n; an empty one of those is not kept.
                Dim n As Integer = 0
                For x As Integer = 0 To If(IsRepeating(xt), xt.RecNum, 1) - 1
                    Dim cols As String = "RcId", qs As String = "?", filled As Boolean = Not IsRepeating(xt)
                    Dim ps As cESParams = RcParams()
                    For Each f As XlField In xt
                        Dim v As Object = GetVal(f, xt.Style, RowOf(xt, f, x), ColOf(xt, f, x))
                        Xl_getV(v, f.BaseType, True, True)
                        If v IsNot Nothing AndAlso (f.BaseType = CESEnum_BaseType.Pic OrElse f.BaseType = CESEnum_BaseType.Link) Then v = FileToDb(dba, f, RowOf(xt, f, x), ColOf(xt, f, x), CStr(v))
                        filled = filled OrElse v IsNot Nothing
                        cols &= ",[" & f.LocalName & "]" : qs &= ",?"
                        ps.SetValue(-1, f.LocalName, v, ParamType(v), v Is Nothing)
                    Next
                    If Not filled Then Continue For
                    n += 1
                    ps.SetValue(-1, "ExcelServerRn", n, ESDataTypes.ESDtInt4, False)
                    sql = "insert into [" & RealName(t) & "] (" & cols & ",ExcelServerRn) values (" & qs & ",?)"
                    dba.ExecSql(sql, ps)
                Next
            Next
            If IsNew Then
                Dim sql As String = "insert into ES_RepCase (RcId,RtId,CreUid,CreTime) values (?,?,?,?)"
                Dim ps As New cESParams
                ps.SetValue(-1, "RcId", RcId, ESDataTypes.ESDtString, False)
                ps.SetValue(-1, "RtId", RtId, ESDataTypes.ESDtString, False)
                ps.SetValue(-1, "CreUid", g_newConnState.loginInfo.userId, ESDataTypes.ESDtInt4, False)
                ps.SetValue(-1, "CreTime", Now, ESDataTypes.esDateTime, False)
                dba.ExecSql(sql, ps)
            End If
            dba.CommitTrans()
            IsNew = False
            m_bChanged = False
            ' The write-back rules of the save: those of every save, and at the first those of a new record's.
            If Not temporary AndAlso Not Rule_ApplyWhere(Function(r) RuleAt(r, False, ERuleOp.EROP_SAVE) OrElse first AndAlso RuleAt(r, False, ERuleOp.EROP_CREATE)) Then Return False
            ' A CAX form's work item is committed after the engine allows it (CaseSave_).
            If Not temporary AndAlso WiId <> "" AndAlso Not IsCaxForm AndAlso Not g_oEMnew.CaseSaveCommitOutside(nextWftsUsers, KK) Then
                SetErr(g_oEMnew.ErrNumber, g_oEMnew.ErrDescription)
                Return False
            End If
            Return True
        Catch ex As Exception
            dba.RollbackTrans()
            SetErr(-1, ex.Message)
            Return False
        Finally
            dba.Close()
        End Try
    End Function

    ''' <summary>
    ''' Stores the file of field f's picture or link at cell r,c in the form's folder in ES_Pic under a new number, named by the cell's
    ''' text with the file's extension; the number, which the field's column holds, or text where the cell has no file.
    ''' </summary>
    Private Function FileToDb(ByVal dba As IDBAccessor, ByVal f As XlField, ByVal r As Integer, ByVal c As Integer, ByVal text As String) As String
        Dim path As String = GetFilePath(KK, f.FldId, r, c, CESEnum_PicOrLink.Link)
        If path = "" Then Return text
        Dim prefix As String = "", size As Integer = 0, ext As String = IO.Path.GetExtension(path)
        Dim n As Long = DBHelper.GetSysId_ns(dba, CESEnum_SysId.Ys_Pic, 1, prefix, size)
        Dim no As String = prefix & Format(n, StrDup(size, "0")), ps As New cESParams
        ps.SetValue(-1, "PicNo", no, ESDataTypes.ESDtString, False)
        ps.SetValue(-1, "FileName", If(text.EndsWith(ext, StringComparison.OrdinalIgnoreCase), text, text & ext), ESDataTypes.ESDtString, False)
        ps.SetValue(-1, "Data", IO.File.ReadAllBytes(path), ESDataTypes.esLongVarBinary, False)
        dba.ExecSql("insert into ES_Pic (PicNo,FileName,Data) values (?,?,?)", ps)
        Return no
    End Function

    ''' <summary>The values the form holds now, by "F" &amp; field id, for comparing with VInDb.</summary>
    Public Function GetAutoSaveFillRtfValFromLocal(ByVal ignoreFlds As Object) As Dictionary(Of String, Object)
        Dim d As New Dictionary(Of String, Object)
        For Each t As XlTable In XlTables
            For Each f As XlField In t
                d("F" & f.FldId) = GetRngVal_(f.Rng, True, False, "")
            Next
        Next
        Return d
    End Function

    ''' <summary>Takes the values of the same fields from the last book, for filling the next record.</summary>
    Public Sub CopyFromLastBook(ByVal last As XlCaseBook, ByVal linkKkName As String)
        If last Is Nothing Then Exit Sub
        For Each t As XlTable In XlTables
            For Each f As XlField In t
                Dim src As XlField = last.XlTables.GetFld(f.FldId)
                If src IsNot Nothing AndAlso Not f.isLock Then FillFld("F" & f.FldId, last.GetRngVal_(src.Rng, True, False, ""), "", 0, "", "", False)
            Next
        Next
    End Sub

    ''' <summary>Ends the book: its folder in the session's work folder goes.</summary>
    Public Sub AfterClose()
        Disconnect()
        If KK <> "" Then
            Dim dir As String = DBHelper.GetKKWkDir(g_newConnState, KK)
            Try
                IO.Directory.Delete(dir, True)
            Catch ex As IO.IOException
            End Try
        End If
    End Sub
#End Region

#Region "protection and events"
    ''' <summary>Protects the form's sheets so only unlocked cells take input (with the template's password), when its
    ''' template is protected (模板属性 → 表单 → 保护).</summary>
    Public Sub ProtectBook(Optional ByVal which As Integer = 0)
        If TmpProp.ProtectType = CESEnum_ProtectType.NotProtected Then Exit Sub
        For Each sh As Excel.Worksheet In Book.Worksheets
            sh.Protect(ModESClient.g_sTmpPwd)
        Next
        ManualUnProtected = False
    End Sub

    ''' <summary>Unprotects the sheets; true when they were protected.</summary>
    Public Function UnProtectBook(ByVal manual As Boolean) As Boolean
        Dim was As Boolean = False
        For Each sh As Excel.Worksheet In Book.Worksheets
            If sh.ProtectContents Then was = True
            sh.Unprotect(ModESClient.g_sTmpPwd)
        Next
        ManualUnProtected = manual
        Return was
    End Function

    Public Function DisableEvent() As Boolean
        Dim was As Boolean = Not m_bEventsOff
        m_bEventsOff = True
        modAddin.m_oXl.EnableEvents = False
        Return was
    End Function

    Public Sub EnableEvent()
        m_bEventsOff = False
        modAddin.m_oXl.EnableEvents = True
    End Sub

    Public Sub DisableRefresh()
        modAddin.m_oXl.ScreenUpdating = False
    End Sub

    Public Sub EnableRefresh()
        modAddin.m_oXl.ScreenUpdating = True
    End Sub
#End Region

#Region "print"
    Public Sub SetPrtPropRoot(ByVal node As Xml.XmlNode)
        m_oPrtPropRoot = node
    End Sub

    ''' <summary>Prints the form (settings "copies,from,to").</summary>
    Public Function CasePrint(ByVal settings As String, ByRef page As String, ByRef title As String, ByRef header As String, ByRef errMsg As String) As Boolean
        Try
            Dim copies As Integer = CInt(Val(Split(settings, ",")(0)))
            Book.PrintOut(Copies:=Math.Max(copies, 1))
            Return True
        Catch ex As Exception
            errMsg = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>Counts the print and writes it into the record's log (ES_Log, which the workbench's 打印历史 lists).</summary>
    Public Sub SetPrintTime()
        m_iPrintTimes += 1
        Dim sTitle As String = ResourceExternal.LoadResString("R27626", "打印表单")
        LogAction(g_newConnState, sTitle, sTitle & ", " & GetRtName(), RtId, RcId, WiId, CESEnum_LogType.Caseaction)
    End Sub

    ''' <summary>Whether the form may be printed again (the template's limit; 0: no limit).</summary>
    Public Function CheckPrintTimes() As Boolean
        Return CanPrint
    End Function

    ''' <summary>Runs the write-back rules of the form's print (打印时); the first that fails raises its error.</summary>
    Public Sub ExecRuleAfterPrint()
        Rule_Apply(RuleIdsWhere(Function(r) RuleAt(r, False, ERuleOp.EROP_PRINT)))
    End Sub

    ''' <summary>Runs the write-back rules of the form's export (导出时); the first that fails raises its error.</summary>
    Public Sub ExecRuleAfterExport()
        Rule_Apply(RuleIdsWhere(Function(r) RuleAt(r, False, ERuleOp.EROP_EXPORT)))
    End Sub

    ''' <summary>Runs the write-back rules of the record's undoing (删除时, 撤销重做时) on its values; the first that fails raises its error.</summary>
    Public Sub ExecRuleOnDelete()
        Rule_Apply(RuleIdsWhere(Function(r) RuleAt(r, False, ERuleOp.EROP_DEL)))
    End Sub
#End Region

#Region "pictures and links"
    ''' <summary>The file of the active cell's picture or link in the form's folder; "" when it has none.</summary>
    Public Function GetLinkPath() As String
        Return If(ActF Is Nothing, "", GetFilePath(KK, ActF.FldId, ActiveRng.r1, ActiveRng.c1, CESEnum_PicOrLink.Link))
    End Function

    Public Function GetPicPath(ByVal em As Object) As String
        Return GetLinkPath()
    End Function

    ''' <summary>The file of field fldId's picture or link at cell r,c in the form's folder.</summary>
    Public Function GetFilePath(ByVal kk As String, ByVal fldId As Integer, ByVal r As Integer, ByVal c As Integer, ByVal kind As CESEnum_PicOrLink) As String
        Dim dir As String = DBHelper.GetKKWkDir(g_newConnState, kk)
        Dim found() As String = IO.Directory.GetFiles(dir, "F" & fldId & "_" & r & "_" & c & ".*")
        Return If(found.Length > 0, found(0), "")
    End Function

    ''' <summary>Copies file path into the form's folder as the picture of the cell r,c of sheet sh and shows it there.</summary>
    Public Sub AddPicture(ByVal path As String, ByVal sh As Integer, ByVal r As Integer, ByVal c As Integer, ByVal sizeLimit As Object, ByVal compress As Boolean)
        Dim target As String = CopyToKK(path, sh, r, c)
        Dim cell As Excel.Range = CType(Sheet(sh).Cells(r, c), Excel.Range)
        cell.Value2 = Sheet(sh).Shapes.AddPicture(target, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoTrue, CSng(cell.Left), CSng(cell.Top), CSng(cell.Width), CSng(cell.Height)).Name
        m_bChanged = True
    End Sub

    ''' <summary>Copies file path into the form's folder and links the cell r,c of sheet sh to it, showing name.</summary>
    Public Sub AddLink(ByVal path As String, ByVal sh As Integer, ByVal r As Integer, ByVal c As Integer, ByVal sizeLimit As Object, ByVal name As String)
        If sh = 0 Then sh = g_oOperator.activeSheetId : r = ActiveRng.r1 : c = ActiveRng.c1
        Dim target As String = CopyToKK(path, sh, r, c)
        Dim cell As Excel.Range = CType(Sheet(sh).Cells(r, c), Excel.Range)
        Sheet(sh).Hyperlinks.Add(cell, "", , , If(name = "", IO.Path.GetFileName(path), name))
        m_bChanged = True
    End Sub

    Public Sub AddPictureOrLink(ByVal path As String, ByVal kind As CESEnum_PicOrLink, ByVal sizeLimit As Object, Optional ByVal compress As Boolean = False, Optional ByVal name As String = "")
        If kind = CESEnum_PicOrLink.ePic Then
            AddPicture(path, g_oOperator.activeSheetId, ActiveRng.r1, ActiveRng.c1, sizeLimit, compress)
        Else
            AddLink(path, 0, 0, 0, sizeLimit, name)
        End If
    End Sub

    Private Function CopyToKK(ByVal path As String, ByVal sh As Integer, ByVal r As Integer, ByVal c As Integer) As String
        Dim f As XlField = Nothing, t As XlTable = Nothing
        CheckCellInFld(sh, r, c, r, c, f, Nothing, t)
        Dim target As String = IO.Path.Combine(DBHelper.GetKKWkDir(g_newConnState, KK), "F" & If(f Is Nothing, 0, f.FldId) & "_" & r & "_" & c & IO.Path.GetExtension(path))
        If Not String.Equals(IO.Path.GetFullPath(path), IO.Path.GetFullPath(target), StringComparison.OrdinalIgnoreCase) Then IO.File.Copy(path, target, True)
        ' The cell's earlier file of another type goes, so that GetFilePath finds the one just put.
        For Each p As String In IO.Directory.GetFiles(IO.Path.GetDirectoryName(target), IO.Path.GetFileNameWithoutExtension(target) & ".*")
            If IO.Path.GetFileName(p) <> IO.Path.GetFileName(target) Then IO.File.Delete(p)
        Next
        Return target
    End Function

    ''' <summary>Deletes the picture named name standing at cell r,c of sheet sh, and its file.</summary>
    Public Sub DeletePic(ByVal name As Object, ByVal sh As Integer, ByVal r As Integer, ByVal c As Integer)
        For Each shp As Excel.Shape In Sheet(sh).Shapes
            Dim tl As Excel.Range = shp.TopLeftCell
            If tl.Row = r AndAlso tl.Column = c Then shp.Delete()
        Next
        For Each p As String In IO.Directory.GetFiles(DBHelper.GetKKWkDir(g_newConnState, KK), "F*_" & r & "_" & c & ".*")
            IO.File.Delete(p)
        Next
        CType(Sheet(sh).Cells(r, c), Excel.Range).Value2 = Nothing
        m_bChanged = True
    End Sub

    ''' <summary>Shows in cell r,c of field f the picture or the linked file that the record's opening put in the folder of its number no.</summary>
    Private Sub ShowFile(ByVal f As XlField, ByVal no As String, ByVal r As Integer, ByVal c As Integer)
        Dim dir As String = IO.Path.Combine(DBHelper.GetKKWkDir(g_newConnState, KK), no)
        If Not IO.Directory.Exists(dir) Then Return
        For Each p As String In IO.Directory.GetFiles(dir)
            If f.BaseType = CESEnum_BaseType.Pic Then AddPicture(p, f.Rng.sheetIdx, r, c, 0, False) Else AddLink(p, f.Rng.sheetIdx, r, c, 0, "")
        Next
        IO.Directory.Delete(dir, True)
    End Sub

    ''' <summary>Moves the form's files to the folder of the new key newKk.</summary>
    Public Sub ChangeLinksToNewKK(ByVal newKk As String)
        Dim src As String = DBHelper.GetKKWkDir(g_newConnState, KK)
        Dim dst As String = DBHelper.GetKKWkDir(g_newConnState, newKk)
        For Each p As String In IO.Directory.GetFiles(src)
            If Not String.Equals(IO.Path.GetFileName(p), FileName, StringComparison.OrdinalIgnoreCase) Then IO.File.Copy(p, IO.Path.Combine(dst, IO.Path.GetFileName(p)), True)
        Next
    End Sub

    ''' <summary>Shows each picture or link file of the form's folder in its cell again.</summary>
    Public Sub RefreshFieldWithFile(ByVal ParamArray other() As Object)
        For Each p As String In IO.Directory.GetFiles(DBHelper.GetKKWkDir(g_newConnState, KK), "F*_*_*.*")
            Dim parts() As String = IO.Path.GetFileNameWithoutExtension(p).Split("_"c)
            Dim f As XlField = XlTables.GetFld(parts(0).Substring(1))
            If f Is Nothing Then Continue For
            If f.BaseType = CESEnum_BaseType.esBaseTypePic Then
                AddPicture(p, f.Rng.sheetIdx, CInt(parts(1)), CInt(parts(2)), 0, False)
            Else
                AddLink(p, f.Rng.sheetIdx, CInt(parts(1)), CInt(parts(2)), 0, "")
            End If
        Next
    End Sub
#End Region
#Region "shared editing, timers, devices"
    ''' <summary>Whether changes of other sessions wait to be applied; ptr gets how many.</summary>
    Public Function HasUpdStack(ByRef ptr As Integer) As Boolean
        ptr = If(UpdStack = "", 0, UpdStack.Split(ControlChars.Lf).Length)
        Return ptr > 0
    End Function

    Public Sub ClearUpdStack()
        UpdStack = ""
        HasUpdStackPicsOrLinks = False
    End Sub

    ''' <summary>Shows the changes another session saved (data packages) and keeps them.</summary>
    Public Sub ApplyUpdStack(ByVal rcUpdId As Object, ByVal packs As Object)
        ShowDataOnFlds(packs)
        UpdStack &= If(UpdStack = "", "", vbLf) & CStr(packs)
    End Sub

    ''' <summary>Shows a data node's values on the fields.</summary>
    Public Sub SaveNodeData2LocalDB(ByVal node As Xml.XmlNode)
        ShowDataOnFlds(node.OuterXml)
    End Sub

    ''' <summary>
    ''' Schedules the fetch rules set to 定时执行 at the form's task that keep an interval (stored-procedure and WebApi
    ''' reader formulas, read by Rule_Get), each every TimeInterval from now (none: not scheduled); the add-in's timer
    ''' (ESXlMain.RaiseOnTime) calls ExecTimeQry at the first.
    ''' </summary>
    Private Sub InitTimeQry()
        For Each r As cRuleBase In AllRules.Where(Function(x) RuleAt(x, True, enumRuleOP.enumRule_Change_beTimeJudgeStart))
            Dim t As Object
            Select Case r.RuleType
                Case Enum_RuleType.eRuleProcedureQry : t = Rule_Get(New cRuleProceduresRepo, r.RuleId)
                Case Enum_RuleType.eRuleWebApiReader : t = Rule_Get(New cRuleWebApiReaderRepo, r.RuleId)
                Case Else : Continue For
            End Select
            If TimeInterval(t) <= 0 Then Continue For
            m_oTimeRule(r.RuleId) = t
            m_oTimeNext(r.RuleId) = Now.AddSeconds(TimeInterval(t))
        Next
        ScheduleTimeQry()
    End Sub

    ''' <summary>The seconds between the runs of a rule set to 定时执行: its HInterval in IntervalUnit (seconds, else minutes).</summary>
    Private Shared Function TimeInterval(ByVal rule As Object) As Double
        Return rule.HInterval * If(CInt(rule.IntervalUnit) = CESEnum_TimeUnit.esTimeUnit_Second, 1, 60)
    End Function

    ''' <summary>Has the add-in call ExecTimeQry at the first next run of the rules set to 定时执行 (HasExecTime, ExecTime).</summary>
    Private Sub ScheduleTimeQry()
        HasExecTime = m_oTimeNext.Count > 0
        If Not HasExecTime Then Exit Sub
        ExecTime = m_oTimeNext.Values.Min()
        g_oXlMain.RaiseOnTime(ExecTime, FullName)
    End Sub

    ''' <summary>
    ''' Runs the rules set to 定时执行 whose time has come, in their order, then schedules the next: one runs once its
    ''' start condition (StartCondText) has held, and no more once its stop condition (StopCondText) holds, judged
    ''' before or after its run as StopCondJudgeAt says, or once it or a condition fails (its error is raised).
    ''' </summary>
    Public Sub ExecTimeQry(ByVal now As Date)
        If Not HasExecTime Then Exit Sub
        Try
            ' Due by whole seconds, as the add-in's timer takes them.
            For Each id As String In RuleIdsWhere(Function(r) m_oTimeNext.ContainsKey(r.RuleId) AndAlso DateDiff(DateInterval.Second, m_oTimeNext(r.RuleId), now) >= 0).Split(","c)
                If id = "" Then Continue For
                Dim t As Object = m_oTimeRule(id), stopCond As String = t.StopCondText
                Dim stopBefore As Boolean = CInt(t.StopCondJudgeAt) = CESEnum_RuleQryStopCondJudgeAt.BeforeExec
                m_oTimeNext(id) = now.AddSeconds(TimeInterval(t))
                Try
                    If Not m_oTimeStarted.Contains(id) AndAlso Not CondHolds(RuleAgent, t.StartCondText) Then Continue For
                    m_oTimeStarted.Add(id)
                    If stopBefore AndAlso stopCond <> "" AndAlso CondHolds(RuleAgent, stopCond) Then m_oTimeNext.Remove(id) : Continue For
                    Rule_Apply(id)
                    If Not stopBefore AndAlso stopCond <> "" AndAlso CondHolds(RuleAgent, stopCond) Then m_oTimeNext.Remove(id)
                Catch
                    m_oTimeNext.Remove(id)
                    Throw
                End Try
            Next
        Finally
            ScheduleTimeQry()
        End Try
    End Sub

    ''' <summary>Saves the form temporarily when the timed save is due, then schedules the next.</summary>
    Public Sub ExecTimingSave(ByVal now As Date)
        If Not HasExecTimingSave OrElse now < ExecTimeTimingSave Then Exit Sub
        If Not Save(True, NextWftsUsers, LocalFileName) Then Err.Raise(ErrNumber, , ErrDescription)
        InitTimingSave()
    End Sub

    ''' <summary>The next timed save: none unless the template sets an interval.</summary>
    Public Sub InitTimingSave()
        HasExecTimingSave = False
    End Sub

    ''' <summary>The form's values go to its local tables (by KK), where the conditions of the routes from task wftId are read (cESM.CheckNextWfts).</summary>
    Public Function FldNextWftActorToLocalDB(ByVal wftId As Integer, ByVal rcId As String, ByVal kk As String) As Boolean
        Rule_GetRepVar("<rtts>" & String.Concat(Tables.Cast(Of ESRtTable).Select(Function(t) "<t id=""" & t.Id & """/>")) & "</rtts>", 0, False, Nothing, False)
        Return True
    End Function

    ''' <summary>A form control (check box, option) changed its cell.</summary>
    Public Sub FormControlEvent(ByVal sheetId As Integer, ByVal shapeName As String)
        m_bChanged = True
    End Sub

    ''' <summary>Sets each form control from the value of the cell under it.</summary>
    Public Sub SetFormControlValue()
        For Each sh As Excel.Worksheet In Book.Worksheets
            For Each shp As Excel.Shape In sh.Shapes
                If shp.Type <> Microsoft.Office.Core.MsoShapeType.msoFormControl Then Continue For
                Dim v As Object = shp.TopLeftCell.Value2
                If v IsNot Nothing Then shp.ControlFormat.Value = v
            Next
        Next
    End Sub

    ''' <summary>Reads the finger on the reader (ESFpCore) into the active cell of the fingerprint field.</summary>
    Public Sub GetFingerTemplate()
        Dim fp As String = ""
        If Not New ESFpCore.EsFpCore().GatherFpFeatures(LoadResString("R50292", "请按手指"), ActF.FldName, fp, 10) Then Err.Raise(-1, , LoadResString("R50293", "未采集到指纹"))
        CType(Sheet(ActiveRng.sheetIdx).Cells(ActiveRng.r1, ActiveRng.c1), Excel.Range).Value2 = fp
        m_bChanged = True
    End Sub

    Public Sub ValueFromFingerCheck(ByVal r As Integer, ByVal c As Integer)
        GetFingerTemplate()
    End Sub

    ''' <summary>Drops what the form keeps of the record's stored values.</summary>
    Public Sub RemoveBigTable()
        VInDb = Nothing
    End Sub

    ''' <summary>How many records the active table holds (-1: no table active).</summary>
    Public Function GetMaxFillNum() As Integer
        Return If(ActT Is Nothing, -1, ActT.RecNum)
    End Function

    ''' <summary>Puts the signer in the signature field fldId.</summary>
    Public Sub SetSignContent(ByVal fldId As Integer, ByVal rtId As String, ByVal tabId As Integer, ByVal count As Integer)
        FillFld("F" & fldId, goUser.Name, "", 0, "", "", False)
    End Sub

    Public Sub PasteVOnly()
        g_oOperator.PasteVOnly()
        m_bChanged = True
    End Sub

    ''' <summary>Saves the clipboard's picture in the form's folder and shows it in the active cell.</summary>
    Public Sub PastePicFromClipboard()
        Dim img As Drawing.Image = Clipboard.GetImage()
        If img Is Nothing Then Exit Sub
        Dim p As String = IO.Path.Combine(DBHelper.GetKKWkDir(g_newConnState, KK), "clip" & Now.Ticks & ".png")
        img.Save(p, Drawing.Imaging.ImageFormat.Png)
        AddPicture(p, ActiveRng.sheetIdx, ActiveRng.r1, ActiveRng.c1, 0, False)
    End Sub
#End Region
End Class
