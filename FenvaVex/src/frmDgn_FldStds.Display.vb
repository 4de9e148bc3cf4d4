' Fills the field-standard dialog's controls from the field standard object m_oRf, choosing what
' to show by the dialog's standard type m_iStdType. ShowData is the entry point. Numeric
' calculation, multi-select list, fill-form, auto-id, barcode, ID card reader and e-signature
' types each fill their own controls and return early. Every other type fills grdDynamic with one
' row per standard and then selects row 0. The remaining helpers turn enum values into localized
' text, mostly through resource ids built by adding the enum value to a base number.
Imports ESCore

Namespace FenvaVex
Partial Class frmDgn_FldStds
    Inherits BaseDialogForm

    ''' <summary>
    ''' Radio button paired with optUseType1; the barcode branch of ShowData checks one of the two
    ''' from the stored 2D barcode use type.
    ''' </summary>
    Private WithEvents optUseType2 As MetroFramework.Controls.MetroRadioButton

    '显示详细信息
    Private Sub ShowData()
        If m_iStdType = CESEnum_StdType.CESEnum_StdType_NumCalc _
            OrElse m_iStdType = CESEnum_StdType.CESEnum_StdType_BarCode Then
            ' The refresh flag is read from the first standard only, so FldStdList must hold at
            ' least one item for these two types.
            chkRefresh.Checked = m_oRf.FldStdList.Item(0).StdValRefresh
        End If

        ' Numeric calculation needs nothing beyond the refresh flag, so it returns before any grid
        ' is filled.
        If m_iStdType = CESEnum_StdType.CESEnum_StdType_NumCalc Then
            Exit Sub
        ElseIf m_iStdType = CESEnum_StdType.CESEnum_StdType_ListMulti Then
            chkDropDownMia.Visible = True
            chkDropDownMia.Checked = m_oRf.StdMia
            Exit Sub
        ElseIf m_iStdType = CESEnum_StdType.CESEnum_StdType_FillForm Then
            ' Calls the select button's click handler directly, with the button as sender and an
            ' empty EventArgs.
            cmdSelStd_Click(cmdSelStd, New System.EventArgs)
            Exit Sub
        ElseIf m_iStdType = CESEnum_StdType.CESEnum_StdType_AutoId Then
            Dim bHasBind As Boolean
            bHasBind = m_oRf.HasBindFld
            With m_oRf.FldStdList.Item(0)
                Select Case .AutoIdGen
                    Case CesEnum_AutoIdGen.CESEnum_AutoIdGen_AutoGen
                        _optAutoIdGen_0.Checked = True
                    Case CesEnum_AutoIdGen.CESEnum_AutoIdGen_InputNewId
                        _optAutoIdGen_1.Checked = True
                    Case CesEnum_AutoIdGen.CESEnum_AutoIdGen_BarCode
                        _optAutoIdGen_2.Checked = True
                End Select
                ' The barcode option is visible only when bound fields exist, and automatic
                ' generation is disabled in that case.
                _optAutoIdGen_2.Visible = bHasBind
                _optAutoIdGen_0.Enabled = Not bHasBind

                chkNoBindNoId.Enabled = bHasBind
                ShowBindChg()
                chkNoBindNoId.Checked = .NoBindNoId
                chkNewIdBindChg.Checked = .NewIdBindChg
            End With
            ShowIdBinds()
            Exit Sub
        ElseIf m_iStdType = CESEnum_StdType.CESEnum_StdType_BarCode Then
            ' IIf evaluates both branches and returns an Object, so Checked is set late-bound on
            ' the chosen button; Type1 picks optUseType1 and any other value picks optUseType2.
            IIf(m_oRf.FldStdList.Item(0).UseTypeOf2dBarcode = CesEnum_UseTypeOf2dBarcode.CesEnum_UseTypeOf2dBarcode_Type1, optUseType1, optUseType2).Checked = True
            chkInputStr.Checked = m_oRf.FldStdList.Item(0).BarcodeMia
            chkContainFldName.Checked = m_oRf.FldStdList.Item(0).BarcodeContainFldName
            ShowFldBindsOf2dBarcode()
            Exit Sub
        ElseIf m_iStdType = CESEnum_StdType.CESEnum_StdType_IdCardReader Then
            ShowFldBindsOfIdCardReader()
            Exit Sub
        ElseIf m_iStdType = CESEnum_StdType.CESEnum_StdType_ESignature Then
            ' The stored type may differ from the dialog's type; only a stored e-signature
            ' standard reloads the bound fields and pad flags, otherwise the tree uses the current
            ' m_sBindSignFlds.
            If m_oRf.StdType = CESEnum_StdType.CESEnum_StdType_ESignature Then
                m_sBindSignFlds = m_oRf.FldStdList.Item(0).FldSign.BindRtfIds
                chkSignPad.Checked = m_oRf.FldStdList(0).FldSign.UseSignPad
                chkHW.Checked = m_oRf.FldStdList(0).FldSign.UseHW
            End If
            ShowFldBindsOfSignature(m_sBindSignFlds)
            Exit Sub
        End If
        ShowOpCond()
        grdDynamic.RowCount = m_oRf.FldStdList.Count
        Dim i As Integer
        ' The first standard with an empty OpCond is held back and written to the last grid row,
        ' so every conditional standard comes before it.
        Dim lTheFirstIndexOfEmptyCondition As Integer  '第一个条件为空的标准下标,为0表示全有条件，没有空条件
        With m_oRf.FldStdList
            For i = 1 To .Count
                With .Item(i - 1)
                    If .OpCond = "" And lTheFirstIndexOfEmptyCondition = 0 Then
                        lTheFirstIndexOfEmptyCondition = i
                    Else
                        ' Rows after the held-back standard shift up by one. With conditions "A",
                        ' "", "B", i=1 goes to row 0, i=2 is held back, and i=3 goes to row
                        ' 3-1-1=1. A second empty condition is not held back and is placed like a
                        ' conditional row. OpCond fills both the condition and the condition-spec
                        ' arguments.
                        SetDynamicRow(i - 1 - IIf(lTheFirstIndexOfEmptyCondition > 0, 1, 0), .StdType, .StdId, .StdName, .DtName, .StdFilter, .StdFilterSpec, .ListGrpSpec, .OpCond, .TreeSeparateFill, .MultiSel, .ListFill, .OpCond, .FilterNoMatch, .TreeRtnType, .DistinctFromSelf, .CheckDescendant, .StdMia)
                    End If
                End With
            Next
        End With

        If lTheFirstIndexOfEmptyCondition > 0 Then
            With m_oRf.FldStdList.Item(lTheFirstIndexOfEmptyCondition - 1)
                ' The held-back standard goes to row RowCount-1, which is row 2 in the example
                ' above.
                SetDynamicRow(grdDynamic.RowCount - 1, .StdType, .StdId, .StdName, .DtName, .StdFilter, .StdFilterSpec, .ListGrpSpec, .OpCond,
                              .TreeSeparateFill,
                              .MultiSel, .ListFill, .OpCond, .FilterNoMatch, .TreeRtnType, .DistinctFromSelf, .CheckDescendant, .StdMia)
            End With
        End If

        ' RowColChanged(0) runs only when the grid has at least one row.
        If grdDynamic.RowCount = 0 Then Exit Sub
        RowColChanged(0)

    End Sub

    Private Sub ShowOpCond()
        ' ListCalc shows column 4 and splits the width 190/190 with column 3. Other types give
        ' column 3 the combined 370 and hide column 4. Columns are found through
        ' grdDynamic.ColumnIndex.
        If m_iStdType = CESEnum_StdType.CESEnum_StdType_ListCalc Then
            grdDynamic.Columns(grdDynamic.ColumnIndex(3)).Width = 190
            grdDynamic.Columns(grdDynamic.ColumnIndex(4)).Visible = True
            grdDynamic.Columns(grdDynamic.ColumnIndex(4)).Width = 190
        Else
            grdDynamic.Columns(grdDynamic.ColumnIndex(3)).Width = 370
            grdDynamic.Columns(grdDynamic.ColumnIndex(4)).Visible = False
        End If
    End Sub

    Private Sub ShowIdBinds()
        ' Setting RowCount to 0 first drops any existing rows before the grid is sized to the bind
        ' list.
        grdAutoId.RowCount = 0
        grdAutoId.RowCount = m_oRf.FldIdBinds.Count
        Dim i As Integer
        With m_oRf.FldIdBinds
            For i = 0 To .Count - 1
                With .Item(i)
                    SetAutoIdRow(i, .Type, .Content, .BindRtfId, .BindRtfName, .PartId)
                End With
            Next
        End With
    End Sub

    Private Sub ShowFldBindsOf2dBarcode()
        grd2dBarcodeBind.RowCount = 0
        grd2dBarcodeBind.RowCount = m_oRf.FldIdBinds.Count
        Dim i As Integer
        With m_oRf.FldIdBinds
            For i = 0 To .Count - 1
                With .Item(i)
                    ' Columns are filled in the order content, bound field name, part id, bound
                    ' field id.
                    grd2dBarcodeBind.SetRow(i, .Content, .BindRtfName, .PartId, .BindRtfId)
                End With
            Next
        End With
    End Sub

    Private Sub ShowFldBindsOfIdCardReader()

        grdInfoCollection.RowCount = 0
        grdInfoCollection.RowCount = m_oRf.FldIdBinds.Count

        Dim i As Integer
        Dim strInfoName As String = ""
        Dim strPartId As String = "12345611"

        With m_oRf.FldIdBinds
            For i = 0 To .Count - 1
                With .Item(i)
                    ' The test is a substring match on the PartId text. For example, 3 is found in
                    ' "12345611" and gets the supported text, while 7 is not found and gets an
                    ' empty string.
                    If strPartId.Contains(.PartId.ToString) Then
                        strInfoName = ResourceControl.LoadResString("R58809", "支持")
                    Else
                        strInfoName = ""
                    End If
                    grdInfoCollection.SetRow(i, .Content, .BindRtfName, .PartId, .BindRtfId, strInfoName)
                End With
            Next
        End With
    End Sub

    Private Sub ShowFldBindsOfSignature(ByVal checkedFlds As String)
        ' Wrapping the list in "||" makes each "tableId.fieldId" entry match whole. For
        ' "1.2||3.4", searching "||3.4||" succeeds, but "||3.44||" would not match.
        Dim sFldsFlagStr As String = "||" & checkedFlds & "||"
        For Each oTab As ESRtTable In m_oTabs
            ' Table nodes are keyed "T" plus the table id. Field nodes are keyed "F" plus the
            ' field id under their table, and list-type fields are skipped.
            tvSign.AddNode("T" & oTab.Id, oTab.Name, , , , , , )
            For Each oFld As ESRtField In oTab.Fields
                If Not oFld.BaseType = CESEnum_BaseType.CESEnum_BaseType_List Then
                    If Not checkedFlds = "" Then
                        If InStr(sFldsFlagStr, "||" & oTab.Id.ToString & "." & oFld.Id.ToString & "||") >= 1 Then
                            ' Only fields found in the bound list pass True as the final AddNode
                            ' argument.
                            tvSign.AddNode("F" & oFld.Id, oFld.Name, "T" & oTab.Id, , , , , True)
                        Else
                            tvSign.AddNode("F" & oFld.Id, oFld.Name, "T" & oTab.Id, , , , , )
                        End If
                    Else
                        tvSign.AddNode("F" & oFld.Id, oFld.Name, "T" & oTab.Id, , , , , )
                    End If
                End If
            Next
        Next
    End Sub

    Private Sub SetDynamicRow(ByVal row As Integer, ByVal stdType As CESEnum_StdType, _
                              ByVal stdId As Integer, ByVal stdName As String, ByVal dtName As String, _
                              Optional ByVal stdFilter As String = "", Optional ByVal stdFilterSpec As String = "", _
                              Optional ByVal listGrpSpec As String = "", Optional ByVal opCond As String = "", _
                              Optional ByVal treeSeparateFill As Integer = 1, Optional ByVal multiSelList As Boolean = True, Optional ByVal listFill As String = "", _
                              Optional ByVal opCondSpec As String = "", Optional ByVal filterNoMatch As Integer = 0, _
                              Optional ByVal treeRtnType As Integer = 0, Optional ByVal distinctFromSelf As Integer = 1, Optional ByVal CheckDescendant As Integer = 0, Optional ByVal stdMia As Integer = 0)
        ' A list-select standard in a DLG-style table is always shown as single-select, whatever
        ' value the caller passed.
        If stdType = CESEnum_StdType.CESEnum_StdType_ListSelect And m_oRt.Style = CESEnum_TabStyle.CESEnum_TabStyle_DLG Then multiSelList = False
        ' filterNoMatch is normalized to 0 or 1 before it is written, and an empty string fills
        ' the slot after the second opCond.
        grdDynamic.SetRow(row, stdName, GetStdType(stdType), stdFilter, opCond, stdId, CInt(stdType),
                          dtName, stdFilterSpec, listGrpSpec, treeSeparateFill, multiSelList, listFill, opCond, "", IIf(Not filterNoMatch = 0, 1, 0), treeRtnType, distinctFromSelf, CheckDescendant, stdMia)
        ' When no data table name is set, cell 2 of that row is made read-only.
        If dtName = "" Then
            grdDynamic.Rows(row).Cells(2).ReadOnly = True
        End If
    End Sub

    Private Function GetStdType(ByVal stdType As CESEnum_StdType) As String
        Select Case stdType
            Case CESEnum_StdType.CESEnum_StdType_ListCalc
                GetStdType = ResourceControl.LoadResString("R25711")
            Case Else
                ' The resource id is 25703 plus the enum value, so a value of 2 gives "R25705";
                ' ListCalc uses R25711 instead.
                GetStdType = ResourceControl.LoadResString("R" & (25703 + stdType))
        End Select
    End Function

    Private Sub SetAutoIdRow(ByVal row As Integer, ByVal partType As CESEnum_IdPartType, ByVal content As Object, ByVal bindRtfId As String, ByVal bindRtfName As String, ByVal partId As Integer)
        ' A bound field id of "0" means no binding and is shown as empty.
        If bindRtfId = "0" Then
            bindRtfId = ""
        End If
        grdAutoId.SetRow(row, GetPartType(partType), GetContent(partType, content), bindRtfName, partType, partId, bindRtfId)
        ' Only field-value parts leave column 3 editable; every other part type locks it.
        If partType <> CESEnum_IdPartType.CESEnum_IdPartType_FldValue Then
            grdAutoId.CellReadonly(row, 3) = True
        End If
    End Sub

    ''' <summary>
    ''' For system and date variables, content is passed on as the matching enum. Every other part
    ''' type returns content converted to a string.
    ''' </summary>
    Private Function GetContent(ByVal partType As CESEnum_IdPartType, ByVal content As Object) As String
        Select Case partType
            Case CESEnum_IdPartType.CESEnum_IdPartType_SystemVariable
                GetContent = GetSysVar(content)
            Case CESEnum_IdPartType.CESEnum_IdPartType_DateVariable
                GetContent = GetDateVar(content)
            Case Else
                GetContent = content
        End Select
    End Function

    Private Function GetSysVar(ByVal sysVar As CESEnum_IdSysVar) As String
        ' A value at or below Year maps to R(53628+value), and a higher value maps to
        ' R(53623+value), so the resource ids skip a gap of five.
        GetSysVar = ResourceControl.LoadResString("R" & (53628 + sysVar - IIf(sysVar <= CESEnum_IdSysVar.CESEnum_IdSysVar_Year, 0, 5)))
    End Function

    Private Function GetDateVar(ByVal dateVar As CESEnum_YmdStyle) As String
        ' The id is 53633 plus the style value, with "YYMM" as the fallback text.
        GetDateVar = ResourceControl.LoadResString("R" & (53633 + dateVar), "YYMM")
    End Function

    Private Function GetPartType(ByVal partType As CESEnum_IdPartType) As String
        Select Case partType
            Case CESEnum_IdPartType.CESEnum_IdPartType_FixedText
                GetPartType = ResourceControl.LoadResString("R53622", "固定文字")
            Case CESEnum_IdPartType.CESEnum_IdPartType_SystemVariable
                GetPartType = ResourceControl.LoadResString("R53620", "系统变量")
            Case CESEnum_IdPartType.CESEnum_IdPartType_DateVariable
                GetPartType = ResourceControl.LoadResString("R53621", "日期变量")
            Case CESEnum_IdPartType.CESEnum_IdPartType_SequentialNo
                GetPartType = ResourceControl.LoadResString("R53623", "顺序号位数")
            Case CESEnum_IdPartType.CESEnum_IdPartType_FldValue
                GetPartType = ResourceControl.LoadResString("R53653", "表单变量")
            Case Else
                ' Unrecognized part types show an empty type name.
                GetPartType = ""
        End Select
    End Function

End Class
End Namespace
