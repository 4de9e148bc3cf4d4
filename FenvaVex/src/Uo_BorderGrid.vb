Namespace FenvaVex
''' <summary>A MyGrid inside a thin border, a click selecting whole rows; the owner takes the grid as grd.</summary>
Public Class Uo_BorderGrid
    Inherits UserControl

    Public ReadOnly grd As New Ocx11.MyGrid

    Public Sub New()
        Me.Padding = New Padding(1)
        grd.Dock = DockStyle.Fill
        grd.BorderStyle = BorderStyle.None
        grd.SelectionMode = DataGridViewSelectionMode.FullRowSelect ' its owners act on the selected rows
        Controls.Add(grd)
    End Sub
End Class
End Namespace
