' Configures where a query field links to: one fixed template, or several templates each chosen by
' a condition, plus the pairs that map query fields to fields on each template. ShowAndReturn
' stores the field, its sibling fields and a table name, then Load copies the field's existing
' links into grdTmp, one row per template. grdTmp is the working store: its zero-width columns
' hold each link's mapping string, open mode and flags. grdPara, cboOpenType and chkCheckAuth edit
' only the current grdTmp row and write back into it. RowColChange parses that row's mapping
' string into grdPara, and GetLinkPara rebuilds the string whenever a grdPara cell changes. On OK,
' Valid checks the rows and the field's link list is replaced by one link per grdTmp row.
Imports Ocx11

Namespace FenvaVex
Partial Public Class frmDgn_QryFldHpl
#Region "Enum"

    ''' <summary>
    ''' Field being edited; Load reads its links and btnOk_Click rewrites them.
    ''' </summary>
    Private m_oQryFld As cESQryFld
    ''' <summary>
    ''' All fields of the query; used to resolve ids from mapping strings and to list source fields
    ''' in the search popup.
    ''' </summary>
    Private m_oQryFlds As cESQryFlds
    ''' <summary>
    ''' Templates available to the current user, loaded once in Load and handed to the template
    ''' selector.
    ''' </summary>
    Private m_oTmps As cTmps
    ''' <summary>
    ''' Prefix put before every query field name shown here, e.g. "T.Amount".
    ''' </summary>
    Private m_sDtName As String

    ''' <summary>
    ''' Use this instead of ShowDialog, because Load dereferences m_oQryFld and m_oQryFlds. The
    ''' result is OK only when btnOk_Click passes validation.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef qryFld As cESQryFld, _
                                  ByVal qryFlds As cESQryFlds, _
                                  ByVal dtName As String) _
                                  As DialogResult
        m_oQryFld = qryFld
        m_oQryFlds = qryFlds
        m_sDtName = dtName

        Return Me.ShowDialog()
    End Function

    ''' <summary>
    ''' Column positions in grdPara, used with the grid's Text accessor. FromFld and ToFld hold the
    ''' ids that GetLinkPara joins into the mapping string.
    ''' </summary>
    Private Enum CESEnum_GrdCol
        ''' <summary>
        ''' 从查询中选择的字段
        ''' </summary>
        FromFldName = 1
        ''' <summary>
        ''' 操作符，固定值=
        ''' </summary>
        Op = 2
        ''' <summary>
        ''' 要链接到的模板的字段
        ''' </summary>
        ToFldName = 3
        ''' <summary>
        ''' 来源字段ID
        ''' </summary>
        FromFld = 4
        ''' <summary>
        ''' 要链接到的模板字段ID
        ''' </summary>
        ToFld = 5
        ''' <summary>
        ''' Match and Fill columns are created with zero width, and nothing in this form reads or
        ''' writes them.
        ''' </summary>
        Match = 6
        Fill = 7
    End Enum

    ''' <summary>
    ''' Column positions in grdTmp. Each row is one cQryFldLink in progress, and the hidden columns
    ''' carry its values until btnOk_Click copies them out.
    ''' </summary>
    Private Enum CESEnum_GrdTmpCol
        ''' <summary>
        ''' 链接到的模板的id
        ''' </summary>
        RtId = 1
        ''' <summary>
        ''' 链接到的模板的名称
        ''' </summary>
        RtName = 2
        ''' <summary>
        ''' 条件（某个字段的值=)
        ''' </summary>
        OpCond = 3
        ''' <summary>
        ''' 链接字段参数，格式为 RtFId=FldId
        ''' </summary>
        LinkPara = 4
        ''' <summary>
        ''' 打开方式
        ''' </summary>
        EditMode = 5
        ''' <summary>
        ''' 不再填充
        ''' </summary>
        IgnoreFill = 6
        ''' <summary>
        ''' 默认行为
        ''' </summary>
        DefaultOp = 7
        ''' <summary>
        ''' 权限控制
        ''' </summary>
        CheckAuth = 8
    End Enum
#End Region

#Region " 窗体事件 "
    ''' <summary>
    ''' Builds the combos and grids first, then loads the existing links, so the grids have their
    ''' columns before any row is filled.
    ''' </summary>
    Private Sub frm_QryFldHpl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oTmps As cTmpRepo

        oTmps = New cTmpRepo
        oTmps.Connect(g_newConnState, "", "")
        m_oTmps = GetTmps(g_newConnState.loginInfo.userId, True, False, False, False, True, False)

        InitCboLinkType()
        InitGrdTmp()
        InitGrdPara()
        InitCboOpenType()

        ' LT_None is not among the combo's options, so a field with no link starts in
        ' fixed-template mode with empty grids.
        If m_oQryFld.LinkType = Enum_LinkType.LT_None Then
            cboLinkType.SelectedValue = CInt(Enum_LinkType.LT_fixTemplate)

        Else
            ' The link type must be set before the rows are filled, because its change handler
            ' empties txtTmpName and both grids.
            cboLinkType.SelectedValue = CInt(m_oQryFld.LinkType)
            txtTmpName.Text = m_oQryFld.GetLinkRtName()
            grdTmp.RowCount = m_oQryFld.FldLinks.Count
            Dim oLink As cQryFldLink
            Dim i As Integer
            For i = 0 To m_oQryFld.FldLinks.Count - 1
                oLink = m_oQryFld.FldLinks.Item(i)
                With grdTmp
                    ' Booleans are stored as "1"/"0" text, the same form btnOk_Click,
                    ' chkCheckAuth_Click and RowColChange compare against. DefaultOp starts empty.
                    .SetRow(i, oLink.LinkRtId, oLink.LinkRtName, oLink.OpCond, oLink.LinkPara, CInt(oLink.LinkEditMode), IIf(oLink.LinkIgnoreFill, 1, 0), "", IIf(oLink.CheckAuth, 1, 0))
                End With

            Next

        End If
        ' Shows the mapping pairs of whichever grdTmp row is current after loading.
        RowColChange()
    End Sub

    ''' <summary>
    ''' Only one option is added, so the open mode offered is always OT_InCurrent.
    ''' </summary>
    Private Sub InitCboOpenType()
        Dim oTbl As DataTable
        Dim oRow As DataRow
        oTbl = New DataTable
        oTbl.Columns.Add("value", GetType(Integer))
        oTbl.Columns.Add("text", GetType(String))

        oRow = oTbl.NewRow
        oRow.Item(0) = CInt(CESEnum_linkOpenType.OT_InCurrent)
        oRow.Item(1) = LoadResString(25667)
        oTbl.Rows.Add(oRow)
        cboOpenType.DisplayMember = "text"
        cboOpenType.ValueMember = "value"
        cboOpenType.DataSource = oTbl
    End Sub
    ''' <summary>
    ''' Only the first visible columns show template data. The zero-width ones keep per-link values
    ''' that other controls edit.
    ''' </summary>
    Private Sub InitGrdTmp()
        With grdTmp
            .ClearCols()
            .AddCol("", 0, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString(29420), 250, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString(29421), 250, MyGrid.CESEnum_GridColEditStyle.EditText, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("linkPara", 0, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("editMode", 0, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("ignoreFill", 0, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

            '默认行为
            .AddCol("defaultOp", 0, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)

            '权限控制
            .AddCol("CheckAuth", 0, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)


        End With
    End Sub
    ''' <summary>
    ''' Offers the two link modes. Their values are the Enum_LinkType members cast to Integer, which
    ''' Load and btnOk_Click convert back and forth.
    ''' </summary>
    Private Sub InitCboLinkType()
        Dim oTbl As DataTable
        Dim oRow As DataRow
        oTbl = New DataTable
        oTbl.Columns.Add("value", GetType(Integer))
        oTbl.Columns.Add("text", GetType(String))

        oRow = oTbl.NewRow
        oRow.Item(0) = CInt(Enum_LinkType.LT_fixTemplate)
        oRow.Item(1) = LoadResString("R25659", "链接到固定模板")
        oTbl.Rows.Add(oRow)

        oRow = oTbl.NewRow
        oRow.Item(0) = CInt(Enum_LinkType.LT_CondTemplate)
        oRow.Item(1) = LoadResString("R29445", "按条件链接到模板")
        oTbl.Rows.Add(oRow)

        cboLinkType.DisplayMember = "text"
        cboLinkType.ValueMember = "value"
        cboLinkType.DataSource = oTbl
    End Sub
    ''' <summary>
    ''' Lets the user pick templates, then syncs grdTmp with the selection: it drops rows no longer
    ''' chosen, keeps surviving rows with their settings, and appends blank rows for newly chosen
    ''' ids.
    ''' </summary>
    Private Sub btnSelectTmp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectTmp.Click
        Dim oTmps As frmDgn_TmpSelect
        Dim i As Integer
        Dim bSingleOp As Boolean
        Dim sLinkRtIds As String
        Dim sInitRtIds As String = ""

        Dim sInitRtNames As String = ""

        Dim sInitRtFId As String = g_oEMnew.GetURecent(g_newConnState.loginInfo.userId, Enum_URecType.Tmp)
        Dim sRtIds(), sRtNames() As String
        Dim j As Integer
        Dim iCurRowCount As Integer

        ' In conditional mode the ids already in grdTmp are preselected. In fixed mode the
        ' selector starts with none, so rows outside the new pick are removed.
        If cboLinkType.SelectedValue = Enum_LinkType.LT_CondTemplate Then
            bSingleOp = True
            For i = 0 To grdTmp.RowCount - 1
                AppItemToList(grdTmp.Text(i, CESEnum_GrdTmpCol.RtId), sInitRtIds, ",", False)
            Next
        Else
            bSingleOp = False
        End If

        ' sInitRtIds and sInitRtNames are read back after this call as the chosen ids and names,
        ' comma-separated in matching order.
        If ShowForm_SelectTmpToFill(m_oTmps, sInitRtFId, sInitRtIds, sInitRtNames, bSingleOp) = False Then
            Exit Sub
        End If
        txtTmpName.Text = sInitRtNames

        ''保存后续要匹配的模板id，后面会去掉之前已存在的
        If String.IsNullOrEmpty(sInitRtIds) = True Then
            Exit Sub
        End If
        ' Collects the ids of rows that survive the removal pass below, so they are not appended
        ' twice.
        sLinkRtIds = ""

        ' Walks backwards so that RemoveAt does not shift the indices still to be visited.
        For i = grdTmp.RowCount - 1 To 0 Step -1
            If ItemExists(grdTmp.Text(i, CESEnum_GrdTmpCol.RtId), sInitRtIds, ",") = False Then
                grdTmp.Rows.RemoveAt(i)
            Else
                AppItemToList(grdTmp.Text(i, CESEnum_GrdTmpCol.RtId), sLinkRtIds, ",", False)
            End If
        Next
        ' Ids and names are paired by position. Example: ids "7,9" with names "A,B"; if grid row 7
        ' exists, only 9 is appended, named "B".
        sRtIds = sInitRtIds.Split(",")
        sRtNames = sInitRtNames.Split(",")

        ' Row count after removals, which is the index the first appended row receives.
        iCurRowCount = grdTmp.RowCount
        For j = 0 To sRtIds.Length - 1
            If ItemExists(sRtIds(j), sLinkRtIds, ",") = True Then
                Continue For
            Else
                ' New rows start with no condition, no mapping and flags "0", so Valid will ask
                ' for their mappings.
                grdTmp.RowCount = grdTmp.RowCount + 1
                With grdTmp
                    .Text(.RowCount - 1, CESEnum_GrdTmpCol.RtId) = sRtIds(j)
                    .Text(.RowCount - 1, CESEnum_GrdTmpCol.RtName) = sRtNames(j)
                    .Text(.RowCount - 1, CESEnum_GrdTmpCol.OpCond) = ""
                    .Text(.RowCount - 1, CESEnum_GrdTmpCol.LinkPara) = ""
                    .Text(.RowCount - 1, CESEnum_GrdTmpCol.EditMode) = "0"
                    .Text(.RowCount - 1, CESEnum_GrdTmpCol.IgnoreFill) = "0"
                    .Text(.RowCount - 1, CESEnum_GrdTmpCol.DefaultOp) = ""
                    .Text(.RowCount - 1, CESEnum_GrdTmpCol.CheckAuth) = "0"

                End With

            End If

        Next
        ' Selects the first new row and loads its empty mapping, which adds one starter pair row.
        grdTmp.SelectedRow(iCurRowCount)
        RowColChange()

    End Sub

    ''' <summary>
    ''' Rearranges the layout: fixed mode hides grdTmp and moves the mapping area up to its place,
    ''' while conditional mode puts the mapping area 10 pixels below grdTmp. In both modes grdPara
    ''' stretches down to 8 pixels above lblAction.
    ''' </summary>
    Private Sub cboLinkType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLinkType.SelectedIndexChanged
        Dim eLinkType As Enum_LinkType
        eLinkType = CType(cboLinkType.SelectedValue, Enum_LinkType)
        If eLinkType = Enum_LinkType.LT_fixTemplate Then
            lblPara.Top = grdTmp.Top
            grdPara.Top = lblPara.Top + lblPara.Height
            btnNewRow.Top = grdPara.Top
            btnDelRow.Top = btnNewRow.Top + btnNewRow.Height + 5
            grdPara.Height = lblAction.Top - grdPara.Top - 8
            grdTmp.Visible = False

        ElseIf eLinkType = Enum_LinkType.LT_CondTemplate Then
            lblPara.Top = grdTmp.Top + grdTmp.Height + 10
            grdPara.Top = lblPara.Top + lblPara.Height
            grdPara.Height = lblAction.Top - grdPara.Top - 8
            btnNewRow.Top = grdPara.Top
            btnDelRow.Top = btnNewRow.Top + btnNewRow.Height + 5
            grdTmp.Visible = True
        End If
        ' Changing mode discards all links entered so far, including the hidden rows.
        txtTmpName.Text = ""
        grdTmp.RowCount = 0
        grdPara.RowCount = 0
    End Sub


    ''' <summary>
    ''' The Op column only shows the "--&gt;" arrow. The two zero-width id columns carry what
    ''' GetLinkPara reads.
    ''' </summary>
    Private Sub InitGrdPara()
        With grdPara
            .ClearCols()
            .AddCol(LoadResString("R37664", "自定义查询") & LoadResString("R43315", "字段名"), 200, MyGrid.CESEnum_GridColEditStyle.EditText, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("", 80, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R25656", "链接模板上的字段"), 200, MyGrid.CESEnum_GridColEditStyle.EditText, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("fromFld", 0, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol("toFld", 0, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R25665", "匹配"), 0, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .AddCol(LoadResString("R25666", "填充"), 0, MyGrid.CESEnum_GridColEditStyle.EditNone, MyGrid.CESEnum_GridColDataType.Dtstring, DataGridViewContentAlignment.MiddleCenter, -1, DataGridViewColumnSortMode.Automatic, False, True, False, "", DataGridViewImageCellLayout.Normal)
            .RowCount = 0
        End With
    End Sub

    ''' <summary>
    ''' Appends a pair row showing the arrow.
    ''' </summary>
    Private Sub btnNewRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewRow.Click
        With grdPara
            .RowCount = .RowCount + 1
            .Text(.RowCount - 1, CESEnum_GrdCol.Op) = "-->"
            ' Only the first pair row is prefilled with the field being edited as its source, e.g.
            ' m_sDtName "T", no alias, FldName "Amount" gives "T.Amount".
            If .RowCount = 1 Then
                .Text(0, CESEnum_GrdCol.FromFld) = m_oQryFld.FldId
                .Text(0, CESEnum_GrdCol.FromFldName) = m_sDtName & "." & IIf(String.IsNullOrEmpty(m_oQryFld.Alias), m_oQryFld.FldName, m_oQryFld.Alias)
            End If
        End With

    End Sub

    ''' <summary>
    ''' Deletes the current pair row. The grid is never left empty, because a fresh starter row is
    ''' added after the last one goes.
    ''' </summary>
    Private Sub btnDelRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelRow.Click
        If grdPara.RowCount = 0 Then
            Exit Sub
        End If
        grdPara.Rows.RemoveAt(grdPara.CurrentRowIndex)
        If grdPara.RowCount = 0 Then
            btnNewRow_Click(btnNewRow, New EventArgs)
        End If

    End Sub


    ''' <summary>
    ''' Clicking a template row reloads grdPara with that row's pairs.
    ''' </summary>
    Private Sub grdTmp_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdTmp.MouseClick
        If grdTmp.CurrentRow Is Nothing Then Exit Sub
        RowColChange()

    End Sub

    ''' <summary>
    ''' Rebuilds grdPara from the current grdTmp row. The mapping string is
    ''' "templateFieldId=queryFieldId" pairs joined by commas, the form GetLinkPara writes.
    ''' </summary>
    Private Sub RowColChange()
        Dim sToFlds(), sFromFlds() As String
        Dim fldsRepo As ESRtFieldRepo
        Dim oFlds As ESRtFields
        Dim sLinkPara As String
        Dim i As Integer
        Dim bCheckAuth As Boolean
        Dim sLinkTmpId As String

        sLinkTmpId = grdTmp.Text(grdTmp.CurrentRowIndex, CESEnum_GrdTmpCol.RtId)

        grdPara.RowCount = 0

        sLinkPara = grdTmp.Text(grdTmp.CurrentRowIndex, CESEnum_GrdTmpCol.LinkPara)
        ' A row with no mapping yet gets one starter pair instead of parsed rows.
        If String.IsNullOrEmpty(sLinkPara) Then
            btnNewRow_Click(btnNewRow, New EventArgs)
            Exit Sub
        End If

        fldsRepo = New ESRtFieldRepo
        fldsRepo.Connect(g_newConnState, "", "")
        oFlds = fldsRepo.GetAllFldsInTmp(sLinkTmpId)
        ' Example: "12=3,15=4" gives two rows; in the first, ToFld is "12", FromFld is "3", and
        ' both names are looked up by those ids.
        sFromFlds = sLinkPara.Split(",")

        With grdPara
            .RowCount = sFromFlds.Length
            For i = 0 To sFromFlds.Length - 1
                sToFlds = sFromFlds(i).Split("=")
                .SetRow(i, m_sDtName & "." & IIf(String.IsNullOrEmpty(m_oQryFlds.ItemById(sToFlds(1)).Alias), m_oQryFlds.ItemById(sToFlds(1)).FldName, m_oQryFlds.ItemById(sToFlds(1)).Alias), _
                         "-->", oFlds.ItemById(sToFlds(0)).DtName & "." & oFlds.ItemById(sToFlds(0)).Name, sToFlds(1), sToFlds(0))

            Next

        End With

        ' Any value other than "0" counts as checked.
        bCheckAuth = IIf(grdTmp.Text(grdTmp.CurrentRowIndex, CESEnum_GrdTmpCol.CheckAuth) = "0", False, True)
        chkCheckAuth.Checked = bCheckAuth

    End Sub
    ''' <summary>
    ''' Joins each complete pair as "ToFld=FromFld" with commas. Rows missing either id are left
    ''' out, and an empty grid gives "".
    ''' </summary>
    Private Function GetLinkPara() As String
        Dim i As Integer
        Dim j As Integer
        Dim sTmpLinkPara As String
        Dim sCurLinkPara As String

        If grdPara.RowCount = 0 Then
            GetLinkPara = ""
            Exit Function
        End If

        sTmpLinkPara = ""
        sCurLinkPara = ""
        i = 0
        j = 0
        With grdPara
            For i = 0 To .RowCount - 1
                If String.IsNullOrEmpty(.Text(i, CESEnum_GrdCol.FromFld)) = False AndAlso String.IsNullOrEmpty(.Text(i, CESEnum_GrdCol.ToFld)) = False Then
                    sCurLinkPara = .Text(i, CESEnum_GrdCol.ToFld) & "=" & .Text(i, CESEnum_GrdCol.FromFld)
                    AppItemToList(sCurLinkPara, sTmpLinkPara, ",", False)
                End If

            Next
        End With
        GetLinkPara = sTmpLinkPara
    End Function

    Private Sub grdPara_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPara.CellValueChanged
        ' Every edit in grdPara is written straight back to the current template row, which keeps
        ' it when another row is selected and RowColChange rebuilds grdPara.
        grdTmp.Text(grdTmp.CurrentRowIndex, CESEnum_GrdTmpCol.LinkPara) = GetLinkPara()

    End Sub

    ''' <summary>
    ''' Clearing a name cell also clears its hidden id, so GetLinkPara drops that pair.
    ''' </summary>
    Private Sub grdPara_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdPara.popClear
        grdPara.Text(rowIndex, columnIndex) = ""
        If columnIndex = CESEnum_GrdCol.FromFldName Then
            grdPara.Text(rowIndex, CESEnum_GrdCol.FromFld) = ""
        ElseIf columnIndex = CESEnum_GrdCol.ToFldName Then
            grdPara.Text(rowIndex, CESEnum_GrdCol.ToFld) = ""
        End If
    End Sub
    '点击弹出搜索
    Private Sub grdPara_popup(ByVal sender As Object, ByVal e As BtnPopupEventArgs) Handles grdPara.popup
        ' Opens a field picker for the clicked column: query fields for the source, fields of the
        ' current template for the target. The choice arrives through SetGrdParaFromFld.
        Dim ofrm As frmPub_SearchGrid

        ofrm = New frmPub_SearchGrid
        ofrm.SetHeader(LoadResString("R32600", "选择字段"))
        AddHandler ofrm.OkHandler, AddressOf SetGrdParaFromFld
        If e.ColumnIndex = CESEnum_GrdCol.FromFldName Then
            ofrm.SetDataSource(GetQryFldDataTable(), "1")
        ElseIf e.ColumnIndex = CESEnum_GrdCol.ToFldName Then
            ' Without a template row there is no template whose fields could be listed.
            If grdTmp.RowCount = 0 Then
                ofrm.Dispose()
                Exit Sub
            End If
            ofrm.SetDataSource(GetTmpFldDataTable(), "1")
        End If

        ofrm.ShowDialog()
        ofrm.Dispose()
    End Sub

    ''' <summary>
    ''' Alias when set, otherwise the field name; RowColChange and btnNewRow_Click use the same
    ''' rule.
    ''' </summary>
    Private Function GetQryFldName(ByVal index As Integer) As String
        If String.IsNullOrEmpty(m_oQryFlds(index).Alias) Then
            GetQryFldName = m_oQryFlds(index).FldName
        Else
            GetQryFldName = m_oQryFlds(index).Alias
        End If
    End Function

    Private Function GetQryFldId(ByVal index As Integer) As String
        GetQryFldId = m_oQryFlds(index).FldId
    End Function

    ''' <summary>
    ''' Lists every query field as id plus "table.name" text, the same text format shown in grdPara.
    ''' </summary>
    Private Function GetQryFldDataTable() As DataTable
        Dim oTable As DataTable
        oTable = New DataTable
        oTable.Columns.Add("fldId", GetType(Integer))
        oTable.Columns.Add(LoadResString("R27510", "字段名"), GetType(String))

        For i = 0 To m_oQryFlds.Count - 1
            Dim row As DataRow = oTable.NewRow
            row(0) = GetQryFldId(i)
            row(1) = m_sDtName & "." & GetQryFldName(i)
            oTable.Rows.Add(row)
        Next

        GetQryFldDataTable = oTable
    End Function

    ''' <summary>
    ''' Lists fields of the current grdTmp row's template, in "DtName.Name" form as RowColChange
    ''' displays them.
    ''' </summary>
    Private Function GetTmpFldDataTable() As DataTable
        Dim sTmpId As String
        Dim oRtTblRepo As ESRtTableRepo
        Dim oRtTbls As ESRtTables
        Dim oTable As DataTable

        sTmpId = grdTmp.Text(grdTmp.CurrentRowIndex, CESEnum_GrdTmpCol.RtId)
        oRtTblRepo = New ESRtTableRepo
        oRtTblRepo.Connect(g_newConnState, "", "")
        oRtTbls = oRtTblRepo.GetAll(sTmpId, True, False, False)

        oTable = New DataTable
        oTable.Columns.Add("RtFId", GetType(Integer))
        oTable.Columns.Add(LoadResString("R27510", "字段名"), GetType(String))

        Dim row As DataRow
        For i = 0 To oRtTbls.Count - 1
            ' Only tables of style EditableInfoTab contribute fields; the others are skipped.
            If oRtTbls(i).Style = CESEnum_TabStyle.EditableInfoTab Then
                For j = 0 To oRtTbls(i).Fields.Count - 1
                    row = oTable.NewRow
                    row(0) = oRtTbls(i).Fields(j).Id
                    row(1) = oRtTbls(i).Fields(j).DtName & "." & oRtTbls(i).Fields(j).Name
                    oTable.Rows.Add(row)
                Next
            End If
        Next
        GetTmpFldDataTable = oTable
    End Function

    ''' <summary>
    ''' Copies the picked row's display text and id into the matching name and hidden id columns of
    ''' the current grdPara row.
    ''' </summary>
    Private Sub SetGrdParaFromFld(ByVal Grid As MyGrid)
        Dim iRow As Integer
        Dim iCol As Integer
        ' The column is mapped through RealColumnIndex so it compares with the CESEnum_GrdCol
        ' values.
        iCol = grdPara.RealColumnIndex(grdPara.CurrentCell.ColumnIndex)
        iRow = grdPara.CurrentRowIndex

        If iCol = CESEnum_GrdCol.FromFldName Then
            grdPara.Text(iRow, iCol) = Grid.Text(Grid.CurrentRowIndex, 2)
            grdPara.Text(iRow, CESEnum_GrdCol.FromFld) = Grid.Text(Grid.CurrentRowIndex, 1)
        ElseIf iCol = CESEnum_GrdCol.ToFldName Then
            grdPara.Text(iRow, iCol) = Grid.Text(Grid.CurrentRowIndex, 2)
            grdPara.Text(iRow, CESEnum_GrdCol.ToFld) = Grid.Text(Grid.CurrentRowIndex, 1)
        End If
    End Sub
#End Region

#Region " 按钮事件 "

    ''' <summary>
    ''' Closes without touching m_oQryFld.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Copies grdTmp back into the field only after validation, so a rejected dialog leaves the
    ''' existing links as they were.
    ''' </summary>
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim i As Integer
        '返回值
        Dim oLink As cQryFldLink
        If Valid() = False Then Exit Sub
        ' The old links are cleared and rebuilt from every grdTmp row, so rows removed here
        ' disappear from the field.
        m_oQryFld.FldLinks.Clear()
        m_oQryFld.LinkType = CInt(cboLinkType.SelectedValue)
        For i = 0 To grdTmp.RowCount - 1

            oLink = New cQryFldLink
            With oLink
                .LinkRtId = grdTmp.Text(i, CESEnum_GrdTmpCol.RtId)
                .LinkRtName = grdTmp.Text(i, CESEnum_GrdTmpCol.RtName)
                .LinkEditMode = CInt(grdTmp.Text(i, CESEnum_GrdTmpCol.EditMode))
                ' Only the text "1" becomes True; any other value is False.
                .LinkIgnoreFill = IIf(grdTmp.Text(i, CESEnum_GrdTmpCol.IgnoreFill) = "1", True, False)
                .CheckAuth = IIf(grdTmp.Text(i, CESEnum_GrdTmpCol.CheckAuth) = "1", True, False)
                .LinkPara = grdTmp.Text(i, CESEnum_GrdTmpCol.LinkPara)
                .LinkToUrl = ""
                .OpCond = grdTmp.Text(i, CESEnum_GrdTmpCol.OpCond)
            End With
            m_oQryFld.FldLinks.Add(oLink)

        Next
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region
    Private Sub cboOpenType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOpenType.SelectedIndexChanged
        grdTmp.Text(grdTmp.CurrentRowIndex, CESEnum_GrdTmpCol.EditMode) = cboOpenType.SelectedValue

    End Sub
    Private Sub chkCheckAuth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheckAuth.Click
        grdTmp.Text(grdTmp.CurrentRowIndex, CESEnum_GrdTmpCol.CheckAuth) = IIf(chkCheckAuth.Checked = True, "1", "0")
    End Sub
    ''' <summary>
    ''' Returns True only when at least one template row exists, at most one row lacks a condition,
    ''' and every row has a mapping.
    ''' </summary>
    Private Function Valid() As Boolean
        '行字段未选择

        If grdTmp.RowCount = 0 Then
            ' Exiting here without a return value yields False.
            ErrorControl.EchoMsg(LoadResString(25645))
            Exit Function
        End If

        Dim bFirstEmpty As Boolean = False

        For i As Integer = 0 To grdTmp.RowCount - 1
            '对所选模板进行遍历，如果操作条件为空，且之前有操作条件为空的，提示需要设置操作条件
            If String.IsNullOrEmpty(grdTmp.Text(i, CESEnum_GrdTmpCol.OpCond)) Then
                ' The first row without a condition is allowed. Example: conditions "", "x", ""
                ' fail at the third row, which gets selected.
                If bFirstEmpty = False Then
                    bFirstEmpty = True
                Else
                    grdTmp.SelectedRow(i)
                    ErrorControl.EchoMsg(LoadResString("R29446", "请设置链接模板的应用条件"))
                    Exit Function
                End If
            End If
            ' On a missing mapping, the row is selected and its pairs reloaded so the user sees
            ' the empty grid the message refers to.
            If String.IsNullOrEmpty(grdTmp.Text(i, CESEnum_GrdTmpCol.LinkPara)) Then
                grdTmp.SelectedRow(i)
                Call RowColChange()
                ErrorControl.EchoMsg(LoadResString(25646))
                Exit Function
            End If
        Next
        Return True
    End Function


    ''' <summary>
    ''' Clearing a cell also resets DefaultOp for that row.
    ''' </summary>
    Private Sub grdTmp_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdTmp.popClear
        grdTmp.Text(rowIndex, columnIndex) = ""
        grdTmp.Text(rowIndex, CESEnum_GrdTmpCol.DefaultOp) = ""
    End Sub
    '点击弹出搜索
    Private Sub grdTmp_popup(ByVal sender As Object, ByVal e As BtnPopupEventArgs) Handles grdTmp.popup
        '点击弹出公式编辑
        Dim ofrm As frmDgn_Exp
        ' Opens the expression editor on the clicked cell. sExp is read afterwards, so the edited
        ' expression comes back through it.
        Dim sExp As String
        sExp = grdTmp.Text(e.RowIndex, e.ColumnIndex)
        ofrm = New frmDgn_Exp
        '与其相关联的表单
        Select Case ofrm.ShowAndReturn(sExp, False, Enum_ExpDataType.DT_None, _
                                    Enum_esExpUseFor.UF_FldDefault, Enum_ExpDataType.DT_String, m_sDtName, "", ResourceControl.LoadResString(25688), False, 0, "", "", "", "")

            ' Only an OK result stores the expression, and DefaultOp is cleared along with it.
            Case Windows.Forms.DialogResult.OK
                grdTmp.Text(e.RowIndex, e.ColumnIndex) = sExp
                grdTmp.Text(e.RowIndex, CESEnum_GrdTmpCol.DefaultOp) = ""
        End Select
    End Sub
End Class
End Namespace
