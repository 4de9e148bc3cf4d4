Namespace FenvaVex
''' <summary>
''' Picks one template (multi False) or several (multi True) from a list; ShowAndReturn hands back
''' the picked ids and names as parallel comma lists.
''' </summary>
Public Class frmDgn_TmpSelect
    Inherits Form

    Private lvTmp As New ListView
    Private WithEvents btnOK As New Button, btnCancel As New Button

    Public Sub New()
        Me.Text = ResourceControl.LoadResString("R60010", "选择模板")
        Me.Size = New Size(420, 460)
        Me.StartPosition = FormStartPosition.CenterParent
        lvTmp.View = View.Details
        lvTmp.FullRowSelect = True
        lvTmp.HideSelection = False
        lvTmp.SetBounds(8, 8, 390, 370)
        lvTmp.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        lvTmp.Columns.Add(ResourceControl.LoadResString("R60011", "模板"), 220)
        lvTmp.Columns.Add(ResourceControl.LoadResString("R60012", "类别"), 150)
        btnOK.Text = ResourceControl.LoadResString("R60013", "确定")
        btnCancel.Text = ResourceControl.LoadResString("R60014", "取消")
        btnOK.SetBounds(230, 388, 80, 26)
        btnCancel.SetBounds(318, 388, 80, 26)
        btnOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnCancel.Anchor = btnOK.Anchor
        btnCancel.DialogResult = DialogResult.Cancel
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
        Me.Controls.AddRange(New Control() {lvTmp, btnOK, btnCancel})
    End Sub

    ''' <summary>
    ''' Lists tmps, ticking (multi) or selecting the templates whose ids stand in ids, or else
    ''' focusId. On OK ids and names hold the picked templates.
    ''' </summary>
    Public Function ShowAndReturn(ByVal tmps As cTmps, ByVal focusId As String, ByRef ids As String, ByRef names As String, ByVal multi As Boolean) As DialogResult
        Dim picked As New List(Of String)(If(ids, "").Split(","c))
        lvTmp.CheckBoxes = multi
        lvTmp.MultiSelect = False
        For Each t As cTmp In tmps
            Dim it As ListViewItem = lvTmp.Items.Add(t.Name)
            it.SubItems.Add(t.ClassFullName)
            it.Tag = t.RtId
            If picked.Contains(t.RtId) Then
                If multi Then it.Checked = True Else it.Selected = True
            ElseIf t.RtId = focusId AndAlso lvTmp.SelectedItems.Count = 0 Then
                it.Selected = True
            End If
        Next
        If lvTmp.SelectedItems.Count > 0 Then lvTmp.SelectedItems(0).EnsureVisible()
        If Me.ShowDialog() <> DialogResult.OK Then Return DialogResult.Cancel
        ids = m_sIds
        names = m_sNames
        Return DialogResult.OK
    End Function

    Private m_sIds As String = "", m_sNames As String = ""

    ''' <summary>Takes the ticked templates, or else the selected one, while the list still stands.</summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If lvTmp.CheckedItems.Count = 0 AndAlso lvTmp.SelectedItems.Count = 0 Then
            EchoMsg(ResourceControl.LoadResString("R60015", "请选择模板。"), Me.Text)
            Return
        End If
        m_sIds = "" : m_sNames = ""
        For Each it As ListViewItem In If(lvTmp.CheckedItems.Count > 0, CType(lvTmp.CheckedItems, IEnumerable), lvTmp.SelectedItems)
            AppItemToList(CStr(it.Tag), m_sIds, ",", True)
            AppItemToList(it.Text, m_sNames, ",", True)
        Next
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
