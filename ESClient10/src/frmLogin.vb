''' <summary>
''' The add-in's login dialog: server, port, application, user and password.
''' </summary>
Public Class frmLogin
    Inherits Form

    Friend WithEvents txtServer As New TextBox
    Friend WithEvents txtPort As New TextBox
    Friend WithEvents txtApp As New TextBox
    Friend WithEvents txtUid As New TextBox
    Friend WithEvents txtPwd As New TextBox With {.UseSystemPasswordChar = True}
    Friend WithEvents btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Friend WithEvents btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Name = "frmLogin"
        Me.Text = GetType(frmLogin).Assembly.GetName().Name
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(300, 200)
        ' y is the top of the next row: five rows 28 apart take it from 12 to 152, so the buttons
        ' sit at 156 and end at 181, inside the 200-high client area.
        Dim y As Integer = 12
        txtServer.Name = "txtServer"
        txtPort.Name = "txtPort"
        txtApp.Name = "txtApp"
        txtUid.Name = "txtUid"
        txtPwd.Name = "txtPwd"
        btnOK.Name = "btnOK"
        btnCancel.Name = "btnCancel"
        For Each p In {New KeyValuePair(Of String, TextBox)("Server", txtServer), New KeyValuePair(Of String, TextBox)("Port", txtPort),
                       New KeyValuePair(Of String, TextBox)("App", txtApp), New KeyValuePair(Of String, TextBox)("User", txtUid),
                       New KeyValuePair(Of String, TextBox)("Password", txtPwd)}
            ' The label is set 3 pixels lower than its text box so that their text lines up.
            Me.Controls.Add(New Label With {.Text = p.Key, .Location = New Point(12, y + 3), .AutoSize = True})
            p.Value.SetBounds(90, y, 195, 20)
            Me.Controls.Add(p.Value)
            y += 28
        Next
        btnOK.SetBounds(129, y + 4, 75, 25)
        btnCancel.SetBounds(210, y + 4, 75, 25)
        Me.Controls.AddRange({btnOK, btnCancel})
        ' Enter and Esc press these buttons, and the DialogResult each button carries closes the
        ' dialog with OK or Cancel.
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>Shows the dialog with the given values; on OK they are the user's. A port of 0 is left empty.</summary>
    Public Shared Function Ask(ByRef server As String, ByRef port As Integer, ByRef appDb As String, ByRef uid As String, ByRef pwd As String) As Boolean
        Using f As New frmLogin
            f.txtServer.Text = server
            ' IIf returns an Object, so ToString turns it back into the text box's string.
            f.txtPort.Text = IIf(port = 0, "", port.ToString).ToString
            f.txtApp.Text = appDb
            f.txtUid.Text = uid
            ' When the user is already known, focus starts in the password box.
            If uid <> "" Then f.ActiveControl = f.txtPwd
            ' On Cancel or when the dialog is closed, the ByRef arguments keep the caller's
            ' values.
            If f.ShowDialog() <> DialogResult.OK Then Return False
            server = f.txtServer.Text.Trim
            ' Val reads only leading digits: "" gives 0, which Ask shows again as empty, and
            ' "8080x" gives 8080.
            port = CInt(Val(f.txtPort.Text))
            appDb = f.txtApp.Text.Trim
            uid = f.txtUid.Text.Trim
            ' The password is not trimmed, so leading and trailing spaces stay part of it.
            pwd = f.txtPwd.Text
            Return True
        End Using
    End Function
End Class
