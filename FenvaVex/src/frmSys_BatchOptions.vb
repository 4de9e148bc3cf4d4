' Applies two list options to several users at once: the button picks the users and keeps their
' ids in m_sIds, and Save writes MultiPage as 1 or 0 and PageSize to every chosen user.
Namespace FenvaVex
''' <summary>Sets the list options (page by page, rows a page) of the users chosen.</summary>
Friend Class frmSys_BatchOptions
    Inherits frmAdm_SMForm

    Private WithEvents btnUsers As Button = AddField("用户", New Button With {.Text = "..."})
    Private ReadOnly chkMultiPage As CheckBox = AddField("", New CheckBox With {.Text = "分页显示", .Checked = True})
    Private ReadOnly nudPageSize As NumericUpDown = AddField("每页行数", New NumericUpDown With {.Minimum = 1, .Maximum = 10000, .Value = 50})
    Private m_sIds As String = ""

    Public Overloads Function ShowAndReturn() As DialogResult
        Me.Text = "批量修改用户配置"
        Return Me.ShowDialog()
    End Function

    Private Sub btnUsers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUsers.Click
        Dim names As String = ""
        ' The caption shows the chosen names, or "..." when there are none; a picker that returns
        ' False leaves the caption unchanged.
        If PubSelectFunc.SelectUsers(m_sIds, names) Then btnUsers.Text = If(names = "", "...", names)
    End Sub

    Protected Overrides Function Save() As Boolean
        ' Without chosen users nothing is written, and False is returned with no message.
        If m_sIds = "" Then Return False
        Dim repo As New ESUserRepo
        repo.Connect(g_newConnState)
        ' PageSize is written only after MultiPage succeeds; either failure shows the repository's
        ' error.
        If repo.SetOptionOf(m_sIds, "MultiPage", If(chkMultiPage.Checked, "1", "0")) AndAlso repo.SetOptionOf(m_sIds, "PageSize", CStr(nudPageSize.Value)) Then Return True
        ErrorControl.EchoError(repo.ErrNumber, repo.ErrDescription, Me.Text)
        Return False
    End Function
End Class
End Namespace
