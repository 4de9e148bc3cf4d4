' Loads one document folder by id, shows its name and description in text boxes built in code, and
' saves the edited values through the same folder object when OK is clicked. ShowAndReturn must
' run first, because it fills m_oFolder, which the OK handler writes through.
Imports ESDm
Namespace FenvaVex
''' <summary>
''' The properties of a document repository: its name and description; OK saves them and gives
''' the name back.
''' </summary>
Public Class frmDm_DMRepositoryProp
    Inherits BaseDialogForm

    Private m_oFolder As DmFolder
    Private WithEvents lblName As New Label With {.Location = New Point(12, 15), .AutoSize = True, .Text = LoadResString("R57701", "名称：")}
    Private WithEvents txtName As New TextBox With {.Location = New Point(90, 12), .Width = 260}
    Private WithEvents lblDesc As New Label With {.Location = New Point(12, 45), .AutoSize = True, .Text = LoadResString("R57702", "描述：")}
    Private WithEvents txtDesc As New TextBox With {.Location = New Point(90, 42), .Width = 260}
    Private WithEvents btnOk As New Button With {.Location = New Point(194, 78), .Text = LoadResString("R1", "确定")}
    Private WithEvents btnCancel As New Button With {.Location = New Point(275, 78), .Text = LoadResString("R2", "取消")}

    Public Overloads Function ShowAndReturn(ByVal dmId As Integer, ByRef dmName As String) As DialogResult
        m_oFolder = New DmFolder(g_newConnState, "")
        ' If the folder cannot be loaded, the error is shown and Cancel is returned without the
        ' form ever appearing.
        If Not m_oFolder.GetOne(dmId, CESENUM_DMFOLDER_FILTER.EnumDmFolder_Id) Then
            ErrorControl.EchoError(m_oFolder)
            Return DialogResult.Cancel
        End If
        Text = LoadResString("R57700", "文档库属性")
        ClientSize = New Size(364, 114)
        Controls.AddRange({lblName, txtName, lblDesc, txtDesc, btnOk, btnCancel})
        txtName.Text = m_oFolder.folderName
        txtDesc.Text = m_oFolder.description
        ' dmName changes only on OK, and it takes the folder object's name rather than the text
        ' box.
        If ShowDialog() = DialogResult.OK Then dmName = m_oFolder.folderName
        Return DialogResult
    End Function

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' A name made only of spaces is rejected.
        If Not IsValidFolder(txtName.Text) OrElse txtName.Text.Trim = "" Then
            EchoMsg(LoadResString("R57703", "名称不能为空，也不能含 \ / * ? < > | ' """))
            Exit Sub
        End If
        ' The name is saved trimmed, but the description is saved as typed. A failed save leaves
        ' the dialog open for correction.
        If Not m_oFolder.SaveProp(txtName.Text.Trim, txtDesc.Text) Then
            ErrorControl.EchoError(m_oFolder)
            Exit Sub
        End If
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ClickedCancelButton()
    End Sub
End Class
End Namespace
