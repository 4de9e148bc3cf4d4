' A modal dialog for editing the indexes of one table. ShowAndReturn stores the table id and name,
' and Load then fills the grid layout, the table's fields, the index collection from m_oRepo and
' the combo. When the combo selection changes, GetIndexProp writes the controls back into the
' index named m_sName, and SetIndexProp then shows the newly chosen index. m_bMonitor is cleared
' while controls are filled in code, so those changes neither set m_bChange through ChangeStatus
' nor run the clustered or unique checks. OK writes back the shown index and passes the whole
' collection to m_oRepo.Save, including deleted indexes kept with IsDelete set.
Namespace FenvaVex
Friend Class frmAdm_ManageIndex
    Inherits BaseDialogForm
    ''' <summary>
    ''' These numbers are the column positions passed to grd, so they must keep the same order as
    ''' the AddCol calls in Load and match SetDropDown(3, ...) for OrderBy.
    ''' </summary>
    Private Enum grdCol '编辑格栅列定义
        ChkBox = 1
        Name = 2
        OrderBy = 3
        Id = 4
    End Enum
    '添加模块和实体时，这连个变量初始化
    Private m_iDtId As Int32
    Private m_sDtName As String
    '表的字段
    Private m_oDBFields As New ESDBFields
    ''' <summary>
    ''' Set only through ChangeStatus while m_bMonitor is True and cleared by SetIndexProp;
    ''' GetIndexProp writes nothing back unless it is True.
    ''' </summary>
    Private m_bChange As Boolean '记录索引属性的修改状态
    Private m_oIdxs As New ESDBIndexs
    Private m_oRepo As New ESDBIndexRepo '索引业务方法类
    ''' <summary>
    ''' Name of the index whose properties are in the controls. An empty value makes GetIndexProp
    ''' skip and stops SetIndexProp from returning early for a matching name.
    ''' </summary>
    Private m_sName As String
    ''' <summary>
    ''' While False, control changes made in code are not counted as edits, and the clustered and
    ''' unique handlers skip their checks.
    ''' </summary>
    Private m_bMonitor As Boolean
    ''' <summary>
    ''' Raised by cmdAdd and lowered by cmdDel. It can differ from m_oIdxs.Count, because deleted
    ''' indexes with a nonzero Id stay in the collection.
    ''' </summary>
    Private m_iCount As Int32 '当前索引的数目

    ''' <summary>
    ''' Labels loaded in Load and chosen between by SetType for txtType.
    ''' </summary>
    Private m_sIndex As String
    Private m_sUnique As String

    Private Sub cboIdx_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboIdx.SelectedIndexChanged

        ' Writes the old index back before SetIndexProp overwrites the controls. It is skipped
        ' when m_sName was cleared by an add or delete.
        If m_bMonitor And m_sName <> "" Then
            '保存选择下列表时源列表的属性
            '切换的时候不检查属性的有效性
            GetIndexProp()
        End If

        '取选择的列表的属性
        SetIndexProp(cboIdx.ItemData)
    End Sub

    ''' <summary>
    ''' Grid rows are the index's own fields first, in stored order and checked, followed by every
    ''' other table field except image, long-char and long-binary fields, unchecked and ascending.
    ''' </summary>
    Private Sub SetIndexProp(ByVal idxName As String) '显示索引的属性
        If idxName = "" Then Exit Sub

        If idxName = m_sName Then Exit Sub
        ' Monitoring is off for the whole fill, so setting the checkboxes and option buttons below
        ' runs only SetType in the option handler and does not mark a change.
        m_bMonitor = False
        '如果没有索引
        Dim iCol, iRow As Int32
        Dim oFld As CESType_IdxFld
        With m_oIdxs.Item(idxName)
            txtName.Text = .Name
            chkClustered.Checked = .IsClustered
            chkUnique.Checked = .IsUnique
            If .IsIndex Then _optIdx_1.Checked = True Else _optIdx_0.Checked = True '对索引1对约束0

            grd.RowCount = 0
            For iRow = 0 To .FldCount - 1
                oFld = .FldItem(iRow)
                grd.RowCount = grd.RowCount + 1
                ' Each row starts as a blank unchecked row and the cells are then filled in.
                grd.SetRow(grd.RowCount - 1, False, "", 0, "")

                grd.Text(grd.RowCount - 1, grdCol.Name) = oFld.FldName
                grd.Text(grd.RowCount - 1, grdCol.Id) = CStr(oFld.FldId)
                ' OrderBy is stored as an integer so that the combo cell matches the drop-down
                ' values 1 (ascending) and 2 (descending).
                grd.Rows(grd.RowCount - 1).Cells(grd.ColumnIndex(grdCol.OrderBy)).Value = CInt(oFld.OrderBy)
                grd.Text(grd.RowCount - 1, grdCol.ChkBox) = True
            Next

            '显示表的字段
            Dim oFldType As ESDBField
            ' Example: table fields A, B and C, where C is an image field, and an index on B. The
            ' rows become B checked, then A unchecked, and C gets no row.
            For iRow = 0 To m_oDBFields.Count - 1
                oFldType = m_oDBFields.Item(iRow)
                If oFldType.BaseType <> CESEnum_BaseType.cesImage And oFldType.BaseType <> CESEnum_BaseType.cesLongChar And oFldType.BaseType <> CESEnum_BaseType.cesLongBinary Then
                    ' FindRow looks up the Id column and returns a negative value when the field
                    ' already has no row; despite its name, iCol holds a row number.
                    iCol = grd.FindRow(grdCol.Id, oFldType.Id, 0)
                    If iCol < 0 Then
                        grd.RowCount = grd.RowCount + 1
                        grd.SetRow(grd.RowCount - 1, False, "", 0, "")
                        grd.Text(grd.RowCount - 1, grdCol.Name) = oFldType.Name
                        grd.Text(grd.RowCount - 1, grdCol.Id) = CStr(oFldType.Id)
                        grd.Rows(grd.RowCount - 1).Cells(grd.ColumnIndex(grdCol.OrderBy)).Value = 1
                    End If
                End If
            Next
        End With
        If grd.RowCount > 0 Then grd.SelectedRow(0)
        m_sName = idxName
        ' The change flag is cleared only after filling, and monitoring is turned back on last.
        m_bChange = False
        m_bMonitor = True
    End Sub

    ''' <summary>
    ''' Only checked rows become index fields, in grid order, so moving rows up or down changes the
    ''' key order. FldNo is the row position counting unchecked rows. Example: rows B checked, A
    ''' unchecked, D checked give B with FldNo 0 and D with FldNo 2.
    ''' </summary>
    Private Sub GetIndexProp()  '获取索引的属性
        If Not m_bChange Then Exit Sub
        '如果没有索引
        If m_sName = "" Then Exit Sub
        Dim iRow As Int32
        Dim oFld As CESType_IdxFld
        Dim oIdx2 As ESDBIndex
        Dim oIdx As ESDBIndex
        oIdx2 = m_oIdxs.Item(m_sName)
        oIdx = oIdx2
        With oIdx
            .Name = txtName.Text
            .IsClustered = chkClustered.Checked
            .IsUnique = chkUnique.Checked
            ' A non-unique index is always stored as 1 (index). A unique one is stored as 0 when
            ' _optIdx_0 (constraint) is chosen.
            .IsIndex = IIf(.IsUnique, IIf(_optIdx_0.Checked, 0, 1), 1)
            .ClearFld()
            For iRow = 0 To grd.RowCount - 1
                If CBool(grd.Text(iRow, grdCol.ChkBox)) Then
                    oFld = New CESType_IdxFld
                    With oFld
                        .FldId = CInt(grd.Text(iRow, grdCol.Id))
                        .FldName = (grd.Text(iRow, grdCol.Name))
                        .OrderBy = CInt(grd.Text(iRow, grdCol.OrderBy))
                        .FldNo = iRow
                    End With
                    .AddFld(oFld)
                End If
            Next
            oIdx.IsChange = True
        End With

        ' The entry is removed under the name it was shown with and added back after the name in
        ' txtName is applied.
        m_oIdxs.Remove(m_sName)
        m_oIdxs.Add(oIdx2)
    End Sub

    ''' <summary>
    ''' Turning clustered on fails when m_oIdxs.CheckClustered rejects the selected index. The box
    ''' is then unchecked with monitoring off, so this handler re-enters without acting, and the
    ''' GoTo skips ChangeStatus.
    ''' </summary>
    Private Sub chkClustered_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkClustered.CheckStateChanged
        Dim bMonitor As Boolean = m_bMonitor
        If m_bMonitor Then
            m_bMonitor = False
            If chkClustered.Checked Then
                '检查有没有已经使用了此索引的建立聚簇的索引
                Dim sName As String
                sName = cboIdx.ItemData
                If Not m_oIdxs.CheckClustered(sName) Then
                    ErrorControl.EchoMsg(ErrorControl.ErrMsg(43320, m_sDtName, sName), True, Me.Text)
                    chkClustered.Checked = False
                    GoTo ExitSub
                End If
            End If
            m_bMonitor = bMonitor
            ChangeStatus()
        End If
ExitSub:
        m_bMonitor = bMonitor
    End Sub
    Private Sub ChangeStatus()
        If Not m_bMonitor Then
            Exit Sub
        End If
        m_bChange = True
    End Sub
    ''' <summary>
    ''' Passes _optIdx_0 as sender so the option handler reruns its unique check and the type text
    ''' when that button is checked.
    ''' </summary>
    Private Sub chkUnique_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUnique.CheckStateChanged
        OptEnabled()
        optIdx_CheckedChanged(_optIdx_0, New System.EventArgs())
        ChangeStatus()
    End Sub
    ''' <summary>
    ''' Both option buttons can be used only when the unique box is enabled and checked.
    ''' </summary>
    Private Sub OptEnabled()
        _optIdx_0.Enabled = chkUnique.Enabled And chkUnique.Checked
        _optIdx_1.Enabled = _optIdx_0.Enabled
    End Sub
    ''' <summary>
    ''' The new index has a generated name, is marked IsChange and starts with the table's first
    ''' field ascending, so m_oDBFields must have at least one entry.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        '增加索引，增加索引 ...
        GetIndexProp()
        Dim oIdx As ESDBIndex
        Dim oDBField As CESType_IdxFld

        oIdx = New ESDBIndex
        m_iCount += 1
        Dim sName As String
        'Stack里的索引也加入到这里面,计算名字时一定要计算.
        sName = m_oIdxs.GetIdxName(m_sDtName)
        With oIdx
            .Name = sName
            .DtId = m_iDtId
            .DtName = m_sDtName
            .IsIndex = True
            .IsChange = True
        End With
        oDBField = New CESType_IdxFld
        With oDBField
            .FldId = m_oDBFields.Item(0).Id
            .FldName = m_oDBFields.Item(0).Name
            .OrderBy = CESEnum_OrdType.cesAsc
            .FldNo = 1
        End With
        oIdx.AddFld(oDBField)

        m_oIdxs.Add(oIdx)
        cmdOk.Enabled = True
        ' ChangeEnabled also empties the grid and txtType before SetIndexProp refills them.
        ChangeEnabled(True)

        ' Clearing m_sName stops SetIndexProp from returning early, and stops any selection change
        ' raised by the combo calls from writing the controls back a second time.
        m_sName = ""
        cboIdx.AddItem(sName, "", True)

        cboIdx.Text = sName
        SetIndexProp(sName)
    End Sub
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' An index with a nonzero Id is put back flagged IsDelete for Save to handle, and one with Id
    ''' 0 is simply dropped.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDel.Click
        '删除某个索引
        If cboIdx.Text = "" Then Exit Sub
        Dim oIdx As ESDBIndex
        oIdx = m_oIdxs.Item(cboIdx.ItemData)
        m_oIdxs.Remove(cboIdx.ItemData)
        If oIdx.Id <> 0 Then
            oIdx.IsDelete = True
            m_oIdxs.Add(oIdx)
        End If

        m_sName = ""
        cboIdx.Items.RemoveAt(cboIdx.SelectedIndex)
        m_iCount -= 1

        ChangeEnabled(m_iCount > 0)
        ChangeStatus()

        ' Selecting item 0 raises the selection handler, which shows that index. Because m_sName
        ' is empty, the deleted index is not written back.
        If cboIdx.Items.Count > 0 Then
            cboIdx.SelectedIndex = 0
        Else
            cboIdx.SelectedIndex = -1
        End If
    End Sub
    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        ' Moving a row changes the key order that GetIndexProp will store, so it counts as an
        ' edit.
        grd.DownRow(-1)
        BtnState()
        ChangeStatus()
    End Sub
    ''' <summary>
    ''' Up is disabled on the first row and down on the last row. Both are disabled when the grid is
    ''' empty.
    ''' </summary>
    Private Sub BtnState()

        If grd.RowCount = 0 Then
            cmdUp.Enabled = False
            cmdDown.Enabled = False
        Else
            If grd.CurrentRowIndex = 0 Then
                cmdUp.Enabled = False
            Else
                cmdUp.Enabled = True
            End If
            If grd.CurrentRowIndex = grd.RowCount - 1 Then '最后一个了
                cmdDown.Enabled = False
            Else
                cmdDown.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Besides enabling or disabling the controls, this clears the grid and the type text and
    ''' reruns the option handler to refresh them.
    ''' </summary>
    Private Sub ChangeEnabled(ByVal enabled_Renamed As Boolean)

        lblIdx.Enabled = enabled_Renamed
        cboIdx.Enabled = enabled_Renamed
        lblType.Enabled = enabled_Renamed
        txtType.Enabled = enabled_Renamed
        txtType.Text = ""
        lblName.Enabled = enabled_Renamed

        fraProp.Enabled = enabled_Renamed
        chkUnique.Enabled = enabled_Renamed
        chkClustered.Enabled = enabled_Renamed
        fraFld.Enabled = enabled_Renamed
        cmdUp.Enabled = enabled_Renamed
        cmdDown.Enabled = enabled_Renamed
        cmdDel.Enabled = enabled_Renamed

        grd.RowCount = 0
        OptEnabled()
        optIdx_CheckedChanged(_optIdx_0, New System.EventArgs())
    End Sub
    ''' <summary>
    ''' A failed Save is raised with the repository's error number, and the handler shows it and
    ''' leaves the dialog open for further edits.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        On Error GoTo Err_Renamed
        GetIndexProp()

        If Not m_oRepo.Save(m_oIdxs) Then
            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Exit Sub
Err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub
    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        grd.UpRow(-1)
        BtnState()
        ChangeStatus()
    End Sub
    ''' <summary>
    ''' Any failure here, including GetAll returning Nothing, shows the error and closes the dialog
    ''' with Cancel.
    ''' </summary>
    Private Sub frmAdm_ManageIndex_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        On Error GoTo Err_Renamed
        m_sIndex = ResourceControl.LoadResString("R43313", "索引")
        m_sUnique = ResourceControl.LoadResString("R43314", "唯一")
        '显示控件的名称
        With grd
            .ClearCols()
            .AddCol("", 60, Ocx11.MyGrid.CESEnum_GridColEditStyle.cesCheck, Ocx11.MyGrid.CESEnum_GridColDataType.cesString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R43315", "字段名"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.cesNone, Ocx11.MyGrid.CESEnum_GridColDataType.cesString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(ResourceControl.LoadResString("R43316", "顺序"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.cesCbo, Ocx11.MyGrid.CESEnum_GridColDataType.cesString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("fldId", 0, Ocx11.MyGrid.CESEnum_GridColEditStyle.cesNone, Ocx11.MyGrid.CESEnum_GridColDataType.cesString, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .RowCount = 0
        End With
        ' The values 1 and 2 are the OrderBy codes that SetIndexProp writes and GetIndexProp reads
        ' back with CInt.
        Dim colIdxOrderBy As New ArrayList
        colIdxOrderBy.Add(New Ocx11.CboItem(ResourceControl.LoadResString("R43317", "升序"), 1))
        colIdxOrderBy.Add(New Ocx11.CboItem(ResourceControl.LoadResString("R43318", "倒序"), 2))

        grd.SetDropDown(3, colIdxOrderBy)

        txtDBName.Text = m_sDtName

        '读出一个表的字段
        m_oDBFields = SimpleQry.GetSimpleFlds(m_iDtId)

        m_oRepo.Connect(g_newConnState, "", "")
        '在读索引之前应该先清空，也就是应该先检查有没有加入索引，未保存的索引
        m_oIdxs = m_oRepo.GetAll(m_iDtId, "")
        If m_oIdxs Is Nothing Then
            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        End If

        '显示所有的索引
        Dim i As Int32
        For i = 0 To m_oIdxs.Count - 1
            cboIdx.AddItem(m_oIdxs.Item(i).Name, "", True)
            ' Each loaded index is given the table name the dialog was opened with.
            m_oIdxs.Item(i).DtName = m_sDtName
        Next
        m_iCount = m_oIdxs.Count
        ChangeEnabled(m_iCount > 0)
        ' Selecting item 0 raises the selection handler, which shows the first index. m_sName is
        ' still empty, so nothing is written back.
        If cboIdx.Items.Count > 0 Then
            cboIdx.SelectedIndex = 0
        End If

        Exit Sub
Err_Renamed:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' The dialog must be opened through this method so that the table id and name are set before
    ''' Load reads them.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByVal dtId As Int32, ByVal dtName As String) As System.Windows.Forms.DialogResult
        m_iDtId = dtId
        m_sDtName = dtName
        ShowAndReturn = Me.ShowDialog()
    End Function
    Private Sub grd_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grd.CellValueChanged
        ChangeStatus()
    End Sub
    Private Sub grd_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grd.SelectionChanged
        BtnState()
    End Sub
    ''' <summary>
    ''' Acts only for the button that became checked. With monitoring on, choosing the constraint
    ''' option is undone when CheckUnique rejects the name, and the ChangeStatus call is then
    ''' skipped.
    ''' </summary>
    Private Sub optIdx_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optIdx_0.CheckedChanged, _optIdx_1.CheckedChanged
        '检查是否有相同的唯一索引正在使用
        If eventSender.Checked Then
            Dim bMonitor As Boolean = m_bMonitor
            If m_bMonitor Then
                m_bMonitor = False
                If _optIdx_0.Checked Then
                    If Not CheckUnique(txtName.Text) Then
                        _optIdx_1.Checked = True
                        SetType()
                        GoTo ExitSub
                    End If
                End If
                m_bMonitor = bMonitor
                ChangeStatus()
            End If
            SetType()
ExitSub:
            m_bMonitor = bMonitor
        End If
    End Sub

    Private Function CheckUnique(ByVal idxName As String) As Boolean
        On Error GoTo ErrorHandler
        Exit Function
ErrorHandler:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Function
    ''' <summary>
    ''' Example: with unique enabled and checked and _optIdx_0 selected, the text is m_sUnique. With
    ''' unique enabled but not checked, it is m_sIndex. With unique disabled, it is empty.
    ''' </summary>
    Private Sub SetType()
        txtType.Text = IIf(Not chkUnique.Enabled, "", IIf(_optIdx_0.Enabled And _optIdx_0.Checked, m_sUnique, m_sIndex))
    End Sub

End Class
End Namespace
