' Fills the table-design dialog's controls from an ESRtTable: the group grid and its drop-downs,
' the three sort-order combo pairs, and the field grid's column layout and data-type list.
' SetForm_initTabGrp defines the group grid's columns and drop-downs before SetForm_TabGrp fills
' its rows. SetForm_InitTabOrd merges the table's SysFldOrd string into the shared m_arrOrdNo and
' m_arrOrdType slots before selecting combo entries. FldProp opens the field property dialog,
' writes the edited field back into its grid row, rebuilds the order and group lists after a
' rename, and raises the form's change flags. The two row lookups find grid rows by a hidden id
' column.
Option Strict Off
Option Explicit On

Imports ESCore11
Imports Ocx11

Namespace FenvaVex
Partial Friend Class frmDgn_Tables
    Inherits BaseDialogForm

    '当修改了表的顺序信息，需要重新排列表，需要标识

    Private Sub SetForm_TabGrp(ByRef t As ESRtTable)
        ' Each field's GrpNo is its 1-based group row, and the grid grows to the highest GrpNo
        ' seen. GrpNo 3 alone gives three rows with only the third filled. If two fields share a
        ' GrpNo, the later field stays in that row.
        Dim lngLast As Integer
        Dim i As Integer
        Dim f As ESRtField

        With grdGrp
            .RowCount = 0
            lngLast = t.Fields.Count - 1
            For i = 0 To lngLast
                f = t.Fields.Item(i)
                If f.GrpNo > 0 Then
                    If .RowCount < f.GrpNo Then .RowCount = f.GrpNo
                    .SetRow(f.GrpNo - 1, New Object() {f.Id, CInt(f.GrpOrdType)})
                End If
                f = Nothing
            Next
            ' With no grouped field, one row of field 0 and sort type 1 is shown, matching the
            ' blank field item and the first sort item built in SetForm_initTabGrp.
            If .RowCount = 0 Then
                .RowCount = 1
                .SetRow(0, New Object() {0, 1})
            End If
        End With

        AdjustBtnState()
    End Sub

    '填充表的Ord设置grdOrd
    Private Sub SetForm_InitTabOrd(ByRef t As ESRtTable)
        ' Each of the three combo pairs is one order slot. Its list holds a blank item (value 0),
        ' every non-virtual field by Id, then three system items valued -1, -2 and -3. A slot
        ' whose m_arrOrdNo equals an item's value selects that item and sets its type combo to
        ' m_arrOrdType.
        Dim i As Integer
        Dim j As Integer
        Dim f As ESRtField

        Dim lngLast_basefld As Integer

        Dim cbos() As MyNoEditCbo
        Dim types() As MyNoEditCbo

        Dim arrFldTypes() As String
        Dim strFldTypes As String
        Dim arr As String()

        ' InitCbo_Ord runs first, so the SysFldOrd step below only overwrites the slots it names.
        Call InitCbo_Ord()

        lngLast_basefld = t.Fields.Count
        cbos = New MyNoEditCbo() {_cboOrdNo_1, _cboOrdNo_2, _cboOrdNo_3}
        types = New MyNoEditCbo() {_cboOrdType_1, _cboOrdType_2, _cboOrdType_3}

        If Not String.IsNullOrEmpty(t.SysFldOrd) Then
            ' SysFldOrd holds comma-separated slot:type:name entries with 1-based slot and type,
            ' and each entry needs all three parts. For example, "2:1:FillDate" sets m_arrOrdNo(1)
            ' to -1 and m_arrOrdType(1) to 0. The name is matched case-insensitively, and the type
            ' is stored even when the name is none of the three.
            arr = t.SysFldOrd.Split(CChar(","))
            For Each strFldTypes In arr
                arrFldTypes = strFldTypes.Split(CChar(":"))
                If arrFldTypes(2).ToLower = "filldate" Then
                    m_arrOrdNo(arrFldTypes(0) - 1) = -1
                ElseIf arrFldTypes(2).ToLower = "lstfilldate" Then
                    m_arrOrdNo(arrFldTypes(0) - 1) = -2
                ElseIf arrFldTypes(2).ToLower = "printtime" Then
                    m_arrOrdNo(arrFldTypes(0) - 1) = -3
                End If
                m_arrOrdType(arrFldTypes(0) - 1) = CInt(arrFldTypes(1) - 1)
            Next
        End If

        For i = 0 To UBound(cbos)
            cbos(i).Items.Clear()
            '加入一个空位
            cbos(i).Items.Add(New CboItem(" ", 0))

            For j = 1 To lngLast_basefld
                f = t.Fields.Item(j - 1)
                ' Virtual fields are left out of the list, so they cannot be picked as a sort key.
                If f.IsVirtual Then Continue For
                cbos(i).Items.Add(New CboItem(f.Name, f.Id))
                If m_arrOrdNo(i) = f.Id Then
                    cbos(i).SelectedIndex = cbos(i).Items.Count - 1
                    types(i).SelectedIndex = m_arrOrdType(i)
                End If
                f = Nothing
            Next

            '添加系统字段
            cbos(i).Items.Add(New CboItem(LoadResString("R5412", "填报时间"), -1))
            If m_arrOrdNo(i) = -1 Then
                cbos(i).SelectedIndex = cbos(i).Items.Count - 1
                types(i).SelectedIndex = m_arrOrdType(i)
            End If
            cbos(i).Items.Add(New CboItem(LoadResString("R5424", "最后修改时间"), -2))
            If m_arrOrdNo(i) = -2 Then
                cbos(i).SelectedIndex = cbos(i).Items.Count - 1
                types(i).SelectedIndex = m_arrOrdType(i)
            End If
            cbos(i).Items.Add(New CboItem(LoadResString("R5423", "打印时间"), -3))
            If m_arrOrdNo(i) = -3 Then
                cbos(i).SelectedIndex = cbos(i).Items.Count - 1
                types(i).SelectedIndex = m_arrOrdType(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the group grid's two columns: a field drop-down of a blank item (0) plus every
    ''' non-virtual field, and a sort drop-down of ascending 1 and descending 2. It then fills the
    ''' rows through SetForm_TabGrp, which needs these columns in place.
    ''' </summary>
    Private Sub SetForm_initTabGrp(ByRef t As ESRtTable)
        Dim i As Integer
        Dim f As ESRtField
        Dim lngLast_basefld As Integer

        Dim arrGrps As ArrayList
        Dim arrTypes As ArrayList

        arrGrps = New ArrayList
        arrGrps.Add(New CboItem("", 0))

        lngLast_basefld = t.Fields.Count
        For i = 0 To lngLast_basefld - 1
            f = t.Fields.Item(i)
            If f.IsVirtual Then Continue For
            arrGrps.Add(New CboItem(f.Name, f.Id))
            f = Nothing
        Next

        '排序依据结构
        arrTypes = New ArrayList
        arrTypes.Add(New CboItem(LoadResString("R35960", "升序"), 1))
        arrTypes.Add(New CboItem(LoadResString("R35961", "降序"), 2))

        With grdGrp
            .ClearCols()
            .AddCol(LoadResString("R21306", "分组字段"), 100, MyGrid.CESEnum_GridColEditStyle.cboList)
            .AddCol(LoadResString("R21307", "排序"), 100, MyGrid.CESEnum_GridColEditStyle.cboList)

            ' Drop-down column numbers here count from 1, matching the two columns just added.
            .SetDropDown(1, arrGrps)
            .SetDropDown(2, arrTypes)
        End With

        Call SetForm_TabGrp(t)
    End Sub

    ''' <summary>
    ''' Column 10 of grdTable holds the table id. If the current row already has the id, nothing
    ''' changes; otherwise the first matching row is selected, and the selection stays as it is when
    ''' none match.
    ''' </summary>
    Private Sub SetRow_GrdTabById(ByVal id As Integer)
        Dim i As Integer
        i = grdTable.CurrentRowIndex
        If grdTable.Text(i, 10) = id Then Exit Sub
        For i = 0 To grdTable.RowCount - 1
            If grdTable.Text(i, 10) = id Then
                grdTable.SelectedRow(i)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same lookup on grdFld, where column 17, counted from 1 in InitGrdFld's order, is the hidden
    ''' id column.
    ''' </summary>
    Private Sub SetRow_GrdFldById(ByVal id As Integer)
        Dim i As Integer
        i = grdFld.CurrentRowIndex
        If grdFld.Text(i, 17) = id Then Exit Sub
        For i = 0 To grdFld.RowCount - 1
            If grdFld.Text(i, 17) = id Then
                grdFld.SelectedRow(i)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Column positions are the same for every table, so fixed indexes such as 17 and drop-down 4
    ''' stay valid. Table kind only changes widths and edit styles, and width 0 hides a column.
    ''' </summary>
    Private Sub InitGrdFld(ByRef t As ESRtTable)
        With Me.grdFld
            .ClearCols()
            .AddCol(LoadResString("R35962"), 60, MyGrid.CESEnum_GridColEditStyle.chkBox)
            '如果是级联表，不可更改
            .AddCol(LoadResString("R35963"), 100, IIf(t.InLinkServer, MyGrid.CESEnum_GridColEditStyle.Label, MyGrid.CESEnum_GridColEditStyle.txtNormalTrimRequired))
            .AddCol(LoadResString("R35964"), 60, MyGrid.CESEnum_GridColEditStyle.txtNormalTrimRequired)
            ' Two columns share the R35965 header. The 120-wide one is an editable type drop-down
            ' for ordinary tables and a read-only label for linked-server tables; the other is
            ' hidden.
            If Not t.InLinkServer Then
                '非级联表，物理名可编辑
                .AddCol(LoadResString("R35965"), 120, MyGrid.CESEnum_GridColEditStyle.cboList)
                .AddCol(LoadResString("R35965"), 0, MyGrid.CESEnum_GridColEditStyle.Label)
            Else
                '级联表，物理名不可编辑
                .AddCol(LoadResString("R35965"), 0, MyGrid.CESEnum_GridColEditStyle.Label)
                .AddCol(LoadResString("R35965"), 120, MyGrid.CESEnum_GridColEditStyle.Label)
            End If
            .AddCol(LoadResString("R35966"), 60, MyGrid.CESEnum_GridColEditStyle.chkBox)
            .AddCol(LoadResString("R35967"), 90, MyGrid.CESEnum_GridColEditStyle.chkBox)
            .AddCol(LoadResString("R35968"), 60, MyGrid.CESEnum_GridColEditStyle.chkBox)
            .AddCol(LoadResString("R35969"), 90, MyGrid.CESEnum_GridColEditStyle.chkBox)
            .AddCol(LoadResString("R35970"), 120, MyGrid.CESEnum_GridColEditStyle.btnEllipsis)
            .AddCol(LoadResString("R35971"), 80, MyGrid.CESEnum_GridColEditStyle.chkBox)
            ' Worker tables keep these two columns but hide them.
            If t.Style = CESEnum_TabStyle.workerTab Then
                .AddCol(LoadResString("R35972"), 0, MyGrid.CESEnum_GridColEditStyle.Label)
                .AddCol(LoadResString("R21309", "合并依赖"), 0, MyGrid.CESEnum_GridColEditStyle.cboList)
            Else
                .AddCol(LoadResString("R35972"), 60, MyGrid.CESEnum_GridColEditStyle.chkBox)
                .AddCol(LoadResString("R21309", "合并依赖"), 60, MyGrid.CESEnum_GridColEditStyle.cboList)
            End If
            .AddCol(LoadResString("R25672"), 90, MyGrid.CESEnum_GridColEditStyle.chkBox)
            .AddCol(LoadResString("R59457", "不创建"), 90, MyGrid.CESEnum_GridColEditStyle.chkBox)
            .AddCol(LoadResString("R35973"), 120, MyGrid.CESEnum_GridColEditStyle.btnEllipsis)
            .AddCol("id", 0, MyGrid.CESEnum_GridColEditStyle.Label)
            .AddCol("baseType", 0, MyGrid.CESEnum_GridColEditStyle.Label)
            .AddCol("oldName", 0, MyGrid.CESEnum_GridColEditStyle.Label)
            .AddCol("stdId", 0, MyGrid.CESEnum_GridColEditStyle.Label)

            .AddCol(LoadResString("R35950"), 120, MyGrid.CESEnum_GridColEditStyle.txtNormalTrimRequired)
            .AddCol(LoadResString("R21304"), 80, MyGrid.CESEnum_GridColEditStyle.txtNormalTrimRequired)
            .AddCol("inputFinger", 0, MyGrid.CESEnum_GridColEditStyle.Label)
            .AddCol(LoadResString("R21317", "数据格式"), 120, MyGrid.CESEnum_GridColEditStyle.btnEllipsis)
            .RowCount = 0
            .Columns(LoadResString("R35963")).Frozen = True
            ' Column 4 is the editable type drop-down, so linked-server tables get no list.
            If Not t.InLinkServer Then .SetDropDown(4, m_arrFldType)
        End With
    End Sub

    ''' <summary>
    ''' Appends each data domain's name to m_arrFldType as both text and value. Identity domains are
    ''' skipped, and so are signature domains when the login feature level is below 5. If the domain
    ''' query throws, the error is shown and nothing is added.
    ''' </summary>
    Private Sub InitGrdFld_SetDataTypeCbo()
        Dim i As Integer

        Try
            m_oDDs = SimpleQry.GetDataDomains()
        Catch ex As Exception
            EchoError(ex)
            Exit Sub
        End Try

        For i = 0 To m_oDDs.Count - 1
            With m_oDDs.Item(i)
                If .IsSignature And g_newConnState.loginInfo.feature < 5 Then Continue For
                If Not .IsIdentity Then
                    m_arrFldType.Add(New CboItem(.Name, .Name))
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Opens the property dialog for the named field of m_oTab; an unknown name raises an error
    ''' built from R35974.
    ''' </summary>
    Private Sub FldProp(ByVal fldName As String, Optional ByRef tabIndex As Integer = 0)
        Dim f As frmDgn_FldProp
        Dim fld As ESRtField
        Dim i As Integer

        tv.Focus()
        grdFld.Focus()

        fld = m_oTab.Fields.Item(fldName)
        If fld Is Nothing Then
            Err.Raise(-1, , ErrorControl.GetErrMsg("R35974", fldName))
        End If

        f = New frmDgn_FldProp()
        ' On OK the edited field is written back into its grid row, found by the id in column 17,
        ' with m_bMonitorChange off during the refresh.
        If f.ShowAndReturn(fld, m_oTab, m_oTabs, tabIndex) = Windows.Forms.DialogResult.OK Then
            m_bMonitorChange = False
            '取出编辑之后的值
            For i = 0 To grdFld.RowCount - 1
                If CDbl(grdFld.Text(i, 17)) = fld.Id Then
                    SetForm_TabFld1Row(i, fld)
                    Exit For
                End If
            Next
            ' A rename also updates the tree node, and the state's item text when it points at
            ' that field. It rebuilds the order combos and the group drop-down because they list
            ' field names.
            If f.m_bNameChanged Then
                tv.GetNode(NodeKey(CESEnum_tvType.Fld, fld.Id)).Text = fld.Name
                If (m_oState.ItemKey = NodeKey(CESEnum_tvType.Fld, fld.Id)) Then
                    m_oState.ItemText = fld.Name
                End If
                SetForm_InitTabOrd(m_oTab)
                SetForm_initTabGrp(m_oTab)
            End If
            m_bMonitorChange = True

            '记录下关键字是否被改变
            If f.m_bRngChanged = True Or f.m_bNameChanged Then
                m_bTabRngChanged = True
            End If
            '设置表的参照是否被改变
            m_bSaveOccured = True
        End If
        ' The dialog is disposed whether or not OK was chosen.
        f.Dispose()
        f = Nothing
    End Sub

    Private Sub tv_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tv.MouseUp
        On Error GoTo l0
        If e.Button <> System.Windows.Forms.MouseButtons.Right Then Exit Sub
        Exit Sub
l0:
        ' Errors in the handler are reported together with the form's Text.
        EchoError(Err.Number, Err.Description, Me.Text)
    End Sub

End Class
End Namespace
