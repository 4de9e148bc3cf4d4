' Modal dialog that edits multiline text: ShowAndReturn stores the title and starting text in
' fields, Load copies them into the form, and the OK button writes the edited text back before
' closing.
Imports System.Runtime.InteropServices
Namespace FenvaVex
Public Class frmPub_InputMultiline
    '/// <summary>
    '/// 弹窗标题。
    '/// </summary>
    Private m_sTitle As String
    ''' <summary>
    ''' Holds the starting text on the way in, and the edited text once OK is pressed.
    ''' </summary>
    Private m_sContent As String

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOk.Click
        ' Saves the text before closing so ShowAndReturn can still read it after ShowDialog
        ' returns.
        m_sContent = txtContent.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmPub_InputMultiline_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        txtContent.Text = m_sContent
        '/// 设置弹窗标题
        If (Not String.IsNullOrEmpty(m_sTitle)) Then
            Me.Text = m_sTitle
        End If
    End Sub

    Public Overloads Function ShowAndReturn(Optional ByVal title As String = "", Optional ByRef content As String = "") As DialogResult
        m_sTitle = title
        m_sContent = content

        Dim dResult As DialogResult = Me.ShowDialog
        If (dResult = Windows.Forms.DialogResult.OK) Then
            ' The ByRef content is changed only on OK, so Cancel keeps the caller's original text.
            content = m_sContent
        End If
        Return Me.DialogResult
    End Function

    Private Sub txtContent_Click(sender As Object, e As System.EventArgs) Handles txtContent.Click

    End Sub
End Class
End Namespace
