' Collects values for a batch of workflow fields in a grid and returns them to the caller as an
' XML string. ShowAndReturn parses the id, then opens the dialog. Load builds the grid columns and
' the empty "Datas" root, then InitCol fills one row per eligible field. While a Value cell is
' edited, EditingControlShowing swaps in a dropdown, popup-button or calendar editor, and
' CellEndEdit copies its value back and disposes it. On OK, MakeDatas turns every checked row into
' a Data element, refusing to close while a required field is empty.
Imports CLDBCommon
Namespace FenvaVex
Partial Class frmRun_BatchDealWi
    Inherits BaseDialogForm
    ''' <summary>
    ''' Each member is the grd column index used with grd.Text; SetRow in InitCol fills columns 1 to
    ''' 12 in this order.
    ''' </summary>
    Private Enum CESEnum_GrdCol
        TableName = 1
        ColName = 2
        V1 = 3
        RtfId = 4
        DataType = 5
        StdType = 6
        StdId = 7
        StdName = 8
        StdDropCount = 9
        StdFill = 10
        SysVar = 11
        Prompt = 12
    End Enum
    ''' <summary>
    ''' Tables supplied by the caller; InitCol looks each workflow field's table up here by DtName
    ''' and skips fields whose table is absent.
    ''' </summary>
    Private m_oTabs As ESRtTables
    Private m_sDatas As String
    ''' <summary>
    ''' Numeric part after "/" in the id passed to ShowAndReturn, or 0 when there is no "/".
    ''' </summary>
    Private m_iTId As Integer
    Private m_sRtId As String
    Private m_iCount As Integer '记录标准数量，主要作用是第一个列表直接选中
    Private m_oXml As New System.Xml.XmlDocument
    Private m_oRoot As Xml.XmlElement
    ''' <summary>
    ''' Comma-separated Ids of NotNull fields, built in InitCol and searched in MakeDatas to decide
    ''' which empty rows are errors.
    ''' </summary>
    Private m_sFlds As String
    Private m_bCheckNull As Boolean
    Private m_sTitle As String
    ''' <summary>
    ''' Each of these three editor fields holds the editor for the current edit; the matching Show*
    ''' method creates it and the Show*End method disposes it and resets it to Nothing.
    ''' </summary>
    Private m_oFld As DataGridViewComboBoxEditingControl
    Private m_oButSel As Ocx11.DataGridViewPopButtonEditingControl
    Private m_oButDate As Ocx11.DataGridViewCalendarEditingControl '可直接输入
    ''' <summary>
    ''' Opens the dialog modally; datas is written only when the result is OK, so on Cancel the
    ''' caller's string is left as it was.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal xlTabs As ESRtTables, ByVal rtId As String, ByRef datas As String, Optional ByVal checkNull As Boolean = True, Optional ByVal title As String = "") As DialogResult
        Dim lPos As Integer
        m_oTabs = xlTabs
        ' For "abc/5", m_sRtId becomes "abc" and m_iTId 5; for "abc", m_iTId is 0. Text after the
        ' "/" must convert with CLng.
        lPos = InStr(1, rtId, "/")
        If lPos > 0 Then
            m_sRtId = Mid(rtId, 1, lPos - 1)
            m_iTId = CLng(Mid(rtId, lPos + 1))
        Else
            m_sRtId = rtId
            m_iTId = 0
        End If
        m_bCheckNull = checkNull
        m_sTitle = title
        ShowAndReturn = ShowDialog
        If ShowAndReturn = Windows.Forms.DialogResult.OK Then
            datas = m_sDatas
        End If
    End Function
    ''' <summary>
    ''' Builds twelve columns: Table, Field and Value are visible, and the rest have width 0 so they
    ''' carry per-row metadata that the edit handlers and MakeDatas read.
    ''' </summary>
    Private Sub InitGrdHead()
        With grd
            .ClearCols()
            .AddCol(LoadResString("R27509", "表名"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEdit_ReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.GridData_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R27510", "字段名"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEdit_ReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.GridData_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            ' The Value column is the only one that is not read-only; it is the V1 column the
            ' editors work on.
            .AddCol(LoadResString("R35301", "值"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEdit_Like, Ocx11.MyGrid.CESEnum_GridColDataType.GridData_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEdit_ReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.GridData_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEdit_ReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.GridData_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEdit_ReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.GridData_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEdit_ReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.GridData_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEdit_ReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.GridData_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEdit_ReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.GridData_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEdit_ReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.GridData_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEdit_ReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.GridData_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R21304", "提示"), 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.GridEdit_ReadOnly, Ocx11.MyGrid.CESEnum_GridColDataType.GridData_String, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal) '提示
            ' Starts empty; InitCol adds the rows.
            .RowCount = 0
        End With
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub frmRun_BatchDealWi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not String.IsNullOrEmpty(m_sTitle) Then
            Me.Text = m_sTitle
        End If
        InitGrdHead()
        ' The root must exist before OK is pressed, because MakeDatas clones it and appends Data
        ' elements to it.
        m_oRoot = m_oXml.CreateElement("Datas")
        InitCol()
    End Sub
    ''' <summary>
    ''' Loads the editable fields of the workflow and adds a grid row for each field on a visible,
    ''' default-style table, except barcode and identity fields. Any raised error jumps to ER, which
    ''' reports it and leaves the rows added so far.
    ''' </summary>
    Private Sub InitCol()
        On Error GoTo ER
        Dim oFields As New cWftFlds
        Dim oStdRepo As ESStdDropdownRepo
        Dim oStdInfo As ESStdDropdown
        Dim oStdBase As ESFillStds
        Dim oRtTab As ESRtTable
        Dim i As Integer, j As Integer
        Dim oField As ESRtField
        Dim oRs As IESRecordset
        Dim oItemEl As System.Xml.XmlElement
        Dim sKey As String
        Dim oDic As Generic.Dictionary(Of String, Object)
        Dim sVal As String
        Dim iStyle As Integer
        Dim sList As String
        Dim oAs As cWorkflowRepo = New cWorkflowRepo
        oAs.Connect(g_newConnState, "", "")
        ' A Nothing result is turned into a raised error carrying the repository's own error
        ' number and text.
        oFields = oAs.GetAllOfWft(m_iTId, m_sRtId)
        If oFields Is Nothing Then
            Err.Raise(oAs.ErrNumber, , oAs.ErrDescription)
        End If
        oStdInfo = New ESStdDropdown
        oStdRepo = New ESStdDropdownRepo
        oStdBase = New ESFillStds
        oDic = New Generic.Dictionary(Of String, Object)
        ' cboCol always starts with a blank entry ahead of any standard values added below.
        cboCol.AddItem(" ", "", True)
        oStdRepo.Connect(g_newConnState, "", "")
        For i = 0 To oFields.Count - 1
            If oFields.Item(i).Editable Then
                sVal = ""
                sList = ""
                iStyle = 0
                oRtTab = m_oTabs.Item(oFields.Item(i).DtName)
                If Not oRtTab Is Nothing Then
                    ' Hidden tables and non-default table styles produce no rows.
                    If Not oRtTab.Hidden And oRtTab.Style = CESEnum_TabStyle.TabStyle_Default Then
                        oField = oRtTab.Fields.Item(oFields.Item(i).RtfName)
                        If oField.StdType <> CESEnum_StdType.StdType_BarCode Then
                            If oField.IsIdentity Then
                                Continue For
                            End If
                            ' The row is added before the type checks, so RowCount - 1 below is
                            ' this field's row.
                            grd.RowCount = grd.RowCount + 1
                            If oField.StdType = CESEnum_StdType.StdType_Std Then
                                ' Counts standard-dropdown fields; the count is stored in the
                                ' row's StdDropCount column.
                                m_iCount = m_iCount + 1
                                If m_iCount > 1 Then
                                    cboCol.SelectedIndex = m_iCount - 1
                                End If
                                oStdInfo = oStdRepo.GetOne(oField.StdId)
                                If oStdInfo Is Nothing Then
                                    Err.Raise(oStdRepo.ErrNumber, , oStdRepo.ErrDescription)
                                End If
                                If oField.StdMia Then
                                    cboCol.Enabled = True
                                End If
                                oRs = oStdRepo.Execute(oStdInfo)
                                If oStdInfo.ErrNumber <> 0 Then
                                    Err.Raise(oStdInfo.ErrNumber, , oStdInfo.ErrDescription)
                                End If
                                ' Walks the recordset once per row, adding the first field of each
                                ' record to cboCol.
                                For j = 1 To oRs.rowCount
                                    cboCol.AddItem(oRs.fields(0), "", True)
                                    oRs.MoveNext()
                                Next
                            ElseIf oField.StdType = CESEnum_StdType.StdType_Funcmode Then
                                ' The Funcmode standards list is fetched only once, on the first
                                ' Funcmode field.
                                If oStdBase.Count = 0 Then
                                    oStdBase = SimpleQry.GetFillStds(CESEnum_StdType.StdType_Funcmode, False, 0, "", "")
                                End If
                                '获取默认值
                                If oDic.Count = 0 Then
                                    ' User info is loaded into oDic once and reused for later
                                    ' Funcmode fields.
                                    g_oEMnew.getUserInfo(oDic, goUser.Id, True)
                                End If
                                sKey = g_oEMnew.getUserInfoKey(oStdBase.ItemById(oField.StdId).BuiltInId)
                                ' Dictionary.Item throws when the key is missing; On Error then
                                ' sends control to ER.
                                sVal = oDic.Item(sKey)
                                ' A style of 1 marks the row as a prefilled system value; the edit
                                ' handlers skip such rows.
                                iStyle = 1 '功能插入语，只支持添加
                            ElseIf oField.StdType = CESEnum_StdType.StdType_Pop Then
                                ' The list-fill text goes to the StdFill column, where
                                ' CmdPop_click reads it as the mapping for popup results.
                                sList = oField.ListFill
                            End If
                            If oField.NotNull Then
                                AppItemToList(oField.Id, m_sFlds, ",", False)
                            End If
                            ' Uses the alias when it is non-empty, otherwise the name. Values
                            ' follow the column enum: StdDropCount gets m_iCount, StdFill gets
                            ' sList, SysVar gets iStyle.
                            grd.SetRow(grd.RowCount - 1, CStr(IIf(oRtTab.Alias <> "", oRtTab.Alias, oRtTab.Name)), CStr(IIf(oField.Alias <> "", oField.Alias, oField.Name)), sVal, oField.Id, CInt(oField.BaseType), CInt(oField.StdType), oField.StdId, oField.StdName, m_iCount, sList, iStyle, oField.Prompt)
                            ' Prefilled Funcmode rows are checked so MakeDatas includes them, and
                            ' their Value cell is locked.
                            If iStyle > 0 Then
                                grd.Checked(grd.RowCount - 1) = True
                                grd.CellReadonly(grd.RowCount - 1, 3) = True
                            End If
                        End If
                    End If
                End If
            End If

        Next
' Runs on success and, through Resume EB, after an error.
EB:
        oFields = Nothing
        oField = Nothing
        oRtTab = Nothing
        oStdInfo = Nothing
        oItemEl = Nothing
        oStdBase = Nothing
        oDic = Nothing
        Exit Sub
ER:
        EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        Resume EB
    End Sub

    ''' <summary>
    ''' Copies the value of the special editor back into the cell and disposes the editor, then
    ''' checks the row if its value is non-empty.
    ''' </summary>
    Private Sub grd_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellEndEdit
        Dim iRow As Integer
        Dim eStdType As CESEnum_StdType
        Dim iStyle As Integer
        iRow = grd.CurrentCell.RowIndex
        ' Rows with a non-zero SysVar got no special editor, so there is nothing to close.
        iStyle = grd.Text(grd.CurrentCell.RowIndex, CESEnum_GrdCol.SysVar)
        If iStyle = 0 Then
            eStdType = grd.Text(grd.CurrentCell.RowIndex, CESEnum_GrdCol.StdType)
            If eStdType = CESEnum_StdType.StdType_Std Then
                Me.ShowDropDownEnd(sender, e)
            ElseIf eStdType = CESEnum_StdType.StdType_Pop Or eStdType = CESEnum_StdType.StdType_Tree Then
                Me.ShowPopEnd()
            ElseIf grd.Text(iRow, CESEnum_GrdCol.DataType) = CESEnum_ColType.DTime_datetime Then
                txtData.Text = grd.Text(iRow, CESEnum_GrdCol.V1)
                ' Defaults to True when no calendar exists, so the value is kept.
                Dim bTmp As Boolean = True
                If Not m_oButDate Is Nothing Then
                    bTmp = m_oButDate.Checked
                End If
                Me.ShowDateEnd()
                ' An unticked date checkbox means no date, so the formatted value just written is
                ' cleared.
                If bTmp = False Then
                    grd.Text(iRow, CESEnum_GrdCol.V1) = ""
                End If
            Else
                txtData.Text = grd.Text(iRow, CESEnum_GrdCol.V1)
            End If
        End If
        ' Any row left with a value is checked, which makes MakeDatas include it.
        If Not String.IsNullOrEmpty(grd.Text(iRow, CESEnum_GrdCol.V1)) Then
            grd.Checked(grd.CurrentRowIndex) = True
        End If
    End Sub

    ''' <summary>
    ''' Chooses the editor for a Value cell by the row's standard type or data type; plain cells
    ''' keep the grid's text box.
    ''' </summary>
    Private Sub grd_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grd.EditingControlShowing
        On Error GoTo ER
        Dim iCol As Integer, iRow As Integer
        Dim eStdType As CESEnum_StdType
        Dim iStyle As Integer
        ' The helper controls are hidden on every edit start, before any of the early exits.
        txtData.Visible = False
        cmdDate.Visible = False
        cmdPop.Visible = False
        cmdClear.Visible = False
        iRow = grd.CurrentCell.RowIndex
        iCol = grd.CurrentCell.ColumnIndex
        If iRow < 0 Then
            Exit Sub
        End If
        If grd.RowCount = 0 Then
            Exit Sub
        End If
        ' A row without a field name is not one of InitCol's field rows, so it gets no special
        ' editor.
        If grd.Text(iRow, CESEnum_GrdCol.ColName) = "" Then
            Exit Sub
        End If
        If iCol = CESEnum_GrdCol.V1 Then
            iStyle = grd.Text(iRow, CESEnum_GrdCol.SysVar)
            If iStyle = 0 Then
                eStdType = grd.Text(iRow, CESEnum_GrdCol.StdType)
                If eStdType = CESEnum_StdType.StdType_Std Then
                    Me.ShowDropDown(sender, e)
                ElseIf eStdType = CESEnum_StdType.StdType_Pop Or eStdType = CESEnum_StdType.StdType_Tree Then
                    Me.ShowPop(sender, e)
                ElseIf grd.Text(iRow, CESEnum_GrdCol.DataType) = CESEnum_ColType.DTime_datetime Then
                    txtData.Text = grd.Text(iRow, CESEnum_GrdCol.V1)
                    Me.ShowDate(sender, e)
                End If
            End If
        End If
        Exit Sub
ER:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' Puts a read-only-list combo over the grid's text box inside the same panel. The text box is
    ''' re-added after the combo, and the combo is brought to front, so the combo is shown on top.
    ''' </summary>
    Private Sub ShowDropDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        If grd.CurrentCell.[ReadOnly] Then
            Exit Sub
        End If
        Dim iCol As Integer
        iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
        Dim pnl As Panel
        Dim ctl As TextBox = CType(e.Control, TextBox)
        pnl = CType(ctl.Parent, Panel)
        ' Clearing the panel removes the text box too; it is added back below so the grid still
        ' owns its editing control.
        pnl.Controls.Clear()
        pnl.Dock = DockStyle.Fill
        m_oFld = New DataGridViewComboBoxEditingControl
        pnl.Controls.Add(m_oFld)
        m_oFld.DropDownStyle = ComboBoxStyle.DropDownList
        m_oFld.EditingControlDataGridView = CType(sender, DataGridView)
        ' GetList queries the row's standard each time the editor opens, so the list is current.
        m_oFld.DataSource = GetList(grd.CurrentRowIndex, iCol - 1)
        m_oFld.DisplayMember = "text"
        m_oFld.ValueMember = "item"
        m_oFld.Text = ctl.Text
        m_oFld.Dock = DockStyle.Fill
        m_oFld.BringToFront()
        pnl.Controls.Add(ctl)
        ctl.Dock = DockStyle.Fill
    End Sub
    ''' <summary>
    ''' Writes the combo's text into the current cell of the real column, then removes and disposes
    ''' the combo so the next edit builds a fresh one.
    ''' </summary>
    Private Sub ShowDropDownEnd(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If Not m_oFld Is Nothing Then
            Dim iCol As Integer
            iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
            grd.Text(grd.CurrentRowIndex, iCol) = m_oFld.Text
            Dim pnl As Panel = CType(m_oFld.Parent, Panel)
            pnl.Controls.Remove(m_oFld)
            m_oFld.Dispose()
            m_oFld = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Builds combo items for the row's standard dropdown: a blank " " item first, so the user can
    ''' pick an empty value, then the first field of each record.
    ''' </summary>
    Private Function GetList(ByVal rowIndex As Integer, ByVal columnIndex As Integer) As ArrayList
        Dim oRs As IESRecordset
        Dim oStd As ESStdDropdown = New ESStdDropdown
        Dim oFillStd As ESStdDropdownRepo = New ESStdDropdownRepo
        Dim iRecord As Integer
        Dim aryCbo As ArrayList
        oFillStd.Connect(g_newConnState, "", "")
        oStd = oFillStd.GetOne(grd.Text(rowIndex, CESEnum_GrdCol.StdId))
        If oStd Is Nothing Then
            Err.Raise(oFillStd.ErrNumber, , oFillStd.ErrDescription)
        End If
        oRs = oFillStd.Execute(oStd)
        If oStd.ErrNumber <> 0 Then
            Err.Raise(oStd.ErrNumber, , oStd.ErrDescription)
        End If
        aryCbo = New ArrayList
        aryCbo.Add(New Ocx11.CboItem(" "))
        ' Loops rowCount times, from 0 to rowCount - 1, advancing the recordset after each item.
        For iRecord = 0 To oRs.rowCount - 1
            aryCbo.Add(New Ocx11.CboItem(oRs.fields(0)))
            oRs.MoveNext()
        Next
        GetList = aryCbo
    End Function
    ''' <summary>
    ''' Same panel swap as ShowDropDown, with a popup-button editor that starts from the cell's
    ''' text. Its Popup event goes to CmdPop_click and its clear event to cmdClear_Click.
    ''' </summary>
    Private Sub ShowPop(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        If grd.CurrentCell.[ReadOnly] Then Exit Sub
        Dim iCol As Integer
        iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
        Dim pnl As Panel
        Dim ctl As TextBox = CType(e.Control, TextBox)
        pnl = CType(ctl.Parent, Panel)
        pnl.Controls.Clear()
        pnl.Dock = DockStyle.Fill
        m_oButSel = New Ocx11.DataGridViewPopButtonEditingControl
        m_oButSel.EditingControlFormattedValue = ctl.Text
        pnl.Controls.Add(m_oButSel)
        m_oButSel.EditingControlDataGridView = CType(sender, DataGridView)
        AddHandler m_oButSel.Popup, AddressOf CmdPop_click
        AddHandler m_oButSel.popClear, AddressOf cmdClear_Click
        m_oButSel.Dock = DockStyle.Fill
        m_oButSel.BringToFront()
        pnl.Controls.Add(ctl)
        ctl.Dock = DockStyle.Fill
    End Sub
    ''' <summary>
    ''' Copies the popup editor's formatted value into the cell, then removes and disposes it.
    ''' </summary>
    Private Sub ShowPopEnd()
        If Not m_oButSel Is Nothing Then
            Dim iCol As Integer
            iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
            grd.Text(grd.CurrentRowIndex, iCol) = m_oButSel.EditingControlFormattedValue
            Dim pnl As Panel = CType(m_oButSel.Parent, Panel)
            pnl.Controls.Remove(m_oButSel)
            m_oButSel.Dispose()
            m_oButSel = Nothing
        End If
    End Sub

    Private Sub ShowDate(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Try
            If grd.CurrentCell.[ReadOnly] Then Exit Sub
            Dim iCol As Integer
            iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
            Dim pnl As Panel
            Dim ctl As TextBox = CType(e.Control, TextBox)
            ' A grid that hosts its text box without a panel (Mono's) keeps the plain text box.
            pnl = TryCast(ctl.Parent, Panel)
            If pnl Is Nothing Then Exit Sub
            pnl.Controls.Clear()
            pnl.Dock = DockStyle.Fill
            m_oButDate = New Ocx11.DataGridViewCalendarEditingControl
            ' The checkbox lets the user leave the date empty; CellEndEdit reads its state before
            ' ShowDateEnd disposes the control.
            m_oButDate.ShowCheckBox = True
            pnl.Controls.Add(m_oButDate)
            m_oButDate.EditingControlDataGridView = CType(sender, DataGridView)
            ' Only a non-empty cell is loaded into the calendar, so an empty cell keeps the
            ' control's own default.
            If grd.Text(grd.CurrentRowIndex, iCol) <> "" Then
                m_oButDate.EditingControlFormattedValue = grd.Text(grd.CurrentRowIndex, iCol)
            End If
            m_oButDate.Dock = DockStyle.Fill
            m_oButDate.BringToFront()
            pnl.Controls.Add(ctl)
            ctl.Dock = DockStyle.Fill
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the calendar's formatted value into the cell and disposes the calendar. Any exception
    ''' is swallowed here, with nothing reported.
    ''' </summary>
    Private Sub ShowDateEnd()
        Try
            If Not m_oButDate Is Nothing Then
                Dim iCol As Integer
                iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
                grd.Text(grd.CurrentRowIndex, iCol) = m_oButDate.EditingControlFormattedValue
                Dim pnl As Panel = CType(m_oButDate.Parent, Panel)
                pnl.Controls.Remove(m_oButDate)
                m_oButDate.Dispose()
                m_oButDate = Nothing
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the picker for a Pop or Tree row and writes the chosen values into the grid.
    ''' </summary>
    Private Sub CmdPop_click(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs)
        On Error GoTo ER
        Dim eStdType As CESEnum_StdType
        Dim sStdName As String
        Dim str() As String, str2() As String
        Dim j As Integer, iRow2 As Integer, lUBnd As Integer, lCol As Integer
        Dim oData(,) As String
        Dim sVal As String
        Dim sDefVal As String
        eStdType = grd.Text(e.RowIndex, CESEnum_GrdCol.StdType)
        sStdName = grd.Text(e.RowIndex, CESEnum_GrdCol.StdName)
        ' StdFill holds the ListFill text saved by InitCol. It decides whether one value or
        ' several mapped values are written.
        sDefVal = grd.Text(e.RowIndex, CESEnum_GrdCol.StdFill)
        oData = Nothing
        If eStdType = CESEnum_StdType.StdType_Pop Then
            If CMControl.PopList(sStdName, oData, sDefVal) Then
                ' With no mapping, the first cell of the result goes into this row's Value, and
                ' the row is not checked here.
                If String.IsNullOrEmpty(sDefVal) Then
                    grd.Text(e.RowIndex, CESEnum_GrdCol.V1) = oData(0, 0)
                Else
                    ' A mapping such as "a->12,b->15" puts oData(0,0) into the row whose RtfId is
                    ' 12, and oData(1,0) into the row whose RtfId is 15. The part after "->" must
                    ' convert with CInt.
                    str = Split(sDefVal, ",")
                    lUBnd = UBound(str)
                    For j = 0 To lUBnd
                        str2 = Split(str(j), "->")
                        lCol = CInt(str2(1))
                        iRow2 = grd.FindRow(CESEnum_GrdCol.RtfId, lCol, 0)
                        ' Mapped ids with no matching row are skipped.
                        If iRow2 >= 0 Then
                            grd.Text(iRow2, CESEnum_GrdCol.V1) = oData(j, 0)
                            grd.Checked(iRow2) = True
                        End If
                    Next
                End If
            End If
        ElseIf eStdType = CESEnum_StdType.StdType_Tree Then
            sVal = ""
            If CMControl.PopTree(sStdName, sVal) Then
                grd.Text(e.RowIndex, CESEnum_GrdCol.V1) = sVal
                grd.Checked(e.RowIndex) = True
            End If
        End If
EB:
        Exit Sub
ER:
        EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        Resume EB
    End Sub


    ''' <summary>
    ''' Handler for the popup editor's clear event; it blanks the given cell.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal rowIndex As Integer, ByVal columnIndex As Integer)
        grd.Text(rowIndex, columnIndex) = ""
    End Sub
    ''' <summary>
    ''' The dialog closes with OK only when MakeDatas accepts the grid; otherwise it stays open.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            If Not MakeDatas() Then
                Exit Sub
            End If
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the result XML from checked rows and checks required fields. Returns False after
    ''' showing the collected messages, or sets m_sDatas and returns True.
    ''' </summary>
    Private Function MakeDatas() As Boolean
        Dim bMustHave As Boolean
        Dim i As Int32
        Dim oItemEl As System.Xml.XmlElement
        Dim bEmpty As Boolean
        Dim sTmp As String
        Dim sErr As String
        Dim sErr2 As String
        sTmp = ""
        sErr = ""
        sErr2 = ""
        ' Deep copy of the root taken before this pass, used to undo the Data elements appended
        ' below if validation fails.
        oItemEl = m_oRoot.Clone
        For i = 0 To grd.RowCount - 1
            ' Wrapping both sides in commas makes the match exact: with m_sFlds "3,12", Id 1
            ' searches ",1," in ",3,12," and is not required.
            bMustHave = InStr(1, "," + m_sFlds + ",", "," + grd.Text(i, CESEnum_GrdCol.RtfId) + ",") > 0
            bEmpty = True
            If grd.Checked(i) Then
                Dim oEl As System.Xml.XmlElement
                oEl = m_oXml.CreateElement("Data")
                With oEl
                    .SetAttribute("Id", grd.Text(i, CESEnum_GrdCol.RtfId))
                    .SetAttribute("v", grd.Text(i, CESEnum_GrdCol.V1))
                End With
                ' A checked row counts as empty only if its value is blank after trimming.
                ' Unchecked rows stay empty and are never written.
                bEmpty = Trim(grd.Text(i, CESEnum_GrdCol.V1)) = ""
                m_oRoot.AppendChild(oEl)
            End If
            If bEmpty Then
                ' Empty required rows are errors only when the caller asked for null checks. A
                ' row's prompt text, when it has one, replaces the Table.Field entry.
                If bMustHave AndAlso m_bCheckNull Then
                    If grd.Text(i, CESEnum_GrdCol.Prompt) <> "" Then
                        sErr2 += grd.Text(i, CESEnum_GrdCol.Prompt) + vbCrLf
                    Else
                        AppItemToList(grd.Text(i, CESEnum_GrdCol.TableName) + "." + grd.Text(i, CESEnum_GrdCol.ColName), sErr, ",", False)
                    End If
                End If
            End If
        Next
        If sErr <> "" Then
            sTmp = sTmp + ErrMsg(35316, sErr) + vbCrLf
        End If
        If sErr2 <> "" Then
            sTmp = sTmp + sErr2
        End If
        If sTmp <> "" Then
            ' Restores the pre-pass root so that pressing OK again does not duplicate Data
            ' elements.
            m_oRoot = oItemEl
            EchoMsg(sTmp)
            Return False
        End If
        ' With rows, the result looks like <Datas><Data Id="7" v="abc" /></Datas>; with no checked
        ' rows it is an empty string.
        If m_oRoot.HasChildNodes Then
            m_sDatas = m_oRoot.OuterXml
        Else
            m_sDatas = ""
        End If
        Return True
    End Function



End Class
End Namespace
