' A form whose ShowMessage builds a line of text by putting the current local time before a
' message.
Imports ESMbCore12
Namespace FenvaVex
Public Class frmPub_Debug

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


    End Sub

    Public Sub ShowMessage(ByVal s As String)
        Dim sTxt As String
        sTxt = Now.ToLongTimeString & ": " & s
    End Sub

End Class
End Namespace
