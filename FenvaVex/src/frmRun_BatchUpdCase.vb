' Shows a dialog that lists, for every table passed in, each field that has a value standard and
' is neither identity nor virtual, so the user can enter new values and tick the rows to apply.
' ShowAndReturn stores the tables and opens the dialog. Load builds the grid columns and fills the
' rows. While the value cell is edited, EditingControlShowing places a dropdown, pop-up or date
' editor in the cell, kept in a member field, and CellEndEdit copies its value back and removes
' it. OK runs MakeDatas, and ShowAndReturn passes that dictionary to the caller only when the
' result is OK.
Imports Ocx11

Namespace FenvaVex
Friend Class frmRun_BatchUpdCase
    Inherits BaseDialogForm
    ''' <summary>
    ''' Grid column indexes; the values must follow the order of the AddCol calls in InitGrdHead and
    ''' the argument order of SetRow in InitCol, and numbering begins at 1, not 0.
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
        StdFill = 9
        SysVar = 10
        Prompt = 11
    End Enum
    ''' <summary>
    ''' Set by ShowAndReturn before ShowDialog, because the Load handler reads it in InitCol.
    ''' </summary>
    Private m_oTabs As ESRtTables
    Private m_sRtId As String
    ''' <summary>
    ''' Built by MakeDatas: key is the field id from the RtfId column, value is the text in the
    ''' value column.
    ''' </summary>
    Private m_oDatas As Dictionary(Of Integer, String)
    '数据选择
    Private m_oFld As System.Windows.Forms.DataGridViewComboBoxEditingControl
    Private m_oButSel As DataGridViewPopButtonEditingControl
    Private m_oButDate As DataGridViewCalendarEditingControl

    ''' <summary>
    ''' datas is left untouched unless the dialog closes with OK.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal rtts As ESRtTables, ByVal rtId As String, ByRef datas As Dictionary(Of Integer, String)) As DialogResult
        '参数传递进行来，留作后面的处理
        m_oTabs = rtts
        m_sRtId = rtId

        ShowAndReturn = Me.ShowDialog()
        If ShowAndReturn = System.Windows.Forms.DialogResult.OK Then
            datas = m_oDatas
        End If

    End Function

    ''' <summary>
    ''' 初始化布局
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitGrdHead()

        ' Columns RtfId through SysVar have width 0, so they carry per-row data without showing
        ' it; only the value column is given an edit box.
        With grd
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R27509", "表名"), 100) '表名
            .AddCol(ResourceControl.LoadResString("R27510", "字段名"), 100) '字段名
            .AddCol(ResourceControl.LoadResString("R35301", "值"), 150, MyGrid.CESEnum_GridColEditStyle.Editbox) '值
            .AddCol("", 0) 'RtfId
            .AddCol("", 0) 'DataType
            .AddCol("", 0) 'StdType
            .AddCol("", 0) 'StdId
            .AddCol("", 0) 'StdName
            .AddCol("", 0) '列表填充值
            .AddCol("", 0) '是否含系统变量
            .AddCol(ResourceControl.LoadResString("R21304", "必填提示"), 100) '必填提示
            .RowCount = 0
        End With
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        ' Cancel leaves m_oDatas unread, so the caller's dictionary is unchanged.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmRun_BatchUpdCase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The columns must exist before InitCol calls SetRow.
        InitGrdHead()
        InitCol()
    End Sub

    ''' <summary>
    ''' 加载字段
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitCol()
        Try
            Dim stdDrop As ESStdDropdown
            Dim stdre As ESStdDropdownRepo
            Dim stdu As New ESFillStds()
            Dim oupd As Dictionary(Of String, Object)
            Dim uBound As Integer
            Dim iBaseType As Integer
            Dim sDefVal As String
            Dim sListFill As String
            Dim UserInfoKey As String
            Dim sPrompt As String
            Dim fld As ESRtField

            ' oupd caches the current user's info and stdu caches the user standards, so each is
            ' loaded at most once, on the first user-standard field; the single repository
            ' connection serves every dropdown lookup.
            oupd = New Dictionary(Of String, Object)
            stdDrop = New ESStdDropdown
            stdre = New ESStdDropdownRepo
            stdre.Connect(g_newConnState, "", "")

            For Each tb As ESRtTable In m_oTabs
                ' uBound is only the field index inside the current table.
                For uBound = 0 To tb.Fields.Count - 1
                    fld = tb.Fields.Item(uBound)
                    sDefVal = ""
                    sListFill = ""

                    iBaseType = 0
                    ' Identity, virtual and no-standard fields are skipped, so they get no grid
                    ' row.
                    If fld.IsIdentity Then
                        Continue For
                    End If
                    If fld.IsVirtual Then
                        Continue For
                    End If
                    If fld.StdType = CESEnum_StdType.NoStd Then  '没有标准
                        Continue For
                    Else
                        ' The row is added before the lookup; if a dropdown standard cannot be
                        ' found, the error is shown and loading stops for all remaining fields and
                        ' tables.
                        grd.RowCount = grd.RowCount + 1
                        If fld.StdType = CESEnum_StdType.StdDropdown Then
                            ' Here the dropdown is fetched only to confirm it exists; its items
                            ' are loaded later by GetList.
                            stdDrop = stdre.GetOne(fld.StdId)
                            If stdDrop Is Nothing Then
                                ErrorControl.EchoError(stdre.ErrNumber, stdre.ErrDescription, "", True, 0)
                                Exit Sub
                            End If
                        ElseIf fld.StdType = CESEnum_StdType.StdUser Then '人员信息
                            If stdu.Count = 0 Then
                                stdu = SimpleQry.GetFillStds(CESEnum_StdType.StdUser, False, 0, "", "")
                            End If
                            If oupd.Count = 0 Then
                                g_oEMnew.getUserInfo(oupd, goUser.Id, True)
                            End If
                            ' The default value is the current user's info item whose key comes
                            ' from the standard's BuiltInId, and iBaseType 1 marks the row as a
                            ' system variable in the SysVar column.
                            UserInfoKey = g_oEMnew.getUserInfoKey(stdu.ItemById(fld.StdId).BuiltInId)
                            sDefVal = CStr(oupd(UserInfoKey))
                            iBaseType = 1
                        ElseIf fld.StdType = CESEnum_StdType.LvStd Then
                            ' Only list standards carry a fill string; CmdPop_click uses it to
                            ' spread one pick over several rows.
                            sListFill = fld.ListFill
                        End If
                        sPrompt = fld.Prompt
                        ' A required field with no prompt still gets default text, because
                        ' MakeDatas treats a non-empty Prompt column as the mark of a required
                        ' field.
                        If fld.NotNull Then
                            If String.IsNullOrEmpty(sPrompt) Then
                                sPrompt = ResourceControl.LoadResString("R35966", "必填")
                            End If
                        End If

                        ' The alias wins when it is non-empty, otherwise the name is used; the
                        ' arguments follow the column order of CESEnum_GrdCol.
                        grd.SetRow(grd.RowCount - 1, CStr(IIf(tb.Alias <> "", tb.Alias, tb.Name)),
                                   CStr(IIf(fld.Alias <> "", fld.Alias, fld.Name)), sDefVal, fld.Id, CInt(fld.BaseType), CInt(fld.StdType), fld.StdId, fld.StdName, sListFill, iBaseType, sPrompt)
                        If iBaseType > 0 Then
                            ' User-info rows are locked, so the Show methods exit early on them
                            ' and the cell keeps its default value.
                            grd.CellReadonly(grd.RowCount - 1, CESEnum_GrdCol.V1) = True '锁定人员选择行的只读
                        End If
                    End If
                Next
            Next
            Exit Sub
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, "", True, 0)
        End Try
    End Sub

    Private Sub grd_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellEndEdit
        Dim iRow As Integer
        Dim oStdType As CESEnum_StdType
        Dim IsSys As Integer

        ' Edits in column 0 are ignored.
        If e.ColumnIndex = 0 Then
            Exit Sub
        End If
        iRow = grd.CurrentCell.RowIndex

        ' Rows with a system variable skip every editor write-back but can still be ticked by the
        ' check below.
        IsSys = grd.Text(grd.CurrentCell.RowIndex, CESEnum_GrdCol.SysVar)
        If IsSys = 0 Then '没有系统变量
            oStdType = grd.Text(grd.CurrentCell.RowIndex, CESEnum_GrdCol.StdType)

            If oStdType = CESEnum_StdType.StdDropdown Then '下拉框HTMLSelect
                ShowDropDownEnd(sender, e)
            ElseIf oStdType = CESEnum_StdType.LvStd Or oStdType = CESEnum_StdType.TreeStd Then '选择列表
                ShowPopEnd()
            Else
                ' The checkbox state is read before ShowDateEnd sets m_oButDate to Nothing; an
                ' unticked date box means no date, so the value ShowDateEnd wrote is then cleared.
                If grd.Text(iRow, CESEnum_GrdCol.DataType) = CESEnum_BaseDataType.ESDate Then '日期控件  
                    txtData.Text = grd.Text(iRow, CESEnum_GrdCol.V1)
                    Dim blDate = True
                    If Not m_oButDate Is Nothing Then
                        blDate = m_oButDate.Checked
                    End If
                    ShowDateEnd()
                    If blDate = False Then
                        grd.Text(iRow, CESEnum_GrdCol.V1) = ""
                    End If
                Else
                    txtData.Text = grd.Text(iRow, CESEnum_GrdCol.V1)
                End If
            End If
        End If
        ' Any non-empty value ticks the row; clearing a value does not untick it.
        If Not String.IsNullOrEmpty(grd.Text(iRow, CESEnum_GrdCol.V1)) Then
            grd.Checked(grd.CurrentRowIndex) = True '自动勾选
        End If
    End Sub

    Private Sub grd_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grd.EditingControlShowing
        On Error GoTo err_

        ' The helper controls are hidden again each time an editor opens.
        txtData.Visible = False
        cmdDate.Visible = False
        cmdPop.Visible = False
        cmdClear.Visible = False

        Dim iRow As Integer
        Dim iCol As Integer
        iRow = grd.CurrentCell.RowIndex
        iCol = grd.CurrentCell.ColumnIndex

        If iRow < 0 Then
            Exit Sub
        End If
        If grd.RowCount = 0 Then
            Exit Sub
        End If
        ' Rows with no column name get no custom editor.
        If grd.Text(iRow, CESEnum_GrdCol.ColName) = "" Then
            Exit Sub
        End If

        ' Only the value column gets a special editor; other columns keep the grid's default
        ' editor.
        If iCol = CESEnum_GrdCol.V1 Then
            Dim oStdType As CESEnum_StdType
            Dim IsSys As Integer

            IsSys = grd.Text(iRow, CESEnum_GrdCol.SysVar)

            If IsSys = 0 Then '没有系统变量 
                oStdType = grd.Text(iRow, CESEnum_GrdCol.StdType)
                If oStdType = CESEnum_StdType.StdDropdown Then '下拉框
                    ShowDropDown(sender, e)
                ElseIf oStdType = CESEnum_StdType.LvStd Or oStdType = CESEnum_StdType.TreeStd Then '选择列表，新增树形选择
                    ShowPop(sender, e)
                Else
                    If grd.Text(iRow, CESEnum_GrdCol.DataType) = CESEnum_BaseDataType.ESDate Then '日期控件
                        txtData.Text = grd.Text(iRow, CESEnum_GrdCol.V1)
                        ShowDate(sender, e)
                    End If
                End If
            End If
        End If
        Exit Sub
err_:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)

    End Sub


    ''' <summary>
    ''' The panel that holds the grid's TextBox is emptied, the combo box is added on top, and the
    ''' TextBox is put back behind it, so the grid's own editing control still exists.
    ''' </summary>
    Private Sub ShowDropDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim tc As System.Windows.Forms.TextBox
        Dim pn As System.Windows.Forms.Panel
        Dim iCol As Integer

        If grd.CurrentCell.ReadOnly Then
            Exit Sub
        End If
        iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)

        tc = e.Control
        pn = tc.Parent
        pn.Controls.Clear()
        pn.Dock = DockStyle.Fill

        m_oFld = New DataGridViewComboBoxEditingControl
        pn.Controls.Add(m_oFld)
        m_oFld.DropDownStyle = ComboBoxStyle.DropDownList
        m_oFld.EditingControlDataGridView = sender
        ' The list is loaded for the current row from the dropdown standard id stored in its StdId
        ' column.
        m_oFld.DataSource = GetList(grd.CurrentRowIndex, iCol - 1)
        m_oFld.DisplayMember = "text"
        m_oFld.ValueMember = "item"
        ' Preselects the item that matches the cell's current text.
        m_oFld.Text = tc.Text
        m_oFld.Dock = DockStyle.Fill
        m_oFld.BringToFront()

        pn.Controls.Add(tc)
        tc.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Copies the combo text into the cell and detaches the combo from the panel, so a later
    ''' CellEndEdit does not reuse it.
    ''' </summary>
    Private Sub ShowDropDownEnd(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Dim iCol As Integer
        If m_oFld Is Nothing Then
            Exit Sub
        End If
        iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
        grd.Text(grd.CurrentRowIndex, iCol) = m_oFld.Text
        Dim pn As System.Windows.Forms.Panel
        pn = m_oFld.Parent
        pn.Controls.Remove(m_oFld)
        m_oFld = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' Opens its own connection, loads the dropdown definition named by the row's StdId, runs its
    ''' query, and uses the first field of each record as one item. For example, 3 records give 4
    ''' items, because a blank item comes first. The Err.Raise calls pass the error up to the
    ''' handler in grd_EditingControlShowing.
    ''' </summary>
    Private Function GetList(ByVal rowIndex As Integer, ByVal columnIndex As Integer) As ArrayList
        Dim stdDrop As New ESStdDropdown
        Dim stdre As New ESStdDropdownRepo
        Dim oRecordSet As CLDBCommon.IESRecordset

        stdre.Connect(g_newConnState, "", "")
        stdDrop = stdre.GetOne(grd.Text(rowIndex, CESEnum_GrdCol.StdId))
        If stdDrop Is Nothing Then
            Err.Raise(stdre.ErrNumber, , stdre.ErrDescription)
        End If

        oRecordSet = stdre.Execute(stdDrop)
        ' Any non-zero error number counts as true here.
        If stdDrop.ErrNumber Then
            Err.Raise(stdDrop.ErrNumber, , stdDrop.ErrDescription)
        End If

        GetList = New ArrayList
        ' If the cell ends up holding this single space, grd_CellEndEdit still ticks the row,
        ' while MakeDatas trims the value and treats it as empty.
        GetList.Add(New Ocx11.CboItem(" ")) '默认为空行

        Dim i As Integer
        For i = 0 To oRecordSet.rowCount - 1
            GetList.Add(New Ocx11.CboItem(CStr(oRecordSet.fields(0))))
            oRecordSet.MoveNext()
        Next
    End Function

    ''' <summary>
    ''' Builds the same panel layout as ShowDropDown, but with a pop-button editor whose Popup event
    ''' opens the list or tree chooser and whose popClear event empties the cell; the handlers are
    ''' attached to each new instance.
    ''' </summary>
    Private Sub ShowPop(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim tc As TextBox
        Dim pn As Panel
        Dim columnIndex As Integer

        If grd.CurrentCell.ReadOnly Then
            Exit Sub
        End If

        columnIndex = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)
        tc = e.Control
        pn = tc.Parent

        pn.Controls.Clear()
        pn.Dock = DockStyle.Fill

        m_oButSel = New DataGridViewPopButtonEditingControl
        m_oButSel.EditingControlFormattedValue = tc.Text
        pn.Controls.Add(m_oButSel)
        m_oButSel.EditingControlDataGridView = sender
        AddHandler m_oButSel.Popup, AddressOf CmdPop_click
        AddHandler m_oButSel.popClear, AddressOf cmdClear_Click
        m_oButSel.Dock = DockStyle.Fill
        m_oButSel.BringToFront()
        pn.Controls.Add(tc)
        tc.Dock = DockStyle.Fill
    End Sub

    Private Sub ShowPopEnd()
        Dim iCol As Integer
        Dim pn As Panel
        If m_oButSel Is Nothing Then
            Exit Sub
        End If
        iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)

        ' Writes the editor's formatted text back before the editor is removed and disposed.
        grd.Text(grd.CurrentRowIndex, iCol) = m_oButSel.EditingControlFormattedValue

        pn = m_oButSel.Parent
        pn.Controls.Remove(m_oButSel)
        m_oButSel.Dispose()
        m_oButSel = Nothing
        Exit Sub
    End Sub

    ''' <summary>
    ''' The checkbox lets the user mark the cell as having no date; an existing value is loaded only
    ''' when the cell is non-empty.
    ''' </summary>
    Private Sub ShowDate(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
        Dim tc As TextBox
        Dim pn As Panel
        Dim columnIndex As Integer
        Try
            If grd.CurrentCell.ReadOnly Then
                Exit Sub
            End If
            columnIndex = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)

            tc = e.Control
            pn = tc.Parent

            pn.Controls.Clear()
            pn.Dock = DockStyle.Fill

            m_oButDate = New DataGridViewCalendarEditingControl
            m_oButDate.ShowCheckBox = True
            pn.Controls.Add(m_oButDate)
            m_oButDate.EditingControlDataGridView = sender
            If grd.Text(grd.CurrentRowIndex, columnIndex) <> "" Then
                m_oButDate.EditingControlFormattedValue = grd.Text(grd.CurrentRowIndex, columnIndex)
            End If
            m_oButDate.Dock = DockStyle.Fill
            m_oButDate.BringToFront()
            pn.Controls.Add(tc)
            tc.Dock = DockStyle.Fill
            Exit Sub
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the formatted date back and detaches the calendar; grd_CellEndEdit decides afterwards
    ''' whether to blank it.
    ''' </summary>
    Private Sub ShowDateEnd()
        Dim iCol As Integer
        Dim pn As Panel
        Try
            If m_oButDate Is Nothing Then
                Exit Sub
            End If
            iCol = grd.RealColumnIndex(grd.CurrentCell.ColumnIndex)

            grd.Text(grd.CurrentRowIndex, iCol) = m_oButDate.EditingControlFormattedValue

            pn = m_oButDate.Parent
            pn.Controls.Remove(m_oButDate)
            m_oButDate = Nothing
            Exit Sub
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, "", True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' 选择列表
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CmdPop_click(ByVal sender As Object, ByVal e As BtnPopupEventArgs)
        ' The standard is identified by the text in the StdName column. The fill string holds
        ' comma-separated items of the form name->number, and each number is matched against the
        ' RtfId column. For example, "A->12,B->15" puts stdVal(0,0) in the row with id 12 and
        ' stdVal(1,0) in the row with id 15, and ids not found are skipped. Because these writes
        ' bypass CellEndEdit, the rows are ticked here.
        On Error GoTo err_

        Dim fillstr As String '格式组件1->序号1,组件1->序号2,组件3->序号1组件4->序号1  组件1->序号2
        Dim oStdType As CESEnum_StdType   '标准类型：人员、选择列表、下拉框等

        Dim sStdId As String
        Dim res2() As String
        Dim res3() As String '选择的多个值
        Dim stdVal(,) As String '选择列表返回
        Dim I As Integer
        Dim uBound2 As Integer
        Dim uBound1 As Integer
        Dim Index As Integer
        Dim index2 As Integer

        oStdType = grd.Text(e.RowIndex, CESEnum_GrdCol.StdType) '标准类型
        sStdId = grd.Text(e.RowIndex, CESEnum_GrdCol.StdName)

        fillstr = grd.Text(e.RowIndex, CESEnum_GrdCol.StdFill)
        stdVal = Nothing

        If oStdType = CESEnum_StdType.LvStd Then '（选择列表类型）列表
            If CMControl.PopList(sStdId, stdVal, fillstr) Then
                If String.IsNullOrEmpty(fillstr) Then
                    ' With no fill string, the first returned value goes to the clicked row.
                    grd.Text(e.RowIndex, CESEnum_GrdCol.V1) = stdVal(0, 0)
                Else
                    '一个控件的多个填值
                    res3 = Split(fillstr, ",")
                    uBound1 = UBound(res3)
                    For I = 0 To uBound1
                        res2 = Split(res3(I), "->") '拆分控件名称和序列
                        ' An item without "->" or with a non-numeric part raises an error, which
                        ' err_ shows before leaving through exit_.
                        index2 = CInt(res2(1))
                        Index = grd.FindRow(CESEnum_GrdCol.RtfId, index2, 0)
                        If Index > -1 Then '找到行
                            grd.Text(Index, CESEnum_GrdCol.V1) = stdVal(I, 0)
                            grd.Checked(Index) = True '自动勾选
                        End If
                    Next
                End If
            End If
        ElseIf oStdType = CESEnum_StdType.TreeStd Then '（选择列表类型）树形标准
            Dim sVal As String = ""
            ' A tree choice fills and ticks only the clicked row.
            If CMControl.PopTree(sStdId, sVal) Then
                grd.Text(e.RowIndex, CESEnum_GrdCol.V1) = sVal
                grd.Checked(e.RowIndex) = True '自动勾选
            End If
        End If
exit_:
        Exit Sub
err_:
        ErrorControl.EchoError(Err.Number, Err.Description, Err.Source, True, 0)
        Resume exit_
    End Sub

    ''' <summary>
    ''' 清空
    ''' </summary>
    ''' <param name="rowIndex"></param>
    ''' <param name="columnIndex"></param>
    ''' <remarks></remarks>
    Private Sub cmdClear_Click(ByVal rowIndex As Integer, ByVal columnIndex As Integer)
        ' Only the given cell is emptied; its tick stays.
        grd.Text(rowIndex, columnIndex) = ""
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        Try
            ' When MakeDatas returns False, the dialog stays open so the user can correct the
            ' rows.
            If MakeDatas() = False Then
                Exit Sub
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try
    End Sub

    ''' <summary>
    ''' 生成返回值
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MakeDatas() As Boolean
        ' Rebuilt on each OK press. Only ticked rows are included, and the RtfId text is converted
        ' to the Integer key, so two ticked rows with the same id make Add throw, and cmdOk_Click
        ' shows that error.
        m_oDatas = New Dictionary(Of Integer, String)
        Dim I As Integer
        Dim isNull As Boolean
        Dim sMsg As String = ""

        For I = 0 To grd.RowCount - 1
            If grd.Checked(I) = True Then
                m_oDatas.Add(grd.Text(I, CESEnum_GrdCol.RtfId), grd.Text(I, CESEnum_GrdCol.V1))
                ' A ticked row whose trimmed value is empty and whose Prompt column is non-empty
                ' is listed as "Table.Column" in sMsg.
                isNull = (Trim(grd.Text(I, CESEnum_GrdCol.V1)) = "")
                If isNull AndAlso Not grd.Text(I, CESEnum_GrdCol.Prompt) = "" Then
                    PubFunc.AppItemToList(grd.Text(I, CESEnum_GrdCol.TableName) & "." & grd.Text(I, CESEnum_GrdCol.ColName), sMsg, ",", False)
                End If
            End If
        Next

        ' The check for no ticked rows comes before the required-value check; either failure keeps
        ' the dialog open.
        If m_oDatas.Count = 0 Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R32508", "请勾选要修改的字段"))
            Return False
        End If

        If Not String.IsNullOrEmpty(sMsg) Then
            ErrorControl.EchoError(-1, ErrorControl.ErrMsg(35316, sMsg), "", True, 0)
            Return False
        End If

        Return True
    End Function
End Class
End Namespace
