Namespace FenvaVex
Partial Class frmDgn_wfTask
    Inherits FenvaVex.BaseDialogForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()

        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        '
        'chkIfMsg2
        '
        Me.chkIfMsg2.Size = New System.Drawing.Size(204, 17)
        Me.chkIfMsg2.TabIndex = 2
        Me.chkIfMsg2.Tag = "34972"
        Me.chkIfMsg2.Text = "到期后待办人会接到电子邮件通知"
        Me.chkIfMsg2.UseSelectable = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage3.Controls.Add(Me.panelMessage3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(367, 379)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        '
        'panelMessage3
        '
        Me.panelMessage3.Controls.Add(Me.PanelTodo3)
        Me.panelMessage3.Controls.Add(Me.chkIfMsg3)
        Me.panelMessage3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMessage3.Location = New System.Drawing.Point(0, 0)
        Me.panelMessage3.Name = "panelMessage3"
        Me.panelMessage3.Size = New System.Drawing.Size(367, 379)
        Me.panelMessage3.TabIndex = 11
        '
        'PanelTodo3
        '
        Me.PanelTodo3.Controls.Add(Me.cmdDefault3)
        Me.PanelTodo3.Controls.Add(Me.txtMessage3)
        Me.PanelTodo3.Controls.Add(Me.cmdMessage3)
        Me.PanelTodo3.Controls.Add(Me.LblMessage3)
        Me.PanelTodo3.Controls.Add(Me.txtTitle3)
        Me.PanelTodo3.Controls.Add(Me.LblTitle3)
        Me.PanelTodo3.Controls.Add(Me.cmdTitle3)
        Me.PanelTodo3.Location = New System.Drawing.Point(41, 38)
        Me.PanelTodo3.Name = "PanelTodo3"
        Me.PanelTodo3.Size = New System.Drawing.Size(325, 341)
        Me.PanelTodo3.TabIndex = 9
        '
        'cmdDefault3
        '
        Me.cmdDefault3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDefault3.Location = New System.Drawing.Point(0, 304)
        Me.cmdDefault3.Name = "cmdDefault3"
        Me.cmdDefault3.Size = New System.Drawing.Size(120, 25)
        Me.cmdDefault3.TabIndex = 41
        Me.cmdDefault3.Tag = "34955"
        Me.cmdDefault3.Text = "恢复默认内容"
        Me.cmdDefault3.UseSelectable = True
        '
        'txtMessage3
        '
        Me.txtMessage3.CustomButton.Image = Nothing
        Me.txtMessage3.CustomButton.Location = New System.Drawing.Point(39, 1)
        Me.txtMessage3.CustomButton.Name = ""
        Me.txtMessage3.CustomButton.Size = New System.Drawing.Size(215, 215)
        Me.txtMessage3.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMessage3.CustomButton.TabIndex = 1
        Me.txtMessage3.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMessage3.CustomButton.UseSelectable = True
        Me.txtMessage3.CustomButton.Visible = False
        Me.txtMessage3.Lines = New String(-1) {}
        Me.txtMessage3.Location = New System.Drawing.Point(0, 81)
        Me.txtMessage3.MaxLength = 32767
        Me.txtMessage3.Multiline = True
        Me.txtMessage3.Name = "txtMessage3"
        Me.txtMessage3.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMessage3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMessage3.SelectedText = ""
        Me.txtMessage3.SelectionLength = 0
        Me.txtMessage3.SelectionStart = 0
        Me.txtMessage3.ShortcutsEnabled = True
        Me.txtMessage3.Size = New System.Drawing.Size(255, 217)
        Me.txtMessage3.TabIndex = 7
        Me.txtMessage3.UseSelectable = True
        Me.txtMessage3.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMessage3.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdMessage3
        '
        Me.cmdMessage3.Location = New System.Drawing.Point(261, 81)
        Me.cmdMessage3.Name = "cmdMessage3"
        Me.cmdMessage3.Size = New System.Drawing.Size(37, 23)
        Me.cmdMessage3.TabIndex = 8
        Me.cmdMessage3.Text = "..."
        Me.cmdMessage3.UseSelectable = True
        '
        'LblMessage3
        '
        Me.LblMessage3.AutoSize = True
        Me.LblMessage3.Location = New System.Drawing.Point(0, 58)
        Me.LblMessage3.Name = "LblMessage3"
        Me.LblMessage3.Size = New System.Drawing.Size(79, 20)
        Me.LblMessage3.TabIndex = 6
        Me.LblMessage3.Tag = "34962"
        Me.LblMessage3.Text = "邮件正文："
        '
        'txtTitle3
        '
        Me.txtTitle3.CustomButton.Image = Nothing
        Me.txtTitle3.CustomButton.Location = New System.Drawing.Point(231, 1)
        Me.txtTitle3.CustomButton.Name = ""
        Me.txtTitle3.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTitle3.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTitle3.CustomButton.TabIndex = 1
        Me.txtTitle3.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTitle3.CustomButton.UseSelectable = True
        Me.txtTitle3.CustomButton.Visible = False
        Me.txtTitle3.Lines = New String(-1) {}
        Me.txtTitle3.Location = New System.Drawing.Point(0, 27)
        Me.txtTitle3.MaxLength = 32767
        Me.txtTitle3.Name = "txtTitle3"
        Me.txtTitle3.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTitle3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTitle3.SelectedText = ""
        Me.txtTitle3.SelectionLength = 0
        Me.txtTitle3.SelectionStart = 0
        Me.txtTitle3.ShortcutsEnabled = True
        Me.txtTitle3.Size = New System.Drawing.Size(255, 25)
        Me.txtTitle3.TabIndex = 4
        Me.txtTitle3.UseSelectable = True
        Me.txtTitle3.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTitle3.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'LblTitle3
        '
        Me.LblTitle3.AutoSize = True
        Me.LblTitle3.Location = New System.Drawing.Point(0, 4)
        Me.LblTitle3.Name = "LblTitle3"
        Me.LblTitle3.Size = New System.Drawing.Size(79, 20)
        Me.LblTitle3.TabIndex = 3
        Me.LblTitle3.Tag = "34963"
        Me.LblTitle3.Text = "邮件主题："
        '
        'cmdTitle3
        '
        Me.cmdTitle3.Location = New System.Drawing.Point(261, 27)
        Me.cmdTitle3.Name = "cmdTitle3"
        Me.cmdTitle3.Size = New System.Drawing.Size(37, 25)
        Me.cmdTitle3.TabIndex = 5
        Me.cmdTitle3.Text = "..."
        Me.cmdTitle3.UseSelectable = True
        '
        'chkIfMsg3
        '
        Me.chkIfMsg3.AutoSize = True
        Me.chkIfMsg3.Location = New System.Drawing.Point(22, 15)
        Me.chkIfMsg3.Name = "chkIfMsg3"
        Me.chkIfMsg3.Size = New System.Drawing.Size(228, 17)
        Me.chkIfMsg3.TabIndex = 2
        Me.chkIfMsg3.Tag = "34965"
        Me.chkIfMsg3.Text = "办理后其他待办人会接到电子邮件通知"
        Me.chkIfMsg3.UseSelectable = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage4.Controls.Add(Me.panelMessage4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(367, 379)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "TabPage4"
        '
        'panelMessage4
        '
        Me.panelMessage4.Controls.Add(Me.PanelTodo4)
        Me.panelMessage4.Controls.Add(Me.chkIfMsg4)
        Me.panelMessage4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMessage4.Location = New System.Drawing.Point(0, 0)
        Me.panelMessage4.Name = "panelMessage4"
        Me.panelMessage4.Size = New System.Drawing.Size(367, 379)
        Me.panelMessage4.TabIndex = 12
        '
        'PanelTodo4
        '
        Me.PanelTodo4.Controls.Add(Me.cmdDefault4)
        Me.PanelTodo4.Controls.Add(Me.cmdMessage4)
        Me.PanelTodo4.Controls.Add(Me.LblMessage4)
        Me.PanelTodo4.Controls.Add(Me.txtMessage4)
        Me.PanelTodo4.Location = New System.Drawing.Point(41, 38)
        Me.PanelTodo4.Name = "PanelTodo4"
        Me.PanelTodo4.Size = New System.Drawing.Size(325, 342)
        Me.PanelTodo4.TabIndex = 9
        '
        'cmdDefault4
        '
        Me.cmdDefault4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDefault4.Location = New System.Drawing.Point(0, 304)
        Me.cmdDefault4.Name = "cmdDefault4"
        Me.cmdDefault4.Size = New System.Drawing.Size(120, 25)
        Me.cmdDefault4.TabIndex = 41
        Me.cmdDefault4.Tag = "34955"
        Me.cmdDefault4.Text = "恢复默认内容"
        Me.cmdDefault4.UseSelectable = True
        '
        'cmdMessage4
        '
        Me.cmdMessage4.Location = New System.Drawing.Point(261, 30)
        Me.cmdMessage4.Name = "cmdMessage4"
        Me.cmdMessage4.Size = New System.Drawing.Size(37, 23)
        Me.cmdMessage4.TabIndex = 8
        Me.cmdMessage4.Text = "..."
        Me.cmdMessage4.UseSelectable = True
        '
        'LblMessage4
        '
        Me.LblMessage4.AutoSize = True
        Me.LblMessage4.Location = New System.Drawing.Point(0, 7)
        Me.LblMessage4.Name = "LblMessage4"
        Me.LblMessage4.Size = New System.Drawing.Size(79, 20)
        Me.LblMessage4.TabIndex = 6
        Me.LblMessage4.Tag = "34961"
        Me.LblMessage4.Text = "短信正文："
        '
        'txtMessage4
        '
        Me.txtMessage4.CustomButton.Image = Nothing
        Me.txtMessage4.CustomButton.Location = New System.Drawing.Point(-11, 2)
        Me.txtMessage4.CustomButton.Name = ""
        Me.txtMessage4.CustomButton.Size = New System.Drawing.Size(263, 263)
        Me.txtMessage4.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMessage4.CustomButton.TabIndex = 1
        Me.txtMessage4.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMessage4.CustomButton.UseSelectable = True
        Me.txtMessage4.CustomButton.Visible = False
        Me.txtMessage4.Lines = New String(-1) {}
        Me.txtMessage4.Location = New System.Drawing.Point(0, 30)
        Me.txtMessage4.MaxLength = 32767
        Me.txtMessage4.Multiline = True
        Me.txtMessage4.Name = "txtMessage4"
        Me.txtMessage4.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMessage4.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMessage4.SelectedText = ""
        Me.txtMessage4.SelectionLength = 0
        Me.txtMessage4.SelectionStart = 0
        Me.txtMessage4.ShortcutsEnabled = True
        Me.txtMessage4.Size = New System.Drawing.Size(255, 268)
        Me.txtMessage4.TabIndex = 7
        Me.txtMessage4.UseSelectable = True
        Me.txtMessage4.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMessage4.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkIfMsg4
        '
        Me.chkIfMsg4.AutoSize = True
        Me.chkIfMsg4.Location = New System.Drawing.Point(25, 15)
        Me.chkIfMsg4.Name = "chkIfMsg4"
        Me.chkIfMsg4.Size = New System.Drawing.Size(144, 17)
        Me.chkIfMsg4.TabIndex = 2
        Me.chkIfMsg4.Tag = "35016"
        Me.chkIfMsg4.Text = "待办人会接到短信通知"
        Me.chkIfMsg4.UseSelectable = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage5.Controls.Add(Me.panelMessage5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(367, 379)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "TabPage5"
        '
        'panelMessage5
        '
        Me.panelMessage5.Controls.Add(Me.PanelTodo5)
        Me.panelMessage5.Controls.Add(Me.chkIfMsg5)
        Me.panelMessage5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMessage5.Location = New System.Drawing.Point(0, 0)
        Me.panelMessage5.Name = "panelMessage5"
        Me.panelMessage5.Size = New System.Drawing.Size(367, 379)
        Me.panelMessage5.TabIndex = 13
        '
        'PanelTodo5
        '
        Me.PanelTodo5.Controls.Add(Me.cmdDefault5)
        Me.PanelTodo5.Controls.Add(Me.cmdMessage5)
        Me.PanelTodo5.Controls.Add(Me.LblMessage5)
        Me.PanelTodo5.Controls.Add(Me.txtMessage5)
        Me.PanelTodo5.Location = New System.Drawing.Point(41, 38)
        Me.PanelTodo5.Name = "PanelTodo5"
        Me.PanelTodo5.Size = New System.Drawing.Size(308, 341)
        Me.PanelTodo5.TabIndex = 9
        '
        'cmdDefault5
        '
        Me.cmdDefault5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDefault5.Location = New System.Drawing.Point(0, 304)
        Me.cmdDefault5.Name = "cmdDefault5"
        Me.cmdDefault5.Size = New System.Drawing.Size(120, 25)
        Me.cmdDefault5.TabIndex = 41
        Me.cmdDefault5.Tag = "34955"
        Me.cmdDefault5.Text = "恢复默认内容"
        Me.cmdDefault5.UseSelectable = True
        '
        'cmdMessage5
        '
        Me.cmdMessage5.Location = New System.Drawing.Point(261, 27)
        Me.cmdMessage5.Name = "cmdMessage5"
        Me.cmdMessage5.Size = New System.Drawing.Size(37, 23)
        Me.cmdMessage5.TabIndex = 8
        Me.cmdMessage5.Text = "..."
        Me.cmdMessage5.UseSelectable = True
        '
        'LblMessage5
        '
        Me.LblMessage5.AutoSize = True
        Me.LblMessage5.Location = New System.Drawing.Point(3, 0)
        Me.LblMessage5.Name = "LblMessage5"
        Me.LblMessage5.Size = New System.Drawing.Size(79, 20)
        Me.LblMessage5.TabIndex = 6
        Me.LblMessage5.Tag = "34960"
        Me.LblMessage5.Text = "提醒内容："
        '
        'txtMessage5
        '
        Me.txtMessage5.CustomButton.Image = Nothing
        Me.txtMessage5.CustomButton.Location = New System.Drawing.Point(-15, 1)
        Me.txtMessage5.CustomButton.Name = ""
        Me.txtMessage5.CustomButton.Size = New System.Drawing.Size(269, 269)
        Me.txtMessage5.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMessage5.CustomButton.TabIndex = 1
        Me.txtMessage5.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMessage5.CustomButton.UseSelectable = True
        Me.txtMessage5.CustomButton.Visible = False
        Me.txtMessage5.Lines = New String(-1) {}
        Me.txtMessage5.Location = New System.Drawing.Point(0, 27)
        Me.txtMessage5.MaxLength = 32767
        Me.txtMessage5.Multiline = True
        Me.txtMessage5.Name = "txtMessage5"
        Me.txtMessage5.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMessage5.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMessage5.SelectedText = ""
        Me.txtMessage5.SelectionLength = 0
        Me.txtMessage5.SelectionStart = 0
        Me.txtMessage5.ShortcutsEnabled = True
        Me.txtMessage5.Size = New System.Drawing.Size(255, 271)
        Me.txtMessage5.TabIndex = 7
        Me.txtMessage5.UseSelectable = True
        Me.txtMessage5.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMessage5.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkIfMsg5
        '
        Me.chkIfMsg5.AutoSize = True
        Me.chkIfMsg5.Location = New System.Drawing.Point(24, 15)
        Me.chkIfMsg5.Name = "chkIfMsg5"
        Me.chkIfMsg5.Size = New System.Drawing.Size(168, 17)
        Me.chkIfMsg5.TabIndex = 2
        Me.chkIfMsg5.Tag = "34964"
        Me.chkIfMsg5.Text = "待办人会接到弹窗消息提醒"
        Me.chkIfMsg5.UseSelectable = True
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage6.Controls.Add(Me.panelMessage6)
        Me.TabPage6.Location = New System.Drawing.Point(4, 4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(367, 379)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "TabPage6"
        '
        'panelMessage6
        '
        Me.panelMessage6.BackColor = System.Drawing.SystemColors.Window
        Me.panelMessage6.Controls.Add(Me.PanelTodo6)
        Me.panelMessage6.Controls.Add(Me.chkIfMsg6)
        Me.panelMessage6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelMessage6.Location = New System.Drawing.Point(0, 0)
        Me.panelMessage6.Name = "panelMessage6"
        Me.panelMessage6.Size = New System.Drawing.Size(367, 379)
        Me.panelMessage6.TabIndex = 14
        '
        'PanelTodo6
        '
        Me.PanelTodo6.Controls.Add(Me.cmdDefault6)
        Me.PanelTodo6.Controls.Add(Me.cmdMessage6)
        Me.PanelTodo6.Controls.Add(Me.LblMessage6)
        Me.PanelTodo6.Controls.Add(Me.txtMessage6)
        Me.PanelTodo6.Location = New System.Drawing.Point(41, 41)
        Me.PanelTodo6.Name = "PanelTodo6"
        Me.PanelTodo6.Size = New System.Drawing.Size(325, 335)
        Me.PanelTodo6.TabIndex = 9
        '
        'cmdDefault6
        '
        Me.cmdDefault6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDefault6.Location = New System.Drawing.Point(0, 297)
        Me.cmdDefault6.Name = "cmdDefault6"
        Me.cmdDefault6.Size = New System.Drawing.Size(120, 25)
        Me.cmdDefault6.TabIndex = 41
        Me.cmdDefault6.Tag = "34955"
        Me.cmdDefault6.Text = "恢复默认内容"
        Me.cmdDefault6.UseSelectable = True
        '
        'cmdMessage6
        '
        Me.cmdMessage6.Location = New System.Drawing.Point(261, 24)
        Me.cmdMessage6.Name = "cmdMessage6"
        Me.cmdMessage6.Size = New System.Drawing.Size(37, 23)
        Me.cmdMessage6.TabIndex = 8
        Me.cmdMessage6.Text = "..."
        Me.cmdMessage6.UseSelectable = True
        '
        'LblMessage6
        '
        Me.LblMessage6.AutoSize = True
        Me.LblMessage6.Location = New System.Drawing.Point(0, 0)
        Me.LblMessage6.Name = "LblMessage6"
        Me.LblMessage6.Size = New System.Drawing.Size(79, 20)
        Me.LblMessage6.TabIndex = 6
        Me.LblMessage6.Tag = "34960"
        Me.LblMessage6.Text = "提醒内容："
        '
        'txtMessage6
        '
        Me.txtMessage6.CustomButton.Image = Nothing
        Me.txtMessage6.CustomButton.Location = New System.Drawing.Point(-11, 1)
        Me.txtMessage6.CustomButton.Name = ""
        Me.txtMessage6.CustomButton.Size = New System.Drawing.Size(265, 265)
        Me.txtMessage6.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMessage6.CustomButton.TabIndex = 1
        Me.txtMessage6.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMessage6.CustomButton.UseSelectable = True
        Me.txtMessage6.CustomButton.Visible = False
        Me.txtMessage6.Lines = New String(-1) {}
        Me.txtMessage6.Location = New System.Drawing.Point(0, 24)
        Me.txtMessage6.MaxLength = 32767
        Me.txtMessage6.Multiline = True
        Me.txtMessage6.Name = "txtMessage6"
        Me.txtMessage6.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMessage6.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMessage6.SelectedText = ""
        Me.txtMessage6.SelectionLength = 0
        Me.txtMessage6.SelectionStart = 0
        Me.txtMessage6.ShortcutsEnabled = True
        Me.txtMessage6.Size = New System.Drawing.Size(255, 267)
        Me.txtMessage6.TabIndex = 7
        Me.txtMessage6.UseSelectable = True
        Me.txtMessage6.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMessage6.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkIfMsg6
        '
        Me.chkIfMsg6.AutoSize = True
        Me.chkIfMsg6.Location = New System.Drawing.Point(22, 15)
        Me.chkIfMsg6.Name = "chkIfMsg6"
        Me.chkIfMsg6.Size = New System.Drawing.Size(204, 17)
        Me.chkIfMsg6.TabIndex = 2
        Me.chkIfMsg6.Tag = "60406"
        Me.chkIfMsg6.Text = "待办人会接到微信和钉钉消息提醒"
        Me.chkIfMsg6.UseSelectable = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 20)
        Me.Label4.TabIndex = 1
        Me.Label4.Tag = "34959"
        Me.Label4.Text = "通知类别："
        '
        'tv
        '
        Me.tv.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tv.FullRowSelect = True
        Me.tv.HideSelection = False
        Me.tv.HotTracking = True
        Me.tv.ItemHeight = 23
        Me.tv.LeafOnly = False
        Me.tv.Location = New System.Drawing.Point(8, 32)
        Me.tv.MultiSelect = False
        Me.tv.Name = "tv"
        Me.tv.Scrollable = False
        Me.tv.ShowLines = False
        Me.tv.Size = New System.Drawing.Size(215, 377)
        Me.tv.TabIndex = 0
        '
        'P5
        '
        Me.P5.BackColor = System.Drawing.SystemColors.Window
        Me.P5.Controls.Add(Me.grdTrans)
        Me.P5.Location = New System.Drawing.Point(4, 22)
        Me.P5.Name = "P5"
        Me.P5.Size = New System.Drawing.Size(593, 420)
        Me.P5.TabIndex = 5
        Me.P5.Tag = "R35006"
        Me.P5.Text = "数据传递"
        '
        'grdTrans
        '
        Me.grdTrans.AllowUserToAddRows = False
        Me.grdTrans.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdTrans.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdTrans.AutoSort = True
        Me.grdTrans.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdTrans.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdTrans.ChkMultiSelect = False
        Me.grdTrans.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdTrans.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdTrans.ColumnHeadersHeight = 30
        Me.grdTrans.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTrans.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdTrans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTrans.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdTrans.GridColor = System.Drawing.SystemColors.Control
        Me.grdTrans.ImageValue = Nothing
        Me.grdTrans.Location = New System.Drawing.Point(0, 0)
        Me.grdTrans.MultiSelectChecked = False
        Me.grdTrans.Name = "grdTrans"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdTrans.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdTrans.RowHeadersWidth = 30
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        Me.grdTrans.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdTrans.RowTemplate.Height = 23
        Me.grdTrans.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTrans.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTrans.Size = New System.Drawing.Size(593, 420)
        Me.grdTrans.TabIndex = 32
        Me.grdTrans.Value = Nothing
        Me.grdTrans.ValueIsIcon = False
        '
        'P6
        '
        Me.P6.BackColor = System.Drawing.SystemColors.Window
        Me.P6.Controls.Add(Me.chkLogout)
        Me.P6.Controls.Add(Me.txtSavePrompt)
        Me.P6.Controls.Add(Me.txtSaveCaption)
        Me.P6.Controls.Add(Me.cmdSelPrompt)
        Me.P6.Controls.Add(Me.chkSavePrompt)
        Me.P6.Controls.Add(Me.chkSaveCaption)
        Me.P6.Location = New System.Drawing.Point(4, 22)
        Me.P6.Name = "P6"
        Me.P6.Size = New System.Drawing.Size(593, 420)
        Me.P6.TabIndex = 6
        Me.P6.Tag = "R34981"
        Me.P6.Text = "自定义"
        '
        'chkLogout
        '
        Me.chkLogout.BackColor = System.Drawing.Color.Transparent
        Me.chkLogout.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLogout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLogout.Location = New System.Drawing.Point(20, 15)
        Me.chkLogout.Name = "chkLogout"
        Me.chkLogout.Size = New System.Drawing.Size(265, 19)
        Me.chkLogout.TabIndex = 84
        Me.chkLogout.Tag = "34982"
        Me.chkLogout.Text = "提交后立即退出系统"
        Me.chkLogout.UseSelectable = True
        '
        'txtSavePrompt
        '
        Me.txtSavePrompt.CustomButton.Image = Nothing
        Me.txtSavePrompt.CustomButton.Location = New System.Drawing.Point(36, 1)
        Me.txtSavePrompt.CustomButton.Name = ""
        Me.txtSavePrompt.CustomButton.Size = New System.Drawing.Size(275, 275)
        Me.txtSavePrompt.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSavePrompt.CustomButton.TabIndex = 1
        Me.txtSavePrompt.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSavePrompt.CustomButton.UseSelectable = True
        Me.txtSavePrompt.CustomButton.Visible = False
        Me.txtSavePrompt.Enabled = False
        Me.txtSavePrompt.Lines = New String(-1) {}
        Me.txtSavePrompt.Location = New System.Drawing.Point(40, 131)
        Me.txtSavePrompt.MaxLength = 300
        Me.txtSavePrompt.Multiline = True
        Me.txtSavePrompt.Name = "txtSavePrompt"
        Me.txtSavePrompt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSavePrompt.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSavePrompt.SelectedText = ""
        Me.txtSavePrompt.SelectionLength = 0
        Me.txtSavePrompt.SelectionStart = 0
        Me.txtSavePrompt.ShortcutsEnabled = True
        Me.txtSavePrompt.Size = New System.Drawing.Size(312, 277)
        Me.txtSavePrompt.TabIndex = 37
        Me.txtSavePrompt.UseSelectable = True
        Me.txtSavePrompt.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSavePrompt.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtSaveCaption
        '
        Me.txtSaveCaption.CustomButton.Image = Nothing
        Me.txtSaveCaption.CustomButton.Location = New System.Drawing.Point(121, 1)
        Me.txtSaveCaption.CustomButton.Name = ""
        Me.txtSaveCaption.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSaveCaption.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSaveCaption.CustomButton.TabIndex = 1
        Me.txtSaveCaption.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSaveCaption.CustomButton.UseSelectable = True
        Me.txtSaveCaption.CustomButton.Visible = False
        Me.txtSaveCaption.Enabled = False
        Me.txtSaveCaption.Lines = New String(-1) {}
        Me.txtSaveCaption.Location = New System.Drawing.Point(40, 61)
        Me.txtSaveCaption.MaxLength = 50
        Me.txtSaveCaption.Name = "txtSaveCaption"
        Me.txtSaveCaption.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSaveCaption.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSaveCaption.SelectedText = ""
        Me.txtSaveCaption.SelectionLength = 0
        Me.txtSaveCaption.SelectionStart = 0
        Me.txtSaveCaption.ShortcutsEnabled = True
        Me.txtSaveCaption.Size = New System.Drawing.Size(145, 25)
        Me.txtSaveCaption.TabIndex = 34
        Me.txtSaveCaption.UseSelectable = True
        Me.txtSaveCaption.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSaveCaption.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdSelPrompt
        '
        Me.cmdSelPrompt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelPrompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelPrompt.Enabled = False
        Me.cmdSelPrompt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelPrompt.Location = New System.Drawing.Point(256, 100)
        Me.cmdSelPrompt.Name = "cmdSelPrompt"
        Me.cmdSelPrompt.Size = New System.Drawing.Size(96, 25)
        Me.cmdSelPrompt.TabIndex = 36
        Me.cmdSelPrompt.Tag = "34978"
        Me.cmdSelPrompt.Text = "Insert SysVar"
        Me.cmdSelPrompt.UseSelectable = True
        '
        'chkSavePrompt
        '
        Me.chkSavePrompt.BackColor = System.Drawing.Color.Transparent
        Me.chkSavePrompt.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSavePrompt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSavePrompt.Location = New System.Drawing.Point(20, 100)
        Me.chkSavePrompt.Name = "chkSavePrompt"
        Me.chkSavePrompt.Size = New System.Drawing.Size(265, 19)
        Me.chkSavePrompt.TabIndex = 35
        Me.chkSavePrompt.Tag = "34979"
        Me.chkSavePrompt.Text = "自定义保存成功后的提示信息"
        Me.chkSavePrompt.UseSelectable = True
        '
        'chkSaveCaption
        '
        Me.chkSaveCaption.BackColor = System.Drawing.Color.Transparent
        Me.chkSaveCaption.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSaveCaption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSaveCaption.Location = New System.Drawing.Point(20, 40)
        Me.chkSaveCaption.Name = "chkSaveCaption"
        Me.chkSaveCaption.Size = New System.Drawing.Size(293, 19)
        Me.chkSaveCaption.TabIndex = 33
        Me.chkSaveCaption.Tag = "34980"
        Me.chkSaveCaption.Text = "自定义保存按钮的显示文字"
        Me.chkSaveCaption.UseSelectable = True
        '
        'p8
        '
        Me.p8.BackColor = System.Drawing.SystemColors.Window
        Me.p8.Controls.Add(Me.GroupBox2)
        Me.p8.Location = New System.Drawing.Point(4, 22)
        Me.p8.Name = "p8"
        Me.p8.Size = New System.Drawing.Size(593, 420)
        Me.p8.TabIndex = 8
        Me.p8.Tag = "R24807"
        Me.p8.Text = "高级"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.chkSubmitByMail)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(19, 18)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(541, 75)
        Me.GroupBox2.TabIndex = 43
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "34931"
        Me.GroupBox2.Text = "与外部App集成"
        '
        'chkSubmitByMail
        '
        Me.chkSubmitByMail.BackColor = System.Drawing.Color.Transparent
        Me.chkSubmitByMail.Checked = True
        Me.chkSubmitByMail.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSubmitByMail.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSubmitByMail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSubmitByMail.Location = New System.Drawing.Point(15, 20)
        Me.chkSubmitByMail.Name = "chkSubmitByMail"
        Me.chkSubmitByMail.Size = New System.Drawing.Size(515, 19)
        Me.chkSubmitByMail.TabIndex = 10
        Me.chkSubmitByMail.Tag = "34930"
        Me.chkSubmitByMail.Text = "此任务可被邮件驱动"
        Me.chkSubmitByMail.UseSelectable = True
        '
        'frmDgn_wfTask
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(626, 533)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.CmdOk)
        Me.Controls.Add(Me.SSTab1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImeMode = System.Windows.Forms.ImeMode.Hangul
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = True
        Me.MinimumSize = New System.Drawing.Size(600, 503)
        Me.Name = "frmDgn_wfTask"
        Me.Tag = "35000"
        Me.Text = "流程节点属性"
        Me.SSTab1.ResumeLayout(False)
        Me.P0.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.frTrans.ResumeLayout(False)
        Me.frTrans.PerformLayout()
        Me.Frame5.ResumeLayout(False)
        Me.Frame5.PerformLayout()
        Me.P1.ResumeLayout(False)
        Me.P1.PerformLayout()
        Me.FrmAuths.ResumeLayout(False)
        Me.FrmAuths.PerformLayout()
        Me.Picture2.ResumeLayout(False)
        Me.Picture1.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.P2.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Picture4.ResumeLayout(False)
        Me.Frame6.ResumeLayout(False)
        Me.Frame6.PerformLayout()
        Me._picDlTi_1.ResumeLayout(False)
        Me._picDlTi_1.PerformLayout()
        Me.P3.ResumeLayout(False)
        Me.P3.PerformLayout()
        CType(Me.grdFlds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.P4.ResumeLayout(False)
        Me.spt.Panel1.ResumeLayout(False)
        Me.spt.Panel2.ResumeLayout(False)
        CType(Me.spt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spt.ResumeLayout(False)
        CType(Me.grdRuleRead, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRuleWrite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.P7.ResumeLayout(False)
        Me.P7.PerformLayout()
        Me.pnlInner.ResumeLayout(False)
        Me.tabMessage.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.panelMessage1.ResumeLayout(False)
        Me.panelMessage1.PerformLayout()
        Me.PanelTodo1.ResumeLayout(False)
        Me.PanelTodo1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.panelMessage2.ResumeLayout(False)
        Me.panelMessage2.PerformLayout()
        Me.PanelTodo2.ResumeLayout(False)
        Me.PanelTodo2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.panelMessage3.ResumeLayout(False)
        Me.panelMessage3.PerformLayout()
        Me.PanelTodo3.ResumeLayout(False)
        Me.PanelTodo3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.panelMessage4.ResumeLayout(False)
        Me.panelMessage4.PerformLayout()
        Me.PanelTodo4.ResumeLayout(False)
        Me.PanelTodo4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.panelMessage5.ResumeLayout(False)
        Me.panelMessage5.PerformLayout()
        Me.PanelTodo5.ResumeLayout(False)
        Me.PanelTodo5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.panelMessage6.ResumeLayout(False)
        Me.panelMessage6.PerformLayout()
        Me.PanelTodo6.ResumeLayout(False)
        Me.PanelTodo6.PerformLayout()
        Me.P5.ResumeLayout(False)
        CType(Me.grdTrans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.P6.ResumeLayout(False)
        Me.p8.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
