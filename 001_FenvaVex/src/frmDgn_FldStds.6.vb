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
        cmdClearStd.Enabled = (m_oRf.StdId <> 0)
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

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>Takes the field's standards off it (after asking) and closes.</summary>
    Private Sub cmdClearStd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClearStd.Click
        If EchoMsg(ResourceControl.LoadResString("21315", "是否清除数据规范?"), MessageBoxButtons.OKCancel) <> DialogResult.OK Then Exit Sub
        If Not m_oRepo.RemoveStds(m_oRf) Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
