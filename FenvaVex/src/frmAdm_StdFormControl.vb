' Runs a modal dialog that creates or edits one standard form-control definition: its name, class,
' value source, control type, items per row and split character. ShowAndReturn stores the name and
' class, then shows the form. Load fills the controls from the repository when a name was given.
' OK runs Valid, copies the controls into m_oFormControl, checks uniqueness, then adds or updates
' it. Values come either from the grid rows (source 0) or from a table field with a filter and
' sort order (source 1). The table list is only loaded the first time the table option is checked.
Option Strict Off
Option Explicit On

#Region " Imports 声明 "
Imports ES_ESF_OBJ
Imports ESCOMM.CLPubDatatableInPage
Imports ESCOMM.clsNfs
Imports Ocx11.MyGrid.CESEnum_GridColDataType
Imports Ocx11.MyGrid.CESEnum_GridColEditStyle
#End Region

Namespace FenvaVex
Partial Public Class frmAdm_StdFormControl
    Inherits BaseDialogForm
#Region " Windows 窗体设计器生成的代码 "

	''' <summary>
	''' Designer constructor; InitializeComponent must run before any handler touches the controls.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()

		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
#End Region
#Region " 模块级变量声明 "
	''' <summary>
	''' Empty means a new definition is being added; after a successful save it holds the saved
	''' name, which ShowAndReturn passes back.
	''' </summary>
	Private m_sName As String
	''' <summary>
	''' Replaced by a fresh object in BtnOK when adding, or loaded by GetOne in Load when editing.
	''' </summary>
	Private m_oFormControl As New ESStdFormControl
	''' <summary>
	''' Connected in Load when editing and in BtnOK when adding, so it is connected before
	''' CheckUnique, Add or Update run.
	''' </summary>
	Private m_oFormControlRepo As New ESStdFormControlRepo
	Private m_oValSet As New ESStdValSet
	''' <summary>
	''' Filled by GetTables and searched by CmdSelect to see whether the chosen table is already
	''' listed.
	''' </summary>
	Private m_oTabs As New ESDBTables
    ''' <summary>
    ''' Makes the table list load only once, on the first time optDs1 becomes checked.
    ''' </summary>
    Private m_bIsGetTables As Boolean
    Private m_iClassId As Integer
    Private m_sClassName As String
    ''' <summary>
    ''' Set when the class selector reports that a new class was created; ShowAndReturn returns it
    ''' whether or not the dialog was confirmed.
    ''' </summary>
    Private m_bAddNew As Boolean = False
#End Region
#Region "事件处理"
    Private Sub BtnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Checks run in order and stop at the first failure, after showing its message: name not empty
    ''' after ClearSpecChar, at least one grid row for a fixed list, no repeated grid values, a
    ''' chosen field for a table source, and confirmation before dropping a saved split character.
    ''' Any exception is shown and the result stays False.
    ''' </summary>
    Private Function Valid() As Boolean
        Dim sMsg As String
        Valid = False
        Try
            Dim strExistText As List(Of String) '选项不能重复
            sMsg = ""
            Valid = False
            If ClearSpecChar(txtName.Text) = "" Then
                EchoError(-1, LoadResString("24014", "请输入数据规范名称"), Me.Text, True, 0)
                Exit Function
            End If
            If optDs0.Checked And (Me.grdval.RowCount = 0) Then
                EchoError(-1, LoadResString("24015", "请输入标准取值"), Me.Text, True, 0)
                Exit Function
            End If
            ' Duplicates are compared after ClearSpecChar and checked whenever the grid has rows,
            ' even with the table source selected; for rows "A", "B", "A" the third row fails.
            If Me.grdval.RowCount > 0 Then '判断
                strExistText = New List(Of String)
                Dim i As Integer
                Dim strText As String
                For i = 0 To Me.grdval.RowCount - 1
                    strText = ClearSpecChar(grdval.Text(i, 1))
                    If strExistText.Contains(strText) Then
                        EchoError(-1, LoadResString("R86000", "选项不能重复"), Me.Text, True, 0)
                        Exit Function
                    Else
                        strExistText.Add(strText)
                    End If
                Next
            End If
            If optDs1.Checked Then
                If cboFields.SelectedIndex = -1 Then
                    EchoError(-1, LoadResString("R86001", "选项不能为空"), Me.Text, True, 0)
                    Exit Function
                End If
            End If
            If cboControlType.ItemData = CESEnum_StdFormControlType.checkBox Then
                ' Only asks when the stored definition had a split character and the box is now
                ' empty; answering No puts focus back and cancels the save.
                If txtSplitChar.Text = "" AndAlso m_oFormControl.SplitChar <> "" Then '之前有分隔符，现在删除
                    If EchoMsg(LoadResString("R86013", "是否不使用分隔符连接选项？"), MessageBoxButtons.YesNo).Equals(DialogResult.No) Then
                        txtSplitChar.Focus()
                        Exit Function
                    End If
                End If
            End If
            Valid = True
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Function
    Private Sub BtnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        Dim i As Integer
        Dim nCount As Integer
        Dim sMsg As String
        Try
            If Not Valid() Then Exit Sub
            ' Load only connects the repository when editing, so a new definition must connect
            ' here before CheckUnique and Add.
            If m_sName = "" Then
                m_oFormControl = New ESStdFormControl
                m_oFormControlRepo.Connect(g_newConnState, "", "")
            End If
            sMsg = ""
            With m_oFormControl
                .Name = ClearSpecChar(txtName.Text)
                .ClassId = m_iClassId
                ' 1 means values come from a table field and 0 means the fixed list in the grid.
                .Ds.DsType = IIf(optDs1.Checked, 1, 0)
                If .Ds.DsType = 0 Then
                    nCount = Me.grdval.RowCount
                    ' The value set is only rebuilt when rows exist; Valid already rejects an
                    ' empty grid for the fixed-list source.
                    If nCount > 0 Then
                        .ValSet.Clear()
                        For i = 0 To nCount - 1
                            .ValSet.Add(ClearSpecChar(grdval.Text(i, 1)), "", "")
                        Next
                    End If
                    ' Table settings are blanked so a definition switched from table to fixed list
                    ' keeps no old table or filter.
                    .Ds.DtId = 0
                    .Ds.DtFilter = ""
                    .Ds.DtName = ""
                    .ExpSpec = ""
                Else
                    .Ds.DtId = cboDatatables.ItemData
                    .Ds.DtFilter = Me.txtcondition.Text
                    .Ds.DtName = cboDatatables.Text
                    .VFldId = cboFields.ItemData
                    .VFldName = cboFields.Text
                    .OrderFldId = cboOrderFields.ItemData
                    .OrderFldName = cboOrderFields.Text
                    ' Stored as 1 for optOrder0 and 2 otherwise; Load selects optOrder1 only when
                    ' the stored value equals ciOrder_Descending.
                    .OrderType = IIf(optOrder0.Checked, 1, 2)
                End If
                .OtherCanDesign = Me.chkOtherCanUpd.Checked
                ' UseIsNull is stored as True only for a table source with the box ticked.
                .Ds.UseIsNull = Me.optDs1.Checked And Me.chkUseIsNull.Checked
                .ControlType = cboControlType.ItemData
                ' Empty or zero input falls back to 3, so "0" saves 3 and "12" saves 12; the
                ' KeyPress handler keeps the text to at most two digits.
                If Not String.IsNullOrEmpty(txtMaxOfRow.Text) AndAlso CInt(Me.txtMaxOfRow.Text) > 0 Then .MaxOfRow = CInt(Me.txtMaxOfRow.Text) Else .MaxOfRow = 3
                .SplitChar = txtSplitChar.Text
            End With 'm_oFormControl
            ' Runs after every field has been copied, so the check sees the new name and class.
            If Not (m_oFormControlRepo.CheckUnique(m_oFormControl, sMsg)) Then
                EchoError(-1, sMsg, Me.Text, True, 0)
                Exit Sub
            End If
            If m_sName = "" Then
                ' A failed Add or Update is raised as an error so the Catch shows it and the
                ' dialog stays open.
                If Not m_oFormControlRepo.Add(m_oFormControl) Then Err.Raise(m_oFormControlRepo.ErrNumber, , m_oFormControlRepo.ErrDescription)
            Else
                If Not m_oFormControlRepo.Update(m_oFormControl) Then Err.Raise(m_oFormControlRepo.ErrNumber, , m_oFormControlRepo.ErrDescription)
            End If
            ' The object's cleaned name, not the raw text box, is what the caller receives.
            m_sName = m_oFormControl.Name
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' A filter written for the previous table no longer applies, so it is cleared and both field
    ''' lists are reloaded.
    ''' </summary>
    Private Sub CboDatatables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDatatables.SelectedIndexChanged
        txtcondition.Text = ""
        GetFields()
    End Sub
    ''' <summary>
    ''' Appends one empty row, then refreshes the move and delete buttons for the new row count.
    ''' </summary>
    Private Sub CmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Me.grdval.RowCount = Me.grdval.RowCount + 1
        SetUpDownEnabled()
        SetCmdDeleteEnable()
    End Sub
    Private Sub CmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim i As Integer
        If Me.grdval.RowCount = 0 Then Exit Sub
        ' Rows are removed from the bottom up so removing one does not shift the indexes of rows
        ' not yet checked.
        For i = grdval.RowCount - 1 To 0 Step -1
            If grdval.Checked(i) = True Then
                Me.grdval.Rows.RemoveAt(i)
            End If
        Next
        SetUpDownEnabled()
        SetCmdDeleteEnable()
    End Sub
    Private Sub SetCmdDeleteEnable()
        If Me.grdval.RowCount = 0 Then
            cmdDelete.Enabled = False
        Else
            cmdDelete.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The current table id goes into SelectTable and afterwards is used as the chosen table; the
    ''' combo list is reloaded when a table was added or when the chosen id is not in m_oTabs.
    ''' </summary>
    Private Sub CmdSelect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSelect.Click
        Dim sTable As String
        Dim bIsAdd As Boolean
        Dim bOK As Boolean
        Try
            sTable = cboDatatables.ItemData
            bIsAdd = False 'True代表新增了
            bOK = SelectTable(sTable, False, False, False, bIsAdd, "", False, "")
            If bIsAdd Then GetTables()
            If bOK Then
                Dim oStdTable As ESDBTable = m_oTabs.FindId(sTable)
                If Not bIsAdd AndAlso oStdTable Is Nothing Then GetTables()
                cboDatatables.ItemData = sTable
            End If
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub
    Private Sub CmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        grdval.UpRow(-1)
        SetUpDownEnabled()
    End Sub
    Private Sub CmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        grdval.DownRow(-1)
        SetUpDownEnabled()
    End Sub
    ''' <summary>
    ''' Opens the expression editor for the filter as a yes/no condition over the selected table;
    ''' sExp is read back afterwards and the text box changes only when it differs.
    ''' </summary>
    Private Sub CmdExpression_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdexpression.Click
        Dim sExp As String
        Dim bForChangeRpt As Boolean
        Dim eExpDataType As Enum_ExpDataType
        sExp = Trim(txtcondition.Text)
        bForChangeRpt = False
        eExpDataType = Enum_ExpDataType.ciData_YesNo
        InputExp(sExp, bForChangeRpt, eExpDataType, Enum_esExpUseFor.ciUseFor_DataCondition, _
             Enum_ExpDataType.ciData_YesNo, cboDatatables.Text, "", "", False, 0, "", "")

        If sExp <> txtcondition.Text Then txtcondition.Text = sExp
    End Sub
    Private Sub frmAdm_StdFormControl_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim nCount As Integer
        Try
            ' Builds the grid column and the control-type items first so the values assigned below
            ' have somewhere to go.
            Init_Page()
            If m_sName <> "" Then
                txtName.Text = m_sName
                m_oFormControlRepo.Connect(g_newConnState, "", "")
                m_oFormControl = m_oFormControlRepo.GetOne(Trim(m_sName))
                With m_oFormControl
                    If .Ds.DsType = 0 Then
                        optDs0.Checked = True
                    ElseIf .Ds.DsType = 1 Then
                        optDs1.Checked = True
                    End If
                    cboDatatables.Enabled = (.Ds.DsType = 1)
                    txtcondition.Enabled = (.Ds.DsType = 1)
                    cmdSelect.Enabled = (.Ds.DsType = 1)
                    cmdexpression.Enabled = (.Ds.DsType = 1)
                    chkUseIsNull.Checked = .Ds.UseIsNull
                    ' For a fixed list, each stored value becomes one grid row in its stored
                    ' order.
                    If optDs0.Checked Then
                        m_oValSet = .ValSet
                        nCount = m_oValSet.Count
                        If nCount > 0 Then
                            grdval.RowCount = nCount
                            For i = 0 To nCount - 1
                                grdval.SetRow(i, False, m_oValSet.Item(i).Val)
                            Next
                        End If
                        SetUpDownEnabled()
                    Else
                        ' Checking optDs1 above loaded the table list; selecting item 0 fires
                        ' SelectedIndexChanged, which clears the filter and reloads fields, so the
                        ' stored filter and fields are applied after this.
                        nCount = 0
                        cboDatatables.SelectedIndex = nCount
                        cboDatatables.Text = .Ds.DtName

                        ' If the combo cannot show the stored table name, the table is not in this
                        ' user's list; OK is disabled and the raised error is shown before the
                        ' form closes.
                        If cboDatatables.Text <> .Ds.DtName Then
                            btnOK.Enabled = False
                            Err.Raise(24027, , ErrorControl.GetErrMsg(LoadResString("R86002", "您对该选择框控件数据项所使用的数据表@没有操作权限，将无法对该选择框控件数据项进行修改。"), .Ds.DtName))

                        End If
                        ' Reloads the fields for the selected table and preselects the stored
                        ' value field and order field by id.
                        GetFields(.VFldId, .OrderFldId)

                        If .OrderType = CESEnum_OrdType.ciOrder_Descending Then optOrder1.Checked = True _
                        Else optOrder0.Checked = True
                        txtcondition.Text = .Ds.DtFilter

                    End If
                    chkOtherCanUpd.Checked = .OtherCanDesign
                    ' The stored type is used as a list position, which works because Init_Page
                    ' adds type 0 first and type 1 second.
                    cboControlType.SelectedIndex = .ControlType
                    txtMaxOfRow.Text = .MaxOfRow
                    txtSplitChar.Text = .SplitChar
                    ' Built-in definitions are shown read-only.
                    If .BuiltIn Then SetBuilteState()
                End With 'm_oFormControl
                Exit Sub
            End If
            ' A new definition starts with UseIsNull ticked.
            chkUseIsNull.Checked = True
            Exit Sub
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
            ' Any load failure is reported and the dialog closes without a result.
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Zero or one row disables both buttons, the first row allows only down and the last row
    ''' allows only up; with 3 rows and the cursor on index 2, only up is enabled.
    ''' </summary>
    Private Sub SetUpDownEnabled()
        If Me.grdval.RowCount = 0 Or Me.grdval.RowCount = 1 Then
            Me.cmdUp.Enabled = False
            Me.cmdDown.Enabled = False
            Exit Sub
        End If
        If Me.grdval.CurrentRowIndex = 0 Then
            Me.cmdUp.Enabled = False
            Me.cmdDown.Enabled = True
            Exit Sub
        End If
        If Me.grdval.CurrentRowIndex = Me.grdval.RowCount - 1 Then
            Me.cmdUp.Enabled = True
            Me.cmdDown.Enabled = False
            Exit Sub
        End If
        Me.cmdUp.Enabled = True
        Me.cmdDown.Enabled = True
    End Sub
    ''' <summary>
    ''' Locks the name, source frame, both source panels and the permission box, and disables OK, so
    ''' built-in items cannot be saved.
    ''' </summary>
    Private Sub SetBuilteState()
        Me.txtName.Enabled = False
        Me.Frame1.Enabled = False
        Me.picDropdown0.Enabled = False
        Me.picDropdown1.Enabled = False
        Me.chkOtherCanUpd.Enabled = False
        Me.btnOK.Enabled = False
    End Sub
    ''' <summary>
    ''' Reloads the designer tables for the logged-in user; selecting the first entry fires the
    ''' change handler, so the field lists follow. With no tables the combo is left empty.
    ''' </summary>
    Private Sub GetTables()
        Try
            Dim i As Integer
            Dim nCount As Integer
            Me.cboDatatables.Clear()
            m_oTabs = SimpleQry.GetTablesForDesigner(g_newConnState.LoginInfo.UserId, True, False, False)
            nCount = m_oTabs.Count
            If nCount = 0 Then Exit Sub
            For i = 0 To nCount - 1
                cboDatatables.AddItem(m_oTabs.Item(i).Id, m_oTabs.Item(i).Name, True)
            Next
            cboDatatables.SelectedIndex = 0
            Exit Sub
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Both combos receive the same filtered fields in the same order; j counts only added fields,
    ''' so for Int id 5, Date id 6 and Char id 7 with fieldsId 7, j is 2 and the index is 1. An id
    ''' not found leaves the combo text blank.
    ''' </summary>
    Private Sub GetFields(Optional ByVal fieldsId As Integer = 0, Optional ByVal orderFieldId As Integer = 0)
        Try
            Dim i As Integer
            Dim nCount1 As Integer
            Dim oField As ESDBField
            Dim oFields As ESDBFields
            Dim oTable As ESDBTable
            Dim oTableRepo As ESDBTableRepo
            Dim sTable As Integer
            If Me.cboFields.Items.Count > 0 Then cboFields.Clear()
            If Me.cboOrderFields.Items.Count > 0 Then cboOrderFields.Clear()
            sTable = cboDatatables.ItemData
            oTable = New ESDBTable
            oTableRepo = New ESDBTableRepo
            oFields = New ESDBFields
            '生成0条记录的RS，获取空白表的字段数据
            oTableRepo.Connect(g_newConnState, "", "")
            oTable = oTableRepo.GetOne(sTable, True, False, False)
            ' A missing table becomes an exception carrying the repository's error, which the
            ' Catch below shows.
            If oTable Is Nothing Then
                Err.Raise(oTableRepo.ErrNumber, , oTableRepo.ErrDescription)
            End If
            oFields = oTable.Fields
            nCount1 = oFields.Count
            If nCount1 = 0 Then Exit Sub
            Dim j As Integer = 0
            Dim nOrderFieldHasAddCount As Integer = -1
            Dim nFldsHasAddCount As Integer = -1
            For i = 0 To nCount1 - 1
                oField = oFields.Item(i)
                If (oField.BaseType = CESEnum_BaseType.ciBase_Int) OrElse (oField.BaseType = CESEnum_BaseType.ciBase_Char) OrElse (oField.BaseType = CESEnum_BaseType.ciBase_Real) OrElse (oField.BaseType = CESEnum_BaseType.ciBase_Boolean) Then
                    cboFields.AddItem(oField.Id, oField.Name, True)
                    cboOrderFields.AddItem(oField.Id, oField.Name, True)
                    j += 1
                    If oField.Id = fieldsId Then nFldsHasAddCount = j - 1
                    If oField.Id = orderFieldId Then nOrderFieldHasAddCount = j - 1
                End If
            Next
            If nFldsHasAddCount = -1 Then cboFields.Text = "" Else cboFields.SelectedIndex = nFldsHasAddCount

            If nOrderFieldHasAddCount = -1 Then cboOrderFields.Text = "" Else cboOrderFields.SelectedIndex = nOrderFieldHasAddCount
            Exit Sub
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Sets up one centred text column with one empty row; the two control types are added with
    ''' ItemData 0 and 1 at positions 0 and 1, so SelectedIndex and ItemData match.
    ''' </summary>
    Private Sub Init_Page()
        With Me.grdval
            .ClearCols()
            .MultiSelect = True
            .AddCol(LoadResString(24017), 300, Ocx11.MyGrid.CESEnum_GridColEditStyle.TextBox, , System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter, -1, System.Windows.Forms.DataGridViewColumnSortMode.Automatic, False, True, False, "", System.Windows.Forms.DataGridViewImageCellLayout.Normal, False, 0)
            .RowCount = 1
        End With
        cmdDelete.Enabled = True
        cmdUp.Enabled = False
        cmdDown.Enabled = False
        cboControlType.AddItem(0, LoadResString("R86003", "复选框"), True)
        cboControlType.AddItem(1, LoadResString("R86004", "单选框"), True)
        cboControlType.SelectedIndex = 0
    End Sub
    Private Sub OptDs0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDs0.CheckedChanged
        OptDsChkChanged()
    End Sub

    Private Sub OptDs1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDs1.CheckedChanged
        OptDsChkChanged()
    End Sub
    ''' <summary>
    ''' Called from both option handlers, so it can run twice for one switch; it shows the panel for
    ''' the chosen source and enables the table controls only for the table source.
    ''' </summary>
    Private Sub OptDsChkChanged()
        picDropdown0.Visible = optDs0.Checked
        picDropdown1.Visible = optDs1.Checked
        cboDatatables.Enabled = optDs1.Checked
        txtcondition.Enabled = optDs1.Checked
        cmdSelect.Enabled = optDs1.Checked
        cmdexpression.Enabled = optDs1.Checked
        chkUseIsNull.Enabled = optDs1.Checked
        If m_bIsGetTables = False And optDs1.Checked = True Then
            GetTables()
            m_bIsGetTables = True
        End If

    End Sub
#End Region


    ''' <summary>
    ''' Pass an empty name to add or an existing name to edit; the class full name is looked up only
    ''' for a nonzero classId. The name is written back only on OK, while addNew is written back on
    ''' every close.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef name As String, ByVal classId As Integer, Optional ByRef addNew As Boolean = False) As System.Windows.Forms.DialogResult
        m_sName = name
        m_iClassId = classId
        If m_iClassId <> 0 Then
            Dim oStdClassRepo As New ESStdClassRepo
            Dim oStdClass As New ESStdClassItem
            oStdClassRepo.Connect(g_newConnState, "", "")
            oStdClass = oStdClassRepo.GetOne(m_iClassId)
            m_sClassName = oStdClass.FullName
        Else : m_sClassName = ""
        End If
        Me.txtStdClass.Text = m_sClassName
        Me.ShowDialog()
        ShowAndReturn = Me.DialogResult
        If Me.DialogResult = System.Windows.Forms.DialogResult.OK Then
            name = m_sName
        End If
        addNew = m_bAddNew
    End Function

    ''' <summary>
    ''' Keeps the up and down buttons in step with the current row as the user moves through the
    ''' grid.
    ''' </summary>
    Private Sub Grdval_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdval.CellEnter
        Dim nCount As Integer
        nCount = Me.grdval.RowCount
        If nCount = 0 Then Exit Sub
        SetUpDownEnabled()

    End Sub

    ''' <summary>
    ''' A successful selection updates the shown class, and m_iClassId is what BtnOK saves; a newly
    ''' created class is remembered even if this dialog is later cancelled.
    ''' </summary>
    Private Sub BtnSelectClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectClass.Click
        Dim eStdType As CESEnum_StdType
        eStdType = CESEnum_StdType.ciSTFormControl
        Dim bAddNew As Boolean = False
        If EditSelectStdClass(eStdType, m_iClassId, m_sClassName, "", True, bAddNew) Then txtStdClass.Text = m_sClassName
        If bAddNew Then m_bAddNew = True
    End Sub

    Private Sub txtMaxOfRow_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtMaxOfRow.KeyPress
        ' Backspace is always allowed; any other key is rejected unless it is a digit and the box
        ' holds fewer than two characters, which limits input to two digits.
        If ((IsNumeric(e.KeyChar) = False) Or txtMaxOfRow.Text.Length > 1) And e.KeyChar <> ControlChars.Back Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

    Private Sub cboControlType_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboControlType.SelectedIndexChanged
        Try
            ' The split character only applies to the checkbox type; this compares the list
            ' position with the enum, which relies on the order set in Init_Page.
            txtSplitChar.Enabled = cboControlType.SelectedIndex = CESEnum_StdFormControlType.checkBox
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub
End Class
End Namespace
