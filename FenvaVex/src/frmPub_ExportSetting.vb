' A modal dialog asks whether to export a file; ShowAndReturn reports OK or Cancel and, only on
' OK, passes the checkbox state back through its ByRef argument.
Option Strict Off
Option Explicit On
Namespace FenvaVex
Friend Class frmPub_ExportSetting
	'--------------------------------------------------------
	'导出选项
	'--------------------------------------------------------
	
	Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
    Private Sub cmdOk_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOk.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
	
	''' <summary>
	''' If the dialog ends with anything but OK, exportFile keeps the caller's value, so the caller
	''' must set a default first.
	''' </summary>
	Public Overloads Function ShowAndReturn(ByRef exportFile As Boolean) As System.Windows.Forms.DialogResult
        Me.ShowDialog()

        ShowAndReturn = Me.DialogResult
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            exportFile = chkExportFile.Checked()
        End If
    End Function
	
End Class
End Namespace
