' Shows a modal list of client users for a given user and returns the id of the one picked.
' ShowAndReturn stores the user id before showing the dialog. The Load handler then fetches a
' comma-separated client list from the repository and fills the tree. On OK, the current node's
' name is turned back into an id, which ShowAndReturn reads once the dialog has closed.
Namespace FenvaVex
Friend Class frmPub_SelectClientUser
    Inherits BaseDialogForm
    Private m_iUserId As Integer
    ''' <summary>
    ''' Stays 0 unless OK is pressed with a current node, so Cancel or an empty list returns 0.
    ''' </summary>
    Private m_iClientUserId As Integer = 0
    Private m_oAs As New ESAgentSetRepo
    Private Sub cmdOk_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdOk.Click
        If Me.tv.CurrentNode() IsNot Nothing Then
            ' Node names are "U" plus the id, so dropping the first character yields the id; for
            ' example "U42" gives 42.
            m_iClientUserId = CInt(Mid(Me.tv.CurrentNode.Name, 2))
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub FrmPub_SelectClientUser_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        Dim bc As Color
        Dim strClients As String = ""
        On Error GoTo Err

        Me.m_oAs.Connect(g_newConnState, "", "")
        Me.m_oAs.GetClients(Me.m_iUserId, strClients)
        If strClients.Length > 0 Then
            Dim s() As String
            Dim i As Integer

            s = Split(strClients, ",")
            For i = 0 To UBound(s)
                ' Entries whose last character is 1 are skipped; a non-numeric last character
                ' raises an error that goes to Err.
                If CDbl(Strings.Right(s(i), 1)) <> 1 Then
                    ' The id is the text before "|" and the label is the text after it minus the
                    ' last two characters; for example "42|Smith;0" gives node "U42" labelled
                    ' "Smith".
                    Me.tv.AddNode("U" & Strings.Left(s(i), InStr(s(i), "|") - 1), Mid(s(i), InStr(s(i), "|") + 1, Len(s(i)) - InStr(s(i), "|") - 2), "", "", "", False, False, False, bc)
                End If
            Next

        End If

        ' With no entries the caption says so and OK is disabled, since there is nothing to pick.
        If Me.tv.Nodes.Count = 0 Then
            Me.lblCap.Text = ResourceControl.LoadResString(26501)
            Me.cmdOk.Enabled = False
        ElseIf Me.tv.Nodes.Count = 1 Then
            Me.lblCap.Text = ResourceControl.LoadResString(26504)
        ElseIf Me.tv.Nodes.Count > 1 Then
            Me.lblCap.Text = ErrorControl.GetErrMsg(ResourceControl.LoadResString(26505), Me.tv.Nodes.Count)
        End If

Err_Exit:
        Exit Sub
Err:
        ' Any failure while loading is reported, and any nodes already added stay in the list.
        ErrorControl.EchoError(Err.Number, Err.Description, Me.Text, True, 0)
        Resume Err_Exit

    End Sub
    Private Sub FrmPub_SelectClientUser_FormClosed(ByVal eventSender As Object, ByVal eventArgs As FormClosedEventArgs) Handles Me.FormClosed
        m_oAs = Nothing
    End Sub

    Private Sub tv_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tv.AfterSelect
        Me.cmdOk.Enabled = (e.Node IsNot Nothing)
    End Sub

    Public Overloads Function ShowAndReturn(userId As Integer, ByRef clientUser As Integer) As DialogResult
        ' Must be set before ShowDialog, because the Load handler reads it.
        Me.m_iUserId = userId
        Dim res As DialogResult = Me.ShowDialog()

        clientUser = Me.m_iClientUserId

        Return res
    End Function

End Class
End Namespace
