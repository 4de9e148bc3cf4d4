' Picks a tree standard and one node in it. ShowAndReturn lists every standard and preselects the
' caller's treeId. Each selection change rebuilds the right-hand tree from the standard's Def
' text, with one node per non-blank line and the depth given by leading tabs. 确定 only closes once
' a node is selected, so on OK both the standard and the node are read back into the ByRef
' arguments.
Namespace FenvaVex
''' <summary>
''' Chooses a node of a tree standard: the standards on the left, the chosen one's nodes (its lines,
''' indented by tabs for the levels) on the right. The node's id is its line's number from 1.
''' </summary>
Friend Class frmPub_SelectTree
    Inherits BaseDialogForm

    Private WithEvents lst As New ListBox With {.DisplayMember = "Name"}
    Private WithEvents tv As New TreeView With {.HideSelection = False}
    Private WithEvents cmdOk As New Button With {.Text = "确定"}
    Private WithEvents cmdCancel As New Button With {.Text = "取消"}

    Public Sub New()
        MyBase.New()
        Me.Text = "选择树形标准"
        Me.ClientSize = New Size(460, 380)
        lst.SetBounds(8, 8, 160, 326)
        tv.SetBounds(176, 8, 276, 326)
        cmdOk.SetBounds(292, 344, 75, 26)
        cmdCancel.SetBounds(377, 344, 75, 26)
        Me.Controls.AddRange(New Control() {lst, tv, cmdOk, cmdCancel})
        Me.CancelButton = cmdCancel
    End Sub

    Public Overloads Function ShowAndReturn(ByRef treeId As Integer, ByRef treeFldId As Integer, ByRef treeName As String, ByRef treeFldName As String) As DialogResult
        Dim repo As New ESStdTreeRepo
        repo.Connect(g_newConnState, "", "")
        Dim trees As ESStdTrees = repo.GetAll()
        If trees Is Nothing Then Throw New Exception(repo.ErrDescription)
        For Each t As ESStdTree In trees
            lst.Items.Add(t)
        Next
        For Each t As ESStdTree In trees
            ' Setting SelectedItem raises SelectedIndexChanged, which builds the nodes before the
            ' dialog opens; with no match nothing is preselected and the tree stays empty.
            If t.Id = treeId Then lst.SelectedItem = t
        Next
        Dim res As DialogResult = Me.ShowDialog()
        If res = DialogResult.OK Then
            Dim t As ESStdTree = CType(lst.SelectedItem, ESStdTree)
            treeId = t.Id : treeName = t.Name
            ' The node id is the Tag set while building, which is the line's number in Def.
            treeFldId = CInt(tv.SelectedNode.Tag) : treeFldName = tv.SelectedNode.Text
        End If
        Return res
    End Function

    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lst.SelectedIndexChanged
        tv.Nodes.Clear()
        If lst.SelectedItem Is Nothing Then Exit Sub
        ' parents(k) holds the most recent node at depth k, so a line at depth d is hung under
        ' parents(d-1).
        Dim parents As New List(Of TreeNode)
        ' CR characters are dropped so that CRLF and LF text split the same way.
        Dim lines() As String = CType(lst.SelectedItem, ESStdTree).Def.Replace(vbCr, "").Split(CChar(vbLf))
        For i As Integer = 0 To lines.Length - 1
            If lines(i).Trim = "" Then Continue For
            Dim level As Integer = lines(i).Length - lines(i).TrimStart(CChar(vbTab)).Length
            ' The Tag counts blank lines too: for the lines "A", "\tB", "", "\tC", node C gets 4.
            Dim n As New TreeNode(lines(i).Trim) With {.Tag = i + 1}
            ' A depth more than one past the open levels is cut back, so a line with three tabs
            ' right under a root line becomes that root's child.
            If level > parents.Count Then level = parents.Count
            If level = 0 Then tv.Nodes.Add(n) Else parents(level - 1).Nodes.Add(n)
            ' Deeper entries are dropped so later lines cannot hang under a finished branch.
            If parents.Count > level Then parents.RemoveRange(level, parents.Count - level)
            parents.Add(n)
        Next
        tv.ExpandAll()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        If tv.SelectedNode Is Nothing Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
