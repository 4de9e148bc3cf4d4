Namespace FenvaVex
' The pages of frmDgn_FldStds shown for a kind of standard, and its Cancel and Clear buttons.
Partial Friend Class frmDgn_FldStds

    ''' <summary>Shows the page of standard kind stdType's settings (none for a system variable or a drop-down) and the choices of its kind.</summary>
    Private Sub ShowControl(ByVal stdType As CESEnum_StdType)
        Dim pages As New List(Of TabPage)
        Select Case stdType
            Case CESEnum_StdType.AutoId
                pages.Add(P0)
                pages.Add(P3)
            Case CESEnum_StdType.Tree, CESEnum_StdType.List, CESEnum_StdType.Dynamic
                pages.Add(P1)
            Case CESEnum_StdType.BarCode2d
                pages.Add(Page2dBarcode)
            Case CESEnum_StdType.CollectEquip
                pages.Add(pageInfoCollection)
            Case CESEnum_StdType.Sign
                pages.Add(pageSignature)
        End Select
        SSTab1.TabPages.Clear()
        SSTab1.TabPages.AddRange(pages.ToArray())
        SSTab1.Visible = pages.Count > 0
        chkRefresh.Visible = (stdType = CESEnum_StdType.Repeat OrElse stdType = CESEnum_StdType.BarCode2d)
        chkDropDownMia.Visible = (stdType = CESEnum_StdType.Dropdown)
        cmdClearStd.Visible = (m_oRf.StdId <> 0)
        ShowFillOp(stdType)
    End Sub

    ''' <summary>The tree or the list choices beside the standards' grid, for a row of kind stdType.</summary>
    Private Sub ShowFillOp(ByVal stdType As CESEnum_StdType)
        frmTree.Visible = (stdType = CESEnum_StdType.Tree)
        frmList.Visible = (stdType = CESEnum_StdType.List)
    End Sub

    ''' <summary>Several values of a list only where the field's table holds several rows.</summary>
    Private Sub ShowListMulti()
        chkListMulti.Enabled = (m_oRt.Style <> CESEnum_TabStyle.simple)
        If Not chkListMulti.Enabled Then chkListMulti.Checked = False
    End Sub

    ''' <summary>The handlers of the standards grid and of the kinds' choices are joined once the dialog shows its field (before, setting the designer's values would write to a grid without rows).</summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        AddHandler grdDynamic.CellEndEdit, AddressOf grdDynamic_CellEndEdit
        AddHandler grdDynamic.EditingControlShowing, AddressOf grdDynamic_EditingControlShowing
        AddHandler grdDynamic.popClear, AddressOf grdDynamic_popClear
        AddHandler grdDynamic.popup, AddressOf grdDynamic_popup
        AddHandler grdDynamic.CellMouseClick, AddressOf grdDynamic_CellMouseClick
        AddHandler chkNoMatchList.CheckedChanged, AddressOf ChkNoMatchList_CheckedChanged
        AddHandler chkNoMatchTree.CheckedChanged, AddressOf ChkNoMatchTree_CheckedChanged
        AddHandler Radio_text.CheckedChanged, AddressOf Radio_text_CheckedChanged
        AddHandler grd2dBarcodeBind.popClear, AddressOf grd2dBarcodeBind_popClear
        AddHandler grd2dBarcodeBind.popup, AddressOf grd2dBarcodeBind_popup
        AddHandler grdInfoCollection.SelectedIndexChanged, AddressOf grdInfoCollection_SelectedIndexChanged
        AddHandler chkTreeMultiSel.CheckedChanged, AddressOf chkTreeMultiSel_CheckedChanged
        AddHandler optUseType1.CheckedChanged, AddressOf optUseType1_CheckedChanged
        AddHandler btnInitAutoId.Click, AddressOf btnInitAutoId_Click
        AddHandler chkDistinctFromSelf.CheckedChanged, AddressOf chkDistinctFromSelf_CheckedChanged
        AddHandler chkCheckDescendant.CheckedChanged, AddressOf chkCheckDescendant_CheckedChanged
        AddHandler tvSign.AfterCheck, AddressOf tvSign_AfterCheck
        AddHandler chkListMia.CheckedChanged, AddressOf chkListMia_CheckedChanged
        AddHandler chkSignPad.CheckedChanged, AddressOf chkSignPad_CheckedChanged
        AddHandler btnMatch.Click, AddressOf btnMatch_Click
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>Takes the field's standards off it and closes.</summary>
    Private Sub cmdClearStd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClearStd.Click
        If Not m_oRepo.RemoveStds(m_oRf) Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
