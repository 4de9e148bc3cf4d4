' One form serves two modes. ShowList hides the tree and fills the grid from the list's data
' table; ShowTree hides the grid and builds the tree from tab-indented lines. Grid and tree share
' the same bounds, so only the visible one is seen. cmdOk_Click uses tv.Visible to tell the modes
' apart, stores the choice in m_oChosen, and then closes; each Show function reads m_oChosen after
' ShowDialog returns.
Namespace FenvaVex
''' <summary>
''' The pop-up of a list standard (its data table's rows, its fields as columns) or of a tree standard (its
''' lines, indented by tabs for the levels).
''' </summary>
Friend Class frmPub_PopStd
    Inherits BaseDialogForm

    Private WithEvents grd As New DataGridView With {.ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
    Private WithEvents tv As New TreeView With {.HideSelection = False}
    Private WithEvents cmdOk As New Button With {.Text = "确定"}
    Private WithEvents cmdCancel As New Button With {.Text = "取消"}
    ''' <summary>
    ''' When set, OK ignores any node that has children.
    ''' </summary>
    Private m_bOnlyLeaf As Boolean
    ''' <summary>What was chosen, taken on OK (the form's controls forget it once it closes).</summary>
    Private m_oChosen As New List(Of String)

    Public Sub New()
        MyBase.New()
        Me.ClientSize = New Size(460, 380)
        grd.SetBounds(8, 8, 444, 326)
        tv.SetBounds(8, 8, 444, 326)
        cmdOk.SetBounds(292, 344, 75, 26)
        cmdCancel.SetBounds(377, 344, 75, 26)
        Me.Controls.AddRange(New Control() {grd, tv, cmdOk, cmdCancel})
        Me.AcceptButton = cmdOk
        Me.CancelButton = cmdCancel
    End Sub

    ''' <summary>The list's rows: column j of the data table where its field's FldId is j (from 0).</summary>
    Public Function ShowList(ByVal list As ESStdList, ByRef rows(,) As String) As Boolean
        Me.Text = list.Name
        tv.Visible = False
        Dim flds As New List(Of CESType_ListFld)
        For i As Integer = 0 To list.CountListFld - 1
            ' Return-text fields move to the front, each one ahead of any before it: fields A,
            ' B(return), C give B, A, C.
            If list.ListFld(i).IsReturnText Then flds.Insert(0, list.ListFld(i)) Else flds.Add(list.ListFld(i))
        Next
        Dim dba As IDBAccessor = DBHelper.CreateDba(g_newConnState)
        ' The whole data table is read with no filter.
        Using rs As IESRecordset = dba.ExecQuery("select * from " & list.DtName)
            For Each f As CESType_ListFld In flds
                grd.Columns.Add("c" & f.FldId, f.DispName)
            Next
            Do While Not rs.eof
                Dim r(flds.Count - 1) As Object
                For j As Integer = 0 To flds.Count - 1
                    ' A field's FldId is its column index in the recordset.
                    r(j) = rs.get_fieldsText(flds(j).FldId)
                Next
                grd.Rows.Add(r)
                rs.MoveNext()
            Loop
        End Using
        If Me.ShowDialog() <> DialogResult.OK Then Return False
        ' One row, with columns in the grid's order, so return-text fields come first.
        ReDim rows(0, flds.Count - 1)
        For j As Integer = 0 To flds.Count - 1
            ' m_oChosen holds the current row's cells in column order, which matches flds.
            rows(0, j) = m_oChosen(j)
        Next
        Return True
    End Function

    ''' <summary>The tree's nodes; text gets the chosen node's path, joined by the tree's separator.</summary>
    Public Function ShowTree(ByVal tree As ESStdTree, ByVal onlyLeaf As Boolean, ByRef text As String) As Boolean
        Me.Text = tree.Name
        grd.Visible = False
        m_bOnlyLeaf = onlyLeaf
        tv.PathSeparator = tree.SplitChar
        Dim parents As New List(Of TreeNode)
        ' Removing CR first lets both CRLF and LF line ends split on LF.
        For Each line As String In tree.Def.Replace(vbCr, "").Split(CChar(vbLf))
            If line.Trim = "" Then Continue For
            ' The level is the count of leading tabs, capped at the depth reached so far: "A" then
            ' "\t\tB" puts B one level under A, not two.
            Dim level As Integer = Math.Min(line.Length - line.TrimStart(CChar(vbTab)).Length, parents.Count)
            Dim n As New TreeNode(line.Trim)
            If level = 0 Then tv.Nodes.Add(n) Else parents(level - 1).Nodes.Add(n)
            ' After trimming, parents(k) is always the last node added at depth k.
            If parents.Count > level Then parents.RemoveRange(level, parents.Count - level)
            parents.Add(n)
        Next
        tv.ExpandAll()
        If Me.ShowDialog() <> DialogResult.OK Then Return False
        ' The node path is joined by the tree's separator, so A then B with "/" gives "A/B".
        text = m_oChosen(0)
        Return True
    End Function

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click, grd.CellDoubleClick, tv.DoubleClick
        If tv.Visible Then
            ' With no node selected, or a node with children in leaf-only mode, the dialog stays
            ' open.
            If tv.SelectedNode Is Nothing OrElse (m_bOnlyLeaf AndAlso tv.SelectedNode.Nodes.Count > 0) Then Exit Sub
            m_oChosen.Add(tv.SelectedNode.FullPath)
        ElseIf grd.CurrentRow Is Nothing Then
            Exit Sub
        Else
            ' Takes every cell of the row, in column order, including each return-text field.
            For Each c As DataGridViewCell In grd.CurrentRow.Cells
                m_oChosen.Add(CStr(c.Value))
            Next
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
