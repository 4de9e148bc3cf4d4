' Shows a modal form with an optional picture and one text field, and hands the entry back through
' ShowAndReturn. ShowAndReturn reads the form's DialogResult after ShowDialog returns.
Namespace FenvaVex
''' <summary>
''' Asks for the verification code the server wants at sign-in; the login picture, when given, is
''' shown above the field.
''' </summary>
Public Class FrmPub_Verify
    Inherits BaseDialogForm

    Friend WithEvents picLogin As System.Windows.Forms.PictureBox
    Friend WithEvents lblCode As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    Public Sub New()
        ' The picture starts hidden and only ShowAndReturn reveals it. The label and field sit
        ' below the picture's area either way.
        picLogin = New PictureBox With {.Name = "picLogin", .Location = New Point(12, 12), .Size = New Size(296, 60), .SizeMode = PictureBoxSizeMode.Zoom, .Visible = False}
        lblCode = New Label With {.Name = "lblCode", .Text = "验证码", .Location = New Point(12, 83), .Size = New Size(70, 20)}
        txtCode = New TextBox With {.Name = "txtCode", .Location = New Point(88, 80), .Size = New Size(220, 21)}
        cmdOk = New Button With {.Name = "cmdOk", .Text = "确定", .Location = New Point(132, 116), .Size = New Size(85, 27)}
        cmdCancel = New Button With {.Name = "cmdCancel", .Text = "取消", .Location = New Point(223, 116), .Size = New Size(85, 27)}
        Controls.AddRange(New Control() {picLogin, lblCode, txtCode, cmdOk, cmdCancel})
        ' Enter presses OK and Escape presses Cancel.
        AcceptButton = cmdOk
        CancelButton = cmdCancel
        ClientSize = New Size(320, 155)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Text = "验证"
    End Sub

    ''' <summary>verCode gets the entered code on OK.</summary>
    Public Overloads Function ShowAndReturn(imgLogin As System.Drawing.Image, ByRef verCode As String) As DialogResult
        If imgLogin IsNot Nothing Then
            picLogin.Image = imgLogin
            picLogin.Visible = True
        End If
        ShowDialog()
        ' The entry is trimmed, so surrounding spaces never reach the caller. Cancel, or closing
        ' the window, leaves verCode as it was.
        If DialogResult = DialogResult.OK Then verCode = txtCode.Text.Trim
        Return DialogResult
    End Function

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        ' Cancel goes through the base form's ClickedCancelButton, while OK sets DialogResult
        ' here.
        ClickedCancelButton()
    End Sub
End Class
End Namespace
