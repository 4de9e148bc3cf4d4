' Edits a fetch rule. Grid column 0 holds columns of a source data table (cboTarget), and column 1
' holds the field of one table of the current template (cboTarget2) that receives each column.
' LoadRule loads both table lists and restores the rule from its RuleSpec XML and FillManner.
' Selecting either combo rebuilds its grid column as a pick list and keeps the rows that still
' fit. The two "..." buttons edit the sort and the mapping in other dialogs. SaveRule rebuilds
' FillManner from the grid and writes the spec with table, fields, sort and condition.
Option Strict Off
Option Explicit On

Namespace FenvaVex
''' <summary>
''' A fetch rule (cRuleQry): the source table (cboTarget) and its fields in the grid, each with the field
''' of the template's table (cboTarget2) it fills; the condition; the sort fields (txtExtra).
''' RuleSpec: &lt;q t="table" f="field,..." s="sort" c="condition"/&gt; (cRuleAgent runs it).
''' </summary>
Friend Class frmDgn_RuleQry
    Inherits frmDgn_RuleEdit
    Private m_oRepo As New cRuleQryRepo
    Private m_oDts As ESDBTables
    Private m_oRtts As ESRtTables
    ''' <summary>
    ''' In this class it only chooses which rule type goes to ShowEditor.
    ''' </summary>
    Private m_bCad As Boolean

    Public Overloads Function ShowAndReturn(ByVal ruleId As String, ByVal rtId As String, ByVal rtName As String, ByVal hasWf As Boolean, ByVal wfTasks As cWfTasks,
                                            ByVal supportsIds As String, ByVal isCad As Boolean, ByRef isSaveAs As Boolean, ByRef oRule As cRuleBase,
                                            Optional ByVal other As Object = Nothing, Optional ByVal other2 As String = "") As DialogResult
        m_bCad = isCad
        ' The base FillOps sees one of these two types and so lists the fetch timings.
        Return ShowEditor(ruleId, rtId, rtName, hasWf, wfTasks, If(isCad, Enum_RuleType.RTypeDgn_CadReader, Enum_RuleType.RTypeDgn), isSaveAs, oRule)
    End Function

    Protected Overrides Function LoadRule(ByVal ruleId As String) As cRuleBase
        Me.Text = LoadResString("R36343", "取数公式")
        lblTarget.Text = "数据表" : lblTarget2.Text = "填入本表" : lblExtra.Text = "排序字段"
        ' Only the second-target and sort pickers are used; cmdTarget stays hidden.
        cmdTarget2.Visible = True : cmdExtra.Visible = True
        ' The cboTarget2 handler copies this header when it rebuilds column 1.
        grdFld.Columns(1).HeaderText = "填入字段"
        m_oRepo.Connect(g_newConnState, "", "")
        Dim dtRepo As New ESDBTableRepo
        dtRepo.Connect(g_newConnState, "", "")
        m_oDts = dtRepo.GetAll(New CESType_FilterTable, True, False)
        Dim rtRepo As New ESRtTableRepo
        rtRepo.Connect(g_newConnState, "", "")
        m_oRtts = rtRepo.GetRtTablesOnRt(m_sRtId, True)
        ' Or evaluates both sides, and the message joins both repositories' error texts.
        If m_oDts Is Nothing Or m_oRtts Is Nothing Then Throw New Exception(dtRepo.ErrDescription & rtRepo.ErrDescription)
        For Each t As ESDBTable In m_oDts : cboTarget.Items.Add(t.Name) : Next
        For Each t As ESRtTable In m_oRtts : cboTarget2.Items.Add(t.Name) : Next
        Dim r As cRuleQry
        If ruleId = "" Then
            r = New cRuleQry
            ' A new rule starts on the template's first table, which fires the handler that builds
            ' the destination pick list.
            If cboTarget2.Items.Count > 0 Then cboTarget2.SelectedIndex = 0
            Return r
        End If
        r = m_oRepo.GetOne(ruleId)
        If r Is Nothing Then ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0) : Return Nothing
        ' Selecting by name fires the cboTarget2 handler, so column 1 becomes a pick list before
        ' the rows are added.
        cboTarget2.SelectedItem = r.DestTabLocalName
        Dim x As New Xml.XmlDocument
        ' With an empty spec, the source table and sort stay unset.
        If r.RuleSpec <> "" Then
            x.LoadXml(r.RuleSpec)
            cboTarget.SelectedItem = x.DocumentElement.GetAttribute("t")
            txtExtra.Text = x.DocumentElement.GetAttribute("s")
        End If
        ' The grid is rebuilt from FillManner only after both combos are set, since their handlers
        ' rewrite it.
        grdFld.Rows.Clear()
        For Each it As ESRuleQry_FillItem In r.FillManner
            ' A destination field that can no longer be found by id is shown blank.
            Dim rtf As ESRtField = m_oRtts.FindFld(it.RtfIdDest)
            grdFld.Rows.Add(it.FldName, If(rtf Is Nothing, "", rtf.Name))
        Next
        Return r
    End Function

    Private Sub cboTarget_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTarget.SelectedIndexChanged
        SetFieldChoices(m_oDts.Item(CStr(cboTarget.SelectedItem)).Fields.Cast(Of ESDBField)().Select(Function(f) f.Name))
    End Sub

    Private Sub cboTarget2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTarget2.SelectedIndexChanged
        ' The blank first item lets a row keep a source column with no destination.
        Dim c As New DataGridViewComboBoxColumn With {.Name = "v", .HeaderText = grdFld.Columns(1).HeaderText, .Width = 260}
        c.Items.Add("")
        For Each f As ESRtField In m_oRtts.Item(CStr(cboTarget2.SelectedItem)).Fields : c.Items.Add(f.Name) : Next
        ' The rows are saved before the column is removed, because removing it loses their values.
        Dim keep = GridSpec()
        grdFld.Columns.RemoveAt(1)
        grdFld.Columns.Insert(1, c)
        grdFld.Rows.Clear()
        Dim s As New Xml.XmlDocument
        s.LoadXml(keep)
        For Each x As Xml.XmlElement In s.DocumentElement.ChildNodes
            ' Source columns are kept, but a destination survives only if it is a field of the
            ' newly chosen table.
            grdFld.Rows.Add(x.GetAttribute("n"), If(c.Items.Contains(x.GetAttribute("v")), x.GetAttribute("v"), ""))
        Next
    End Sub

    ''' <summary>"..." beside the sort edits it in frmDgn_RuleQry_SortFlds ("table.field [desc]," here, &lt;sorts&gt; there).</summary>
    Private Sub cmdExtra_Click(sender As Object, e As EventArgs) Handles cmdExtra.Click
        Dim t As String = CStr(cboTarget.SelectedItem)
        If t = "" Then ErrorControl.EchoMsg("请选择数据表") : Exit Sub
        Dim x As New Xml.XmlDocument
        x.LoadXml("<sorts/>")
        ' Example: table Orders with text "Qty desc, Orders.Date" gives fld Orders.Qty with
        ' desc="1", then fld Orders.Date. Unqualified names get the table prefix.
        For Each s In txtExtra.Text.Split(","c)
            Dim p = s.Trim().Split(" "c)
            ' This skips empty pieces, such as the one after a trailing comma.
            If p(0) = "" Then Continue For
            Dim el = x.CreateElement("sort")
            el.SetAttribute("fld", If(p(0).Contains("."), p(0), t & "." & p(0)))
            If p.Length > 1 AndAlso LCase(p(p.Length - 1)) = "desc" Then el.SetAttribute("desc", "1")
            x.DocumentElement.AppendChild(el)
        Next
        ' An empty string is passed when there are no sort items.
        Dim sort As String = If(x.DocumentElement.HasChildNodes, x.OuterXml, "")
        If New frmDgn_RuleQry_SortFlds().ShowAndReturn(t, sort, CesEnum_SortFldUseType.ordRule) <> DialogResult.OK Then Exit Sub
        Dim l As New List(Of String)
        If sort <> "" Then
            x.LoadXml(sort)
            ' The returned sort XML is turned back into "fld[ desc]" text joined by commas.
            For Each el As Xml.XmlElement In x.DocumentElement.ChildNodes : l.Add(el.GetAttribute("fld") & If(el.GetAttribute("desc") = "1", " desc", "")) : Next
        End If
        txtExtra.Text = String.Join(",", l)
    End Sub

    ''' <summary>"..." beside the form's table fills its fields in frmDgn_RuleQuery_Fld_Simple; a field filled by a column of the
    ''' data table becomes a row of the grid (other expressions are not kept: the spec selects columns).</summary>
    Private Sub cmdTarget2_Click(sender As Object, e As EventArgs) Handles cmdTarget2.Click
        Dim t As String = CStr(cboTarget.SelectedItem)
        Dim dest As ESRtTable = m_oRtts.Item(CStr(cboTarget2.SelectedItem))
        If t = "" OrElse dest Is Nothing Then ErrorControl.EchoMsg("请选择数据表") : Exit Sub
        ' The current rows become fill items whose expressions are "table.column" strings.
        Dim fs As New ESRuleQry_FillSet With {.RttIdDest = dest.Id}, outFs As ESRuleQry_FillSet = Nothing
        For Each row As DataGridViewRow In grdFld.Rows
            ' Only rows with both a source column and a destination field are passed.
            If row.IsNewRow OrElse CStr(row.Cells(0).Value) = "" OrElse CStr(row.Cells(1).Value) = "" Then Continue For
            Dim f As ESRtField = dest.Fields.Item(CStr(row.Cells(1).Value))
            fs.Add(New ESRuleQry_FillItem With {.FldName = f.Name, .RtfIdDest = f.Id, .Expr = t & "." & CStr(row.Cells(0).Value)})
        Next
        If New frmDgn_RuleQuery_Fld_Simple().ShowAndReturn(dest, fs, t, Enum_ExpDataType.esDTypeNone, outFs) <> DialogResult.OK Then Exit Sub
        Dim src = m_oDts.Item(t).Fields.Cast(Of ESDBField)().Select(Function(f) f.Name).ToList()
        grdFld.Rows.Clear()
        For Each it As ESRuleQry_FillItem In outFs.Items
            ' For t = Orders and Expr "Orders.Qty", Mid from position 8 gives "Qty". Only
            ' expressions with the "t." prefix that name a real column become rows.
            Dim col As String = Mid(it.Expr, Len(t) + 2)
            If it.Expr.StartsWith(t & ".") AndAlso src.Contains(col) Then grdFld.Rows.Add(col, it.FldName)
        Next
    End Sub

    Protected Overrides Function SaveRule(ByVal rule As cRuleBase) As Boolean
        Dim r As cRuleQry = rule
        If cboTarget.SelectedItem Is Nothing Then ErrorControl.EchoMsg("请选择数据表") : Return False
        Dim flds As String = ""
        Dim dest = m_oRtts.Item(CStr(cboTarget2.SelectedItem))
        ' With no destination table, the name is empty and the id is 0.
        r.DestTabLocalName = If(dest Is Nothing, "", dest.Name)
        ' FillManner is rebuilt entirely from the grid on each save.
        r.FillManner.Clear()
        r.FillManner.RttIdDest = If(dest Is Nothing, 0, dest.Id)
        For Each row As DataGridViewRow In grdFld.Rows
            If row.IsNewRow OrElse CStr(row.Cells(0).Value) = "" Then Continue For
            flds = PubFunc.AppItemToList(CStr(row.Cells(0).Value), flds, ",", False)
            Dim it As New ESRuleQry_FillItem With {.FldName = CStr(row.Cells(0).Value)}
            ' The destination id is set only when a destination table and field are both chosen.
            If dest IsNot Nothing AndAlso CStr(row.Cells(1).Value) <> "" Then it.RtfIdDest = dest.Fields.Item(CStr(row.Cells(1).Value)).Id
            r.FillManner.Add(it)
        Next
        ' A fetch rule needs at least one source column.
        If flds = "" Then ErrorControl.EchoMsg("请选择字段") : Return False
        Dim x As New Xml.XmlDocument
        x.LoadXml("<q/>")
        x.DocumentElement.SetAttribute("t", CStr(cboTarget.SelectedItem))
        x.DocumentElement.SetAttribute("f", flds)
        x.DocumentElement.SetAttribute("s", txtExtra.Text)
        ' r.FilterCond was copied from txtCond by the base Save before SaveRule ran, so the spec
        ' carries the current condition.
        x.DocumentElement.SetAttribute("c", r.FilterCond)
        r.RuleSpec = x.OuterXml
        ' An empty RuleId (new rule or Save as) is added; otherwise the stored rule is updated.
        Dim ok = If(r.RuleId = "", m_oRepo.Add(r), m_oRepo.Update(r))
        If Not ok Then ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
        Return ok
    End Function
End Class
End Namespace
