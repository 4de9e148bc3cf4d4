Namespace FenvaVex
Partial Friend Class frmDgn_wfTask
	Inherits BaseDialogForm
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponentPart2()
        '
        'txtRoleNames
        '
        txtRoleNames.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        txtRoleNames.CustomButton.UseSelectable = True
        txtRoleNames.CustomButton.Visible = False
        txtRoleNames.FontSize = MetroFramework.MetroTextBoxSize.Small
        txtRoleNames.Lines = New String(-1) {}
        txtRoleNames.Location = New System.Drawing.Point(28, 45)
        txtRoleNames.MaxLength = 32767
        txtRoleNames.Multiline = True
        txtRoleNames.Name = "txtRoleNames"
        txtRoleNames.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        txtRoleNames.ReadOnly = True
        txtRoleNames.ScrollBars = System.Windows.Forms.ScrollBars.None
        txtRoleNames.SelectedText = ""
        txtRoleNames.SelectionLength = 0
        txtRoleNames.SelectionStart = 0
        txtRoleNames.ShortcutsEnabled = True
        txtRoleNames.Size = New System.Drawing.Size(308, 60)
        txtRoleNames.TabIndex = 11
        txtRoleNames.UseSelectable = True
        txtRoleNames.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        txtRoleNames.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        '_chkRelation_0
        '
        Me._chkRelation_0.BackColor = System.Drawing.Color.Transparent
        Me._chkRelation_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRelation_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkRelation_0.Location = New System.Drawing.Point(180, 137)
        Me._chkRelation_0.Name = "_chkRelation_0"
        Me._chkRelation_0.Size = New System.Drawing.Size(141, 18)
        Me._chkRelation_0.TabIndex = 14
        Me._chkRelation_0.Tag = "35018"
        Me._chkRelation_0.Text = "本人"
        Me._chkRelation_0.UseSelectable = True
        '
        '_chkRelation_1
        '
        Me._chkRelation_1.BackColor = System.Drawing.Color.Transparent
        Me._chkRelation_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRelation_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkRelation_1.Location = New System.Drawing.Point(180, 157)
        Me._chkRelation_1.Name = "_chkRelation_1"
        Me._chkRelation_1.Size = New System.Drawing.Size(141, 18)
        Me._chkRelation_1.TabIndex = 15
        Me._chkRelation_1.Tag = "35053"
        Me._chkRelation_1.Text = "的上级"
        Me._chkRelation_1.UseSelectable = True
        '
        '_chkRelation_2
        '
        Me._chkRelation_2.BackColor = System.Drawing.Color.Transparent
        Me._chkRelation_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRelation_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkRelation_2.Location = New System.Drawing.Point(180, 177)
        Me._chkRelation_2.Name = "_chkRelation_2"
        Me._chkRelation_2.Size = New System.Drawing.Size(141, 18)
        Me._chkRelation_2.TabIndex = 16
        Me._chkRelation_2.Tag = "35054"
        Me._chkRelation_2.Text = "的直接下级"
        Me._chkRelation_2.UseSelectable = True
        '
        '_chkRelation_3
        '
        Me._chkRelation_3.BackColor = System.Drawing.Color.Transparent
        Me._chkRelation_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkRelation_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkRelation_3.Location = New System.Drawing.Point(180, 197)
        Me._chkRelation_3.Name = "_chkRelation_3"
        Me._chkRelation_3.Size = New System.Drawing.Size(141, 18)
        Me._chkRelation_3.TabIndex = 17
        Me._chkRelation_3.Tag = "35055"
        Me._chkRelation_3.Text = "的所有下级"
        Me._chkRelation_3.UseSelectable = True
        '
        'Picture2
        '
        Me.Picture2.BackColor = System.Drawing.SystemColors.Control
        Me.Picture2.Controls.Add(Me._Line1_3)
        Me.Picture2.Controls.Add(Me._Line1_2)
        Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture2.Location = New System.Drawing.Point(-16384, 16383)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.Size = New System.Drawing.Size(657, 9282)
        Me.Picture2.TabIndex = 55
        Me.Picture2.TabStop = True
        '
        '_Line1_3
        '
        Me._Line1_3.BackColor = System.Drawing.Color.White
        Me._Line1_3.Location = New System.Drawing.Point(0, 5)
        Me._Line1_3.Name = "_Line1_3"
        Me._Line1_3.Size = New System.Drawing.Size(798, 1)
        Me._Line1_3.TabIndex = 0
        '
        '_Line1_2
        '
        Me._Line1_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._Line1_2.Location = New System.Drawing.Point(0, 4)
        Me._Line1_2.Name = "_Line1_2"
        Me._Line1_2.Size = New System.Drawing.Size(798, 1)
        Me._Line1_2.TabIndex = 1
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.Transparent
        Me.Picture1.Controls.Add(Me._Line1_1)
        Me.Picture1.Controls.Add(Me._Line1_0)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(128, 117)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(208, 11)
        Me.Picture1.TabIndex = 54
        Me.Picture1.TabStop = True
        '
        '_Line1_1
        '
        Me._Line1_1.BackColor = System.Drawing.Color.White
        Me._Line1_1.Location = New System.Drawing.Point(0, 5)
        Me._Line1_1.Name = "_Line1_1"
        Me._Line1_1.Size = New System.Drawing.Size(798, 1)
        Me._Line1_1.TabIndex = 0
        '
        '_Line1_0
        '
        Me._Line1_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me._Line1_0.Location = New System.Drawing.Point(0, 4)
        Me._Line1_0.Name = "_Line1_0"
        Me._Line1_0.Size = New System.Drawing.Size(798, 1)
        Me._Line1_0.TabIndex = 1
        '
        'cboActorType
        '
        Me.cboActorType.DisplayMember = "text"
        Me.cboActorType.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboActorType.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboActorType.ItemData = Nothing
        Me.cboActorType.ItemHeight = 19
        Me.cboActorType.Location = New System.Drawing.Point(28, 137)
        Me.cboActorType.Name = "cboActorType"
        Me.cboActorType.Size = New System.Drawing.Size(121, 25)
        Me.cboActorType.TabIndex = 13
        Me.cboActorType.UseSelectable = True
        Me.cboActorType.ValueMember = "item"
        '
        '_chkAuthType_2
        '
        Me._chkAuthType_2.BackColor = System.Drawing.Color.Transparent
        Me._chkAuthType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAuthType_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkAuthType_2.Location = New System.Drawing.Point(12, 218)
        Me._chkAuthType_2.Name = "_chkAuthType_2"
        Me._chkAuthType_2.Size = New System.Drawing.Size(313, 19)
        Me._chkAuthType_2.TabIndex = 18
        Me._chkAuthType_2.Tag = "35026"
        Me._chkAuthType_2.Text = "根据表单内容决定"
        Me._chkAuthType_2.UseSelectable = True
        '
        '_chkAuthType_1
        '
        Me._chkAuthType_1.BackColor = System.Drawing.Color.Transparent
        Me._chkAuthType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAuthType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkAuthType_1.Location = New System.Drawing.Point(12, 115)
        Me._chkAuthType_1.Name = "_chkAuthType_1"
        Me._chkAuthType_1.Size = New System.Drawing.Size(113, 19)
        Me._chkAuthType_1.TabIndex = 12
        Me._chkAuthType_1.Tag = "35019"
        Me._chkAuthType_1.Text = "流程参与者"
        Me._chkAuthType_1.UseSelectable = True
        '
        '_chkAuthType_0
        '
        Me._chkAuthType_0.BackColor = System.Drawing.Color.Transparent
        Me._chkAuthType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkAuthType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkAuthType_0.Location = New System.Drawing.Point(12, 23)
        Me._chkAuthType_0.Name = "_chkAuthType_0"
        Me._chkAuthType_0.Size = New System.Drawing.Size(197, 19)
        Me._chkAuthType_0.TabIndex = 9
        Me._chkAuthType_0.Tag = "35020"
        Me._chkAuthType_0.Text = "属于以下角色"
        Me._chkAuthType_0.UseSelectable = True
        '
        'cmdSelectJob
        '
        Me.cmdSelectJob.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelectJob.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelectJob.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelectJob.Location = New System.Drawing.Point(271, 16)
        Me.cmdSelectJob.Name = "cmdSelectJob"
        Me.cmdSelectJob.Size = New System.Drawing.Size(65, 23)
        Me.cmdSelectJob.TabIndex = 10
        Me.cmdSelectJob.Tag = "35021"
        Me.cmdSelectJob.Text = "选择..."
        Me.cmdSelectJob.UseSelectable = True
        '
        'CboMean
        '
        Me.CboMean.DisplayMember = "text"
        Me.CboMean.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.CboMean.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.CboMean.ItemData = Nothing
        Me.CboMean.ItemHeight = 19
        Me.CboMean.Location = New System.Drawing.Point(103, 270)
        Me.CboMean.Name = "CboMean"
        Me.CboMean.Size = New System.Drawing.Size(233, 25)
        Me.CboMean.TabIndex = 20
        Me.CboMean.UseSelectable = True
        Me.CboMean.ValueMember = "item"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(28, 272)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 17)
        Me.Label7.TabIndex = 44
        Me.Label7.Tag = "35028"
        Me.Label7.Text = "代表:"
        '
        'cboFlds
        '
        Me.cboFlds.DisplayMember = "text"
        Me.cboFlds.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboFlds.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboFlds.ItemData = Nothing
        Me.cboFlds.ItemHeight = 19
        Me.cboFlds.Location = New System.Drawing.Point(103, 239)
        Me.cboFlds.Name = "cboFlds"
        Me.cboFlds.Size = New System.Drawing.Size(166, 25)
        Me.cboFlds.TabIndex = 19
        Me.cboFlds.UseSelectable = True
        Me.cboFlds.ValueMember = "item"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(28, 241)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(59, 17)
        Me.Label5.TabIndex = 45
        Me.Label5.Tag = "35027"
        Me.Label5.Text = "此数据项:"
        '
        'txtFlds
        '
        Me.txtFlds.CustomButton.Image = Nothing
        Me.txtFlds.CustomButton.Location = New System.Drawing.Point(142, 1)
        Me.txtFlds.CustomButton.Name = ""
        Me.txtFlds.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtFlds.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtFlds.CustomButton.TabIndex = 1
        Me.txtFlds.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtFlds.CustomButton.UseSelectable = True
        Me.txtFlds.CustomButton.Visible = False
        Me.txtFlds.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtFlds.Lines = New String(-1) {}
        Me.txtFlds.Location = New System.Drawing.Point(103, 239)
        Me.txtFlds.MaxLength = 32767
        Me.txtFlds.Name = "txtFlds"
        Me.txtFlds.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFlds.ReadOnly = True
        Me.txtFlds.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtFlds.SelectedText = ""
        Me.txtFlds.SelectionLength = 0
        Me.txtFlds.SelectionStart = 0
        Me.txtFlds.ShortcutsEnabled = True
        Me.txtFlds.Size = New System.Drawing.Size(166, 25)
        Me.txtFlds.TabIndex = 57
        Me.txtFlds.UseSelectable = True
        Me.txtFlds.Visible = False
        Me.txtFlds.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtFlds.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.Transparent
        Me.Frame4.Controls.Add(Me._optFlag_2)
        Me.Frame4.Controls.Add(Me._optFlag_1)
        Me.Frame4.Controls.Add(Me._optFlag_0)
        Me.Frame4.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(368, 55)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(208, 344)
        Me.Frame4.TabIndex = 42
        Me.Frame4.TabStop = False
        Me.Frame4.Tag = "35029"
        Me.Frame4.Text = "多人协调方式"
        '
        '_optFlag_2
        '
        Me._optFlag_2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._optFlag_2.BackColor = System.Drawing.Color.Transparent
        Me._optFlag_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optFlag_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optFlag_2.Location = New System.Drawing.Point(6, 59)
        Me._optFlag_2.Name = "_optFlag_2"
        Me._optFlag_2.Size = New System.Drawing.Size(129, 19)
        Me._optFlag_2.TabIndex = 62
        Me._optFlag_2.Tag = "35031"
        Me._optFlag_2.Text = "并列式"
        Me._optFlag_2.UseSelectable = True
        '
        '_optFlag_1
        '
        Me._optFlag_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._optFlag_1.BackColor = System.Drawing.Color.Transparent
        Me._optFlag_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optFlag_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optFlag_1.Location = New System.Drawing.Point(6, 84)
        Me._optFlag_1.Name = "_optFlag_1"
        Me._optFlag_1.Size = New System.Drawing.Size(129, 19)
        Me._optFlag_1.TabIndex = 61
        Me._optFlag_1.Tag = "35032"
        Me._optFlag_1.Text = "会签式"
        Me._optFlag_1.UseSelectable = True
        '
        '_optFlag_0
        '
        Me._optFlag_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._optFlag_0.BackColor = System.Drawing.Color.Transparent
        Me._optFlag_0.Checked = True
        Me._optFlag_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optFlag_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optFlag_0.Location = New System.Drawing.Point(6, 34)
        Me._optFlag_0.Name = "_optFlag_0"
        Me._optFlag_0.Size = New System.Drawing.Size(111, 19)
        Me._optFlag_0.TabIndex = 60
        Me._optFlag_0.TabStop = True
        Me._optFlag_0.Tag = "35030"
        Me._optFlag_0.Text = "抢先式"
        Me._optFlag_0.UseSelectable = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 20)
        Me.Label2.TabIndex = 53
        Me.Label2.Tag = "35025"
        Me.Label2.Text = "本任务执行权限："
        '
        'cboAuthType
        '
        Me.cboAuthType.DisplayMember = "text"
        Me.cboAuthType.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboAuthType.ItemData = Nothing
        Me.cboAuthType.ItemHeight = 22
        Me.cboAuthType.Location = New System.Drawing.Point(131, 13)
        Me.cboAuthType.Name = "cboAuthType"
        Me.cboAuthType.Size = New System.Drawing.Size(217, 28)
        Me.cboAuthType.TabIndex = 7
        Me.cboAuthType.UseSelectable = True
        Me.cboAuthType.ValueMember = "item"
        '
        'P2
        '
        Me.P2.BackColor = System.Drawing.SystemColors.Window
        Me.P2.Controls.Add(Me.chkAutoSubmit)
        Me.P2.Controls.Add(Me.Frame3)
        Me.P2.Controls.Add(Me.Frame6)
        Me.P2.Location = New System.Drawing.Point(4, 22)
        Me.P2.Name = "P2"
        Me.P2.Size = New System.Drawing.Size(593, 420)
        Me.P2.TabIndex = 2
        Me.P2.Tag = "R35003"
        Me.P2.Text = "完成时限"
        '
        'chkAutoSubmit
        '
        Me.chkAutoSubmit.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoSubmit.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAutoSubmit.Enabled = False
        Me.chkAutoSubmit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAutoSubmit.Location = New System.Drawing.Point(26, 344)
        Me.chkAutoSubmit.Name = "chkAutoSubmit"
        Me.chkAutoSubmit.Size = New System.Drawing.Size(473, 21)
        Me.chkAutoSubmit.TabIndex = 21
        Me.chkAutoSubmit.Tag = "35044"
        Me.chkAutoSubmit.Text = "到期后自动提交，请在""有效区域""选项卡中输入自动提交所需填充的数据向内容"
        Me.chkAutoSubmit.UseSelectable = True
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.Transparent
        Me.Frame3.Controls.Add(Me.Picture4)
        Me.Frame3.Controls.Add(Me._txtRemind_0)
        Me.Frame3.Controls.Add(Me.chkRemind)
        Me.Frame3.Controls.Add(Me._cboRemind_0)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(336, 13)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Size = New System.Drawing.Size(240, 325)
        Me.Frame3.TabIndex = 46
        Me.Frame3.TabStop = False
        Me.Frame3.Tag = "35040"
        Me.Frame3.Text = "到期提醒"
        '
        'Picture4
        '
        Me.Picture4.BackColor = System.Drawing.Color.Transparent
        Me.Picture4.Controls.Add(Me._optRemind_1)
        Me.Picture4.Controls.Add(Me._optRemind_0)
        Me.Picture4.Controls.Add(Me._txtRemind_1)
        Me.Picture4.Controls.Add(Me._cboRemind_1)
        Me.Picture4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture4.Location = New System.Drawing.Point(31, 82)
        Me.Picture4.Name = "Picture4"
        Me.Picture4.Size = New System.Drawing.Size(170, 95)
        Me.Picture4.TabIndex = 60
        Me.Picture4.TabStop = True
        '
        '_optRemind_1
        '
        Me._optRemind_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._optRemind_1.BackColor = System.Drawing.Color.Transparent
        Me._optRemind_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRemind_1.Enabled = False
        Me._optRemind_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optRemind_1.Location = New System.Drawing.Point(5, 37)
        Me._optRemind_1.Name = "_optRemind_1"
        Me._optRemind_1.Size = New System.Drawing.Size(149, 19)
        Me._optRemind_1.TabIndex = 63
        Me._optRemind_1.Tag = "35043"
        Me._optRemind_1.Text = "反复提醒，每隔"
        Me._optRemind_1.UseSelectable = True
        '
        '_optRemind_0
        '
        Me._optRemind_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._optRemind_0.BackColor = System.Drawing.Color.Transparent
        Me._optRemind_0.Checked = True
        Me._optRemind_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optRemind_0.Enabled = False
        Me._optRemind_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optRemind_0.Location = New System.Drawing.Point(5, 10)
        Me._optRemind_0.Name = "_optRemind_0"
        Me._optRemind_0.Size = New System.Drawing.Size(125, 19)
        Me._optRemind_0.TabIndex = 62
        Me._optRemind_0.TabStop = True
        Me._optRemind_0.Tag = "35042"
        Me._optRemind_0.Text = "提醒一次"
        Me._optRemind_0.UseSelectable = True
        '
        '_txtRemind_1
        '
        Me._txtRemind_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._txtRemind_1.CustomButton.Image = Nothing
        Me._txtRemind_1.CustomButton.Location = New System.Drawing.Point(15, 1)
        Me._txtRemind_1.CustomButton.Name = ""
        Me._txtRemind_1.CustomButton.Size = New System.Drawing.Size(21, 21)
        Me._txtRemind_1.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me._txtRemind_1.CustomButton.TabIndex = 1
        Me._txtRemind_1.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me._txtRemind_1.CustomButton.UseSelectable = True
        Me._txtRemind_1.CustomButton.Visible = False
        Me._txtRemind_1.Enabled = False
        Me._txtRemind_1.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me._txtRemind_1.Lines = New String() {"5"}
        Me._txtRemind_1.Location = New System.Drawing.Point(25, 59)
        Me._txtRemind_1.MaxLength = 32767
        Me._txtRemind_1.Name = "_txtRemind_1"
        Me._txtRemind_1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me._txtRemind_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._txtRemind_1.SelectedText = ""
        Me._txtRemind_1.SelectionLength = 0
        Me._txtRemind_1.SelectionStart = 0
        Me._txtRemind_1.ShortcutsEnabled = True
        Me._txtRemind_1.Size = New System.Drawing.Size(37, 23)
        Me._txtRemind_1.TabIndex = 61
        Me._txtRemind_1.Text = "5"
        Me._txtRemind_1.UseSelectable = True
        Me._txtRemind_1.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me._txtRemind_1.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        '_cboRemind_1
        '
        Me._cboRemind_1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._cboRemind_1.DisplayMember = "text"
        Me._cboRemind_1.Enabled = False
        Me._cboRemind_1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me._cboRemind_1.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me._cboRemind_1.ItemData = Nothing
        Me._cboRemind_1.ItemHeight = 19
        Me._cboRemind_1.Location = New System.Drawing.Point(69, 59)
        Me._cboRemind_1.Name = "_cboRemind_1"
        Me._cboRemind_1.Size = New System.Drawing.Size(81, 25)
        Me._cboRemind_1.TabIndex = 64
        Me._cboRemind_1.UseSelectable = True
        Me._cboRemind_1.ValueMember = "item"
        '
        '_txtRemind_0
        '
        Me._txtRemind_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._txtRemind_0.CustomButton.Image = Nothing
        Me._txtRemind_0.CustomButton.Location = New System.Drawing.Point(20, 1)
        Me._txtRemind_0.CustomButton.Name = ""
        Me._txtRemind_0.CustomButton.Size = New System.Drawing.Size(21, 21)
        Me._txtRemind_0.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me._txtRemind_0.CustomButton.TabIndex = 1
        Me._txtRemind_0.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me._txtRemind_0.CustomButton.UseSelectable = True
        Me._txtRemind_0.CustomButton.Visible = False
        Me._txtRemind_0.Enabled = False
        Me._txtRemind_0.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me._txtRemind_0.Lines = New String() {"30"}
        Me._txtRemind_0.Location = New System.Drawing.Point(31, 46)
        Me._txtRemind_0.MaxLength = 32767
        Me._txtRemind_0.Name = "_txtRemind_0"
        Me._txtRemind_0.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me._txtRemind_0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._txtRemind_0.SelectedText = ""
        Me._txtRemind_0.SelectionLength = 0
        Me._txtRemind_0.SelectionStart = 0
        Me._txtRemind_0.ShortcutsEnabled = True
        Me._txtRemind_0.Size = New System.Drawing.Size(42, 23)
        Me._txtRemind_0.TabIndex = 23
        Me._txtRemind_0.Text = "30"
        Me._txtRemind_0.UseSelectable = True
        Me._txtRemind_0.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me._txtRemind_0.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkRemind
        '
        Me.chkRemind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRemind.BackColor = System.Drawing.Color.Transparent
        Me.chkRemind.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRemind.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRemind.Location = New System.Drawing.Point(11, 27)
        Me.chkRemind.Name = "chkRemind"
        Me.chkRemind.Size = New System.Drawing.Size(141, 19)
        Me.chkRemind.TabIndex = 22
        Me.chkRemind.Tag = "35041"
        Me.chkRemind.Text = "提醒，提前"
        Me.chkRemind.UseSelectable = True
        '
        '_cboRemind_0
        '
        Me._cboRemind_0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._cboRemind_0.DisplayMember = "text"
        Me._cboRemind_0.Enabled = False
        Me._cboRemind_0.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me._cboRemind_0.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me._cboRemind_0.ItemData = Nothing
        Me._cboRemind_0.ItemHeight = 19
        Me._cboRemind_0.Location = New System.Drawing.Point(79, 46)
        Me._cboRemind_0.Name = "_cboRemind_0"
        Me._cboRemind_0.Size = New System.Drawing.Size(81, 25)
        Me._cboRemind_0.TabIndex = 24
        Me._cboRemind_0.UseSelectable = True
        Me._cboRemind_0.ValueMember = "item"
        '
        'Frame6
        '
        Me.Frame6.BackColor = System.Drawing.Color.Transparent
        Me.Frame6.Controls.Add(Me.cboDlDay)
        Me.Frame6.Controls.Add(Me._picDlTi_1)
        Me.Frame6.Controls.Add(Me._txtDlNum_0)
        Me.Frame6.Controls.Add(Me._cboDlUnit_0)
        Me.Frame6.Controls.Add(Me._Label8_0)
        Me.Frame6.Controls.Add(Me.cboDlFld)
        Me.Frame6.Controls.Add(Me._optDlType_4)
        Me.Frame6.Controls.Add(Me._optDlType_1)
        Me.Frame6.Controls.Add(Me._optDlType_0)
        Me.Frame6.Controls.Add(Me._optDlType_2)
        Me.Frame6.Controls.Add(Me._optDlType_3)
        Me.Frame6.Controls.Add(Me.dtDlTime)
        Me.Frame6.Controls.Add(Me.dtDlDay)
        Me.Frame6.Controls.Add(Me.dtDlTime1)
        Me.Frame6.Controls.Add(Me.Label10)
        Me.Frame6.Controls.Add(Me.cboDlWk)
        Me.Frame6.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(8, 13)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.Size = New System.Drawing.Size(322, 325)
        Me.Frame6.TabIndex = 47
        Me.Frame6.TabStop = False
        Me.Frame6.Tag = "35033"
        Me.Frame6.Text = "到期时限"
        '
        'cboDlDay
        '
        Me.cboDlDay.DisplayMember = "text"
        Me.cboDlDay.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboDlDay.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboDlDay.ItemData = Nothing
        Me.cboDlDay.ItemHeight = 19
        Me.cboDlDay.Location = New System.Drawing.Point(85, 228)
        Me.cboDlDay.Name = "cboDlDay"
        Me.cboDlDay.Size = New System.Drawing.Size(86, 25)
        Me.cboDlDay.TabIndex = 85
        Me.cboDlDay.UseSelectable = True
        Me.cboDlDay.ValueMember = "item"
        '
        '_picDlTi_1
        '
        Me._picDlTi_1.BackColor = System.Drawing.Color.Transparent
        Me._picDlTi_1.Controls.Add(Me._cboDlUnit_1)
        Me._picDlTi_1.Controls.Add(Me._txtDlNum_1)
        Me._picDlTi_1.Controls.Add(Me._Label8_1)
        Me._picDlTi_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._picDlTi_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._picDlTi_1.Location = New System.Drawing.Point(42, 193)
        Me._picDlTi_1.Name = "_picDlTi_1"
        Me._picDlTi_1.Size = New System.Drawing.Size(274, 35)
        Me._picDlTi_1.TabIndex = 90
        Me._picDlTi_1.TabStop = True
        '
        '_cboDlUnit_1
        '
        Me._cboDlUnit_1.DisplayMember = "text"
        Me._cboDlUnit_1.Enabled = False
        Me._cboDlUnit_1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me._cboDlUnit_1.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me._cboDlUnit_1.ItemData = Nothing
        Me._cboDlUnit_1.ItemHeight = 19
        Me._cboDlUnit_1.Location = New System.Drawing.Point(135, 1)
        Me._cboDlUnit_1.Name = "_cboDlUnit_1"
        Me._cboDlUnit_1.Size = New System.Drawing.Size(89, 25)
        Me._cboDlUnit_1.TabIndex = 77
        Me._cboDlUnit_1.UseSelectable = True
        Me._cboDlUnit_1.ValueMember = "item"
        '
        '_txtDlNum_1
        '
        Me._txtDlNum_1.CustomButton.Image = Nothing
        Me._txtDlNum_1.CustomButton.Location = New System.Drawing.Point(107, 1)
        Me._txtDlNum_1.CustomButton.Name = ""
        Me._txtDlNum_1.CustomButton.Size = New System.Drawing.Size(21, 21)
        Me._txtDlNum_1.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me._txtDlNum_1.CustomButton.TabIndex = 1
        Me._txtDlNum_1.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me._txtDlNum_1.CustomButton.UseSelectable = True
        Me._txtDlNum_1.CustomButton.Visible = False
        Me._txtDlNum_1.Enabled = False
        Me._txtDlNum_1.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me._txtDlNum_1.Lines = New String() {"1"}
        Me._txtDlNum_1.Location = New System.Drawing.Point(0, 1)
        Me._txtDlNum_1.MaxLength = 32767
        Me._txtDlNum_1.Name = "_txtDlNum_1"
        Me._txtDlNum_1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me._txtDlNum_1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._txtDlNum_1.SelectedText = ""
        Me._txtDlNum_1.SelectionLength = 0
        Me._txtDlNum_1.SelectionStart = 0
        Me._txtDlNum_1.ShortcutsEnabled = True
        Me._txtDlNum_1.Size = New System.Drawing.Size(129, 23)
        Me._txtDlNum_1.TabIndex = 76
        Me._txtDlNum_1.Text = "1"
        Me._txtDlNum_1.UseSelectable = True
        Me._txtDlNum_1.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me._txtDlNum_1.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        '_Label8_1
        '
        Me._Label8_1.AutoSize = True
        Me._Label8_1.BackColor = System.Drawing.Color.Transparent
        Me._Label8_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_1.FontSize = MetroFramework.MetroLabelSize.Small
        Me._Label8_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_1.Location = New System.Drawing.Point(230, 5)
        Me._Label8_1.Name = "_Label8_1"
        Me._Label8_1.Size = New System.Drawing.Size(35, 17)
        Me._Label8_1.TabIndex = 78
        Me._Label8_1.Tag = "35038"
        Me._Label8_1.Text = "after"
        '
        '_txtDlNum_0
        '
        Me._txtDlNum_0.CustomButton.Image = Nothing
        Me._txtDlNum_0.CustomButton.Location = New System.Drawing.Point(107, 1)
        Me._txtDlNum_0.CustomButton.Name = ""
        Me._txtDlNum_0.CustomButton.Size = New System.Drawing.Size(21, 21)
        Me._txtDlNum_0.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me._txtDlNum_0.CustomButton.TabIndex = 1
        Me._txtDlNum_0.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me._txtDlNum_0.CustomButton.UseSelectable = True
        Me._txtDlNum_0.CustomButton.Visible = False
        Me._txtDlNum_0.Enabled = False
        Me._txtDlNum_0.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me._txtDlNum_0.Lines = New String() {"1"}
        Me._txtDlNum_0.Location = New System.Drawing.Point(42, 82)
        Me._txtDlNum_0.MaxLength = 32767
        Me._txtDlNum_0.Name = "_txtDlNum_0"
        Me._txtDlNum_0.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me._txtDlNum_0.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me._txtDlNum_0.SelectedText = ""
        Me._txtDlNum_0.SelectionLength = 0
        Me._txtDlNum_0.SelectionStart = 0
        Me._txtDlNum_0.ShortcutsEnabled = True
        Me._txtDlNum_0.Size = New System.Drawing.Size(129, 23)
        Me._txtDlNum_0.TabIndex = 96
        Me._txtDlNum_0.Text = "1"
        Me._txtDlNum_0.UseSelectable = True
        Me._txtDlNum_0.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me._txtDlNum_0.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        '_cboDlUnit_0
        '
        Me._cboDlUnit_0.DisplayMember = "text"
        Me._cboDlUnit_0.Enabled = False
        Me._cboDlUnit_0.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me._cboDlUnit_0.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me._cboDlUnit_0.ItemData = Nothing
        Me._cboDlUnit_0.ItemHeight = 19
        Me._cboDlUnit_0.Location = New System.Drawing.Point(177, 82)
        Me._cboDlUnit_0.Name = "_cboDlUnit_0"
        Me._cboDlUnit_0.Size = New System.Drawing.Size(89, 25)
        Me._cboDlUnit_0.TabIndex = 97
        Me._cboDlUnit_0.UseSelectable = True
        Me._cboDlUnit_0.ValueMember = "item"
        '
        '_Label8_0
        '
        Me._Label8_0.AutoSize = True
        Me._Label8_0.BackColor = System.Drawing.Color.Transparent
        Me._Label8_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_0.FontSize = MetroFramework.MetroLabelSize.Small
        Me._Label8_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_0.Location = New System.Drawing.Point(272, 86)
        Me._Label8_0.Name = "_Label8_0"
        Me._Label8_0.Size = New System.Drawing.Size(35, 17)
        Me._Label8_0.TabIndex = 98
        Me._Label8_0.Tag = "35038"
        Me._Label8_0.Text = "after"
        '
        'cboDlFld
        '
        Me.cboDlFld.DisplayMember = "text"
        Me.cboDlFld.Enabled = False
        Me.cboDlFld.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboDlFld.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboDlFld.FormattingEnabled = True
        Me.cboDlFld.ItemData = Nothing
        Me.cboDlFld.ItemHeight = 19
        Me.cboDlFld.Location = New System.Drawing.Point(42, 285)
        Me.cboDlFld.Name = "cboDlFld"
        Me.cboDlFld.Size = New System.Drawing.Size(224, 25)
        Me.cboDlFld.TabIndex = 61
        Me.cboDlFld.UseSelectable = True
        Me.cboDlFld.ValueMember = "item"
        '
        '_optDlType_4
        '
        Me._optDlType_4.AutoSize = True
        Me._optDlType_4.Location = New System.Drawing.Point(18, 262)
        Me._optDlType_4.Name = "_optDlType_4"
        Me._optDlType_4.Size = New System.Drawing.Size(239, 17)
        Me._optDlType_4.TabIndex = 61
        Me._optDlType_4.TabStop = True
        Me._optDlType_4.Tag = "34973"
        Me._optDlType_4.Text = "表单上以下字段的值表示到期时间34973"
        Me._optDlType_4.UseSelectable = True
        '
        '_optDlType_1
        '
        Me._optDlType_1.BackColor = System.Drawing.Color.Transparent
        Me._optDlType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optDlType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optDlType_1.Location = New System.Drawing.Point(18, 56)
        Me._optDlType_1.Name = "_optDlType_1"
    End Sub
End Class
End Namespace
