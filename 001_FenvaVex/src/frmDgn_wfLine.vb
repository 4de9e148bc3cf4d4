Namespace FenvaVex
''' <summary>A route between two tasks (ModMain_new.EditRoute): its name and the condition it is taken on.</summary>
Friend Class frmDgn_wfLine
    Inherits BaseDialogForm

    Private txtName As New TextBox With {.Location = New Point(90, 40), .Width = 220}
    Private txtCond As New TextBox With {.Location = New Point(90, 75), .Width = 220, .Height = 60, .Multiline = True}
    Private WithEvents cmdOk As New Button With {.Text = LoadResString("R1", "确定"), .Location = New Point(235, 150)}

    Public Sub New()
        Controls.Add(New Label With {.Text = LoadResString("R35120", "名称"), .Location = New Point(10, 43), .AutoSize = True})
        Controls.Add(New Label With {.Text = LoadResString("R35121", "条件"), .Location = New Point(10, 78), .AutoSize = True})
        Controls.AddRange(New Control() {txtName, txtCond, cmdOk})
        Size = New Size(340, 200)
    End Sub

    Public Overloads Function ShowAndReturn(ByRef route As cWfLink, ByVal rtId As String, ByVal multiFill As Boolean, ByVal iType As Integer, ByRef color As Color) As DialogResult
        txtName.Text = route.LinkName
        txtCond.Text = route.Cond
        Dim r As DialogResult = ShowDialog()
        If r = DialogResult.OK Then
            route.LinkName = txtName.Text
            route.Cond = txtCond.Text
            color = IIf(route.Cond = "", Color.Black, Color.Blue)
        End If
        Return r
    End Function

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
