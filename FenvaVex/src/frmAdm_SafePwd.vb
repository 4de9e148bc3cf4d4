' Shows and saves the password policy kept in the ES_Home record: the number of wrong passwords
' allowed, the number of days a password stays valid, and the multiple-password switch. Load reads
' the record and closes the dialog if it cannot. OK saves the three values through the repository
' and, only when that succeeds, copies them into the global g_oHome so the running session sees
' them.
Option Strict Off
Option Explicit On

Namespace FenvaVex
''' <summary>The password policy (权限策略 row 3): the ES_Home values the sign-in rests on.</summary>
Friend Class frmAdm_SafePwd
    Inherits BaseDialogForm

    Private ReadOnly m_oRepo As New ESHomeRepo

    Private Sub frmAdm_SafePwd_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        m_oRepo.Connect(g_newConnState, "", "")
        Dim oHome As ESHome = m_oRepo.GetOne()
        If oHome Is Nothing Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
            Me.Close()
            Exit Sub
        End If
        nudErrLimit.Value = oHome.PwdErrLimit
        nudValidDays.Value = oHome.PwdValidDays
        chkMultiPwd.Checked = oHome.MultiPwd
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        ' On failure the message is shown and the dialog stays open with the entered values.
        If Not m_oRepo.SetPwdPolicy(CInt(nudErrLimit.Value), CInt(nudValidDays.Value), chkMultiPwd.Checked) Then
            ErrorControl.EchoError(m_oRepo.ErrNumber, m_oRepo.ErrDescription, Me.Text, True, 0)
            Exit Sub
        End If
        ' When g_oHome is Nothing, only the stored values change.
        If g_oHome IsNot Nothing Then
            g_oHome.PwdErrLimit = CInt(nudErrLimit.Value)
            g_oHome.PwdValidDays = CInt(nudValidDays.Value)
            g_oHome.MultiPwd = chkMultiPwd.Checked
        End If
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
