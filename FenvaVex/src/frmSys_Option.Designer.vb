Namespace FenvaVex
Partial Class frmSys_Option
    Inherits BaseDialogForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSys_Option))
        Me.tabOption = New System.Windows.Forms.TabControl()
        Me.tpgFirst = New System.Windows.Forms.TabPage()
        Me.btnNewTmp = New MetroFramework.Controls.MetroButton()
        Me.txtNewTmp = New MetroFramework.Controls.MetroTextBox()
        Me.chkNewTmp = New MetroFramework.Controls.MetroCheckBox()
        Me.grpSet = New Ocx11.MyGroupBox(Me.components)
        Me.lblSubSet = New MetroFramework.Controls.MetroLabel()
        Me.lblMainSet = New MetroFramework.Controls.MetroLabel()
        Me.cboSubDetails = New Ocx11.MyNoEditCbo()
        Me.cboSubType = New Ocx11.MyNoEditCbo()
        Me.txtSubTitle = New MetroFramework.Controls.MetroTextBox()
        Me.lblSubContent = New MetroFramework.Controls.MetroLabel()
        Me.lblSubTitle = New MetroFramework.Controls.MetroLabel()
        Me.chkSubShow = New MetroFramework.Controls.MetroCheckBox()
        Me.grpSubSet = New Ocx11.MyGroupBox(Me.components)
        Me.cboMainDetails = New Ocx11.MyNoEditCbo()
        Me.cboMainType = New Ocx11.MyNoEditCbo()
        Me.txtMainTitle = New MetroFramework.Controls.MetroTextBox()
        Me.lblMainContent = New MetroFramework.Controls.MetroLabel()
        Me.lblMainTitle = New MetroFramework.Controls.MetroLabel()
        Me.grpMainSet = New Ocx11.MyGroupBox(Me.components)
        Me.lblTitleSet = New MetroFramework.Controls.MetroLabel()
        Me.chkTitleShow = New MetroFramework.Controls.MetroCheckBox()
        Me.grpTitleSet = New Ocx11.MyGroupBox(Me.components)
        Me.chkPageShow = New MetroFramework.Controls.MetroCheckBox()
        Me.cboBanner = New Ocx11.MyNoEditCbo()
        Me.lblBanner = New MetroFramework.Controls.MetroLabel()
        Me.tpgEdit = New System.Windows.Forms.TabPage()
        Me.lblEditor = New MetroFramework.Controls.MetroLabel()
        Me.cboEditors = New Ocx11.MyNoEditCbo()
        Me.chkQuicken = New MetroFramework.Controls.MetroCheckBox()
        Me.chkQry = New MetroFramework.Controls.MetroCheckBox()
        Me.chkPicObj = New MetroFramework.Controls.MetroCheckBox()
        Me.chkTreeObj = New MetroFramework.Controls.MetroCheckBox()
        Me.chkDateObj = New MetroFramework.Controls.MetroCheckBox()
        Me.rdoDown = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoRight = New MetroFramework.Controls.MetroRadioButton()
        Me.lblMove = New MetroFramework.Controls.MetroLabel()
        Me.tpgReport = New System.Windows.Forms.TabPage()
        Me.chkShowQuickFillInWeb = New MetroFramework.Controls.MetroCheckBox()
        Me.lblDescription = New MetroFramework.Controls.MetroLabel()
        Me.grd = New Ocx11.MyGrid()
        Me.tv = New Ocx11.MyTree()
        Me.imgList = New System.Windows.Forms.ImageList(Me.components)
        Me.lblList = New MetroFramework.Controls.MetroLabel()
        Me.tpgShow = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New Ocx11.MyGroupBox(Me.components)
        Me.rdoNoShowDoing = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoShowDoing = New MetroFramework.Controls.MetroRadioButton()
        Me.grpRecentUse = New Ocx11.MyGroupBox(Me.components)
        Me.NumRecent = New System.Windows.Forms.NumericUpDown()
        Me.rdoNoShowRecentUse = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoShowRecentUse = New MetroFramework.Controls.MetroRadioButton()
        Me.grpTodoOrder = New Ocx11.MyGroupBox(Me.components)
        Me.rdoNoShowTodo = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoShowTodo = New MetroFramework.Controls.MetroRadioButton()
        Me.cboTodoOrd = New Ocx11.MyNoEditCbo()
        Me.cboTodoOrderBy = New Ocx11.MyNoEditCbo()
        Me.lblBy = New MetroFramework.Controls.MetroLabel()
        Me.grpPagingSet = New Ocx11.MyGroupBox(Me.components)
        Me.txtPageSize = New MetroFramework.Controls.MetroTextBox()
        Me.Label12 = New MetroFramework.Controls.MetroLabel()
        Me.chkPagingShow = New MetroFramework.Controls.MetroCheckBox()
        Me.grpWorkbenchSet = New Ocx11.MyGroupBox(Me.components)
        Me.txtNumber = New System.Windows.Forms.NumericUpDown()
        Me.cboFlag = New Ocx11.MyNoEditCbo()
        Me.lblRecent = New MetroFramework.Controls.MetroLabel()
        Me.rdoNotShow = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoPartShow = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoAllShow = New MetroFramework.Controls.MetroRadioButton()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.tpgSign = New System.Windows.Forms.TabPage()
        Me.btnSignHW = New MetroFramework.Controls.MetroButton()
        Me.txtSign = New MetroFramework.Controls.MetroTextBox()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.picSign = New System.Windows.Forms.PictureBox()
        Me.btnAdd = New MetroFramework.Controls.MetroButton()
        Me.btnDel = New MetroFramework.Controls.MetroButton()
        Me.btnPic = New MetroFramework.Controls.MetroButton()
        Me.btnSign = New MetroFramework.Controls.MetroButton()
        Me.ltvSign = New System.Windows.Forms.ListView()
        Me.lstSign = New System.Windows.Forms.ImageList(Me.components)
        Me.tpgSysCloseOption = New System.Windows.Forms.TabPage()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.chkUsePowerQry = New MetroFramework.Controls.MetroCheckBox()
        Me.btnResetDefaultCloseOption = New MetroFramework.Controls.MetroButton()
        Me.btnOk = New MetroFramework.Controls.MetroButton()
        Me.btnCnacel = New MetroFramework.Controls.MetroButton()
        Me.tabOption.SuspendLayout()
        Me.tpgFirst.SuspendLayout()
        Me.grpSet.SuspendLayout()
        Me.tpgEdit.SuspendLayout()
        Me.tpgReport.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgShow.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpRecentUse.SuspendLayout()
        CType(Me.NumRecent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpTodoOrder.SuspendLayout()
        Me.grpPagingSet.SuspendLayout()
        Me.grpWorkbenchSet.SuspendLayout()
        CType(Me.txtNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgSign.SuspendLayout()
        CType(Me.picSign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgSysCloseOption.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabOption
        '
        Me.tabOption.Controls.Add(Me.tpgFirst)
        Me.tabOption.Controls.Add(Me.tpgEdit)
        Me.tabOption.Controls.Add(Me.tpgReport)
        Me.tabOption.Controls.Add(Me.tpgShow)
        Me.tabOption.Controls.Add(Me.tpgSign)
        Me.tabOption.Controls.Add(Me.tpgSysCloseOption)
        Me.tabOption.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tabOption.Location = New System.Drawing.Point(14, 41)
        Me.tabOption.Name = "tabOption"
        Me.tabOption.SelectedIndex = 0
        Me.tabOption.Size = New System.Drawing.Size(536, 506)
        Me.tabOption.TabIndex = 0
        '
        'tpgFirst
        '
        Me.tpgFirst.BackColor = System.Drawing.SystemColors.Window
        Me.tpgFirst.Controls.Add(Me.btnNewTmp)
        Me.tpgFirst.Controls.Add(Me.txtNewTmp)
        Me.tpgFirst.Controls.Add(Me.chkNewTmp)
        Me.tpgFirst.Controls.Add(Me.grpSet)
        Me.tpgFirst.Controls.Add(Me.cboBanner)
        Me.tpgFirst.Controls.Add(Me.lblBanner)
        Me.tpgFirst.Location = New System.Drawing.Point(4, 26)
        Me.tpgFirst.Name = "tpgFirst"
        Me.tpgFirst.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgFirst.Size = New System.Drawing.Size(528, 476)
        Me.tpgFirst.TabIndex = 0
        Me.tpgFirst.Tag = "R37601"
        Me.tpgFirst.Text = "首选项37601"
        '
        'btnNewTmp
        '
        Me.btnNewTmp.Location = New System.Drawing.Point(411, 57)
        Me.btnNewTmp.Name = "btnNewTmp"
        Me.btnNewTmp.Size = New System.Drawing.Size(63, 25)
        Me.btnNewTmp.TabIndex = 5
        Me.btnNewTmp.Tag = "R20502"
        Me.btnNewTmp.Text = "选择"
        Me.btnNewTmp.UseSelectable = True
        '
        'txtNewTmp
        '
        '
        '
        '
        Me.txtNewTmp.CustomButton.Image = Nothing
        Me.txtNewTmp.CustomButton.Location = New System.Drawing.Point(175, 1)
        Me.txtNewTmp.CustomButton.Name = ""
        Me.txtNewTmp.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtNewTmp.CustomButton.Style = MetroFramework.MetroColorStyle.Green
        Me.txtNewTmp.CustomButton.TabIndex = 1
        Me.txtNewTmp.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtNewTmp.CustomButton.UseSelectable = True
        Me.txtNewTmp.CustomButton.Visible = False
        Me.txtNewTmp.Enabled = False
        Me.txtNewTmp.Lines = New String(-1) {}
        Me.txtNewTmp.Location = New System.Drawing.Point(206, 56)
        Me.txtNewTmp.MaxLength = 32767
        Me.txtNewTmp.Name = "txtNewTmp"
        Me.txtNewTmp.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtNewTmp.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtNewTmp.SelectedText = ""
        Me.txtNewTmp.SelectionLength = 0
        Me.txtNewTmp.SelectionStart = 0
        Me.txtNewTmp.ShortcutsEnabled = True
        Me.txtNewTmp.Size = New System.Drawing.Size(199, 25)
        Me.txtNewTmp.TabIndex = 4
        Me.txtNewTmp.UseSelectable = True
        Me.txtNewTmp.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtNewTmp.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkNewTmp
        '
        Me.chkNewTmp.AutoSize = True
        Me.chkNewTmp.Location = New System.Drawing.Point(27, 60)
        Me.chkNewTmp.Name = "chkNewTmp"
        Me.chkNewTmp.Size = New System.Drawing.Size(175, 17)
        Me.chkNewTmp.TabIndex = 3
        Me.chkNewTmp.Tag = "R37670"
        Me.chkNewTmp.Text = "登录后自动新建报表R37670"
        Me.chkNewTmp.UseSelectable = True
        '
        'grpSet
        '
        Me.grpSet.Controls.Add(Me.lblSubSet)
        Me.grpSet.Controls.Add(Me.lblMainSet)
        Me.grpSet.Controls.Add(Me.cboSubDetails)
        Me.grpSet.Controls.Add(Me.cboSubType)
        Me.grpSet.Controls.Add(Me.txtSubTitle)
        Me.grpSet.Controls.Add(Me.lblSubContent)
        Me.grpSet.Controls.Add(Me.lblSubTitle)
        Me.grpSet.Controls.Add(Me.chkSubShow)
        Me.grpSet.Controls.Add(Me.grpSubSet)
        Me.grpSet.Controls.Add(Me.cboMainDetails)
        Me.grpSet.Controls.Add(Me.cboMainType)
        Me.grpSet.Controls.Add(Me.txtMainTitle)
        Me.grpSet.Controls.Add(Me.lblMainContent)
        Me.grpSet.Controls.Add(Me.lblMainTitle)
        Me.grpSet.Controls.Add(Me.grpMainSet)
        Me.grpSet.Controls.Add(Me.lblTitleSet)
        Me.grpSet.Controls.Add(Me.chkTitleShow)
        Me.grpSet.Controls.Add(Me.grpTitleSet)
        Me.grpSet.Controls.Add(Me.chkPageShow)
        Me.grpSet.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpSet.Location = New System.Drawing.Point(16, 86)
        Me.grpSet.Name = "grpSet"
        Me.grpSet.Size = New System.Drawing.Size(494, 363)
        Me.grpSet.TabIndex = 2
        Me.grpSet.TabStop = False
        Me.grpSet.Tag = "R37651"
        Me.grpSet.Text = "首页配置37651"
        '
        'lblSubSet
        '
        Me.lblSubSet.AutoSize = True
        Me.lblSubSet.Location = New System.Drawing.Point(22, 231)
        Me.lblSubSet.Name = "lblSubSet"
        Me.lblSubSet.Size = New System.Drawing.Size(93, 20)
        Me.lblSubSet.TabIndex = 11
        Me.lblSubSet.Tag = "R37658"
        Me.lblSubSet.Text = "辅显示区配置"
        '
        'lblMainSet
        '
        Me.lblMainSet.AutoSize = True
        Me.lblMainSet.Location = New System.Drawing.Point(22, 129)
        Me.lblMainSet.Name = "lblMainSet"
        Me.lblMainSet.Size = New System.Drawing.Size(79, 20)
        Me.lblMainSet.TabIndex = 1
        Me.lblMainSet.Tag = "R37655"
        Me.lblMainSet.Text = "主题区配置"
        '
        'cboSubDetails
        '
        Me.cboSubDetails.DisplayMember = "text"
        Me.cboSubDetails.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboSubDetails.FormattingEnabled = True
        Me.cboSubDetails.ItemData = Nothing
        Me.cboSubDetails.ItemHeight = 22
        Me.cboSubDetails.Location = New System.Drawing.Point(247, 316)
        Me.cboSubDetails.Name = "cboSubDetails"
        Me.cboSubDetails.Size = New System.Drawing.Size(224, 28)
        Me.cboSubDetails.TabIndex = 18
        Me.cboSubDetails.UseSelectable = True
        Me.cboSubDetails.ValueMember = "item"
        '
        'cboSubType
        '
        Me.cboSubType.DisplayMember = "text"
        Me.cboSubType.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboSubType.FormattingEnabled = True
        Me.cboSubType.ItemData = Nothing
        Me.cboSubType.ItemHeight = 22
        Me.cboSubType.Location = New System.Drawing.Point(121, 316)
        Me.cboSubType.Name = "cboSubType"
        Me.cboSubType.Size = New System.Drawing.Size(120, 28)
        Me.cboSubType.TabIndex = 17
        Me.cboSubType.UseSelectable = True
        Me.cboSubType.ValueMember = "item"
        '
        'txtSubTitle
        '
        '
        '
        '
        Me.txtSubTitle.CustomButton.Image = Nothing
        Me.txtSubTitle.CustomButton.Location = New System.Drawing.Point(326, 1)
        Me.txtSubTitle.CustomButton.Name = ""
        Me.txtSubTitle.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSubTitle.CustomButton.Style = MetroFramework.MetroColorStyle.Green
        Me.txtSubTitle.CustomButton.TabIndex = 1
        Me.txtSubTitle.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSubTitle.CustomButton.UseSelectable = True
        Me.txtSubTitle.CustomButton.Visible = False
        Me.txtSubTitle.Lines = New String(-1) {}
        Me.txtSubTitle.Location = New System.Drawing.Point(121, 285)
        Me.txtSubTitle.MaxLength = 100
        Me.txtSubTitle.Name = "txtSubTitle"
        Me.txtSubTitle.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSubTitle.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSubTitle.SelectedText = ""
        Me.txtSubTitle.SelectionLength = 0
        Me.txtSubTitle.SelectionStart = 0
        Me.txtSubTitle.ShortcutsEnabled = True
        Me.txtSubTitle.Size = New System.Drawing.Size(350, 25)
        Me.txtSubTitle.TabIndex = 16
        Me.txtSubTitle.UseSelectable = True
        Me.txtSubTitle.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSubTitle.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblSubContent
        '
        Me.lblSubContent.AutoSize = True
        Me.lblSubContent.Location = New System.Drawing.Point(39, 320)
        Me.lblSubContent.Name = "lblSubContent"
        Me.lblSubContent.Size = New System.Drawing.Size(119, 20)
        Me.lblSubContent.TabIndex = cstMaxNum
        Me.lblSubContent.Tag = "R37657"
        Me.lblSubContent.Text = "显示内容：37657"
        '
        'lblSubTitle
        '
        Me.lblSubTitle.AutoSize = True
        Me.lblSubTitle.Location = New System.Drawing.Point(39, 290)
        Me.lblSubTitle.Name = "lblSubTitle"
        Me.lblSubTitle.Size = New System.Drawing.Size(91, 20)
        Me.lblSubTitle.TabIndex = 14
        Me.lblSubTitle.Tag = "R37656"
        Me.lblSubTitle.Text = "标题：37656"
        '
        'chkSubShow
        '
        Me.chkSubShow.AutoSize = True
        Me.chkSubShow.Location = New System.Drawing.Point(39, 257)
        Me.chkSubShow.Name = "chkSubShow"
        Me.chkSubShow.Size = New System.Drawing.Size(83, 17)
        Me.chkSubShow.TabIndex = 13
        Me.chkSubShow.Tag = "R37654"
        Me.chkSubShow.Text = "显示37654"
        Me.chkSubShow.UseSelectable = True
        '
        'grpSubSet
        '
        Me.grpSubSet.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpSubSet.Location = New System.Drawing.Point(108, 238)
        Me.grpSubSet.Name = "grpSubSet"
        Me.grpSubSet.Size = New System.Drawing.Size(366, 2)
        Me.grpSubSet.TabIndex = 12
        Me.grpSubSet.TabStop = False
        '
        'cboMainDetails
        '
        Me.cboMainDetails.DisplayMember = "text"
        Me.cboMainDetails.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboMainDetails.FormattingEnabled = True
        Me.cboMainDetails.ItemData = Nothing
        Me.cboMainDetails.ItemHeight = 22
        Me.cboMainDetails.Location = New System.Drawing.Point(247, 185)
        Me.cboMainDetails.Name = "cboMainDetails"
        Me.cboMainDetails.Size = New System.Drawing.Size(224, 28)
        Me.cboMainDetails.TabIndex = 10
        Me.cboMainDetails.UseSelectable = True
        Me.cboMainDetails.ValueMember = "item"
        '
        'cboMainType
        '
        Me.cboMainType.DisplayMember = "text"
        Me.cboMainType.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboMainType.FormattingEnabled = True
        Me.cboMainType.ItemData = Nothing
        Me.cboMainType.ItemHeight = 22
        Me.cboMainType.Location = New System.Drawing.Point(121, 185)
        Me.cboMainType.Name = "cboMainType"
        Me.cboMainType.Size = New System.Drawing.Size(120, 28)
        Me.cboMainType.TabIndex = 9
        Me.cboMainType.UseSelectable = True
        Me.cboMainType.ValueMember = "item"
        '
        'txtMainTitle
        '
        '
        '
        '
        Me.txtMainTitle.CustomButton.Image = Nothing
        Me.txtMainTitle.CustomButton.Location = New System.Drawing.Point(326, 1)
        Me.txtMainTitle.CustomButton.Name = ""
        Me.txtMainTitle.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtMainTitle.CustomButton.Style = MetroFramework.MetroColorStyle.Green
        Me.txtMainTitle.CustomButton.TabIndex = 1
        Me.txtMainTitle.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMainTitle.CustomButton.UseSelectable = True
        Me.txtMainTitle.CustomButton.Visible = False
        Me.txtMainTitle.Lines = New String(-1) {}
        Me.txtMainTitle.Location = New System.Drawing.Point(121, 154)
        Me.txtMainTitle.MaxLength = 32767
        Me.txtMainTitle.Name = "txtMainTitle"
        Me.txtMainTitle.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMainTitle.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMainTitle.SelectedText = ""
        Me.txtMainTitle.SelectionLength = 0
        Me.txtMainTitle.SelectionStart = 0
        Me.txtMainTitle.ShortcutsEnabled = True
        Me.txtMainTitle.Size = New System.Drawing.Size(350, 25)
        Me.txtMainTitle.TabIndex = 8
        Me.txtMainTitle.UseSelectable = True
        Me.txtMainTitle.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMainTitle.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblMainContent
        '
        Me.lblMainContent.AutoSize = True
        Me.lblMainContent.Location = New System.Drawing.Point(39, 189)
        Me.lblMainContent.Name = "lblMainContent"
        Me.lblMainContent.Size = New System.Drawing.Size(119, 20)
        Me.lblMainContent.TabIndex = 7
        Me.lblMainContent.Tag = "R37657"
        Me.lblMainContent.Text = "显示内容：37657"
        '
        'lblMainTitle
        '
        Me.lblMainTitle.AutoSize = True
        Me.lblMainTitle.Location = New System.Drawing.Point(39, 158)
        Me.lblMainTitle.Name = "lblMainTitle"
        Me.lblMainTitle.Size = New System.Drawing.Size(91, 20)
        Me.lblMainTitle.TabIndex = 6
        Me.lblMainTitle.Tag = "R37656"
        Me.lblMainTitle.Text = "标题：37656"
        '
        'grpMainSet
        '
        Me.grpMainSet.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpMainSet.Location = New System.Drawing.Point(108, 136)
        Me.grpMainSet.Name = "grpMainSet"
        Me.grpMainSet.Size = New System.Drawing.Size(366, 2)
        Me.grpMainSet.TabIndex = 5
        Me.grpMainSet.TabStop = False
        '
        'lblTitleSet
        '
        Me.lblTitleSet.AutoSize = True
        Me.lblTitleSet.Location = New System.Drawing.Point(22, 63)
        Me.lblTitleSet.Name = "lblTitleSet"
        Me.lblTitleSet.Size = New System.Drawing.Size(79, 20)
        Me.lblTitleSet.TabIndex = 4
        Me.lblTitleSet.Tag = "R37653"
        Me.lblTitleSet.Text = "标题区配置"
        '
        'chkTitleShow
        '
        Me.chkTitleShow.AutoSize = True
        Me.chkTitleShow.Location = New System.Drawing.Point(39, 90)
        Me.chkTitleShow.Name = "chkTitleShow"
        Me.chkTitleShow.Size = New System.Drawing.Size(83, 17)
        Me.chkTitleShow.TabIndex = 3
        Me.chkTitleShow.Tag = "R37654"
        Me.chkTitleShow.Text = "显示37654"
        Me.chkTitleShow.UseSelectable = True
        '
        'grpTitleSet
        '
        Me.grpTitleSet.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpTitleSet.Location = New System.Drawing.Point(108, 70)
        Me.grpTitleSet.Name = "grpTitleSet"
        Me.grpTitleSet.Size = New System.Drawing.Size(366, 2)
        Me.grpTitleSet.TabIndex = 2
        Me.grpTitleSet.TabStop = False
        '
        'chkPageShow
        '
        Me.chkPageShow.AutoSize = True
        Me.chkPageShow.Location = New System.Drawing.Point(39, 29)
        Me.chkPageShow.Name = "chkPageShow"
        Me.chkPageShow.Size = New System.Drawing.Size(107, 17)
        Me.chkPageShow.TabIndex = 0
        Me.chkPageShow.Tag = "R37652"
        Me.chkPageShow.Text = "显示首页37652"
        Me.chkPageShow.UseSelectable = True
        '
        'cboBanner
        '
        Me.cboBanner.DisplayMember = "text"
        Me.cboBanner.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboBanner.FormattingEnabled = True
        Me.cboBanner.ItemData = Nothing
        Me.cboBanner.ItemHeight = 22
        Me.cboBanner.Location = New System.Drawing.Point(172, 23)
        Me.cboBanner.Name = "cboBanner"
        Me.cboBanner.Size = New System.Drawing.Size(302, 28)
        Me.cboBanner.TabIndex = 1
        Me.cboBanner.UseSelectable = True
        Me.cboBanner.ValueMember = "item"
        '
        'lblBanner
        '
        Me.lblBanner.AutoSize = True
        Me.lblBanner.Location = New System.Drawing.Point(27, 26)
        Me.lblBanner.Name = "lblBanner"
        Me.lblBanner.Size = New System.Drawing.Size(189, 20)
        Me.lblBanner.TabIndex = 0
        Me.lblBanner.Tag = "R37650"
        Me.lblBanner.Text = "登录后自动进入栏目：37650"
        '
        'tpgEdit
        '
        Me.tpgEdit.BackColor = System.Drawing.SystemColors.Window
        Me.tpgEdit.Controls.Add(Me.lblEditor)
        Me.tpgEdit.Controls.Add(Me.cboEditors)
        Me.tpgEdit.Controls.Add(Me.chkQuicken)
        Me.tpgEdit.Controls.Add(Me.chkQry)
        Me.tpgEdit.Controls.Add(Me.chkPicObj)
        Me.tpgEdit.Controls.Add(Me.chkTreeObj)
        Me.tpgEdit.Controls.Add(Me.chkDateObj)
        Me.tpgEdit.Controls.Add(Me.rdoDown)
        Me.tpgEdit.Controls.Add(Me.rdoRight)
        Me.tpgEdit.Controls.Add(Me.lblMove)
        Me.tpgEdit.Location = New System.Drawing.Point(4, 26)
        Me.tpgEdit.Name = "tpgEdit"
        Me.tpgEdit.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgEdit.Size = New System.Drawing.Size(528, 476)
        Me.tpgEdit.TabIndex = 1
        Me.tpgEdit.Tag = "R37659"
        Me.tpgEdit.Text = "编辑37659"
        '
        'lblEditor
        '
        Me.lblEditor.AutoSize = True
        Me.lblEditor.Location = New System.Drawing.Point(24, 290)
        Me.lblEditor.Name = "lblEditor"
        Me.lblEditor.Size = New System.Drawing.Size(107, 20)
        Me.lblEditor.TabIndex = 0
        Me.lblEditor.Tag = "R37692"
        Me.lblEditor.Text = "电子表格编辑器"
        '
        'cboEditors
        '
        Me.cboEditors.DisplayMember = "text"
        Me.cboEditors.FormattingEnabled = True
        Me.cboEditors.ItemData = Nothing
        Me.cboEditors.ItemHeight = 22
        Me.cboEditors.Location = New System.Drawing.Point(136, 286)
        Me.cboEditors.Name = "cboEditors"
        Me.cboEditors.Size = New System.Drawing.Size(113, 28)
        Me.cboEditors.TabIndex = 2
        Me.cboEditors.UseSelectable = True
        Me.cboEditors.ValueMember = "item"
        '
        'chkQuicken
        '
        Me.chkQuicken.AutoSize = True
        Me.chkQuicken.Location = New System.Drawing.Point(26, 249)
        Me.chkQuicken.Name = "chkQuicken"
        Me.chkQuicken.Size = New System.Drawing.Size(143, 17)
        Me.chkQuicken.TabIndex = 6
        Me.chkQuicken.Tag = "R37635"
        Me.chkQuicken.Text = "广域网应用加速37635"
        Me.chkQuicken.UseSelectable = True
        '
        'chkQry
        '
        Me.chkQry.AutoSize = True
        Me.chkQry.Location = New System.Drawing.Point(26, 212)
        Me.chkQry.Name = "chkQry"
        Me.chkQry.Size = New System.Drawing.Size(203, 17)
        Me.chkQry.TabIndex = 5
        Me.chkQry.Tag = "R37619"
        Me.chkQry.Text = "单击纯查询模板，自动新建37619"
        Me.chkQry.UseSelectable = True
        '
        'chkPicObj
        '
        Me.chkPicObj.AutoSize = True
        Me.chkPicObj.Location = New System.Drawing.Point(26, 172)
        Me.chkPicObj.Name = "chkPicObj"
        Me.chkPicObj.Size = New System.Drawing.Size(192, 17)
        Me.chkPicObj.TabIndex = 4
        Me.chkPicObj.Tag = "R37689"
        Me.chkPicObj.Text = "自动弹出图片（附件）选择窗口"
        Me.chkPicObj.UseSelectable = True
        '
        'chkTreeObj
        '
        Me.chkTreeObj.AutoSize = True
        Me.chkTreeObj.Location = New System.Drawing.Point(26, 133)
        Me.chkTreeObj.Name = "chkTreeObj"
        Me.chkTreeObj.Size = New System.Drawing.Size(383, 17)
        Me.chkTreeObj.TabIndex = 4
        Me.chkTreeObj.Tag = "R37618"
        Me.chkTreeObj.Text = "光标移动到带树型和列表选择的数据项上，自动弹出选择窗口37618"
        Me.chkTreeObj.UseSelectable = True
        '
        'chkDateObj
        '
        Me.chkDateObj.AutoSize = True
        Me.chkDateObj.Location = New System.Drawing.Point(26, 96)
        Me.chkDateObj.Name = "chkDateObj"
        Me.chkDateObj.Size = New System.Drawing.Size(263, 17)
        Me.chkDateObj.TabIndex = 3
        Me.chkDateObj.Tag = "R37617"
        Me.chkDateObj.Text = "输入日期型数据时自动弹出日期选择窗37617"
        Me.chkDateObj.UseSelectable = True
        '
        'rdoDown
        '
        Me.rdoDown.AutoSize = True
        Me.rdoDown.Location = New System.Drawing.Point(185, 59)
        Me.rdoDown.Name = "rdoDown"
        Me.rdoDown.Size = New System.Drawing.Size(83, 17)
        Me.rdoDown.TabIndex = 2
        Me.rdoDown.Tag = "R37616"
        Me.rdoDown.Text = "向下37616"
        Me.rdoDown.UseSelectable = True
        '
        'rdoRight
        '
        Me.rdoRight.AutoSize = True
        Me.rdoRight.Checked = True
        Me.rdoRight.Location = New System.Drawing.Point(43, 59)
        Me.rdoRight.Name = "rdoRight"
        Me.rdoRight.Size = New System.Drawing.Size(83, 17)
        Me.rdoRight.TabIndex = 1
        Me.rdoRight.TabStop = True
        Me.rdoRight.Tag = "R37615"
        Me.rdoRight.Text = "向右37615"
        Me.rdoRight.UseSelectable = True
        '
        'lblMove
        '
        Me.lblMove.AutoSize = True
        Me.lblMove.Location = New System.Drawing.Point(24, 25)
        Me.lblMove.Name = "lblMove"
        Me.lblMove.Size = New System.Drawing.Size(196, 20)
        Me.lblMove.TabIndex = 0
        Me.lblMove.Tag = "R37614"
        Me.lblMove.Text = "按Enter键后移动方向：37614"
        '
        'tpgReport
        '
        Me.tpgReport.BackColor = System.Drawing.SystemColors.Window
        Me.tpgReport.Controls.Add(Me.chkShowQuickFillInWeb)
        Me.tpgReport.Controls.Add(Me.lblDescription)
        Me.tpgReport.Controls.Add(Me.grd)
        Me.tpgReport.Controls.Add(Me.tv)
        Me.tpgReport.Controls.Add(Me.lblList)
        Me.tpgReport.Location = New System.Drawing.Point(4, 26)
        Me.tpgReport.Name = "tpgReport"
        Me.tpgReport.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgReport.Size = New System.Drawing.Size(528, 476)
        Me.tpgReport.TabIndex = 2
        Me.tpgReport.Tag = "R37603"
        Me.tpgReport.Text = "快捷填报工具栏37603"
        '
        'chkShowQuickFillInWeb
        '
        Me.chkShowQuickFillInWeb.AutoSize = True
        Me.chkShowQuickFillInWeb.Location = New System.Drawing.Point(12, 433)
        Me.chkShowQuickFillInWeb.Name = "chkShowQuickFillInWeb"
        Me.chkShowQuickFillInWeb.Size = New System.Drawing.Size(206, 17)
        Me.chkShowQuickFillInWeb.TabIndex = 5
        Me.chkShowQuickFillInWeb.Tag = "R37680"
        Me.chkShowQuickFillInWeb.Text = "Web上显示快速填报工具栏37680"
        Me.chkShowQuickFillInWeb.UseSelectable = True
        '
        'lblDescription
        '
        Me.lblDescription.AutoSize = True
        Me.lblDescription.Location = New System.Drawing.Point(193, 23)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(257, 20)
        Me.lblDescription.TabIndex = 4
        Me.lblDescription.Tag = "R37624"
        Me.lblDescription.Text = "选中报表数/最大可选个数：0/15 37624"
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grd.AutoSort = True
        Me.grd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd.ChkMultiSelect = True
        Me.grd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle1
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(195, 46)
        Me.grd.MultiSelect = False
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.RowHeadersWidth = 30
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.RowTemplate.Height = 23
        Me.grd.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(327, 379)
        Me.grd.TabIndex = 2
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'tv
        '
        Me.tv.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tv.FullRowSelect = True
        Me.tv.HideSelection = False
        Me.tv.HotTracking = True
        Me.tv.ImageIndex = 0
        Me.tv.ImageList = Me.imgList
        Me.tv.ItemHeight = 23
        Me.tv.LeafOnly = False
        Me.tv.Location = New System.Drawing.Point(12, 46)
        Me.tv.MultiSelect = False
        Me.tv.Name = "tv"
        Me.tv.SelectedImageIndex = 0
        Me.tv.ShowLines = False
        Me.tv.Size = New System.Drawing.Size(177, 379)
        Me.tv.TabIndex = 1
        '
        'imgList
        '
        Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgList.TransparentColor = System.Drawing.Color.Transparent
        Me.imgList.Images.SetKeyName(0, "folder")
        Me.imgList.Images.SetKeyName(1, "tmp")
        '
        'lblList
        '
        Me.lblList.AutoSize = True
        Me.lblList.Location = New System.Drawing.Point(12, 22)
        Me.lblList.Name = "lblList"
        Me.lblList.Size = New System.Drawing.Size(161, 20)
        Me.lblList.TabIndex = 0
        Me.lblList.Tag = "R37620"
        Me.lblList.Text = "可新增报表列表：37620"
        '
        'tpgShow
        '
        Me.tpgShow.BackColor = System.Drawing.SystemColors.Window
        Me.tpgShow.Controls.Add(Me.GroupBox2)
        Me.tpgShow.Controls.Add(Me.grpRecentUse)
        Me.tpgShow.Controls.Add(Me.grpTodoOrder)
        Me.tpgShow.Controls.Add(Me.grpPagingSet)
        Me.tpgShow.Controls.Add(Me.grpWorkbenchSet)
        Me.tpgShow.Location = New System.Drawing.Point(4, 26)
        Me.tpgShow.Name = "tpgShow"
        Me.tpgShow.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgShow.Size = New System.Drawing.Size(528, 476)
        Me.tpgShow.TabIndex = 3
        Me.tpgShow.Tag = "R37660"
        Me.tpgShow.Text = "数据显示37660"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdoNoShowDoing)
        Me.GroupBox2.Controls.Add(Me.rdoShowDoing)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(11, 390)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(506, 60)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "R37679"
        Me.GroupBox2.Text = "进行中的待办事宜37679"
        '
        'rdoNoShowDoing
        '
        Me.rdoNoShowDoing.AutoSize = True
        Me.rdoNoShowDoing.Location = New System.Drawing.Point(215, 30)
        Me.rdoNoShowDoing.Name = "rdoNoShowDoing"
        Me.rdoNoShowDoing.Size = New System.Drawing.Size(60, 17)
        Me.rdoNoShowDoing.TabIndex = 2
        Me.rdoNoShowDoing.Tag = "R37641"
        Me.rdoNoShowDoing.Text = "不显示"
        Me.rdoNoShowDoing.UseSelectable = True
        '
        'rdoShowDoing
        '
        Me.rdoShowDoing.AutoSize = True
        Me.rdoShowDoing.Location = New System.Drawing.Point(37, 30)
        Me.rdoShowDoing.Name = "rdoShowDoing"
        Me.rdoShowDoing.Size = New System.Drawing.Size(83, 17)
        Me.rdoShowDoing.TabIndex = 0
        Me.rdoShowDoing.Tag = "R37654"
        Me.rdoShowDoing.Text = "显示59224"
        Me.rdoShowDoing.UseSelectable = True
        '
        'grpRecentUse
        '
        Me.grpRecentUse.Controls.Add(Me.NumRecent)
        Me.grpRecentUse.Controls.Add(Me.rdoNoShowRecentUse)
        Me.grpRecentUse.Controls.Add(Me.rdoShowRecentUse)
        Me.grpRecentUse.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpRecentUse.Location = New System.Drawing.Point(11, 105)
        Me.grpRecentUse.Name = "grpRecentUse"
        Me.grpRecentUse.Size = New System.Drawing.Size(506, 59)
        Me.grpRecentUse.TabIndex = 6
        Me.grpRecentUse.TabStop = False
        Me.grpRecentUse.Tag = "R37674"
        Me.grpRecentUse.Text = "设置最近使用37674"
        '
        'NumRecent
        '
        Me.NumRecent.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.NumRecent.Location = New System.Drawing.Point(126, 29)
        Me.NumRecent.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.NumRecent.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumRecent.Name = "NumRecent"
        Me.NumRecent.Size = New System.Drawing.Size(50, 23)
        Me.NumRecent.TabIndex = 7
        Me.NumRecent.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'rdoNoShowRecentUse
        '
        Me.rdoNoShowRecentUse.AutoSize = True
        Me.rdoNoShowRecentUse.Location = New System.Drawing.Point(215, 32)
        Me.rdoNoShowRecentUse.Name = "rdoNoShowRecentUse"
        Me.rdoNoShowRecentUse.Size = New System.Drawing.Size(95, 17)
        Me.rdoNoShowRecentUse.TabIndex = 2
        Me.rdoNoShowRecentUse.Tag = "R37641"
        Me.rdoNoShowRecentUse.Text = "不显示37641"
        Me.rdoNoShowRecentUse.UseSelectable = True
        '
        'rdoShowRecentUse
        '
        Me.rdoShowRecentUse.AutoSize = True
        Me.rdoShowRecentUse.Location = New System.Drawing.Point(37, 32)
        Me.rdoShowRecentUse.Name = "rdoShowRecentUse"
        Me.rdoShowRecentUse.Size = New System.Drawing.Size(83, 17)
        Me.rdoShowRecentUse.TabIndex = 0
        Me.rdoShowRecentUse.Tag = "R37654"
        Me.rdoShowRecentUse.Text = "显示37654"
        Me.rdoShowRecentUse.UseSelectable = True
        '
        'grpTodoOrder
        '
        Me.grpTodoOrder.Controls.Add(Me.rdoNoShowTodo)
        Me.grpTodoOrder.Controls.Add(Me.rdoShowTodo)
        Me.grpTodoOrder.Controls.Add(Me.cboTodoOrd)
        Me.grpTodoOrder.Controls.Add(Me.cboTodoOrderBy)
        Me.grpTodoOrder.Controls.Add(Me.lblBy)
        Me.grpTodoOrder.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpTodoOrder.Location = New System.Drawing.Point(11, 163)
        Me.grpTodoOrder.Name = "grpTodoOrder"
        Me.grpTodoOrder.Size = New System.Drawing.Size(506, 86)
        Me.grpTodoOrder.TabIndex = 5
        Me.grpTodoOrder.TabStop = False
        Me.grpTodoOrder.Tag = "R37673"
        Me.grpTodoOrder.Text = "待办事宜默认排序37673"
        '
        'rdoNoShowTodo
        '
        Me.rdoNoShowTodo.AutoSize = True
        Me.rdoNoShowTodo.Location = New System.Drawing.Point(215, 24)
        Me.rdoNoShowTodo.Name = "rdoNoShowTodo"
        Me.rdoNoShowTodo.Size = New System.Drawing.Size(95, 17)
        Me.rdoNoShowTodo.TabIndex = 2
        Me.rdoNoShowTodo.Tag = "R37641"
        Me.rdoNoShowTodo.Text = "不显示37641"
        Me.rdoNoShowTodo.UseSelectable = True
        '
        'rdoShowTodo
        '
        Me.rdoShowTodo.AutoSize = True
        Me.rdoShowTodo.Location = New System.Drawing.Point(37, 25)
        Me.rdoShowTodo.Name = "rdoShowTodo"
        Me.rdoShowTodo.Size = New System.Drawing.Size(83, 17)
        Me.rdoShowTodo.TabIndex = 0
        Me.rdoShowTodo.Tag = "R37654"
        Me.rdoShowTodo.Text = "显示37654"
        Me.rdoShowTodo.UseSelectable = True
        '
        'cboTodoOrd
        '
        Me.cboTodoOrd.DisplayMember = "text"
        Me.cboTodoOrd.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboTodoOrd.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboTodoOrd.FormattingEnabled = True
        Me.cboTodoOrd.ItemData = Nothing
        Me.cboTodoOrd.ItemHeight = 19
        Me.cboTodoOrd.Location = New System.Drawing.Point(215, 49)
        Me.cboTodoOrd.Name = "cboTodoOrd"
        Me.cboTodoOrd.Size = New System.Drawing.Size(95, 25)
        Me.cboTodoOrd.TabIndex = 4
        Me.cboTodoOrd.UseSelectable = True
        Me.cboTodoOrd.ValueMember = "item"
        '
        'cboTodoOrderBy
        '
        Me.cboTodoOrderBy.DisplayMember = "text"
        Me.cboTodoOrderBy.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboTodoOrderBy.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboTodoOrderBy.FormattingEnabled = True
        Me.cboTodoOrderBy.ItemData = Nothing
        Me.cboTodoOrderBy.ItemHeight = 19
        Me.cboTodoOrderBy.Location = New System.Drawing.Point(82, 49)
        Me.cboTodoOrderBy.Name = "cboTodoOrderBy"
        Me.cboTodoOrderBy.Size = New System.Drawing.Size(127, 25)
        Me.cboTodoOrderBy.TabIndex = 3
        Me.cboTodoOrderBy.UseSelectable = True
        Me.cboTodoOrderBy.ValueMember = "item"
        '
        'lblBy
        '
        Me.lblBy.AutoSize = True
        Me.lblBy.FontSize = MetroFramework.MetroLabelSize.Small
        Me.lblBy.Location = New System.Drawing.Point(59, 52)
        Me.lblBy.Name = "lblBy"
        Me.lblBy.Size = New System.Drawing.Size(23, 20)
        Me.lblBy.TabIndex = 2
        Me.lblBy.Tag = "R37672"
        Me.lblBy.Text = "按"
        '
        'grpPagingSet
        '
        Me.grpPagingSet.Controls.Add(Me.txtPageSize)
        Me.grpPagingSet.Controls.Add(Me.Label12)
        Me.grpPagingSet.Controls.Add(Me.chkPagingShow)
        Me.grpPagingSet.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpPagingSet.Location = New System.Drawing.Point(11, 11)
        Me.grpPagingSet.Name = "grpPagingSet"
        Me.grpPagingSet.Size = New System.Drawing.Size(506, 88)
        Me.grpPagingSet.TabIndex = 4
        Me.grpPagingSet.TabStop = False
        Me.grpPagingSet.Tag = "R37647"
        Me.grpPagingSet.Text = "分页设置37647"
        '
        'txtPageSize
        '
        '
        '
        '
        Me.txtPageSize.CustomButton.Image = Nothing
        Me.txtPageSize.CustomButton.Location = New System.Drawing.Point(71, 1)
        Me.txtPageSize.CustomButton.Name = ""
        Me.txtPageSize.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtPageSize.CustomButton.Style = MetroFramework.MetroColorStyle.Green
        Me.txtPageSize.CustomButton.TabIndex = 1
        Me.txtPageSize.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtPageSize.CustomButton.UseSelectable = True
        Me.txtPageSize.CustomButton.Visible = False
        Me.txtPageSize.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtPageSize.Lines = New String(-1) {}
        Me.txtPageSize.Location = New System.Drawing.Point(178, 43)
        Me.txtPageSize.MaxLength = 4
        Me.txtPageSize.Name = "txtPageSize"
        Me.txtPageSize.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPageSize.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPageSize.SelectedText = ""
        Me.txtPageSize.SelectionLength = 0
        Me.txtPageSize.SelectionStart = 0
        Me.txtPageSize.ShortcutsEnabled = True
        Me.txtPageSize.Size = New System.Drawing.Size(95, 25)
        Me.txtPageSize.TabIndex = 2
        Me.txtPageSize.UseSelectable = True
        Me.txtPageSize.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtPageSize.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label12.Location = New System.Drawing.Point(53, 45)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(119, 20)
        Me.Label12.TabIndex = 1
        Me.Label12.Tag = "R37649"
        Me.Label12.Text = "每页行数：37649"
        '
        'chkPagingShow
        '
        Me.chkPagingShow.AutoSize = True
        Me.chkPagingShow.Location = New System.Drawing.Point(37, 25)
        Me.chkPagingShow.Name = "chkPagingShow"
        Me.chkPagingShow.Size = New System.Drawing.Size(107, 17)
        Me.chkPagingShow.TabIndex = 0
        Me.chkPagingShow.Tag = "R37648"
        Me.chkPagingShow.Text = "分页显示37648"
        Me.chkPagingShow.UseSelectable = True
        '
        'grpWorkbenchSet
        '
        Me.grpWorkbenchSet.Controls.Add(Me.txtNumber)
        Me.grpWorkbenchSet.Controls.Add(Me.cboFlag)
        Me.grpWorkbenchSet.Controls.Add(Me.lblRecent)
        Me.grpWorkbenchSet.Controls.Add(Me.rdoNotShow)
        Me.grpWorkbenchSet.Controls.Add(Me.rdoPartShow)
        Me.grpWorkbenchSet.Controls.Add(Me.rdoAllShow)
        Me.grpWorkbenchSet.Controls.Add(Me.NumericUpDown1)
        Me.grpWorkbenchSet.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpWorkbenchSet.Location = New System.Drawing.Point(11, 255)
        Me.grpWorkbenchSet.Name = "grpWorkbenchSet"
        Me.grpWorkbenchSet.Size = New System.Drawing.Size(506, 129)
        Me.grpWorkbenchSet.TabIndex = 3
        Me.grpWorkbenchSet.TabStop = False
        Me.grpWorkbenchSet.Tag = "R37640"
        Me.grpWorkbenchSet.Text = "我的工作台显示设置37640"
        '
        'txtNumber
        '
        Me.txtNumber.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.txtNumber.Location = New System.Drawing.Point(142, 93)
        Me.txtNumber.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.txtNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.Size = New System.Drawing.Size(50, 23)
        Me.txtNumber.TabIndex = 6
        Me.txtNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cboFlag
        '
        Me.cboFlag.DisplayMember = "text"
        Me.cboFlag.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboFlag.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboFlag.FormattingEnabled = True
        Me.cboFlag.ItemData = Nothing
        Me.cboFlag.ItemHeight = 19
        Me.cboFlag.Location = New System.Drawing.Point(198, 92)
        Me.cboFlag.Name = "cboFlag"
        Me.cboFlag.Size = New System.Drawing.Size(112, 25)
        Me.cboFlag.TabIndex = 5
        Me.cboFlag.UseSelectable = True
        Me.cboFlag.ValueMember = "item"
        '
        'lblRecent
        '
        Me.lblRecent.AutoSize = True
        Me.lblRecent.FontSize = MetroFramework.MetroLabelSize.Small
        Me.lblRecent.Location = New System.Drawing.Point(59, 91)
        Me.lblRecent.Name = "lblRecent"
        Me.lblRecent.Size = New System.Drawing.Size(77, 20)
        Me.lblRecent.TabIndex = 3
        Me.lblRecent.Tag = "R37644"
        Me.lblRecent.Text = "最近37644"
        '
        'rdoNotShow
        '
        Me.rdoNotShow.AutoSize = True
        Me.rdoNotShow.Location = New System.Drawing.Point(37, 48)
        Me.rdoNotShow.Name = "rdoNotShow"
        Me.rdoNotShow.Size = New System.Drawing.Size(95, 17)
        Me.rdoNotShow.TabIndex = 2
        Me.rdoNotShow.TabStop = True
        Me.rdoNotShow.Tag = "R37641"
        Me.rdoNotShow.Text = "不显示37641"
        Me.rdoNotShow.UseSelectable = True
        '
        'rdoPartShow
        '
        Me.rdoPartShow.AutoSize = True
        Me.rdoPartShow.Location = New System.Drawing.Point(37, 71)
        Me.rdoPartShow.Name = "rdoPartShow"
        Me.rdoPartShow.Size = New System.Drawing.Size(227, 17)
        Me.rdoPartShow.TabIndex = 1
        Me.rdoPartShow.TabStop = True
        Me.rdoPartShow.Tag = "R37643"
        Me.rdoPartShow.Text = "显示最近一段时间的已处理工作37643"
        Me.rdoPartShow.UseSelectable = True
        '
        'rdoAllShow
        '
        Me.rdoAllShow.AutoSize = True
        Me.rdoAllShow.Location = New System.Drawing.Point(37, 25)
        Me.rdoAllShow.Name = "rdoAllShow"
        Me.rdoAllShow.Size = New System.Drawing.Size(107, 17)
        Me.rdoAllShow.TabIndex = 0
        Me.rdoAllShow.TabStop = True
        Me.rdoAllShow.Tag = "R37642"
        Me.rdoAllShow.Text = "显示全部37642"
        Me.rdoAllShow.UseSelectable = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.NumericUpDown1.Location = New System.Drawing.Point(142, 93)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(50, 23)
        Me.NumericUpDown1.TabIndex = 7
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'tpgSign
        '
        Me.tpgSign.BackColor = System.Drawing.SystemColors.Window
        Me.tpgSign.Controls.Add(Me.btnSignHW)
        Me.tpgSign.Controls.Add(Me.txtSign)
        Me.tpgSign.Controls.Add(Me.Label3)
        Me.tpgSign.Controls.Add(Me.Label2)
        Me.tpgSign.Controls.Add(Me.Label1)
        Me.tpgSign.Controls.Add(Me.picSign)
        Me.tpgSign.Controls.Add(Me.btnAdd)
        Me.tpgSign.Controls.Add(Me.btnDel)
        Me.tpgSign.Controls.Add(Me.btnPic)
        Me.tpgSign.Controls.Add(Me.btnSign)
        Me.tpgSign.Controls.Add(Me.ltvSign)
        Me.tpgSign.Location = New System.Drawing.Point(4, 26)
        Me.tpgSign.Name = "tpgSign"
        Me.tpgSign.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSign.Size = New System.Drawing.Size(528, 476)
        Me.tpgSign.TabIndex = 5
        Me.tpgSign.Tag = "R37687"
        Me.tpgSign.Text = "R37687电子签章"
        '
        'btnSignHW
        '
        Me.btnSignHW.Location = New System.Drawing.Point(39, 413)
        Me.btnSignHW.Name = "btnSignHW"
        Me.btnSignHW.Size = New System.Drawing.Size(97, 23)
        Me.btnSignHW.TabIndex = 10
        Me.btnSignHW.Tag = "R37690"
        Me.btnSignHW.Text = "R37690汉王签名板"
        Me.btnSignHW.UseSelectable = True
        '
        'txtSign
        '
        '
        '
        '
        Me.txtSign.CustomButton.Image = Nothing
        Me.txtSign.CustomButton.Location = New System.Drawing.Point(59, 2)
        Me.txtSign.CustomButton.Name = ""
        Me.txtSign.CustomButton.Size = New System.Drawing.Size(63, 63)
        Me.txtSign.CustomButton.Style = MetroFramework.MetroColorStyle.Green
        Me.txtSign.CustomButton.TabIndex = 1
        Me.txtSign.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSign.CustomButton.UseSelectable = True
        Me.txtSign.CustomButton.Visible = False
        Me.txtSign.Lines = New String(-1) {}
        Me.txtSign.Location = New System.Drawing.Point(25, 221)
        Me.txtSign.MaxLength = 32767
        Me.txtSign.Multiline = True
        Me.txtSign.Name = "txtSign"
        Me.txtSign.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSign.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSign.SelectedText = ""
        Me.txtSign.SelectionLength = 0
        Me.txtSign.SelectionStart = 0
        Me.txtSign.ShortcutsEnabled = True
        Me.txtSign.Size = New System.Drawing.Size(125, 68)
        Me.txtSign.TabIndex = 9
        Me.txtSign.UseSelectable = True
        Me.txtSign.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSign.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(173, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Tag = "R37683"
        Me.Label3.Text = "R37683现有签名"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 197)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 20)
        Me.Label2.TabIndex = 7
        Me.Label2.Tag = "R37682"
        Me.Label2.Text = "R37682签名描述"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 20)
        Me.Label1.TabIndex = 6
        Me.Label1.Tag = "R37681"
        Me.Label1.Text = "R37681添加签名"
        '
        'picSign
        '
        Me.picSign.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSign.Location = New System.Drawing.Point(25, 50)
        Me.picSign.Name = "picSign"
        Me.picSign.Size = New System.Drawing.Size(125, 125)
        Me.picSign.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSign.TabIndex = 5
        Me.picSign.TabStop = False
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(175, 413)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(97, 23)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Tag = "R37685"
        Me.btnAdd.Text = "R37685添加"
        Me.btnAdd.UseSelectable = True
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(405, 413)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(97, 23)
        Me.btnDel.TabIndex = 3
        Me.btnDel.Tag = "R37686"
        Me.btnDel.Text = "R37686移除"
        Me.btnDel.UseSelectable = True
        '
        'btnPic
        '
        Me.btnPic.Location = New System.Drawing.Point(39, 369)
        Me.btnPic.Name = "btnPic"
        Me.btnPic.Size = New System.Drawing.Size(97, 23)
        Me.btnPic.TabIndex = 2
        Me.btnPic.Tag = "R37688"
        Me.btnPic.Text = "R37688选择图片"
        Me.btnPic.UseSelectable = True
        '
        'btnSign
        '
        Me.btnSign.Location = New System.Drawing.Point(39, 326)
        Me.btnSign.Name = "btnSign"
        Me.btnSign.Size = New System.Drawing.Size(97, 23)
        Me.btnSign.TabIndex = 1
        Me.btnSign.Tag = "R37684"
        Me.btnSign.Text = "R37684手写签名"
        Me.btnSign.UseSelectable = True
        '
        'ltvSign
        '
        Me.ltvSign.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ltvSign.LargeImageList = Me.lstSign
        Me.ltvSign.Location = New System.Drawing.Point(175, 49)
        Me.ltvSign.Name = "ltvSign"
        Me.ltvSign.Size = New System.Drawing.Size(327, 343)
        Me.ltvSign.SmallImageList = Me.lstSign
        Me.ltvSign.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ltvSign.TabIndex = 0
        Me.ltvSign.UseCompatibleStateImageBehavior = False
        Me.ltvSign.View = System.Windows.Forms.View.SmallIcon
        '
        'lstSign
        '
        Me.lstSign.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.lstSign.ImageSize = New System.Drawing.Size(125, 125)
        Me.lstSign.TransparentColor = System.Drawing.Color.Transparent
        '
        'tpgSysCloseOption
        '
        Me.tpgSysCloseOption.BackColor = System.Drawing.SystemColors.Window
        Me.tpgSysCloseOption.Controls.Add(Me.Label4)
        Me.tpgSysCloseOption.Controls.Add(Me.chkUsePowerQry)
        Me.tpgSysCloseOption.Controls.Add(Me.btnResetDefaultCloseOption)
        Me.tpgSysCloseOption.Location = New System.Drawing.Point(4, 26)
        Me.tpgSysCloseOption.Name = "tpgSysCloseOption"
        Me.tpgSysCloseOption.Size = New System.Drawing.Size(528, 476)
        Me.tpgSysCloseOption.TabIndex = 4
        Me.tpgSysCloseOption.Tag = "R37676"
        Me.tpgSysCloseOption.Text = "系统关闭选项"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(38, 100)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(457, 86)
        Me.Label4.TabIndex = 2
        Me.Label4.Tag = "37695"
        Me.Label4.Text = "注：勾选此选项会导致Excel处于编辑状态时，无法响应新建、保存表单等操作的问题，" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "请按需勾选"
        Me.Label4.WrapToLine = True
        '
        'chkUsePowerQry
        '
        Me.chkUsePowerQry.AutoSize = True
        Me.chkUsePowerQry.Location = New System.Drawing.Point(21, 77)
        Me.chkUsePowerQry.Name = "chkUsePowerQry"
        Me.chkUsePowerQry.Size = New System.Drawing.Size(240, 17)
        Me.chkUsePowerQry.TabIndex = 1
        Me.chkUsePowerQry.Tag = "37694"
        Me.chkUsePowerQry.Text = "解决 Excel 中 Power Query 的兼容问题"
        Me.chkUsePowerQry.UseSelectable = True
        '
        'btnResetDefaultCloseOption
        '
        Me.btnResetDefaultCloseOption.Location = New System.Drawing.Point(21, 31)
        Me.btnResetDefaultCloseOption.Name = "btnResetDefaultCloseOption"
        Me.btnResetDefaultCloseOption.Size = New System.Drawing.Size(189, 25)
        Me.btnResetDefaultCloseOption.TabIndex = 0
        Me.btnResetDefaultCloseOption.Tag = "R37677"
        Me.btnResetDefaultCloseOption.Text = "还原到默认系统关闭设置"
        Me.btnResetDefaultCloseOption.UseSelectable = True
        '
        'btnOk
        '
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(395, 553)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Tag = "R1"
        Me.btnOk.Text = "确定1"
        Me.btnOk.UseSelectable = True
        '
        'btnCnacel
        '
        Me.btnCnacel.Location = New System.Drawing.Point(476, 553)
        Me.btnCnacel.Name = "btnCnacel"
        Me.btnCnacel.Size = New System.Drawing.Size(75, 25)
        Me.btnCnacel.TabIndex = 2
        Me.btnCnacel.Tag = "R2"
        Me.btnCnacel.Text = "取消2"
        Me.btnCnacel.UseSelectable = True
        '
        'frmSys_Option
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(563, 600)
        Me.Controls.Add(Me.btnCnacel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.tabOption)
        Me.Name = "frmSys_Option"
        Me.Resizable = False
        Me.Tag = "R37601"
        Me.Text = "frmSys_Option 37601"
        Me.tabOption.ResumeLayout(False)
        Me.tpgFirst.ResumeLayout(False)
        Me.tpgFirst.PerformLayout()
        Me.grpSet.ResumeLayout(False)
        Me.grpSet.PerformLayout()
        Me.tpgEdit.ResumeLayout(False)
        Me.tpgEdit.PerformLayout()
        Me.tpgReport.ResumeLayout(False)
        Me.tpgReport.PerformLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgShow.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpRecentUse.ResumeLayout(False)
        Me.grpRecentUse.PerformLayout()
        CType(Me.NumRecent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpTodoOrder.ResumeLayout(False)
        Me.grpTodoOrder.PerformLayout()
        Me.grpPagingSet.ResumeLayout(False)
        Me.grpPagingSet.PerformLayout()
        Me.grpWorkbenchSet.ResumeLayout(False)
        Me.grpWorkbenchSet.PerformLayout()
        CType(Me.txtNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgSign.ResumeLayout(False)
        Me.tpgSign.PerformLayout()
        CType(Me.picSign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgSysCloseOption.ResumeLayout(False)
        Me.tpgSysCloseOption.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents chkPicObj As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnSignHW As MetroFramework.Controls.MetroButton
    Friend WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents picSign As System.Windows.Forms.PictureBox
    Friend WithEvents btnAdd As MetroFramework.Controls.MetroButton
    Friend WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Friend WithEvents chkUsePowerQry As MetroFramework.Controls.MetroCheckBox
End Class
End Namespace
