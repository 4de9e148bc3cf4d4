' Lets the user dialog capture a handwritten signature: the pad form writes a bitmap into the
' session's work folder, which is previewed and whose file name is kept for adding; Delete stays
' enabled only while a signature row is selected.
Imports System.IO
Imports ESSignPad

Namespace FenvaVex
Partial Public Class frmAdm_User
    Inherits BaseDialogForm

    Private Enum CESEnum_GH
        Name = 1
        Value = 2
        FldRealName = 3
        StdId = 4

        StdType = 5
        StdName = 6
        BaseType = 7
        L = 8
    End Enum

    Private Sub ltvSign_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ltvSign.SelectedIndexChanged
        If ltvSign.Items.Count > 0 And ltvSign.SelectedItems.Count > 0 Then
            btnDel.Enabled = True
        Else
            btnDel.Enabled = False
        End If
    End Sub

    Private Sub btnSignHW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSignHW.Click
        Dim _SignPanel As New ESSignPad.frmHWSignPad
        ' The file name joins year, month, day, hour, minute and second with no zero padding.
        m_sSignPath = g_newConnState.loginInfo.workDir & "\" & g_newConnState.loginInfo.sesId & "\Sign" & DateTime.Now.Year.ToString & DateTime.Now.Month.ToString & DateTime.Now.Day.ToString & DateTime.Now.Hour.ToString & DateTime.Now.Minute.ToString & DateTime.Now.Second.ToString & ".bmp"
        If _SignPanel.showAndReturn(m_sSignPath) Then
            Try
                picSign.LoadAsync(m_sSignPath)
                m_sSignName = System.IO.Path.GetFileName(m_sSignPath)
            Catch ex As Exception
            End Try
            ' Add is enabled whenever the pad reports success, even if loading the preview threw.
            btnAdd.Enabled = True
        End If
    End Sub

End Class
End Namespace
