' Shows system variable names taken from a comma-separated resource string, each wrapped in
' braces, in a list. OK or a double-click stores the selected text, and ShowAndReturn passes it to
' the caller only when the dialog ends with OK.
Namespace FenvaVex
Friend Class frmDgn_SelSysVar
    Inherits BaseDialogForm
    Private m_sSelSys As String

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        m_sSelSys = lstSys.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmDgn_SelSysVar_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Any error while loading the resource or splitting it is ignored, which can leave the
        ' list partly filled or empty.
        On Error Resume Next

        Dim strsysvar() As String
        Dim i As Integer
        Dim sTmp As String = ResourceControl.LoadResString("R34985")
        strsysvar = Split(sTmp, ",")
        For i = 0 To UBound(strsysvar)
            ' For example, a resource of "A,B" adds the items "{A}" and "{B}".
            lstSys.Items.Add("{" & strsysvar(i) & "}")
        Next i

    End Sub

    Private Sub lstSys_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lstSys.DoubleClick
        ' A double-click on an empty list does nothing; otherwise it acts like OK.
        If lstSys.Items.Count > 0 Then
            CmdOk_Click(cmdOK, New System.EventArgs())
        End If
    End Sub

    Public Shadows Function ShowAndReturn(ByRef sSys As String) As System.Windows.Forms.DialogResult
        Dim ret As DialogResult = Me.ShowDialog
        If (ret = Windows.Forms.DialogResult.OK) Then
            ' On cancel, sSys keeps the value the caller passed in.
            sSys = m_sSelSys
        End If
        Return ret
    End Function

End Class
End Namespace
