Namespace FenvaVex
''' <summary>A MyGrid inside a thin border; the owner takes the grid as grd.</summary>
Public Class Uo_BorderGrid
    Inherits UserControl

    Public ReadOnly grd As New Ocx11.MyGrid

    Public Sub New()
        Me.Padding = New Padding(1)
        grd.Dock = DockStyle.Fill
        grd.BorderStyle = BorderStyle.None
        Controls.Add(grd)
    End Sub
End Class
End Namespace
