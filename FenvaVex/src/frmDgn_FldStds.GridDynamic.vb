' Sets up and drives the grids of a dialog that edits a field's list of standards. InitGrd lays
' out five grids and fills the list-return grid with one row per field of m_oRt, so it reads m_oRt
' and needs ShowAndReturn to have set it. ShowAndReturn stores the field, table and tables, shows
' the form modally, and puts back the field's original standards unless the result is OK. In
' grdDynamic, rows with a dtName get a pop-button editor: ShowPop attaches it to m_oButSel,
' grdDynamic_popup and grdDynamic_popClear edit or clear condition expressions through it, and
' ShowPopEnd writes its value back and disposes it. Clicking a row runs RowColChanged, which calls
' GetValue and then loads that row's hidden columns into the tree or list option controls.
Namespace FenvaVex
Partial Class frmDgn_FldStds

    Inherits BaseDialogForm

#Region "初始化列表控件"
    ''' <summary>
    ''' Every grid is rebuilt with ClearCols first, so calling this again does not duplicate
    ''' columns; width-0 columns carry ids and settings that the visible columns don't show.
    ''' </summary>
    Private Sub InitGrd()
        Dim i As Integer, rtfCount As Integer
        With grdList
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R25652", "列表返回字段"), 120, Ocx11.MyGrid.CESEnum_GridColEditStyle.eegCbEdit, , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("", 60, Ocx11.MyGrid.CESEnum_GridColEditStyle.eegStr, , DataGridViewContentAlignment.MiddleCenter)
            .AddCol(ResourceControl.LoadResString("R25653", "本表字段"), 100, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("rtfId", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol(ResourceControl.LoadResString("R25846", "锁定"), 80, Ocx11.MyGrid.CESEnum_GridColEditStyle.eegChk, , DataGridViewContentAlignment.MiddleCenter)
            ' Resetting to zero before setting the real count drops any rows left from an earlier
            ' call.
            .RowCount = 0

            rtfCount = m_oRt.Fields.Count
            .RowCount = rtfCount
            For i = 0 To rtfCount - 1
                ' The first column starts empty so a list field can be picked for it, and the lock
                ' column keeps its default because the array holds only four values.
                .SetRow(i, New Object() {"", "-->", m_oRt.Fields(i).Name, m_oRt.Fields(i).Id})
            Next
        End With

        With grdDynamic
            .ClearCols()
            ' As this file indexes it, Text column numbers count these columns from 1: 3 is the
            ' dynamic condition, 4 the apply condition, 5 stdId, 6 stdType, 7 dtName, 8 and 9 the
            ' filter spec and list group, 10 tree separate fill, 11 multi-select, 13 opCondSpec,
            ' 15 filterNoMatch, 16 treeRtnType, 17 DistinctFromSelf, 18 CheckDescendant and 19
            ' StdMia.
            .AddCol(ResourceControl.LoadResString("R25686", "规范名称"), 100, , , DataGridViewContentAlignment.MiddleCenter, , , , , , "")
            .AddCol(ResourceControl.LoadResString("R25687", "类别"), 80, , , DataGridViewContentAlignment.MiddleCenter, , , , , , "")
            .AddCol(ResourceControl.LoadResString("R25649", "动态条件"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.eegPop, , DataGridViewContentAlignment.MiddleCenter, , , , , , "")
            .AddCol(ResourceControl.LoadResString("R25688", "应用条件"), 150, Ocx11.MyGrid.CESEnum_GridColEditStyle.eegPop, , DataGridViewContentAlignment.MiddleCenter, , , , , , "")
            .AddCol("stdId", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("stdType", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("dtName", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("stdFilterSpec", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol(" stdFilterListGrp", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("treeSeparateFill", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("MultiSel", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("listFill", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("opCondSpec", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("defaultListFill", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("filterNoMatch", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("treeRtnType", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("DistinctFromSelf", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("CheckDescendant", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("StdMia", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .RowCount = 0
        End With

        With grdAutoId
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R53642", "组成类别"), 100, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol(ResourceControl.LoadResString("R53643", "选项"), 200, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol(ResourceControl.LoadResString("R25689", "绑定字段"), 200, Ocx11.MyGrid.CESEnum_GridColEditStyle.eegCom, , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("Type", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("partId", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("fldId", 0, , , DataGridViewContentAlignment.MiddleCenter)
        End With

        With grd2dBarcodeBind
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R29442", "二维码内容"), 200, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol(ResourceControl.LoadResString("R29443", "绑定字段"), 300, Ocx11.MyGrid.CESEnum_GridColEditStyle.eegCom, , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("partId", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("rtfId", 0, , , DataGridViewContentAlignment.MiddleCenter)
        End With

        With grdInfoCollection
            .ClearCols()
            .AddCol(ResourceControl.LoadResString("R29449", "身份证信息"), 180, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol(ResourceControl.LoadResString("R29443", "填充至"), 280, Ocx11.MyGrid.CESEnum_GridColEditStyle.eegCbEdit, , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("partId", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol("rtfId", 0, , , DataGridViewContentAlignment.MiddleCenter)
            .AddCol(ResourceControl.LoadResString("R99999", "移动端"), 90, , , DataGridViewContentAlignment.MiddleCenter)

            Dim partList As ArrayList
            ' Column 2, the fill-to combo column when counting from 1, gets its choices from the
            ' scan-info-collection parts list.
            partList = GetList2(CESEnum_StdType.eScanInfoCollection)
            .SetDropDown(2, partList)
        End With
    End Sub
#End Region

#Region "ShowAndReturn"
    Public Overloads Function ShowAndReturn(ByVal rt As ESRtTable, ByVal tabs As ESRtTables, ByRef rf As ESRtField) As DialogResult
        Dim fstd As ESRtFldStd, fstd_2 As ESRtFldStd, fstds As New List(Of ESRtFldStd)

        '---放到本地变量中
        For Each fstd In rf.FldStdList
            ' The snapshot is taken before the dialog can touch rf.FldStdList, and it is the only
            ' source the non-OK path below has for putting the entries back.
            fstds.Add(fstd)
        Next

        m_oRf = rf
        m_oRt = rt
        m_oTabs = tabs

        ' ShowDialog blocks until the form closes, and all editing works on m_oRf in the meantime.
        ShowAndReturn = Me.ShowDialog()

        If (ShowAndReturn = DialogResult.OK) Then
            rf = m_oRf
        Else
            ' Any result other than OK, including closing the window, empties the list and re-adds
            ' the snapshotted entries in their original order.
            m_oRf.FldStdList.Clear()
            For Each fstd_2 In fstds
                m_oRf.FldStdList.Add(fstd_2)
            Next

        End If
    End Function
#End Region

#Region "Grid与下拉事件"
    Private Sub grdDynamic_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' Only rows with a dtName in column 7 got a pop button in ShowPop, so only those need
        ' ShowPopEnd.
        If grdDynamic.Text(grdDynamic.CurrentRowIndex, 7) <> "" Then
            ShowPopEnd()
        End If
    End Sub

    Private Sub grdDynamic_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
        ' This test must match the one in grdDynamic_CellEndEdit so that every button attached
        ' here is later removed.
        If grdDynamic.Text(grdDynamic.CurrentRowIndex, 7) <> "" Then
            ShowPop(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The casts below assume the editing control is a TextBox whose parent is a Panel; any other
    ''' control makes CType throw InvalidCastException.
    ''' </summary>
    Private Sub ShowPop(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
        Dim Pnl As Panel, TB As TextBox

        ' No button is created for read-only cells, so the cell stays a plain text editor.
        If grdDynamic.CurrentCell.ReadOnly Then
            Exit Sub
        End If

        TB = CType(e.Control, TextBox)
        Pnl = CType(TB.Parent, Panel)
        ' Clearing the panel also detaches the TextBox; it is added back after the button so both
        ' end up sharing the panel, docked to fill.
        Pnl.Controls.Clear()
        Pnl.Dock = DockStyle.Fill

        m_oButSel = New Ocx11.DataGridViewPopButtonEditingControl()
        ' The button starts from the cell's current text, which ShowPopEnd later copies back into
        ' the cell.
        m_oButSel.EditingControlFormattedValue = TB.Text

        Pnl.Controls.Add(m_oButSel)
        m_oButSel.EditingControlDataGridView = CType(sender, DataGridView)
        AddHandler m_oButSel.Popup, AddressOf Me.grdDynamic_popup
        ' ShowPopEnd removes exactly these two handlers before disposing the button.
        AddHandler m_oButSel.popClear, AddressOf Me.grdDynamic_popClear

        m_oButSel.Dock = DockStyle.Fill
        m_oButSel.BringToFront()

        Pnl.Controls.Add(TB)
        TB.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' The value is written to the column mapped through RealColumnIndex, then the button is
    ''' removed, unhooked and disposed; the Nothing check makes a call without an attached button do
    ''' nothing.
    ''' </summary>
    Private Sub ShowPopEnd()
        Dim Pnl As Panel
        Dim iCol As Integer

        If m_oButSel IsNot Nothing Then
            iCol = grdDynamic.RealColumnIndex(grdDynamic.CurrentCell.ColumnIndex)
            grdDynamic.Text(grdDynamic.CurrentRowIndex, iCol) = CStr(m_oButSel.EditingControlFormattedValue)

            Pnl = CType(m_oButSel.Parent, Panel)

            Pnl.Controls.Remove(m_oButSel)
            RemoveHandler m_oButSel.Popup, AddressOf Me.grdDynamic_popup
            RemoveHandler m_oButSel.popClear, AddressOf Me.grdDynamic_popClear
            m_oButSel.Dispose()

            m_oFld = Nothing
            ' Resetting m_oButSel lets ShowPop create a fresh button for the next edit and keeps a
            ' second call from touching a disposed one.
            m_oButSel = Nothing
        End If
    End Sub

    Private Sub grdDynamic_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer)
        ' Clearing the dynamic condition (column 3) also empties columns 8 and 9 and lets
        ' SetChkNoMatch refresh the no-match boxes; clearing the apply condition (column 4)
        ' empties opCondSpec in column 13, so no derived value outlives its condition.
        grdDynamic.Text(rowIndex, grdDynamic.RealColumnIndex(columnIndex)) = ""

        If grdDynamic.RealColumnIndex(columnIndex) = 3 Then
            grdDynamic.Text(rowIndex, 8) = ""
            grdDynamic.Text(rowIndex, 9) = ""
            SetChkNoMatch()
        ElseIf grdDynamic.RealColumnIndex(columnIndex) = 4 Then
            grdDynamic.Text(rowIndex, 13) = ""
        End If
    End Sub

    ''' <summary>
    ''' The cell text goes into the expression editor and is written back only when the result
    ''' differs, so an unchanged result leaves the derived columns alone.
    ''' </summary>
    Private Sub grdDynamic_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs)
        Dim sTitle As String = ""
        Dim sStdExp As String = ""
        Dim bMulti As Boolean = False
        Dim sOld As String = ""
        Dim sResult As String = ""

        sResult = grdDynamic.Text(e.RowIndex, grdDynamic.RealColumnIndex(e.ColumnIndex))
        sOld = sResult

        If grdDynamic.RealColumnIndex(e.ColumnIndex) = 3 Then
            ' 动态条件
            sTitle = ResourceControl.LoadResString("R25649")
            ' Only the dynamic condition passes the row's dtName to InputExp; the apply condition
            ' sends an empty string.
            sStdExp = grdDynamic.Text(e.RowIndex, 7)
        ElseIf grdDynamic.RealColumnIndex(e.ColumnIndex) = 4 Then
            sTitle = ResourceControl.LoadResString("R25688", "应用条件")
        End If

        ' sResult is compared with sOld right after this call, so the edited text comes back
        ' through this argument.
        ModUiExpFunc.InputExp(sResult, bMulti, Enum_ExpDataType.eTokenString, Enum_esExpUseFor.eufCommon, Enum_ExpDataType.eTokenString, sStdExp, m_oRt.RtId, sTitle, False, 0, "", "")

        If sOld <> sResult Then
            grdDynamic.Text(e.RowIndex, grdDynamic.RealColumnIndex(e.ColumnIndex)) = sResult

            If grdDynamic.RealColumnIndex(e.ColumnIndex) = 3 Then
                ' A changed dynamic condition makes the stored filter spec and list group stale,
                ' so both are cleared here rather than rebuilt.
                grdDynamic.Text(e.RowIndex, 8) = ""
                grdDynamic.Text(e.RowIndex, 9) = ""

                ' With no dynamic condition the visible no-match box is unticked and disabled;
                ' with one it is only enabled, keeping the user's current tick.
                If sResult = "" Then
                    If frmTree.Visible Then
                        chkNoMatchTree.Checked = False
                        chkNoMatchTree.Enabled = False
                    End If

                    If frmList.Visible Then
                        chkNoMatchList.Checked = False
                        chkNoMatchList.Enabled = False
                    End If
                Else
                    If frmTree.Visible Then
                        chkNoMatchTree.Enabled = True
                    End If

                    If frmList.Visible Then
                        chkNoMatchList.Enabled = True
                    End If
                End If

            ElseIf grdDynamic.RealColumnIndex(e.ColumnIndex) = 4 Then
                grdDynamic.Text(e.RowIndex, 13) = ""
            End If
        End If
    End Sub
#End Region

#Region "角色：grid行变化时事件与设置"
    Private Sub grdDynamic_CellMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        RowColChanged(grdDynamic.CurrentRowIndex)
    End Sub

    Private Sub RowColChanged(ByVal row As Integer)
        Dim sType As CESEnum_StdType
        Dim bCkMultiSel As Boolean

        ' GetValue runs while m_iRow still holds the previously selected row, since m_iRow is
        ' updated only at the end.
        GetValue()
        sType = CType(grdDynamic.Text(row, 6), CESEnum_StdType)
        ShowFillOp(sType)
        If sType = 4 Then   '树形规范
            '设置optTreeFill
            If (m_oRt.Style = 1) Then
                ' With table Style 1 the fill option is forced to the first choice, and the row's
                ' separate-fill and no-match settings are not loaded at all.
                _optTreeFill_0.Checked = True
            Else
                ' CType from String to Boolean accepts "True"/"False" or numeric text such as
                ' "1"/"0"; an empty cell throws InvalidCastException, which holds for columns 10,
                ' 11 and 19 alike.
                If CType(grdDynamic.Text(row, 10), Boolean) = True Then
                    _optTreeFill_1.Checked = True
                Else
                    _optTreeFill_0.Checked = True
                End If

                '设置chkNoMatchTree
                If grdDynamic.Text(row, 15) = "1" Then
                    chkNoMatchTree.Checked = True
                    chkNoMatchTree.Enabled = True
                Else
                    chkNoMatchTree.Checked = False
                    ' An unticked no-match box is enabled only when column 3 holds a dynamic
                    ' condition, the same rule grdDynamic_popup applies.
                    If grdDynamic.Text(row, 3) = "" Then
                        chkNoMatchTree.Enabled = False
                    Else
                        chkNoMatchTree.Enabled = True
                    End If
                End If
            End If

            ' The tree id comes from column 5; style 0 hides the return-type group, while 1 and 2
            ' show it with a different key label, and column 16 equal to "1" selects the key
            ' option, anything else the text option.
            Select Case GetTreeStyle(CInt(grdDynamic.Text(grdDynamic.CurrentRowIndex, 5)))
                Case 0
                    grpRtn.Visible = False
                Case 1
                    grpRtn.Visible = True
                    Radio_key.Text = ResourceControl.LoadResString("54363", "编码字段:")
                    Radio_key.Checked = (grdDynamic.Text(row, 16) = "1")
                    Radio_text.Checked = Not (grdDynamic.Text(row, 16) = "1")
                Case 2
                    grpRtn.Visible = True
                    Radio_key.Text = ResourceControl.LoadResString("R54362", "关键字段:")
                    Radio_key.Checked = (grdDynamic.Text(row, 16) = "1")
                    Radio_text.Checked = Not (grdDynamic.Text(row, 16) = "1")
            End Select

            '设置chkTreeMultiSel
            bCkMultiSel = CType(grdDynamic.Text(row, 11), Boolean)
            chkTreeMultiSel.Checked = bCkMultiSel

            '设置chkTreeMia
            chkTreeMia.Checked = CType(grdDynamic.Text(row, 19), Boolean)

            ' 设置 檢查後代
            If chkTreeMultiSel.Checked Then
                ' Descendant checking only applies with multi-select; column 18 counts as ticked
                ' unless it is exactly "0", so an empty value turns the box on.
                chkCheckDescendant.Enabled = True
                chkCheckDescendant.Checked = Not grdDynamic.Text(row, 18) = "0"
            Else
                chkCheckDescendant.Checked = False
                chkCheckDescendant.Enabled = False
            End If
        Else
            '设置chkNoMatchList
            If grdDynamic.Text(row, 15) = "1" Then
                chkNoMatchList.Checked = True
                chkNoMatchList.Enabled = True
            Else
                chkNoMatchList.Checked = False
                ' Same rule as the tree branch: an unticked no-match box stays usable only when a
                ' dynamic condition exists.
                If grdDynamic.Text(row, 3) = "" Then
                    chkNoMatchList.Enabled = False
                Else
                    chkNoMatchList.Enabled = True
                End If
            End If

            ' 设置chkListMulti
            chkListMulti.Checked = CType(grdDynamic.Text(row, 11), Boolean)

            ' 设置chkDistinctFromSelf
            chkDistinctFromSelf.Checked = CType(grdDynamic.Text(row, 17), Double) <> 0

            '设置chkListMia
            chkListMia.Checked = CType(grdDynamic.Text(row, 19), Boolean)

            ' SetListProp loads the remaining list settings for the row after the checkboxes
            ' above; DistinctFromSelf was parsed as a number, so any nonzero value such as "1"
            ' ticks its box.
            SetListProp(row)
        End If
        ' The row is recorded only after every control reflects it.
        m_iRow = row
    End Sub

    ''' <summary>
    ''' SimpleQry.GetTree replaces the object created with New, so its result must not be Nothing or
    ''' reading Style throws NullReferenceException.
    ''' </summary>
    Private Function GetTreeStyle(ByVal treeId As Integer) As CESEnum_TreeStyle
        Dim tree As New ESStdTree
        tree = SimpleQry.GetTree(treeId)
        Return tree.Style
    End Function
#End Region
End Class
End Namespace
