' Edits a fetch formula's fill set in place. ShowAndReturn loads the template's tables into cboTab
' and preselects the fill's destination table. The combo's change handler rebuilds the grid with
' one row per field of that table and its current expression. OK clears the fill set and refills
' it from the non-blank rows. m_oRtts and m_oFill are set in ShowAndReturn before any combo event
' reads them.
Namespace FenvaVex
''' <summary>
''' How a fetch formula fills the form: a table of the template (cboTab) and, for each of its fields,
''' the column or expression over the source tables that fills it (empty: not filled).
''' </summary>
Friend Class frmDgn_RuleQry_Fld
    Inherits BaseDialogForm
    Private WithEvents cboTab As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Top, .Name = "cboTab"}
    Private grd As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False, .Name = "grd"}
    Private WithEvents cmdOk As New Button With {.Text = "确定", .Dock = DockStyle.Bottom, .Name = "cmdOk"}
    ''' <summary>
    ''' Tables are looked up by the name shown in cboTab, through Item(name).
    ''' </summary>
    Private m_oRtts As ESRtTables
    Private m_oFill As ESRuleQry_FillSet

    Public Sub New()
        Me.Text = ResourceControl.LoadResString("R29460", "填充字段")
        Me.ClientSize = New Drawing.Size(480, 420)
        ' Column 0 holds the field name and column 1 the expression; cmdOk_Click reads the
        ' expression through Cells(1).
        grd.Columns.Add("f", "字段") : grd.Columns.Add("e", "来源列/表达式")
        grd.Columns(0).ReadOnly = True
        grd.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ' The Fill-docked grid is added first, so it takes the space left between the Top combo
        ' and the Bottom button.
        Me.Controls.Add(grd) : Me.Controls.Add(cboTab) : Me.Controls.Add(cmdOk)
    End Sub

    ''' <summary>Edits fillSet (the fills into a table of template rtId from the columns of sourceTables); OK when changed.</summary>
    Public Overloads Function ShowAndReturn(ByVal rtId As String, ByVal fillSet As ESRuleQry_FillSet, ByVal sourceTables As String, ByVal a As String, ByVal b As Integer,
                                            ByVal objType As CESEnum_objType, ByVal c As String) As DialogResult
        Dim repo As New ESRtTableRepo
        repo.Connect(g_newConnState, "", "")
        m_oRtts = repo.GetRtTablesOnRt(rtId, True)
        ' On a load error nothing is shown and Cancel is returned.
        If m_oRtts Is Nothing Then ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text) : Return DialogResult.Cancel
        ' This must be set before the loop, because setting SelectedIndex there fires the change
        ' handler, which reads m_oFill.
        m_oFill = fillSet
        Me.Text &= " - " & sourceTables
        For Each t As ESRtTable In m_oRtts
            cboTab.Items.Add(t.Name)
            If t.Id = fillSet.RttIdDest Then cboTab.SelectedIndex = cboTab.Items.Count - 1
        Next
        ' If no table matches RttIdDest, the first table is chosen; with no tables the combo and
        ' grid stay empty.
        If cboTab.SelectedIndex < 0 AndAlso cboTab.Items.Count > 0 Then cboTab.SelectedIndex = 0
        Return ShowAndReturn()
    End Function

    Private Sub cboTab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTab.SelectedIndexChanged
        grd.Rows.Clear()
        For Each f As ESRtField In m_oRtts.Item(CStr(cboTab.SelectedItem)).Fields
            ' The existing expression is found by destination field id, and the first match wins.
            Dim it = m_oFill.Items.Find(Function(x) x.RtfIdDest = f.Id)
            grd.Rows.Add(f.Name, If(it Is Nothing, "", it.Expr))
            ' The field is kept in the row's Tag so OK can read its id, name and base type.
            grd.Rows(grd.RowCount - 1).Tag = f
        Next
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        ' Commits the cell still being edited so its text is read below.
        grd.EndEdit()
        m_oFill.Clear()
        m_oFill.RttIdDest = m_oRtts.Item(CStr(cboTab.SelectedItem)).Id
        For Each r As DataGridViewRow In grd.Rows
            Dim f As ESRtField = r.Tag
            ' Blank or whitespace-only cells are skipped, and Seq counts only the kept rows:
            ' expressions in rows 1 and 3 get Seq 1 and 2.
            If Trim(CStr(r.Cells(1).Value)) <> "" Then m_oFill.Add(New ESRuleQry_FillItem With {.FldName = f.Name, .RtfIdDest = f.Id, .Expr = Trim(CStr(r.Cells(1).Value)), .BaseType = f.BaseType, .Seq = m_oFill.Count + 1})
        Next
        ' The set has already been cleared at this point, and the dialog stays open for another
        ' try.
        If m_oFill.Count = 0 Then ErrorControl.EchoMsg(ResourceControl.LoadResString("R86914", "请指定返回记录集的填充方式")) : Exit Sub
        m_oFill.MakeDesc()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
