' Offers a modal picker: ShowAndReturn opens the form, and a clicked button stores its caption and
' closes with OK, so the caption comes back through desc.
Namespace FenvaVex
Public Class frmPub_SelSymbol
    Private m_sDesc As String

    Public Overloads Function ShowAndReturn(ByRef desc As String) As DialogResult
        Dim ret As DialogResult
        Me.ShowDialog()
        ret = Me.DialogResult
        ' Closing without a button leaves desc as Nothing, or as the previous pick if the form is
        ' reused.
        desc = m_sDesc

        Return ret
    End Function

    Private Sub frmPub_SelSymbol_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btn9_Click(sender As Object, e As EventArgs) Handles btn9.Click, btn10.Click, btn13.Click, btn28.Click, btn30.Click, btn29.Click
        m_sDesc = sender.Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
End Namespace
