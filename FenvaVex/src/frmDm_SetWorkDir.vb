Namespace FenvaVex
''' <summary>
''' Shows the local work folder documents are checked out to (DmSetting.GetWorkDir) and opens it.
''' </summary>
Public Class frmDm_SetWorkDir
    Inherits BaseDialogForm

    Private WithEvents txtDir As New TextBox With {.Location = New Point(12, 12), .Width = 360, .ReadOnly = True}
    Private WithEvents btnOpen As New Button With {.Location = New Point(216, 44), .Text = LoadResString("R57704", "打开")}
    Private WithEvents btnOk As New Button With {.Location = New Point(297, 44), .Text = LoadResString("R1", "确定"), .DialogResult = DialogResult.OK}

    Public Overloads Function ShowAndReturn(ByVal workDir As String) As DialogResult
        Text = LoadResString("R57705", "工作目录")
        ClientSize = New Size(384, 80)
        Controls.AddRange({txtDir, btnOpen, btnOk})
        txtDir.Text = workDir
        Return ShowDialog()
    End Function

    ''' <summary>Opens the folder as Uo_NFS opens a file: under Mono on Linux through the freedesktop opener.</summary>
    Private Sub btnOpen_Click(sender As Object, e As EventArgs) Handles btnOpen.Click
        Try
            IO.Directory.CreateDirectory(txtDir.Text)
            If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", """" & txtDir.Text & """") Else Process.Start(txtDir.Text)
        Catch ex As Exception
            ErrorControl.EchoError(ex)
        End Try
    End Sub
End Class
End Namespace
