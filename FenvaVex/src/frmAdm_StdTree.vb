Namespace FenvaVex
''' <summary>A tree data standard: its nodes one a line, each as the path from its root, levels split by the tree's separator.</summary>
Friend Class frmAdm_StdTree
    Inherits frmAdm_StdForm(Of ESStdTree, ESStdTrees, ESStdTreeRepo)

    Private ReadOnly txtItems As TextBox = AddField(ResourceControl.LoadResString("R60114", "节点"), New TextBox With {.Name = "txtItems", .Multiline = True, .ScrollBars = ScrollBars.Vertical}, 120)
    Private ReadOnly txtSplit As TextBox = AddField(ResourceControl.LoadResString("R60115", "层级分隔符"), New TextBox With {.Name = "txtSplit", .MaxLength = 1})

    Protected Overrides Sub ShowStd()
        Me.Text = ResourceControl.LoadResString("R60116", "树形规范")
        txtItems.Text = Replace(m_oStd.Def, vbLf, vbCrLf)
        txtSplit.Text = m_oStd.SplitChar
    End Sub

    Protected Overrides Function TakeStd() As Boolean
        m_oStd.SplitChar = If(txtSplit.Text = "", "/", txtSplit.Text)
        Return TakeLines(txtItems, m_oStd.Def, ResourceControl.LoadResString("R60117", "请输入节点。"))
    End Function
End Class
End Namespace
