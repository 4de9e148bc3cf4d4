' Asks whether closing should exit or minimize. ShowAndReturn stores the caller's current choice,
' Load preselects the matching radio button, and only OK saves the choice and hint setting and
' writes it back to the caller.
Imports Ocx11.SettingXmlHelper

Namespace FenvaVex
Public Class frm_CloseOrHide
    Inherits BaseDialogForm

    Private m_bClose As Boolean

    Public Overloads Function ShowAndReturn(ByRef close As Boolean) As DialogResult
        ' Must be set before ShowDialog, because the Load handler reads it to preselect a button.
        m_bClose = close
        Dim ret = ShowDialog()
        If ret = Windows.Forms.DialogResult.OK Then
            ' On Cancel, close keeps the caller's original value.
            close = rdoClose.Checked
        End If
        Return DialogResult
    End Function

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        DialogResult = DialogResult.OK
        SaveCloseConfig(rdoClose.Checked, Not chkNoHint.Checked)
        Close()
    End Sub
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub frm_CloseOrHide_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        rdoClose.Checked = m_bClose
        rdoMini.Checked = Not m_bClose
    End Sub

End Class
End Namespace
