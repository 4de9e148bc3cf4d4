' A modal text-input dialog. ShowAndReturn stores the prompt, title and starting text in fields,
' sets password masking and Cancel visibility, then shows the form. The Load handler copies those
' fields into the controls and blanks the stored text. The caller's content is overwritten only
' after OK stores the cleaned text.
Option Strict Off
Option Explicit On
Imports MetroFramework.Forms
Namespace FenvaVex
Partial Public Class FrmPubInput
	Inherits BaseDialogForm
	
	
	Private m_sTitle As String
	Private m_sContent As String
	Private m_sExists As String
	Private m_sPrompt As String
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
    End Sub
	
    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click

        ' Masked input skips the emptiness check, so an empty cleaned password is still accepted.
        If txtContent.UseSystemPasswordChar = False Then
            If PubFunc.ClearSpecChar(txtContent.Text) Is Nothing Then
                Exit Sub
            Else
                If PubFunc.ClearSpecChar(txtContent.Text).Length = 0 Then
                    Exit Sub
                End If
            End If
        End If

        m_sContent = PubFunc.ClearSpecChar(txtContent.Text)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub
	
	Private Sub frmPubInput_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		txtContent.Text = m_sContent
		lblTitle.Text = m_sPrompt
		Me.Text = m_sTitle
		
		' Selects the preset text so typing replaces it; Len gives 0 when it is empty or Nothing.
		txtContent.SelectionLength = Len(m_sContent)
		' Blanked after loading; only cmdOk_Click sets it again.
		m_sContent = ""
	End Sub
	
	Public Overloads Function ShowAndReturn(ByVal prompt As String, Optional ByVal title As String = "", Optional ByRef content As String = "", Optional ByVal exists As String = "", Optional ByVal isPwd As Boolean = False, Optional ByVal noCancel As Boolean = False) As System.Windows.Forms.DialogResult
		m_sPrompt = prompt
		m_sTitle = title
		m_sContent = content
		m_sExists = exists
		txtContent.UseSystemPasswordChar = isPwd
		cmdCancel.Visible = Not noCancel
		
		' The ByRef content changes only on OK; Cancel or closing the window leaves the caller's
		' value as it was.
		If Me.ShowDialog = System.Windows.Forms.DialogResult.OK Then
			content = m_sContent
		End If
		
		ShowAndReturn = Me.DialogResult
		
	End Function
End Class
End Namespace
