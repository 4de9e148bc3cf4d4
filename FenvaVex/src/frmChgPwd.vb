' Modal dialog for changing the logged-in user's password: OK checks that both new entries match,
' asks ESUserRepo to change it from the old one, then closes with OK; ShowAndReturn hands back the
' new password on success.
Option Strict Off
Option Explicit On

Imports CLDBCommon
Namespace FenvaVex
Friend Class frmChgPwd
    Inherits BaseDialogForm
	
	Private m_iUserId As Integer
	
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
		
		Me.Close()
	End Sub
	
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
		On Error GoTo L1

        ' On a mismatch the method returns without closing, so the user can correct the entries.
        If txtNew1.Text <> txtNew2.Text Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString(3005))
            Exit Sub
        End If

        Dim oUserRepo As New ESUserRepo()

        oUserRepo.Connect(g_newConnState, "", "")
        If Not oUserRepo.ChgPwd(txtOld.Text, txtNew1.Text, g_newConnState.loginInfo.userLogin, Nothing, False) Then
            ' Raising sends a failed change to L1, which reports it and resumes at L0, leaving the
            ' dialog open.
            Err.Raise(oUserRepo.ErrNumber, , oUserRepo.ErrDescription)
        End If

        ErrorControl.EchoMsg(ResourceControl.LoadResString(3007))

        DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

L0:
        oUserRepo = Nothing
        Exit Sub
L1:
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume L0
    End Sub
	
	''' <summary>
	''' sNewPassWord keeps its passed value unless the dialog closed with OK.
	''' </summary>
	Public Overloads Function ShowAndReturn(ByVal id As Integer, Optional ByRef sNewPassWord As String = "") As System.Windows.Forms.DialogResult
		m_iUserId = id
        Me.ShowDialog()

        If DialogResult = Windows.Forms.DialogResult.OK Then
            sNewPassWord = txtNew1.Text
        End If

        ShowAndReturn = DialogResult
    End Function
End Class
End Namespace
