Namespace FenvaVex
''' <summary>
''' The workbench's navigation map: the map MapId (designed in the designer's map list) shown in
''' place of the grid; double-clicking one of its items raises EventDoubleClick with the item's
''' kind (Tmp, Qry, Map), object and item id. Its items are the boxes the designer gave the map (frmDgn_Map).
''' </summary>
Public Class Uo_Map
    Inherits UserControl

    Public Event EventDoubleClick(ByVal toType As String, ByVal objId As Integer, ByVal itemId As Integer)

    Public Property MapId As Integer
    Public Property Use As Boolean = True
    Private WithEvents lv As New ListView

    Public Sub New()
        lv.Dock = DockStyle.Fill
        lv.View = View.List
        Controls.Add(lv)
    End Sub

    Public Sub LoadMap()
        lv.Items.Clear()
        Dim repo As New cESMapRepo
        repo.Connect(g_newConnState)
        Dim map As cESMap = repo.GetOne(MapId)
        If map Is Nothing Then
            ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, "")
            Exit Sub
        End If
        For Each i As cESMapItem In map.Items
            lv.Items.Add(New ListViewItem(i.Text) With {.Tag = i.ToType & "|" & i.ObjId & "|" & i.ItemId})
        Next
    End Sub

    Private Sub lv_DoubleClick(sender As Object, e As EventArgs) Handles lv.DoubleClick
        If lv.SelectedItems.Count = 0 OrElse Not Use Then Exit Sub
        Dim p() As String = CStr(lv.SelectedItems(0).Tag).Split("|"c)
        RaiseEvent EventDoubleClick(p(0), CInt(p(1)), CInt(p(2)))
    End Sub
End Class
End Namespace
