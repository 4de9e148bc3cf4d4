Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_NFSRegFolder
    Inherits FenvaVex.BaseDialogForm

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
        Me.components = New System.ComponentModel.Container()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LabUseFor = New MetroFramework.Controls.MetroLabel()
        Me.GroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me.Label9 = New MetroFramework.Controls.MetroLabel()
        Me.txtWinUserPwd = New MetroFramework.Controls.MetroTextBox()
        Me.Label8 = New MetroFramework.Controls.MetroLabel()
        Me.txtWinUser = New MetroFramework.Controls.MetroTextBox()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.TextPort = New MetroFramework.Controls.MetroTextBox()
        Me.TextIp = New MetroFramework.Controls.MetroTextBox()
        Me.cmbServer = New System.Windows.Forms.ComboBox()
        Me.Label5 = New MetroFramework.Controls.MetroLabel()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.GroupBox2 = New Ocx11.MyGroupBox(Me.components)
        Me.CmdFolder = New MetroFramework.Controls.MetroButton()
        Me.TextFolderName = New MetroFramework.Controls.MetroTextBox()
        Me.TextFolderPath = New MetroFramework.Controls.MetroTextBox()
        Me.Label7 = New MetroFramework.Controls.MetroLabel()
        Me.Label6 = New MetroFramework.Controls.MetroLabel()
        Me.ChkDft = New MetroFramework.Controls.MetroCheckBox()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox1.Location = New System.Drawing.Point(1, 30)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(602, 64)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'LabUseFor
        '
        Me.LabUseFor.AutoSize = True
        Me.LabUseFor.BackColor = System.Drawing.SystemColors.Window
        Me.LabUseFor.Location = New System.Drawing.Point(4, 52)
        Me.LabUseFor.Name = "LabUseFor"
        Me.LabUseFor.Size = New System.Drawing.Size(331, 20)
        Me.LabUseFor.TabIndex = 1
        Me.LabUseFor.Text = "系统网盘目录用于存储表单上的图片文件和附件文件"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtWinUserPwd)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtWinUser)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TextPort)
        Me.GroupBox1.Controls.Add(Me.TextIp)
        Me.GroupBox1.Controls.Add(Me.cmbServer)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(13, 114)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(580, 245)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "49201"
        Me.GroupBox1.Text = "网盘服务器"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label9.Location = New System.Drawing.Point(137, 121)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(323, 17)
        Me.Label9.TabIndex = 11
        Me.Label9.Tag = "49227"
        Me.Label9.Text = "(如果网盘服务器有多个 IP 地址，可以写多个，用空格分开)"
        '
        'txtWinUserPwd
        '
        '
        '
        '
        Me.txtWinUserPwd.CustomButton.Image = Nothing
        Me.txtWinUserPwd.CustomButton.Location = New System.Drawing.Point(149, 1)
        Me.txtWinUserPwd.CustomButton.Name = ""
        Me.txtWinUserPwd.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtWinUserPwd.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtWinUserPwd.CustomButton.TabIndex = 1
        Me.txtWinUserPwd.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtWinUserPwd.CustomButton.UseSelectable = True
        Me.txtWinUserPwd.CustomButton.Visible = False
        Me.txtWinUserPwd.Lines = New String(-1) {}
        Me.txtWinUserPwd.Location = New System.Drawing.Point(158, 207)
        Me.txtWinUserPwd.MaxLength = 50
        Me.txtWinUserPwd.Name = "txtWinUserPwd"
        Me.txtWinUserPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtWinUserPwd.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtWinUserPwd.SelectedText = ""
        Me.txtWinUserPwd.SelectionLength = 0
        Me.txtWinUserPwd.SelectionStart = 0
        Me.txtWinUserPwd.ShortcutsEnabled = True
        Me.txtWinUserPwd.Size = New System.Drawing.Size(173, 25)
        Me.txtWinUserPwd.TabIndex = 10
        Me.txtWinUserPwd.UseSelectable = True
        Me.txtWinUserPwd.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtWinUserPwd.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(31, 209)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 20)
        Me.Label8.TabIndex = 9
        Me.Label8.Tag = "49226"
        Me.Label8.Text = "密码:"
        '
        'txtWinUser
        '
        '
        '
        '
        Me.txtWinUser.CustomButton.Image = Nothing
        Me.txtWinUser.CustomButton.Location = New System.Drawing.Point(149, 1)
        Me.txtWinUser.CustomButton.Name = ""
        Me.txtWinUser.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtWinUser.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtWinUser.CustomButton.TabIndex = 1
        Me.txtWinUser.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtWinUser.CustomButton.UseSelectable = True
        Me.txtWinUser.CustomButton.Visible = False
        Me.txtWinUser.Lines = New String(-1) {}
        Me.txtWinUser.Location = New System.Drawing.Point(158, 176)
        Me.txtWinUser.MaxLength = 50
        Me.txtWinUser.Name = "txtWinUser"
        Me.txtWinUser.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtWinUser.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtWinUser.SelectedText = ""
        Me.txtWinUser.SelectionLength = 0
        Me.txtWinUser.SelectionStart = 0
        Me.txtWinUser.ShortcutsEnabled = True
        Me.txtWinUser.Size = New System.Drawing.Size(173, 25)
        Me.txtWinUser.TabIndex = 8
        Me.txtWinUser.UseSelectable = True
        Me.txtWinUser.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtWinUser.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 178)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 7
        Me.Label1.Tag = "49225"
        Me.Label1.Text = "Windows 用户名:"
        '
        'TextPort
        '
        '
        '
        '
        Me.TextPort.CustomButton.Image = Nothing
        Me.TextPort.CustomButton.Location = New System.Drawing.Point(170, 1)
        Me.TextPort.CustomButton.Name = ""
        Me.TextPort.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.TextPort.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.TextPort.CustomButton.TabIndex = 1
        Me.TextPort.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.TextPort.CustomButton.UseSelectable = True
        Me.TextPort.CustomButton.Visible = False
        Me.TextPort.Lines = New String(-1) {}
        Me.TextPort.Location = New System.Drawing.Point(137, 144)
        Me.TextPort.MaxLength = 10
        Me.TextPort.Name = "TextPort"
        Me.TextPort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TextPort.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.TextPort.SelectedText = ""
        Me.TextPort.SelectionLength = 0
        Me.TextPort.SelectionStart = 0
        Me.TextPort.ShortcutsEnabled = True
        Me.TextPort.Size = New System.Drawing.Size(194, 25)
        Me.TextPort.TabIndex = 6
        Me.TextPort.UseSelectable = True
        Me.TextPort.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.TextPort.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'TextIp
        '
        '
        '
        '
        Me.TextIp.CustomButton.Image = Nothing
        Me.TextIp.CustomButton.Location = New System.Drawing.Point(406, 1)
        Me.TextIp.CustomButton.Name = ""
        Me.TextIp.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.TextIp.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.TextIp.CustomButton.TabIndex = 1
        Me.TextIp.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.TextIp.CustomButton.UseSelectable = True
        Me.TextIp.CustomButton.Visible = False
        Me.TextIp.Lines = New String(-1) {}
        Me.TextIp.Location = New System.Drawing.Point(137, 92)
        Me.TextIp.MaxLength = 100
        Me.TextIp.Name = "TextIp"
        Me.TextIp.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TextIp.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.TextIp.SelectedText = ""
        Me.TextIp.SelectionLength = 0
        Me.TextIp.SelectionStart = 0
        Me.TextIp.ShortcutsEnabled = True
        Me.TextIp.Size = New System.Drawing.Size(430, 25)
        Me.TextIp.TabIndex = 5
        Me.TextIp.UseSelectable = True
        Me.TextIp.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.TextIp.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmbServer
        '
        Me.cmbServer.FormattingEnabled = True
        Me.cmbServer.Location = New System.Drawing.Point(137, 58)
        Me.cmbServer.MaxLength = 50
        Me.cmbServer.Name = "cmbServer"
        Me.cmbServer.Size = New System.Drawing.Size(194, 28)
        Me.cmbServer.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 20)
        Me.Label5.TabIndex = 3
        Me.Label5.Tag = "49205"
        Me.Label5.Text = "端口号:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(31, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(87, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Tag = "49204"
        Me.Label4.Text = "IP地址/域名:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 20)
        Me.Label3.TabIndex = 1
        Me.Label3.Tag = "49203"
        Me.Label3.Text = "服务器别名:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label2.Location = New System.Drawing.Point(31, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(512, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Tag = "49202"
        Me.Label2.Text = "网盘服务器是一台计算机，用于实际存储网盘硬盘中的文件，要求在此机上已经安装网盘服务。"
        Me.Label2.WrapToLine = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.CmdFolder)
        Me.GroupBox2.Controls.Add(Me.TextFolderName)
        Me.GroupBox2.Controls.Add(Me.TextFolderPath)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(13, 365)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(580, 98)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "49206"
        Me.GroupBox2.Text = "网盘根目录"
        '
        'CmdFolder
        '
        Me.CmdFolder.Location = New System.Drawing.Point(532, 29)
        Me.CmdFolder.Name = "CmdFolder"
        Me.CmdFolder.Size = New System.Drawing.Size(35, 25)
        Me.CmdFolder.TabIndex = 4
        Me.CmdFolder.Text = "..."
        Me.CmdFolder.UseSelectable = True
        '
        'TextFolderName
        '
        '
        '
        '
        Me.TextFolderName.CustomButton.Image = Nothing
        Me.TextFolderName.CustomButton.Location = New System.Drawing.Point(170, 1)
        Me.TextFolderName.CustomButton.Name = ""
        Me.TextFolderName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.TextFolderName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.TextFolderName.CustomButton.TabIndex = 1
        Me.TextFolderName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.TextFolderName.CustomButton.UseSelectable = True
        Me.TextFolderName.CustomButton.Visible = False
        Me.TextFolderName.Lines = New String(-1) {}
        Me.TextFolderName.Location = New System.Drawing.Point(137, 61)
        Me.TextFolderName.MaxLength = 32767
        Me.TextFolderName.Name = "TextFolderName"
        Me.TextFolderName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TextFolderName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.TextFolderName.SelectedText = ""
        Me.TextFolderName.SelectionLength = 0
        Me.TextFolderName.SelectionStart = 0
        Me.TextFolderName.ShortcutsEnabled = True
        Me.TextFolderName.Size = New System.Drawing.Size(194, 25)
        Me.TextFolderName.TabIndex = 3
        Me.TextFolderName.UseSelectable = True
        Me.TextFolderName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.TextFolderName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'TextFolderPath
        '
        Me.TextFolderPath.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.TextFolderPath.CustomButton.Image = Nothing
        Me.TextFolderPath.CustomButton.Location = New System.Drawing.Point(365, 1)
        Me.TextFolderPath.CustomButton.Name = ""
        Me.TextFolderPath.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.TextFolderPath.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.TextFolderPath.CustomButton.TabIndex = 1
        Me.TextFolderPath.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.TextFolderPath.CustomButton.UseSelectable = True
        Me.TextFolderPath.CustomButton.Visible = False
        Me.TextFolderPath.Lines = New String(-1) {}
        Me.TextFolderPath.Location = New System.Drawing.Point(137, 29)
        Me.TextFolderPath.MaxLength = 32767
        Me.TextFolderPath.Name = "TextFolderPath"
        Me.TextFolderPath.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.TextFolderPath.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.TextFolderPath.SelectedText = ""
        Me.TextFolderPath.SelectionLength = 0
        Me.TextFolderPath.SelectionStart = 0
        Me.TextFolderPath.ShortcutsEnabled = True
        Me.TextFolderPath.Size = New System.Drawing.Size(389, 25)
        Me.TextFolderPath.TabIndex = 2
        Me.TextFolderPath.UseSelectable = True
        Me.TextFolderPath.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.TextFolderPath.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(31, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 20)
        Me.Label7.TabIndex = 1
        Me.Label7.Tag = "49208"
        Me.Label7.Text = "根目录名称:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(31, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 20)
        Me.Label6.TabIndex = 0
        Me.Label6.Tag = "49207"
        Me.Label6.Text = "根目录路径:"
        '
        'ChkDft
        '
        Me.ChkDft.AutoSize = True
        Me.ChkDft.Location = New System.Drawing.Point(13, 469)
        Me.ChkDft.Name = "ChkDft"
        Me.ChkDft.Size = New System.Drawing.Size(300, 17)
        Me.ChkDft.TabIndex = 4
        Me.ChkDft.Tag = "49209"
        Me.ChkDft.Text = "设置当前默认目录，之前的默认目录将成为历史目录"
        Me.ChkDft.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(437, 483)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 5
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(518, 483)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'frmAdm_NFSRegFolder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 525)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.ChkDft)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LabUseFor)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "frmAdm_NFSRegFolder"
        Me.Padding = New System.Windows.Forms.Padding(1, 30, 1, 1)
        Me.Resizable = False
        Me.Tag = "49200"
        Me.Text = "注册网盘根目录"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabUseFor As MetroFramework.Controls.MetroLabel
    Friend WithEvents GroupBox1 As Ocx11.MyGroupBox
    Friend WithEvents TextPort As MetroFramework.Controls.MetroTextBox
    Friend WithEvents TextIp As MetroFramework.Controls.MetroTextBox
    Friend WithEvents cmbServer As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Friend WithEvents GroupBox2 As Ocx11.MyGroupBox
    Friend WithEvents CmdFolder As MetroFramework.Controls.MetroButton
    Friend WithEvents TextFolderName As MetroFramework.Controls.MetroTextBox
    Friend WithEvents TextFolderPath As MetroFramework.Controls.MetroTextBox
    Friend WithEvents Label7 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label6 As MetroFramework.Controls.MetroLabel
    Friend WithEvents ChkDft As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Friend WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents txtWinUserPwd As MetroFramework.Controls.MetroTextBox
    Friend WithEvents Label8 As MetroFramework.Controls.MetroLabel
    Friend WithEvents txtWinUser As MetroFramework.Controls.MetroTextBox
    Friend WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label9 As MetroFramework.Controls.MetroLabel
End Class
End Namespace
