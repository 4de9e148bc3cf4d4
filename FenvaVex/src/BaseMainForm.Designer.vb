Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseMainForm
#Region "Windows 窗体设计器生成的代码 "
    ' 窗体重写 dispose 以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    ' Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
    ' 注意: 以下过程是 Windows 窗体设计器所必需的
    ' 可以使用 Windows 窗体设计器修改它。
    ' 不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaseMainForm))
		Me.status = New System.Windows.Forms.StatusStrip()
		Me.lblLogin = New System.Windows.Forms.ToolStripStatusLabel()
		Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
		Me.lblIm = New System.Windows.Forms.ToolStripStatusLabel()
		Me.tabMain = New MetroFramework.Controls.MetroTabControl()
		Me.mnuMain = New System.Windows.Forms.MenuStrip()
		Me.Help = New System.Windows.Forms.ToolStripMenuItem()
		Me.Setting = New System.Windows.Forms.ToolStripMenuItem()
		Me.ChangeApp = New System.Windows.Forms.ToolStripMenuItem()
		Me.Relogin = New System.Windows.Forms.ToolStripMenuItem()
		Me.Logout = New System.Windows.Forms.ToolStripMenuItem()
		Me.picTop = New System.Windows.Forms.PictureBox()
		Me.lblTitle = New System.Windows.Forms.Label()
		Me.pnlTop = New MetroFramework.Controls.MetroPanel()
		Me.status.SuspendLayout()
		Me.mnuMain.SuspendLayout()
		CType(Me.picTop, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlTop.SuspendLayout()
		Me.SuspendLayout()
		'
		'status
		'
		Me.status.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblLogin, Me.lblStatus, Me.lblIm})
		Me.status.Location = New System.Drawing.Point(0, 411)
		Me.status.Name = "status"
		Me.status.Size = New System.Drawing.Size(789, 26)
		Me.status.SizingGrip = False
		Me.status.TabIndex = 0
		Me.status.TabStop = True
		'
		'lblLogin
		'
		Me.lblLogin.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
		Me.lblLogin.Name = "lblLogin"
		Me.lblLogin.Size = New System.Drawing.Size(216, 21)
		Me.lblLogin.Text = "欢迎使用勤哲EXCEL服务器，请登录！"
		Me.lblLogin.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblStatus
		'
		Me.lblStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
		Me.lblStatus.Name = "lblStatus"
		Me.lblStatus.Size = New System.Drawing.Size(558, 21)
		Me.lblStatus.Spring = True
		Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblIm
		'
		Me.lblIm.Image = CType(resources.GetObject("lblIm.Image"), System.Drawing.Image)
		Me.lblIm.Name = "lblIm"
		Me.lblIm.Size = New System.Drawing.Size(40, 21)
		Me.lblIm.Text = "IM"
		Me.lblIm.Visible = False
		'
		'tabMain
		'
		Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tabMain.ItemSize = New System.Drawing.Size(77, 30)
		Me.tabMain.Location = New System.Drawing.Point(0, 91)
		Me.tabMain.Name = "tabMain"
		Me.tabMain.ShowToolTips = True
		Me.tabMain.Size = New System.Drawing.Size(789, 320)
		Me.tabMain.TabIndex = 5
		Me.tabMain.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		Me.tabMain.UseSelectable = True
		'
		'mnuMain
		'
		Me.mnuMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.mnuMain.BackColor = System.Drawing.Color.Transparent
		Me.mnuMain.Dock = System.Windows.Forms.DockStyle.None
		Me.mnuMain.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Setting, Me.ChangeApp, Me.Relogin, Me.Logout, Me.Help})
		Me.mnuMain.Location = New System.Drawing.Point(320, 5)
		Me.mnuMain.Name = "mnuMain"
		Me.mnuMain.ShowItemToolTips = True
		Me.mnuMain.Size = New System.Drawing.Size(460, 25)
		Me.mnuMain.TabIndex = 4
		'
		'Help
		'
		Me.Help.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.Help.ForeColor = System.Drawing.Color.Blue
		Me.Help.Image = CType(resources.GetObject("Help.Image"), System.Drawing.Image)
		Me.Help.Name = "Help"
		Me.Help.Size = New System.Drawing.Size(60, 21)
		Me.Help.Tag = "58518"
		Me.Help.Text = "帮助"
		'
		'Setting
		'
		Me.Setting.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.Setting.ForeColor = System.Drawing.Color.Blue
		Me.Setting.Image = CType(resources.GetObject("Setting.Image"), System.Drawing.Image)
		Me.Setting.Name = "Setting"
		Me.Setting.Size = New System.Drawing.Size(84, 21)
		Me.Setting.Tag = "58517"
		Me.Setting.Text = "个人设置"
		'
		'ChangeApp
		'
		Me.ChangeApp.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.ChangeApp.ForeColor = System.Drawing.Color.Blue
		Me.ChangeApp.Image = CType(resources.GetObject("ChangeApp.Image"), System.Drawing.Image)
		Me.ChangeApp.Name = "ChangeApp"
		Me.ChangeApp.Size = New System.Drawing.Size(84, 21)
		Me.ChangeApp.Tag = "58535"
		Me.ChangeApp.Text = "切换应用"
		'
		'Relogin
		'
		Me.Relogin.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.Relogin.ForeColor = System.Drawing.Color.Blue
		Me.Relogin.Image = CType(resources.GetObject("Relogin.Image"), System.Drawing.Image)
		Me.Relogin.Name = "Relogin"
		Me.Relogin.Size = New System.Drawing.Size(72, 21)
		Me.Relogin.Tag = "58516"
		Me.Relogin.Text = "重登陆"
		'
		'Logout
		'
		Me.Logout.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.Logout.ForeColor = System.Drawing.Color.Blue
		Me.Logout.Image = CType(resources.GetObject("Logout.Image"), System.Drawing.Image)
		Me.Logout.Name = "Logout"
		Me.Logout.Size = New System.Drawing.Size(60, 21)
		Me.Logout.Tag = "58515"
		Me.Logout.Text = "退出"
		'
		'picTop
		'
		Me.picTop.Dock = System.Windows.Forms.DockStyle.Top
		Me.picTop.Location = New System.Drawing.Point(0, 0)
		Me.picTop.Name = "picTop"
		Me.picTop.Size = New System.Drawing.Size(789, 61)
		Me.picTop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.picTop.TabIndex = 6
		Me.picTop.TabStop = False
		'
		'lblTitle
		'
		Me.lblTitle.AutoSize = True
		Me.lblTitle.BackColor = System.Drawing.Color.Transparent
		Me.lblTitle.Font = New System.Drawing.Font("STXinwei", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.lblTitle.ForeColor = System.Drawing.Color.Black
		Me.lblTitle.Location = New System.Drawing.Point(296, 206)
		Me.lblTitle.Name = "lblTitle"
		Me.lblTitle.Size = New System.Drawing.Size(197, 25)
		Me.lblTitle.TabIndex = 9
		Me.lblTitle.Tag = ""
		Me.lblTitle.Text = "Excel Server 2020"
		'
		'pnlTop
		'
		Me.pnlTop.BackColor = System.Drawing.Color.Transparent
		Me.pnlTop.Controls.Add(Me.picTop)
		Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlTop.HorizontalScrollbarBarColor = True
		Me.pnlTop.HorizontalScrollbarHighlightOnWheel = False
		Me.pnlTop.HorizontalScrollbarSize = 10
		Me.pnlTop.Location = New System.Drawing.Point(0, 30)
		Me.pnlTop.Name = "pnlTop"
		Me.pnlTop.Size = New System.Drawing.Size(789, 61)
		Me.pnlTop.TabIndex = 10
		Me.pnlTop.VerticalScrollbarBarColor = True
		Me.pnlTop.VerticalScrollbarHighlightOnWheel = False
		Me.pnlTop.VerticalScrollbarSize = 10
		'
		'BaseMainForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(789, 437)
		Me.Controls.Add(Me.lblTitle)
		Me.Controls.Add(Me.tabMain)
		Me.Controls.Add(Me.status)
		Me.Controls.Add(Me.pnlTop)
		Me.Controls.Add(Me.mnuMain)
		Me.MainMenuStrip = Me.mnuMain
		Me.Name = "BaseMainForm"
		Me.Padding = New System.Windows.Forms.Padding(0, 30, 0, 0)
		Me.Text = "baseMainForm"
		Me.status.ResumeLayout(False)
		Me.status.PerformLayout()
		Me.mnuMain.ResumeLayout(False)
		Me.mnuMain.PerformLayout()
		CType(Me.picTop, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlTop.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Private WithEvents lblLogin As System.Windows.Forms.ToolStripStatusLabel
    Private WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Protected WithEvents tabMain As MetroFramework.Controls.MetroTabControl
	Protected WithEvents status As System.Windows.Forms.StatusStrip
	Friend WithEvents lblIm As System.Windows.Forms.ToolStripStatusLabel
	Protected WithEvents picTop As System.Windows.Forms.PictureBox
	Protected WithEvents lblTitle As System.Windows.Forms.Label
	Protected WithEvents mnuMain As System.Windows.Forms.MenuStrip
	Friend WithEvents Setting As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Help As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Relogin As ToolStripMenuItem
	Friend WithEvents Logout As ToolStripMenuItem
	Friend WithEvents ChangeApp As ToolStripMenuItem
	Friend WithEvents pnlTop As MetroFramework.Controls.MetroPanel
#End Region

End Class
End Namespace
