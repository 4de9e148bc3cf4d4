Imports MetroFramework

Namespace FenvaVex
Partial Class frmDgn_Tables
	Inherits BaseDialogForm

#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDgn_Tables))
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Me.tb = New Ocx11.MyToolStrip
		Me.back = New System.Windows.Forms.ToolStripButton
		Me._tb_Button3 = New System.Windows.Forms.ToolStripSeparator
		Me.flds = New System.Windows.Forms.ToolStripButton
		Me._tb_Button5 = New System.Windows.Forms.ToolStripSeparator
		Me.prop = New System.Windows.Forms.ToolStripButton
		Me._tb_Button7 = New System.Windows.Forms.ToolStripSeparator
		Me.link = New System.Windows.Forms.ToolStripButton
		Me._tb_Button9 = New System.Windows.Forms.ToolStripSeparator
		Me.up = New System.Windows.Forms.ToolStripButton
		Me._tb_Button11 = New System.Windows.Forms.ToolStripSeparator
		Me.down = New System.Windows.Forms.ToolStripButton
		Me._tb_Button13 = New System.Windows.Forms.ToolStripSeparator
		Me.refInfo = New System.Windows.Forms.ToolStripButton
		Me._tb_Button15 = New System.Windows.Forms.ToolStripSeparator
		Me.delete = New System.Windows.Forms.ToolStripButton
		Me._tb_Button17 = New System.Windows.Forms.ToolStripSeparator
		Me.create = New System.Windows.Forms.ToolStripButton
		Me.unCreate = New System.Windows.Forms.ToolStripButton
		Me._tb_Button19 = New System.Windows.Forms.ToolStripSeparator
		Me.save = New System.Windows.Forms.ToolStripButton
		Me.tabs = New System.Windows.Forms.TabControl
		Me._tabs_TabPage0 = New System.Windows.Forms.TabPage
		Me.frmRequired = New Ocx11.MyGroupBox(Me.components)
		Me.chkRequired = New MetroFramework.Controls.MetroCheckBox
		Me.Label5 = New MetroFramework.Controls.MetroLabel
		Me.txtTableName = New MetroFramework.Controls.MetroTextBox
		Me.chkCreated = New MetroFramework.Controls.MetroCheckBox
		Me.Frame3 = New Ocx11.MyGroupBox(Me.components)
		Me.cboSheetName = New Ocx11.MyNoEditCbo
		Me.cboStyle = New Ocx11.MyNoEditCbo
		Me.chkExtDown = New MetroFramework.Controls.MetroCheckBox
		Me.chkExtRight = New MetroFramework.Controls.MetroCheckBox
		Me.Label2 = New MetroFramework.Controls.MetroLabel
		Me.Label3 = New MetroFramework.Controls.MetroLabel
		Me.Frame2 = New Ocx11.MyGroupBox(Me.components)
		Me.optHidden = New MetroFramework.Controls.MetroRadioButton
		Me.optVisible = New MetroFramework.Controls.MetroRadioButton
		Me.txtAlias = New MetroFramework.Controls.MetroTextBox
		Me.Label4 = New MetroFramework.Controls.MetroLabel
		Me.Label1 = New MetroFramework.Controls.MetroLabel
		Me._tabs_TabPage1 = New System.Windows.Forms.TabPage
		Me.chkMultiSelect = New MetroFramework.Controls.MetroCheckBox
		Me.SearchBoxFlds = New Ocx11.SearchBoxControl
		Me.lblTabName = New MetroFramework.Controls.MetroLabel
		Me.grdFld = New Ocx11.MyGrid
		Me._tabs_TabPage2 = New System.Windows.Forms.TabPage
		Me.SearchBoxTables = New Ocx11.SearchBoxControl
		Me.Label21 = New MetroFramework.Controls.MetroLabel
		Me.grdTable = New Ocx11.MyGrid
		Me._tabs_TabPage3 = New System.Windows.Forms.TabPage
		Me._fraTab_3 = New System.Windows.Forms.Panel
		Me.btnDown = New MetroFramework.Controls.MetroButton
		Me.btnUp = New MetroFramework.Controls.MetroButton
		Me.btnRemove = New MetroFramework.Controls.MetroButton
		Me.btnAdd = New MetroFramework.Controls.MetroButton
		Me.grdGrp = New Ocx11.MyGrid
		Me.Line2 = New MetroFramework.Controls.MetroLabel
		Me._Image1_1 = New System.Windows.Forms.PictureBox
		Me._Label8_1 = New MetroFramework.Controls.MetroLabel
		Me._tabs_TabPage4 = New System.Windows.Forms.TabPage
		Me._fraTab_4 = New System.Windows.Forms.Panel
		Me._cboOrdNo_1 = New Ocx11.MyNoEditCbo
		Me._cboOrdType_1 = New Ocx11.MyNoEditCbo
		Me._cboOrdNo_2 = New Ocx11.MyNoEditCbo
		Me._cboOrdType_2 = New Ocx11.MyNoEditCbo
		Me._cboOrdNo_3 = New Ocx11.MyNoEditCbo
		Me._cboOrdType_3 = New Ocx11.MyNoEditCbo
		Me.Line1 = New MetroFramework.Controls.MetroLabel
		Me._Label7_0 = New MetroFramework.Controls.MetroLabel
		Me._Label7_1 = New MetroFramework.Controls.MetroLabel
		Me._Label7_2 = New MetroFramework.Controls.MetroLabel
		Me._Image1_0 = New System.Windows.Forms.PictureBox
		Me._Label8_0 = New MetroFramework.Controls.MetroLabel
		Me.tv = New Ocx11.MyNewTree
		Me.mnuTreeMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuFldMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuAttchCompute = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuAttchJoin = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTreePop0 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTreePop1 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTreePop2 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTreePop3 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTreePop4 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTreePop5 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTreePop6 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTreePop7 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTreePop8 = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTreePop9 = New System.Windows.Forms.ToolStripMenuItem
		Me.imgTv = New System.Windows.Forms.ImageList(Me.components)
		Me.imlTreeIcons = New System.Windows.Forms.ImageList(Me.components)
		Me.Image1 = New System.Windows.Forms.PictureBox
		Me.Label7 = New MetroFramework.Controls.MetroLabel
		Me.Label8 = New MetroFramework.Controls.MetroLabel
		Me.cboGrpNo = New Ocx11.MyNoEditCbo
		Me.cboGrpOrdType = New Ocx11.MyNoEditCbo
		Me.cboOrdNo = New Ocx11.MyNoEditCbo
		Me.cboOrdType = New Ocx11.MyNoEditCbo
		Me.fraTab = New System.Windows.Forms.Panel
		Me.mnuTreePop = New System.Windows.Forms.ToolStripMenuItem
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
		Me.mnuTreeAction = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuTreePop_0 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuTreePop_1 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuTreePop_2 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuTreePop_3 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuTreePop_4 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuTreePop_5 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuTreePop_6 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuTreePop_7 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuTreePop_8 = New System.Windows.Forms.ToolStripMenuItem
		Me._mnuTreePop_9 = New System.Windows.Forms.ToolStripMenuItem
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
		Me.tb.SuspendLayout()
		Me.tabs.SuspendLayout()
		Me._tabs_TabPage0.SuspendLayout()
		Me.frmRequired.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me._tabs_TabPage1.SuspendLayout()
		CType(Me.grdFld, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._tabs_TabPage2.SuspendLayout()
		CType(Me.grdTable, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._tabs_TabPage3.SuspendLayout()
		Me._fraTab_3.SuspendLayout()
		CType(Me.grdGrp, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._Image1_1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._tabs_TabPage4.SuspendLayout()
		Me._fraTab_4.SuspendLayout()
		CType(Me._Image1_0, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.mnuTreeMenu.SuspendLayout()
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.MainMenu1.SuspendLayout()
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		Me.SuspendLayout()
		'
		'tb
		'
		Me.tb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.back, Me._tb_Button3, Me.flds, Me._tb_Button5, Me.prop, Me._tb_Button7, Me.link, Me._tb_Button9, Me.up, Me._tb_Button11, Me.down, Me._tb_Button13, Me.refInfo, Me._tb_Button15, Me.delete, Me._tb_Button17, Me.create, Me.unCreate, Me._tb_Button19, Me.save})
		Me.tb.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
		Me.tb.Location = New System.Drawing.Point(0, 0)
		Me.tb.Name = "tb"
		Me.tb.Size = New System.Drawing.Size(708, 25)
		Me.tb.TabIndex = 7
		'
		'back
		'
		Me.back.Image = CType(resources.GetObject("back.Image"), System.Drawing.Image)
		Me.back.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.back.Name = "back"
		Me.back.Size = New System.Drawing.Size(52, 22)
		Me.back.Tag = "35901"
		Me.back.Text = "向上"
		Me.back.Visible = False
		'
		'_tb_Button3
		'
		Me._tb_Button3.AutoSize = False
		Me._tb_Button3.Name = "_tb_Button3"
		Me._tb_Button3.Size = New System.Drawing.Size(10, 24)
		Me._tb_Button3.Visible = False
		'
		'flds
		'
		Me.flds.Image = CType(resources.GetObject("flds.Image"), System.Drawing.Image)
		Me.flds.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.flds.Name = "flds"
		Me.flds.Size = New System.Drawing.Size(52, 22)
		Me.flds.Tag = "35902"
		Me.flds.Text = "字段"
		'
		'_tb_Button5
		'
		Me._tb_Button5.AutoSize = False
		Me._tb_Button5.Name = "_tb_Button5"
		Me._tb_Button5.Size = New System.Drawing.Size(10, 24)
		'
		'prop
		'
		Me.prop.Image = CType(resources.GetObject("prop.Image"), System.Drawing.Image)
		Me.prop.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.prop.Name = "prop"
		Me.prop.Size = New System.Drawing.Size(52, 22)
		Me.prop.Tag = "35903"
		Me.prop.Text = "属性"
		'
		'_tb_Button7
		'
		Me._tb_Button7.AutoSize = False
		Me._tb_Button7.Name = "_tb_Button7"
		Me._tb_Button7.Size = New System.Drawing.Size(10, 24)
		'
		'link
		'
		Me.link.Image = CType(resources.GetObject("link.Image"), System.Drawing.Image)
		Me.link.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.link.Name = "link"
		Me.link.Size = New System.Drawing.Size(52, 22)
		Me.link.Tag = "35993"
		Me.link.Text = "链接"
		'
		'_tb_Button9
		'
		Me._tb_Button9.AutoSize = False
		Me._tb_Button9.Name = "_tb_Button9"
		Me._tb_Button9.Size = New System.Drawing.Size(10, 24)
		'
		'up
		'
		Me.up.Image = CType(resources.GetObject("up.Image"), System.Drawing.Image)
		Me.up.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.up.Name = "up"
		Me.up.Size = New System.Drawing.Size(52, 22)
		Me.up.Tag = "35904"
		Me.up.Text = "上移"
		'
		'_tb_Button11
		'
		Me._tb_Button11.AutoSize = False
		Me._tb_Button11.Name = "_tb_Button11"
		Me._tb_Button11.Size = New System.Drawing.Size(10, 24)
		'
		'down
		'
		Me.down.Image = CType(resources.GetObject("down.Image"), System.Drawing.Image)
		Me.down.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.down.Name = "down"
		Me.down.Size = New System.Drawing.Size(52, 22)
		Me.down.Tag = "35905"
		Me.down.Text = "下移"
		'
		'_tb_Button13
		'
		Me._tb_Button13.AutoSize = False
		Me._tb_Button13.Name = "_tb_Button13"
		Me._tb_Button13.Size = New System.Drawing.Size(10, 24)
		'
		'refInfo
		'
		Me.refInfo.Image = CType(resources.GetObject("refInfo.Image"), System.Drawing.Image)
		Me.refInfo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.refInfo.Name = "refInfo"
		Me.refInfo.Size = New System.Drawing.Size(52, 22)
		Me.refInfo.Tag = "35992"
		Me.refInfo.Text = "引用"
		'
		'_tb_Button15
		'
		Me._tb_Button15.AutoSize = False
		Me._tb_Button15.Name = "_tb_Button15"
		Me._tb_Button15.Size = New System.Drawing.Size(10, 24)
		'
		'delete
		'
		Me.delete.Image = CType(resources.GetObject("delete.Image"), System.Drawing.Image)
		Me.delete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.delete.Name = "delete"
		Me.delete.Size = New System.Drawing.Size(52, 22)
		Me.delete.Tag = "35906"
		Me.delete.Text = "删除"
		'
		'_tb_Button17
		'
		Me._tb_Button17.AutoSize = False
		Me._tb_Button17.Name = "_tb_Button17"
		Me._tb_Button17.Size = New System.Drawing.Size(10, 24)
		'
		'create
		'
		Me.create.Image = CType(resources.GetObject("create.Image"), System.Drawing.Image)
		Me.create.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.create.Name = "create"
		Me.create.Size = New System.Drawing.Size(52, 22)
		Me.create.Tag = "35907"
		Me.create.Text = "创建"
		'
		'unCreate
		'
		Me.unCreate.Image = CType(resources.GetObject("unCreate.Image"), System.Drawing.Image)
		Me.unCreate.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.unCreate.Name = "unCreate"
		Me.unCreate.Size = New System.Drawing.Size(76, 22)
		Me.unCreate.Tag = "35763"
		Me.unCreate.Text = "取消创建"
		'
		'_tb_Button19
		'
		Me._tb_Button19.AutoSize = False
		Me._tb_Button19.Name = "_tb_Button19"
		Me._tb_Button19.Size = New System.Drawing.Size(10, 24)
		'
		'save
		'
		Me.save.Image = CType(resources.GetObject("save.Image"), System.Drawing.Image)
		Me.save.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.save.Name = "save"
		Me.save.Size = New System.Drawing.Size(52, 22)
		Me.save.Tag = "35908"
		Me.save.Text = "保存"
		'
		'tabs
		'
		Me.tabs.Alignment = System.Windows.Forms.TabAlignment.Right
		Me.tabs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.tabs.Controls.Add(Me._tabs_TabPage0)
		Me.tabs.Controls.Add(Me._tabs_TabPage1)
		Me.tabs.Controls.Add(Me._tabs_TabPage2)
		Me.tabs.Controls.Add(Me._tabs_TabPage3)
		Me.tabs.Controls.Add(Me._tabs_TabPage4)
		Me.tabs.ItemSize = New System.Drawing.Size(42, 18)
		Me.tabs.Location = New System.Drawing.Point(-3, 26)
		Me.tabs.Multiline = True
		Me.tabs.Name = "tabs"
		Me.tabs.SelectedIndex = 0
		Me.tabs.Size = New System.Drawing.Size(733, 525)
		Me.tabs.TabIndex = 3
		'
		'_tabs_TabPage0
		'
		Me._tabs_TabPage0.BackColor = System.Drawing.SystemColors.Window
		Me._tabs_TabPage0.Controls.Add(Me.frmRequired)
		Me._tabs_TabPage0.Controls.Add(Me.txtTableName)
		Me._tabs_TabPage0.Controls.Add(Me.chkCreated)
		Me._tabs_TabPage0.Controls.Add(Me.Frame3)
		Me._tabs_TabPage0.Controls.Add(Me.Frame2)
		Me._tabs_TabPage0.Controls.Add(Me.Label1)
		Me._tabs_TabPage0.Location = New System.Drawing.Point(4, 4)
		Me._tabs_TabPage0.Name = "_tabs_TabPage0"
		Me._tabs_TabPage0.Size = New System.Drawing.Size(707, 517)
		Me._tabs_TabPage0.TabIndex = 0
		Me._tabs_TabPage0.Tag = "R35909"
		Me._tabs_TabPage0.Text = "35909"
		'
		'frmRequired
		'
		Me.frmRequired.Controls.Add(Me.chkRequired)
		Me.frmRequired.Controls.Add(Me.Label5)
		Me.frmRequired.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.frmRequired.Location = New System.Drawing.Point(28, 370)
		Me.frmRequired.Name = "frmRequired"
		Me.frmRequired.Size = New System.Drawing.Size(448, 98)
		Me.frmRequired.TabIndex = 51
		Me.frmRequired.TabStop = False
		Me.frmRequired.Tag = "21302"
		Me.frmRequired.Text = "填报设置"
		'
		'chkRequired
		'
		Me.chkRequired.AutoSize = True
		Me.chkRequired.Location = New System.Drawing.Point(26, 31)
		Me.chkRequired.Name = "chkRequired"
		Me.chkRequired.Size = New System.Drawing.Size(48, 17)
		Me.chkRequired.TabIndex = 1
		Me.chkRequired.Tag = "35966"
		Me.chkRequired.Text = "必填"
		Me.chkRequired.UseSelectable = True
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.FontSize = MetroFramework.MetroLabelSize.Small
		Me.Label5.Location = New System.Drawing.Point(39, 51)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(224, 17)
		Me.Label5.TabIndex = 0
		Me.Label5.Tag = "21303"
		Me.Label5.Text = "要求填报时至少输入一行，否则不能保存"
		'
		'txtTableName
		'
		'
		'
		'
		Me.txtTableName.CustomButton.Image = Nothing
		Me.txtTableName.CustomButton.Location = New System.Drawing.Point(247, 1)
		Me.txtTableName.CustomButton.Name = ""
		Me.txtTableName.CustomButton.Size = New System.Drawing.Size(23, 23)
		Me.txtTableName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
		Me.txtTableName.CustomButton.TabIndex = 1
		Me.txtTableName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
		Me.txtTableName.CustomButton.UseSelectable = True
		Me.txtTableName.CustomButton.Visible = False
		Me.txtTableName.Lines = New String(-1) {}
		Me.txtTableName.Location = New System.Drawing.Point(145, 44)
		Me.txtTableName.MaxLength = 32767
		Me.txtTableName.Name = "txtTableName"
		Me.txtTableName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtTableName.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtTableName.SelectedText = ""
		Me.txtTableName.SelectionLength = 0
		Me.txtTableName.SelectionStart = 0
		Me.txtTableName.ShortcutsEnabled = True
		Me.txtTableName.Size = New System.Drawing.Size(271, 25)
		Me.txtTableName.TabIndex = 50
		Me.txtTableName.UseSelectable = True
		Me.txtTableName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
		Me.txtTableName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
		'
		'chkCreated
		'
		Me.chkCreated.BackColor = System.Drawing.Color.Transparent
		Me.chkCreated.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkCreated.Enabled = False
		Me.chkCreated.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkCreated.Location = New System.Drawing.Point(422, 47)
		Me.chkCreated.Name = "chkCreated"
		Me.chkCreated.Size = New System.Drawing.Size(112, 21)
		Me.chkCreated.TabIndex = 44
		Me.chkCreated.Tag = "35915"
		Me.chkCreated.Text = "已创建 35915"
		Me.chkCreated.UseSelectable = True
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.Color.Transparent
		Me.Frame3.Controls.Add(Me.cboSheetName)
		Me.Frame3.Controls.Add(Me.cboStyle)
		Me.Frame3.Controls.Add(Me.chkExtDown)
		Me.Frame3.Controls.Add(Me.chkExtRight)
		Me.Frame3.Controls.Add(Me.Label2)
		Me.Frame3.Controls.Add(Me.Label3)
		Me.Frame3.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(28, 82)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Size = New System.Drawing.Size(449, 148)
		Me.Frame3.TabIndex = 38
		Me.Frame3.TabStop = False
		Me.Frame3.Tag = "35916"
		Me.Frame3.Text = "布局 35916"
		'
		'cboSheetName
		'
		Me.cboSheetName.BackColor = System.Drawing.SystemColors.Control
		Me.cboSheetName.DisplayMember = "text"
		Me.cboSheetName.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.cboSheetName.ItemData = Nothing
		Me.cboSheetName.ItemHeight = 22
		Me.cboSheetName.Location = New System.Drawing.Point(117, 24)
		Me.cboSheetName.Name = "cboSheetName"
		Me.cboSheetName.Size = New System.Drawing.Size(271, 28)
		Me.cboSheetName.TabIndex = 52
		Me.cboSheetName.UseSelectable = True
		Me.cboSheetName.ValueMember = "item"
		'
		'cboStyle
		'
		Me.cboStyle.BackColor = System.Drawing.SystemColors.Control
		Me.cboStyle.DisplayMember = "text"
		Me.cboStyle.Enabled = False
		Me.cboStyle.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.cboStyle.ItemData = Nothing
		Me.cboStyle.ItemHeight = 22
		Me.cboStyle.Location = New System.Drawing.Point(117, 58)
		Me.cboStyle.Name = "cboStyle"
		Me.cboStyle.Size = New System.Drawing.Size(271, 28)
		Me.cboStyle.TabIndex = 41
		Me.cboStyle.UseSelectable = True
		Me.cboStyle.ValueMember = "item"
		'
		'chkExtDown
		'
		Me.chkExtDown.BackColor = System.Drawing.Color.Transparent
		Me.chkExtDown.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkExtDown.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkExtDown.Location = New System.Drawing.Point(117, 92)
		Me.chkExtDown.Name = "chkExtDown"
		Me.chkExtDown.Size = New System.Drawing.Size(185, 21)
		Me.chkExtDown.TabIndex = 40
		Me.chkExtDown.Tag = "35919"
		Me.chkExtDown.Text = "可向下扩展 35919"
		Me.chkExtDown.UseSelectable = True
		'
		'chkExtRight
		'
		Me.chkExtRight.BackColor = System.Drawing.Color.Transparent
		Me.chkExtRight.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkExtRight.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkExtRight.Location = New System.Drawing.Point(117, 119)
		Me.chkExtRight.Name = "chkExtRight"
		Me.chkExtRight.Size = New System.Drawing.Size(193, 21)
		Me.chkExtRight.TabIndex = 39
		Me.chkExtRight.Tag = "35920"
		Me.chkExtRight.Text = "可向右扩展 35920"
		Me.chkExtRight.UseSelectable = True
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(24, 28)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(137, 20)
		Me.Label2.TabIndex = 43
		Me.Label2.Tag = "35917"
		Me.Label2.Text = "所在工作表： 35917"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(24, 62)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(95, 20)
		Me.Label3.TabIndex = 42
		Me.Label3.Tag = "35918"
		Me.Label3.Text = "样式： 35918"
		'
		'Frame2
		'
		Me.Frame2.BackColor = System.Drawing.Color.Transparent
		Me.Frame2.Controls.Add(Me.optHidden)
		Me.Frame2.Controls.Add(Me.optVisible)
		Me.Frame2.Controls.Add(Me.txtAlias)
		Me.Frame2.Controls.Add(Me.Label4)
		Me.Frame2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame2.Location = New System.Drawing.Point(28, 236)
		Me.Frame2.Name = "Frame2"
		Me.Frame2.Size = New System.Drawing.Size(449, 128)
		Me.Frame2.TabIndex = 37
		Me.Frame2.TabStop = False
		Me.Frame2.Tag = "35921"
		Me.Frame2.Text = "我的工作台显示 35921"
		'
		'optHidden
		'
		Me.optHidden.BackColor = System.Drawing.Color.Transparent
		Me.optHidden.Cursor = System.Windows.Forms.Cursors.Default
		Me.optHidden.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optHidden.Location = New System.Drawing.Point(24, 28)
		Me.optHidden.Name = "optHidden"
		Me.optHidden.Size = New System.Drawing.Size(113, 23)
		Me.optHidden.TabIndex = 59
		Me.optHidden.TabStop = True
		Me.optHidden.Tag = "35922"
		Me.optHidden.Text = "隐藏 35922"
		Me.optHidden.UseSelectable = True
		'
		'optVisible
		'
		Me.optVisible.BackColor = System.Drawing.Color.Transparent
		Me.optVisible.Cursor = System.Windows.Forms.Cursors.Default
		Me.optVisible.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optVisible.Location = New System.Drawing.Point(24, 49)
		Me.optVisible.Name = "optVisible"
		Me.optVisible.Size = New System.Drawing.Size(121, 24)
		Me.optVisible.TabIndex = 58
		Me.optVisible.TabStop = True
		Me.optVisible.Tag = "35923"
		Me.optVisible.Text = "显示 35923"
		Me.optVisible.UseSelectable = True
		'
		'txtAlias
		'
		'
		'
		'
		Me.txtAlias.CustomButton.Image = Nothing
		Me.txtAlias.CustomButton.Location = New System.Drawing.Point(247, 1)
		Me.txtAlias.CustomButton.Name = ""
		Me.txtAlias.CustomButton.Size = New System.Drawing.Size(23, 23)
		Me.txtAlias.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
		Me.txtAlias.CustomButton.TabIndex = 1
		Me.txtAlias.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
		Me.txtAlias.CustomButton.UseSelectable = True
		Me.txtAlias.CustomButton.Visible = False
		Me.txtAlias.Lines = New String(-1) {}
		Me.txtAlias.Location = New System.Drawing.Point(117, 78)
		Me.txtAlias.MaxLength = 32767
		Me.txtAlias.Name = "txtAlias"
		Me.txtAlias.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtAlias.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtAlias.SelectedText = ""
		Me.txtAlias.SelectionLength = 0
		Me.txtAlias.SelectionStart = 0
		Me.txtAlias.ShortcutsEnabled = True
		Me.txtAlias.Size = New System.Drawing.Size(271, 25)
		Me.txtAlias.TabIndex = 60
		Me.txtAlias.UseSelectable = True
		Me.txtAlias.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
		Me.txtAlias.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(39, 80)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(123, 20)
		Me.Label4.TabIndex = 61
		Me.Label4.Tag = "35924"
		Me.Label4.Text = "显示别名： 35924"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Label1.Location = New System.Drawing.Point(26, 46)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(137, 20)
		Me.Label1.TabIndex = 45
		Me.Label1.Tag = "35914"
		Me.Label1.Text = "数据表名称： 35914"
		'
		'_tabs_TabPage1
		'
		Me._tabs_TabPage1.BackColor = System.Drawing.SystemColors.Window
		Me._tabs_TabPage1.Controls.Add(Me.chkMultiSelect)
		Me._tabs_TabPage1.Controls.Add(Me.SearchBoxFlds)
		Me._tabs_TabPage1.Controls.Add(Me.lblTabName)
		Me._tabs_TabPage1.Controls.Add(Me.grdFld)
		Me._tabs_TabPage1.Location = New System.Drawing.Point(4, 4)
		Me._tabs_TabPage1.Name = "_tabs_TabPage1"
		Me._tabs_TabPage1.Size = New System.Drawing.Size(707, 517)
		Me._tabs_TabPage1.TabIndex = 1
		Me._tabs_TabPage1.Tag = "R35910"
		Me._tabs_TabPage1.Text = "35910"
		'
		'chkMultiSelect
		'
		Me.chkMultiSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.chkMultiSelect.AutoSize = True
		Me.chkMultiSelect.Location = New System.Drawing.Point(240, 11)
		Me.chkMultiSelect.Name = "chkMultiSelect"
		Me.chkMultiSelect.Size = New System.Drawing.Size(99, 17)
		Me.chkMultiSelect.TabIndex = 54
		Me.chkMultiSelect.Tag = "21319"
		Me.chkMultiSelect.Text = "可多选 21319"
		Me.chkMultiSelect.UseSelectable = True
		'
		'SearchBoxFlds
		'
		Me.SearchBoxFlds.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.SearchBoxFlds.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
		Me.SearchBoxFlds.BackColor = System.Drawing.SystemColors.Control
		Me.SearchBoxFlds.Cursor = System.Windows.Forms.Cursors.Default
		Me.SearchBoxFlds.Grid = Nothing
		Me.SearchBoxFlds.ImeMode = System.Windows.Forms.ImeMode.[On]
		Me.SearchBoxFlds.Location = New System.Drawing.Point(381, 9)
		Me.SearchBoxFlds.Margin = New System.Windows.Forms.Padding(0)
		Me.SearchBoxFlds.Name = "SearchBoxFlds"
		Me.SearchBoxFlds.Size = New System.Drawing.Size(326, 21)
		Me.SearchBoxFlds.TabIndex = 53
		'
		'lblTabName
		'
		Me.lblTabName.AutoSize = True
		Me.lblTabName.BackColor = System.Drawing.Color.Transparent
		Me.lblTabName.Location = New System.Drawing.Point(10, 12)
		Me.lblTabName.Name = "lblTabName"
		Me.lblTabName.Size = New System.Drawing.Size(45, 20)
		Me.lblTabName.TabIndex = 52
		Me.lblTabName.Text = "Label"
		'
		'grdFld
		'
		Me.grdFld.AllowDrop = True
		Me.grdFld.AllowUserToAddRows = False
		Me.grdFld.AllowUserToDeleteRows = False
		DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
		Me.grdFld.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
		Me.grdFld.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grdFld.AutoSort = True
		Me.grdFld.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdFld.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.grdFld.ChkMultiSelect = False
		Me.grdFld.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
		DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
		DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdFld.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
		Me.grdFld.ColumnHeadersHeight = 30
		Me.grdFld.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdFld.DefaultCellStyle = DataGridViewCellStyle3
		Me.grdFld.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
		Me.grdFld.GridColor = System.Drawing.SystemColors.Control
		Me.grdFld.ImageValue = Nothing
		Me.grdFld.Location = New System.Drawing.Point(0, 35)
		Me.grdFld.MultiSelectChecked = False
		Me.grdFld.Name = "grdFld"
		Me.grdFld.ContextMenuStrip = Me.mnuFldMenu
		DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
		DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdFld.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
		Me.grdFld.RowHeadersWidth = 30
		DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
		Me.grdFld.RowsDefaultCellStyle = DataGridViewCellStyle5
		Me.grdFld.RowTemplate.Height = 23
		Me.grdFld.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdFld.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grdFld.Size = New System.Drawing.Size(707, 483)
		Me.grdFld.TabIndex = 47
		Me.grdFld.Value = Nothing
		Me.grdFld.ValueIsIcon = False
		'
		'_tabs_TabPage2
		'
		Me._tabs_TabPage2.BackColor = System.Drawing.SystemColors.Window
		Me._tabs_TabPage2.Controls.Add(Me.SearchBoxTables)
		Me._tabs_TabPage2.Controls.Add(Me.Label21)
		Me._tabs_TabPage2.Controls.Add(Me.grdTable)
		Me._tabs_TabPage2.Location = New System.Drawing.Point(4, 4)
		Me._tabs_TabPage2.Name = "_tabs_TabPage2"
		Me._tabs_TabPage2.Size = New System.Drawing.Size(707, 517)
		Me._tabs_TabPage2.TabIndex = 2
		Me._tabs_TabPage2.Tag = "R35911"
		Me._tabs_TabPage2.Text = "35911"
		'
		'SearchBoxTables
		'
		Me.SearchBoxTables.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.SearchBoxTables.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
		Me.SearchBoxTables.BackColor = System.Drawing.SystemColors.Control
		Me.SearchBoxTables.Cursor = System.Windows.Forms.Cursors.Default
		Me.SearchBoxTables.Grid = Nothing
		Me.SearchBoxTables.ImeMode = System.Windows.Forms.ImeMode.[On]
		Me.SearchBoxTables.Location = New System.Drawing.Point(398, 13)
		Me.SearchBoxTables.Margin = New System.Windows.Forms.Padding(0)
		Me.SearchBoxTables.Name = "SearchBoxTables"
		Me.SearchBoxTables.Size = New System.Drawing.Size(305, 21)
		Me.SearchBoxTables.TabIndex = 6
		'
		'Label21
		'
		Me.Label21.AutoSize = True
		Me.Label21.BackColor = System.Drawing.Color.Transparent
		Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label21.Location = New System.Drawing.Point(10, 13)
		Me.Label21.Name = "Label21"
		Me.Label21.Size = New System.Drawing.Size(133, 20)
		Me.Label21.TabIndex = 5
		Me.Label21.Tag = "35928"
		Me.Label21.Text = "全部数据表：35928"
		'
		'grdTable
		'
		Me.grdTable.AllowUserToAddRows = False
		Me.grdTable.AllowUserToDeleteRows = False
		DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
		Me.grdTable.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
		Me.grdTable.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grdTable.AutoSort = True
		Me.grdTable.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdTable.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.grdTable.ChkMultiSelect = False
		Me.grdTable.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
		DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
		DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdTable.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
		Me.grdTable.ColumnHeadersHeight = 30
		Me.grdTable.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdTable.DefaultCellStyle = DataGridViewCellStyle8
		Me.grdTable.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
		Me.grdTable.GridColor = System.Drawing.SystemColors.Control
		Me.grdTable.ImageValue = Nothing
		Me.grdTable.Location = New System.Drawing.Point(0, 38)
		Me.grdTable.MultiSelectChecked = False
		Me.grdTable.Name = "grdTable"
		DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
		DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdTable.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
		Me.grdTable.RowHeadersWidth = 30
		DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
		Me.grdTable.RowsDefaultCellStyle = DataGridViewCellStyle10
		Me.grdTable.RowTemplate.Height = 23
		Me.grdTable.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdTable.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grdTable.Size = New System.Drawing.Size(744, 480)
		Me.grdTable.TabIndex = 4
		Me.grdTable.Value = Nothing
		Me.grdTable.ValueIsIcon = False
		'
		'_tabs_TabPage3
		'
		Me._tabs_TabPage3.BackColor = System.Drawing.SystemColors.Window
		Me._tabs_TabPage3.Controls.Add(Me._fraTab_3)
		Me._tabs_TabPage3.Location = New System.Drawing.Point(4, 4)
		Me._tabs_TabPage3.Name = "_tabs_TabPage3"
		Me._tabs_TabPage3.Size = New System.Drawing.Size(707, 517)
		Me._tabs_TabPage3.TabIndex = 3
		Me._tabs_TabPage3.Tag = "R35912"
		Me._tabs_TabPage3.Text = "35912"
		'
		'_fraTab_3
		'
		Me._fraTab_3.BackColor = System.Drawing.Color.Transparent
		Me._fraTab_3.Controls.Add(Me.btnDown)
		Me._fraTab_3.Controls.Add(Me.btnUp)
		Me._fraTab_3.Controls.Add(Me.btnRemove)
		Me._fraTab_3.Controls.Add(Me.btnAdd)
		Me._fraTab_3.Controls.Add(Me.grdGrp)
		Me._fraTab_3.Controls.Add(Me.Line2)
		Me._fraTab_3.Controls.Add(Me._Image1_1)
		Me._fraTab_3.Controls.Add(Me._Label8_1)
		Me._fraTab_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._fraTab_3.Dock = System.Windows.Forms.DockStyle.Fill
		Me._fraTab_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._fraTab_3.Location = New System.Drawing.Point(0, 0)
		Me._fraTab_3.Name = "_fraTab_3"
		Me._fraTab_3.Size = New System.Drawing.Size(707, 517)
		Me._fraTab_3.TabIndex = 8
		'
		'btnDown
		'
		Me.btnDown.Location = New System.Drawing.Point(491, 163)
		Me.btnDown.Name = "btnDown"
		Me.btnDown.Size = New System.Drawing.Size(75, 25)
		Me.btnDown.TabIndex = 40
		Me.btnDown.Tag = "24706"
		Me.btnDown.Text = "下移"
		Me.btnDown.UseSelectable = True
		'
		'btnUp
		'
		Me.btnUp.Location = New System.Drawing.Point(491, 132)
		Me.btnUp.Name = "btnUp"
		Me.btnUp.Size = New System.Drawing.Size(75, 25)
		Me.btnUp.TabIndex = 40
		Me.btnUp.Tag = "24705"
		Me.btnUp.Text = "上移"
		Me.btnUp.UseSelectable = True
		'
		'btnRemove
		'
		Me.btnRemove.Location = New System.Drawing.Point(491, 101)
		Me.btnRemove.Name = "btnRemove"
		Me.btnRemove.Size = New System.Drawing.Size(75, 25)
		Me.btnRemove.TabIndex = 40
		Me.btnRemove.Tag = "24704"
		Me.btnRemove.Text = "删除"
		Me.btnRemove.UseSelectable = True
		'
		'btnAdd
		'
		Me.btnAdd.Location = New System.Drawing.Point(491, 70)
		Me.btnAdd.Name = "btnAdd"
		Me.btnAdd.Size = New System.Drawing.Size(75, 25)
		Me.btnAdd.TabIndex = 39
		Me.btnAdd.Tag = "24703"
		Me.btnAdd.Text = "增加"
		Me.btnAdd.UseSelectable = True
		'
		'grdGrp
		'
		Me.grdGrp.AllowUserToAddRows = False
		Me.grdGrp.AllowUserToDeleteRows = False
		DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
		Me.grdGrp.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
		Me.grdGrp.AutoSort = True
		Me.grdGrp.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdGrp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.grdGrp.ChkMultiSelect = False
		Me.grdGrp.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
		DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
		DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdGrp.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
		Me.grdGrp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdGrp.DefaultCellStyle = DataGridViewCellStyle13
		Me.grdGrp.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
		Me.grdGrp.GridColor = System.Drawing.SystemColors.Control
		Me.grdGrp.ImageValue = Nothing
		Me.grdGrp.Location = New System.Drawing.Point(18, 70)
		Me.grdGrp.MultiSelect = False
		Me.grdGrp.MultiSelectChecked = False
		Me.grdGrp.Name = "grdGrp"
		DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
		DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdGrp.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
		Me.grdGrp.RowHeadersWidth = 30
		DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
		Me.grdGrp.RowsDefaultCellStyle = DataGridViewCellStyle15
		Me.grdGrp.RowTemplate.Height = 23
		Me.grdGrp.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdGrp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grdGrp.Size = New System.Drawing.Size(467, 425)
		Me.grdGrp.TabIndex = 38
		Me.grdGrp.Value = Nothing
		Me.grdGrp.ValueIsIcon = False
		'
		'Line2
		'
		Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line2.Location = New System.Drawing.Point(16, 52)
		Me.Line2.Name = "Line2"
		Me.Line2.Size = New System.Drawing.Size(468, 1)
		Me.Line2.TabIndex = 36
		'
		'_Image1_1
		'
		Me._Image1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Image1_1.Image = CType(resources.GetObject("_Image1_1.Image"), System.Drawing.Image)
		Me._Image1_1.Location = New System.Drawing.Point(20, 20)
		Me._Image1_1.Name = "_Image1_1"
		Me._Image1_1.Size = New System.Drawing.Size(16, 16)
		Me._Image1_1.TabIndex = 37
		Me._Image1_1.TabStop = False
		'
		'_Label8_1
		'
		Me._Label8_1.BackColor = System.Drawing.Color.Transparent
		Me._Label8_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label8_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label8_1.Location = New System.Drawing.Point(56, 20)
		Me._Label8_1.Name = "_Label8_1"
		Me._Label8_1.Size = New System.Drawing.Size(429, 21)
		Me._Label8_1.TabIndex = 33
		Me._Label8_1.Tag = "35929"
		Me._Label8_1.Text = "我的工作台中数据，将按以下字段分组：35929"
		'
		'_tabs_TabPage4
		'
		Me._tabs_TabPage4.BackColor = System.Drawing.SystemColors.Window
		Me._tabs_TabPage4.Controls.Add(Me._fraTab_4)
		Me._tabs_TabPage4.Location = New System.Drawing.Point(4, 4)
		Me._tabs_TabPage4.Name = "_tabs_TabPage4"
		Me._tabs_TabPage4.Size = New System.Drawing.Size(707, 517)
		Me._tabs_TabPage4.TabIndex = 4
		Me._tabs_TabPage4.Tag = "R35913"
		Me._tabs_TabPage4.Text = "35913"
		'
		'_fraTab_4
		'
		Me._fraTab_4.BackColor = System.Drawing.Color.Transparent
		Me._fraTab_4.Controls.Add(Me._cboOrdNo_1)
		Me._fraTab_4.Controls.Add(Me._cboOrdType_1)
		Me._fraTab_4.Controls.Add(Me._cboOrdNo_2)
		Me._fraTab_4.Controls.Add(Me._cboOrdType_2)
		Me._fraTab_4.Controls.Add(Me._cboOrdNo_3)
		Me._fraTab_4.Controls.Add(Me._cboOrdType_3)
		Me._fraTab_4.Controls.Add(Me.Line1)
		Me._fraTab_4.Controls.Add(Me._Label7_0)
		Me._fraTab_4.Controls.Add(Me._Label7_1)
		Me._fraTab_4.Controls.Add(Me._Label7_2)
		Me._fraTab_4.Controls.Add(Me._Image1_0)
		Me._fraTab_4.Controls.Add(Me._Label8_0)
		Me._fraTab_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._fraTab_4.Dock = System.Windows.Forms.DockStyle.Fill
		Me._fraTab_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._fraTab_4.Location = New System.Drawing.Point(0, 0)
		Me._fraTab_4.Name = "_fraTab_4"
		Me._fraTab_4.Size = New System.Drawing.Size(707, 517)
		Me._fraTab_4.TabIndex = 9
		'
		'_cboOrdNo_1
		'
		Me._cboOrdNo_1.DisplayMember = "text"
		Me._cboOrdNo_1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me._cboOrdNo_1.ItemData = Nothing
		Me._cboOrdNo_1.ItemHeight = 22
		Me._cboOrdNo_1.Location = New System.Drawing.Point(130, 68)
		Me._cboOrdNo_1.Name = "_cboOrdNo_1"
		Me._cboOrdNo_1.Size = New System.Drawing.Size(230, 28)
		Me._cboOrdNo_1.TabIndex = 15
		Me._cboOrdNo_1.UseSelectable = True
		Me._cboOrdNo_1.ValueMember = "item"
		'
		'_cboOrdType_1
		'
		Me._cboOrdType_1.DisplayMember = "text"
		Me._cboOrdType_1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me._cboOrdType_1.ItemData = Nothing
		Me._cboOrdType_1.ItemHeight = 22
		Me._cboOrdType_1.Location = New System.Drawing.Point(366, 68)
		Me._cboOrdType_1.Name = "_cboOrdType_1"
		Me._cboOrdType_1.Size = New System.Drawing.Size(93, 28)
		Me._cboOrdType_1.TabIndex = 14
		Me._cboOrdType_1.UseSelectable = True
		Me._cboOrdType_1.ValueMember = "item"
		'
		'_cboOrdNo_2
		'
		Me._cboOrdNo_2.DisplayMember = "text"
		Me._cboOrdNo_2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me._cboOrdNo_2.ItemData = Nothing
		Me._cboOrdNo_2.ItemHeight = 22
		Me._cboOrdNo_2.Location = New System.Drawing.Point(130, 102)
		Me._cboOrdNo_2.Name = "_cboOrdNo_2"
		Me._cboOrdNo_2.Size = New System.Drawing.Size(230, 28)
		Me._cboOrdNo_2.TabIndex = 13
		Me._cboOrdNo_2.UseSelectable = True
		Me._cboOrdNo_2.ValueMember = "item"
		'
		'_cboOrdType_2
		'
		Me._cboOrdType_2.DisplayMember = "text"
		Me._cboOrdType_2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me._cboOrdType_2.ItemData = Nothing
		Me._cboOrdType_2.ItemHeight = 22
		Me._cboOrdType_2.Location = New System.Drawing.Point(366, 102)
		Me._cboOrdType_2.Name = "_cboOrdType_2"
		Me._cboOrdType_2.Size = New System.Drawing.Size(93, 28)
		Me._cboOrdType_2.TabIndex = 12
		Me._cboOrdType_2.UseSelectable = True
		Me._cboOrdType_2.ValueMember = "item"
		'
		'_cboOrdNo_3
		'
		Me._cboOrdNo_3.DisplayMember = "text"
		Me._cboOrdNo_3.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me._cboOrdNo_3.ItemData = Nothing
		Me._cboOrdNo_3.ItemHeight = 22
		Me._cboOrdNo_3.Location = New System.Drawing.Point(130, 136)
		Me._cboOrdNo_3.Name = "_cboOrdNo_3"
		Me._cboOrdNo_3.Size = New System.Drawing.Size(230, 28)
		Me._cboOrdNo_3.TabIndex = 11
		Me._cboOrdNo_3.UseSelectable = True
		Me._cboOrdNo_3.ValueMember = "item"
		'
		'_cboOrdType_3
		'
		Me._cboOrdType_3.DisplayMember = "text"
		Me._cboOrdType_3.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me._cboOrdType_3.ItemData = Nothing
		Me._cboOrdType_3.ItemHeight = 22
		Me._cboOrdType_3.Location = New System.Drawing.Point(366, 136)
		Me._cboOrdType_3.Name = "_cboOrdType_3"
		Me._cboOrdType_3.Size = New System.Drawing.Size(93, 28)
		Me._cboOrdType_3.TabIndex = 10
		Me._cboOrdType_3.UseSelectable = True
		Me._cboOrdType_3.ValueMember = "item"
		'
		'Line1
		'
		Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
		Me.Line1.Location = New System.Drawing.Point(18, 52)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(468, 1)
		Me.Line1.TabIndex = 16
		'
		'_Label7_0
		'
		Me._Label7_0.AutoSize = True
		Me._Label7_0.BackColor = System.Drawing.Color.Transparent
		Me._Label7_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label7_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label7_0.Location = New System.Drawing.Point(22, 72)
		Me._Label7_0.Name = "_Label7_0"
		Me._Label7_0.Size = New System.Drawing.Size(147, 20)
		Me._Label7_0.TabIndex = 19
		Me._Label7_0.Tag = "35936"
		Me._Label7_0.Text = "第一排序字段：35936"
		'
		'_Label7_1
		'
		Me._Label7_1.AutoSize = True
		Me._Label7_1.BackColor = System.Drawing.Color.Transparent
		Me._Label7_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label7_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label7_1.Location = New System.Drawing.Point(22, 106)
		Me._Label7_1.Name = "_Label7_1"
		Me._Label7_1.Size = New System.Drawing.Size(147, 20)
		Me._Label7_1.TabIndex = 18
		Me._Label7_1.Tag = "35937"
		Me._Label7_1.Text = "第二排序字段：35937"
		'
		'_Label7_2
		'
		Me._Label7_2.AutoSize = True
		Me._Label7_2.BackColor = System.Drawing.Color.Transparent
		Me._Label7_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label7_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label7_2.Location = New System.Drawing.Point(22, 140)
		Me._Label7_2.Name = "_Label7_2"
		Me._Label7_2.Size = New System.Drawing.Size(147, 20)
		Me._Label7_2.TabIndex = 17
		Me._Label7_2.Tag = "35938"
		Me._Label7_2.Text = "第三排序字段：35938"
		'
		'_Image1_0
		'
		Me._Image1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Image1_0.Image = CType(resources.GetObject("_Image1_0.Image"), System.Drawing.Image)
		Me._Image1_0.Location = New System.Drawing.Point(22, 20)
		Me._Image1_0.Name = "_Image1_0"
		Me._Image1_0.Size = New System.Drawing.Size(16, 16)
		Me._Image1_0.TabIndex = 20
		Me._Image1_0.TabStop = False
		'
		'_Label8_0
		'
		Me._Label8_0.BackColor = System.Drawing.Color.Transparent
		Me._Label8_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label8_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._Label8_0.Location = New System.Drawing.Point(58, 20)
		Me._Label8_0.Name = "_Label8_0"
		Me._Label8_0.Size = New System.Drawing.Size(429, 21)
		Me._Label8_0.TabIndex = 16
		Me._Label8_0.Tag = "35935"
		Me._Label8_0.Text = "我的工作台中的数据，将按以下字段排序：35935"
		'
		'tv
		'
		Me.tv.ContextMenuStrip = Me.mnuTreeMenu
		Me.tv.CreateNewTree = False
		Me.tv.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tv.ImgTreeList = Me.imgTv
		Me.tv.Location = New System.Drawing.Point(0, 0)
		Me.tv.Name = "tv"
		Me.tv.Scrollable = True
		Me.tv.SelectedNode = Nothing
		Me.tv.Size = New System.Drawing.Size(200, 548)
		Me.tv.TabIndex = 0
		'
		'mnuTreeMenu
		'
		Me.mnuTreeMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTreePop0, Me.mnuTreePop1, Me.mnuTreePop2, Me.mnuTreePop3, Me.mnuTreePop4, Me.mnuTreePop5, Me.mnuTreePop6, Me.mnuTreePop7, Me.mnuTreePop8, Me.mnuTreePop9})
		Me.mnuTreeMenu.Name = "treeMenu"
		Me.mnuTreeMenu.Size = New System.Drawing.Size(115, 224)
		'
		'mnuFldMenu
		'
		Me.mnuFldMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAttchCompute, Me.mnuAttchJoin})
		Me.mnuFldMenu.Name = "mnuFldMenu"
		Me.mnuAttchCompute.Name = "mnuAttchCompute"
		Me.mnuAttchCompute.Text = "计算字段..."
		Me.mnuAttchJoin.Name = "mnuAttchJoin"
		Me.mnuAttchJoin.Text = "引用字段..."
		'
		'mnuTreePop0
		'
		Me.mnuTreePop0.Name = "mnuTreePop0"
		Me.mnuTreePop0.Size = New System.Drawing.Size(114, 22)
		Me.mnuTreePop0.Text = "pop01"
		'
		'mnuTreePop1
		'
		Me.mnuTreePop1.Name = "mnuTreePop1"
		Me.mnuTreePop1.Size = New System.Drawing.Size(114, 22)
		Me.mnuTreePop1.Text = "pop02"
		'
		'mnuTreePop2
		'
		Me.mnuTreePop2.Name = "mnuTreePop2"
		Me.mnuTreePop2.Size = New System.Drawing.Size(114, 22)
		Me.mnuTreePop2.Text = "pop03"
		'
		'mnuTreePop3
		'
		Me.mnuTreePop3.Name = "mnuTreePop3"
		Me.mnuTreePop3.Size = New System.Drawing.Size(114, 22)
		Me.mnuTreePop3.Text = "pop04"
		'
		'mnuTreePop4
		'
		Me.mnuTreePop4.Name = "mnuTreePop4"
		Me.mnuTreePop4.Size = New System.Drawing.Size(114, 22)
		Me.mnuTreePop4.Text = "pop05"
		'
		'mnuTreePop5
		'
		Me.mnuTreePop5.Name = "mnuTreePop5"
		Me.mnuTreePop5.Size = New System.Drawing.Size(114, 22)
		Me.mnuTreePop5.Text = "pop06"
		'
		'mnuTreePop6
		'
		Me.mnuTreePop6.Name = "mnuTreePop6"
		Me.mnuTreePop6.Size = New System.Drawing.Size(114, 22)
		Me.mnuTreePop6.Text = "pop07"
		'
		'mnuTreePop7
		'
		Me.mnuTreePop7.Name = "mnuTreePop7"
		Me.mnuTreePop7.Size = New System.Drawing.Size(114, 22)
		Me.mnuTreePop7.Text = "pop08"
		'
		'mnuTreePop8
		'
		Me.mnuTreePop8.Name = "mnuTreePop8"
		Me.mnuTreePop8.Size = New System.Drawing.Size(114, 22)
		Me.mnuTreePop8.Text = "pop09"
		'
		'mnuTreePop9
		'
		Me.mnuTreePop9.Name = "mnuTreePop9"
		Me.mnuTreePop9.Size = New System.Drawing.Size(114, 22)
		Me.mnuTreePop9.Text = "pop10"
		'
		'imgTv
		'
		Me.imgTv.ImageStream = CType(resources.GetObject("imgTv.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imgTv.TransparentColor = System.Drawing.Color.Transparent
		Me.imgTv.Images.SetKeyName(0, "folder")
		Me.imgTv.Images.SetKeyName(1, "table")
		Me.imgTv.Images.SetKeyName(2, "field")
		'
		'imlTreeIcons
		'
		Me.imlTreeIcons.ImageStream = CType(resources.GetObject("imlTreeIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imlTreeIcons.TransparentColor = System.Drawing.Color.Transparent
		Me.imlTreeIcons.Images.SetKeyName(0, "folder")
		Me.imlTreeIcons.Images.SetKeyName(1, "table")
		'
		'Image1
		'
		Me.Image1.Location = New System.Drawing.Point(0, 0)
		Me.Image1.Name = "Image1"
		Me.Image1.Size = New System.Drawing.Size(100, 50)
		Me.Image1.TabIndex = 0
		Me.Image1.TabStop = False
		'
		'Label7
		'
		Me.Label7.Location = New System.Drawing.Point(0, 0)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(100, 23)
		Me.Label7.TabIndex = 0
		'
		'Label8
		'
		Me.Label8.Location = New System.Drawing.Point(0, 0)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(100, 23)
		Me.Label8.TabIndex = 0
		'
		'cboGrpNo
		'
		Me.cboGrpNo.DisplayMember = "text"
		Me.cboGrpNo.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.cboGrpNo.ItemData = Nothing
		Me.cboGrpNo.Location = New System.Drawing.Point(0, 0)
		Me.cboGrpNo.Name = "cboGrpNo"
		Me.cboGrpNo.Size = New System.Drawing.Size(121, 20)
		Me.cboGrpNo.TabIndex = 0
		Me.cboGrpNo.UseSelectable = True
		Me.cboGrpNo.ValueMember = "item"
		'
		'cboGrpOrdType
		'
		Me.cboGrpOrdType.DisplayMember = "text"
		Me.cboGrpOrdType.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.cboGrpOrdType.ItemData = Nothing
		Me.cboGrpOrdType.Location = New System.Drawing.Point(0, 0)
		Me.cboGrpOrdType.Name = "cboGrpOrdType"
		Me.cboGrpOrdType.Size = New System.Drawing.Size(121, 20)
		Me.cboGrpOrdType.TabIndex = 0
		Me.cboGrpOrdType.UseSelectable = True
		Me.cboGrpOrdType.ValueMember = "item"
		'
		'cboOrdNo
		'
		Me.cboOrdNo.DisplayMember = "text"
		Me.cboOrdNo.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.cboOrdNo.ItemData = Nothing
		Me.cboOrdNo.Location = New System.Drawing.Point(0, 0)
		Me.cboOrdNo.Name = "cboOrdNo"
		Me.cboOrdNo.Size = New System.Drawing.Size(121, 20)
		Me.cboOrdNo.TabIndex = 0
		Me.cboOrdNo.UseSelectable = True
		Me.cboOrdNo.ValueMember = "item"
		'
		'cboOrdType
		'
		Me.cboOrdType.DisplayMember = "text"
		Me.cboOrdType.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.cboOrdType.ItemData = Nothing
		Me.cboOrdType.Location = New System.Drawing.Point(0, 0)
		Me.cboOrdType.Name = "cboOrdType"
		Me.cboOrdType.Size = New System.Drawing.Size(121, 20)
		Me.cboOrdType.TabIndex = 0
		Me.cboOrdType.UseSelectable = True
		Me.cboOrdType.ValueMember = "item"
		'
		'fraTab
		'
		Me.fraTab.Location = New System.Drawing.Point(0, 0)
		Me.fraTab.Name = "fraTab"
		Me.fraTab.Size = New System.Drawing.Size(200, 100)
		Me.fraTab.TabIndex = 0
		'
		'mnuTreePop
		'
		Me.mnuTreePop.Name = "mnuTreePop"
		Me.mnuTreePop.Size = New System.Drawing.Size(32, 19)
		'
		'MainMenu1
		'
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp, Me.mnuTreeAction})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(161, 25)
		Me.MainMenu1.TabIndex = 7
		Me.MainMenu1.Visible = False
		'
		'mnuHelp
		'
		Me.mnuHelp.Name = "mnuHelp"
		Me.mnuHelp.Size = New System.Drawing.Size(55, 21)
		Me.mnuHelp.Tag = "R35976"
		Me.mnuHelp.Text = "35976"
		Me.mnuHelp.Visible = False
		'
		'mnuTreeAction
		'
		Me.mnuTreeAction.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuTreePop_0, Me._mnuTreePop_1, Me._mnuTreePop_2, Me._mnuTreePop_3, Me._mnuTreePop_4, Me._mnuTreePop_5, Me._mnuTreePop_6, Me._mnuTreePop_7, Me._mnuTreePop_8, Me._mnuTreePop_9})
		Me.mnuTreeAction.Name = "mnuTreeAction"
		Me.mnuTreeAction.Size = New System.Drawing.Size(55, 21)
		Me.mnuTreeAction.Tag = "R35985"
		Me.mnuTreeAction.Text = "35985"
		'
		'_mnuTreePop_0
		'
		Me._mnuTreePop_0.Name = "_mnuTreePop_0"
		Me._mnuTreePop_0.Size = New System.Drawing.Size(114, 22)
		Me._mnuTreePop_0.Text = "pop01"
		'
		'_mnuTreePop_1
		'
		Me._mnuTreePop_1.Name = "_mnuTreePop_1"
		Me._mnuTreePop_1.Size = New System.Drawing.Size(114, 22)
		Me._mnuTreePop_1.Text = "pop02"
		'
		'_mnuTreePop_2
		'
		Me._mnuTreePop_2.Name = "_mnuTreePop_2"
		Me._mnuTreePop_2.Size = New System.Drawing.Size(114, 22)
		Me._mnuTreePop_2.Text = "pop03"
		'
		'_mnuTreePop_3
		'
		Me._mnuTreePop_3.Name = "_mnuTreePop_3"
		Me._mnuTreePop_3.Size = New System.Drawing.Size(114, 22)
		Me._mnuTreePop_3.Text = "pop04"
		'
		'_mnuTreePop_4
		'
		Me._mnuTreePop_4.Name = "_mnuTreePop_4"
		Me._mnuTreePop_4.Size = New System.Drawing.Size(114, 22)
		Me._mnuTreePop_4.Text = "pop05"
		'
		'_mnuTreePop_5
		'
		Me._mnuTreePop_5.Name = "_mnuTreePop_5"
		Me._mnuTreePop_5.Size = New System.Drawing.Size(114, 22)
		Me._mnuTreePop_5.Text = "pop06"
		'
		'_mnuTreePop_6
		'
		Me._mnuTreePop_6.Name = "_mnuTreePop_6"
		Me._mnuTreePop_6.Size = New System.Drawing.Size(114, 22)
		Me._mnuTreePop_6.Text = "pop07"
		'
		'_mnuTreePop_7
		'
		Me._mnuTreePop_7.Name = "_mnuTreePop_7"
		Me._mnuTreePop_7.Size = New System.Drawing.Size(114, 22)
		Me._mnuTreePop_7.Text = "pop08"
		'
		'_mnuTreePop_8
		'
		Me._mnuTreePop_8.Name = "_mnuTreePop_8"
		Me._mnuTreePop_8.Size = New System.Drawing.Size(114, 22)
		Me._mnuTreePop_8.Text = "pop09"
		'
		'_mnuTreePop_9
		'
		Me._mnuTreePop_9.Name = "_mnuTreePop_9"
		Me._mnuTreePop_9.Size = New System.Drawing.Size(114, 22)
		Me._mnuTreePop_9.Text = "pop10"
		'
		'SplitContainer1
		'
		Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
		Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
		Me.SplitContainer1.Name = "SplitContainer1"
		'
		'SplitContainer1.Panel1
		'
		Me.SplitContainer1.Panel1.Controls.Add(Me.tv)
		Me.SplitContainer1.Panel1.Controls.Add(Me.MainMenu1)
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.Controls.Add(Me.tabs)
		Me.SplitContainer1.Panel2.Controls.Add(Me.tb)
		Me.SplitContainer1.Size = New System.Drawing.Size(912, 548)
		Me.SplitContainer1.SplitterDistance = 200
		Me.SplitContainer1.TabIndex = 8
		'
		'frmDgn_Tables
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(915, 579)
		Me.Controls.Add(Me.SplitContainer1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(11, 22)
		Me.MaximizeBox = True
		Me.MinimizeBox = True
		Me.Name = "frmDgn_Tables"
		Me.Padding = New System.Windows.Forms.Padding(2, 30, 1, 1)
		Me.Tag = "35900"
		Me.Text = "管理数据表 35900"
		Me.tb.ResumeLayout(False)
		Me.tb.PerformLayout()
		Me.tabs.ResumeLayout(False)
		Me._tabs_TabPage0.ResumeLayout(False)
		Me._tabs_TabPage0.PerformLayout()
		Me.frmRequired.ResumeLayout(False)
		Me.frmRequired.PerformLayout()
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.Frame2.ResumeLayout(False)
		Me.Frame2.PerformLayout()
		Me._tabs_TabPage1.ResumeLayout(False)
		Me._tabs_TabPage1.PerformLayout()
		CType(Me.grdFld, System.ComponentModel.ISupportInitialize).EndInit()
		Me._tabs_TabPage2.ResumeLayout(False)
		Me._tabs_TabPage2.PerformLayout()
		CType(Me.grdTable, System.ComponentModel.ISupportInitialize).EndInit()
		Me._tabs_TabPage3.ResumeLayout(False)
		Me._fraTab_3.ResumeLayout(False)
		CType(Me.grdGrp, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._Image1_1, System.ComponentModel.ISupportInitialize).EndInit()
		Me._tabs_TabPage4.ResumeLayout(False)
		Me._fraTab_4.ResumeLayout(False)
		Me._fraTab_4.PerformLayout()
		CType(Me._Image1_0, System.ComponentModel.ISupportInitialize).EndInit()
		Me.mnuTreeMenu.ResumeLayout(False)
		CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel1.PerformLayout()
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		Me.SplitContainer1.Panel2.PerformLayout()
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SplitContainer1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
End Namespace
