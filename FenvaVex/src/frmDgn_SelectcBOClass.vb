Namespace FenvaVex
''' <summary>Picks the parent of a class from the kind's class tree (the top is id 0); picking the class
''' itself gives Nothing (its parent stays), a class under it the repository refuses on saving.</summary>
Friend Class frmDgn_SelectcBOClass
    Inherits frmAdm_SMForm

    Private ReadOnly tv As TreeView = AddField("", New TreeView With {.HideSelection = False}, 260)
    ' the class chosen, kept on OK: after the dialog has closed the tree has no selected node (Mono)
    Private m_oSel As cBOClass

    Public Overloads Function ShowAndReturn(ByRef superClass As cBOClass, ByVal repo As IcBOClassRepo, ByVal self As cBOClass, ByVal classType As ESClassType, ByVal allowSelf As Boolean) As DialogResult
        Me.Text = "选择上级分类"
        Dim all As cBOClasss = repo.GetAll(classType)
        If all Is Nothing Then
            ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text)
            Return DialogResult.Cancel
        End If
        Dim root As TreeNode = tv.Nodes.Add("K0", "(顶层)")
        root.Tag = New cBOClass With {.ClassType = classType}
        For i As Integer = 0 To all.Count - 1
            Dim c As cBOClass = all.Item(i)
            Dim p() As TreeNode = tv.Nodes.Find("K" & c.SuperId, True)
            Dim nd As TreeNode = If(p.Length > 0, p(0), root).Nodes.Add("K" & c.ClassId, c.ClassName)
            nd.Tag = c
        Next
        tv.ExpandAll()
        Dim cur() As TreeNode = tv.Nodes.Find("K" & If(superClass Is Nothing, 0, superClass.ClassId), True)
        tv.SelectedNode = If(cur.Length > 0, cur(0), root)
        If Me.ShowDialog() <> DialogResult.OK Then Return DialogResult.Cancel
        Dim sel As cBOClass = m_oSel
        superClass = If(self IsNot Nothing AndAlso sel.ClassId = self.ClassId AndAlso sel.ClassId <> 0, Nothing, sel)
        Return DialogResult.OK
    End Function

    Protected Overrides Function Save() As Boolean
        If tv.SelectedNode Is Nothing Then Return False
        m_oSel = CType(tv.SelectedNode.Tag, cBOClass)
        Return True
    End Function
End Class
End Namespace
