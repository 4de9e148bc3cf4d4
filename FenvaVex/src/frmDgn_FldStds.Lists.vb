' Partial code of the field-standard design dialog that moves settings between the option controls
' and the hidden columns of the grdDynamic row for the field being edited (m_oRf). GetValue and
' the CheckedChanged handlers write control state into numbered columns of that row, and
' GetListFill and SetListProp convert list-field bindings between the grdList grid and one encoded
' string in columns 12 and 14. GetList caches standard lists by id in m_hLists, so repeated
' lookups reuse one repository load. The popup handlers gather candidate fields from multi-record
' tabs plus the current table (when that table is not multi-record) and store the chosen name and
' field id in paired grid cells.
Imports ESCore.DataEntity
Imports ESBasic
Imports ESBasic.Constants
Imports ClientBase.Win11
Imports ESBasic.Obsolete.Collections
Imports ESBasic.Win32
Imports ESBaseControl.Win11
Imports ESFramework.Win11
Imports Ocx11

Namespace FenvaVex
Partial Friend Class frmDgn_FldStds
    Inherits BaseDialogForm


    ''' <summary>
    ''' Column indexes of grd2dBarcodeBind; the popup writes the chosen field id into the RtfId
    ''' column and popClear empties it with the cell that was cleared.
    ''' </summary>
    Private Enum CESEnum_GH2dBarcode

        PartName = 1 '输入框部件名
        FldName = 2  '输入框对应字段
        PartId = 3   '输入框部件id
        RtfId = 4    '输入框对应字段id

    End Enum

   
    ''' <summary>
    ''' Copies the tree or list panel settings into row m_iRow of grdDynamic. Only standard types at
    ''' or above Link_Tree are handled, and Standard_SubForm and User_Define are skipped; the row's
    ''' own type in column 6 decides between the tree branch and the list branch.
    ''' </summary>
    Private Sub GetValue()

        If m_iStdType >= CESEnum_StdType.Link_Tree Then
            If m_iStdType = CESEnum_StdType.Standard_SubForm Then
                Exit Sub
            End If

            If m_iStdType = CESEnum_StdType.User_Define Then
                Exit Sub
            End If

            ' A negative row means no row is selected, so there is nothing to write to.
            If m_iRow < 0 Then Exit Sub
  
            Dim tempType As CESEnum_StdType = CType(grdDynamic.Text(m_iRow, 6), CESEnum_StdType)
        
            If tempType = CESEnum_StdType.Link_Tree Then
                Dim iFill As Int32 = 0

                ' Column 10 gets "1" when the second tree fill option is checked and "0"
                ' otherwise.
                If _optTreeFill_1.Checked Then iFill = 1

                grdDynamic.Text(m_iRow, 10) = CStr(iFill)
                ' Column 15 is read here into the no-match checkbox rather than written; the
                ' ChkNoMatch handlers are what store it.
                chkNoMatchTree.Checked = CBool(IIf(grdDynamic.Text(m_iRow, 15) = "1", True, False))
                grdDynamic.Text(m_iRow, 11) = chkTreeMultiSel.Checked
                grdDynamic.Text(m_iRow, 19) = chkTreeMia.Checked

            Else
                grdDynamic.Text(m_iRow, 11) = chkListMulti.Checked
                Dim fillStr As String

                ' The built string is kept only when it differs from the default binding
                ' SetListProp placed in column 14; an empty column 12 tells SetListProp to fall
                ' back to that default.
                fillStr = GetListFill()
                If grdDynamic.Text(m_iRow, 14) = fillStr Then fillStr = ""
                grdDynamic.Text(m_iRow, 12) = fillStr

                grdDynamic.Text(m_iRow, 19) = chkListMia.Checked
                chkNoMatchList.Checked = CBool(IIf(grdDynamic.Text(m_iRow, 15) = "1", True, False))
            End If

        End If
        
    End Sub

    ''' <summary>
    ''' Encodes the grdList bindings as comma-separated "listFldId[:1]-&gt;rtfId" entries, skipping
    ''' rows whose column 1 is empty or "0". Example: list field 7 bound to field 12 with column 5
    ''' true, then list field 3 bound to the current field 5, gives "7:1-&gt;12,3-&gt;5". Returns ""
    ''' when the grid has no rows.
    ''' </summary>
    Private Function GetListFill() As String

        GetListFill = ""
        Dim sRtnValue As String = ""

        Dim i As Integer, iCnt As Integer
        iCnt = grdList.RowCount
        If iCnt = 0 Then Exit Function

        Dim oStdList As ESStdList
        Dim iStdId As Integer

        iStdId = CInt(grdDynamic.Text(m_iRow, 5))
        oStdList = GetList(iStdId)
        For i = 0 To iCnt - 1
            If grdList.Text(i, 1) <> "0" AndAlso grdList.Text(i, 1) <> "" Then
                If IsNothing(oStdList.ListFld(grdList.Text(i, 1))) <> True Then
                    ' Row i of grdList is compared with field i of m_oRt, so the grid rows must
                    ' follow the order of m_oRt.Fields. A picture list field may only bind to a
                    ' picture field.
                    If (m_oRt.Fields.Item(i).BaseType <> CESEnum_BaseType.PicFile) AndAlso (oStdList.ListFld(grdList.Text(i, 1)).BaseType = CESEnum_BaseType.PicFile) Then
                        EchoMsg(ErrMsg(25690, grdList.Text(i, 3)), Me.Text)
                        sRtnValue += "0->" + grdList.Text(i, 4)
                    ElseIf m_oRt.Fields.Item(i).BaseType = CESEnum_BaseType.Numeric AndAlso oStdList.ListFld(grdList.Text(i, 1)).BaseType <> CESEnum_BaseType.Numeric Then
                        Dim sType As String = LoadResString(29456, "@ 只能与数据类型为数字的字段绑定")
                        EchoMsg(ErrorControl.GetErrMsg(sType, m_oRt.Fields.Item(i).Name), Me.Text)
                        sRtnValue += "0->" + grdList.Text(i, 4)
                    Else
                        If Len(sRtnValue) > 0 Then sRtnValue += ","
                        sRtnValue += grdList.Text(i, 1)
                        ' The ":1" flag comes from column 5 only for fields other than the current
                        ' one; the current field's flag is driven by chkListMia instead.
                        If CDbl(grdList.Text(i, 4)) <> m_oRf.Id AndAlso CBool(grdList.Text(i, 5)) Then
                            sRtnValue += ":1"
                        End If
                        sRtnValue += "->" + grdList.Text(i, 4)

                    End If

                End If

            End If
        Next
        GetListFill = sRtnValue
    End Function

    ''' <summary>
    ''' Prepares grdList for the list standard of grdDynamic row "row". The column 1 dropdown is
    ''' rebuilt from the list's fields with a leading "0:" blank entry, the default binding
    ''' "displayFldId-&gt;currentFieldId" goes into column 14, and the saved string in column 12
    ''' (the GetListFill format) is parsed back onto the grid rows.
    ''' </summary>
    Private Sub SetListProp(ByVal row As Int32)
        Dim arrTemp() As String
        Dim hsFldRtfID As Dictionary(Of String, String)
        Dim i As Integer

        Dim displayFldID As Integer = 0

        Dim iCnt As Integer
        Dim rtfValue As String
        Dim oStdList As ESStdList
        Dim oListType As CESType_ListFld
        Dim icount As Integer
        Dim fld As String
        Dim sListFld As String
        Dim iStdId As Integer

        sListFld = grdDynamic.Text(row, 12)
        rtfValue = ""
        iStdId = CInt(grdDynamic.Text(row, 5))

        oStdList = GetList(iStdId)

        iCnt = oStdList.CountListFld
        fld = "0:"
        For i = 0 To iCnt - 1
            oListType = oStdList.ListFld(i)
            fld = fld & "," & oStdList.ListFld(i).FldId & ":" & oStdList.ListFld(i).DispName
            ' If several list fields are marked IsReturnText, the last one in the loop sets the
            ' default.
            If oListType.IsReturnText Then
                displayFldID = oListType.FldId
                rtfValue = oListType.FldId & "->" & m_oRf.Id
            End If
            oListType = Nothing
        Next


        grdList.SetDropDown(1, SplitStrForCbo(fld))
        grdDynamic.Text(row, 14) = rtfValue

        '设置绑定字段

        hsFldRtfID = New Dictionary(Of String, String)

        If Len(sListFld) > 0 Then
            arrTemp = Split(sListFld, ",")
            For i = 0 To UBound(arrTemp)
                ' Keyed by the target field id, with "listFld" or "listFld:1" as the value;
                ' Dictionary.Add throws if the saved string names the same target field twice.
                hsFldRtfID.Add(Split(arrTemp(i), "->")(1), Split(arrTemp(i), "->")(0))
            Next
        End If


        ' Clears every binding first; the current field's column 5 is locked and shows the inverse
        ' of chkListMia, while other fields start as False.
        For i = 0 To grdList.RowCount - 1
            grdList.Value(i, 1) = 0
            If CDbl(grdList.Text(i, 4)) <> m_oRf.Id Then
                grdList.Text(i, 5) = CStr(False)
            Else
                grdList.Text(i, 5) = CStr(Not chkListMia.Checked)
                grdList.CellReadonly(i, 5) = True
            End If
        Next


        ' With no saved string, only the current field's row is bound, to the default display
        ' field. This Return, like the one below, ends the method before AutoResizeColumns runs.
        If Len(sListFld) = 0 Then
            For i = 0 To grdList.RowCount - 1
                If CDbl(grdList.Text(i, 4)) = m_oRf.Id Then
                    grdList.Value(i, 1) = CLng(displayFldID)
                    Return
                End If
            Next

        Else

            icount = 0
            For i = 0 To grdList.RowCount - 1
                If hsFldRtfID.ContainsKey(grdList.Text(i, 4)) Then
                    ' A stored value such as "7:1" splits into the list field id "7" and the flag
                    ' "1".
                    arrTemp = Split(hsFldRtfID(grdList.Text(i, 4)), ":")

                    ' Bindings whose list field is no longer in the standard list are left
                    ' unbound.
                    If IsNothing(oStdList.ListFld(arrTemp(0))) = False Then
                        grdList.Value(i, 1) = CLng(arrTemp(0))

                        If CDbl(grdList.Text(i, 4)) <> m_oRf.Id Then
                            If UBound(arrTemp) = 1 Then
                                grdList.Text(i, 5) = CStr(arrTemp(1) = 1)
                            Else
                                grdList.Text(i, 5) = CStr(False)
                            End If
                        End If
                    End If

                    ' Stops once every saved entry has been matched to a grid row.
                    icount += 1
                    If icount = hsFldRtfID.Count Then
                        Return
                    End If
                End If
            Next

        End If

        grdList.AutoResizeColumns()

    End Sub


   
    ''' <summary>
    ''' Returns the standard list for stdId from the m_hLists cache, loading it through
    ''' ESStdListRepo on a miss. A missing list raises an error with the repository's error number
    ''' and description, and nothing is cached for that id.
    ''' </summary>
    Private Function GetList(ByVal stdId As Integer) As ESStdList
        Dim oStdList As ESStdList

        Dim oRepo As New ESStdListRepo

        If m_hLists.ContainsKey(stdId) Then
            oStdList = m_hLists(stdId)
        Else

            oStdList = New ESStdList
            oRepo.Connect(g_newConnState, "", "")

            oStdList = oRepo.GetOne(stdId)
            If oStdList Is Nothing Then
                Err.Raise(oRepo.ErrNumber, , oRepo.ErrDescription)
            End If

            m_hLists.Add(stdId, oStdList)

        End If
        GetList = oStdList
    End Function
    Private Sub OptAutoIdGen_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _optAutoIdGen_1.CheckedChanged, _optAutoIdGen_2.CheckedChanged, _optAutoIdGen_0.CheckedChanged

        ShowBindChg()

    End Sub

    ''' <summary>
    ''' The bind-change checkbox can be used only under the second or third auto-id option and when
    ''' the current field has a bound field; its checked state follows HasBindFld whatever option is
    ''' chosen.
    ''' </summary>
    Private Sub ShowBindChg()

        Me.chkNewIdBindChg.Enabled = ((_optAutoIdGen_2.Checked Or _optAutoIdGen_1.Checked) AndAlso Not m_oRf Is Nothing AndAlso m_oRf.HasBindFld)
        Me.chkNewIdBindChg.Checked = (Not m_oRf Is Nothing AndAlso m_oRf.HasBindFld)

    End Sub

    ''' <summary>
    ''' Offers the fields of every multi-record tab, plus the current table when it is not
    ''' multi-record. The dialog returns "name|id": the name fills the clicked cell and the id goes
    ''' to column 6, which popClear empties together with the cell.
    ''' </summary>
    Private Sub grdAutoId_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grdAutoId.popup
        Dim arrList As New List(Of ESRtFields)

        For i As Int32 = 0 To m_oTabs.Count - 1
            If m_oTabs(i).Style = CESEnum_TabStyle.MultiRecord Then
                arrList.Add(m_oTabs(i).Fields)
            End If
        Next


        If m_oRt.Style <> CESEnum_TabStyle.MultiRecord Then
            arrList.Add(m_oRt.Fields)
        End If

        Dim f As New frmDgn_SelectFields2
        Dim strOut As String = ""
        Dim sTabFldName As String
        If f.ShowAndReturn(arrList, strOut, Me.m_oRf.Id.ToString, False) = Windows.Forms.DialogResult.OK Then
            If strOut <> "" Then
                Dim icol As Int32 = grdAutoId.RealColumnIndex(grdAutoId.CurrentCell.ColumnIndex)
                sTabFldName = strOut.Split("|"c)(0)
                grdAutoId.Text(Me.grdAutoId.CurrentRowIndex, icol) = sTabFldName
                sTabFldName = strOut.Split("|"c)(1)
                grdAutoId.Text(Me.grdAutoId.CurrentRowIndex, 6) = sTabFldName
            End If
        End If

    End Sub

    Private Sub grdAutoId_popClear(ByVal rowIndex As Int32, ByVal columnIndex As Int32) Handles grdAutoId.popClear
        grdAutoId.Text(rowIndex, columnIndex) = ""
        grdAutoId.Text(rowIndex, 6) = ""
    End Sub


    ''' <summary>
    ''' Builds combo items of bindable fields for a standard type. User_Define looks only at the
    ''' current table; other types scan the multi-record tabs and then the current table when that
    ''' table is not multi-record.
    ''' </summary>
    Private Function GetList2(ByVal type As CESEnum_StdType) As ArrayList

        Dim arrTemp As New ArrayList
        If type = CESEnum_StdType.User_Define Then
            GetBindFlds2(m_oRt, type, arrTemp)
            GetList2 = arrTemp
            Exit Function
        End If

        Dim i As Int32
        For i = 0 To m_oTabs.Count - 1
            If m_oTabs(i).Style = CESEnum_TabStyle.MultiRecord Then
                GetBindFlds2(m_oTabs(i), type, arrTemp)
            End If
        Next

        If m_oRt.Style <> CESEnum_TabStyle.MultiRecord Then
            GetBindFlds2(m_oRt, type, arrTemp)

        End If

        GetList2 = arrTemp
    End Function


    ''' <summary>
    ''' Appends "table.field" items carrying the field id for fields whose base type suits the
    ''' standard type. SubForm and Standard_SubForm exclude the current field, while User_Define
    ''' allows it. Each call except for SubForm ends with one blank ("", 0) item, so every table
    ''' scanned adds one.
    ''' </summary>
    Private Sub GetBindFlds2(ByVal rt As ESRtTable, ByVal type As CESEnum_StdType, ByRef arrList As ArrayList)
        Dim i As Int32

        For i = 0 To rt.Fields.Count - 1
            Dim rf As ESRtField = rt.Fields(i)
            Select Case type

                Case CESEnum_StdType.SubForm
                    If rf.Id <> m_oRf.Id AndAlso (rf.BaseType = CESEnum_BaseType.MultiOption OrElse rf.BaseType = CESEnum_BaseType.Numeric) Then

                        arrList.Add(New Ocx11.CboItem(rt.Name + "." + rf.Name, rf.Id))

                    End If

                Case CESEnum_StdType.Standard_SubForm

                    If rf.Id <> m_oRf.Id AndAlso (rf.BaseType = CESEnum_BaseType.MultiOption OrElse rf.BaseType = CESEnum_BaseType.Date OrElse rf.BaseType = CESEnum_BaseType.Numeric) Then
                        arrList.Add(New Ocx11.CboItem(rt.Name + "." + rf.Name, rf.Id))
                    End If

                Case CESEnum_StdType.User_Define
                    If rf.BaseType = CESEnum_BaseType.MultiOption OrElse rf.BaseType = CESEnum_BaseType.Date OrElse rf.BaseType = CESEnum_BaseType.PicFile Then
                        arrList.Add(New Ocx11.CboItem(rt.Name + "." + rf.Name, rf.Id))
                    End If

            End Select
            rf = Nothing
        Next

        If type <> CESEnum_StdType.SubForm Then arrList.Add(New Ocx11.CboItem("", 0))

    End Sub


    ''' <summary>
    ''' Looks the field up across all tabs and falls back to MultiOption when the id is not found.
    ''' </summary>
    Private Function FldBaseType(ByVal rtfId As Int32) As CESEnum_BaseType
        Dim rf As ESRtField
        rf = m_oTabs.FindFld(rtfId)
        If Not rf Is Nothing Then FldBaseType = rf.BaseType Else FldBaseType = CESEnum_BaseType.MultiOption

    End Function

    '设置“禁止无匹配项填值”
    Private Sub SetChkNoMatch()

        ' The no-match option is cleared and disabled while its panel is visible, and enabled only
        ' while the panel is hidden.
        If frmTree.Visible Then
            chkNoMatchTree.Checked = False
            chkNoMatchTree.Enabled = False
        Else
            chkNoMatchTree.Enabled = True
        End If
        If frmList.Visible Then
            chkNoMatchList.Checked = False
            chkNoMatchList.Enabled = False
        Else
            chkNoMatchList.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Stores the list no-match option as 1 or 0 in column 15 of the current row, which GetValue
    ''' later reads back into the checkbox; does nothing when no row is current.
    ''' </summary>
    Private Sub ChkNoMatchList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If grdDynamic.CurrentRow Is Nothing Then
            Exit Sub
        End If

        If chkNoMatchList.Checked Then
            grdDynamic.Text(grdDynamic.CurrentRowIndex, 15) = 1
        Else
            grdDynamic.Text(grdDynamic.CurrentRowIndex, 15) = 0
        End If
    End Sub

    ''' <summary>
    ''' Tree counterpart of the list handler; both share column 15.
    ''' </summary>
    Private Sub ChkNoMatchTree_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If grdDynamic.CurrentRow Is Nothing Then
            Exit Sub
        End If
        If chkNoMatchTree.Checked Then
            grdDynamic.Text(grdDynamic.CurrentRowIndex, 15) = 1
        Else
            grdDynamic.Text(grdDynamic.CurrentRowIndex, 15) = 0
        End If

    End Sub

    ''' <summary>
    ''' Column 16 holds 0 when Radio_text is checked and 1 otherwise.
    ''' </summary>
    Private Sub Radio_text_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        grdDynamic.Text(grdDynamic.CurrentRowIndex, 16) = IIf(Radio_text.Checked, 0, 1)
    End Sub
   
    Private Sub grd2dBarcodeBind_popClear(ByVal rowIndex As Int32, ByVal columnIndex As Int32)

        grd2dBarcodeBind.Text(rowIndex, columnIndex) = ""
        grd2dBarcodeBind.Text(rowIndex, CESEnum_GH2dBarcode.RtfId) = ""

    End Sub


    ''' <summary>
    ''' Offers only MultiOption, Date or Numeric fields other than the current one. Tables with no
    ''' such field are left out, and the dialog is not shown at all when no table qualifies.
    ''' </summary>
    Private Sub grd2dBarcodeBind_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs)

        Dim arrList As New List(Of ESRtFields)

        For i As Int32 = 0 To m_oTabs.Count - 1
            Dim Rt As ESRtTable = m_oTabs.Item(i)

            If Rt.Style = CESEnum_TabStyle.MultiRecord Then
                Dim arrFldsInTab As New ESRtFields

                For j As Int32 = 0 To Rt.Fields.Count - 1
                    If Rt.Fields(j).Id <> m_oRf.Id Then
                        If Rt.Fields(j).BaseType = CESEnum_BaseType.MultiOption OrElse Rt.Fields(j).BaseType = CESEnum_BaseType.Date OrElse Rt.Fields(j).BaseType = CESEnum_BaseType.Numeric Then

                            arrFldsInTab.Add(Rt.Fields(j))
                        End If
                    End If
                Next
                If arrFldsInTab.Count > 0 Then
                    arrList.Add(arrFldsInTab)
                End If

            End If
        Next


        If m_oRt.Style <> CESEnum_TabStyle.MultiRecord Then
            Dim arrFldsInTab As New ESRtFields

            For j As Int32 = 0 To m_oRt.Fields.Count - 1
                If m_oRt.Fields(j).Id <> m_oRf.Id Then
                    If m_oRt.Fields(j).BaseType = CESEnum_BaseType.MultiOption OrElse m_oRt.Fields(j).BaseType = CESEnum_BaseType.Date OrElse m_oRt.Fields(j).BaseType = CESEnum_BaseType.Numeric Then

                        arrFldsInTab.Add(m_oRt.Fields(j))
                    End If
                End If
            Next
            If arrFldsInTab.Count > 0 Then
                arrList.Add(arrFldsInTab)
            End If
        End If


        If arrList.Count = 0 Then
            Exit Sub
        End If

        Dim f As New frmDgn_SelectFields2
        Dim strOut As String = ""
        Dim sTabFldName As String
        If f.ShowAndReturn(arrList, strOut, m_oRf.Id.ToString, False) = Windows.Forms.DialogResult.OK Then
            If strOut <> "" Then
                Dim icol As Int32 = grd2dBarcodeBind.RealColumnIndex(grd2dBarcodeBind.CurrentCell.ColumnIndex)
                sTabFldName = strOut.Split("|"c)(0)
                grd2dBarcodeBind.Text(Me.grd2dBarcodeBind.CurrentRowIndex, icol) = sTabFldName

                sTabFldName = strOut.Split("|"c)(1)
                grd2dBarcodeBind.Text(Me.grd2dBarcodeBind.CurrentRowIndex, CESEnum_GH2dBarcode.RtfId) = sTabFldName

            End If
        End If
    End Sub

    ''' <summary>
    ''' Choosing an item in column 2 copies that item's data into column 4 of the current row.
    ''' </summary>
    Private Sub grdInfoCollection_SelectedIndexChanged(ByVal rowIndex As Int32, ByVal columnIndex As Int32, ByVal itemData As Object, ByVal text As String)

        If columnIndex = 2 Then
            Me.grdInfoCollection.Text(Me.grdInfoCollection.CurrentRowIndex, 4) = itemData
        End If

    End Sub

    ''' <summary>
    ''' Tree fill options need both a table that is not multi-record and multi-select. The
    ''' descendant option also needs multi-select, and its state is restored from column 18, where
    ''' any value other than "0" means checked.
    ''' </summary>
    Private Sub chkTreeMultiSel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If m_oRt.Style <> CESEnum_TabStyle.MultiRecord And chkTreeMultiSel.Checked Then
            Me._optTreeFill_0.Enabled = True
            Me._optTreeFill_1.Enabled = True
        Else
            Me._optTreeFill_0.Enabled = False
            Me._optTreeFill_1.Enabled = False
        End If


        If Me.chkTreeMultiSel.Checked Then
            chkCheckDescendant.Enabled = True
            chkCheckDescendant.Checked = grdDynamic.Text(grdDynamic.CurrentRowIndex, 18) <> "0"
        Else
            chkCheckDescendant.Checked = False
            chkCheckDescendant.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The first use type allows refresh. The second clears refresh, enables the input-string
    ''' option and clears the field-name option; otherwise the input-string option is cleared and
    ''' the field-name option is enabled.
    ''' </summary>
    Private Sub optUseType1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.chkRefresh.Enabled = optUseType1.Checked
        If Me.optUseType2.Checked Then
            chkRefresh.Checked = False
            chkInputStr.Enabled = True
            chkContainFldName.Enabled = False
            chkContainFldName.Checked = False
        Else
            chkInputStr.Enabled = False
            chkInputStr.Checked = False
            chkContainFldName.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Opens auto-id initialisation only when the ids have not been used yet; otherwise the thrown
    ''' message is caught and shown through EchoError.
    ''' </summary>
    Private Sub btnInitAutoId_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            If Not AutoIdNotUsed() Then
                Throw New Exception(LoadResString("R58803", "该自动编号已被初始化。"))
            Else
                CMControl.ShowInitAutoId(m_sStdIds, m_oRf.Id, m_oStdAutoId)
            End If


        Catch ex As Exception
            EchoError(-1, ex.Message, ex.Source, True, 0)
        End Try


    End Sub

    ''' <summary>
    ''' Connects the repository on each call before asking whether the ids in m_sStdIds have been
    ''' used.
    ''' </summary>
    Private Function AutoIdNotUsed() As Boolean

        m_oStdAutoIdRepo.Connect(g_newConnState, "", "")
        Return Not m_oStdAutoIdRepo.CheckBeenUsed(m_sStdIds)

    End Function

    Private Sub ShowChkDistinctFromSelf(ByVal visible As Boolean)

        Me.chkDistinctFromSelf.Visible = visible

    End Sub

    Private Sub EnableChkDisctinctFromSelf(ByVal enable As Boolean)

        chkDistinctFromSelf.Enabled = enable

    End Sub

    ''' <summary>
    ''' Column 17 stores the option as "1" or "0".
    ''' </summary>
    Private Sub chkDistinctFromSelf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim row As Int32 = grdDynamic.CurrentRowIndex
        grdDynamic.Text(row, 17) = IIf(chkDistinctFromSelf.Checked, "1", "0")

    End Sub

    ''' <summary>
    ''' Column 18 stores the descendant option as "1" or "0", which chkTreeMultiSel_CheckedChanged
    ''' reads back.
    ''' </summary>
    Private Sub chkCheckDescendant_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If chkCheckDescendant.Checked Then
            grdDynamic.Text(grdDynamic.CurrentRowIndex, 18) = "1"
        Else
            grdDynamic.Text(grdDynamic.CurrentRowIndex, 18) = "0"
        End If

    End Sub

    ''' <summary>
    ''' Copies a node's check state to its direct children. Setting a child's Checked raises
    ''' AfterCheck again, so the change reaches every descendant.
    ''' </summary>
    Private Sub tvSign_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        If e.Node.Nodes.Count > 0 Then
            If e.Node.Checked Then
                Dim oChild As TreeNode

                For Each oChild In e.Node.Nodes
                    oChild.Checked = True
                Next
            Else
                Dim oChild As TreeNode

                For Each oChild In e.Node.Nodes
                    oChild.Checked = False
                Next

            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps the current field's column 5 equal to the inverse of chkListMia, as SetListProp sets
    ''' it.
    ''' </summary>
    Private Sub chkListMia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim i As Int32
        For i = 0 To Me.grdList.RowCount - 1
            If CDbl(Me.grdList.Text(i, 4)) = m_oRf.Id Then
                Me.grdList.Text(i, 5) = CStr(Not chkListMia.Checked)
            End If
        Next

    End Sub

    ''' <summary>
    ''' The handwriting option needs the sign pad option and is cleared when that option is turned
    ''' off.
    ''' </summary>
    Private Sub chkSignPad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If chkSignPad.Checked Then
            chkHW.Enabled = True
        Else
            chkHW.Enabled = False
            chkHW.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' For each unbound grdList row, picks the list field whose display name equals the row's
    ''' column 3 text by driving the combo editor. Index j+1 skips the leading blank entry that
    ''' SetListProp puts first; e.g. list field j=2 selects item 3. If several names match, the last
    ''' match stays selected.
    ''' </summary>
    Private Sub btnMatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oStdList As ESStdList = GetList(CInt(grdDynamic.Text(grdDynamic.CurrentRowIndex, 5)))
        For i As Integer = 0 To grdList.Rows.Count - 1
            If grdList.Text(i, 1) <> "" AndAlso grdList.Text(i, 1) <> "0" Then
                Continue For
            End If
            For j As Integer = 0 To oStdList.CountListFld - 1
                If oStdList.ListFld(j).DispName = grdList.Text(i, 3) Then
                    grdList.CurrentCell = grdList.Rows(i).Cells(0)
                    grdList.BeginEdit(False)
                    Dim droChildCbo As DataGridViewComboBoxEditingControl = CType(grdList.EditingControl, DataGridViewComboBoxEditingControl)
                    droChildCbo.SelectedIndex = j + 1
                    grdList.CommitEdit(DataGridViewDataErrorContexts.CurrentCellChange)
                End If
            Next
        Next
    End Sub

End Class

End Namespace
