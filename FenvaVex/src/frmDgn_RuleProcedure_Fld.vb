' Edits a stored-procedure or function rule in a modal dialog. The user names a SQL object and
' loads its parameters and result-set columns. Each parameter gets an input expression or an
' output fill field. For query rules, each result-set column is mapped to a field of a chosen data
' table, with a fill operation. Load connects the repositories, builds the table list and grid
' columns, then shows the rule; the table combo's handler sets the shared m_oESTab that most later
' steps read. Edits stay in the grids and check boxes until SaveGrid2Obj writes them into m_oRule,
' and the counts in m_oFillOpInfo decide which fill options are enabled.
Namespace FenvaVex
Friend Class frmDgn_RuleProcedure_Fld
    Inherits BaseDialogForm
    ''' <summary>
    ''' Shows the dialog modally over the given rule. The caller's ByRef argument is reassigned from
    ''' m_oRule only when the user confirms with OK; otherwise it keeps what it held.
    ''' </summary>
    Public Function ShowAndReturn(ByRef rule As cRuleProcedure) As DialogResult
        m_oRule = rule
        ShowAndReturn = Me.ShowDialog()
        If ShowAndReturn = System.Windows.Forms.DialogResult.OK Then
            rule = m_oRule
        End If
    End Function

    ''' <summary>
    ''' Column positions of grdParam, starting at 1. The order must match the AddCol calls in
    ''' InitGrd and the argument order of SetRow in SetParamForm. eFldId and eBaseType are
    ''' zero-width columns holding the chosen output field's id and base type.
    ''' </summary>
    Private Enum CESEnum_GH_Param
        eParamName = 1
        eDataType
        eD
        eL
        eOutput
        eExpr
        eFldName
        eFldId
        eBaseType
    End Enum

    ''' <summary>
    ''' Column positions of grdRecordset, starting at 1, in the same order as its AddCol calls and
    ''' the SetRow calls in SetFillForm. eOpText holds a code from Enum_fillType (-1 meaning none),
    ''' eFldId the destination field id (0 when unset), and eHeadMark the field's head mark, which
    ''' indexes m_arrHeadMarkDesc.
    ''' </summary>
    Private Enum CESEnum_GH_Recordset
        eColName = 1
        eOpText
        eFldAlias
        eHeadMarkDesc
        eFldId
        eBaseType
        eHeadMark
    End Enum

    Private m_oRule As cRuleProcedure
    Private m_oRuleRepo As cRuleProceduresRepo = New cRuleProceduresRepo
    Private m_oESTabs As New ESRtTables
    Private m_oESTab As ESRtTable
    Private m_oRttRepo As New ESRtTableRepo
    ''' <summary>
    ''' Labels indexed by fill operation code 0 to 4, so each index equals the CboItem value it is
    ''' shown with in the operation drop-down.
    ''' </summary>
    Private m_arrOpText(4) As String
    ''' <summary>
    ''' Three labels split from one comma-joined string. A field's HeadMark picks its label: 0 data
    ''' item, 1 left title, 2 top title.
    ''' </summary>
    Private m_arrHeadMarkDesc() As String

    Private Sub frmDgn_RuleProcedure_Fld_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Any failure, including the raise below for a query rule without tables, jumps to L0,
        ' where the error is shown and the rest of loading is skipped.
        On Error GoTo L0
        m_oRttRepo.Connect(g_newConnState, "", "")
        m_oRuleRepo.Connect(g_newConnState, "", "")

        '初始化窗体
        InitForm()

        ' m_oESTabs is filled by InitForm_CboTab only for query rules, so this check has to follow
        ' InitForm.
        If IsQryRule() AndAlso m_oESTabs.Count = 0 Then
            Err.Raise(-1, , ResourceControl.LoadResString("R86903", "本模板上还未定义数据表, 不能定义存储过程/函数查询公式。"))
        End If

        ' Both run after InitGrd has built the columns. SetFillForm also reads m_oESTab, which is
        ' set through the table combo's selection.
        SetParamForm()
        SetFillForm()

        '反显数据
        Me.txtProcedureName.Text = m_oRule.SqlObjectInfo.Name
        ' Hands grdRecordset to the search control and starts with its result area hidden.
        uo_Search.Grid = Me.grdRecordset
        uo_Search.HideResult()
        Exit Sub
L0:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True)
    End Sub

    Private Function IsQryRule() As Boolean
        IsQryRule = (m_oRule.RuleType = Enum_RuleType.etQuery)
    End Function

    Private Sub InitForm()
        '初始化表名下拉框
        InitForm_CboTab()
        '初始化参数定义表格，记录及区定义表格
        InitGrd()

        ' For non-query rules the fill controls are hidden and grdParam grows by the panel and
        ' combo heights to take their place, anchored on all sides so it resizes with the form.
        ' For a query rule with no saved fill items, the fill box starts disabled and unchecked
        ' until btnGetSqlObjectInfo_Click finds a result set.
        If Not IsQryRule() Then '不是查询公式
            Me.chkFill.Enabled = False
            Me.chkFill.Checked = False
            Me.chkFill.Visible = False
            Me.cboTab.Visible = False
            With Me.grdParam
                .Height = .Height + (Me.pnlFill.Height + Me.cboTab.Height)
                .Anchor = AnchorStyles.Left Or AnchorStyles.Right Or AnchorStyles.Top Or AnchorStyles.Bottom
            End With
        ElseIf m_oRule.FillManner.Count = 0 Then
            Me.chkFill.Enabled = False
            Me.chkFill.Checked = False
        End If

        ' A brand-new rule, with no id and no object name yet, shows a "continue" caption on the
        ' OK button.
        If Me.m_oRule.RuleId = "" AndAlso Me.m_oRule.SqlObjectInfo.Name = "" Then
            cmdOk.Text = ResourceControl.LoadResString("25325", "继续")
        End If
    End Sub

    Private Sub InitForm_CboTab()
        On Error GoTo L1
        Dim lOrd As Integer, lRecentTabOrd As Integer
        Dim sTabName As String
        Dim lCols As Integer
        Dim oTab As ESRtTable
        ' Only query rules have destination tables; for other rules m_oESTabs stays the empty
        ' collection the field was created with.
        If Not IsQryRule() Then Exit Sub


        ' Loads all tables of the template m_oRule.RtId. A Nothing result raises the repository's
        ' own error number and text, which L1 shows before the method returns.
        m_oESTabs = m_oRttRepo.GetAll(m_oRule.RtId, True)
        If m_oESTabs Is Nothing Then
            Err.Raise(m_oRttRepo.ErrNumber, , m_oRttRepo.ErrDescription)
        End If

        ' Only the first free-type table is used (Exit For). Its fields go into m_hMainFlds, keyed
        ' by the field id as text with the field name as value; popSetOutputFld offers this
        ' dictionary as the pick list for parameter output fields.
        For Each oTab In m_oESTabs
            lCols = oTab.Fields.Count
            sTabName = oTab.Name
            If (oTab.Style = CESEnum_TabStyle.eFreeType) Then
                For i As Integer = 0 To lCols - 1
                    m_hMainFlds.Add("" & oTab.Fields(i).Id, oTab.Fields(i).Name)
                Next
                Exit For
            End If
        Next

        Me.cboTab.Items.Clear()
        ' Preselects the table whose id equals the rule's RttIdDest and defaults to the first
        ' entry. With an empty combo, Count - 1 is -1, the test fails and nothing is selected.
        ' Changing the selection raises cboTab_SelectedIndexChanged, which sets m_oESTab.
        lRecentTabOrd = 0
        For lOrd = 0 To m_oESTabs.Count - 1
            cboTab.AddItem(m_oESTabs(lOrd).Id, m_oESTabs(lOrd).Name, True)
            If m_oESTabs(lOrd).Id = m_oRule.RttIdDest Then
                lRecentTabOrd = Me.cboTab.Items.Count - 1
            End If
        Next
        If (Me.cboTab.Items.Count - 1) >= lRecentTabOrd Then
            Me.cboTab.SelectedIndex = lRecentTabOrd
        End If
L0:
        Exit Sub
L1:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True)
        Resume L0
    End Sub

    Private Sub InitGrd()
        Dim listItems As ArrayList  'ComboList的子选项列表
        ' Builds nine grdParam columns in CESEnum_GH_Param order. The fill-field column is
        ' zero-width for non-query rules, and the last two zero-width columns carry the field id
        ' and base type.
        With Me.grdParam
            .ClearCols()
            .RowCount = 0

            .AddCol(ResourceControl.LoadResString("R86904", "参数名"), 150)
            .AddCol(ResourceControl.LoadResString("R86905", "数据类型"), 100)
            .AddCol(ResourceControl.LoadResString("R86906", "精度"), 60)
            .AddCol(ResourceControl.LoadResString("R86907", "长度"), 60)
            .AddCol(ResourceControl.LoadResString("R86908", "返回"), 60)
            .AddCol(ResourceControl.LoadResString("R86909", "赋值表达式"), 200, 4)
            If IsQryRule() Then
                .AddCol(ResourceControl.LoadResString("R29460", "填充字段"), 200, 4)
            Else
                .AddCol("", 0)
            End If

            .AddCol("", 0)
            .AddCol("", 0) '存放基准差异类型

        End With
        If Me.IsQryRule Then '是查询公式
            '初始化记录集列定义表格
            m_arrOpText(0) = ResourceControl.LoadResString("R39980", "填入值")
            m_arrOpText(1) = ResourceControl.LoadResString("R39981", "构造下拉选项")
            m_arrOpText(4) = ResourceControl.LoadResString("R39982", "构造可编辑下拉")
            m_arrOpText(2) = ResourceControl.LoadResString("R39983", "填入公式")
            m_arrOpText(3) = ResourceControl.LoadResString("R39984", "按行列匹配")
            m_arrHeadMarkDesc = Split(ResourceControl.LoadResString("39985", "数据项") & "," & ResourceControl.LoadResString("39986", "左侧标题") & "," & ResourceControl.LoadResString("R39987", "上方标题"), ",")

            ' Seven columns in CESEnum_GH_Recordset order, of which only the first three get a
            ' width here. SetFillForm and cboTab_SelectedIndexChanged widen the head-mark
            ' description column for Eas tables. ChkMultiSelect is tested in
            ' grdRecordset_SelectedIndexChanged before an operation is copied to checked rows.
            With Me.grdRecordset
                .ClearCols()
                .RowCount = 0

                .AddCol(ResourceControl.LoadResString("R86910", "记录集列名"), 150)
                .AddCol(ResourceControl.LoadResString("R39963", "操作"), 95, 3)
                .AddCol(ResourceControl.LoadResString("R39964", "目的字段"), 100, 4)
                .AddCol(ResourceControl.LoadResString("R39965", "标题标志"), 0) '//这列暂行存放标题标志,本列隐藏
                .AddCol("", 0)
                .AddCol("", 0)
                .AddCol("", 0)
                .ChkMultiSelect = True
                ' Without a selected table the operation drop-down is left unset.
                ' cboTab_SelectedIndexChanged builds the same list once a table is chosen.
                If m_oESTab Is Nothing Then
                    Exit Sub
                End If
                ' The blank item carries -1, meaning no fill. Items are ordered fill value,
                ' drop-down, editable drop-down, formula, then match, and match is offered only
                ' for tables that are not free-type.
                listItems = New ArrayList
                listItems.Add(New Ocx11.CboItem("", -1))
                listItems.Add(New Ocx11.CboItem(m_arrOpText(0), 0))
                listItems.Add(New Ocx11.CboItem(m_arrOpText(1), 1))
                listItems.Add(New Ocx11.CboItem(m_arrOpText(4), 4))
                listItems.Add(New Ocx11.CboItem(m_arrOpText(2), 2))

                If m_oESTab.Style <> CESEnum_TabStyle.eFreeType Then
                    '非自由表才有
                    listItems.Add(New Ocx11.CboItem(m_arrOpText(3), 3))
                End If
                '
                .SetDropDown(CESEnum_GH_Recordset.eOpText, listItems)
            End With
        End If
    End Sub

    Private Sub SetParamForm()
        Dim tParam As ESRuleProcedure_Param
        Dim i As Integer
        ' Rows are cleared first so that a reload from btnGetSqlObjectInfo_Click does not keep the
        ' previous parameters.
        Me.grdParam.RowCount = 0
        If m_oRule.ParamSet.Count = 0 Then Exit Sub
        Me.grdParam.RowCount = m_oRule.ParamSet.Count
        For i = 0 To m_oRule.ParamSet.Count - 1
            tParam = m_oRule.ParamSet(i)
            With tParam
                ' A length of -1 is shown as "Max". An output parameter shows "1" in the output
                ' column and an input shows blank; grdParam_CellClick and Valid test for that
                ' blank. The fill field's name, id and base type fill the last three columns.
                Me.grdParam.SetRow(i, .Name, .DataType, .D, IIf(.L = -1, "Max", .L), _
                    IIf(.IsOutput, "1", ""), .InputExpr, .FillItem.FldName, .FillItem.RtfIdDest, CInt(.FillItem.BaseType))
            End With
        Next
    End Sub

    Private Sub SetFillForm()
        Me.grdRecordset.RowCount = 0
        If Not IsQryRule() Then Exit Sub
        ' Without result-set columns there is nothing to map, so the recordset grid stays empty.
        If String.IsNullOrEmpty(m_oRule.SqlObjectInfo.RecordsetCols) Then Exit Sub

        ' RecordsetCols is a comma-separated list of column names, one row each; "Code,Qty" gives
        ' two rows.
        Dim vFldArr() As String = m_oRule.SqlObjectInfo.RecordsetCols.Split(",")
        Dim i As Integer
        Dim tFld As ESRtField
        Dim tFillItem As ESRuleQry_FillItem
        Me.grdRecordset.RowCount = vFldArr.Length
        For i = 0 To vFldArr.Length - 1
            tFld = Nothing
            ' Looks up the saved fill item by column name. A row keeps its mapping only if that
            ' item has a destination id above 0 and the field exists in the currently selected
            ' table m_oESTab.
            tFillItem = m_oRule.FillManner.GetProcFill(vFldArr(i))
            If tFillItem IsNot Nothing Then
                If tFillItem.RtfIdDest > 0 Then
                    tFld = m_oESTab.Fields.ItemById(tFillItem.RtfIdDest)
                End If
            End If
            If tFld Is Nothing Then
                ' Unmapped rows show the column name with operation -1, a blank destination and
                ' zeros in the hidden id, base type and head mark cells.
                Me.grdRecordset.SetRow(i, vFldArr(i), -1, "", "", 0, 0, 0)
            Else
                With tFld
                    ' For a mapped row the first cell is the fill item's Expr, which SaveGrid2Obj
                    ' stores from the column-name cell. The destination shows "Name(Alias)" when
                    ' the field has an alias.
                    Me.grdRecordset.SetRow(i, tFillItem.Expr, CInt(tFillItem.Op), IIf(String.IsNullOrEmpty(.Alias), .Name, .Name & "(" & .Alias & ")"), m_arrHeadMarkDesc(.HeadMark), .Id, CInt(.BaseType), .HeadMark)
                End With
            End If
        Next

        ' The head-mark description is shown only for the Eas style, which the messages in Valid
        ' call a cross table; other styles hide the column.
        Me.grdRecordset.Columns(CESEnum_GH_Recordset.eHeadMarkDesc).Width = IIf(m_oESTab.Style = CESEnum_TabStyle.Eas, 80, 0)
        Me.grdRecordset.Columns(CESEnum_GH_Recordset.eHeadMarkDesc).Visible = (m_oESTab.Style = CESEnum_TabStyle.Eas)
        ' Operations are counted before the check boxes are enabled, because SetChkEnableProp
        ' reads m_oFillOpInfo.
        GetFillOpInfo()
        SetChkEnableProp()

        With m_oRule.FillManner
            Me.chkDelRow.Checked = .IfDelRow
            Me.chkFillIfNotMatch.Checked = .FillIfNotMatch
            Me.chkClearDataFld.Checked = .IfClearDataFld
            Me.chkFillAtTop.Checked = .FillAtTop
            Me.chkUnFilterBeforeClear.Checked = .UnFilterBeforeClear
        End With
    End Sub


    Private Sub btnGetSqlObjectInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnGetSqlObjectInfo.Click
        If Me.txtProcedureName.Text = "" Then Exit Sub
        ' Writes the current grid edits into m_oRule so they are there when GetSqlObjectInfo
        ' refreshes the rule from the named object.
        SaveGrid2Obj()
        ' Auto-matching is only for a new query rule without fill items. It is computed after
        ' SaveGrid2Obj, which empties FillManner when the fill box is unchecked.
        Dim bDoMatch As Boolean = (IsQryRule() AndAlso m_oRule.RuleId = "" AndAlso m_oRule.FillManner.Count = 0)
        ' Rebuilding the columns also empties both grids, so on a failed lookup below they stay
        ' empty.
        InitGrd()
        If Not m_oRuleRepo.GetSqlObjectInfo(Me.txtProcedureName.Text, m_oRule) Then
            ErrorControl.EchoError(m_oRuleRepo.ErrNumber, m_oRuleRepo.ErrDescription, Me.Text)
            Exit Sub
        End If
        '显示结果集信息
        SetParamForm()
        ' FastMatch runs only after SetFillForm has created one row per result-set column.
        If Not String.IsNullOrEmpty(m_oRule.SqlObjectInfo.RecordsetCols) Then '有结果集需要填充
            Me.chkFill.Enabled = True
            Me.chkFill.Checked = True
            SetFillForm()
            If bDoMatch Then
                FastMatch()
            End If
        Else '无结果集
            Me.chkFill.Enabled = False
            Me.chkFill.Checked = False
        End If
    End Sub

    Private Sub grdParam_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdParam.CellClick
        ' Clicking the fill-field cell of a row whose output column is blank (an input parameter)
        ' moves the current cell two columns left. eOutput sits two places before eFldName, so
        ' only output parameters reach the field picker.
        If Me.grdParam.RealColumnIndex(e.ColumnIndex) = CESEnum_GH_Param.eFldName Then
            If Me.grdParam.Text(e.RowIndex, CESEnum_GH_Param.eOutput) = "" Then
                Me.grdParam.CurrentCell = Me.grdParam.Rows(e.RowIndex).Cells(e.ColumnIndex - 2)
            End If
        End If
    End Sub
    Private Sub grdParam_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdParam.popClear
        ' Only the clicked cell is blanked. The hidden id and base type stay, and SaveGrid2Obj
        ' ignores them when the field name is blank.
        Me.grdParam.Text(rowIndex, columnIndex) = ""
    End Sub

    Private Sub grdParam_popup(ByVal sender As System.Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grdParam.popup
        ' The expression column opens the expression editor, and the fill-field column opens the
        ' field picker.
        If e.ColumnIndex = CESEnum_GH_Param.eExpr Then
            popExp()
        ElseIf e.ColumnIndex = CESEnum_GH_Param.eFldName Then
            popSetOutputFld()
        End If
    End Sub

    Private Sub popExp()
        Dim iSelRow As Integer = Me.grdParam.CurrentRowIndex
        Dim frm As New frmDgn_Exp
        Dim oBaseType As Enum_ExpDataType

        frm.Owner = Me
        On Error GoTo L1
        Dim txtExpr As String = Me.grdParam.Text(iSelRow, CESEnum_GH_Param.eExpr)
        ' The editor receives the expected base type, converted by DBHelper from the data-type
        ' text of the row.
        oBaseType = DBHelper.DataType2BaseType(DBHelper.DataTypeString2Enum(Me.grdParam.Text(iSelRow, CESEnum_GH_Param.eDataType)))
        Select Case frm.ShowAndReturn(txtExpr, False, 0, Enum_esExpUseFor.eReportProduce, oBaseType, _
                            m_oRule.Dts, _
                            m_oRule.RtId, ResourceControl.LoadResString("R39971") & Me.grdParam.Text(iSelRow, CESEnum_GH_Param.eParamName), _
                            False, _
                            0, _
                            "", _
                            "", _
                            "")
            ' Only OK writes the edited expression back; any other result leaves the cell as it
            ' was.
            Case Windows.Forms.DialogResult.OK
                Me.grdParam.Text(iSelRow, CESEnum_GH_Param.eExpr) = txtExpr
        End Select
L0:
        frm = Nothing
        Exit Sub
L1:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True)
        Resume L0
    End Sub

    ''' <summary>
    ''' Field ids (as text) mapped to field names of the first free-type table, filled in
    ''' InitForm_CboTab.
    ''' </summary>
    Dim m_hMainFlds As New Dictionary(Of String, String)
    ''' <summary>
    ''' Operation counts over grdRecordset, rebuilt by GetFillOpInfo_NoCross and read by
    ''' SetChkEnableProp_ByOp.
    ''' </summary>
    Dim m_oFillOpInfo As typFillOpInfo
    Private Structure typFillOpInfo
        Public HasMatchOp As Boolean '参数区域是否有匹配方式
        Public DropNum As Integer         '参数区设置下拉的个数
        ''' <summary>
        ''' Number of rows whose operation is fill value or formula.
        ''' </summary>
        Public FillNum As Integer
        Public hasOrderBy As Boolean                '是否设置了排序,用来区别自动按行列匹配时是按行匹配还是按列匹配
        Public FillCrossDataFld As Boolean          '是否设置填行列匹配的填充交叉的数据区；
    End Structure

    Private Sub popSetOutputFld()
        Dim iSelRow As Integer = Me.grdParam.CurrentRowIndex
        Dim dlgFld As New frmPub_ComboToGrid
        Dim vDispVal As String = ""
        Dim vOutCell As String = ""
        Dim vInitKey As String = ""

        ' The picker works on m_hMainFlds and returns the chosen key in vInitKey. A cancel or an
        ' empty key leaves the row untouched.
        If dlgFld.ShowAndReturn(vDispVal, vOutCell, m_hMainFlds, vInitKey) <> DialogResult.OK Then Exit Sub
        If String.IsNullOrEmpty(vInitKey) Then Exit Sub
        With Me.grdParam
            ' The key is both the dictionary key and the field id, so CInt turns it back into the
            ' id that FindFld uses to get the base type.
            .Text(iSelRow, CESEnum_GH_Param.eFldName) = m_hMainFlds(vInitKey)
            .Text(iSelRow, CESEnum_GH_Param.eFldId) = CInt(vInitKey)
            .Text(iSelRow, CESEnum_GH_Param.eBaseType) = CInt(m_oESTabs.FindFld(CInt(vInitKey)).BaseType)
        End With
    End Sub

    Private Sub chkFill_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFill.EnabledChanged
        ' The table can be changed only while the fill box is usable.
        Me.cboTab.Enabled = Me.chkFill.Enabled
    End Sub
    Private Sub chkFill_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFill.CheckedChanged
        ' The fill panel is visible exactly while filling is checked.
        If Me.chkFill.Checked Then '选中
            Me.pnlFill.Visible = True
        Else
            Me.pnlFill.Visible = False
        End If
    End Sub
    Private Sub grdRecordset_Popup(ByVal sender As System.Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grdRecordset.popup
        Dim dtCell As New DataTable

        ' Lists every field of the selected table as "Name(Alias)", or just the name, with its id
        ' in the rtfId column. The search grid calls SearchGrid_Ok on confirmation.
        dtCell.Columns.Add(ResourceControl.LoadResString("R29460", "填充字段"))
        dtCell.Columns.Add("rtfId")

        Dim tFld As ESRtField
        Dim i As Integer
        For i = 0 To m_oESTab.Fields.Count - 1
            tFld = m_oESTab.Fields(i)
            dtCell.Rows.Add(IIf(String.IsNullOrEmpty(tFld.Alias), tFld.Name, tFld.Name & "(" & tFld.Alias & ")"), m_oESTab.Fields.Item(i).Id)
        Next

        With New frmPub_SearchGrid
            AddHandler .OkHandler, AddressOf SearchGrid_Ok
            .ShowAndReturn(dtCell, "2")
        End With
    End Sub

    Private Sub SearchGrid_Ok(ByVal grd As Ocx11.MyGrid)
        Dim iRow As Integer = Me.grdRecordset.CurrentRowIndex
        ' The chosen field id is read from column 2 of the search grid, and its display text from
        ' column 1.
        Dim tFld As ESRtField = m_oESTab.Fields.ItemById(grd.Text(grd.CurrentRowIndex, 2))
        ' A row with no operation yet gets 0 (fill value), so picking a field puts the row into
        ' the fill.
        If Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eOpText) = "" OrElse Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eOpText) = -1 Then
            Me.grdRecordset.Value(iRow, CESEnum_GH_Recordset.eOpText) = 0
        End If
        Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eFldAlias) = grd.Text(grd.CurrentRowIndex, 1)
        Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eHeadMarkDesc) = m_arrHeadMarkDesc(tFld.HeadMark)
        Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eFldId) = tFld.Id
        Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eBaseType) = tFld.BaseType
        Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eHeadMark) = tFld.HeadMark

    End Sub

    Private Sub grdRecordset_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdRecordset.popClear
        ' Resets the destination id to 0 and blanks the operation. SaveGrid2Obj and Valid both
        ' read a blank operation as -1, so the row drops out of the fill.
        Me.grdRecordset.Text(rowIndex, columnIndex) = ""
        Me.grdRecordset.Value(rowIndex, CESEnum_GH_Recordset.eFldId) = 0
        Me.grdRecordset.Value(rowIndex, CESEnum_GH_Recordset.eOpText) = ""
    End Sub

    '新建行
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Inserts below the current row, or at the top when the grid is empty, with a placeholder
        ' column name and operation -1.
        Dim iRow As Integer = IIf(Me.grdRecordset.RowCount = 0, 0, Me.grdRecordset.CurrentRowIndex + 1)
        Me.grdRecordset.Rows.Insert(iRow, False, "colName", -1)
        Me.grdRecordset.SelectedRow(iRow)
    End Sub

    '删除行
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Integer
        ' Walking from the last row down keeps the indexes of unvisited rows valid after each
        ' RemoveAt. An upward loop would skip the row that slides into a removed slot.
        For i = Me.grdRecordset.RowCount - 1 To 0 Step -1 '删除行为什么要从最大行号循环到0行
            If Me.grdRecordset.Checked(i) Then
                Me.grdRecordset.Rows.RemoveAt(i)
            End If
        Next i
    End Sub


    '=================================================
    '说明:选表过程
    '=================================================
    Private Sub cboTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTab.SelectedIndexChanged
        If m_oESTabs Is Nothing Then Exit Sub   '当一个已定义的表间公式被导入到当前模板上时，就执行不到这里
        On Error GoTo L1
        Dim iRow As Integer

        ' SelectedIndex indexes m_oESTabs directly because InitForm_CboTab added the tables to the
        ' combo in collection order.
        m_oESTab = m_oESTabs(Me.cboTab.SelectedIndex)   '记录用户选择的数据表
        m_oRule.DestTabStyle = m_oESTab.Style
        Me.chkDelRow.Enabled = (m_oESTab.Style <> CESEnum_TabStyle.eFreeType)


        SetChkEnableProp()
        ' When the recordset grid has no columns yet, as before InitGrd first runs, the drop-down
        ' and row reset are skipped.
        If Me.grdRecordset.Columns.Count = 0 Then Exit Sub
        ' The list is rebuilt because the match option depends on the new table's style.
        Dim listItems As New ArrayList
        listItems.Add(New Ocx11.CboItem("", -1))
        listItems.Add(New Ocx11.CboItem(m_arrOpText(0), 0))
        listItems.Add(New Ocx11.CboItem(m_arrOpText(1), 1))
        listItems.Add(New Ocx11.CboItem(m_arrOpText(4), 4))
        listItems.Add(New Ocx11.CboItem(m_arrOpText(2), 2))
        If m_oESTab.Style <> CESEnum_TabStyle.eFreeType Then
            listItems.Add(New Ocx11.CboItem(m_arrOpText(3), 3))
        End If
        Me.grdRecordset.SetDropDown(CESEnum_GH_Recordset.eOpText, listItems)
        Me.grdRecordset.Columns(CESEnum_GH_Recordset.eHeadMarkDesc).Width = IIf(m_oESTab.Style = CESEnum_TabStyle.Eas, 80, 0)
        Me.grdRecordset.Columns(CESEnum_GH_Recordset.eHeadMarkDesc).Visible = (m_oESTab.Style = CESEnum_TabStyle.Eas)

        ' Every mapping is reset, since destination ids belong to the previous table; the column
        ' names stay.
        For iRow = 0 To Me.grdRecordset.RowCount - 1
            Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eOpText) = -1
            Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eFldAlias) = ""
            Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eHeadMarkDesc) = ""
            Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eFldId) = 0
            Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eBaseType) = 0
            Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eHeadMark) = 0

        Next iRow
        ' The counts are rebuilt from the reset rows, which are all -1, so the check boxes reflect
        ' an unmapped grid.
        GetFillOpInfo()
        SetChkEnableProp()
L0:
        Exit Sub
L1:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True)
        Resume L0
    End Sub

    Private Sub SaveGrid2Obj()
        '保存参数
        Dim i As Integer
        Dim bIsFirst As Boolean = False
        ' Assumes grdParam rows line up one to one with m_oRule.ParamSet, as SetParamForm wrote
        ' them.
        For i = 0 To Me.grdParam.RowCount - 1
            m_oRule.ParamSet(i).InputExpr = Me.grdParam.Text(i, CESEnum_GH_Param.eExpr)
            If Me.grdParam.Text(i, CESEnum_GH_Param.eFldName) = "" Then
                m_oRule.ParamSet(i).FillItem.FldName = ""
                m_oRule.ParamSet(i).FillItem.RtfIdDest = 0
                m_oRule.ParamSet(i).FillItem.BaseType = Enum_ExpDataType.esdtNone
            Else
                m_oRule.ParamSet(i).FillItem.FldName = Me.grdParam.Text(i, CESEnum_GH_Param.eFldName)
                m_oRule.ParamSet(i).FillItem.RtfIdDest = Me.grdParam.Text(i, CESEnum_GH_Param.eFldId)
                m_oRule.ParamSet(i).FillItem.BaseType = Me.grdParam.Text(i, CESEnum_GH_Param.eBaseType)

                ' The first parameter with a fill field sets the rule's destination table and name
                ' from that field's table; later parameters do not change it.
                If Not bIsFirst Then
                    '取目标 ruleid dataFromName
                    Dim tFld As ESRtField
                    tFld = m_oESTabs.FindFld(CInt(Me.grdParam.Text(i, CESEnum_GH_Param.eFldId)))
                    m_oRule.RttIdDest = tFld.RttId
                    m_oRule.DtNameDest = tFld.DtName
                    bIsFirst = True
                End If
            End If

        Next
        m_oRule.ParamSet.MakeDesc()

        If Me.IsQryRule() Then
            With m_oRule
                ' With filling off, the fill list is emptied. The destination is cleared only when
                ' no output parameter supplied one.
                If Me.chkFill.Checked = False Then
                    If Not bIsFirst Then
                        .RttIdDest = 0
                        .DtNameDest = ""
                    End If
                    .FillManner.Clear()
                Else
                    ' With filling on, the selected table replaces any destination taken from a
                    ' parameter.
                    .RttIdDest = Me.cboTab.ItemData
                    .DtNameDest = Me.cboTab.Text
                    .FillManner.Clear()
                    Dim iSeq As Integer = 0
                    For i = 0 To Me.grdRecordset.RowCount - 1
                        ' Rows with a blank or -1 operation are skipped, and iSeq numbers only the
                        ' kept rows. Operations -1, 0, 3 give sequence 1 to the second row and 2
                        ' to the third.
                        If CInt(IIf(Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eOpText) = "", -1, Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eOpText))) > -1 Then '-1表示不填
                            iSeq = iSeq + 1
                            '取该字段类型 名、Id;BaseType
                            Dim tFld As ESRtField
                            Dim sFieldName As String

                            ' A destination id that FindFld cannot resolve yields an empty field
                            ' name; the id itself is still stored.
                            tFld = m_oESTabs.FindFld(CInt(Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eFldId)))
                            If tFld Is Nothing Then
                                sFieldName = ""
                            Else
                                sFieldName = tFld.Name
                            End If
                            .FillManner.Add(Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eFldId),
                                    sFieldName, _
                                    Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eColName), _
                                    Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eOpText), _
                                    0, _
                                    iSeq, _
                                    False, _
                                    Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eBaseType), _
                                    Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eHeadMark))

                        End If
                    Next i
                    .FillManner.MakeDesc()
                End If

                ' The option flags are stored after the list. FillIfNotMatch, IfClearDataFld,
                ' FillAtTop and UnFilterBeforeClear count only while their check box is enabled,
                ' so a checked but disabled option saves False.
                .FillManner.IfDelRow = Me.chkDelRow.Checked
                .FillManner.FillIfNotMatch = Me.chkFillIfNotMatch.Enabled And Me.chkFillIfNotMatch.Checked
                .FillManner.IfClearDataFld = Me.chkClearDataFld.Enabled And Me.chkClearDataFld.Checked
                .FillManner.FillAtTop = Me.chkFillAtTop.Enabled And Me.chkFillAtTop.Checked

                .FillManner.UnFilterBeforeClear = Me.chkUnFilterBeforeClear.Enabled AndAlso Me.chkUnFilterBeforeClear.Checked
                .MakeDesc()
            End With
        End If
    End Sub
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        On Error GoTo L1
        ' Ends any cell edit first, so a value still in an editor reaches the grid before it is
        ' read.
        Me.grdRecordset.EndEdit()
        If String.IsNullOrEmpty(Me.txtProcedureName.Text) Then
            ErrorControl.EchoError(-1, ResourceControl.LoadResString("R86911", "请指定存储过程/函数"), Me.Text)
            Exit Sub
        End If
        ' Only query rules are validated; other rules need just an object name.
        If IsQryRule() Then
            If Not Valid() Then
                Exit Sub
            End If
        End If

        ' Saving follows validation, so a rejected form leaves m_oRule unchanged.
        SaveGrid2Obj()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
L0:
        Exit Sub
L1:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True)
        Resume L0
    End Sub

    Private Function Valid() As Boolean
        Dim i As Integer
        Dim iOp As Integer = -1
        Dim iOpMatch As Integer
        Dim iOpMatchWithHead As Integer
        Dim iOpMatchWithSMark As Integer
        Dim iOpDrop As Integer
        Dim iDropAsData As Integer
        Dim iOpFillValue As Integer

        Dim iFillAsHeader As Integer
        Dim iFillAsSMark As Integer '交叉时：填行列匹配时，结果是根据 标题标志来匹配的，再分数据项还是标题匹配
        Dim iFillAsFMark As Integer

        Dim iErrCount As Integer
        Dim sMsg As String

        Dim sFldName As String = ""
        Dim sFldNameAll As String = ""

        ' Without a result set only output parameters are checked. Each fill field may appear
        ' once, and at least one must be given; otherwise a message is shown and False returned.
        If String.IsNullOrEmpty(m_oRule.SqlObjectInfo.RecordsetCols) Then
            '没有返回结果集
            For i = 0 To Me.grdParam.RowCount - 1
                If Me.grdParam.Text(i, CESEnum_GH_Param.eOutput) = "" Then Continue For '不是写参

                sFldName = Me.grdParam.Text(i, CESEnum_GH_Param.eFldName)
                If String.IsNullOrEmpty(sFldName) Then Continue For
                ' Duplicates are found by ItemExists against the comma-joined list built up by
                ' AppItemToList.
                If ItemExists(sFldName, sFldNameAll, ",") Then
                    ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("R86912", "输出参数的填充字段 @ 重复"), (sFldName)), Me.Text)
                    Exit Function
                End If
                AppItemToList(sFldName, sFldNameAll, ",")
            Next
            If String.IsNullOrEmpty(sFldNameAll) Then
                ErrorControl.EchoError(-1, ResourceControl.LoadResString("R86913", "请指定输出参数的填充方式"), Me.Text)
            Else
                Return True
            End If
            Exit Function
        End If

        sMsg = ""
        sFldName = ""
        sFldNameAll = ""
        ' A returned result set has to be mapped, so the fill box must be checked.
        If Me.chkFill.Checked = False Then
            ErrorControl.EchoError(-1, ResourceControl.LoadResString("R86914", "请指定返回记录集的填充方式"), Me.Text)
            Exit Function
        End If
        ' Rule breaks found after the loop are appended here, numbered by iErrCount, and shown
        ' together at the end. A missing or repeated destination instead stops at once with the
        ' row selected.
        Dim sMsgHead As String = ResourceControl.LoadResString("R39972", "验证错误：") & vbCrLf & vbTab
        Dim lRowCount As Integer = Me.grdRecordset.RowCount
        For i = 0 To lRowCount - 1
            ' A blank operation is treated as -1, so the row takes no part in the checks.
            iOp = IIf(Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eOpText) = "", -1, Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eOpText))
            If iOp > -1 Then
                sFldName = Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eFldAlias)
                If String.IsNullOrEmpty(sFldName) Then
                    ErrorControl.EchoError(-1, ResourceControl.LoadResString("R86915", "请填写目的字段"), Me.Text)
                    Me.grdRecordset.SelectedRow(i)
                    Exit Function
                Else
                    If ItemExists(sFldName, sFldNameAll, ",") Then
                        ErrorControl.EchoError(-1, ResourceControl.GetErrMsg(ResourceControl.LoadResString("R86916", "目的字段 @ 重复"), (sFldName)), Me.Text)
                        Exit Function
                    Else
                        AppItemToList(sFldName, sFldNameAll, ",")
                    End If
                End If


                ' Both drop-down kinds count together. iDropAsData also counts drop-downs on data
                ' items (head mark 0) of an Eas table.
                If iOp = 1 Or iOp = 4 Then '下拉选项
                    iOpDrop = iOpDrop + 1
                    If m_oESTab.Style = CESEnum_TabStyle.Eas And CDbl(Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eHeadMark)) = 0 Then iDropAsData = iDropAsData + 1
                ElseIf iOp = 0 OrElse iOp = 2 Then '赋值 及 填充公式
                    ' For Eas tables, fill rows are counted by head mark: 0 (data item) into
                    ' iFillAsSMark, 1 (left title) into iFillAsFMark, and 2 (top title) into
                    ' iFillAsHeader.
                    iOpFillValue = iOpFillValue + 1
                    If m_oESTab.Style = CESEnum_TabStyle.Eas Then
                        Select Case CInt(Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eHeadMark))
                            Case 0
                                iFillAsSMark = iFillAsSMark + 1
                            Case 1
                                iFillAsFMark = iFillAsFMark + 1
                            Case 2
                                iFillAsHeader = iFillAsHeader + 1
                        End Select
                    End If

                ElseIf iOp = 3 Then
                    ' Matching is refused for data items of an Eas table. Otherwise, matches on
                    ' head marks 1 and 2 are counted for the cross-table rule below.
                    If Not (m_oESTab.Style = CESEnum_TabStyle.Eas And CDbl(Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eHeadMark)) = 0) Then
                        iOpMatch = iOpMatch + 1
                        Select Case CInt(Me.grdRecordset.Text(i, CESEnum_GH_Recordset.eHeadMark))
                            Case 1
                                iOpMatchWithHead = iOpMatchWithHead + 1
                            Case 2
                                iOpMatchWithSMark = iOpMatchWithSMark + 1
                        End Select
                    Else
                        iErrCount = iErrCount + 1
                        sMsgHead = sMsgHead & iErrCount & ". " & ResourceControl.LoadResString("R39973", "对于交叉表，数据项的填充方式不能选择为按行(列)匹配") & vbCrLf & vbTab
                    End If
                End If
            End If

        Next i
        ' A rule may build at most one drop-down of either kind.
        If iOpDrop > 1 Then
            iErrCount = iErrCount + 1
            sMsgHead = sMsgHead & iErrCount & ". " & ErrorControl.GetErrMsg(ResourceControl.LoadResString("39974", "在一条表间公式中不能同时构造多个下拉列表，您选择了 " & iOpDrop & " 项构造下拉列表。"), (iOpDrop)) & vbCrLf & vbTab
        End If
        ' Drop-downs and fill values or formulas exclude each other in one rule.
        If iOpDrop > 0 And iOpFillValue > 0 Then
            iErrCount = iErrCount + 1
            sMsgHead = sMsgHead & iErrCount & ". " & ResourceControl.LoadResString("R39975", "在一条表间公式中不能同时构造下拉选项和填充值(填充公式)。") & vbCrLf & vbTab
        End If
        ' On an Eas table, fill values may target only one of data items, left titles or top
        ' titles. Filling one data item and one left title fails.
        If m_oESTab.Style = CESEnum_TabStyle.Eas AndAlso (iFillAsSMark > 0 And iFillAsFMark > 0 Or iFillAsFMark > 0 And iFillAsHeader > 0 Or iFillAsSMark > 0 And iFillAsHeader > 0) Then
            iErrCount = iErrCount + 1
            sMsgHead = sMsgHead & iErrCount & ". " & ResourceControl.LoadResString("R39976", "对于交叉表，在一条表间公式中只能对上方标题、左侧标题和数据项中的某一种填充值或构造下拉。") & vbCrLf & vbTab
        End If

        ' At least one row must fill a value, a formula or a drop-down.
        If iOpDrop = 0 And iOpFillValue = 0 Then
            iErrCount = iErrCount + 1
            sMsgHead = sMsgHead & iErrCount & ". " & ResourceControl.LoadResString("R39977", "至少需要选择一项填充值或构造下拉列表。") & vbCrLf & vbTab
        End If
        ' When an Eas fill touches only data items, rows must be matched on both a left title
        ' (head mark 1) and a top title (head mark 2). A data-item fill with matches on head marks
        ' 1 and 2 passes; dropping the top-title match fails.
        If m_oESTab.Style = CESEnum_TabStyle.Eas AndAlso (iFillAsFMark = 0 And iFillAsHeader = 0 And (iFillAsSMark > 0 Or iDropAsData > 0)) Then
            If iOpMatchWithHead > 0 And iOpMatchWithSMark > 0 Then
            Else
                iErrCount = iErrCount + 1
                sMsgHead = sMsgHead & iErrCount & ". " & ResourceControl.LoadResString("R59929", "填充交叉表数据项时，上方标题和左侧标题都需要至少有一个的填充方式选择为按行(列)匹配。") & vbCrLf & vbTab
            End If
        End If

        If iErrCount > 0 Then
            ErrorControl.EchoError(-1, sMsgHead, Me.Text)
            Valid = False
        Else
            Valid = True
        End If
    End Function

    Private Sub btnMatch_Click(sender As Object, e As EventArgs) Handles btnMatch.Click
        FastMatch()
    End Sub

    '快速匹配 使 记录集列与数据表字段自动按名称 匹配
    Private Sub FastMatch()
        Dim iRow As Integer
        Dim FieldDest As ESRtField
        For iRow = 0 To Me.grdRecordset.Rows.Count - 1
            ' With any row checked, only checked rows are matched; with none checked, every row
            ' is.
            If Me.grdRecordset.CheckedRowsCount > 0 AndAlso Not Me.grdRecordset.Checked(iRow) Then Continue For
            ' Rows that already have a destination are left alone.
            If Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eFldAlias) <> "" Then Continue For
            ' A row matches when the table's field collection has the column name as a key. The
            ' row then gets operation 0 and the field's display text, head-mark label, id, base
            ' type and head mark.
            If m_oESTab.Fields.ContainsKey(Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eColName)) Then
                FieldDest = m_oESTab.Fields.Item(Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eColName))
                Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eOpText) = 0
                Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eFldAlias) = IIf(String.IsNullOrEmpty(FieldDest.Alias), FieldDest.Name, FieldDest.Name & "(" & FieldDest.Alias & ")")
                Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eHeadMarkDesc) = m_arrHeadMarkDesc(FieldDest.HeadMark)
                Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eFldId) = FieldDest.Id
                Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eBaseType) = FieldDest.BaseType
                Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eHeadMark) = FieldDest.HeadMark
            End If
        Next
    End Sub

    Private Sub grd_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdRecordset.CellContentClick
        ' A DataGridView check-box change stays uncommitted until the cell is left. Committing on
        ' click lets Checked read the new state at once, as FastMatch and the operation copying
        ' need.
        If TypeOf Me.grdRecordset.Rows(e.RowIndex).Cells(e.ColumnIndex) Is DataGridViewCheckBoxCell _
            AndAlso Me.grdRecordset.IsCurrentCellDirty Then
            Me.grdRecordset.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub grd_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdRecordset.CellMouseDown
        '        未选中第一行的情况时快速匹配不能使用已选择的行
        If e.RowIndex < 0 Then Exit Sub
        ' Only mouse-downs on the operation column of an already selected row go on. The enum
        ' starts at 1, hence ColumnIndex + 1.
        If e.ColumnIndex + 1 <> CESEnum_GH_Recordset.eOpText Then
            Exit Sub
        End If
        If Not Me.grdRecordset.Rows(e.RowIndex).Selected Then
            Exit Sub
        End If

        Dim selRows As DataGridViewSelectedRowCollection = Me.grdRecordset.SelectedRows
        ' The posted delegate runs after the click is handled and reselects the saved rows, so the
        ' click does not narrow the selection and a following operation change in
        ' grd_CellValueChanged reaches all of them.
        Me.btnMatch.BeginInvoke(Sub()
                                    Dim r As DataGridViewRow

                                    For Each r In selRows
                                        r.Selected = True
                                    Next
                                End Sub)
    End Sub

    Private Sub grd_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdRecordset.CellValueChanged
        ' Only an operation change on one of several selected rows is copied to the others.
        If Me.grdRecordset.SelectedRows.Count <= 1 Then Exit Sub
        If Me.grdRecordset.RealColumnIndex(e.ColumnIndex) <> CESEnum_GH_Recordset.eOpText Then Exit Sub
        '        只处理运算符这列
        '找出所有选中的行
        If Not Me.grdRecordset.Rows(e.RowIndex).Selected Then
            Exit Sub
        End If

        Dim objOp As Object
        Dim row As DataGridViewRow

        objOp = Me.grdRecordset.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        If Me.grdRecordset.RealColumnIndex(e.ColumnIndex) = CESEnum_GH_Recordset.eOpText _
            Then
            ' Drop-down operations are not copied, since Valid allows only one drop-down per rule.
            If objOp = Enum_fillType.eFtDropdown Then
                Exit Sub
            ElseIf objOp = Enum_fillType.eFtEditDropdown Then
                Exit Sub
            End If
        End If

        For Each row In Me.grdRecordset.SelectedRows
            ' The inequality test keeps the CellValueChanged event raised by each assignment from
            ' setting rows again, which ends the nested calls.
            If row.Cells(e.ColumnIndex).Value <> objOp Then
                row.Cells(e.ColumnIndex).Value = objOp
            End If
        Next
        Me.grdRecordset.Update()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub grdRecordset_SelectedIndexChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal itemData As Object, ByVal text As String) Handles grdRecordset.SelectedIndexChanged
        ' Acts only on valid rows in column 2, the operation column.
        If rowIndex < 0 OrElse rowIndex > Me.grdRecordset.RowCount - 1 OrElse columnIndex <> 2 Then Exit Sub
        ' When the current row is checked, the picked operation is copied to every other checked
        ' row, except drop-down kinds, as in grd_CellValueChanged.
        If Me.grdRecordset.ChkMultiSelect AndAlso Me.grdRecordset.Checked(Me.grdRecordset.CurrentRowIndex) Then
            If itemData <> Enum_fillType.eFtDropdown AndAlso itemData <> Enum_fillType.eFtEditDropdown Then
                For i As Integer = 0 To Me.grdRecordset.RowCount - 1
                    If Me.grdRecordset.Checked(i) AndAlso i <> Me.grdRecordset.CurrentRowIndex Then
                        Me.grdRecordset.Value(i, columnIndex) = itemData
                    End If
                Next
            End If
        End If

        ' The new item is passed because the current row's cell may not hold it yet;
        ' GetFillOpInfo_NoCross uses it for that row instead of the cell text.
        GetFillOpInfo(itemData)
        SetChkEnableProp_ByOp()
    End Sub

    ''' <summary>
    ''' Fill operation codes, equal to the CboItem values and the m_arrOpText indexes: -1 none, 0
    ''' fill value, 1 drop-down, 2 formula, 3 match, 4 editable drop-down.
    ''' </summary>
    Private Enum Enum_fillType
        eFtNull = -1 '无操作
        eFtFillValue '填入值
        eFtDropdown '构造下拉选项
        eFtFormula '填入公式
        eFtMatchWith '按行列匹配
        eFtEditDropdown   '构造可编辑下拉框
    End Enum

    Private Sub GetFillOpInfo(Optional ByVal curval As Object = Nothing)
        GetFillOpInfo_NoCross(curval)
    End Sub

    Private Sub GetFillOpInfo_NoCross(Optional ByVal curval As Object = Nothing)
        ' With no rows the previous counts stay as they were. SetChkEnableProp_ByOp does not use
        ' them in that case, since it stops on an empty grid.
        If Me.grdRecordset.RowCount = 0 Then Exit Sub
        '
        Dim iRow As Integer
        Dim iFillOperator As Enum_fillType '填充操作

        With m_oFillOpInfo
            .HasMatchOp = False
            .DropNum = 0
            .FillNum = 0
            .FillCrossDataFld = False
            .hasOrderBy = False
        End With

        For iRow = 0 To Me.grdRecordset.RowCount - 1
            ' The current row uses the value passed in, when there is one, instead of its cell
            ' text.
            If iRow = Me.grdRecordset.CurrentRowIndex AndAlso Not curval Is Nothing Then
                iFillOperator = CInt(curval)
            ElseIf Len(Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eOpText)) > 0 Then
                iFillOperator = CInt(Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eOpText))
            Else
                iFillOperator = Enum_fillType.eFtNull
            End If
            If iFillOperator > -1 Then
                If iFillOperator = Enum_fillType.eFtMatchWith Then
                    m_oFillOpInfo.HasMatchOp = True
                ElseIf iFillOperator = Enum_fillType.eFtDropdown Or iFillOperator = Enum_fillType.eFtEditDropdown Then
                    m_oFillOpInfo.DropNum = m_oFillOpInfo.DropNum + 1
                Else
                    ' Fill value and formula count as fills. On an Eas table, a fill of a data
                    ' item (head mark 0) also sets FillCrossDataFld.
                    m_oFillOpInfo.FillNum = m_oFillOpInfo.FillNum + 1
                    If m_oESTab.Style = CESEnum_TabStyle.Eas And CDbl(Me.grdRecordset.Text(iRow, CESEnum_GH_Recordset.eHeadMark)) = 0 Then
                        m_oFillOpInfo.FillCrossDataFld = True
                    End If
                End If
            End If
        Next
    End Sub

    Private Sub SetChkEnableProp()
        ' Free-type tables never offer delete-row, fill-if-not-match or fill-at-top; other styles
        ' decide from the counted operations.
        If m_oESTab.Style = CESEnum_TabStyle.eFreeType Then
            Me.chkDelRow.Enabled = False
            Me.chkFillIfNotMatch.Enabled = False
            Me.chkFillAtTop.Enabled = False
        Else
            SetChkEnableProp_ByOp()
        End If
    End Sub

    Private Sub SetChkEnableProp_ByOp()
        If m_oESTab.Style = CESEnum_TabStyle.eFreeType Then Exit Sub
        ' All three start disabled and stay so for an empty grid or when any row builds a
        ' drop-down.
        Me.chkDelRow.Enabled = False
        Me.chkFillAtTop.Enabled = False
        Me.chkFillIfNotMatch.Enabled = False
        If Me.grdRecordset.RowCount = 0 Then Exit Sub
        ' Plain fills without matching enable delete-row and fill-at-top.
        If Not m_oFillOpInfo.HasMatchOp And m_oFillOpInfo.DropNum = 0 Then
            '作为一般表 无匹配上的数据，也要用怎么填充方式填充
            Me.chkDelRow.Enabled = True
            Me.chkFillAtTop.Enabled = True
        ElseIf m_oFillOpInfo.HasMatchOp And m_oFillOpInfo.DropNum = 0 Then
            If m_oESTab.Style = CESEnum_TabStyle.Eas And m_oFillOpInfo.FillCrossDataFld = True Then
                '交叉表，如果填充的是交叉的数据区 是不能选择 不匹配追加
                Me.chkFillIfNotMatch.Enabled = False
            Else
                Me.chkFillIfNotMatch.Enabled = True
            End If
        End If
    End Sub

    Private Sub chkClearDataFld_CheckedChanged(sender As Object, e As EventArgs) Handles chkClearDataFld.CheckedChanged
        '清空前取消筛选 也只有勾选填充前清空目的字段数据区域后,此选项才可用
        Me.chkUnFilterBeforeClear.Enabled = Me.chkClearDataFld.Checked
        ' Disabling also unchecks it, so its tick never outlives the clear option it depends on.
        If Not Me.chkUnFilterBeforeClear.Enabled Then
            Me.chkUnFilterBeforeClear.Checked = False
        End If
    End Sub
End Class
End Namespace
