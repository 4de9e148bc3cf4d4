Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_Login
    Inherits BaseDialogForm

    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents txtServer As System.Windows.Forms.TextBox
    Friend WithEvents lblPort As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents lblApp As System.Windows.Forms.Label
    Friend WithEvents txtApp As System.Windows.Forms.TextBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents lblPwd As System.Windows.Forms.Label
    Friend WithEvents txtPwd As System.Windows.Forms.TextBox
    Friend WithEvents chkSavePwd As System.Windows.Forms.CheckBox
    Friend WithEvents chkAgent As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdCA As System.Windows.Forms.Button
    Friend WithEvents cmdProxy As System.Windows.Forms.Button
    Friend WithEvents lnkForgetPwd As System.Windows.Forms.LinkLabel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.txtServer = New System.Windows.Forms.TextBox()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.lblApp = New System.Windows.Forms.Label()
        Me.txtApp = New System.Windows.Forms.TextBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.lblPwd = New System.Windows.Forms.Label()
        Me.txtPwd = New System.Windows.Forms.TextBox()
        Me.chkSavePwd = New System.Windows.Forms.CheckBox()
        Me.chkAgent = New System.Windows.Forms.CheckBox()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdCA = New System.Windows.Forms.Button()
        Me.cmdProxy = New System.Windows.Forms.Button()
        Me.lnkForgetPwd = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        Dim y As Integer = 16
        For Each pair In New Object() {New Object() {lblServer, txtServer, "服务器", "lblServer", "txtServer"},
                                       New Object() {lblPort, txtPort, "端口", "lblPort", "txtPort"},
                                       New Object() {lblApp, txtApp, "应用", "lblApp", "txtApp"},
                                       New Object() {lblUser, txtUser, "用户名", "lblUser", "txtUser"},
                                       New Object() {lblPwd, txtPwd, "密码", "lblPwd", "txtPwd"}}
            Dim lbl As System.Windows.Forms.Label = pair(0)
            Dim txt As System.Windows.Forms.TextBox = pair(1)
            lbl.Text = pair(2)
            lbl.Name = pair(3)
            lbl.Location = New System.Drawing.Point(20, y + 3)
            lbl.Size = New System.Drawing.Size(70, 20)
            txt.Name = pair(4)
            txt.Location = New System.Drawing.Point(96, y)
            txt.Size = New System.Drawing.Size(220, 21)
            Me.Controls.Add(lbl)
            Me.Controls.Add(txt)
            y += 32
        Next
        Me.txtPwd.UseSystemPasswordChar = True
        Me.chkSavePwd.Name = "chkSavePwd"
        Me.chkSavePwd.Text = "记住密码"
        Me.chkSavePwd.Location = New System.Drawing.Point(96, y)
        Me.chkSavePwd.Size = New System.Drawing.Size(100, 22)
        Me.chkAgent.Name = "chkAgent"
        Me.chkAgent.Text = "代理登录"
        Me.chkAgent.Location = New System.Drawing.Point(206, y)
        Me.chkAgent.Size = New System.Drawing.Size(110, 22)
        y += 36
        Me.cmdCA.Name = "cmdCA"
        Me.cmdCA.Location = New System.Drawing.Point(20, y + 33)
        Me.cmdCA.Size = New System.Drawing.Size(90, 27)
        Me.cmdCA.Visible = False
        Me.cmdProxy.Name = "cmdProxy"
        Me.cmdProxy.Text = "代理设置"
        Me.cmdProxy.Location = New System.Drawing.Point(20, y)
        Me.cmdProxy.Size = New System.Drawing.Size(90, 27)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Text = "登录"
        Me.cmdOk.Location = New System.Drawing.Point(140, y)
        Me.cmdOk.Size = New System.Drawing.Size(85, 27)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.Location = New System.Drawing.Point(231, y)
        Me.cmdCancel.Size = New System.Drawing.Size(85, 27)
        Me.lnkForgetPwd.Name = "lnkForgetPwd"
        Me.lnkForgetPwd.Text = "忘记密码"
        Me.lnkForgetPwd.Location = New System.Drawing.Point(246, y + 39)
        Me.lnkForgetPwd.Size = New System.Drawing.Size(70, 20)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkSavePwd, Me.chkAgent, Me.cmdCA, Me.cmdProxy, Me.cmdOk, Me.cmdCancel, Me.lnkForgetPwd})
        Me.AcceptButton = Me.cmdOk
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(340, y + 77)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmPub_Login"
        Me.Text = "登录"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
End Namespace
