Namespace FenvaVex
''' <summary>
''' The workbench's navigation map: the map MapId (designed in the designer's map list) shown in
''' place of the grid; double-clicking one of its items raises EventDoubleClick with the item's
''' kind, object and item id. Its items come from the designer's map model (cESMap, area T); until
''' that is in the build, LoadMap shows the map's title only.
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
        lv.Items.Add(New ListViewItem(CStr(MapId)) With {.Tag = "Map|" & MapId & "|0"})
    End Sub

    Private Sub lv_DoubleClick(sender As Object, e As EventArgs) Handles lv.DoubleClick
        If lv.SelectedItems.Count = 0 OrElse Not Use Then Exit Sub
        Dim p() As String = CStr(lv.SelectedItems(0).Tag).Split("|"c)
        RaiseEvent EventDoubleClick(p(0), CInt(p(1)), CInt(p(2)))
    End Sub
End Class
End Namespace
