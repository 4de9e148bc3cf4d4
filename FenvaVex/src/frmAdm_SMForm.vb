Namespace FenvaVex
''' <summary>
''' The plain dialogs of system management: captioned fields one under the other, OK and Cancel;
''' Save (OK) keeps the dialog open when it returns False.
''' </summary>
Friend Class frmAdm_SMForm
    Inherits BaseDialogForm

    Protected WithEvents cmdOk As New Button With {.Text = "确定", .Name = "cmdOk"}
    Protected WithEvents cmdCancel As New Button With {.Text = "取消", .Name = "cmdCancel"}
    Private m_iTop As Integer = 10

    Public Sub New()
        MyBase.New()
        Me.ClientSize = New Size(360, 60)
        Me.Controls.AddRange(New Control() {cmdOk, cmdCancel})
        Me.AcceptButton = cmdOk
        Me.CancelButton = cmdCancel
    End Sub

    ''' <summary>Adds a field with its caption (none when caption is "") under the others.</summary>
    Protected Function AddField(Of T As Control)(ByVal caption As String, ByVal c As T, Optional ByVal height As Integer = 22) As T
        If caption <> "" Then Me.Controls.Add(New Label With {.Text = caption, .Bounds = New Rectangle(10, m_iTop + 3, 90, 20)})
        c.SetBounds(105, m_iTop, 245, height)
        Me.Controls.Add(c)
        m_iTop += height + 8
        Me.ClientSize = New Size(360, m_iTop + 44)
        cmdOk.SetBounds(190, m_iTop + 8, 75, 26)
        cmdCancel.SetBounds(275, m_iTop + 8, 75, 26)
        Return c
    End Function

    ''' <summary>False, with the message, where the end date lies before the start date.</summary>
    Protected Function DatesInOrder(ByVal dtpStart As DateTimePicker, ByVal dtpEnd As DateTimePicker) As Boolean
        If dtpEnd.Value.Date >= dtpStart.Value.Date Then Return True
        ErrorControl.EchoError(-1, "结束日期早于开始日期", Me.Text)
        Return False
    End Function

    Protected Overridable Function Save() As Boolean
        Return True
    End Function

    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOk.Click
        If Not Save() Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
End Namespace
