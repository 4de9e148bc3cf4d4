Namespace FenvaVex
''' <summary>
''' Shows one error: its number and description, with the source as caption.
''' </summary>
Public Class frmPub_EchoError
    Dim m_sErr As String

    Public Overloads Function ShowAndReturn(ByVal errNumber As Integer, ByVal errDesc As String, ByVal source As String, ByVal hWnd As Int32) As System.Windows.Forms.DialogResult
        ' -1 is the number callers pass when the error has none of its own.
        m_sErr = IIf(errNumber = -1, errDesc, "(" & errNumber & ") " & errDesc).ToString
        Me.Text = source
        If hWnd = 0 Then
            Return MyBase.ShowAndReturn()
        End If
        Return MyBase.ShowDialog(New WindowWrapper(CType(hWnd, IntPtr)))
    End Function

    Private Sub frmPub_EchoError_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDesc.Text = m_sErr
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub
End Class
End Namespace
