' Drives two parts of a query designer dialog: the data source and the reminders. The data source
' is a main table in cbotbName, sub-tables in grdSubTab, and each table's fields in grdFld, with
' the table chosen in tree tv. Fields being edited live only in grdFld, and SaveFlds copies them
' into m_hFlds under the shown table's id (m_iDtId). It must therefore run before the shown table
' changes or m_hFlds is read, and SaveSubTabsAndFlds then moves those lists and the sub-table rows
' into m_oQry. Sub-table edits rebuild the tree with InitTree and refresh buttons with CmdStyle,
' and reminder nodes N1 to N3 select panels pnl1 to pnl3 by their number.
Namespace FenvaVex
Partial Public Class frmDgn_QryNew
    Inherits BaseDialogForm

    ''' <summary>Opens the designer on the query qryName ("" a new one in class classId); onlyAuth: only its rights.</summary>
    Public Overloads Function ShowAndReturn(ByVal qryName As String, ByVal onlyAuth As Boolean, ByVal classId As Integer) As DialogResult
        ' The arguments are stored in fields before ShowDialog, which blocks until the dialog
        ' closes and returns its result.
        m_sQryName = qryName
        m_bOnlyAuth = onlyAuth
        m_oQry.ClassId = classId
        Return Me.ShowDialog()
    End Function

#Region "数据源: tables and sub-tables"
    ''' <summary>The join condition "mainFld=subFld,..." in words.</summary>
    Private Function MakeJoinCondDesc(ByVal joinCond As String) As String
        If String.IsNullOrEmpty(joinCond) Then Return ""
        ' Example: main table "A", condition "x=y,z=w" gives "x = y,z = w", then "x = y 且 A.z =
        ' w", then "A.x = y 且 A.z = w"; only main-table fields get the table prefix, and the
        ' connector comes from resource R53967.
        Return cbotbName.Text & "." & joinCond.Replace("=", " = ").Replace(",", " " & ResourceControl.LoadResString("R53967", "且") & " " & cbotbName.Text & ".")
    End Function

    ''' <summary>Another main table: the sub-tables' join conditions no longer hold.</summary>
    Private Sub ClearSubTabJoinCond()
        ' Both the stored condition and its description are cleared on every row, since each
        ' condition names fields of the old main table.
        For i As Integer = 0 To grdSubTab.RowCount - 1
            grdSubTab.Text(i, CESEnum_GrdSubTab.JoinCondDesc) = ""
            grdSubTab.Text(i, CESEnum_GrdSubTab.JoinCond) = ""
        Next
    End Sub

    ''' <summary>The root node shows the tables, a table's node its fields.</summary>
    Private Sub ChangePanel()
        ' The node named "0" is the root; no selection is treated like the root and shows the
        ' table panel.
        Dim onTab As Boolean = tv.SelectedNode IsNot Nothing AndAlso tv.SelectedNode.Name <> "0"
        pnlCol.Visible = onTab
        pnlTab.Visible = Not onTab
        If onTab Then pnlCol.BringToFront() Else pnlTab.BringToFront()
    End Sub

    Private Sub tv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tv.AfterSelect
        Try
            ' Runs before m_iDtId changes, so the edits in grdFld are stored under the table being
            ' left rather than under the newly selected one.
            SaveFlds()
            If e.Node.Name <> "0" Then
                ' A table node's Name holds the table id as text.
                m_iDtId = CInt(e.Node.Name)
                ShowGrdFldData()
                CmdStyle()
            End If
            ChangePanel()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    ''' <summary>Keeps the fields shown in grdFld as the fields of table m_iDtId.</summary>
    Private Sub SaveFlds()
        ' Zero means no table has been shown yet, so there is nothing to store.
        If m_iDtId = 0 Then Exit Sub
        Dim flds As New cESQryFlds
        For i As Integer = 0 To grdFld.RowCount - 1
            ' Rows without a field id are skipped, so blank rows never become fields.
            If grdFld.Text(i, CESEnum_GrdFld.FldName) = "" Then Continue For
            Dim f As New cESQryFld
            Dim old As cESQryFld = Nothing
            ' The stored entry for the same field id supplies the properties the grid has no
            ' columns for (StdId, FormatClass, FldLinks, LinkType); without it, every save would
            ' drop what the popups set.
            If m_hFlds.ContainsKey(m_iDtId) Then old = CType(m_hFlds(m_iDtId), cESQryFlds).ItemById(grdFld.Text(i, CESEnum_GrdFld.FldName))
            f.DtId = m_iDtId
            f.FldId = grdFld.Text(i, CESEnum_GrdFld.FldName)
            f.FldName = grdFld.get_FormattedValue(i, CESEnum_GrdFld.FldName)
            f.IsGrp = CBool(Val(grdFld.Text(i, CESEnum_GrdFld.ColClass) = "True"))
            f.OrdType = Val(grdFld.Value(i, CESEnum_GrdFld.Ord)) ' the data of the drop-down item
            f.IsFilter = grdFld.Text(i, CESEnum_GrdFld.Filter) = "True"
            f.Hidden = grdFld.Text(i, CESEnum_GrdFld.Hidden) = "True"
            f.DataFormat = grdFld.Text(i, CESEnum_GrdFld.DataFormat)
            f.Alias = grdFld.Text(i, CESEnum_GrdFld.FldAlias)
            If old IsNot Nothing Then
                f.StdId = old.StdId
                f.FormatClass = old.FormatClass
                f.FldLinks = old.FldLinks
                f.LinkType = old.LinkType
            End If
            flds.Add(f.FldName, f, f.FldId)
        Next
        ' The whole list is replaced, so rows deleted from the grid disappear from m_hFlds too.
        m_hFlds(m_iDtId) = flds
    End Sub

    ''' <summary>Puts the sub-tables of grdSubTab and every table's fields into m_oQry.</summary>
    Private Sub SaveSubTabsAndFlds()
        SaveFlds()
        ' The main table's list is the m_hFlds entry for m_oQry.Ds.DtId; If falls back to an empty
        ' list when the lookup yields Nothing.
        m_oQry.Flds = If(CType(m_hFlds(m_oQry.Ds.DtId), cESQryFlds), New cESQryFlds)
        ' Rebuilt from the grid each time, so the order of m_oQry.SubTabs follows the grid rows
        ' and removed rows are gone.
        m_oQry.SubTabs.Clear()
        For i As Integer = 0 To grdSubTab.RowCount - 1
            Dim t As New cESQrySubTab
            t.DtName = grdSubTab.Text(i, CESEnum_GrdSubTab.DtName)
            t.DtId = grdSubTab.Text(i, CESEnum_GrdSubTab.DtId)
            t.JoinCond = grdSubTab.Text(i, CESEnum_GrdSubTab.JoinCond)
            t.IsDistinct = grdSubTab.Text(i, CESEnum_GrdSubTab.IsDistinct) = "True"
            t.Flds = If(CType(m_hFlds(t.DtId), cESQryFlds), New cESQryFlds)
            m_oQry.SubTabs.Add(t)
        Next
    End Sub

    Private Sub cmdTabAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTabAdd.Click
        Try
            If cbotbName.ItemData Is Nothing Then
                ErrorControl.RaiseError(53919, "")
            End If
            Dim dt As New DataTable()
            dt.Columns.Add(ResourceControl.LoadResString("R53965", "子表名"), GetType(String))
            For i As Integer = 0 To cbotbName.Items.Count - 1
                Dim name As String = cbotbName.Items(i).ToString()
                ' Offers only the tables that are neither the main table nor already in grdSubTab,
                ' so no table can be added twice.
                If name <> cbotbName.Text AndAlso grdSubTab.FindRow(CESEnum_GrdSubTab.DtName, name, 0) < 0 Then dt.Rows.Add(name)
            Next
            Dim frm As New frmPub_SearchGrid
            frm.SetHeader(ResourceControl.LoadResString("R53965", "子表名"))
            frm.SetMultiSelect(False)
            ' The pick is handled by AddSubTab when the search dialog fires OkHandler.
            AddHandler frm.OkHandler, AddressOf AddSubTab
            frm.SetDataSource(dt)
            frm.ShowDialog()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub AddSubTab(ByVal grid As Ocx11.MyGrid)
        If grid.CurrentRowIndex < 0 Then Exit Sub
        ' The name in the picked row is looked up in m_oDbTabs; an unknown name adds nothing.
        Dim oTab As ESDBTable = m_oDbTabs(grid.Text(grid.CurrentRowIndex, 1))
        If oTab Is Nothing Then Exit Sub
        grdSubTab.RowCount = grdSubTab.RowCount + 1
        ' The new row starts with no join condition and no description.
        grdSubTab.SetRow(grdSubTab.RowCount - 1, oTab.Name, "", oTab.Id, "", False)
        ' Gives the new table an empty field list, replacing any earlier entry under its id.
        m_hFlds(oTab.Id) = New cESQryFlds
        InitTree()
        CmdStyle()
    End Sub

    Private Sub cmdTabDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTabDel.Click
        If grdSubTab.CurrentRowIndex < 0 Then Exit Sub
        ' The table's field list is dropped together with its row, so SaveSubTabsAndFlds no longer
        ' carries it.
        m_hFlds.Remove(CInt(grdSubTab.Text(grdSubTab.CurrentRowIndex, CESEnum_GrdSubTab.DtId)))
        grdSubTab.Rows.RemoveAt(grdSubTab.CurrentRowIndex)
        InitTree()
        CmdStyle()
    End Sub

    Private Sub cmdTabUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTabUp.Click
        ' No selection (-1) or the first row (0) cannot move up.
        If grdSubTab.CurrentRowIndex <= 0 Then Exit Sub
        grdSubTab.UpRow(-1)
        ' The tree is rebuilt after the reorder.
        InitTree()
        CmdStyle()
    End Sub

    Private Sub cmdTabDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTabDown.Click
        ' No selection or the last row cannot move down.
        If grdSubTab.CurrentRowIndex < 0 OrElse grdSubTab.CurrentRowIndex = grdSubTab.RowCount - 1 Then Exit Sub
        grdSubTab.DownRow(-1)
        InitTree()
        CmdStyle()
    End Sub

    Private Sub grdSubTab_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles grdSubTab.SelectionChanged
        CmdStyle()
    End Sub

    Private Sub grdSubTab_popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer) Handles grdSubTab.popClear
        ' Both columns are cleared together, so no description is left for a condition that no
        ' longer exists.
        grdSubTab.Text(rowIndex, CESEnum_GrdSubTab.JoinCondDesc) = ""
        grdSubTab.Text(rowIndex, CESEnum_GrdSubTab.JoinCond) = ""
    End Sub

    ''' <summary>The join condition of a sub-table: pairs "main table field=sub-table field", comma-separated.</summary>
    Private Sub grdSubTab_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grdSubTab.popup
        Try
            Dim cond As String = grdSubTab.Text(e.RowIndex, CESEnum_GrdSubTab.JoinCond)
            Dim ok As Boolean
            ' The prompt reads "main = sub: ..." and starts from the current condition; only when
            ' ok is set is the entry checked and stored.
            cond = InputText(cbotbName.Text & " = " & grdSubTab.Text(e.RowIndex, CESEnum_GrdSubTab.DtName) & ": " & ResourceControl.LoadResString("R53966", "关联条件"), Me.Text, cond, , , , ok)
            If Not ok Then Exit Sub
            Dim main As ESDBTable = m_oTabRepo.GetOne(cbotbName.Text, True)
            Dim subTab As ESDBTable = m_oTabRepo.GetOne(grdSubTab.Text(e.RowIndex, CESEnum_GrdSubTab.DtName), True)
            ' A table missing from the repository raises the repository's error, which the Catch
            ' shows.
            If main Is Nothing OrElse subTab Is Nothing Then Err.Raise(m_oTabRepo.ErrNumber, , m_oTabRepo.ErrDescription)
            For Each pair As String In cond.Split(","c)
                Dim p() As String = pair.Split("="c)
                ' Each comma-separated pair needs exactly one "=", with a main-table field on the
                ' left and a sub-table field on the right; "id=mid" passes, while "id" or "a=b=c"
                ' fails. An empty entry splits to one empty pair and is rejected, so clearing goes
                ' through popClear.
                If p.Length <> 2 OrElse main.Fields(Trim(p(0))) Is Nothing OrElse subTab.Fields(Trim(p(1))) Is Nothing Then
                    ErrorControl.EchoMsg(ResourceControl.LoadResString("R53968", "关联条件无效: ") & pair)
                    ' The first bad pair shows a message and leaves the stored condition
                    ' unchanged.
                    Exit Sub
                End If
            Next
            ' Spaces are removed before storing, so " a = b " is kept as "a=b" and the description
            ' is built from that form.
            grdSubTab.Text(e.RowIndex, CESEnum_GrdSubTab.JoinCond) = cond.Replace(" ", "")
            grdSubTab.Text(e.RowIndex, CESEnum_GrdSubTab.JoinCondDesc) = MakeJoinCondDesc(cond.Replace(" ", ""))
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    ''' <summary>Adds the fields picked of the shown table.</summary>
    Private Sub btnSelFlds_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelFlds.Click
        Try
            ' Storing first keeps the fields added below from mixing with unsaved grid edits.
            SaveFlds()
            Dim oTab As ESDBTable = m_oDbTabs.FindId(m_iDtId)
            If oTab Is Nothing Then Exit Sub
            ' When the cached table has no fields loaded, it is fetched again from the repository.
            If oTab.Fields.Count = 0 Then oTab = m_oTabRepo.GetOne(m_iDtId, True, False, False)
            Dim ids As String = ""
            For i As Integer = 0 To grdFld.RowCount - 1
                ' The ids of the fields already shown are joined with "," into ids, which is
                ' handed to the picker as its starting value.
                AppItemToList(grdFld.Text(i, CESEnum_GrdFld.FldName), ids, ",", False)
            Next
            Dim picked As String = ids
            ' Nothing changes when the picker is cancelled or returns no fields.
            If New frmPub_SelectQryFlds().ShowAndReturn(oTab, picked) <> DialogResult.OK OrElse picked = "" Then Exit Sub
            For Each item As String In picked.Split(","c)
                AddRow()
                ' Each picked item has the form "id:..." and only the part before ":" is written
                ' into the new row.
                grdFld.Text(grdFld.RowCount - 1, CESEnum_GrdFld.FldName) = item.Split(":"c)(0)
            Next
            ' Stores the new rows at once, so m_hFlds holds them even if the table is not left.
            SaveFlds()
        Catch ex As Exception
            ErrorControl.EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub
#End Region

#Region "提醒: reminders"
    ''' <summary>The reminder's three kinds: IM message (N1), mail (N2), SMS (N3).</summary>
    Private Sub InitRmdTree()
        tvRmd.Nodes.Clear()
        tvRmd.Nodes.Add("N1", ResourceControl.LoadResString("R53948", "消息"))
        tvRmd.Nodes.Add("N2", ResourceControl.LoadResString(CStr(53949), "邮件"))
        tvRmd.Nodes.Add("N3", ResourceControl.LoadResString("R53950", "短信"))
    End Sub

    ''' <summary>Marks the kinds chosen and shows the first.</summary>
    Private Sub InitNotices()
        ' The handlers are called directly so the node texts show the tick for the current check
        ' states; InitRmdTree must run first, since the handlers do nothing when a node is
        ' missing.
        chkSchIm_CheckedChanged(chkSchIm, EventArgs.Empty)
        chkSchMail_CheckedChanged(chkSchMail, EventArgs.Empty)
        chkSchSm_CheckedChanged(chkSchSm, EventArgs.Empty)
        ShowRmd(1)
    End Sub

    Private Sub ShowRmd(ByVal i As Integer)
        Dim pnls() As Panel = {pnl1, pnl2, pnl3}
        For j As Integer = 0 To 2
            ' Only panel i-1 is visible: ShowRmd(2) shows pnl2 alone, and a number outside 1 to 3
            ' hides all three.
            pnls(j).Visible = (j = i - 1)
        Next
    End Sub

    Private Sub tvRmd_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvRmd.AfterSelect
        ' Node "N2" gives Substring(1) = "2", so ShowRmd(2).
        If e.Node IsNot Nothing Then ShowRmd(CInt(e.Node.Name.Substring(1)))
    End Sub

    Private Sub chkSchIm_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSchIm.CheckedChanged
        ' The text is rebuilt from the resource each time, so repeated toggling never adds a
        ' second tick.
        If tvRmd.Nodes("N1") IsNot Nothing Then tvRmd.Nodes("N1").Text = ResourceControl.LoadResString("R53948", "消息") & IIf(chkSchIm.Checked, " √", "")
    End Sub

    Private Sub chkSchSm_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSchSm.CheckedChanged
        If tvRmd.Nodes("N3") IsNot Nothing Then tvRmd.Nodes("N3").Text = ResourceControl.LoadResString("R53950", "短信") & IIf(chkSchSm.Checked, " √", "")
    End Sub

    Private Sub InsertSysVar(ByVal box As MetroFramework.Controls.MetroTextBox)
        Dim s As String = ""
        Dim frm As New frmDgn_SelSysVar()
        frm.ShowAndReturn(s)
        ' An empty result means nothing was picked, and the box stays unchanged.
        If s = "" Then Exit Sub
        Dim i As Integer = box.SelectionStart
        ' Inserts at the caret without replacing any selection: text "abcd", SelectionStart 2 and
        ' s "X" give "ab" & "X" & "cd" = "abXcd", and Mid is 1-based, hence i + 1.
        box.Text = Strings.Left(box.Text, i) & s & Mid(box.Text, i + 1)
    End Sub

    Private Sub cmdMessage1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMessage1.Click
        InsertSysVar(txtMessage1)
    End Sub
    Private Sub cmdMessage2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMessage2.Click
        InsertSysVar(txtMessage2)
    End Sub
    Private Sub cmdMessage3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMessage3.Click
        InsertSysVar(txtMessage3)
    End Sub
    Private Sub cmdTitle2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTitle2.Click
        InsertSysVar(txtTitle2)
    End Sub

    ''' <summary>The default texts: the query's name and the number of its rows.</summary>
    Private Sub cmdDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDefault.Click
        Dim s As String = ResourceControl.LoadResString("R53900", "自定义查询") & " " & txtQryName.Text
        ' Only the boxes of the panel on show are filled; the mail panel gets the text as both
        ' title and body.
        If pnl1.Visible Then txtMessage1.Text = s
        If pnl2.Visible Then
            txtTitle2.Text = s
            txtMessage2.Text = s
        End If
        If pnl3.Visible Then txtMessage3.Text = s
    End Sub
    ''' <summary>The format cell opens frmDgn_FldDataFormat on the field (its base type, format and font
    ''' class); the link cell frmDgn_QryFldHpl (the templates the column's hyperlink opens).</summary>
    Private Sub grdFld_popup(ByVal sender As Object, ByVal e As Ocx11.BtnPopupEventArgs) Handles grdFld.popup
        ' The link column is handled first and returns; only then is the format column considered.
        If e.ColumnIndex = CESEnum_GrdFld.Link AndAlso grdFld.Text(e.RowIndex, CESEnum_GrdFld.FldName) <> "" Then
            ' Storing first ensures m_hFlds holds a field object for this row to pass to the
            ' dialog.
            SaveFlds()
            Dim flds As cESQryFlds = CType(m_hFlds(m_iDtId), cESQryFlds)
            Dim lf As cESQryFld = flds.ItemById(grdFld.Text(e.RowIndex, CESEnum_GrdFld.FldName))
            If New frmDgn_QryFldHpl().ShowAndReturn(lf, flds, m_oTab.Name) = DialogResult.OK Then grdFld.Text(e.RowIndex, CESEnum_GrdFld.Link) = lf.GetLinkRtName()
            Exit Sub
        End If
        If e.ColumnIndex <> CESEnum_GrdFld.FormatName OrElse grdFld.Text(e.RowIndex, CESEnum_GrdFld.FldName) = "" Then Exit Sub
        SaveFlds()
        Dim f As cESQryFld = CType(m_hFlds(m_iDtId), cESQryFlds).ItemById(grdFld.Text(e.RowIndex, CESEnum_GrdFld.FldName))
        ' The format dialog gets a working field with the stored base type and data format.
        Dim rf As New ESRtField With {.BaseType = f.BaseType, .DataFormat = f.DataFormat}
        Dim fc As modFldFormat.CESEnum_FontClass = CType(f.FormatClass, modFldFormat.CESEnum_FontClass)
        If New frmDgn_FldDataFormat().ShowAndReturn(rf, fc) <> DialogResult.OK Then Exit Sub
        ' FormatClass has no grid column, so it is set on the stored field object, and SaveFlds
        ' carries it over from there; DataFormat goes back through its grid cell.
        f.FormatClass = fc
        grdFld.Text(e.RowIndex, CESEnum_GrdFld.DataFormat) = rf.DataFormat
        grdFld.Text(e.RowIndex, CESEnum_GrdFld.FormatName) = modFldFormat.GetFontClassName(fc)
    End Sub
#End Region
End Class
End Namespace
