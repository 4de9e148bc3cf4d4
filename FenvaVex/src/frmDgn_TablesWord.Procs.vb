' Fills and saves the pages of the table-design dialog and answers the tree, toolbar and grid
' events. Selecting a tree node runs tv_AfterSelect, which picks a page and a table, fills that
' page while m_bMonitorChange is False, and shows or hides toolbar items from the m_arrToolbar
' entry for the node type. User edits reach ChangeOn, which marks the page dirty and enables save
' only while monitoring is on. SaveChgOnTabs writes only what the selected page shows, then
' reloads the tables through GetTables and finds m_oTab again by name, so cached objects are
' replaced after every save.
Namespace FenvaVex
''' <summary>
''' The rest of frmDgn_TablesWord: its pages filled and saved, the tree's and toolbar's events. A
''' field's DataType is the id of its data type (ES_DataDomain); the grouping and default order of a
''' placed table are "fieldId:ordType" lists.
''' </summary>
Partial Friend Class frmDgn_TablesWord

    ''' <summary>
    ''' Values set by code while a page is being filled also raise change events; the monitoring
    ''' flag is what keeps them from marking the page dirty.
    ''' </summary>
    Private Sub ChangeOn()
        If Not m_bMonitorChange Then Exit Sub
        m_bChangedOnTab = True
        tb.Items("save").Enabled = True
    End Sub

    ''' <summary>
    ''' Clears the dirty flag whatever the monitoring state; it is reached only after a save
    ''' succeeds.
    ''' </summary>
    Private Sub ChangeOff()
        m_bChangedOnTab = False
        tb.Items("save").Enabled = False
    End Sub

    ''' <summary>
    ''' Selecting the node lets tv_AfterSelect fill the matching page; reselecting the node that is
    ''' already selected raises no AfterSelect, so the page is not filled again.
    ''' </summary>
    Private Sub ClickTvByKey(ByVal key As String)
        tv.SelectedNode = tv.GetNode(key)
    End Sub

    ''' <summary>
    ''' On every page except All the current table is m_oTab. On All it is read from the grid's
    ''' OldTabName cell, because the TableName cell may hold an unsaved new name; with no current
    ''' row, Math.Max turns -1 into row 0.
    ''' </summary>
    Private Function GetNowTab() As ESDBTableWord
        If m_oTabs.Count = 0 Then Return Nothing
        If tabs.SelectedIndex <> CESEnum_TabName.All Then Return m_oTab
        Dim iRow As Integer = Math.Max(grdTable.CurrentRowIndex, 0)
        Return m_oTabs.Item(grdTable.Text(iRow, CESEnum_Table.OldTabName))
    End Function

    ''' <summary>
    ''' Case Else covers the grouping page and any other index.
    ''' </summary>
    Private Function GetChgedTypeName() As String
        Select Case tabs.SelectedIndex
            Case CESEnum_TabName.All, CESEnum_TabName.Table : Return ResourceControl.LoadResString("R35995", "数据表属性")
            Case CESEnum_TabName.Flds : Return ResourceControl.LoadResString("R35996", "字段属性")
            Case CESEnum_TabName.Ord : Return ResourceControl.LoadResString("R35997", "排序信息")
            Case Else : Return ResourceControl.LoadResString("R35998", "分组信息")
        End Select
    End Function

    ''' <summary>The data types offered to a field, by name.</summary>
    Private Sub InitGrdFld_SetDataTypeCbo()
        Dim repo As New ESDataDomainRepo
        repo.Connect(g_newConnState, "", "")
        m_oDDs = repo.GetAll("")
        ' A failed fetch throws; at load time the Load handler's Catch reports it.
        If m_oDDs Is Nothing Then Throw New Exception(repo.ErrDescription)
        m_arrFldType.Clear()
        For Each d As ESDataDomain In m_oDDs
            ' Each dropdown item shows the domain name and carries the domain Id, which is the
            ' value stored in a field's DataType.
            m_arrFldType.Add(New Ocx11.CboItem(d.Name, d.Id))
        Next
        With grdFld
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R35963", "字段名"), 140)
            .AddCol(ResourceControl.LoadResString("R35965", "数据类型"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.cboList)
            .AddCol(ResourceControl.LoadResString("R35955", "数据规范"), 140, Ocx11.MyGrid.CESEnum_GridColEditStyle.EditByPopupClick)
            .AddCol(ResourceControl.LoadResString("R35949", "隐藏"), 60, Ocx11.MyGrid.CESEnum_GridColEditStyle.CheckBox)
            ' One hidden zero-width column is added for each enum value from StdId through
            ' OldName, so these columns line up with the enum only while those values stay
            ' consecutive.
            For i As Integer = CESEnum_Fld.StdId To CESEnum_Fld.OldName
                .AddCol("", 0)
            Next
            .SetDropDown(CESEnum_Fld.DataType, m_arrFldType)
        End With
    End Sub

    ''' <summary>
    ''' An unknown name gives BaseType "0" and an empty InnerType, and the row is marked changed
    ''' either way.
    ''' </summary>
    Private Sub SetDataType_(ByVal r As Integer, ByVal text As String)
        Dim d As ESDataDomain = m_oDDs.Item(text)
        grdFld.Text(r, CESEnum_Fld.BaseType) = If(d Is Nothing, "0", CStr(CInt(d.BaseType)))
        grdFld.Text(r, CESEnum_Fld.InnerType) = If(d Is Nothing, "", d.InnerType)
        ChangeOn()
    End Sub

    Private Sub SetForm_TableInfo(ByVal t As ESDBTableWord, ByVal showTree As Boolean)
        If t Is Nothing Then Exit Sub
        Dim bMon As Boolean = m_bMonitorChange
        m_bMonitorChange = False
        txtTableName.Text = t.Name
        chkCreated.Checked = t.Created
        Dim rtt As ESRtTableWord = m_oRtts.Item(t.Name)
        ' A table with no placed entry in m_oRtts is shown as visible.
        optHidden.Checked = rtt IsNot Nothing AndAlso rtt.Hidden
        optVisible.Checked = Not optHidden.Checked
        CheckTbrCreate(t)
        m_bMonitorChange = bMon
    End Sub

    Private Sub SetForm_InitTabFlds(ByVal t As ESDBTableWord)
        If t Is Nothing Then Exit Sub
        Dim bMon As Boolean = m_bMonitorChange
        m_bMonitorChange = False
        lblTabName.Text = t.Name
        grdFld.RowCount = 0
        For Each f As ESDBFieldWord In t.Fields
            grdFld.RowCount = grdFld.RowCount + 1
            Dim r As Integer = grdFld.RowCount - 1
            ' The field's DataType is looked up as a domain Id. When no domain matches, the type
            ' cell stays empty and SaveChgOnTabs leaves f.DataType as it was.
            Dim d As ESDataDomain = m_oDDs.ItemById(CInt(f.DataType))
            grdFld.Text(r, CESEnum_Fld.FldName) = f.Name
            If d IsNot Nothing Then grdFld.Value(r, CESEnum_Fld.DataType) = d.Id
            grdFld.Text(r, CESEnum_Fld.StdName) = f.StdName
            grdFld.Text(r, CESEnum_Fld.Hidden) = CStr(f.Hidden)
            grdFld.Text(r, CESEnum_Fld.StdId) = CStr(f.StdId)
            grdFld.Text(r, CESEnum_Fld.InnerType) = If(d Is Nothing, "", d.InnerType)
            grdFld.Text(r, CESEnum_Fld.FldId) = CStr(f.Id)
            ' BaseType comes from the field itself here, while SetDataType_ takes it from the
            ' chosen domain.
            grdFld.Text(r, CESEnum_Fld.BaseType) = CStr(CInt(f.BaseType))
            ' OldName keeps the name as loaded, next to the editable FldName.
            grdFld.Text(r, CESEnum_Fld.OldName) = f.Name
        Next
        CheckTbrDelete()
        m_bMonitorChange = bMon
    End Sub

    ''' <summary>
    ''' The first item is a blank with value 0, meaning no field, and the saves drop any entry whose
    ''' value is 0. For example, fields A (id 7) and B (id 9) give " ":0, "A":7 and "B":9.
    ''' </summary>
    Private Function FldItems(ByVal t As ESRtTableWord) As ArrayList
        Dim l As New ArrayList
        l.Add(New Ocx11.CboItem(" ", 0))
        For Each f As ESRtFieldWord In t.Fields
            l.Add(New Ocx11.CboItem(f.Name, f.Id))
        Next
        Return l
    End Function

    Private Sub SetForm_initTabGrp(ByVal t As ESRtTableWord)
        Dim types As New ArrayList
        ' Order type values are 1 for ascending and 2 for descending, the same numbers stored
        ' after the colon in the specs.
        types.Add(New Ocx11.CboItem(ResourceControl.LoadResString("R35960", "升序"), 1))
        types.Add(New Ocx11.CboItem(ResourceControl.LoadResString("R35961", "降序"), 2))
        With grdGrp
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R21306", "分组字段"), 140, Ocx11.MyGrid.CESEnum_GridColEditStyle.cboList)
            .AddCol(ResourceControl.LoadResString("R21307", "排序"), 100, Ocx11.MyGrid.CESEnum_GridColEditStyle.cboList)
            .SetDropDown(1, FldItems(t))
            .SetDropDown(2, types)
        End With
        ' The columns are rebuilt on every call, so the field list follows the table passed in,
        ' and then the rows are filled.
        SetForm_TabGrp(t)
    End Sub

    Private Sub SetForm_TabGrp(ByVal t As ESRtTableWord)
        If t Is Nothing Then Exit Sub
        Dim bMon As Boolean = m_bMonitorChange
        m_bMonitorChange = False
        If grdGrp.ColumnCount = 0 Then SetForm_initTabGrp(t) : Exit Sub
        grdGrp.RowCount = 0
        ' GrpSpec "7:1,9:2" gives two rows, field 7 ascending and field 9 descending. Empty pieces
        ' are skipped, so an empty spec gives no rows.
        For Each s As String In Split(t.GrpSpec, ",")
            If s = "" Then Continue For
            grdGrp.RowCount = grdGrp.RowCount + 1
            grdGrp.Value(grdGrp.RowCount - 1, 1) = CInt(Split(s, ":")(0))
            grdGrp.Value(grdGrp.RowCount - 1, 2) = CInt(Split(s, ":")(1))
        Next
        ' With no grouping stored, the default row of field 0 and ascending is set, which
        ' AdjustBtnState treats as nothing to remove.
        If grdGrp.RowCount = 0 Then grdGrp.SetRow(0, 0, 1)
        AdjustBtnState()
        m_bMonitorChange = bMon
    End Sub

    Private Sub SetForm_InitTabOrd(ByVal t As ESRtTableWord)
        If t Is Nothing Then Exit Sub
        Dim bMon As Boolean = m_bMonitorChange
        m_bMonitorChange = False
        Dim cbos() As Ocx11.MyNoEditCbo = {_cboOrdNo_1, _cboOrdNo_2, _cboOrdNo_3}
        Dim types() As Ocx11.MyNoEditCbo = {_cboOrdType_1, _cboOrdType_2, _cboOrdType_3}
        ' Only the first three entries of OrdSpec are used; any entries after them are ignored.
        Dim ords() As String = Split(t.OrdSpec, ",")
        For i As Integer = 0 To 2
            m_arrOrdNo(i) = 0
            m_arrOrdType(i) = 0
            If i <= UBound(ords) AndAlso ords(i) <> "" Then
                m_arrOrdNo(i) = CInt(Split(ords(i), ":")(0))
                ' The stored type is 1-based and the combo index is 0-based. OrdSpec "9:2" puts
                ' field 9 in slot 0 with index 1 (descending), and slots 1 and 2 get field 0 and
                ' ascending.
                m_arrOrdType(i) = CInt(Split(ords(i), ":")(1)) - 1
            End If
            cbos(i).Items.Clear()
            For Each c As Ocx11.CboItem In FldItems(t)
                cbos(i).Items.Add(c)
                ' Items.Clear leaves no item selected, so a stored field id that matches no item
                ' is shown as no selection.
                If CInt(c.Item) = m_arrOrdNo(i) Then cbos(i).SelectedIndex = cbos(i).Items.Count - 1
            Next
            types(i).Items.Clear()
            types(i).Items.Add(ResourceControl.LoadResString("R35960", "升序"))
            types(i).Items.Add(ResourceControl.LoadResString("R35961", "降序"))
            types(i).SelectedIndex = m_arrOrdType(i)
        Next
        m_bMonitorChange = bMon
    End Sub

    Private Sub SetForm_TabOrdBy()
        ' Reads m_oTab.Name, so m_oTab must already be set.
        SetForm_InitTabOrd(m_oRtts.Item(m_oTab.Name))
    End Sub

    ''' <summary>Writes what the shown page changed; the tables are read anew.</summary>
    Private Function SaveChgOnTabs() As Boolean
        Try
            Dim fRepo As New ESDBFieldWordRepo
            Dim rRepo As New ESRtTableWordRepo
            fRepo.Connect(g_newConnState, "", "")
            rRepo.Connect(g_newConnState, "", "")
            ' The name is taken before saving so that m_oTab can be found again in the reloaded
            ' m_oTabs.
            Dim name As String = If(m_oTab Is Nothing, "", m_oTab.Name)
            Select Case tabs.SelectedIndex
                Case CESEnum_TabName.All
                    ' Rows are saved in their current grid order, and Num becomes the row index
                    ' plus 1. Moving a table to the second row gives it Num 2. A refused rename
                    ' returns False, and rows before it stay saved.
                    For i As Integer = 0 To grdTable.RowCount - 1
                        Dim t As ESDBTableWord = m_oTabs.Item(grdTable.Text(i, CESEnum_Table.OldTabName))
                        Dim rtt As ESRtTableWord = m_oRtts.Item(t.Name)
                        If Not SaveTabName(t, grdTable.Text(i, CESEnum_Table.TableName)) Then Return False
                        rtt.Hidden = CBool(grdTable.Text(i, CESEnum_Table.Hidden))
                        rtt.Num = i + 1
                        If Not rRepo.Save(rtt) Then Throw New Exception(rRepo.ErrDescription)
                    Next
                Case CESEnum_TabName.Table
                    If Not SaveTabName(m_oTab, txtTableName.Text) Then Return False
                    ' After a rename the new name is the one to look up once the tables are
                    ' reloaded.
                    name = m_oTab.Name
                    Dim rtt As ESRtTableWord = m_oRtts.Item(m_oTab.Name)
                    rtt.Hidden = optHidden.Checked
                    If Not rRepo.Save(rtt) Then Throw New Exception(rRepo.ErrDescription)
                Case CESEnum_TabName.Flds
                    For i As Integer = 0 To grdFld.RowCount - 1
                        ' Each row is matched to its field by the hidden FldId, not by the name,
                        ' which may have been edited.
                        Dim f As ESDBFieldWord = m_oTab.Fields.ItemById(CInt(grdFld.Text(i, CESEnum_Fld.FldId)))
                        Dim fName As String = Trim(grdFld.Text(i, CESEnum_Fld.FldName))
                        If fName = "" Then
                            EchoMsg(ResourceControl.LoadResString("R35968", "字段名不能为空"))
                            grdFld.SelectedRow(i)
                            ' An empty name stops the save at this row and selects it; rows before
                            ' it are already written.
                            Return False
                        End If
                        f.Name = fName
                        f.Hidden = CBool(grdFld.Text(i, CESEnum_Fld.Hidden))
                        If grdFld.Value(i, CESEnum_Fld.DataType) IsNot Nothing Then f.DataType = CInt(grdFld.Value(i, CESEnum_Fld.DataType))
                        If grdFld.Text(i, CESEnum_Fld.BaseType) <> "" Then f.BaseType = CInt(grdFld.Text(i, CESEnum_Fld.BaseType))
                        f.StdName = grdFld.Text(i, CESEnum_Fld.StdName)
                        ' Val turns an empty StdId into 0 instead of throwing.
                        f.StdId = CInt(Val(grdFld.Text(i, CESEnum_Fld.StdId)))
                        If Not fRepo.Save(f) Then Throw New Exception(fRepo.ErrDescription)
                    Next
                Case CESEnum_TabName.Grp
                    Dim l As New List(Of String)
                    For i As Integer = 0 To grdGrp.RowCount - 1
                        ' Rows whose field is 0 are dropped. Rows (7,1), (0,1) and (9,2) give
                        ' GrpSpec "7:1,9:2".
                        If CInt(Val(grdGrp.Value(i, 1))) <> 0 Then l.Add(CInt(grdGrp.Value(i, 1)) & ":" & CInt(Val(grdGrp.Value(i, 2))))
                    Next
                    Dim rtt As ESRtTableWord = m_oRtts.Item(m_oTab.Name)
                    rtt.GrpSpec = String.Join(",", l)
                    If Not rRepo.Save(rtt) Then Throw New Exception(rRepo.ErrDescription)
                Case CESEnum_TabName.Ord
                    Dim l As New List(Of String)
                    Dim cbos() As Ocx11.MyNoEditCbo = {_cboOrdNo_1, _cboOrdNo_2, _cboOrdNo_3}
                    Dim types() As Ocx11.MyNoEditCbo = {_cboOrdType_1, _cboOrdType_2, _cboOrdType_3}
                    For i As Integer = 0 To 2
                        Dim c As Ocx11.CboItem = TryCast(cbos(i).SelectedItem, Ocx11.CboItem)
                        ' The combo index is turned back into a 1-based type, and -1 counts as
                        ' ascending. Field 9 with index 1 gives "9:2".
                        If c IsNot Nothing AndAlso CInt(c.Item) <> 0 Then l.Add(CInt(c.Item) & ":" & (Math.Max(types(i).SelectedIndex, 0) + 1))
                    Next
                    Dim rtt As ESRtTableWord = m_oRtts.Item(m_oTab.Name)
                    rtt.OrdSpec = String.Join(",", l)
                    If Not rRepo.Save(rtt) Then Throw New Exception(rRepo.ErrDescription)
            End Select
            ' Setting m_bSaveOccured makes FormClosing raise the template version.
            m_bSaveOccured = True
            ChangeOff()
            GetTables()
            If name <> "" Then m_oTab = m_oTabs.Item(name)
            Return True
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
            Return False
        End Try
    End Function

    ''' <summary>Renames table t to name (refused when empty or taken) and its tree node with it.</summary>
    Private Function SaveTabName(ByVal t As ESDBTableWord, ByVal name As String) As Boolean
        ' The name is trimmed first, so the name check and the table name use the trimmed text. An
        ' unchanged name returns True with no repository call.
        name = Trim(name)
        If name = t.Name Then Return True
        ' Names already in m_oTabs are refused; the renamed table keeps its old key there until
        ' GetTables reloads.
        If name = "" OrElse m_oTabs.ContainsKey(name) Then
            EchoMsg(ErrorControl.GetErrMsg(ResourceControl.LoadResString("R35966", "表名 @ 为空或已被使用"), name))
            Return False
        End If
        ' A failed rename throws to the caller's Catch before the tree node or t.Name is changed.
        If Not m_oTabRepo.Rename(t.Id, name) Then Throw New Exception(m_oTabRepo.ErrDescription)
        Dim n As TreeNode = tv.GetNode(NodeKey(CESEnum_tvType.Table, CStr(t.Id)))
        If n IsNot Nothing Then n.Text = name
        t.Name = name
        Return True
    End Function

    ''' <summary>
    ''' With create True the table is created, and with False it is dropped. Nothing happens when
    ''' its Created state already matches.
    ''' </summary>
    Private Sub CreateTable(ByVal create As Boolean)
        Dim t As ESDBTableWord = GetNowTab()
        If t Is Nothing Then
            EchoMsg(ResourceControl.LoadResString("R35957", "无法识别当前数据表"))
            Exit Sub
        End If
        If t.Created = create Then Exit Sub
        ' Only dropping asks for confirmation, and answering No leaves everything unchanged.
        If Not create AndAlso EchoMsg(ErrMsg(35764, t.Name), QuestionStyle, ResourceControl.LoadResString("14")).Equals(DialogResult.No) Then Exit Sub
        If Not m_oTabRepo.Create(t, create) Then
            EchoError(m_oTabRepo.ErrNumber, m_oTabRepo.ErrDescription, Me.Text, True, 0)
            Exit Sub
        End If
        ' Monitoring is off while the check box and grid cell are updated, so this change is not a
        ' page edit. It is turned on afterwards instead of being restored.
        m_bMonitorChange = False
        chkCreated.Checked = create
        Dim r As Integer = grdTable.FindRow(CESEnum_Table.TableId, CStr(t.Id), 0)
        If r >= 0 Then grdTable.Text(r, CESEnum_Table.Created) = CStr(create)
        CheckTbrCreate(t)
        m_bMonitorChange = True
        ' A create or drop counts as a save, so closing raises the version.
        m_bSaveOccured = True
    End Sub

    Private Sub tb_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles flds.Click, prop.Click, up.Click, down.Click, delete.Click, create.Click, save.Click, unCreate.Click
        Try
            ' Items are told apart by their Name, so each toolbar item's Name must match one of
            ' these cases.
            Select Case CType(sender, ToolStripItem).Name
                Case "up", "down"
                    ' On the All page, up and down move tables, which changes the Num they get
                    ' when saved; on the other pages they move field rows.
                    Dim g As Ocx11.MyGrid = If(tabs.SelectedIndex = CESEnum_TabName.All, grdTable, grdFld)
                    If CType(sender, ToolStripItem).Name = "up" Then g.UpRow(-1) Else g.DownRow(-1)
                    CheckTbrUpDown()
                    ChangeOn()
                Case "delete"
                    DeleteItem()
                    CheckTbrDelete()
                Case "prop"
                    ' These items only select a tree node, and tv_AfterSelect then fills the page.
                    If GetNowTab() IsNot Nothing Then ClickTvByKey(NodeKey(CESEnum_tvType.Table, CStr(GetNowTab().Id)))
                Case "flds"
                    If GetNowTab() IsNot Nothing Then ClickTvByKey(NodeKey(CESEnum_tvType.Flds, CStr(GetNowTab().Id)))
                Case "save"
                    SaveChgOnTabs()
                Case "create"
                    CreateTable(True)
                Case "unCreate"
                    CreateTable(False)
            End Select
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles tv.AfterSelect
        Dim tp As CESEnum_tvType
        Dim key As String = ""
        ' The node name is split into its node type and item key, and both are kept in m_oState.
        SplitNodeKey_(e.Node.Name, tp, key)
        m_oState.NodType = tp
        m_oState.NodKey = e.Node.Name
        m_oState.ItemKey = key
        m_oState.ItemText = e.Node.Text
        Dim page As Integer
        Dim tabName As String = ""
        Select Case tp
            Case CESEnum_tvType.Tables : page = CESEnum_TabName.All
            Case CESEnum_tvType.Table : page = CESEnum_TabName.Table : tabName = e.Node.Text
            Case CESEnum_tvType.Flds : page = CESEnum_TabName.Flds : tabName = e.Node.Parent.Text
            ' A field node sits under the fields node of its table, so the table name is two
            ' levels up.
            Case CESEnum_tvType.Fld : page = CESEnum_TabName.Flds : tabName = e.Node.Parent.Parent.Text
            Case CESEnum_tvType.Grp : page = CESEnum_TabName.Grp : tabName = e.Node.Parent.Text
            ' Case Else covers the default order node and any other type.
            Case Else : page = CESEnum_TabName.Ord : tabName = e.Node.Parent.Text
        End Select
        ' Monitoring stays off until the end. The fills below read m_oTab, so it must name the
        ' chosen table by then.
        m_bMonitorChange = False
        ShowTab(page, tabName <> "", tabName)
        Select Case page
            Case CESEnum_TabName.Flds
                SetForm_InitTabFlds(m_oTab)
                ' For a field node the grid row with that field's id is selected.
                If tp = CESEnum_tvType.Fld Then grdFld.SelectedRow(grdFld.FindRow(CESEnum_Fld.FldId, key, 0))
            Case CESEnum_TabName.Grp : SetForm_initTabGrp(m_oRtts.Item(m_oTab.Name))
            Case CESEnum_TabName.Ord : SetForm_InitTabOrd(m_oRtts.Item(m_oTab.Name))
        End Select
        ' The type is capped at 5, the last slot of m_arrToolbar. The entry "up,down:0" shows up
        ' as enabled and down as disabled, and it hides every other button.
        Dim items() As String = Split(m_arrToolbar(Math.Min(CInt(tp), 5)), ",")
        For Each it As ToolStripItem In tb.Items
            ' Separators keep their visibility.
            If TypeOf it Is ToolStripSeparator Then Continue For
            it.Visible = Array.Exists(items, Function(s) Split(s, ":")(0) = it.Name)
            If it.Visible Then it.Enabled = Not Array.Exists(items, Function(s) s = it.Name & ":0")
        Next
        CheckTbrUpDown()
        CheckTbrCreate()
        m_bMonitorChange = True
    End Sub

    Private Sub grdFld_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdFld.CellContentClick
        ' A check box click counts as a change as soon as it is made.
        If grdFld.RowCount > 0 AndAlso TypeOf grdFld.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then ChangeOn()
    End Sub

    Private Sub grdFld_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdFld.CellValueChanged
        ' Changes made by code while monitoring is off are ignored by ChangeOn.
        If grdFld.RowCount > 0 Then ChangeOn()
    End Sub

    Private Sub grdTable_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdTable.CellContentClick
        If grdTable.RowCount > 0 AndAlso TypeOf grdTable.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then ChangeOn()
    End Sub

    Private Sub grdTable_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdTable.CellValueChanged
        If grdTable.RowCount > 0 Then ChangeOn()
    End Sub

    Private Sub grdTable_SelectedIndexChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer, ByVal itemData As Object, ByVal text As String) Handles grdTable.SelectedIndexChanged
        If grdTable.RowCount > 0 Then ChangeOn()
    End Sub

    Private Sub grdTable_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles grdTable.DoubleClick
        ' Opens the fields branch of the current row's table, found by its TableId cell, and uses
        ' row 0 when no row is current.
        If grdTable.RowCount > 0 Then ClickTvByKey(NodeKey(CESEnum_tvType.Flds, grdTable.Text(Math.Max(grdTable.CurrentRowIndex, 0), CESEnum_Table.TableId)))
    End Sub

    Private Sub grdTable_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles grdTable.SelectionChanged
        ' Moving the selection changes whether up and down can be used.
        If grdTable.RowCount > 0 Then CheckTbrUpDown()
    End Sub
End Class
End Namespace
