Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_ResetPwd
    Inherits BaseDialogForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.tbVerCode = New MetroFramework.Controls.MetroTextBox()
        Me.tbNewPwd = New MetroFramework.Controls.MetroTextBox()
        Me.tbRepPwd = New MetroFramework.Controls.MetroTextBox()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.btnSendVerCode = New MetroFramework.Controls.MetroButton()
        Me.btnChangePwd = New MetroFramework.Controls.MetroButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(50, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "60601"
        Me.Label1.Text = "验证码："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(50, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Tag = "60602"
        Me.Label2.Text = "新密码："
        '
        'tbVerCode
        '
        '
        '
        '
        Me.tbVerCode.CustomButton.Image = Nothing
        Me.tbVerCode.CustomButton.Location = New System.Drawing.Point(76, 1)
        Me.tbVerCode.CustomButton.Name = ""
        Me.tbVerCode.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.tbVerCode.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.tbVerCode.CustomButton.TabIndex = 1
        Me.tbVerCode.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.tbVerCode.CustomButton.UseSelectable = True
        Me.tbVerCode.CustomButton.Visible = False
        Me.tbVerCode.Lines = New String(-1) {}
        Me.tbVerCode.Location = New System.Drawing.Point(121, 53)
        Me.tbVerCode.MaxLength = 32767
        Me.tbVerCode.Name = "tbVerCode"
        Me.tbVerCode.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.tbVerCode.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tbVerCode.SelectedText = ""
        Me.tbVerCode.SelectionLength = 0
        Me.tbVerCode.SelectionStart = 0
        Me.tbVerCode.ShortcutsEnabled = True
        Me.tbVerCode.Size = New System.Drawing.Size(100, 25)
        Me.tbVerCode.TabIndex = 2
        Me.tbVerCode.UseSelectable = True
        Me.tbVerCode.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.tbVerCode.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'tbNewPwd
        '
        '
        '
        '
        Me.tbNewPwd.CustomButton.Image = Nothing
        Me.tbNewPwd.CustomButton.Location = New System.Drawing.Point(76, 1)
        Me.tbNewPwd.CustomButton.Name = ""
        Me.tbNewPwd.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.tbNewPwd.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.tbNewPwd.CustomButton.TabIndex = 1
        Me.tbNewPwd.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.tbNewPwd.CustomButton.UseSelectable = True
        Me.tbNewPwd.CustomButton.Visible = False
        Me.tbNewPwd.Lines = New String(-1) {}
        Me.tbNewPwd.Location = New System.Drawing.Point(121, 87)
        Me.tbNewPwd.MaxLength = 32767
        Me.tbNewPwd.Name = "tbNewPwd"
        Me.tbNewPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbNewPwd.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tbNewPwd.SelectedText = ""
        Me.tbNewPwd.SelectionLength = 0
        Me.tbNewPwd.SelectionStart = 0
        Me.tbNewPwd.ShortcutsEnabled = True
        Me.tbNewPwd.Size = New System.Drawing.Size(100, 25)
        Me.tbNewPwd.TabIndex = 3
        Me.tbNewPwd.UseSelectable = True
        Me.tbNewPwd.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.tbNewPwd.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'tbRepPwd
        '
        '
        '
        '
        Me.tbRepPwd.CustomButton.Image = Nothing
        Me.tbRepPwd.CustomButton.Location = New System.Drawing.Point(76, 1)
        Me.tbRepPwd.CustomButton.Name = ""
        Me.tbRepPwd.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.tbRepPwd.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.tbRepPwd.CustomButton.TabIndex = 1
        Me.tbRepPwd.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.tbRepPwd.CustomButton.UseSelectable = True
        Me.tbRepPwd.CustomButton.Visible = False
        Me.tbRepPwd.Lines = New String(-1) {}
        Me.tbRepPwd.Location = New System.Drawing.Point(121, 123)
        Me.tbRepPwd.MaxLength = 32767
        Me.tbRepPwd.Name = "tbRepPwd"
        Me.tbRepPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbRepPwd.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.tbRepPwd.SelectedText = ""
        Me.tbRepPwd.SelectionLength = 0
        Me.tbRepPwd.SelectionStart = 0
        Me.tbRepPwd.ShortcutsEnabled = True
        Me.tbRepPwd.Size = New System.Drawing.Size(100, 25)
        Me.tbRepPwd.TabIndex = 4
        Me.tbRepPwd.UseSelectable = True
        Me.tbRepPwd.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.tbRepPwd.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(26, 125)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(93, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Tag = "60603"
        Me.Label3.Text = "重复新密码："
        '
        'btnSendVerCode
        '
        Me.btnSendVerCode.Location = New System.Drawing.Point(227, 53)
        Me.btnSendVerCode.Name = "btnSendVerCode"
        Me.btnSendVerCode.Size = New System.Drawing.Size(101, 25)
        Me.btnSendVerCode.TabIndex = 6
        Me.btnSendVerCode.Tag = "60604"
        Me.btnSendVerCode.Text = "发送验证码"
        Me.btnSendVerCode.UseSelectable = True
        '
        'btnChangePwd
        '
        Me.btnChangePwd.Location = New System.Drawing.Point(227, 123)
        Me.btnChangePwd.Name = "btnChangePwd"
        Me.btnChangePwd.Size = New System.Drawing.Size(101, 25)
        Me.btnChangePwd.TabIndex = 7
        Me.btnChangePwd.Tag = "60606"
        Me.btnChangePwd.Text = "修改密码"
        Me.btnChangePwd.UseSelectable = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'frmPub_ResetPwd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(369, 204)
        Me.Controls.Add(Me.btnChangePwd)
        Me.Controls.Add(Me.btnSendVerCode)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tbRepPwd)
        Me.Controls.Add(Me.tbNewPwd)
        Me.Controls.Add(Me.tbVerCode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPub_ResetPwd"
        Me.Resizable = False
        Me.Tag = "60600"
        Me.Text = "重置密码"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Friend WithEvents tbVerCode As MetroFramework.Controls.MetroTextBox
    Friend WithEvents tbNewPwd As MetroFramework.Controls.MetroTextBox
    Friend WithEvents tbRepPwd As MetroFramework.Controls.MetroTextBox
    Friend WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Friend WithEvents btnSendVerCode As MetroFramework.Controls.MetroButton
    Friend WithEvents btnChangePwd As MetroFramework.Controls.MetroButton
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
End Namespace
