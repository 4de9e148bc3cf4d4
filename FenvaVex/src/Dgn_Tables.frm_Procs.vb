' Drives a table-design dialog: grdTable lists the tables in m_oTabs, grdFld lists the fields of
' the current table m_oTab, and a tree view plus toolbar and popup menus move between them and
' start actions. User edits reach ChangeOn, which marks the tab dirty and enables the save button
' only while m_bMonitorChange is True. Code that writes grid cells itself switches that flag off
' first, so its own writes are not taken as edits. Actions that change the repository at once set
' m_bSaveOccured, and closing the form then increments a version before form settings are stored.
Namespace FenvaVex
Partial Friend Class frmDgn_Tables
    Inherits BaseDialogForm

#Region "Windows 窗体设计器生成的代码 "
#End Region

#Region "Table Grid "
    ''' <summary>
    ''' Rebuilds every grdTable row from m_oTabs and then restores the previous selection. The style
    ''' text comes from a resource key built from the style number, e.g. Style 1 gives "R35981" and
    ''' Style 3 gives "R35983".
    ''' </summary>
    Private Sub SetForm_GrdTable()
        Dim i As Integer
        Dim sNowTabName As String = ""
        Dim iCount As Integer

        iCount = m_oTabs.Count
        ' The key of the selected row has to be read before RowCount is reset, because rebuilding
        ' the rows loses the current row.
        If grdTable.CurrentRowIndex >= 0 Then sNowTabName = grdTable.Text(grdTable.CurrentRowIndex, 10)
        grdTable.RowCount = iCount
        For i = 0 To iCount - 1
            With m_oTabs.Item(i)
                grdTable.SetRow(i, .Name, .SheetName, .Created, _
                                LoadResString("R" & CStr(35981 + .Style - 1)), _
                                .ExtDownward, .ExtRightward, .Hidden, .Alias, .Required, .Id, .Name)
                ' Column 5 is locked for list-class and list-value styles, and column 6 for
                ' list-class and line styles.
                grdTable.set_CellReadonly(i, 5, .Style = CESEnum_TabStyle.EXTAB_STYLE_LISTCLASS _
                                                   OrElse .Style = CESEnum_TabStyle.EXTAB_STYLE_LISTVALUE)
                grdTable.set_CellReadonly(i, 6, .Style = CESEnum_TabStyle.EXTAB_STYLE_LISTCLASS _
                                                   OrElse .Style = CESEnum_TabStyle.EXTAB_STYLE_LINE)
                ' List-class rows also get column 9 forced to "False" and locked, so that value
                ' cannot be set for them.
                If .Style = CESEnum_TabStyle.EXTAB_STYLE_LISTCLASS Then
                    grdTable.Text(i, 9) = CStr(False)
                    grdTable.set_CellReadonly(i, 9, True)
                End If
            End With
        Next
        grdTable.AutoResizeColumns()

        ' FindRow searches column 10 for the remembered key. The first row is selected only when
        ' nothing was selected before and no current table is set.
        If sNowTabName <> "" Then
            grdTable.SelectedRow(grdTable.FindRow(10, sNowTabName, 0))
        ElseIf m_oTab Is Nothing And m_oTabs.Count > 0 Then
            grdTable.SelectedRow(0)
        End If
        ' Putting the current cell on column 2 makes the selected row the current row.
        If grdTable.RowCount > 0 Then
            If Not grdTable.CurrentRow Is Nothing Then
                grdTable.CurrentCell = grdTable.CurrentRow.Cells(2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the column 10 text of the current row. This is the same column SetForm_GrdTable uses
    ''' to restore selection. It returns "" when no row is current (index -1).
    ''' </summary>
    Private Function GrdTable_GetKey() As String
        Dim iIndex As Integer
        Dim sKey As String

        iIndex = grdTable.CurrentRowIndex
        Select Case iIndex
            Case -1
                GrdTable_GetKey = ""
            Case Else
                sKey = grdTable.Text(iIndex, 10)
                GrdTable_GetKey = sKey
        End Select
    End Function

    Private Sub frmDgn_Tables_FormClosing(ByVal Sender As Object, _
            ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim oTmp As cTmpRepo
        Try
            ' With no tables loaded the handler returns before anything else, so form settings are
            ' not saved either.
            If m_oTabs Is Nothing OrElse m_oTabs.Count = 0 Then Exit Sub

            ' Passing False for bResetTab means a "No" answer discards nothing on the tabs, since
            ' the form is closing anyway.
            CheckChanged(False, False)

            oTmp = New cTmpRepo
            ' A version increment is needed only if some action wrote to the repository during
            ' this session. If it fails, the close is cancelled and the settings are not saved.
            If m_bSaveOccured Then
                oTmp.Connect(g_newConnState, "", "")
                If oTmp.IncrementVer(m_sRtId) = False Then
                    EchoError(oTmp.ErrNumber, oTmp.ErrDescription, Me.Text, True, 0)
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            SettingXmlHelper.SaveFormSettingsXml(Me, m_sRtId, 0)
        Catch ex As Exception
            ' Exceptions are only reported; they do not set e.Cancel, so the form still closes.
            EchoError(ex, -1, "", 0)
        End Try
    End Sub

    ''' <summary>
    ''' Asks whether pending tab edits should be saved. "Yes" saves them. "No" resets the tab only
    ''' when bResetTab is True and either the focused tab did not change or the table tab (index 2)
    ''' is shown.
    ''' </summary>
    Private Sub CheckChanged(ByVal focusTabChanged As Boolean, Optional ByRef bResetTab As Boolean = True)
        Dim sMsg As String

        If Not m_bChangedOnTab Then Exit Sub

        sMsg = LoadResString("R35951", "修改了 @ ,要保存吗?")
        If MsgBox(ErrorControl.GetErrMsg(sMsg, GetChgedTypeName()), MsgBoxStyle.YesNo, LoadResString("R14")).Equals(MsgBoxResult.Yes) Then
            SaveChgOnTabs()
        Else
            If bResetTab AndAlso (focusTabChanged = False Or tabs.SelectedIndex = 2) Then ResetTab()
        End If
    End Sub

    ''' <summary>
    ''' EditedFormattedValue is read because, during a content click, the checkbox's new state is
    ''' not yet committed to the cell value.
    ''' </summary>
    Private Sub grdFld_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFld.CellContentClick
        If grdFld.RowCount = 0 Then Exit Sub

        If e.ColumnIndex = grdFld.ColumnIndex(1) Then
            ' Checking column 1 forces column 6 to True and locks it. Unchecking only unlocks
            ' column 6 and leaves its value as it is.
            If CBool(grdFld.EditedFormattedValue(e.RowIndex, 1)) Then
                grdFld.Text(e.RowIndex, 6) = True
            End If
            grdFld.set_CellReadonly(e.RowIndex, 6, CBool(grdFld.EditedFormattedValue(e.RowIndex, 1)))
        End If

        If e.ColumnIndex = grdFld.ColumnIndex(12) Then
            ' Unchecking column 12 clears the dependency in column 13 and locks it, which keeps
            ' column 13 empty whenever column 12 is off.
            If Not CBool(grdFld.EditedFormattedValue(e.RowIndex, 12)) Then
                grdFld.Text(e.RowIndex, 13) = ""
            End If
            grdFld.set_CellReadonly(e.RowIndex, 13, Not CBool(grdFld.EditedFormattedValue(e.RowIndex, 12)))
        End If

        If grdFld.get_CellReadonly(e.RowIndex, grdFld.RealColumnIndex(e.ColumnIndex)) Then Exit Sub
        If TypeOf grdFld.Columns.Item(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then
            ' In multi-select mode column 0 is the row-selection checkbox, so ticking it is not an
            ' edit.
            If grdFld.ChkMultiSelect AndAlso e.ColumnIndex = 0 Then Exit Sub
            ChangeOn()
        End If
    End Sub

    ''' <summary>
    ''' The leading empty item lets a field choose "no dependency". Each field's Id is stored as the
    ''' item's value, so column 13 holds an id and not a name.
    ''' </summary>
    Private Sub SetMergeDependDropDown()
        Dim i As Integer
        Dim sFld As ESRtField

        m_arrMergeDependFld.Clear()
        m_arrMergeDependFld.Add(New Ocx11.CboItem("", ""))
        For i = 0 To m_oTab.Fields.Count - 1
            sFld = m_oTab.Fields.Item(i)
            m_arrMergeDependFld.Add(New Ocx11.CboItem(sFld.Name, CStr(sFld.Id)))
        Next

        ' The list is rebuilt in every case, but it is attached to column 13 only for tables that
        ' are not InLinkServer.
        If Not m_oTab.InLinkServer Then grdFld.SetDropDown(13, m_arrMergeDependFld)
    End Sub

    ''' <summary>
    ''' Checks the merge dependencies of every field and shows a message for the first violation
    ''' before returning False. Fields that are not merged, or whose MergeDependFld is 0, are
    ''' skipped.
    ''' </summary>
    Private Function CheckCanMergeDepend() As Boolean
        Dim i As Integer
        Dim oFld As ESRtField
        Dim oFld2 As ESRtField

        For i = 1 To m_oTab.Fields.Count
            oFld = m_oTab.Fields.Item(i - 1)
            If oFld.IsMerge AndAlso oFld.MergeDependFld <> 0 Then
                If oFld.Id = oFld.MergeDependFld Then
                    EchoMsg(ErrorControl.GetErrMsg(LoadResString("R21310", "字段 @ 之间存在循环依赖关系"), oFld.Name))
                    Return False
                End If
                If m_oTab.Style = CESEnum_TabStyle.EXTAB_STYLE_MAP Then
                    ' The dependency is looked up by the key "F" plus its id, e.g. MergeDependFld
                    ' 7 gives "F7". In map-style tables both fields must carry the same HeadMark.
                    oFld2 = m_oTab.Fields.Item("F" & oFld.MergeDependFld)
                    If oFld.HeadMark <> oFld2.HeadMark Then
                        EchoMsg(ErrorControl.GetErrMsg(LoadResString("R21313", "字段 @ 依赖错误。行标字段只能依赖行标字段，列标字段只能依赖列标字段。"), oFld.Name))
                        Return False
                    End If
                End If
            End If
        Next

        Return True
    End Function

    Private Sub grdFld_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFld.CellValueChanged
        On Error GoTo errH

        If grdFld.RowCount = 0 Then Exit Sub

        ' In multi-select mode MultiCellChanged spreads the change to the other selected rows.
        ' Changes in the selection column 0 stop there and do not mark the tab dirty.
        If grdFld.ChkMultiSelect Then
            MultiCellChanged(e.RowIndex, e.ColumnIndex)
            If e.ColumnIndex = 0 Then Exit Sub
        End If

        ChangeOn()

        Exit Sub
errH:
        EchoError(Err.Number, Err.Description, "grdFld Changed", True, 0)
    End Sub

    Private Sub grdFld_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdFld.popClear
        On Error GoTo errH

        If grdFld.RowCount = 0 Then Exit Sub

        ' Clearing a non-empty link (16), standard (10) or data format (24) cell needs
        ' confirmation. Other columns are cleared without asking.
        If grdFld.Text(rowIndex, columnIndex) <> "" Then
            If columnIndex = 16 Then
                If MessageBox.Show(LoadResString("21314", "是否清除链接?"),
                                   LoadResString("R14", "提示"),
                                   MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
            ElseIf columnIndex = 10 Then
                If MessageBox.Show(LoadResString("21315", "是否清除数据规范?"),
                                   LoadResString("R14", "提示"),
                                   MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
            ElseIf columnIndex = 24 Then
                If MessageBox.Show(LoadResString("21316", "是否清除数据格式?"),
                                   LoadResString("R14", "提示"),
                                   MessageBoxButtons.OKCancel) = DialogResult.Cancel Then Exit Sub
            End If
        End If

        ' Monitoring stays off while the clearing writes to the grid. Every exit below, including
        ' the error handler, turns it back on.
        m_bMonitorChange = False

        Dim sTag As String
        ' The text of column 19 is passed to Fields.Item as it stands, unlike SetFldStd, which
        ' adds an "F" prefix to column 17.
        sTag = grdFld.Text(rowIndex, 19)

        Dim oFld As ESRtField
        oFld = m_oTab.Fields.Item(sTag)

        ' The id in column 20 is cleared first. A string-type standard is removed only from the
        ' grid, with no repository call, so m_bSaveOccured stays unchanged.
        If columnIndex = 10 Then                        '-- clear std
            grdFld.Text(rowIndex, 20) = ""
            If oFld.StdType = CESEnum_StdType.CESEnum_STDTYPE_STR Then
                grdFld.Text(rowIndex, columnIndex) = ""
                m_bMonitorChange = True
                Exit Sub
            End If
            ' On a refusal the standard stays, so its id is put back in column 20.
            If Not m_oFldRepo.RemoveStds(oFld) Then grdFld.Text(rowIndex, 20) = oFld.StdId : Err.Raise(m_oFldRepo.ErrNumber, , m_oFldRepo.ErrDescription)
        ElseIf columnIndex = 16 Then                    '-- clear link
            ' A LinkType of 0 means the field has no link to remove in the repository.
            If oFld.LinkType = 0 Then
                m_bMonitorChange = True
                Exit Sub
            End If
            If Not m_oFldRepo.RemoveLink(oFld) Then Err.Raise(m_oFldRepo.ErrNumber, , m_oFldRepo.ErrDescription)
        ElseIf columnIndex = 24 Then                    '-- clear dataFormat
            If oFld.DataFormat = "" Then
                m_bMonitorChange = True
                Exit Sub
            End If
            If Not m_oFldRepo.RemoveDataFormat(oFld) Then Err.Raise(m_oFldRepo.ErrNumber, , m_oFldRepo.ErrDescription)
        End If

        ' This point is reached only after a successful repository removal. Because the repository
        ' has already changed, m_bSaveOccured is set rather than the dirty flag.
        grdFld.Text(rowIndex, columnIndex) = ""

        m_bMonitorChange = True
        m_bSaveOccured = True
        Exit Sub
errH:
        m_bMonitorChange = True
        EchoError(Err.Number, Err.Description, "grdFld ClickClear", True, 0)
    End Sub

    Private Sub grdFld_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grdFld.popup
        On Error GoTo errH

        If grdFld.RowCount = 0 Then Exit Sub

        Dim iNowCol As Integer
        Dim iType As Integer
        ' Pending edits are settled first, since the dialogs opened below work on the field's
        ' stored state.
        If tb.Items("save").Enabled = True Then CheckChanged(False, True)

        ' Maps the clicked column to an action: 10 for standard, 16 for link, 24 for data format.
        ' Column 0 is ignored, and any other column shows message R35952.
        If e.ColumnIndex = 10 Then
            iType = 1
        ElseIf e.ColumnIndex = 16 Then
            iType = 2
        ElseIf e.ColumnIndex = 24 Then
            iType = 3
        ElseIf e.ColumnIndex = 0 Then
            Exit Sub
        Else
            MsgBox(LoadResString("R35952"))
            Exit Sub
        End If

        ' Remembered so that the current cell can be put back after the dialog, in case the dialog
        ' moved it.
        iNowCol = grdFld.CurrentCell.ColumnIndex

        Select Case iType
            Case 2
                SetFldLink()
            Case 3
                SetFldDataFormat()
            Case Else
                ' A True value in column 23 blocks setting a standard.
                If CBool(grdFld.Text(e.RowIndex, 23)) Then
                    EchoMsg(LoadResString("R21300"))
                    Exit Sub

                ElseIf IsNumeric(grdFld.Text(e.RowIndex, 18)) Then
                    If (CDbl(grdFld.Text(e.RowIndex, 18)) = CESEnum_BaseType.esBaseTypePic AndAlso _
                        Not m_oDDs.Item(grdFld.Text(e.RowIndex, 4)).Is2dBarcode AndAlso _
                        Not m_oDDs.Item(grdFld.Text(e.RowIndex, 4)).IsSignature) OrElse _
                        CDbl(grdFld.Text(e.RowIndex, 18)) = CESEnum_BaseType.esBaseTypeLink OrElse _
                        m_oDDs.Item(grdFld.Text(e.RowIndex, 4)).LocType <> CESEnum_LocType.esLoctypeNone Then
                        EchoMsg(LoadResString("R21308", "此数据项不允许设置数据规范。"))
                        Exit Sub
                    End If

                ElseIf grdFld.Text(e.RowIndex, 18) = "esBaseTypePic" AndAlso _
                        Not m_oDDs.Item(grdFld.Text(e.RowIndex, 4)).Is2dBarcode AndAlso _
                        Not m_oDDs.Item(grdFld.Text(e.RowIndex, 4)).IsSignature OrElse _
                        grdFld.Text(e.RowIndex, 18) = "esBaseTypeLink" OrElse _
                        (Not m_oDDs.Item(grdFld.Text(e.RowIndex, 4)) Is Nothing AndAlso _
                        m_oDDs.Item(grdFld.Text(e.RowIndex, 4)).LocType <> CESEnum_LocType.esLoctypeNone) Then
                    EchoMsg(LoadResString("R21308", "此数据项不允许设置数据规范。"))
                    Exit Sub
                End If

                SetFldStd()
        End Select

        If grdFld.CurrentCell.ColumnIndex <> iNowCol Then _
            grdFld.CurrentCell = grdFld.Rows(e.RowIndex).Cells(iNowCol)
        Exit Sub
errH:
        EchoError(Err.Number, Err.Description, "grdFld ClickPopup", True, 0)
    End Sub

    ''' <summary>
    ''' Fills the base type (column 18) and inner type (column 5) from the data domain named by
    ''' text. An unknown name gives 0 and "".
    ''' </summary>
    Private Sub SetDataType_(ByVal r As Integer, ByVal text As String)
        Dim oDD As ESDataDomain

        oDD = m_oDDs.Item(text)
        If oDD Is Nothing Then
            grdFld.Text(r, 18) = 0
            grdFld.Text(r, 5) = ""
        Else
            grdFld.Text(r, 18) = oDD.BaseType
            grdFld.Text(r, 5) = oDD.InnerType
        End If

        ' A diagram-type domain forces column 8 on and columns 7, 11 and 14 off, and locks all
        ' four.
        If oDD IsNot Nothing AndAlso oDD.BaseType = CESEnum_BaseType.esBaseTypeDiagram Then
            grdFld.Value(r, 8) = True
            grdFld.set_CellReadonly(r, 8, True)

            grdFld.Value(r, 7) = False
            grdFld.set_CellReadonly(r, 7, True)

            grdFld.Value(r, 11) = False
            grdFld.set_CellReadonly(r, 11, True)

            grdFld.Value(r, 14) = False
            grdFld.set_CellReadonly(r, 14, True)

            grdFld.Value(r, 23) = False
        Else
            ' For other types column 8 is reset to False and the locks are lifted, but the values
            ' in columns 7, 11 and 14 are kept. Column 23 ends up False in both branches.
            grdFld.Value(r, 8) = False
            grdFld.set_CellReadonly(r, 8, False)
            grdFld.set_CellReadonly(r, 7, False)
            grdFld.set_CellReadonly(r, 11, False)
            grdFld.set_CellReadonly(r, 14, False)
            grdFld.Value(r, 23) = False
        End If
    End Sub

    Private Sub grdTable_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdTable.CellContentClick
        If grdTable.RowCount = 0 Then Exit Sub

        ' Clicks on read-only cells are ignored. Otherwise only checkbox columns count as edits
        ' here, because other cells report through CellValueChanged or SelectedIndexChanged.
        If grdTable.get_CellReadonly(e.RowIndex,
                                     grdTable.RealColumnIndex(e.ColumnIndex)) Then Exit Sub

        If TypeOf grdTable.Columns.Item(e.ColumnIndex) Is DataGridViewCheckBoxColumn Then ChangeOn()
    End Sub

    Private Sub grdTable_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdTable.CellValueChanged
        If grdTable.RowCount = 0 Then Exit Sub

        ChangeOn()
    End Sub

    ''' <summary>
    ''' Raised when a drop-down cell in grdTable gets a new selection; any such selection marks the
    ''' tab dirty.
    ''' </summary>
    Private Sub grdTable_SelectedIndexChanged(ByVal rowIndex As Integer, ByVal columnIndex As Integer,
                                              ByVal itemData As Object, ByVal text As String) Handles grdTable.SelectedIndexChanged
        On Error GoTo errH

        If grdTable.RowCount = 0 Then Exit Sub

        ChangeOn()

        Exit Sub
errH:
        EchoError(Err.Number, Err.Description, "grdTable Changed", True, 0)
    End Sub

    Private Sub grdTable_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTable.DoubleClick
        On Error GoTo errH

        If grdTable.RowCount = 0 Then Exit Sub

        ' Opens the fields node for the current row's key. With no current row the key is "".
        ClickTvByKey(NodeKey(CESEnum_tvType.Flds, _
                             GrdTable_GetKey))

        Exit Sub
errH:
        EchoError(Err.Number, Err.Description, "grdTable DblClick", True, 0)
    End Sub

    Private Sub grdTable_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTable.SelectionChanged
        If grdTable.RowCount = 0 Then Exit Sub

        ' Moving the selection can change whether the up and down buttons apply, so their state is
        ' recomputed.
        CheckTbrUpDown()
    End Sub

#End Region

#Region "treeView"

    Private Sub ClickTvByKey(ByVal key As String)
        ' Navigation happens by selecting the tree node whose key matches. The result of GetNode
        ' is assigned as is.
        tv.SelectedNode = tv.GetNode(key)
    End Sub

#End Region

    ''' <summary>
    ''' One handler serves all twenty menu items and picks the action by comparing the clicked
    ''' caption with localized resource strings. A caption has to equal the LoadResString result
    ''' exactly to be matched.
    ''' </summary>
    Public Sub mnuTreePop_Click(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles _mnuTreePop_0.Click, _mnuTreePop_1.Click, _mnuTreePop_2.Click, _mnuTreePop_3.Click, _mnuTreePop_4.Click, _mnuTreePop_5.Click, _mnuTreePop_6.Click, _mnuTreePop_7.Click, _mnuTreePop_8.Click, _mnuTreePop_9.Click, mnuTreePop0.Click, mnuTreePop1.Click, mnuTreePop2.Click, mnuTreePop3.Click, mnuTreePop4.Click, mnuTreePop5.Click, mnuTreePop6.Click, mnuTreePop7.Click, mnuTreePop8.Click, mnuTreePop9.Click
        On Error GoTo errH

        Dim t As Object
        t = eventSender.text
        If t = LoadResString("R35953", "属性") Then                         '-- 属性
            ' Properties apply only to field nodes. Delete handles table and field nodes, and for
            ' fields it converts ItemKey to an integer id.
            If m_oState.NodType = CESEnum_tvType.Fld Then
                FldProp(m_oState.ItemText, 0)
            End If

        ElseIf t = LoadResString("R35954", "删除") Then                       '-- 删除
            If m_oState.NodType = CESEnum_tvType.Table Then
                DeleteTable(m_oState.ItemText)
            ElseIf m_oState.NodType = CESEnum_tvType.Fld Then
                DeleteFlds(m_oState.ItemText, CInt(m_oState.ItemKey))
            End If

        ElseIf t = LoadResString("R35955", "数据规范") Then                       '-- 规范
            SetFldStd()

        ElseIf t = LoadResString("R35956", "链接") Then                         '-- 链接
            SetFldLink()

        ElseIf t = LoadResString("R35907", "创建表") Then                         '-- 创建表
            CreateTable()

        ElseIf t = LoadResString("R35986", "引用") Then                         '-- 引用
            ShowRefInfo()

        ElseIf t = LoadResString("R35763", "取消创建") Then                         '-- 取消创建
            UnCreateTable()
        Else
            EchoMsg(eventSender.Text & LoadResString("R35952"))
        End If

        Exit Sub
errH:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    ''' <summary>
    ''' Marks the tab dirty only while monitoring is on. ChangeOff, by contrast, clears the flag and
    ''' disables save no matter what state monitoring is in.
    ''' </summary>
    Private Sub ChangeOn()
        If Not m_bMonitorChange Then Exit Sub

        m_bChangedOnTab = True
        tb.Items("save").Enabled = True
    End Sub

    Private Sub ChangeOff()
        m_bChangedOnTab = False
        tb.Items("save").Enabled = False
    End Sub

    Private Sub optHidden_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles optHidden.CheckedChanged
        If eventSender.Checked Then
            ' Only a real change from the table's stored Hidden value counts as an edit. A hidden
            ' table cannot have its alias edited.
            If m_oTab.Hidden = False Then ChangeOn()
            txtAlias.Enabled = False
        End If
    End Sub

    Private Sub optVisible_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles optVisible.CheckedChanged
        If eventSender.Checked Then
            If m_oTab.Hidden = True Then ChangeOn()
            txtAlias.Enabled = True
        End If
    End Sub

    Private Sub tb_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As EventArgs) Handles back.Click, flds.Click, prop.Click, link.Click, up.Click, down.Click, refInfo.Click, delete.Click, create.Click, save.Click, unCreate.Click
        ' The toolbar items are dispatched by their Name. Tab index 2 is the table grid and index
        ' 1 the field grid.
        Dim Button As System.Windows.Forms.ToolStripItem = eventSender
        On Error GoTo errH

        Select Case Button.Name
            Case "up"
                If tabs.SelectedIndex = 2 Then
                    ' With -1 the current row is moved. In multi-select mode MultiUpDown moves the
                    ' checked rows instead.
                    grdTable.UpRow(-1)
                ElseIf tabs.SelectedIndex = 1 Then
                    If grdFld.ChkMultiSelect Then
                        MultiUpDown(True)
                    Else
                        grdFld.UpRow(-1)
                    End If
                End If
                ' The up and down cases call ChangeOn whichever tab is shown.
                CheckTbrUpDown()
                ChangeOn()

            Case "down"
                If tabs.SelectedIndex = 2 Then
                    grdTable.DownRow(-1)
                ElseIf tabs.SelectedIndex = 1 Then
                    If grdFld.ChkMultiSelect Then
                        MultiUpDown(False)
                    Else
                        grdFld.DownRow(-1)
                    End If
                End If
                CheckTbrUpDown()
                ChangeOn()

            Case "delete"
                DeleteItem()
                CheckTbrDelete()
                MultiMenuStatus()
                RefreshIndexSpec()

            Case "prop"
                ShowItemProp()

            Case "flds"
                If GetNowTab() Is Nothing Then Exit Select
                ClickTvByKey(NodeKey(CESEnum_tvType.Flds, _
                                     GetNowTab.Id))

            Case "save"
                SaveChgOnTabs()
                RefreshIndexSpec()

            Case "create"
                CreateTable()

            Case "unCreate"
                UnCreateTable()
                RefreshIndexSpec()

            Case "back"
                ' "back" moves a field node up two tree levels to its table, sends a table node to
                ' the root node, and sends anything else to its parent.
                If m_oState.NodType = CESEnum_tvType.Fld Then
                    ClickTvByKey(tv.SelectedNode.Parent.Parent.Name)
                ElseIf m_oState.NodType = CESEnum_tvType.Table Then
                    ClickTvByKey(tv.Nodes.Item(0).Name)
                Else
                    ClickTvByKey(tv.SelectedNode.Parent.Name)
                End If

            Case "refInfo"
                ShowRefInfo()

            Case "link"
                Call SetFldLink()
        End Select
        Exit Sub
errH:
        EchoError(Err.Number, Err.Description, Me.Text, True, 0)
    End Sub

    Private Sub UnCreateTable()
        Dim oTab As ESRtTable
        Try
            oTab = GetNowTab()
            ' With no current table the exception's resource text is shown through the Catch
            ' block. A table that was never created returns silently.
            If oTab Is Nothing Then Throw New Exception(LoadResString("35957"))

            If Not oTab.Created Then Exit Sub
            If EchoMsg(ErrMsg(35764, oTab.Name), QuestionStyle, LoadResString("14")).Equals(DialogResult.No) Then Exit Sub
            If Not m_oRepo.UnCreateTable(oTab) Then Throw New Exception(m_oRepo.ErrDescription)

            ' The form is refreshed with monitoring off so the refresh is not taken as an edit.
            ' m_bSaveOccured is set because the repository has already changed.
            RefreshSpec(oTab)
            m_bMonitorChange = False
            RefreshForm_Created(0)
            CheckTbrCreate(oTab)
            m_bMonitorChange = True
            m_bSaveOccured = True
        Catch ex As Exception
            EchoError(-1, ex.Message, "unCreateTable", True, 0)
        End Try
    End Sub

    Private Sub SetFldStd()
        Dim oFld As New ESRtField
        Dim sTag As String

        ' The field key is "F" plus the column 17 value, e.g. 12 gives "F12".
        sTag = "F" & grdFld.Text(grdFld.CurrentRowIndex, 17)
        oFld = m_oTab.Fields.Item(sTag)

        ' When SetStd succeeds, the standard's name goes to column 10 and its id to column 20, the
        ' same pair that grdFld_popClear clears. Monitoring is off during these writes.
        If SetStd(m_oTab, m_oTabs, oFld) Then
            m_bMonitorChange = False
            grdFld.Text(grdFld.CurrentRowIndex, 10) = oFld.StdName
            grdFld.Text(grdFld.CurrentRowIndex, 20) = oFld.StdId
            m_bMonitorChange = True
            m_bSaveOccured = True
        End If
        oFld = Nothing
    End Sub
End Class
End Namespace
