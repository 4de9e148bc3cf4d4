' Saves the table-design dialog's edits and keeps its grids, tree and cached table objects in step
' with the repository. The tab page decides what is saved: page 2 is the table list, 0 one table's
' info, 1 its fields, 3 grouping and 4 ordering. SaveChgOnTabs picks the matching routine, then
' records the table set as recently used. The save routines report bad input through Err.Raise, so
' SaveChgOnTabs' ErrHandler shows the message and skips the bookkeeping after the save. Code that
' writes grid cells itself first clears m_bMonitorChange, and each successful change sets
' m_bSaveOccured.
Imports ESDm

Namespace FenvaVex
Partial Friend Class frmDgn_Tables
	Inherits BaseDialogForm
	'**当前管理或定义的表格的Id(这是一个字符串，形如：300100)

    '===================================================
    '** 是不是字段范围发生了变化


    '**记录当前的状态值
    '**记录当前的状态值

    '**该表格集合
    '**该表格集合
    '**该表格
    '**该表格
    '**该表格包含的字段对应的Repo
    '**该表格包含的字段对应的Repo

    '是否导入表或者拷贝单元格，字段的情况

    Private Sub SetFldLink()
        '设置字段的链接信息
        '设置字段的链接信息
        With grdFld
            Dim sFldName As String
            ' The hidden field-name column of the current row is the key that finds the ESRtField
            ' in m_oTab.Fields.
            sFldName = .Text(.CurrentRowIndex, 19) 'SC_FLDNAME_COL_FLDS

            Dim rf As ESRtField
            rf = m_oTab.Fields.Item(sFldName)

            Dim sLink As String
            sLink = ""

            ' The link column is rewritten only when SetLink returns True. The text shown depends
            ' on the link type, and a type not listed leaves it empty.
            If SetLink(m_oTab, rf) Then
                m_bMonitorChange = False
                Select Case rf.LinkType
                    Case Enum_LinkType.linkToUrl
                        sLink = MakeLink2UrlDesc(rf.FldLinks.Item(0).LinkToUrl)
                    Case Enum_LinkType.LinkToExe
                        '当前的表格字段直接定义Exe
                        sLink = IIf(String.IsNullOrEmpty(rf.FldLinks.Item(0).LinkToUrl), ResourceControl.LoadResString("R25640", "..."), rf.FldLinks.Item(0).LinkToUrl)
                    Case Enum_LinkType.linkToRt
                        '第一类链接，是关联到另一张表
                        sLink = rf.FldLinks.Item(0).LinkRtName
                    Case Enum_LinkType.LinkToExp
                        '当前表链接
                        For iCount As Integer = 0 To rf.FldLinks.Count - 1
                            ' The IIf keeps a leading comma out of the list, so links to tables A,
                            ' B and C display as "A,B,C".
                            sLink = sLink & IIf(
                                sLink = "", rf.FldLinks.Item(iCount).LinkRtName, "," & rf.FldLinks.Item(iCount).LinkRtName)
                        Next
                End Select
                .Text(.CurrentRowIndex, 16) = sLink 'SC_LINKTO_COL_FLDS
                m_bMonitorChange = True
                m_bSaveOccured = True
            End If
        End With
    End Sub
    Private Sub SetFldDataFormat()
        '设置字段数据格式信息
        '设置字段数据格式信息

        With grdFld
            Dim sFldName As String
            sFldName = .Text(.CurrentRowIndex, 19) 'SC_FLDNAME_COL_FLDS

            Dim rf As ESRtField
            rf = m_oTab.Fields.Item(sFldName)

            Dim fcTmp As CESEnum_FontClass
            If SetDataFormat(rf, fcTmp) Then
                m_bMonitorChange = False

                ' When the new font class name equals the text already in column 24,
                ' MultiCellChanged is called directly for that cell before the text is written
                ' again.
                If .Text(.CurrentRowIndex, 24) = GetFontClassName(fcTmp) Then
                    MultiCellChanged(.CurrentRowIndex, 24)
                End If

                .Text(.CurrentRowIndex, 24) = GetFontClassName(fcTmp)

                m_bMonitorChange = True
                m_bSaveOccured = True
            End If
        End With
    End Sub
    Private Function SetDataFormat(ByRef rf As ESRtField, ByRef classType As CESEnum_FontClass) As Boolean
        '字段数据格式定义函数
        '字段数据格式定义函数
        Dim frm As New frmDgn_FldDataFormat

        Dim ireturn As DialogResult
        ' The same rf and classType go to the format dialog. The function returns True only when
        ' the dialog closes with OK.
        ireturn = frm.ShowAndReturn(rf, classType)
        SetDataFormat = (ireturn = System.Windows.Forms.DialogResult.OK)
        frm = Nothing
    End Function
    Private Sub ShowRefInfo()
        '显示当前表或当前字段的引用信息
        '显示当前表或当前字段的引用信息

        Dim bIsTab As Boolean
        bIsTab = False

        Dim sTitle As String
        sTitle = ""

        Dim i As Integer
        i = 0

        Dim sFldName As String
        sFldName = ""

        Dim oTab As ESRtTable
        oTab = Nothing

        ' On the field page the title is the field's display text plus its BaseFldId. On other
        ' pages it is the table's Id:DtId, and the table name is passed with bIsTab set.
        If tabs.SelectedIndex = 1 Then
            If grdFld.RowCount() = 0 Then Exit Sub
            i = grdFld.CurrentRowIndex
            If m_oTab Is Nothing Then
                EchoMsg(ResourceControl.LoadResString("R35957", "无法识别当前数据表"))
                Exit Sub
            End If
            sFldName = grdFld.Text(i, 19)

            sTitle = grdFld.Text(i, 17) & ":" & m_oTab.Fields.Item(sFldName).BaseFldId
        Else
            oTab = GetNowTab()

            If oTab Is Nothing Then
                Exit Sub
            End If

            sFldName = oTab.Name

            sTitle = oTab.Id & ":" & oTab.DtId
            bIsTab = True
        End If
        RefInfoFrm(sTitle, bIsTab, sFldName)
    End Sub
    Private Sub ShowItemProp()
        If tabs.SelectedIndex = 1 Then
            '用户当前在字段列表上，直接定义字段属性
            FldProp(grdFld.Text(grdFld.CurrentRowIndex, 19))
        Else
            Dim oTab As ESRtTable = GetNowTab()
            If oTab Is Nothing Then Exit Sub
            ' Outside the field page, the current table's properties are reached by clicking its
            ' tree node, found by its Table node key.
            ClickTvByKey(NodeKey(frmDgn_Tables.CESEnum_tvType.Table, oTab.Id))
        End If
    End Sub

    Private Function GetNowTab() As ESRtTable
        ' An empty collection yields Nothing before any grid is read.
        If m_oTabs.Count = 0 Then Return Nothing
        '取得用户当前操作的表格，因为可以在表格信息页或表格列表页操作
        '取得用户当前操作的表格，因为可以在表格信息页或表格列表页操作

        If tabs.SelectedIndex = 2 Then
            '如果当前在表格列表页，取表格列表中指定的表格
            Dim iRow As Integer
            iRow = grdTable.CurrentRowIndex
            ' With no current row the first row is used. A name in column 11 that is not in
            ' m_oTabs makes the function return Nothing.
            If iRow < 0 Then iRow = 0
            Dim sTabName As String
            sTabName = grdTable.Text(iRow, 11)

            If m_oTabs.ContainsKey(sTabName) Then
                Return m_oTabs.Item(sTabName)
            End If
        Else
            Return m_oTab
        End If
    End Function


    Private Sub CreateTable()
        ' Repository failures are raised into ErrHandler, which reports them under "createTable".
        ' A table already marked Created returns without any action.
        On Error GoTo ErrHandler
        '向数据库创建一个表格

        Dim oTab As ESRtTable
        oTab = GetNowTab()
        If oTab Is Nothing Then
            EchoMsg(ResourceControl.LoadResString("R35957", "无法识别当前数据表"))
            Exit Sub
        End If
        If oTab.Created = True Then Exit Sub

        If Not m_oRepo.Create(oTab) Then
            Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)
        End If
        m_bMonitorChange = False
        ' Once the table exists, the spec, the created flags in the grid and checkbox, and the
        ' create toolbar are refreshed with change monitoring off.
        RefreshSpec(oTab)
        RefreshForm_Created(1)
        CheckTbrCreate(oTab)
        '审核表格建完，将tbrCreate隐藏

        m_bMonitorChange = True

        m_bSaveOccured = True

        Exit Sub
ErrHandler:
        EchoError(Err.Number, Err.Description, "createTable")

    End Sub

    ''' <summary>
    ''' Any nonzero created value shows as True. Only the table-list page and the table-info page
    ''' are updated; other pages are left alone.
    ''' </summary>
    Private Sub RefreshForm_Created(Optional ByVal created As Integer = 1)
        '更新界面表格的创建状态信息
        '更新界面表格的创建状态信息
        '更新表格信息中的表格创建状态

        Dim iRow As Integer
        If tabs.SelectedIndex = 2 Then
            '如果当前在表格列表页，取表格列表中指定的表格
            iRow = grdTable.CurrentRowIndex
            If iRow < 0 Then iRow = 0
            grdTable.Text(iRow, 3) = CStr(created <> 0)
        ElseIf tabs.SelectedIndex = 0 Then
            chkCreated.Checked = (created <> 0)

            If m_oTab Is Nothing Then Exit Sub
            ' On the info page the matching table-list row is found by the table Id in column 10,
            ' so both views show the same state. No row is changed if none matches.
            iRow = grdTable.FindRow(10, CStr(m_oTab.Id))
            If iRow >= 0 Then
                grdTable.Text(iRow, 3) = CStr(created <> 0)
            End If
        End If
    End Sub

    Private Function GetChgedTypeName() As String
        On Error GoTo ErrHandler

        Dim sType As String
        sType = ""
        ' Pages 0 and 2 both edit table properties, so they share one label. Any other page index
        ' returns an empty string.
        If tabs.SelectedIndex = 2 Or tabs.SelectedIndex = 0 Then
            sType = ResourceControl.LoadResString("R35995", "数据表属性") '数据表属性
        ElseIf tabs.SelectedIndex = 1 Then
            sType = ResourceControl.LoadResString("R35996", "字段属性") '字段属性
        ElseIf tabs.SelectedIndex = 4 Then
            sType = ResourceControl.LoadResString("R35997", "排序信息") '排序信息
        ElseIf tabs.SelectedIndex = 3 Then
            sType = ResourceControl.LoadResString("R35998", "分组信息") '分组信息
        End If
        GetChgedTypeName = sType
        Exit Function
ErrHandler:
        EchoError(Err.Number, Err.Description)
    End Function

    Private Function SaveChgOnTabs() As Boolean
        On Error GoTo ErrHandler

        ' SaveTab_Flds is the only save that returns a result. When it returns False the function
        ' exits with False, so the recent-list update and ChangeOff are skipped.
        If tabs.SelectedIndex = 2 Then
            '当表格集中定义时，将修改部分写回到m_oTabs(Index)
            SaveTabsInfo()

        ElseIf tabs.SelectedIndex = 0 Then
            '保存表格信息对表格信息进行的修改,将修改写入数据库
            '保存表格信息对表格信息进行的修改,将修改写入数据库
            SaveTab_Info()

        ElseIf tabs.SelectedIndex = 1 Then
            ' 保存字段信息的改变
            '保存字段信息的改变
            If Not SaveTab_Flds() Then Exit Function

        ElseIf tabs.SelectedIndex = 4 Then
            ' 保存表格的排序信息的改变
            ' 保存表格的排序信息的改变

            SaveTab_Ord()
        ElseIf tabs.SelectedIndex = 3 Then
            '保存表格的分组信息的改变
            '保存表格的分组信息的改变
            SaveTab_Grp()
        End If
        ' After any page is saved, m_sRtId is stored in the user's server-side recent list. It is
        ' added to goUser's list only when cTmpRepo can connect, using the RtName it loads.
        g_oEMnew.SaveURecent(
            g_newConnState.loginInfo.userId, Enum_URecType.tmp1BaseRecentRt, m_sRtId)
        Dim oTmpTmp As cTmp

        Dim oRepoTmp As cTmpRepo
        oRepoTmp = New cTmpRepo

        If oRepoTmp.Connect(g_newConnState) Then
            oTmpTmp = oRepoTmp.GetOne(m_sRtId)
            goUser.AddRecentTmp(
                Enum_URecType.tmp1BaseRecentRt, m_sRtId, oTmpTmp.RtName)

        End If


        ' ChangeOff runs only after every earlier step has succeeded, so a raised error leaves the
        ' pending-change state as it was.
        ChangeOff()
        m_bSaveOccured = True
        SaveChgOnTabs = True

        Exit Function
ErrHandler:
        EchoError(Err.Number, Err.Description)
    End Function

    Private Sub SaveTab_Ord()
        Dim cboOrds() As Ocx11.MyNoEditCbo
        Dim cboTypes() As Ocx11.MyNoEditCbo

        Dim sOrdFlds As String

        '保存表格的排序信息的改变
        '保存表格的排序信息的改变
        sOrdFlds = ""

        ' The three order-field and order-type combos are paired by index, so slot i of m_arrOrdNo
        ' and m_arrOrdType comes from the same pair.
        ReDim cboOrds(2)
        cboOrds(0) = _cboOrdNo_1
        cboOrds(1) = _cboOrdNo_2
        cboOrds(2) = _cboOrdNo_3

        ReDim cboTypes(2)
        cboTypes(0) = _cboOrdType_1
        cboTypes(1) = _cboOrdType_2
        cboTypes(2) = _cboOrdType_3

        Dim iOrdFld As Integer
        For i As Integer = 0 To UBound(cboOrds)
            ' All three slots are copied into the arrays, including slots with no field chosen.
            ' Only slots whose SelectedIndex is above 0 go into sOrdFlds.
            m_arrOrdNo(i) = CInt(cboOrds(i).ItemData)
            m_arrOrdType(i) = cboTypes(i).SelectedIndex
            If cboOrds(i).SelectedIndex > 0 Then
                iOrdFld = CInt(cboOrds(i).ItemData)
                ' A field counts as repeated whether it was stored bare or with ":1". For example,
                ' field 5 with type 0 and field 8 with type 1 build ",5,8:1".
                If ItemExists(iOrdFld, sOrdFlds) _
                Or ItemExists(iOrdFld & ":1", sOrdFlds) Then 'TM0135
                    Err.Raise(-1, , ErrMsg(35999, cboOrds(i).Text))
                End If
                sOrdFlds = sOrdFlds & "," & iOrdFld
                If cboTypes(i).SelectedIndex > 0 Then
                    sOrdFlds = sOrdFlds & ":" & cboTypes(i).SelectedIndex
                End If
            End If
        Next

        If Len(sOrdFlds) > 0 Then
            ' Mid drops the leading comma each entry adds, turning ",5,8:1" into "5,8:1". An empty
            ' list stays empty.
            sOrdFlds = Mid(sOrdFlds, 2)
        End If

        If Not m_oRepo.UpdateOrd(m_oTab, sOrdFlds) Then Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)

    End Sub
    Private Sub SaveTab_Grp()

        Dim iFld As Integer
        Dim sGrpFlds As String
        Dim sGrpIds As String = ""

        '保存表格的分组信息的改变
        '保存表格的分组信息的改变
        sGrpFlds = ""
        ' EndEdit commits a cell still being edited, so Text returns the value the user typed.
        grdGrp.EndEdit()
        For i As Integer = 0 To grdGrp.RowCount - 1
            ' Rows with no field id or id "0" are skipped. sGrpIds holds bare ids only, so the
            ' duplicate test does not depend on the level suffix in sGrpFlds.
            If grdGrp.Text(i, 1) <> "" And grdGrp.Text(i, 1) <> "0" Then 'SC_COL_GRP_FLDID

                iFld = grdGrp.Text(i, 1) 'SC_COL_GRP_FLDID
                ' A group field counts as a duplicate whatever level it was stored with.
                ' Level 1 is stored bare and higher levels get ":level", so field 5 at level 1 and
                ' field 8 at level 2 give "5,8:2".
                If ItemExists(iFld, sGrpIds) Then 'TM0135
                    Err.Raise(-1, , ErrMsg(35999, grdGrp.FormattedValue(i, 1)))
                End If
                sGrpIds = sGrpIds & "," & iFld
                sGrpFlds = sGrpFlds & "," & iFld

                ' The level column must convert with CDbl. Levels of 1 or less add no suffix.
                If CDbl(grdGrp.Text(i, 2)) > 1 Then
                    sGrpFlds = sGrpFlds & ":" & CDbl(grdGrp.Text(i, 2)) 'SC_COL_GRP_FLDLEV
                End If
            End If
        Next

        If Len(sGrpFlds) > 0 Then
            sGrpFlds = Mid(sGrpFlds, 2)
        End If
        If Not m_oRepo.UpdateGrp(m_oTab, sGrpFlds) Then Err.Raise(m_oRepo.ErrNumber, , m_oRepo.ErrDescription)

    End Sub

    ''' <summary>
    ''' Rebuilds the table collection from the table-list grid in row order. Column 1 holds the
    ''' edited name and column 11 the name the table is keyed by.
    ''' </summary>
    Private Sub SaveTabsInfo()
        '保存表格信息的改变，将表格信息保存到数据库
        '表格名称不能为空，并不能在表格名称中出现数字在第一位的情况。
        '保存表格信息的改变，将表格信息保存到数据库

        '1.要保证表格名不超过范围。
        '2.表格名不能是空
        '3.表格名在表格范围内不能重复
        '4.表格名不能是数字
        '5.表格名不能同系统的限制字冲突

        Dim i As Integer

        Dim bTableRenew As Boolean
        Dim bTabSeNew As Boolean

        Dim oTabsTmp As ESRtTables
        oTabsTmp = New ESRtTables


        Dim sAlias As String
        Dim sErr As String

        Dim sTabIds As String
        sTabIds = ""
        Dim sDtIds As String
        sDtIds = ""
        Dim sTabNames As String
        sTabNames = ""

        Dim sName As String, sTabName As String

        grdTable.EndEdit()
        For i = 0 To grdTable.RowCount - 1
            ' The name with special characters removed is written back to the grid, so the user
            ' sees what is saved.
            sName = ClearSpecChar(grdTable.Text(i, 1)) 'SC_PKID_COL_TABS

            grdTable.Text(i, 1) = sName 'SC_PKID_COL_TABS

            sTabName =
                grdTable.Text(i, 11) 'SC_NAME_COL_TABS

            Dim rt As ESRtTable
            ' The table is looked up by its stored name, so a row being renamed still finds its
            ' object.
            rt = m_oTabs.Item(sTabName)

            If sName = "" Then
                Err.Raise(-1,, ResourceControl.LoadResString("R35725"))
            End If

            ' sTabNames holds only rows already processed. A duplicate is caught at its second
            ' row, and that cell gets focus.
            If ItemExists(sName, sTabNames) Then
                grdTable.CurrentCell = grdTable.Rows(i).Cells(1)
                grdTable.Focus()


                Err.Raise(-1, ,
                    ErrMsg(35724, sName))

            End If

            ' Only renamed rows are checked against naming rules and existing data tables. They
            ' also set bTabSeNew, which makes the tree rebuild later.
            If sName <> sTabName Then
                bTableRenew = True

                sErr = ""


                If Not Valid_TableName(sName, sErr) Then
                    grdTable.CurrentCell = grdTable.Rows(i).Cells(1)
                    grdTable.Focus()
                    Err.Raise(-1, , sErr)
                End If
                If CheckDtExists(sName) Then
                    grdTable.CurrentCell = grdTable.Rows(i).Cells(1)
                    grdTable.Focus()
                    Err.Raise(-1, , ErrorControl.GetErrMsg(ResourceControl.LoadResString("R27219"), i, sName))
                End If
                AppItemToList(rt.Id, sTabIds)
                AppItemToList(rt.DtId, sDtIds)
                bTabSeNew = True

            End If
            AppItemToList(sName, sTabNames)


            sAlias = ClearSpecChar(grdTable.Text(i, 8))
            TTrim(sAlias)

            ' An alias is validated only when it is not empty and differs from the stored one.
            ' Clearing an alias needs no check.
            If sAlias <> "" And sAlias <> rt.Alias Then
                sErr = ""
                If Not Valid_ObjName(sAlias, sErr) Then
                    Err.Raise(-1, , sErr)
                End If
            End If
            rt.Name = sName

            ' RealName follows the new name only for tables not in a linked server.
            If Not rt.InLinkServer Then
                rt.RealName = sName
            End If

            rt.Alias = sAlias

            rt.Hidden = grdTable.CheckedCell(i, 7)
            rt.ExtDownward = grdTable.CheckedCell(i, 5)
            rt.ExtRightward = grdTable.CheckedCell(i, 6)
            rt.Hidden = grdTable.CheckedCell(i, 7)
            rt.Required = grdTable.CheckedCell(i, 9)
            ' Num follows the grid row. A table moved from row 2 to row 0 gets Num 0 and forces
            ' the tree to rebuild.
            If rt.Num <> i Then
                rt.Num = i
                bTabSeNew = True
            End If


            oTabsTmp.Add(rt)

        Next

        ' m_oTabs is replaced before the repository save. A failed save leaves the rebuilt
        ' collection in place.
        m_oTabs = oTabsTmp

        Dim oRepoTmp As cESM
        oRepoTmp = New cESM
        oRepoTmp.Connect(g_newConnState)

        If Not oRepoTmp.SaveTabsInfo(m_oTabs) Then
            Err.Raise(oRepoTmp.ErrNumber, , oRepoTmp.ErrDescription)
        End If

        m_bChangedOnTab = False
        If Not m_oTab Is Nothing Then
            SetForm_TableInfo(m_oTab, False)
        End If

        '如果有排序改变的话
        If bTabSeNew Then
            ' After a rebuild the first tree node is selected, because the old node objects no
            ' longer exist.
            ShowTree()
            tv.SelectedNode = tv.Nodes.Item(0)
        End If

        If bTableRenew Then
            For i = 0 To grdTable.RowCount - 1
                ' Column 11 is set to the saved name so later lookups by key match. Without a
                ' rebuild, only the renamed node's text is updated, found by the DtId in column
                ' 10.
                If grdTable.Text(i, 11) <> grdTable.Text(i, 1) Then 'SC_NAME_COL_TABS, SC_PKID_COL_TABS
                    grdTable.Text(i, 11) = grdTable.Text(i, 1) 'SC_PKID_COL_TABS
                    If Not bTabSeNew Then
                        '当排序未改动时，同步树的节点
                        tv.Nodes.Item(
                            NodeKey(frmDgn_Tables.CESEnum_tvType.Table, grdTable.Text(i, 10))).Text = grdTable.Text(i, 1) 'SC_DTID_COL_TABS
                    End If
                End If
            Next
            '表名发生改变时，将变量技术改变
            m_bTabRngChanged = True
        End If
        oRepoTmp = Nothing
    End Sub

    Private Sub SaveTab_Info()
        Dim bTabNameChg As Boolean

        Dim sName As String
        Dim sKey As String
        Dim oChk As cESM

        Dim sAlias As String
        Dim sErr As String
        sAlias = ""
        sErr = ""
        ' 保存表格信息对表格信息进行的修改,将修改写入数据库
        ' 保存表格信息对表格信息进行的修改,将修改写入数据库
        If Trim(cboSheetName.Text) = "" Then
            cboSheetName.Focus()
            Err.Raise(-1, , ErrMsg(21301))
        End If

        ' PureString cleans the typed name, and the cleaned value is shown before validation, so
        ' errors refer to what is saved.
        sName = PureString(txtTableName.Text)
        txtTableName.Text = sName
        If sName = "" Then
            txtTableName.Focus()
            Err.Raise(-1, , ErrMsg(35725))
        End If

        sKey = m_oTab.Name
        ' Only a name different from m_oTab.Name is checked against naming rules and existing data
        ' tables.
        If sName <> sKey Then

            If Not Valid_TableName(sName, sErr) Then
                txtTableName.Focus()
                Err.Raise(-1, , sErr)
            End If
            If CheckDtExists(sName) Then
                txtTableName.Focus()
                Err.Raise(-1, , ErrMsg(35726, sName))
            End If
            bTabNameChg = True
        End If

        ' The alias is read and stored only while the visible option is checked. Otherwise the old
        ' alias is kept.
        If optVisible.Checked Then
            sAlias = ClearObjName(txtAlias.Text)

            If sAlias <> "" And m_oTab.Alias <> sAlias Then
                If Not Valid_ObjName(sAlias, sErr) Then
                    txtAlias.Focus()

                    Err.Raise(-1, , sErr)
                End If
            End If
            m_oTab.Alias = sAlias
        End If


        If bTabNameChg Then
            m_oTab.Name = sName

            If Not m_oTab.InLinkServer Then
                m_oTab.RealName = sName
            End If
            ' The collection is keyed by name, so a renamed table is removed under its old key and
            ' added again.
            m_oTabs.Remove(sKey)


            m_oTabs.Add(m_oTab)
        End If

        ' Moving the table to another sheet counts as a change of table range, as a rename does.
        If m_oTab.SheetId <> cboSheetName.ItemData Then
            m_bTabRngChanged = True
        End If
        m_oTab.SheetId = cboSheetName.ItemData
        m_oTab.SheetName = cboSheetName.Text
        m_oTab.Hidden = optHidden.Checked

        ' A disabled checkbox leaves the stored extension flag unchanged.
        If chkExtDown.Enabled Then
            m_oTab.ExtDownward = chkExtDown.Checked
        End If

        If chkExtRight.Enabled Then
            m_oTab.ExtRightward = chkExtRight.Checked
        End If
        ' Required is True only when its frame is visible and the box is checked, so a hidden
        ' frame clears the flag.
        If frmRequired.Visible And chkRequired.Checked Then
            m_oTab.Required = True
        Else
            m_oTab.Required = False
        End If
        oChk = New cESM
        oChk.Connect(g_newConnState)
        If Not oChk.SaveTabInfo(m_oTab) Then
            Err.Raise(oChk.ErrNumber, , oChk.ErrDescription)
        End If
        m_bChangedOnTab = False
        ' The tree node, state text and caption change only after the repository save succeeds.
        If bTabNameChg Then
            tv.CurrentNode().Text = sName
            m_oState.ItemText = sName
            lblTabName.Text = GetCaptionOflblTabName_(sName)
            m_bTabRngChanged = True
        End If

        SetForm_GrdTable()
        oChk = Nothing
    End Sub

    Private Function GetCaptionOflblTabName_(ByVal sTabName As String) As String
        Dim iWidth As Integer
        iWidth = 20
        ' The width is 20 characters, doubled to 40 when resource R99 reads 8. A 25-character name
        ' under width 20 shows its first 20 characters plus "...".
        If ResourceControl.LoadResString("R99", "0") = 8 Then
            iWidth = iWidth * 2
        End If
        If Len(sTabName) > iWidth Then
            sTabName = Strings.Left(sTabName, iWidth) & "..."
        End If
        Return ErrorControl.GetErrMsg(ResourceControl.LoadResString("R35959", "@ 的字段定义："), sTabName) '@ 的字段定义：
    End Function
End Class
End Namespace
