Namespace FenvaVex
''' <summary>
''' The workbench's data filter: conditions (field, operator, value) on the fields that the tables
''' or query offer for filtering (DataFilterFunc.FilterTablesToXml), all or any of them to hold.
''' The filter is kept as &lt;filter op="and|or"&gt;&lt;cond rtTName rtfName op1 v1 dataType/&gt;...&lt;/filter&gt;
''' (SimpleQry.DataFilterStr2Object reads it back); no condition gives "".
''' </summary>
Friend Class frmDat_DataFilter
    Inherits BaseDialogForm

    Private cboOp As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Private grd As New DataGridView With {.AllowUserToAddRows = True, .RowHeadersWidth = 24}
    Private colFld As New DataGridViewComboBoxColumn With {.Name = "colFld", .HeaderText = "字段", .Width = 200}
    Private colOp As New DataGridViewComboBoxColumn With {.Name = "colOp", .HeaderText = "比较", .Width = 70}
    Private colV As New DataGridViewTextBoxColumn With {.Name = "colV", .HeaderText = "值", .Width = 180}
    Private WithEvents cmdDel As New Button With {.Name = "cmdDel", .Text = "删除"}
    Private WithEvents cmdClear As New Button With {.Name = "cmdClear", .Text = "清除"}
    Private WithEvents cmdOk As New Button With {.Name = "cmdOk", .Text = "确定"}
    Private WithEvents cmdCancel As New Button With {.Name = "cmdCancel", .Text = "取消"}
    ''' <summary>Each field's caption (table.field) and its table name, field name and base type.</summary>
    Private m_oFlds As New Dictionary(Of String, String())
    Private m_sFilter As String = ""

    Public Sub New()
        MyBase.New()
        Me.Text = LoadResString("R27800", "筛选")
        Me.ClientSize = New Size(520, 320)
        Dim lbl As New Label With {.Text = "条件之间", .AutoSize = True, .Location = New Point(8, 12)}
        cboOp.Name = "cboOp"
        cboOp.Items.AddRange(New Object() {"and", "or"})
        cboOp.SetBounds(80, 8, 80, 24)
        grd.Name = "grd"
        grd.SetBounds(8, 40, 504, 230)
        grd.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        colOp.Items.AddRange("=", "<>", ">", ">=", "<", "<=", "like")
        grd.Columns.AddRange(colFld, colOp, colV)
        Dim x As Integer = 8
        For Each b As Button In {cmdDel, cmdClear, cmdOk, cmdCancel}
            b.SetBounds(x, 282, 75, 26)
            b.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
            x += If(b Is cmdClear, 275, 85)
        Next
        Me.Controls.AddRange(New Control() {lbl, cboOp, grd, cmdDel, cmdClear, cmdOk, cmdCancel})
        Me.CancelButton = cmdCancel
    End Sub

    ''' <summary>Edits filter on the fields of tabs (ESRtTables, cESQry or ESStdList) of template or query rtId.</summary>
    Public Overloads Function ShowAndReturn(ByVal rtId As String, ByVal tp As CESEnum_DataTvType, ByVal tabs As Object, ByRef filter As String) As DialogResult
        Dim xml As String = DataFilterFunc.FilterTablesToXml(tabs)
        If xml <> "" Then
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(xml)
            For Each t As Xml.XmlElement In doc.DocumentElement.ChildNodes
                For Each f As Xml.XmlElement In t.ChildNodes
                    m_oFlds(t.GetAttribute("name") & "." & f.GetAttribute("name")) = RealNames(tabs, t, f)
                Next
            Next
        End If
        colFld.Items.AddRange(m_oFlds.Keys.ToArray())
        cboOp.SelectedIndex = 0
        ' A kept filter that is no condition list (text of another form) is not shown; OK replaces it.
        If filter <> "" AndAlso filter.StartsWith("<") Then
            Dim cond As CESType_DataFilterCond = SimpleQry.DataFilterStr2Object(filter)
            If cond.op = "or" Then cboOp.SelectedIndex = 1
            For Each c As CESType_DataFilterCondItem In cond.CondList
                Dim cap As String = m_oFlds.FirstOrDefault(Function(p) p.Value(0) = c.TName AndAlso p.Value(1) = c.FName).Key
                If cap IsNot Nothing Then grd.Rows.Add(cap, If(colOp.Items.Contains(c.op), c.op, "="), c.v)
            Next
        End If
        Dim res As DialogResult = Me.ShowDialog()
        If res = DialogResult.OK Then filter = m_sFilter
        Return res
    End Function

    ''' <summary>The table name, field name and base type a condition on field f of table t keeps: the real names for a template's tables.</summary>
    Private Shared Function RealNames(ByVal tabs As Object, ByVal t As Xml.XmlElement, ByVal f As Xml.XmlElement) As String()
        If TypeOf tabs Is ESRtTables Then
            For Each tab As ESRtTable In CType(tabs, ESRtTables)
                For Each fd As ESRtField In tab.Fields
                    If CStr(fd.Id) = f.GetAttribute("id") Then Return {tab.Name, fd.Name, f.GetAttribute("dataType")}
                Next
            Next
        End If
        Return {t.GetAttribute("name"), f.GetAttribute("name"), f.GetAttribute("dataType")}
    End Function

    Private Sub cmdDel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDel.Click
        If grd.CurrentRow IsNot Nothing AndAlso Not grd.CurrentRow.IsNewRow Then grd.Rows.Remove(grd.CurrentRow)
    End Sub

    Private Sub cmdClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClear.Click
        grd.Rows.Clear()
    End Sub

    ''' <summary>Every condition needs a field and a value; the first row without either is pointed at.</summary>
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        grd.EndEdit()
        Dim doc As New Xml.XmlDocument
        Dim root As Xml.XmlElement = doc.CreateElement("filter")
        root.SetAttribute("op", cboOp.Text)
        For Each r As DataGridViewRow In grd.Rows
            If r.IsNewRow Then Continue For
            Dim fld As String = CStr(r.Cells(0).Value), v As String = Trim(CStr(r.Cells(2).Value))
            If fld = "" OrElse v = "" Then
                grd.CurrentCell = r.Cells(If(fld = "", 0, 2))
                ErrorControl.EchoMsg(If(fld = "", "请选择第 " & (r.Index + 1) & " 行的字段", "请输入第 " & (r.Index + 1) & " 行的值"))
                Exit Sub
            End If
            Dim cond As Xml.XmlElement = doc.CreateElement("cond")
            cond.SetAttribute("rtTName", m_oFlds(fld)(0))
            cond.SetAttribute("rtfName", m_oFlds(fld)(1))
            cond.SetAttribute("op1", If(CStr(r.Cells(1).Value) = "", "=", CStr(r.Cells(1).Value)))
            cond.SetAttribute("v1", v)
            cond.SetAttribute("dataType", m_oFlds(fld)(2))
            root.AppendChild(cond)
        Next
        m_sFilter = If(root.HasChildNodes, root.OuterXml, "")
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
