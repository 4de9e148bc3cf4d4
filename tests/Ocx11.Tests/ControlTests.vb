' Checks the tree, new-tree, pager and no-edit combo controls by calling their public members
' directly and reading back nodes, events and selected items. Each test builds its own control, so
' no state is shared between them.
Imports Ocx11

Public Class ControlTests

    <Fact>
    Public Sub TreeAddsFindsAndRemovesNodesByKey()
        Dim tv As New MyTree
        tv.AddNode("T1", "Table", "", "", True, False, False, False, Nothing, -1)
        tv.AddNode("F1", "Field 1", "T1")
        tv.AddNode("F2", "Field 2", "T1")
        ' The trailing 0 puts F0 first among T1's children, ahead of the earlier F1 and F2, as the
        ' Nodes(0) assertion checks.
        tv.AddNode("F0", "Field 0", "T1", "", "", False, False, False, Nothing, 0)
        ' The parent key "missing" matches no node, so this node lands at the root. That is why
        ' the root holds two nodes, T1 and 7, and the integer key reads back as the string "7".
        tv.AddNode(7, "Loose", "missing")

        Assert.Equal("Field 2", tv.GetNode("F2").Text)
        Assert.Equal("T1", tv.GetNode("F2").Parent.Name)
        Assert.Equal("F0", tv.GetNode("T1").Nodes(0).Name)
        Assert.True(tv.GetNode("T1").IsExpanded)
        Assert.Equal(2, tv.Nodes.Count)
        Assert.Equal("7", tv.GetKeyByNode(tv.GetNode(7)))

        tv.Remove("F1")
        Assert.Null(tv.GetNode("F1"))
        Assert.Equal(2, tv.GetNode("T1").Nodes.Count)
        ' Removing T1 also removes its remaining child F2.
        tv.Remove("T1")
        Assert.Null(tv.GetNode("F2"))
        Assert.Null(tv.GetNode("nothing"))
    End Sub

    <Fact>
    Public Sub NewTreeMovesNodesAndClearsChildren()
        Dim tv As New MyNewTree
        tv.AddNode("A", "A")
        tv.AddNode("B", "B")
        Dim n As TreeNode = tv.AddNode("C", "C", "A")
        tv.GetNode("C").Checked = True
        Assert.Same(n, tv.CheckedNode)

        ' The same TreeNode object is removed and then added again under B, so the node is moved
        ' rather than copied.
        tv.Remove("C")
        tv.AddNode(n, "B", False, False)
        Assert.Equal("B", tv.GetNode("C").Parent.Name)
        ' RemoveChild empties B's children but leaves B in the tree.
        tv.RemoveChild("B")
        Assert.Null(tv.GetNode("C"))
        Assert.NotNull(tv.GetNode("B"))
    End Sub

    <Fact>
    Public Sub PagerMovesAndRaisesPageIndexChanged()
        Dim pg As New MyPage
        pg.SetPageInfo(True, 10)
        pg.ShowPageInfo("", 10, 35, 1)
        Dim got As New List(Of Integer)
        AddHandler pg.PageIndexChanged, Sub(i, s)
                                            got.Add(i)
                                            got.Add(s)
                                        End Sub
        Dim press = Sub(name As String) DirectCast(pg.Controls.Find(name, True)(0), Button).PerformClick()

        press("btnNext")
        press("btnLast")
        press("btnNext")
        press("btnPre")
        press("btnFirst")
        ' There are five presses but only four pairs. Next on the last page raises nothing, so the
        ' pairs come from next to 2, last to 4, previous to 3 and first to 1.
        Assert.Equal(New List(Of Integer) From {2, 10, 4, 10, 3, 10, 1, 10}, got)
        Assert.Equal(1, pg.CurrentPageIndex)
    End Sub

    <Fact>
    Public Sub NoEditComboKeepsItemDataBesideEachItem()
        Dim cbo As New MyNoEditCbo
        cbo.AddItem(5, "five", True)
        cbo.AddItem("K", "", True)
        Dim arr(1, 1) As Object
        arr(0, 0) = -1 : arr(1, 0) = "minus"
        arr(0, 1) = 9 : arr(1, 1) = "nine"
        ' Each column of the 2-D array holds one item, with its data in row 0 and its text in row
        ' 1.
        cbo.AddRange(arr)

        Assert.Null(cbo.ItemData)
        cbo.ItemData = 9
        Assert.Equal("nine", cbo.Text)
        ' Item 1 was added with empty text, so it shows its data "K" as its text.
        cbo.SelectedIndex = 1
        Assert.Equal("K", cbo.ItemData)
        Assert.Equal("K", cbo.Text)
        cbo.ItemData = -1
        Assert.Equal("minus", cbo.Text)
        cbo.RemoveIndex(0)
        ' Item 5 was removed, so no item matches and the selection clears to -1.
        cbo.ItemData = 5
        Assert.Equal(-1, cbo.SelectedIndex)
        Assert.Equal(ComboBoxStyle.DropDownList, cbo.DropDownStyle)
    End Sub
End Class
