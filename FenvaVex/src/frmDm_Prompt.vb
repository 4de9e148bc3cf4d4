Namespace FenvaVex
''' <summary>
''' Asks whether a file that already stands in the download folder is overwritten (Yes) or kept
''' (No); all: the answer holds for the rest.
''' </summary>
Public Class frmDm_Prompt
    Inherits BaseDialogForm

    Private WithEvents lblMsg As New Label With {.Location = New Point(12, 12), .Size = New Size(360, 40)}
    Private WithEvents chkAll As New CheckBox With {.Location = New Point(12, 58), .AutoSize = True, .Text = LoadResString("R56631", "以后的文件都这样处理")}
    Private WithEvents btnYes As New Button With {.Location = New Point(196, 90), .Text = LoadResString("R56632", "覆盖"), .DialogResult = DialogResult.Yes}
    Private WithEvents btnNo As New Button With {.Location = New Point(286, 90), .Text = LoadResString("R56633", "保留"), .DialogResult = DialogResult.No}

    Public Overloads Function ShowAndReturn(ByVal fileName As String, ByRef all As Boolean) As DialogResult
        Text = LoadResString("R56630", "文件已存在")
        ClientSize = New Size(384, 126)
        lblMsg.Text = ErrorControl.GetErrMsg(LoadResString("R56634", "文件 @ 已存在，是否覆盖？"), fileName)
        Controls.AddRange({lblMsg, chkAll, btnYes, btnNo})
        Dim ret As DialogResult = ShowDialog()
        all = chkAll.Checked
        Return ret
    End Function
End Class
End Namespace
