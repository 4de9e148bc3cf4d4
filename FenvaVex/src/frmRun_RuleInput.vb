' Runs a modal dialog that asks the user for a rule's input values and returns them as a
' name:value list. ShowAndReturn stores the input spec and the optional rule id. The Load handler
' then builds one grid row per input, resolving table fields through the rule's tables to pick an
' editor kind and to prefill user-info values. When a value cell is edited, EditingControlShowing
' lays a combo, popup-button or calendar control over the grid's text box, and CellEndEdit copies
' that control's value back and disposes it. The OK button validates integer and date values and
' builds the string that ShowAndReturn hands back.
Imports Ocx11

Namespace FenvaVex
Friend Class frmRun_RuleInput
    Inherits BaseDialogForm
    ''' <summary>
    ''' Grid column positions, 1-based in the order Load adds them; grd.Text is indexed with these
    ''' values, and the width-0 columns RtfId through StdFill only carry per-row metadata for the
    ''' editors.
    ''' </summary>
    Private Enum CESEnum_GrdCol
        ColName = 1
        V1 = 2
        RtfId = 3
        DataType = 4
        StdType = 5
        StdId = 6
        StdName = 7
        StdFill = 8
    End Enum

    ''' <summary>
    ''' Rule id from ShowAndReturn; when it is empty Load loads no rule tables.
    ''' </summary>
    Private m_sRtId As String
    ''' <summary>
    ''' Comma-separated input spec with items of the form name:dataType; a name with exactly three
    ''' dot-separated parts is a table field, anything else a plain parameter.
    ''' </summary>
    Private m_sInputs As String
    ''' <summary>
    ''' Result built by btnOk_Click as comma-joined name:value items; ShowAndReturn copies it out
    ''' only on OK.
    ''' </summary>
    Private m_sInputsVar As String

    ''' <summary>
    ''' Live editor created by ShowDropDown, ShowPop or ShowDate and removed by the matching End
    ''' method; it is Nothing whenever no such editor is open, which is what the End methods test.
    ''' </summary>
    Private m_oFld As DataGridViewComboBoxEditingControl
    Private m_oButSel As DataGridViewPopButtonEditingControl
    Private m_oButDate As DataGridViewCalendarEditingControl


    ''' <summary>
    ''' Cancel never sets m_sInputsVar, so ShowAndReturn leaves the caller's inputVals as it was.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Builds the grid from m_sInputs and must run after ShowAndReturn has stored the spec and rule
    ''' id; any error stops the remaining rows from being filled.
    ''' </summary>
    Private Sub frmRun_RuleInput_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Load
        On Error GoTo ErrHandler
        Dim InfoList() As String
        Dim nameArr() As String
        Dim newUserInfo As Dictionary(Of String, Object)
        Dim m_oField As ESRtField
        Dim m_oTables As ESRtTables
        Dim m_oStdDropdown As ESStdDropdown
        Dim m_oStdDropdownRepo As ESStdDropdownRepo
        Dim m_sRt As String
        Dim sTable As String
        Dim sField As String
        Dim sFieldV1 As String
        Dim sStdFill As String
        Dim m_oTableRepo As ESRtTableRepo
        Dim nDataType As CESEnum_BaseType
        Dim i As Integer
        Dim m_oEsStds As ESFillStds

        ' Only the first two columns are visible; the six zero-width columns hold the per-row
        ' metadata that the edit handlers read back.
        With grd
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R23101"), 180, MyGrid.CESEnum_GridColEditStyle.esgText, MyGrid.CESEnum_GridColDataType.esgString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R23102"), 180, MyGrid.CESEnum_GridColEditStyle.esgControl, MyGrid.CESEnum_GridColDataType.esgString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            'Dropdown + popselect
            .AddCol("", 0, MyGrid.CESEnum_GridColEditStyle.esgText, MyGrid.CESEnum_GridColDataType.esgString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, MyGrid.CESEnum_GridColEditStyle.esgText, MyGrid.CESEnum_GridColDataType.esgString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, MyGrid.CESEnum_GridColEditStyle.esgText, MyGrid.CESEnum_GridColDataType.esgString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, MyGrid.CESEnum_GridColEditStyle.esgText, MyGrid.CESEnum_GridColDataType.esgString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, MyGrid.CESEnum_GridColEditStyle.esgText, MyGrid.CESEnum_GridColDataType.esgString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, MyGrid.CESEnum_GridColEditStyle.esgText, MyGrid.CESEnum_GridColDataType.esgString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .RowCount = 0
        End With
        InfoList = Split(m_sInputs, ",")
        ' One row per comma-separated item, so row i always corresponds to InfoList(i).
        grd.RowCount = UBound(InfoList) + 1

        m_oTables = Nothing
        ' Field lookups below rely on these tables, which are only loaded when a rule id was
        ' given.
        If Not String.IsNullOrEmpty(m_sRtId) Then
            m_oTableRepo = New ESRtTableRepo
            m_oTableRepo.Connect(g_newConnState, "", "")

            m_oTables = m_oTableRepo.GetAll(m_sRtId, True, False, False)
        End If
        m_oStdDropdown = New ESStdDropdown
        m_oStdDropdownRepo = New ESStdDropdownRepo

        m_oEsStds = New ESFillStds
        newUserInfo = New Dictionary(Of String, Object)

        m_oStdDropdownRepo.Connect(g_newConnState, "", "")
        For i = 0 To UBound(InfoList)
            ' For the item "a.T.F:3" the name is "a.T.F" and the data type is 3; the split below
            ' gives table "T" and field "F".
            m_sRt = Split(InfoList(i), ":")(0)
            nDataType = CInt(Split(InfoList(i), ":")(1))
            nameArr = m_sRt.Split("."c)
            If nameArr.Length = 3 Then
                sTable = nameArr(1)
                sField = nameArr(2)
                sFieldV1 = ""
                sStdFill = ""

                m_oField = m_oTables.FindFld(sTable, sField)

                ' Identity, district and dropdown fields start with an empty value; a dropdown's
                ' list is only fetched by GetList when its cell is edited.
                If m_oField.IsIdentity Then
                    '自增主键
                ElseIf m_oField.StdType = CESEnum_StdType.CESEnm_StdType_District Then
                ElseIf m_oField.StdType = CESEnum_StdType.CESEnm_StdType_Dropdown Then
                ElseIf m_oField.StdType = CESEnum_StdType.CESEnm_StdType_UserInfo Then
                    ' The fill standards and the current user's info are each loaded once per Load
                    ' and shared by every user-info row after the first.
                    If m_oEsStds.Count = 0 Then
                        m_oEsStds = SimpleQry.GetFillStds(CESEnum_StdType.CESEnm_StdType_UserInfo, False, 0, "", "")
                    End If
                    If newUserInfo.Count = 0 Then
                        g_oEMnew.getUserInfo(newUserInfo, goUser.Id, True)
                    End If
                    ' Maps the field's StdId to a built-in id, then to a key into the user-info
                    ' dictionary, whose value becomes the prefilled cell text.
                    Dim builtInId = g_oEMnew.getUserInfoKey(m_oEsStds.ItemById(m_oField.StdId).BuiltInId)
                    sFieldV1 = CStr(newUserInfo(builtInId))
                    ' Read-only makes EditingControlShowing exit at once, so the prefilled user
                    ' value cannot be changed.
                    grd.CellReadonly(i, CESEnum_GrdCol.V1) = True
                ElseIf m_oField.StdType = CESEnum_StdType.CESEnm_StdType_ListFill Then
                    ' The list-fill mapping is kept in the hidden StdFill column for CmdPop_click
                    ' to spread a popup result over several rows.
                    sStdFill = m_oField.ListFill
                End If
                ' Values go in column order: name, value, field id, data type, standard type,
                ' standard id, standard name, fill mapping.
                grd.SetRow(i, m_sRt, sFieldV1, m_oField.Id, CInt(nDataType), CInt(m_oField.StdType), m_oField.StdId, m_oField.StdName, sStdFill)
            Else
                '参数
                grd.SetRow(i, m_sRt, "", 0, CInt(nDataType), 0, 0, "", "")
            End If
        Next
        Exit Sub
ErrHandler:
        ' Reports the error; the dialog stays open with whatever rows were filled.
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' Closes whichever editor EditingControlShowing opened for the row, choosing it by the same
    ''' standard-type and data-type tests.
    ''' </summary>
    Private Sub grd_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellEndEdit
        Dim iRow As Integer
        Dim nStdType As CESEnum_StdType
        Dim bFill As Boolean

        iRow = grd.CurrentCell.RowIndex
        nStdType = CInt(grd.Text(grd.CurrentCell.RowIndex, CESEnum_GrdCol.StdType))
        If nStdType = CESEnum_StdType.CESEnm_StdType_Dropdown Then
            ShowDropDownEnd(sender, e)
        ElseIf nStdType = CESEnum_StdType.CESEnm_StdType_ListFill Or nStdType = CESEnum_StdType.CESEnm_StdType_Level Then
            ShowPopEnd()
        Else
            If grd.Text(iRow, CESEnum_GrdCol.DataType) = CESEnum_BaseType.CESEnm_DataType_DateTime Then
                txtData.Text = grd.Text(iRow, CESEnum_GrdCol.V1)
                ' Checked must be read before ShowDateEnd disposes the calendar; when no calendar
                ' was opened bFill is True, so typed text is kept.
                bFill = m_oButDate Is Nothing OrElse m_oButDate.Checked
                ShowDateEnd()
                If bFill = False Then
                    ' An unchecked date box means no date, so the formatted value just written
                    ' back is cleared.
                    grd.Text(iRow, CESEnum_GrdCol.V1) = ""
                End If
            Else
                txtData.Text = grd.Text(iRow, CESEnum_GrdCol.V1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses an editor for the value cell only; other cells and rows that fail the checks below
    ''' keep the grid's plain text editing.
    ''' </summary>
    Private Sub grd_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grd.EditingControlShowing
        On Error GoTo ErrHandler
        Dim iCol As Integer
        Dim iRow As Integer
        Dim iStdType As CESEnum_StdType

        ' Read-only cells, such as prefilled user-info rows, get no editor and leave the helper
        ' controls as they are.
        If grd.CurrentCell.ReadOnly Then
            Exit Sub
        End If
        ' The helper controls are hidden before each edit; none is shown again here.
        txtData.Visible = False
        cmdDate.Visible = False
        cmdPop.Visible = False
        cmdClear.Visible = False
        iRow = grd.CurrentCell.RowIndex
        iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
        If iRow < 0 Then Exit Sub
        If grd.RowCount = 0 Then Exit Sub

        If grd.Text(iRow, CESEnum_GrdCol.ColName) = "" Then Exit Sub
        ' Parameter rows have RtfId 0, so they are always edited as plain text.
        If grd.Text(iRow, CESEnum_GrdCol.RtfId) = 0 Then Exit Sub

        If iCol = CESEnum_GrdCol.V1 Then
            iStdType = CInt(grd.Text(iRow, CESEnum_GrdCol.StdType))
            If iStdType = CESEnum_StdType.CESEnm_StdType_Dropdown Then
                ShowDropDown(sender, e)
            ElseIf iStdType = CESEnum_StdType.CESEnm_StdType_ListFill Or iStdType = CESEnum_StdType.CESEnm_StdType_Level Then
                ShowPop(sender, e)
            Else
                If grd.Text(iRow, CESEnum_GrdCol.DataType) = CESEnum_BaseType.CESEnm_DataType_DateTime Then
                    txtData.Text = grd.Text(iRow, CESEnum_GrdCol.V1)
                    ShowDate(sender, e)
                End If
            End If
        End If
        Exit Sub
ErrHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' Replaces the panel's content with a drop-down-list combo filled from the row's dropdown
    ''' definition and seeded with the cell's current text.
    ''' </summary>
    Private Sub ShowDropDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim txtSel As TextBox
        Dim pSel As Panel
        Dim iCol As Integer

        If grd.CurrentCell.ReadOnly Then
            Exit Sub
        End If
        iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
        ' Assumes the grid hosts its editing text box inside a Panel; the combo is placed on top
        ' and the text box is added back behind it.
        txtSel = CType(e.Control, TextBox)
        pSel = CType(txtSel.Parent, Panel)
        pSel.Controls.Clear()
        pSel.Dock = DockStyle.Fill

        m_oFld = New DataGridViewComboBoxEditingControl
        pSel.Controls.Add(m_oFld)
        m_oFld.DropDownStyle = ComboBoxStyle.DropDownList
        m_oFld.EditingControlDataGridView = CType(sender, DataGridView)

        ' The list is fetched from the database on every edit, using the StdId stored in the row.
        m_oFld.DataSource = GetList(grd.CurrentRowIndex, iCol - 1)
        m_oFld.DisplayMember = "text"
        m_oFld.ValueMember = "item"
        m_oFld.Text = txtSel.Text

        m_oFld.Dock = DockStyle.Fill
        m_oFld.BringToFront()

        pSel.Controls.Add(txtSel)
        txtSel.Dock = DockStyle.Fill
        Exit Sub
    End Sub

    ''' <summary>
    ''' Writes the combo's text to the cell and disposes the combo; the Nothing check makes it
    ''' harmless when no combo was opened.
    ''' </summary>
    Private Sub ShowDropDownEnd(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim pSel As Panel
        Dim iCol As Integer

        If m_oFld Is Nothing = False Then
            iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
            grd.Text(grd.CurrentRowIndex, iCol) = m_oFld.Text
            pSel = CType(m_oFld.Parent, Panel)
            pSel.Controls.Remove(m_oFld)
            m_oFld.Dispose()
            m_oFld = Nothing
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Loads the dropdown definition by the row's StdId, runs it, and raises its error number when
    ''' the load or the run fails, so callers see the failure through Err.
    ''' </summary>
    Private Function GetList(ByVal rowIndex As Integer, ByVal columnIndex As Integer) As ArrayList
        '取得列的下拉列表元素
        Dim arrList As ArrayList
        Dim newStdDropdown As ESStdDropdown
        Dim newStdDropdownRepo As ESStdDropdownRepo
        Dim newdst As CLDBCommon.IESRecordset

        newStdDropdown = New ESStdDropdown
        newStdDropdownRepo = New ESStdDropdownRepo
        newStdDropdownRepo.Connect(g_newConnState, "", "")
        newStdDropdown = newStdDropdownRepo.GetOne(CInt(grd.Text(rowIndex, CESEnum_GrdCol.StdId)))
        If newStdDropdown Is Nothing Then Err.Raise(newStdDropdownRepo.ErrNumber, Description:=newStdDropdownRepo.ErrDescription)
        newdst = newStdDropdownRepo.Execute(newStdDropdown)
        If newStdDropdown.ErrNumber <> 0 Then Err.Raise(newStdDropdown.ErrNumber, Description:=newStdDropdown.ErrDescription)

        arrList = New ArrayList
        ' A blank first entry lets the user choose no value.
        arrList.Add(New CboItem(" "))

        ' Only the first field of each result row becomes an item, walked with MoveNext for
        ' rowCount rows.
        For i As Integer = 0 To newdst.rowCount - 1
            arrList.Add(New CboItem(CStr(newdst.fields(0))))
            newdst.MoveNext()
        Next
        Return arrList
    End Function

    ''' <summary>
    ''' Lays a popup-button control over the cell, seeded with the current text; its Popup and
    ''' popClear events drive CmdPop_click and cmdClear_Click.
    ''' </summary>
    Private Sub ShowPop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim txtSel As TextBox
        Dim pSel As Panel
        Dim iCol As Integer

        If grd.CurrentCell.ReadOnly Then
            Exit Sub
        End If
        iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
        txtSel = CType(e.Control, TextBox)
        pSel = CType(txtSel.Parent, Panel)
        pSel.Controls.Clear()
        pSel.Dock = DockStyle.Fill

        m_oButSel = New DataGridViewPopButtonEditingControl
        m_oButSel.EditingControlFormattedValue = txtSel.Text
        pSel.Controls.Add(m_oButSel)

        m_oButSel.EditingControlDataGridView = CType(sender, DataGridView)
        ' Handlers are attached to each new control instance, which ShowPopEnd disposes after the
        ' edit.
        AddHandler m_oButSel.Popup, AddressOf CmdPop_click
        AddHandler m_oButSel.popClear, AddressOf cmdClear_Click
        m_oButSel.Dock = DockStyle.Fill
        m_oButSel.BringToFront()

        pSel.Controls.Add(txtSel)
        txtSel.Dock = DockStyle.Fill
        Exit Sub
    End Sub

    ''' <summary>
    ''' Copies the popup control's formatted value into the cell, then removes and disposes the
    ''' control.
    ''' </summary>
    Private Sub ShowPopEnd()
        Dim iCol As Integer
        Dim pSel As Panel
        If m_oButSel Is Nothing = False Then
            iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
            grd.Text(grd.CurrentRowIndex, iCol) = CStr(m_oButSel.EditingControlFormattedValue)
            pSel = CType(m_oButSel.Parent, Panel)
            pSel.Controls.Remove(m_oButSel)
            m_oButSel.Dispose()
            m_oButSel = Nothing
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Opens the list or tree picker for the row that raised the popup and writes the chosen values
    ''' into the grid.
    ''' </summary>
    Private Sub CmdPop_click(ByVal sender As Object, ByVal e As BtnPopupEventArgs)
        On Error GoTo ErrHandler
        Dim sTmp2() As String
        Dim sTmp3(,) As String
        Dim i As Integer, j As Integer
        Dim iTmp As Integer, jTmp As Integer
        Dim nStdType As CESEnum_StdType
        Dim sTmpSql As String
        Dim sStdFill As String

        nStdType = CInt(grd.Text(e.RowIndex, CESEnum_GrdCol.StdType))
        ' The hidden StdName column is passed as the picker's query text.
        sTmpSql = grd.Text(e.RowIndex, CESEnum_GrdCol.StdName)
        sStdFill = grd.Text(e.RowIndex, CESEnum_GrdCol.StdFill)

        sTmp3 = Nothing
        If nStdType = CESEnum_StdType.CESEnm_StdType_ListFill Then
            If CMControl.PopList(sTmpSql, sTmp3, sStdFill) Then
                ' Without a fill mapping, only the first column of the first picked row goes into
                ' this row.
                If String.IsNullOrEmpty(sStdFill) Then
                    grd.Text(e.RowIndex, CESEnum_GrdCol.V1) = sTmp3(0, 0)
                Else
                    ' With the mapping "a->12,b->15", the row whose RtfId is 12 gets sTmp3(0, 0)
                    ' and the row with RtfId 15 gets sTmp3(1, 0); an id with no matching row is
                    ' skipped.
                    Dim sInfoList() As String = Split(sStdFill, ",")
                    jTmp = UBound(sInfoList)
                    For i = 0 To jTmp
                        sTmp2 = Split(sInfoList(i), "->")
                        iTmp = CInt(sTmp2(1))
                        j = grd.FindRow(CESEnum_GrdCol.RtfId, iTmp, 0)
                        If j >= 0 Then
                            grd.Text(j, CESEnum_GrdCol.V1) = sTmp3(i, 0)
                        End If
                    Next
                End If
            End If
        ElseIf nStdType = CESEnum_StdType.CESEnm_StdType_Level Then
            Dim value As String = ""
            ' Tree pickers yield a single value for the current row.
            If CMControl.PopTree(sTmpSql, value) Then
                grd.Text(e.RowIndex, CESEnum_GrdCol.V1) = value
            End If
        End If

ExitHandler:
        Exit Sub
ErrHandler:
        EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        Resume ExitHandler
    End Sub

    ''' <summary>
    ''' Raised by the popup control with the cell position; it empties that cell.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal rowIndex As Integer, ByVal columnIndex As Integer)
        grd.Text(rowIndex, columnIndex) = ""
        Exit Sub
    End Sub

    ''' <summary>
    ''' Lays a calendar with a check box over the cell; CellEndEdit uses the check box to tell a
    ''' chosen date from none.
    ''' </summary>
    Private Sub ShowDate(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        'This Function Displays the DataPicker on the Datagrid for input
        Try
            Dim txtSel As TextBox
            Dim pSel As Panel
            Dim iCol As Integer

            If grd.CurrentCell.ReadOnly Then
                Exit Sub
            End If

            iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
            txtSel = CType(e.Control, TextBox)
            ' A grid that hosts its text box without a panel (Mono's) keeps the plain text box.
            pSel = TryCast(txtSel.Parent, Panel)
            If pSel Is Nothing Then Exit Sub
            pSel.Controls.Clear()
            pSel.Dock = DockStyle.Fill

            m_oButDate = New DataGridViewCalendarEditingControl
            m_oButDate.ShowCheckBox = True
            pSel.Controls.Add(m_oButDate)

            m_oButDate.EditingControlDataGridView = CType(sender, DataGridView)
            ' An empty cell leaves the calendar at its own default value rather than parsing empty
            ' text.
            If grd.Text(grd.CurrentRowIndex, iCol) <> "" Then
                m_oButDate.EditingControlFormattedValue = grd.Text(grd.CurrentRowIndex, iCol)
            End If

            'add the control 
            m_oButDate.Dock = DockStyle.Fill
            m_oButDate.BringToFront()
            pSel.Controls.Add(txtSel)
            txtSel.Dock = DockStyle.Fill

        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the calendar's formatted value into the cell and disposes it; exceptions are
    ''' swallowed so the end-edit handler continues.
    ''' </summary>
    Private Sub ShowDateEnd()
        Dim iCol As Integer
        Dim pSel As Panel
        Try
            If m_oButDate Is Nothing = False Then
                iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
                grd.Text(grd.CurrentRowIndex, iCol) = CStr(m_oButDate.EditingControlFormattedValue)
                pSel = CType(m_oButDate.Parent, Panel)
                pSel.Controls.Remove(m_oButDate)
                m_oButDate.Dispose()
                m_oButDate = Nothing
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks every row, then builds the result; the first bad value shows a message and returns
    ''' with the dialog still open and nothing stored.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        On Error GoTo ErrHandler
        Dim i As Integer, nDataType As CESEnum_BaseType
        Dim sTmp As String

        sTmp = ""
        For i = 0 To grd.RowCount - 1
            Dim sName As String
            Dim sVal As String
            ' Columns 1 and 2 are ColName and V1.
            sName = grd.Text(i, 1)
            sVal = grd.Text(i, 2)
            nDataType = CInt(grd.Text(i, CESEnum_GrdCol.DataType))
            If nDataType = CESEnum_BaseType.CESEnm_DataType_Int Then
                ' Blank values pass for every data type; only non-blank integer and date values
                ' are checked.
                If Trim(sVal) <> "" Then
                    If IsNumeric(sVal) = False Then
                        EchoMsg(LoadResString(23104))
                        Exit Sub
                    End If
                End If
            ElseIf nDataType = CESEnum_BaseType.CESEnm_DataType_DateTime Then
                If Trim(sVal) <> "" Then
                    If IsDate(sVal) = False Then
                        EchoMsg(LoadResString(23103))
                        Exit Sub
                    End If
                End If
            End If
            ' Each row adds name:value, for example "p1:10", to the comma-separated result.
            AppItemToList(sName & ":" & sVal, sTmp, ",", True)
        Next
        m_sInputsVar = sTmp
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Exit Sub
ErrHandler:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)

    End Sub

    ''' <summary>
    ''' Stores the spec and rule id before showing the form, because Load reads them, then returns
    ''' the dialog result.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal inputs As String, ByRef inputVals As String, Optional ByVal rtId As String = "") As System.Windows.Forms.DialogResult
        m_sInputs = inputs
        m_sRtId = rtId
        ' The base dialog is shown here; the values below are read only after it has closed.
        MyBase.ShowAndReturn()
        ShowAndReturn = Me.DialogResult
        ' inputVals changes only when the user confirmed with OK.
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            inputVals = m_sInputsVar
        End If
    End Function
End Class
End Namespace
