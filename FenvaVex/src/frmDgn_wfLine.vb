' Edits a route's name and condition. ShowAndReturn copies them into the boxes, shows the dialog,
' and writes them back to the route only on OK. It also reports a color: black for a route with no
' condition, blue for one with a condition. rtId is kept so the condition editor opened by "..."
' knows the template.
Namespace FenvaVex
''' <summary>A route between two tasks (ModMain_new.EditRoute): its name and the condition it is taken on (... the expression editor over the template's fields).</summary>
Friend Class frmDgn_wfLine
    Inherits BaseDialogForm

    Private txtName As New TextBox With {.Name = "txtName", .Location = New Point(90, 40), .Width = 220}
    Private txtCond As New TextBox With {.Name = "txtCond", .Location = New Point(90, 75), .Width = 220, .Height = 60, .Multiline = True}
    Private WithEvents cmdCond As New Button With {.Name = "cmdCond", .Text = "...", .Location = New Point(315, 75), .Width = 30}
    Private WithEvents cmdOk As New Button With {.Name = "cmdOk", .Text = LoadResString("R1", "确定"), .Location = New Point(270, 150)}
    Private m_sRtId As String

    Public Sub New()
        Controls.Add(New Label With {.Text = LoadResString("R35120", "名称"), .Location = New Point(10, 43), .AutoSize = True})
        Controls.Add(New Label With {.Text = LoadResString("R35121", "条件"), .Location = New Point(10, 78), .AutoSize = True})
        Controls.AddRange(New Control() {txtName, txtCond, cmdCond, cmdOk})
        Size = New Size(370, 200)
        Text = "路由"
    End Sub

    Public Overloads Function ShowAndReturn(ByRef route As cWfLink, ByVal rtId As String, ByVal multiFill As Boolean, ByVal iType As Integer, ByRef color As Color) As DialogResult
        m_sRtId = rtId
        txtName.Text = route.LinkName
        txtCond.Text = route.Cond
        ' Only cmdOk sets OK. Closing the window any other way returns Cancel and leaves the route
        ' and color untouched.
        Dim r As DialogResult = ShowDialog()
        If r = DialogResult.OK Then
            route.LinkName = txtName.Text
            route.Cond = txtCond.Text
            ' An empty condition gives Black, and any condition text gives Blue.
            color = IIf(route.Cond = "", Color.Black, Color.Blue)
        End If
        Return r
    End Function

    Private Sub cmdCond_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCond.Click
        Dim exp As String = txtCond.Text
        ' The editor is asked for a Boolean expression over the template m_sRtId. The box changes
        ' only when InputExp returns True.
        If CMControl.InputExp(exp, False, 0, Enum_esExpUseFor.esExpForAll, Enum_ExpDataType.esExt_Boolean, "", m_sRtId) Then txtCond.Text = exp
    End Sub

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        DialogResult = DialogResult.OK
    End Sub
End Class
End Namespace
