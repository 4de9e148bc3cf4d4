Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmConnDomain
#Region "Windows Form 设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	
	'Form 重写 Dispose，以清理组件列表。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer
    Private WithEvents txtDomainServer As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtAdminPassword As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtAdminName As MetroFramework.Controls.MetroTextBox
    Private WithEvents lblAdminName As MetroFramework.Controls.MetroLabel
    Private WithEvents lblAdminPassword As MetroFramework.Controls.MetroLabel
    Private WithEvents Frame2 As Ocx11.MyGroupBox
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOK As MetroFramework.Controls.MetroButton
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改此过程。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnDomain))
        Me.txtDomainServer = New MetroFramework.Controls.MetroTextBox
        Me.Frame2 = New Ocx11.MyGroupBox(Me.components)
        Me.txtAdminPassword = New MetroFramework.Controls.MetroTextBox
        Me.txtAdminName = New MetroFramework.Controls.MetroTextBox
        Me.lblAdminName = New MetroFramework.Controls.MetroLabel
        Me.lblAdminPassword = New MetroFramework.Controls.MetroLabel
        Me.cmdCancel = New MetroFramework.Controls.MetroButton
        Me.cmdOK = New MetroFramework.Controls.MetroButton
        Me.Label2 = New MetroFramework.Controls.MetroLabel
        Me.Label1 = New MetroFramework.Controls.MetroLabel
        Me.txtDomainName = New MetroFramework.Controls.MetroTextBox
        Me.Label3 = New MetroFramework.Controls.MetroLabel
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDomainServer
        '
        '
        '
        '
        Me.txtDomainServer.CustomButton.Image = Nothing
        Me.txtDomainServer.CustomButton.Location = New System.Drawing.Point(248, 1)
        Me.txtDomainServer.CustomButton.Name = ""
        Me.txtDomainServer.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDomainServer.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDomainServer.CustomButton.TabIndex = 1
        Me.txtDomainServer.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDomainServer.CustomButton.UseSelectable = True
        Me.txtDomainServer.CustomButton.Visible = False
        Me.txtDomainServer.Lines = New String(-1) {}
        Me.txtDomainServer.Location = New System.Drawing.Point(106, 80)
        Me.txtDomainServer.MaxLength = 50
        Me.txtDomainServer.Name = "txtDomainServer"
        Me.txtDomainServer.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDomainServer.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDomainServer.SelectedText = ""
        Me.txtDomainServer.SelectionLength = 0
        Me.txtDomainServer.SelectionStart = 0
        Me.txtDomainServer.ShortcutsEnabled = True
        Me.txtDomainServer.Size = New System.Drawing.Size(272, 25)
        Me.txtDomainServer.TabIndex = 3
        Me.txtDomainServer.UseSelectable = True
        Me.txtDomainServer.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDomainServer.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me.txtAdminPassword)
        Me.Frame2.Controls.Add(Me.txtAdminName)
        Me.Frame2.Controls.Add(Me.lblAdminName)
        Me.Frame2.Controls.Add(Me.lblAdminPassword)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(21, 141)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(373, 100)
        Me.Frame2.TabIndex = 5
        Me.Frame2.TabStop = False
        Me.Frame2.Tag = "20403"
        Me.Frame2.Text = "使用拥有域管理员权限的账户进行连接 "
        '
        'txtAdminPassword
        '
        '
        '
        '
        Me.txtAdminPassword.CustomButton.Image = Nothing
        Me.txtAdminPassword.CustomButton.Location = New System.Drawing.Point(224, 1)
        Me.txtAdminPassword.CustomButton.Name = ""
        Me.txtAdminPassword.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtAdminPassword.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtAdminPassword.CustomButton.TabIndex = 1
        Me.txtAdminPassword.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtAdminPassword.CustomButton.UseSelectable = True
        Me.txtAdminPassword.CustomButton.Visible = False
        Me.txtAdminPassword.Lines = New String(-1) {}
        Me.txtAdminPassword.Location = New System.Drawing.Point(110, 60)
        Me.txtAdminPassword.MaxLength = 32767
        Me.txtAdminPassword.Name = "txtAdminPassword"
        Me.txtAdminPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAdminPassword.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAdminPassword.SelectedText = ""
        Me.txtAdminPassword.SelectionLength = 0
        Me.txtAdminPassword.SelectionStart = 0
        Me.txtAdminPassword.ShortcutsEnabled = True
        Me.txtAdminPassword.Size = New System.Drawing.Size(248, 25)
        Me.txtAdminPassword.TabIndex = 8
        Me.txtAdminPassword.UseSelectable = True
        Me.txtAdminPassword.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtAdminPassword.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtAdminName
        '
        '
        '
        '
        Me.txtAdminName.CustomButton.Image = Nothing
        Me.txtAdminName.CustomButton.Location = New System.Drawing.Point(224, 1)
        Me.txtAdminName.CustomButton.Name = ""
        Me.txtAdminName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtAdminName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtAdminName.CustomButton.TabIndex = 1
        Me.txtAdminName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtAdminName.CustomButton.UseSelectable = True
        Me.txtAdminName.CustomButton.Visible = False
        Me.txtAdminName.Lines = New String() {"Administrator"}
        Me.txtAdminName.Location = New System.Drawing.Point(110, 29)
        Me.txtAdminName.MaxLength = 32767
        Me.txtAdminName.Name = "txtAdminName"
        Me.txtAdminName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtAdminName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAdminName.SelectedText = ""
        Me.txtAdminName.SelectionLength = 0
        Me.txtAdminName.SelectionStart = 0
        Me.txtAdminName.ShortcutsEnabled = True
        Me.txtAdminName.Size = New System.Drawing.Size(248, 25)
        Me.txtAdminName.TabIndex = 6
        Me.txtAdminName.Text = "Administrator"
        Me.txtAdminName.UseSelectable = True
        Me.txtAdminName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtAdminName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblAdminName
        '
        Me.lblAdminName.AutoSize = True
        Me.lblAdminName.BackColor = System.Drawing.Color.Transparent
        Me.lblAdminName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdminName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdminName.Location = New System.Drawing.Point(12, 29)
        Me.lblAdminName.Name = "lblAdminName"
        Me.lblAdminName.Size = New System.Drawing.Size(85, 20)
        Me.lblAdminName.TabIndex = 5
        Me.lblAdminName.Tag = "20404"
        Me.lblAdminName.Text = "Use&r Name:"
        '
        'lblAdminPassword
        '
        Me.lblAdminPassword.AutoSize = True
        Me.lblAdminPassword.BackColor = System.Drawing.Color.Transparent
        Me.lblAdminPassword.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAdminPassword.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAdminPassword.Location = New System.Drawing.Point(13, 53)
        Me.lblAdminPassword.Name = "lblAdminPassword"
        Me.lblAdminPassword.Size = New System.Drawing.Size(75, 20)
        Me.lblAdminPassword.TabIndex = 7
        Me.lblAdminPassword.Tag = "20405"
        Me.lblAdminPassword.Text = "Pass&word:"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(314, 247)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Highlight = True
        Me.cmdOK.Location = New System.Drawing.Point(227, 247)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Tag = "1"
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseSelectable = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(106, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(246, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Tag = "20409"
        Me.Label2.Text = "注意：此处输入域服务器IP或者机器名"
        Me.Label2.UseCustomForeColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(22, 79)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Tag = "20410"
        Me.Label1.Text = "Server:"
        '
        'txtDomainName
        '
        '
        '
        '
        Me.txtDomainName.CustomButton.Image = Nothing
        Me.txtDomainName.CustomButton.Location = New System.Drawing.Point(248, 1)
        Me.txtDomainName.CustomButton.Name = ""
        Me.txtDomainName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDomainName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDomainName.CustomButton.TabIndex = 1
        Me.txtDomainName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDomainName.CustomButton.UseSelectable = True
        Me.txtDomainName.CustomButton.Visible = False
        Me.txtDomainName.Lines = New String(-1) {}
        Me.txtDomainName.Location = New System.Drawing.Point(106, 49)
        Me.txtDomainName.MaxLength = 50
        Me.txtDomainName.Name = "txtDomainName"
        Me.txtDomainName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDomainName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDomainName.SelectedText = ""
        Me.txtDomainName.SelectionLength = 0
        Me.txtDomainName.SelectionStart = 0
        Me.txtDomainName.ShortcutsEnabled = True
        Me.txtDomainName.Size = New System.Drawing.Size(272, 25)
        Me.txtDomainName.TabIndex = 1
        Me.txtDomainName.UseSelectable = True
        Me.txtDomainName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDomainName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(23, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Tag = "20402"
        Me.Label3.Text = "域名:"
        '
        'frmConnDomain
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(417, 290)
        Me.Controls.Add(Me.txtDomainName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDomainServer)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmConnDomain"
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.Tag = "20401"
        Me.Text = "Connect To Domain"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents txtDomainName As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
#End Region 
End Class
End Namespace
