' Shows a description in a message form: ShowAndReturn stores the text before the base display
' call, the Load handler copies it into txtDesc, and the resulting DialogResult is returned.
Namespace FenvaVex
Public Class frmPub_EchoMsg
    Dim m_sDesc As String
    Public Function ShowAndReturn(ByVal desc As String) As System.Windows.Forms.DialogResult
        m_sDesc = desc
        MyBase.ShowAndReturn()

        ShowAndReturn = DialogResult
    End Function

    Private Sub frmPub_EchoMsg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDesc.Text = m_sDesc
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub txtDesc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDesc.KeyPress
        ' Enter or Escape typed in the text box closes the form without setting DialogResult
        ' itself.
        If e.KeyChar = ControlChars.Cr OrElse e.KeyChar = ChrW(27) Then
            Me.Close()
        End If
    End Sub
End Class
End Namespace
