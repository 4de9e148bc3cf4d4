' Lets the user pick a color in a modal dialog and hands it back to the caller only when the
' dialog closes with OK. ShowAndReturn stores the incoming color, and Load paints the swatch with
' it. Clicking the swatch opens a color picker that updates both the stored color and the swatch.
' The OK and Cancel buttons set the result that decides whether the ByRef argument is overwritten.
Option Strict Off
Option Explicit On
Namespace FenvaVex
Public Class frmDgn_MapLine
	Inherits BaseDialogForm
	Private m_oColor As System.Drawing.Color
	
	Private Sub frmDgn_MapLine_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        cboColor.BackColor = m_oColor
	End Sub
	
	Public Function ShowAndReturn(ByRef color As System.Drawing.Color) As System.Windows.Forms.DialogResult
		
		m_oColor = color
		Me.ShowDialog()
		
		' Cancelling or closing the window leaves the caller's color unchanged, even if the user
		' picked a new one.
		If Me.DialogResult = System.Windows.Forms.DialogResult.OK Then
			'OK 按钮单击
			color = m_oColor
		End If
		
		ShowAndReturn = Me.DialogResult
	End Function
	
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        Try

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            EchoError(-1, ex.Message, Me.Text, True, 0)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cboColor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboColor.Click
        Dim oDlg As New ColorDialog
        If oDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Only OK in the color picker changes the working color; cancelling the picker keeps
            ' the previous one.
            Me.m_oColor = oDlg.Color
            Me.cboColor.BackColor = oDlg.Color

        End If
    End Sub
End Class
End Namespace
