' Asks for a single variable name in a modal dialog and returns it through ShowAndReturn. OK
' stores the text, passed through PubFunc.ClearSpecChar, which ShowAndReturn copies into the
' caller's argument.
Imports ESMbCore12
Imports ESCore3

Namespace FenvaVex
Friend Class frmDgn_smQry_RtnVars : Inherits BaseDialogForm

    Private m_sVar As String

    ''' <summary>
    ''' The caller's var is left unchanged on Cancel or any other close.
    ''' </summary>
    Public Overloads Function ShowAndReturn(ByRef var As String) As DialogResult
        ShowAndReturn = ShowDialog()
        If ShowAndReturn = DialogResult.OK Then
            var = m_sVar
        End If
    End Function

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        m_sVar = PubFunc.ClearSpecChar(txtVar.Text)
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txtVar_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVar.TextChanged
        ' Keeps OK unusable while the box is empty.
        cmdOk.Enabled = (txtVar.Text <> "")
    End Sub
End Class
End Namespace
