Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_StoreLogin
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Public WithEvents cmdRegist As MetroFramework.Controls.MetroButton
    Public WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Public WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Public WithEvents Label1 As MetroFramework.Controls.MetroLabel
    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtPwd = New MetroFramework.Controls.MetroTextBox()
        Me.txtUserName = New MetroFramework.Controls.MetroTextBox()
        Me.cmdRegist = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.SuspendLayout()
        '
        'txtPwd
        '
        '
        '
        '
        Me.txtPwd.CustomButton.Image = Nothing
        Me.txtPwd.CustomButton.Location = New System.Drawing.Point(172, 1)
        Me.txtPwd.CustomButton.Name = ""
        Me.txtPwd.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtPwd.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtPwd.CustomButton.TabIndex = 1
        Me.txtPwd.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtPwd.CustomButton.UseSelectable = True
        Me.txtPwd.CustomButton.Visible = False
        Me.txtPwd.Lines = New String(-1) {}
        Me.txtPwd.Location = New System.Drawing.Point(139, 84)
        Me.txtPwd.MaxLength = 32767
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtPwd.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPwd.SelectedText = ""
        Me.txtPwd.SelectionLength = 0
        Me.txtPwd.SelectionStart = 0
        Me.txtPwd.ShortcutsEnabled = True
        Me.txtPwd.Size = New System.Drawing.Size(196, 25)
        Me.txtPwd.TabIndex = 5
        Me.txtPwd.UseSelectable = True
        Me.txtPwd.UseSystemPasswordChar = True
        Me.txtPwd.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtPwd.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtUserName
        '
        '
        '
        '
        Me.txtUserName.CustomButton.Image = Nothing
        Me.txtUserName.CustomButton.Location = New System.Drawing.Point(172, 1)
        Me.txtUserName.CustomButton.Name = ""
        Me.txtUserName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtUserName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtUserName.CustomButton.TabIndex = 1
        Me.txtUserName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtUserName.CustomButton.UseSelectable = True
        Me.txtUserName.CustomButton.Visible = False
        Me.txtUserName.Lines = New String(-1) {}
        Me.txtUserName.Location = New System.Drawing.Point(139, 51)
        Me.txtUserName.MaxLength = 32767
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUserName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUserName.SelectedText = ""
        Me.txtUserName.SelectionLength = 0
        Me.txtUserName.SelectionStart = 0
        Me.txtUserName.ShortcutsEnabled = True
        Me.txtUserName.Size = New System.Drawing.Size(196, 25)
        Me.txtUserName.TabIndex = 3
        Me.txtUserName.UseSelectable = True
        Me.txtUserName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtUserName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdRegist
        '
        Me.cmdRegist.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRegist.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRegist.Location = New System.Drawing.Point(227, 115)
        Me.cmdRegist.Name = "cmdRegist"
        Me.cmdRegist.Size = New System.Drawing.Size(92, 25)
        Me.cmdRegist.TabIndex = 1
        Me.cmdRegist.Tag = "R61903"
        Me.cmdRegist.Text = "注册新用户"
        Me.cmdRegist.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Location = New System.Drawing.Point(139, 115)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(73, 25)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseSelectable = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(23, 79)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Tag = "R61902"
        Me.Label2.Text = "勤哲商店密码:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(23, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Tag = "R61901"
        Me.Label1.Text = "勤哲商店用户名:"
        '
        'frmPub_StoreLogin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(357, 170)
        Me.Controls.Add(Me.txtPwd)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.cmdRegist)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpButton = False
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(184, 250)
        Me.Name = "frmPub_StoreLogin"
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.Tag = "R61900"
        Me.Text = "勤哲商店登录"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents txtPwd As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtUserName As MetroFramework.Controls.MetroTextBox
End Class
End Namespace
