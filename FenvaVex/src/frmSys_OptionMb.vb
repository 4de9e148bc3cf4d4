' Shows the user's MbFirstPage option as two radio buttons and saves the choice. On load the
' buttons mirror the cached g_oUserOpt. OK re-reads the logged-in user's option record through
' ESUserRepo, changes only MbFirstPage, writes it back, and updates g_oUserOpt only if the write
' succeeds.
Namespace FenvaVex
Public Class frmSys_OptionMb
    Private Sub frmSys_OptionMb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InitMb()
    End Sub

    Private Sub InitMb()
        ' Both buttons are cleared first, so a value matching neither enum member leaves nothing
        ' selected.
        rdoMbWork.Checked = False
        rdoMbTodo.Checked = False
        If g_oUserOpt.MbFirstPage = CESEnum_MbFirstPage.CESMbFirstPageTodo Then
            rdoMbTodo.Checked = True
        ElseIf g_oUserOpt.MbFirstPage = CESEnum_MbFirstPage.CESMbFirstPageWork Then
            rdoMbWork.Checked = True
        End If
    End Sub

    Private Sub rdoMbWork_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rdoMbWork.Checked = True Then
            rdoMbTodo.Checked = False
        End If
    End Sub

    Private Sub rdoMbTodo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If rdoMbTodo.Checked = True Then
            rdoMbWork.Checked = False
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim Opt As New ESUserRepo
        Opt.Connect(g_newConnState, "", "")
        Dim stuOpt As CESType_UserOption
        ' The stored record is fetched, so its other fields are written back unchanged.
        stuOpt = Opt.GetOption(g_newConnState.loginInfo.userId)
        With stuOpt
            ' If neither button is checked, MbFirstPage keeps its stored value.
            If rdoMbTodo.Checked = True Then
                .MbFirstPage = CESEnum_MbFirstPage.CESMbFirstPageTodo
            ElseIf rdoMbWork.Checked = True Then
                .MbFirstPage = CESEnum_MbFirstPage.CESMbFirstPageWork
            End If
        End With
        ' On failure the form stays open and g_oUserOpt keeps its old value.
        If Opt.SetOption(stuOpt, g_newConnState.loginInfo.userId) = False Then
            EchoError(Opt.ErrNumber, Opt.ErrDescription, Me.Text, True, 0)
            Exit Sub
        Else
            g_oUserOpt = stuOpt
        End If
        Me.Close()
    End Sub

    Private Sub btnCnacel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCnacel.Click
        ' Closes without saving.
        Me.Close()
    End Sub
End Class
End Namespace
