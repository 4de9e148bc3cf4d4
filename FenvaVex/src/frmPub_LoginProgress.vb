' When the form loads, it switches the progress bar to a continuously scrolling marquee instead of
' a percentage.
Namespace FenvaVex
Public Class frmPub_LoginProgress

    Private Sub FrmPub_LoginProgress_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        prgIndicator.Maximum = 100
        prgIndicator.Minimum = 0
        prgIndicator.MarqueeAnimationSpeed = 30
        prgIndicator.Style = ProgressBarStyle.Marquee

    End Sub
End Class
End Namespace
