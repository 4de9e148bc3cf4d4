Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_LoginProp
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnTest = New MetroFramework.Controls.MetroButton()
        Me.cboProxyType = New Ocx11.MyNoEditCbo()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.palProxy = New MetroFramework.Controls.MetroPanel()
        Me.txtProxyUserPwd = New MetroFramework.Controls.MetroTextBox()
        Me.MetroLabel3 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel4 = New MetroFramework.Controls.MetroLabel()
        Me.txtProxyUserName = New MetroFramework.Controls.MetroTextBox()
        Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel()
        Me.txtProxyPort = New MetroFramework.Controls.MetroTextBox()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.txtProxyIp = New MetroFramework.Controls.MetroTextBox()
        Me.palProxy.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnTest
        '
        Me.btnTest.BackColor = System.Drawing.SystemColors.Control
        Me.btnTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTest.Highlight = True
        Me.btnTest.Location = New System.Drawing.Point(356, 212)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(73, 23)
        Me.btnTest.TabIndex = 17
        Me.btnTest.Tag = "R28231"
        Me.btnTest.Text = "测试"
        Me.btnTest.UseSelectable = True
        '
        'cboProxyType
        '
        Me.cboProxyType.DisplayMember = "text"
        Me.cboProxyType.FormattingEnabled = True
        Me.cboProxyType.ItemData = Nothing
        Me.cboProxyType.ItemHeight = 22
        Me.cboProxyType.Location = New System.Drawing.Point(102, 47)
        Me.cboProxyType.Name = "cboProxyType"
        Me.cboProxyType.Size = New System.Drawing.Size(185, 28)
        Me.cboProxyType.TabIndex = 8
        Me.cboProxyType.UseSelectable = True
        Me.cboProxyType.ValueMember = "item"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(197, 212)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(73, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(102, 212)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(73, 23)
        Me.cmdOk.TabIndex = 4
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseSelectable = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(23, 51)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Tag = "60804"
        Me.Label1.Text = "类型:"
        '
        'palProxy
        '
        Me.palProxy.BackColor = System.Drawing.Color.Transparent
        Me.palProxy.Controls.Add(Me.txtProxyUserPwd)
        Me.palProxy.Controls.Add(Me.MetroLabel3)
        Me.palProxy.Controls.Add(Me.MetroLabel4)
        Me.palProxy.Controls.Add(Me.txtProxyUserName)
        Me.palProxy.Controls.Add(Me.MetroLabel2)
        Me.palProxy.Controls.Add(Me.txtProxyPort)
        Me.palProxy.Controls.Add(Me.MetroLabel1)
        Me.palProxy.Controls.Add(Me.txtProxyIp)
        Me.palProxy.HorizontalScrollbarBarColor = True
        Me.palProxy.HorizontalScrollbarHighlightOnWheel = False
        Me.palProxy.HorizontalScrollbarSize = 10
        Me.palProxy.Location = New System.Drawing.Point(1, 81)
        Me.palProxy.Name = "palProxy"
        Me.palProxy.Size = New System.Drawing.Size(459, 125)
        Me.palProxy.TabIndex = 18
        Me.palProxy.UseCustomBackColor = True
        Me.palProxy.VerticalScrollbarBarColor = True
        Me.palProxy.VerticalScrollbarHighlightOnWheel = False
        Me.palProxy.VerticalScrollbarSize = 10
        '
        'txtProxyUserPwd
        '
        '
        '
        '
        Me.txtProxyUserPwd.CustomButton.Image = Nothing
        Me.txtProxyUserPwd.CustomButton.Location = New System.Drawing.Point(322, 1)
        Me.txtProxyUserPwd.CustomButton.Name = ""
        Me.txtProxyUserPwd.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtProxyUserPwd.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtProxyUserPwd.CustomButton.TabIndex = 1
        Me.txtProxyUserPwd.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtProxyUserPwd.CustomButton.UseSelectable = True
        Me.txtProxyUserPwd.CustomButton.Visible = False
        Me.txtProxyUserPwd.Lines = New String(-1) {}
        Me.txtProxyUserPwd.Location = New System.Drawing.Point(101, 90)
        Me.txtProxyUserPwd.MaxLength = 100
        Me.txtProxyUserPwd.Name = "txtProxyUserPwd"
        Me.txtProxyUserPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtProxyUserPwd.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtProxyUserPwd.SelectedText = ""
        Me.txtProxyUserPwd.SelectionLength = 0
        Me.txtProxyUserPwd.SelectionStart = 0
        Me.txtProxyUserPwd.ShortcutsEnabled = True
        Me.txtProxyUserPwd.Size = New System.Drawing.Size(326, 25)
        Me.txtProxyUserPwd.TabIndex = 24
        Me.txtProxyUserPwd.UseSelectable = True
        Me.txtProxyUserPwd.UseSystemPasswordChar = True
        Me.txtProxyUserPwd.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtProxyUserPwd.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtProxyUserPwd.WordWrap = True
        '
        'MetroLabel3
        '
        Me.MetroLabel3.AutoSize = True
        Me.MetroLabel3.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel3.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel3.Location = New System.Drawing.Point(21, 92)
        Me.MetroLabel3.Name = "MetroLabel3"
        Me.MetroLabel3.Size = New System.Drawing.Size(40, 20)
        Me.MetroLabel3.TabIndex = 23
        Me.MetroLabel3.Tag = "R52405"
        Me.MetroLabel3.Text = "密码:"
        '
        'MetroLabel4
        '
        Me.MetroLabel4.AutoSize = True
        Me.MetroLabel4.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel4.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel4.Location = New System.Drawing.Point(21, 52)
        Me.MetroLabel4.Name = "MetroLabel4"
        Me.MetroLabel4.Size = New System.Drawing.Size(54, 20)
        Me.MetroLabel4.TabIndex = 22
        Me.MetroLabel4.Tag = "R52404"
        Me.MetroLabel4.Text = "用户名:"
        '
        'txtProxyUserName
        '
        '
        '
        '
        Me.txtProxyUserName.CustomButton.Image = Nothing
        Me.txtProxyUserName.CustomButton.Location = New System.Drawing.Point(322, 1)
        Me.txtProxyUserName.CustomButton.Name = ""
        Me.txtProxyUserName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtProxyUserName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtProxyUserName.CustomButton.TabIndex = 1
        Me.txtProxyUserName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtProxyUserName.CustomButton.UseSelectable = True
        Me.txtProxyUserName.CustomButton.Visible = False
        Me.txtProxyUserName.Lines = New String(-1) {}
        Me.txtProxyUserName.Location = New System.Drawing.Point(101, 50)
        Me.txtProxyUserName.MaxLength = 100
        Me.txtProxyUserName.Name = "txtProxyUserName"
        Me.txtProxyUserName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtProxyUserName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtProxyUserName.SelectedText = ""
        Me.txtProxyUserName.SelectionLength = 0
        Me.txtProxyUserName.SelectionStart = 0
        Me.txtProxyUserName.ShortcutsEnabled = True
        Me.txtProxyUserName.Size = New System.Drawing.Size(326, 25)
        Me.txtProxyUserName.TabIndex = 21
        Me.txtProxyUserName.UseSelectable = True
        Me.txtProxyUserName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtProxyUserName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtProxyUserName.WordWrap = True
        '
        'MetroLabel2
        '
        Me.MetroLabel2.AutoSize = True
        Me.MetroLabel2.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel2.Location = New System.Drawing.Point(299, 12)
        Me.MetroLabel2.Name = "MetroLabel2"
        Me.MetroLabel2.Size = New System.Drawing.Size(40, 20)
        Me.MetroLabel2.TabIndex = 20
        Me.MetroLabel2.Tag = "R52408"
        Me.MetroLabel2.Text = "端口:"
        '
        'txtProxyPort
        '
        '
        '
        '
        Me.txtProxyPort.CustomButton.Image = Nothing
        Me.txtProxyPort.CustomButton.Location = New System.Drawing.Point(58, 1)
        Me.txtProxyPort.CustomButton.Name = ""
        Me.txtProxyPort.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtProxyPort.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtProxyPort.CustomButton.TabIndex = 1
        Me.txtProxyPort.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtProxyPort.CustomButton.UseSelectable = True
        Me.txtProxyPort.CustomButton.Visible = False
        Me.txtProxyPort.Lines = New String(-1) {}
        Me.txtProxyPort.Location = New System.Drawing.Point(345, 10)
        Me.txtProxyPort.MaxLength = 8
        Me.txtProxyPort.Name = "txtProxyPort"
        Me.txtProxyPort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtProxyPort.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtProxyPort.SelectedText = ""
        Me.txtProxyPort.SelectionLength = 0
        Me.txtProxyPort.SelectionStart = 0
        Me.txtProxyPort.ShortcutsEnabled = True
        Me.txtProxyPort.Size = New System.Drawing.Size(82, 25)
        Me.txtProxyPort.TabIndex = 19
        Me.txtProxyPort.UseSelectable = True
        Me.txtProxyPort.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtProxyPort.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtProxyPort.WordWrap = True
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel1.Location = New System.Drawing.Point(21, 12)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(54, 20)
        Me.MetroLabel1.TabIndex = 18
        Me.MetroLabel1.Tag = "R52402"
        Me.MetroLabel1.Text = "服务器:"
        '
        'txtProxyIp
        '
        '
        '
        '
        Me.txtProxyIp.CustomButton.Image = Nothing
        Me.txtProxyIp.CustomButton.Location = New System.Drawing.Point(180, 1)
        Me.txtProxyIp.CustomButton.Name = ""
        Me.txtProxyIp.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtProxyIp.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtProxyIp.CustomButton.TabIndex = 1
        Me.txtProxyIp.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtProxyIp.CustomButton.UseSelectable = True
        Me.txtProxyIp.CustomButton.Visible = False
        Me.txtProxyIp.Lines = New String(-1) {}
        Me.txtProxyIp.Location = New System.Drawing.Point(101, 10)
        Me.txtProxyIp.MaxLength = 100
        Me.txtProxyIp.Name = "txtProxyIp"
        Me.txtProxyIp.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtProxyIp.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtProxyIp.SelectedText = ""
        Me.txtProxyIp.SelectionLength = 0
        Me.txtProxyIp.SelectionStart = 0
        Me.txtProxyIp.ShortcutsEnabled = True
        Me.txtProxyIp.Size = New System.Drawing.Size(184, 25)
        Me.txtProxyIp.TabIndex = 17
        Me.txtProxyIp.UseSelectable = True
        Me.txtProxyIp.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtProxyIp.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtProxyIp.WordWrap = True
        '
        'frmPub_LoginProp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 271)
        Me.Controls.Add(Me.palProxy)
        Me.Controls.Add(Me.btnTest)
        Me.Controls.Add(Me.cboProxyType)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmPub_LoginProp"
        Me.Tag = "R52481"
        Me.Text = "设置"
        Me.palProxy.ResumeLayout(False)
        Me.palProxy.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Public WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Public WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents cboProxyType As Ocx11.MyNoEditCbo
    Public WithEvents btnTest As MetroFramework.Controls.MetroButton
    Friend WithEvents palProxy As MetroFramework.Controls.MetroPanel
    Private WithEvents txtProxyUserPwd As MetroFramework.Controls.MetroTextBox
    Public WithEvents MetroLabel3 As MetroFramework.Controls.MetroLabel
    Public WithEvents MetroLabel4 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtProxyUserName As MetroFramework.Controls.MetroTextBox
    Public WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtProxyPort As MetroFramework.Controls.MetroTextBox
    Public WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtProxyIp As MetroFramework.Controls.MetroTextBox
End Class
End Namespace
