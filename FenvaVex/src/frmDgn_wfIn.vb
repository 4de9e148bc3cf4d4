' Shows a modal dialog for entering a workflow task's number. ShowAndReturn stores the task and a
' comma-separated list of taken numbers before calling ShowDialog, so Load can set the caption and
' label by task type and prefill the name. The OK handler cleans the entry and requires a nonempty
' number that matches no listed entry. Only then does it write TName and close with OK.
Option Strict Off
Option Explicit On
Namespace FenvaVex
Friend Class frmDgn_wfIn
	Inherits BaseDialogForm
    Private m_bOK As Boolean
    Private m_oWfTask As New cWfTask
    Private m_sTasksExists As String
    Private m_bNew As Boolean
    Private Sub CmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdOk.Click
        On Error Resume Next
        ' The cleaned text is written back to the box, so the value checked and stored is the one
        ' the user sees.
        txtTaskName.Text = PubFunc.ClearSpecChar(txtTaskName.Text)
        If txtTaskName.Text = "" Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R35088"), True, ResourceControl.LoadResString("R14"))
            txtTaskName.Focus()
            Exit Sub
        ElseIf Not IsNumeric(txtTaskName.Text) Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R34811"), True, ResourceControl.LoadResString("R14"))
            txtTaskName.Focus()
            Exit Sub
        End If
        ' Each existing entry is compared as a number, so "012" or "12.0" matches an existing "12",
        ' while "1" still does not match "11".
        Dim bTaskExists As Boolean = False
        ' An empty list, or blank entries, fail IsNumeric and never count as a match.
        For Each sTaskTmp As String In Split(m_sTasksExists, ",")
            If IsNumeric(sTaskTmp) AndAlso CDbl(sTaskTmp) = CDbl(txtTaskName.Text) Then bTaskExists = True
        Next
        If bTaskExists Then
            ErrorControl.EchoMsg(ResourceControl.LoadResString("R35089"), True, ResourceControl.LoadResString("R14"))
            txtTaskName.Focus()
            Exit Sub
        End If

        With m_oWfTask
            .TName = txtTaskName.Text
        End With
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub frmDgn_wfIn_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Distribute tasks use their own caption and label resources, and every other type shares
        ' the second pair.
        Me.Text = ResourceControl.LoadResString("R" & CStr(IIf(m_oWfTask.TType = CESEnum_wfTaskType.wfTaskType_Distribute, 34706, 34704)))
        Me.Label1.Text = ResourceControl.LoadResString("R" & CStr(IIf(m_oWfTask.TType = CESEnum_wfTaskType.wfTaskType_Distribute, 34707, 34700)))
        txtTaskName.Text = m_oWfTask.TName
    End Sub
    Public Overloads Function ShowAndReturn(ByRef task As cWfTask, ByVal bNew As Boolean, ByVal tasksExists As String) As System.Windows.Forms.DialogResult
        m_oWfTask = task
        m_bNew = bNew
        m_sTasksExists = tasksExists
        ' ShowDialog returns after CmdOk or cmdCancel closes the form. On Cancel the task comes
        ' back with TName untouched.
        Dim result As System.Windows.Forms.DialogResult = Me.ShowDialog
        task = m_oWfTask
        m_oWfTask = Nothing
        Return result
    End Function
End Class
End Namespace
