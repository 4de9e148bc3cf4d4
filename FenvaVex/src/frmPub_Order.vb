' Reorders key/value pairs, showing each pair's Value. The up and down buttons move the selected
' item by one place, and OK returns the keys joined by commas in their new order.
Namespace FenvaVex
''' <summary>Puts items in order with up and down; returns their keys in the new order.</summary>
Friend Class frmPub_Order
    Inherits frmAdm_SMForm

    Private ReadOnly lst As ListBox = AddField("", New ListBox, 240)
    Private WithEvents btnUp As Button = AddField("", New Button With {.Text = "上移"})
    Private WithEvents btnDown As Button = AddField("", New Button With {.Text = "下移"})

    Public Overloads Function ShowAndReturn(ByVal items As List(Of KeyValuePair(Of String, String)), ByRef keys As String) As Boolean
        Me.Text = "排序"
        lst.DisplayMember = "Value"
        items.ForEach(Sub(i) lst.Items.Add(i))
        If Me.ShowDialog() <> DialogResult.OK Then Return False
        ' Items a, b, c with b moved up give "b,a,c".
        keys = String.Join(",", lst.Items.Cast(Of KeyValuePair(Of String, String)).Select(Function(i) i.Key).ToArray())
        Return True
    End Function

    Private Sub Move(ByVal d As Integer)
        Dim i As Integer = lst.SelectedIndex
        ' Ignores the move when nothing is selected or it would leave the list: with three items,
        ' the top item up (0 - 1) or the last item down (2 + 1) does nothing.
        If i < 0 OrElse i + d < 0 OrElse i + d >= lst.Items.Count Then Exit Sub
        Dim o As Object = lst.Items(i)
        lst.Items.RemoveAt(i)
        lst.Items.Insert(i + d, o)
        ' The selection follows the moved item, so repeated clicks keep moving the same item.
        lst.SelectedIndex = i + d
    End Sub

    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUp.Click
        Move(-1)
    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDown.Click
        Move(1)
    End Sub
End Class
End Namespace
