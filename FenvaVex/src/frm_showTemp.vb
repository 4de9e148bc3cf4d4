' Form that closes itself as soon as its Load event runs.
Namespace FenvaVex
Public Class Frm_showTemp

    Private Sub Frm_showTmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Close()
    End Sub
End Class
End Namespace
