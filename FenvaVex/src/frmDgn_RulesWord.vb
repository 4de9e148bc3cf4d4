' Edits two lists that belong to one id (m_sRtId): the word parameters kept on an ESTmpWord
' record, and the rule queries filed under that id. The tree has two nodes, and selecting one
' rebuilds the grid columns and fills them either from m_oTmp or from m_oRulesRoot. m_oRulesRoot
' is an in-memory XML copy of the rules, rebuilt from the repository. Parameters are rendered into
' the XML string m_sParams, which the rule editor dialog receives. The m_bMove and m_bParamSave
' flags decide, through CheckState, whether OK is enabled, and ShowAndReturn must set the id
' before any loading runs.
Option Explicit On

Imports ES
Imports System.Xml
Imports Ocx11.MyGrid
Imports CLDBCommon
Imports ESEnum

Namespace FenvaVex
Friend Class frmDgn_RulesWord
    Inherits BaseDialogForm

#Region "Me Variables (Module wide scope)"
	'---------------------------Form Variables
	'
    Private m_sRtId As String
    Private m_sRtName As String

	'---------------------------Data Variables
	'
	Private m_oRuleQryRepo As cRuleQryRepo = New cRuleQryRepo()
    Private m_oTmpRepo As ESTmpWordRepo = New ESTmpWordRepo()
    ''' <summary>
    ''' Current parameter holder; GetTmpParam replaces it from the repository and SetParam
    ''' overwrites its parameter list from the grid.
    ''' </summary>
    Private m_oTmp As ESTmpWord
    ''' <summary>
    ''' XML text describing the parameters, built by GetTmpParam and passed to the rule editor;
    ''' empty when there are no parameters.
    ''' </summary>
    Private m_sParams As String
    ''' <summary>
    ''' Detached "rs" element holding one "r" child per rule, with attributes n,t,a,i,d,f,s written
    ''' by SetNode_new; FillGridRule reads it and cmdDel/cmdUpd find children by the "i" attribute.
    ''' </summary>
    Private m_oRulesRoot As XmlElement
    ''' <summary>
    ''' Rules as returned by the repository; ValidParam and the reorder in cmdOk read it, so it is
    ''' reloaded after every delete or edit.
    ''' </summary>
    Private m_oRules As cRuleQrys

	'---------------------------Cmd Status Variables
	'
	Private m_bMove As Boolean
    ''' <summary>
    ''' Set when the parameter grid has unsaved changes; cleared after a successful SaveParams or on
    ''' switching to the rules node.
    ''' </summary>
    Private m_bParamSave As Boolean

	'---------------------------Helper Object
	'
    Private m_oRuleAgent As cRuleAgent = New cRuleAgent()
#End Region

#Region "Me Inums"
    ''' <summary>
    ''' Column indexes of the rules grid layout, in the order InitForm_Grd adds the columns; only
    ''' Name is visible, the others have width 0.
    ''' </summary>
    Private Enum CESEnum_GT '-----------Grid Column index
        Name = 1
        TypeName = 2
        Action = 3
        Id = 4
        Desc = 5
        Type = 6
        AppOrd = 7
    End Enum
    ''' <summary>
    ''' Column indexes of the parameter grid layout; grd_CellEndEdit and grd_popClear use the
    ''' literals 2, 3 and 6, which equal ParamType, StdName and StdId here.
    ''' </summary>
    Private Enum CESEnum_Param
        ParamName = 1
        ParamType
        StdName
        MultiLine
        ParamDesc
        StdId
        ParamNo
        ParamId
    End Enum
    ''' <summary>
    ''' Keys of the two tree nodes; SelectedNode.Name is compared against them to tell which list
    ''' the grid shows.
    ''' </summary>
    Private Enum CESEnum_TN '-----------Tree Node
        Params = 1
        Rules
    End Enum
#End Region

#Region "Me ControlArray EventProxies"
#End Region

#Region "Form Event Handlers"
	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
		On Error GoTo Error_Renamed
		' The same Add button appends a blank parameter row or opens the editor for a new rule,
		' depending on the selected node.
		If tv.SelectedNode.Name = CESEnum_TN.Rules Then
			AddRule()
		Else
			AddParam()
		End If
		
Exit_Renamed:
		Exit Sub
Error_Renamed: 
		ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
		Resume Exit_Renamed
	End Sub
	
	''' <summary>
	''' Returns True only when every parameter row has a name of at most 10 characters, a type, a
	''' description of at most 100 characters, and no name is repeated; an empty grid passes. On the
	''' first failure it selects the row, where it can, and shows a message.
	''' </summary>
	Private Function ValidInput_Param() As Boolean
        With grd
            ValidInput_Param = False

            Dim i As Integer = -1
            Dim j As Integer = -1

            If .RowCount = 0 Then
                ValidInput_Param = True
                Exit Function
            End If
            ' Clears earlier selections so only the offending row ends up highlighted.
            .ClearSelection()

            For i = 0 To .RowCount - 1
                If .Text(i, CESEnum_Param.ParamName) = "" Then
                    .Rows(i).Selected = True
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R60903", "请输入参数名。"))
                    Exit Function
                End If

                If .Text(i, CESEnum_Param.ParamName).Length > 10 Then
                    .Rows(i).Selected = True
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R60904", "请输入5个汉字以内的参数名。"))
                    Exit Function
                End If

                If .Text(i, CESEnum_Param.ParamType) = "" Then
                    .Rows(i).Selected = True
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R60905", "请选择参数类型。"))
                    Exit Function
                End If

                If .Text(i, CESEnum_Param.ParamDesc).Length > 100 Then
                    .Rows(i).Selected = True
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R60906", "请输入50个汉字以内的说明。"))
                    Exit Function
                End If
            Next i

            ' Compares every ordered pair of rows, so a duplicate is reported at the first i that
            ' has a match; e.g. names a,b,a stop at i=0,j=2 and report "a".
            For i = 0 To .RowCount - 1
                For j = 0 To .RowCount - 1
                    If (i <> j) Then
                        If (.Text(i, CESEnum_Param.ParamName) = .Text(j, CESEnum_Param.ParamName)) Then
                            ErrorControl.EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R60907", "参数名 @ 重复"), .Text(j, CESEnum_Param.ParamName)))
                            Exit Function
                        End If
                    End If
                Next j
            Next i

            ValidInput_Param = True
        End With
	End Function
	
	Private Sub AddParam()
		'
		With grd
			' Adds an empty row for the user to fill in; nothing is stored until SaveParams runs.
			.RowCount = (.RowCount + 1)
			m_bParamSave = True
			CheckState()
		End With
	End Sub
	
	''' <summary>
	''' Opens the editor with no rule id, which creates a new rule. The whole form is then reloaded
	''' whatever the dialog returned, and the rules node is selected so the list is shown again.
	''' </summary>
	Private Sub AddRule()
		Call GetFbyRuleType(Enum_RuleType.TBL_COL)
        frmDgn_Rules_Load(Me, New System.EventArgs())
		'选中第一个附加数据分类
        tv.SelectedNode = tv.Nodes(1)
	End Sub
	
	Private Sub CmdCancle_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdCancle.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub cmdDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDel.Click
		Dim oNode As XmlElement
		Dim lIdx As Integer
        Dim sRuleId As String

        On Error GoTo Error_Renamed
        If grd.RowCount < 1 Then Exit Sub

        If tv.SelectedNode.Name = CESEnum_TN.Rules Then
            '这里是删除编辑区内容
            '
            If MsgBox(ResourceControl.LoadResString("R36335"), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, ResourceControl.LoadResString("R36335")) = MsgBoxResult.Cancel Then
                Exit Sub
            End If
            With grd
                ' The hidden Id column holds the rule id; a row without one has nothing to delete.
                sRuleId = .Text(.CurrentRowIndex, CESEnum_GT.Id)
                If sRuleId = "" Then Exit Sub
                ' The hidden Type column holds the rule type from the "f" attribute; the
                ' repository delete runs only when it is 0, while the XML node and grid row below
                ' are removed in either case.
                lIdx = .Text(.CurrentRowIndex, CESEnum_GT.Type)
                '
                If lIdx = 0 Then
                    m_oRuleQryRepo.Delete(sRuleId, Nothing)
                End If
            End With
            ' Finds the matching "r" element by its "i" attribute so the in-memory copy stays in
            ' step with the grid.
            oNode = m_oRulesRoot.SelectSingleNode("r[@i='" & sRuleId & "']")
            m_oRulesRoot.RemoveChild(oNode)
            grd.Rows.RemoveAt(grd.CurrentRowIndex)
            ' Reloads m_oRules so that ValidParam no longer sees the deleted rule.
            Dim oFilterQry As New CESType_FilterRule()
            oFilterQry.rtIds = m_sRtId
            m_oRules = m_oRuleQryRepo.GetAll(oFilterQry)
        Else
            ' 验证参数
            Dim toCheck = grd.Text(grd.CurrentRowIndex, CESEnum_Param.ParamName)
            ' A parameter still named in any rule's input variables cannot be removed; the message
            ' is filled in with the parameter name.
            If Not ValidParam(toCheck) Then
                ' 被使用
                ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("R60947"), toCheck), "", True, 0)
                Exit Sub
            End If

            ' 删除ROW
            grd.Rows.RemoveAt(grd.CurrentRowIndex)
            ' Saves at once, so the deletion reaches the repository without pressing OK; if the
            ' remaining rows fail ValidInput_Param nothing is written.
            SaveParams() ' 再保存一下


        End If

Exit_Renamed:
        ' Runs on the normal path and after an error, so button states always match the grid that
        ' is left.
        CheckState()
        Exit Sub
Error_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Text, True, 0)
        Resume Exit_Renamed
    End Sub

    ''' <summary>
    ''' 检查参数是否已经被使用
    ''' </summary>
    ''' <param name="paramName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ValidParam(ByVal paramName As String) As Boolean
        ' A blank name cannot match any rule input, so it is treated as unused.
        If String.IsNullOrEmpty(paramName) Then
            Return True
        End If

        ' 遍历所有的公式
        For index = 0 To m_oRules.Count - 1
            Dim rule As cRuleQry = m_oRules.Item(index)
            ' The input variable text is a comma-separated list whose items start with a parameter
            ' name before a colon; e.g. "amount:N,date:D" makes ValidParam("amount") return False.
            Dim inputVar = m_oRuleAgent.getInputVar(rule.RuleSpec)

            If Len(inputVar) > 0 Then
                ' 进行匹配
                Dim items = inputVar.Split(","c)
                For itemIndex = 0 To items.Length - 1
                    Dim item = items(itemIndex)

                    If item.Split(":"c)(0) = paramName Then
                        Return False
                    End If
                Next
            End If
        Next
        Return True
    End Function

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        '---------------------------------------------
        '在公式定义后，若展示的数据未按具体要求进行排序，
        '则选中移动的行确定顺序后点击'保存',可实现保存

        '判断当前的行是否存在移动，若没有进行移动操作，则设置保存按钮状态未禁用，不存储,
        '若进行了上下移动，则首先判断当前按钮状态，若移动操作成功，按钮状态设置为可用，
        '再进行判断，存储顺序数（1开始），再刷新列表按排序刷新

        On Error GoTo Error_Renamed
        ' Nothing moved and no parameter edits means there is nothing to store; OK is simply
        ' disabled.
        If m_bMove = False AndAlso m_bParamSave = False Then
            cmdOk.Enabled = False
            Exit Sub
        End If

        If tv.SelectedNode.Name = CESEnum_TN.Rules Then
            ' rule
            With grd
                ' Writes each rule's position in the grid as its AppOrder, counting from 1; e.g. a
                ' rule moved from the third row to the first gets AppOrder 1. Only rules whose
                ' stored order differs are updated.
                For i = 0 To .RowCount - 1
                    Dim j As Integer
                    For j = 0 To m_oRules.Count - 1
                        Dim iRule = m_oRules.Item(j)
                        If .Text(i, CESEnum_GT.Id) = iRule.RuleId Then
                            If i + 1 = iRule.AppOrder Then
                                Exit For
                            Else
                                iRule.AppOrder = i + 1
                                m_oRuleQryRepo.Update(iRule, Nothing, "", "")
                                Exit For
                            End If
                        End If
                    Next j
                Next i
            End With
            ' Rebuilds m_oRules and m_oRulesRoot from the repository, so the new orders are what
            ' later reads see.
            InitForm_Data()
            m_bMove = False
        Else
            ' param
            SaveParams()
        End If

        ' After a failed validation m_bParamSave stays True, so OK remains available for another
        ' try.
        If m_bParamSave = False Then cmdOk.Enabled = False

        Exit Sub
' No Resume here: after the message the handler just ends, leaving the flags as they were.
Error_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Text, True, 0)
    End Sub

    ''' <summary>
    ''' 保存参数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveParams()
        ' 验证数据的合法性
        If Not ValidInput_Param() Then Exit Sub

        SetParam()

        ' A fresh accessor is created per save; the repository writes through it and the
        ' transaction is committed only after Save reports success.
        Dim oDBA As IDBAccessor = DBHelper.CreateDba(g_newConnState, "")
        Dim blnRet = m_oTmpRepo.Save(m_oTmp, "", oDBA)
        ' Raises the repository's own error number and text, so the caller's error handler shows
        ' them and the commit is skipped.
        If Not blnRet Then Err.Raise(m_oTmpRepo.ErrNumber, , m_oTmpRepo.ErrDescription)

        oDBA.CommitTrans()

        ' 重新获取一遍参数
        GetTmpParam()

        m_bParamSave = False
    End Sub

    ''' <summary>
    ''' 将GRID中的参数设置到m_oTmp中
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetParam()
        Dim i As Integer
        Dim oParams = New ArrayList

        ' 收集所有的参数
        With grd
            ' Reads the grid in its current row order; ParamNo is the row position plus 1, so
            ' moving rows renumbers the parameters.
            For i = 0 To .RowCount - 1
                Dim oParam As ESWordParam = New ESWordParam()
                oParam.ParamName = .Text(i, CESEnum_Param.ParamName)
                ' The type is read through Value rather than Text, which gives the dropdown item's
                ' value (1 to 3 as set up in InitForm_Grd).
                oParam.ParamType = .Value(i, CESEnum_Param.ParamType)
                oParam.ParamDesc = .Text(i, CESEnum_Param.ParamDesc)
                ' Blank hidden ids become 0, which is what a newly added row carries.
                oParam.StdId = IIf(.Text(i, CESEnum_Param.StdId) = "", 0, .Text(i, CESEnum_Param.StdId))
                oParam.ParamNo = i + 1
                oParam.ParamId = IIf(.Text(i, CESEnum_Param.ParamId) = "", 0, .Text(i, CESEnum_Param.ParamId))
                oParam.MultiLine = IIf(.Text(i, CESEnum_Param.MultiLine) = "True", True, False)

                oParams.Add(oParam)
            Next i
        End With

        ' 清空目前的
        m_oTmp.ClearParam()

        ' 处理所有的参数
        For Each oP As ESWordParam In oParams
            m_oTmp.AddParam(oP)
        Next
    End Sub

    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        On Error GoTo Error_Renamed
        ' Moves the current row; the new order is stored only when OK is pressed.
        grd.UpRow(grd.CurrentRowIndex)
        m_bMove = True
        CheckState()
        Exit Sub
Error_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        On Error GoTo Error_Renamed
        grd.DownRow(grd.CurrentRowIndex)
        m_bMove = True
        CheckState()
        Exit Sub
Error_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' Opens the rule editor for a rule type and returns True when the dialog ends with OK. An
    ''' empty ruleId means a new rule. isSaveAs and oRuleDotNet are filled in by the editor, and
    ''' m_sParams gives it the word parameters.
    ''' </summary>
    Private Function GetFbyRuleType(ByVal ruleType As Enum_RuleType, Optional ByVal ruleId As String = "", Optional ByRef isSaveAs As Boolean = False, Optional ByRef oRuleDotNet As cRuleBase = Nothing) As Boolean
        Select Case ruleType
            Case Enum_RuleType.TBL_COL
                '//////////////////////////////////////////////////////////////////////////////////////
                Dim oForm As New frmDgn_RuleQry()
                Return oForm.ShowAndReturn(ruleId, m_sRtId, m_sRtName, False, Nothing, "", False, isSaveAs, oRuleDotNet, CESEnum_objType.TBL_COL, m_sParams) = DialogResult.OK

            '//////////////////////////////////////////////////////////////////////////////////////
            Case 100
            ' Any other type raises an error, with the type value appended to the message.
            Case Else
                Err.Raise(-1, , ResourceControl.LoadResString("R36337", "暂缺 ") & ruleType)
                Return False
        End Select
    End Function

	Private Sub cmdUpd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUpd.Click
        ' Ignores the click when there is no current row or the visible Name cell is empty.
        If grd.CurrentRowIndex < 0 Or grd.Text(grd.CurrentRowIndex, CESEnum_GT.Name) = "" Then Exit Sub
        On Error GoTo Error_Renamed
        Dim ruleType As Enum_RuleType
        Dim RuleId As String = ""
        ruleType = grd.Text(grd.CurrentRowIndex, CESEnum_GT.Type)
        RuleId = grd.Text(grd.CurrentRowIndex, CESEnum_GT.Id)
        If RuleId = "" Then Exit Sub

        Dim isSaveAs As Boolean = False
        Dim isReload As Boolean = False

        Dim oRuleDotNet As cRuleBase = Nothing

        If GetFbyRuleType(ruleType, RuleId, isSaveAs, oRuleDotNet) Then
            ' A save-as creates another rule, so the whole form is reloaded rather than patching a
            ' single row.
            If isSaveAs Then
                frmDgn_Rules_Load(Me, New System.EventArgs)
                tv.SelectedNode = tv.Nodes(1)
            Else
                ' An edit in place rewrites the existing XML node from the returned rule,
                ' refreshes only that grid row, and then reloads m_oRules for ValidParam and the
                ' reorder.
                Dim oNode As XmlElement = m_oRulesRoot.SelectSingleNode("r[@i='" & RuleId & "']")

                Me.SetNode_new(oNode, oRuleDotNet)
                SetGrid1Row(grd.CurrentRowIndex, oNode)
                CheckState()

                Dim oFilterQry As New CESType_FilterRule()
                oFilterQry.rtIds = m_sRtId
                m_oRules = m_oRuleQryRepo.GetAll(oFilterQry)
            End If
        End If

Exit_Renamed:
        Exit Sub
Error_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume Exit_Renamed
	End Sub
	
	''' <summary>
	''' Also called directly by AddRule and cmdUpd to reload everything; each call reconnects the
	''' three data objects.
	''' </summary>
	Private Sub frmDgn_Rules_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		On Error GoTo Error_Renamed
		Call m_oRuleQryRepo.Connect(g_newConnState, "", "")
        Call m_oTmpRepo.Connect(g_newConnState, "", "")
		Call m_oRuleAgent.Connect(g_newConnState, "", "", "")

        ' Parameters must be loaded before InitForm, because FillGridParam reads m_oTmp.
        GetTmpParam()
        InitForm()
		' Raises the selection handler for the first node by hand, so the parameter grid is filled
		' on open.
		Call tv_AfterSelect(Me.tv, New System.Windows.Forms.TreeViewEventArgs(tv.Nodes(0)))
		
		Exit Sub
Error_Renamed: 
		ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
		' After a load failure OK stays disabled so nothing half-loaded is saved.
		cmdOk.Enabled = False
	End Sub

    ''' <summary>
    ''' 获取临时的参数
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GetTmpParam()
        Dim i As Integer
        Dim oXmlDoc As XmlDocument = New XmlDocument()

        m_oTmp = m_oTmpRepo.GetOne(m_sRtId, CESEnum_KeyName.Id, False, "", False, False)

        ' 说明有参数哦
        If m_oTmp.ParamNum <> 0 Then
            Dim oRoot As XmlElement = oXmlDoc.CreateElement("type")
            oRoot.SetAttribute("name", "<" & ResourceControl.LoadResString("R61101", "word参数") & ">")
            oRoot.SetAttribute("key", "/<" & ResourceControl.LoadResString("R61101", "word参数") & ">/")
            oRoot.SetAttribute("flag", 3)
            Dim oElem As XmlElement
            Dim oParam As ESWordParam
            Dim sParamSyntax As String

            For i = 0 To m_oTmp.ParamNum - 1
                oParam = m_oTmp.Params(i)

                ' The syntax is a resource word, a dot, the name and a suffix for types 1, 2 and
                ' 3; e.g. name amount of type 2 gives the R61102 text followed by ".amount[N]".
                ' Other type values get no suffix.
                sParamSyntax = ResourceControl.LoadResString("R61102", "输入") & "." & oParam.ParamName

                Select Case oParam.ParamType
                    Case 1
                        sParamSyntax = sParamSyntax & "[S]"
                    Case 2
                        sParamSyntax = sParamSyntax & "[N]"
                    Case 3
                        sParamSyntax = sParamSyntax & "[D]"
                End Select

                oElem = oXmlDoc.CreateElement("option")
                oElem.SetAttribute("name", oParam.ParamName)
                oElem.SetAttribute("syntax", sParamSyntax)
                oRoot.AppendChild(oElem)
            Next i

            m_sParams = oRoot.OuterXml
        Else
            m_sParams = ""
        End If
    End Sub

#End Region

#Region "Me Initialize, Uninitialize"
	Private Sub InitForm()
		'--------------------------------------------------
		'功能：处理元数据体系的初始化工作
		'--------------------------------------------------
		'
		Call InitForm_Tree()
		Call InitForm_Data()
		Call InitForm_Grd()
		Call InitForm_SearchBox()
	End Sub
	
	Private Sub InitForm_Grd()
        With grd
            .ClearCols()
            ' Rules layout: only the name column is visible; the rest have width 0 and carry the
            ' values that SetGrid1Row writes. CheckState looks for the column name "typeName" to
            ' confirm this layout is active.
            If Me.tv.SelectedNode.Name = CESEnum_TN.Rules Then

                .AddCol(ResourceControl.LoadResString("R36338"), 100, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol("typeName", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol("action", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol("id", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol("desc", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol("type", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol("apporder", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

                .RowCount = 0
            Else
                '参数列表
                .MultiSelect = True
                .AddCol(ResourceControl.LoadResString("R60908", "参数名"), 100, CESEnum_GridColEditStyle.Edit_Text, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString("R60909", "类型"), 60, CESEnum_GridColEditStyle.Edit_DropDown, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString("R61503", "数据规范"), 120, CESEnum_GridColEditStyle.Edit_ButtonPopup, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString("R61105", "多行输入"), 90, CESEnum_GridColEditStyle.Edit_CheckBox, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol(ResourceControl.LoadResString("R60910", "说明"), 200, CESEnum_GridColEditStyle.Edit_Text, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol("StdId", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol("ParamNo", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
                .AddCol("ParamId", 0, 0, 0, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

                .RowCount = 0

                Dim aryList As New ArrayList
                ' Dropdown items take their texts from resources 21663 to 21665 and carry the
                ' values 1 to 3, the same type codes GetTmpParam maps to S, N and D.
                For index = 1 To 3
                    aryList.Add(New Ocx11.CboItem(ResourceControl.LoadResString(21662 + index), index))
                Next
                .SetDropDown(2, aryList)

            End If
        End With
	End Sub

	Private Sub InitForm_Tree()
		With tv
			' Clears old nodes so repeated loads do not duplicate them.
			If tv.Nodes.Count > 0 Then .Clear()
            Dim col As System.Drawing.Color
            .AddNode(CESEnum_TN.Params, ResourceControl.LoadResString("R61101", "word参数"), "", "", "", False, False, False, col)
            .AddNode(CESEnum_TN.Rules, ResourceControl.LoadResString("R36315", "提数公式"), "", "", "", False, False, False, col)
		End With

        tv.SelectedNode = Me.tv.GetNode(CESEnum_TN.Params)
	End Sub
	
	''' <summary>
	''' Reloads the rules and rebuilds m_oRulesRoot in a new document, replacing the previous copy.
	''' </summary>
	Private Sub InitForm_Data()
        Dim oRuleRoot As XmlElement
        Dim oXmlDoc As XmlDocument = New XmlDocument()
        m_oRulesRoot = oXmlDoc.CreateElement("rs")
        Dim oFilterQry As New CESType_FilterRule()
        oFilterQry.rtIds = m_sRtId
        m_oRules = m_oRuleQryRepo.GetAll(oFilterQry)

        For i = 0 To m_oRules.Count - 1
            oRuleRoot = oXmlDoc.CreateElement("r")
            m_oRulesRoot.AppendChild(oRuleRoot)

            Call SetNode_new(oRuleRoot, m_oRules.Item(i))
        Next i
	End Sub
	
	Private Sub InitForm_SearchBox()
        SearchBox.Grid = grd
	End Sub
	
	Private Sub ResetSearchBox()
		
        SearchBox.Reset()
	End Sub
#End Region

#Region "Me Tools"
	
	''' <summary>
	''' Copies a rule into XML attributes: n name, t type name, a action text, i id, d description,
	''' f type, s application order.
	''' </summary>
	Private Sub SetNode_new(ByRef oNode As System.Xml.XmlElement, ByRef rule As cRuleBase)
		Dim i As Integer
		Dim sSql As String
		Dim vOp() As String
		'
		sSql = ""
        With rule
            vOp = Split(.Op, ",")
            ' One copy of the R36308 text is added for each comma-separated item of Op, but only
            ' for TBL_COL rules; e.g. Op "x,y" gives that text twice, joined by a comma, once Mid
            ' drops the leading comma.
            For i = 0 To UBound(vOp)
                '
                If .RuleType = Enum_RuleType.TBL_COL Then
                    sSql = sSql & "," & ResourceControl.LoadResString("R36308")
                End If
            Next i
            If Len(sSql) > 0 Then sSql = Mid(sSql, 2)
            oNode.SetAttribute("n", .RuleName)
            oNode.SetAttribute("t", GetRuleTypeName(.RuleType))
            oNode.SetAttribute("a", sSql)
            oNode.SetAttribute("i", .RuleId)
            oNode.SetAttribute("d", .RuleDesc)
            oNode.SetAttribute("f", .RuleType)
            oNode.SetAttribute("s", .AppOrder)
        End With

    End Sub
	
	''' <summary>
	''' Only TBL_COL has a name, read from the resource numbered 36315 plus the type value; any
	''' other type throws.
	''' </summary>
	Private Function GetRuleTypeName(ByVal ruleType As Integer) As String
		Dim sRet As String
		sRet = ""
		Select Case ruleType
			Case Enum_RuleType.TBL_COL
				sRet = ResourceControl.LoadResString("R" & (36315 + ruleType))
			Case Else
				Throw New Exception("Unknown type")
		End Select
		GetRuleTypeName = sRet
	End Function
#End Region

#Region "Me CheckState method"
	''' <summary>
	''' Up is enabled except on the first row and Down except on the last; e.g. with 3 rows and
	''' index 2, Up is on and Down is off.
	''' </summary>
	Private Sub CheckCmd()
		Dim lIdx As Integer
		With grd
			lIdx = grd.CurrentRowIndex
			If .RowCount <= 0 Then
				cmdUp.Enabled = False
				cmdDown.Enabled = False
			Else
				cmdUp.Enabled = (lIdx > 0)
                cmdDown.Enabled = (lIdx < (.RowCount - 1))
			End If
		End With
	End Sub
	
	Private Sub grd_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellDoubleClick
		On Error GoTo Error_Renamed
		Call CheckState()
        ' CheckState disables Update on the parameters node, so a double-click there opens
        ' nothing.
        If Not cmdUpd.Enabled Then Exit Sub
		Call cmdUpd_Click(Me.cmdUpd, New System.EventArgs())
		Exit Sub
Error_Renamed: 
		ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
	End Sub

    Private Sub grd_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellEndEdit
        If Me.tv.SelectedNode.Name = CESEnum_TN.Params Then
            Select Case grd.RealColumnIndex(e.ColumnIndex)
                ' After the type or data-standard cell changes, MultiLine is made editable only
                ' when the type is 1 and no data standard is set; any other case locks it and
                ' resets it to False.
                Case 2, 3
                    ChangeMultiLineState(If(Not String.IsNullOrEmpty(grd.Text(grd.CurrentRowIndex, 2)) AndAlso Me.grd.Text(Me.grd.CurrentRowIndex, 2) = 1 AndAlso String.IsNullOrEmpty(Me.grd.Text(Me.grd.CurrentRowIndex, 3)), 0, 1))
                Case Else
            End Select

            m_bParamSave = True
            CheckState()

        End If

    End Sub

    ''' <summary>
    ''' 事件：grd清空事件
    ''' </summary>
    Private Sub grd_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grd.popClear
        If (grd.RowCount = 0) Then Exit Sub

        ' Clearing the data-standard cell also resets its hidden id in column 6 to 0, after the
        ' user confirms.
        If (Me.tv.SelectedNode.Name = CESEnum_TN.Params AndAlso columnIndex = 3) Then ' 数据规范
            ' 要先清除
            If (MessageBox.Show(ResourceControl.LoadResString("21315", "是否清除数据规范?"), _
                                ResourceControl.LoadResString("R14", "提示"), _
                                MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel) Then
                Exit Sub
            End If
            grd.Text(rowIndex, 3) = ""
            grd.Text(rowIndex, 6) = 0
        End If
    End Sub

    Private Sub grd_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grd.popup
        If (grd.RowCount = 0) Then Exit Sub

        If (Me.tv.SelectedNode.Name = CESEnum_TN.Params) Then
            ' A blank hidden id is passed as 0, meaning no standard is chosen yet.
            Dim stdId As Integer = IIf(grd.Text(e.RowIndex, CESEnum_Param.StdId) = "", 0, grd.Text(e.RowIndex, CESEnum_Param.StdId))
            Dim stdName As String = ""
            ' The grid is updated only when the popup came from the data-standard column and the
            ' user picked a standard.
            If e.ColumnIndex = CESEnum_Param.StdName AndAlso SetStd(stdId, stdName) Then
                grd.Text(e.RowIndex, CESEnum_Param.StdName) = stdName
                grd.Text(e.RowIndex, CESEnum_Param.StdId) = stdId
            End If
        End If
    End Sub

    ''' <summary>
    ''' 功能： 设置ABC栏的上popup内容
    ''' </summary>
    ''' <param name="stdId"></param>
    ''' <param name="stdName"></param>
    ''' <returns></returns>
    Private Function SetStd(ByRef stdId As Integer, ByRef stdName As String) As Boolean
        Dim lRngId As Integer
        Dim sCatalog As String
        Dim sDiskTypes As String

        sDiskTypes = ""
        sCatalog = ""
        AppItemToList(5, sDiskTypes, ",", False)
        AppItemToList(4, sDiskTypes, ",", False)
        AppItemToList(3, sDiskTypes, ",", False)

        SetStd = CMControl.SelectStds(False, False, stdId, stdName, lRngId, sDiskTypes, sCatalog)
    End Function

    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        On Error GoTo Error_Renamed
        Call CheckState()
        Exit Sub
Error_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Text, True, 0)
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tv.AfterSelect
        On Error GoTo Error_Renamed
        lblType.Text = e.Node.Text & ":"
        ' The grid columns are rebuilt on every node change, so unsaved parameter rows are
        ' discarded; leaving for the rules node also clears m_bParamSave.
        Call InitForm_Grd()
        Call InitForm_SearchBox()
        If Me.tv.SelectedNode.Name = CESEnum_TN.Rules Then
            Call FillGridRule()
            m_bParamSave = False
        Else
            Call FillGridParam()
        End If
        ' A move only counts within the list where it happened.
        m_bMove = False
        Call CheckState()
        Exit Sub
Error_Renamed: 
        ErrorControl.EchoError(Err.Number, Err.Description, Text, True, 0)
    End Sub

    Private Function GetRuleTypeList(Optional ByVal sFlag As String = "") As XmlNodeList
        If sFlag = "" Then
            Return m_oRulesRoot.ChildNodes
        Else
            ' XPath match on the "f" attribute, which holds the rule type written by SetNode_new.
            Return m_oRulesRoot.SelectNodes("r[@f=" & sFlag & "]")
        End If
    End Function

    Private Sub FillGridRule()
        If m_oRulesRoot Is Nothing Then Exit Sub
        '
        On Error GoTo Error_Renamed
        '
        Dim i As Integer
        Dim iCount As Integer
        Dim oRootSEL As XmlNodeList
        Dim oNode As XmlElement

        Call ResetSearchBox()
        oRootSEL = GetRuleTypeList(Enum_RuleType.TBL_COL)
        '
        If oRootSEL Is Nothing Then Exit Sub
        iCount = oRootSEL.Count
        With grd
            ' Setting RowCount to 0 first drops any rows left from the previous fill.
            .RowCount = 0
            .RowCount = iCount
            If iCount = 0 Then Exit Sub
            '
            For i = 0 To iCount - 1
                oNode = oRootSEL.Item(i)
                Call SetGrid1Row(i, oNode)
            Next i
        End With
Exit_Renamed:
        oNode = Nothing
        oRootSEL = Nothing
        Exit Sub
Error_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume Exit_Renamed
    End Sub

    ''' <summary>
    ''' 填充参数列表
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillGridParam()
        ' With no parameters the grid stays empty, as InitForm_Grd left it.
        If m_oTmp.ParamNum = 0 Then
            Return
        End If

        grd.RowCount = m_oTmp.ParamNum

        For i = 0 To m_oTmp.ParamNum - 1
            Dim param = m_oTmp.Params.Item(i)

            grd.SetRow(i, param.ParamName, param.ParamType, param.StdName, param.MultiLine, param.ParamDesc, param.StdId, param.ParamNo, param.ParamId)

            ' Locks MultiLine for each loaded row under the same rule as grd_CellEndEdit: editable
            ' only for type 1 without a data standard.
            ChangeMultiLineState(Not (param.ParamType = 1 AndAlso String.IsNullOrEmpty(param.StdName)), i)
        Next i

        ' 默认排序
        grd.Sort("ParamNo", SortOrder.Ascending)
    End Sub

    ''' <summary>
    ''' Writes the XML attributes into row i; the hidden AppOrd column is not filled here.
    ''' </summary>
    Private Sub SetGrid1Row(ByVal i As Integer, ByRef oNode As XmlElement)
        Dim oGT As Ocx11.MyGrid = grd
        With oNode
            oGT.Text(i, CESEnum_GT.Name) = .GetAttribute("n")
            oGT.Text(i, CESEnum_GT.TypeName) = .GetAttribute("t")
            oGT.Text(i, CESEnum_GT.Action) = .GetAttribute("a")
            oGT.Text(i, CESEnum_GT.Id) = .GetAttribute("i")
            oGT.Text(i, CESEnum_GT.Desc) = .GetAttribute("d")
            oGT.Text(i, CESEnum_GT.Type) = .GetAttribute("f")
        End With
    End Sub

    ''' <summary>
    ''' Recomputes every button and the description box from the grid, the selected node and the two
    ''' flags; call it after any change to these.
    ''' </summary>
    Private Sub CheckState()
        CheckCmd()
        txtRule.Text = ""
        With grd
            If .RowCount > 0 Then
                cmdUpd.Enabled = True
                cmdDel.Enabled = True
                If Me.tv.SelectedNode.Name = CESEnum_TN.Rules AndAlso grd.Columns(1).Name = "typeName" Then
                    ' The description box is filled only when the description is longer than one
                    ' character.
                    If .Text(.CurrentRowIndex, CESEnum_GT.Desc).Length > 1 Then
                        ModUiExpFunc.ShowRuleDescription(Me.txtRule, .Text(.CurrentRowIndex, CESEnum_GT.Desc))
                    End If
                End If
            Else
                cmdUpd.Enabled = False
                cmdDel.Enabled = False
            End If
            cmdAdd.Enabled = True
            ' OK is enabled by either an unsaved move or unsaved parameter edits.
            cmdOk.Enabled = m_bMove
            If (m_bParamSave) Then cmdOk.Enabled = True
            If tv.SelectedNode.Name = CESEnum_TN.Params Then
                cmdUpd.Enabled = False
            End If
        End With
    End Sub
#End Region

    Public Overloads Function ShowAndReturn(ByVal rtId As String, ByVal rtName As String) As DialogResult
        m_sRtId = rtId
        m_sRtName = rtName
        ' The id and name are assigned before the base call, so the load run from there filters by
        ' them.
        MyBase.ShowAndReturn()
        Return DialogResult
    End Function

#Region "Me 自定义事件"
    ''' <summary>
    ''' 自定义事件：修改多行显示
    ''' </summary>
    ''' <param name="isReadOnly" />
    ''' <param name="r" />
    Private Sub ChangeMultiLineState(ByVal isReadOnly As Boolean, Optional ByVal r As Integer = -1)
        ' Only the parameters layout has a MultiLine column, so on the rules node this does
        ' nothing.
        If Me.tv.SelectedNode.Name <> CESEnum_TN.Params Then
            Return
        End If

        If (r = -1) Then
            r = grd.CurrentRowIndex
        End If

        grd.CellReadonly(r, CESEnum_Param.MultiLine) = isReadOnly
        ' A locked cell is also reset to "False", so SetParam saves MultiLine as False for that
        ' row.
        If isReadOnly Then
            grd.Text(r, CESEnum_Param.MultiLine) = "False"
        End If
    End Sub
#End Region
End Class
End Namespace
