Namespace FenvaVex
Partial Class frmAdm_SysOption
    Inherits FenvaVex.BaseDialogForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cdgColor = New System.Windows.Forms.ColorDialog()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.chkResetPwd = New MetroFramework.Controls.MetroCheckBox()
        Me.chkWfConExec = New MetroFramework.Controls.MetroCheckBox()
        Me.chkFinger = New MetroFramework.Controls.MetroCheckBox()
        Me.lblWf = New MetroFramework.Controls.MetroLabel()
        Me.chkDoMain = New MetroFramework.Controls.MetroCheckBox()
        Me.chkRole = New MetroFramework.Controls.MetroCheckBox()
        Me.chkOutUser = New MetroFramework.Controls.MetroCheckBox()
        Me.chkRegUser = New MetroFramework.Controls.MetroCheckBox()
        Me.cmdOpt = New MetroFramework.Controls.MetroButton()
        Me.chkAttLimit = New MetroFramework.Controls.MetroCheckBox()
        Me.cboAttLimit = New Ocx11.MyNoEditCbo()
        Me.txtAttLimit = New MetroFramework.Controls.MetroTextBox()
        Me.chkDirectSql = New MetroFramework.Controls.MetroCheckBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Frame3 = New Ocx11.MyGroupBox(Me.components)
        Me.chkCaseEnableditStyle = New MetroFramework.Controls.MetroCheckBox()
        Me.btnCaseUnableditStyle = New MetroFramework.Controls.MetroButton()
        Me.chkCaseUnableditStyle = New MetroFramework.Controls.MetroCheckBox()
        Me.btnCaseEnableditStyle = New MetroFramework.Controls.MetroButton()
        Me.chkSecurity = New MetroFramework.Controls.MetroCheckBox()
        Me.chkHidHead = New MetroFramework.Controls.MetroCheckBox()
        Me.chkHidGridline = New MetroFramework.Controls.MetroCheckBox()
        Me.chkHidEditBox = New MetroFramework.Controls.MetroCheckBox()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.Frame2 = New Ocx11.MyGroupBox(Me.components)
        Me.optMenuStyle1 = New MetroFramework.Controls.MetroRadioButton()
        Me.optMenuStyle0 = New MetroFramework.Controls.MetroRadioButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.chkSyncDept = New MetroFramework.Controls.MetroCheckBox()
        Me.txtFilter = New MetroFramework.Controls.MetroTextBox()
        Me.grpSche = New Ocx11.MyGroupBox(Me.components)
        Me.txtSche = New MetroFramework.Controls.MetroTextBox()
        Me.cmdSche = New MetroFramework.Controls.MetroButton()
        Me.txtLDLoginNameProp = New MetroFramework.Controls.MetroTextBox()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.chkTimingSync = New MetroFramework.Controls.MetroCheckBox()
        Me.chkLDUidFirst = New MetroFramework.Controls.MetroCheckBox()
        Me.txtLDPasswd = New MetroFramework.Controls.MetroTextBox()
        Me.txtLDBindDN = New MetroFramework.Controls.MetroTextBox()
        Me.txtLDBaseDN = New MetroFramework.Controls.MetroTextBox()
        Me.txtLDPort = New MetroFramework.Controls.MetroTextBox()
        Me.txtLDHost = New MetroFramework.Controls.MetroTextBox()
        Me.chkLD = New MetroFramework.Controls.MetroCheckBox()
        Me.Label6 = New MetroFramework.Controls.MetroLabel()
        Me.Label7 = New MetroFramework.Controls.MetroLabel()
        Me.Label8 = New MetroFramework.Controls.MetroLabel()
        Me.Label9 = New MetroFramework.Controls.MetroLabel()
        Me.Label11 = New MetroFramework.Controls.MetroLabel()
        Me.Label12 = New MetroFramework.Controls.MetroLabel()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.chkUserAutoTask = New MetroFramework.Controls.MetroCheckBox()
        Me.chkWaterMarking = New MetroFramework.Controls.MetroCheckBox()
        Me.btnWaterMarkingSetting = New MetroFramework.Controls.MetroButton()
        Me.labVerTime = New MetroFramework.Controls.MetroLabel()
        Me.nudVerTime = New System.Windows.Forms.NumericUpDown()
        Me.labVerCode = New MetroFramework.Controls.MetroLabel()
        Me.chkVerify = New MetroFramework.Controls.MetroCheckBox()
        Me.chkSmtp = New MetroFramework.Controls.MetroCheckBox()
        Me.chkSms = New MetroFramework.Controls.MetroCheckBox()
        Me.tpNFS = New System.Windows.Forms.TabPage()
        Me.ChkNFSMenuEnabled = New MetroFramework.Controls.MetroCheckBox()
        Me.ChkSaveFileInNFS = New MetroFramework.Controls.MetroCheckBox()
        Me.ChkUseNFS = New MetroFramework.Controls.MetroCheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.chkUpdateUsers = New MetroFramework.Controls.MetroCheckBox()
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
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me.btnImageBrowser = New MetroFramework.Controls.MetroButton()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.txtAppImage = New MetroFramework.Controls.MetroTextBox()
        Me.chkAppImage = New MetroFramework.Controls.MetroCheckBox()
        Me.txtSysName = New MetroFramework.Controls.MetroTextBox()
        Me.txtSysCaption = New MetroFramework.Controls.MetroTextBox()
        Me.chkSysName = New MetroFramework.Controls.MetroCheckBox()
        Me.chkSysCaption = New MetroFramework.Controls.MetroCheckBox()
        Me.tpBI = New System.Windows.Forms.TabPage()
        Me.chkUseBI = New MetroFramework.Controls.MetroCheckBox()
        Me.pnlUrl = New System.Windows.Forms.Panel()
        Me.btnDelUrl = New MetroFramework.Controls.MetroButton()
        Me.btnAddUrl = New MetroFramework.Controls.MetroButton()
        Me.grdUrl = New Ocx11.MyGrid()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.chkHasMultiUrl = New MetroFramework.Controls.MetroCheckBox()
        Me.txtUrl = New MetroFramework.Controls.MetroTextBox()
        Me.tpCloud = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New Ocx11.MyGroupBox(Me.components)
        Me.txtTxCloudKey = New MetroFramework.Controls.MetroTextBox()
        Me.txtTxCloudId = New MetroFramework.Controls.MetroTextBox()
        Me.Label10 = New MetroFramework.Controls.MetroLabel()
        Me.Label5 = New MetroFramework.Controls.MetroLabel()
        Me.SSTab1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.grpSche.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.nudVerTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpNFS.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpBI.SuspendLayout()
        Me.pnlUrl.SuspendLayout()
        CType(Me.grdUrl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpCloud.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(1094, 196)
        Me.cmdCancel.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(150, 50)
        Me.cmdCancel.TabIndex = 46
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(1094, 134)
        Me.cmdOk.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(150, 50)
        Me.cmdOk.TabIndex = 45
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me.TabPage0)
        Me.SSTab1.Controls.Add(Me.TabPage1)
        Me.SSTab1.Controls.Add(Me.TabPage2)
        Me.SSTab1.Controls.Add(Me.TabPage3)
        Me.SSTab1.Controls.Add(Me.tpNFS)
        Me.SSTab1.Controls.Add(Me.TabPage5)
        Me.SSTab1.Controls.Add(Me.TabPage6)
        Me.SSTab1.Controls.Add(Me.tpBI)
        Me.SSTab1.Controls.Add(Me.tpCloud)
        Me.SSTab1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(20, 90)
        Me.SSTab1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(1070, 870)
        Me.SSTab1.TabIndex = 0
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage0.Controls.Add(Me.chkResetPwd)
        Me.TabPage0.Controls.Add(Me.chkWfConExec)
        Me.TabPage0.Controls.Add(Me.chkFinger)
        Me.TabPage0.Controls.Add(Me.lblWf)
        Me.TabPage0.Controls.Add(Me.chkDoMain)
        Me.TabPage0.Controls.Add(Me.chkRole)
        Me.TabPage0.Controls.Add(Me.chkOutUser)
        Me.TabPage0.Controls.Add(Me.chkRegUser)
        Me.TabPage0.Controls.Add(Me.cmdOpt)
        Me.TabPage0.Controls.Add(Me.chkAttLimit)
        Me.TabPage0.Controls.Add(Me.cboAttLimit)
        Me.TabPage0.Controls.Add(Me.txtAttLimit)
        Me.TabPage0.Controls.Add(Me.chkDirectSql)
        Me.TabPage0.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.TabPage0.Location = New System.Drawing.Point(8, 26)
        Me.TabPage0.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Size = New System.Drawing.Size(1054, 836)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Tag = "21401"
        Me.TabPage0.Text = "21401"
        '
        'chkResetPwd
        '
        Me.chkResetPwd.BackColor = System.Drawing.Color.Transparent
        Me.chkResetPwd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkResetPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkResetPwd.Location = New System.Drawing.Point(44, 458)
        Me.chkResetPwd.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkResetPwd.Name = "chkResetPwd"
        Me.chkResetPwd.Size = New System.Drawing.Size(642, 38)
        Me.chkResetPwd.TabIndex = 35
        Me.chkResetPwd.Tag = "21493"
        Me.chkResetPwd.Text = "开启密码找回功能21493"
        Me.chkResetPwd.UseSelectable = True
        '
        'chkWfConExec
        '
        Me.chkWfConExec.AutoSize = True
        Me.chkWfConExec.Location = New System.Drawing.Point(44, 674)
        Me.chkWfConExec.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkWfConExec.Name = "chkWfConExec"
        Me.chkWfConExec.Size = New System.Drawing.Size(428, 31)
        Me.chkWfConExec.TabIndex = 8
        Me.chkWfConExec.Tag = "21459"
        Me.chkWfConExec.Text = "允许工作流分支任务并行办理21459"
        Me.chkWfConExec.UseSelectable = True
        Me.chkWfConExec.Visible = False
        '
        'chkFinger
        '
        Me.chkFinger.AutoSize = True
        Me.chkFinger.Location = New System.Drawing.Point(44, 358)
        Me.chkFinger.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkFinger.Name = "chkFinger"
        Me.chkFinger.Size = New System.Drawing.Size(300, 31)
        Me.chkFinger.TabIndex = 9
        Me.chkFinger.Tag = "R21466"
        Me.chkFinger.Text = "支持指纹仪验证R21466"
        Me.chkFinger.UseSelectable = True
        Me.chkFinger.Visible = False
        '
        'lblWf
        '
        Me.lblWf.FontSize = MetroFramework.MetroLabelSize.Small
        Me.lblWf.Location = New System.Drawing.Point(80, 720)
        Me.lblWf.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblWf.Name = "lblWf"
        Me.lblWf.Size = New System.Drawing.Size(934, 76)
        Me.lblWf.TabIndex = 34
        Me.lblWf.Tag = "21460"
        Me.lblWf.Text = "(若勾选此选项，需在模板上做特别处理，以避免数据藏独和丢失)21460"
        Me.lblWf.Visible = False
        Me.lblWf.WrapToLine = True
        '
        'chkDoMain
        '
        Me.chkDoMain.BackColor = System.Drawing.Color.Transparent
        Me.chkDoMain.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDoMain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDoMain.Location = New System.Drawing.Point(44, 44)
        Me.chkDoMain.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkDoMain.Name = "chkDoMain"
        Me.chkDoMain.Size = New System.Drawing.Size(482, 38)
        Me.chkDoMain.TabIndex = 1
        Me.chkDoMain.Tag = "21403"
        Me.chkDoMain.Text = "开启导入域帐户功能21403"
        Me.chkDoMain.UseSelectable = True
        '
        'chkRole
        '
        Me.chkRole.BackColor = System.Drawing.Color.Transparent
        Me.chkRole.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRole.Location = New System.Drawing.Point(44, 96)
        Me.chkRole.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkRole.Name = "chkRole"
        Me.chkRole.Size = New System.Drawing.Size(450, 38)
        Me.chkRole.TabIndex = 2
        Me.chkRole.Tag = "21404"
        Me.chkRole.Text = "开启角色分组功能21404"
        Me.chkRole.UseSelectable = True
        '
        'chkOutUser
        '
        Me.chkOutUser.BackColor = System.Drawing.Color.Transparent
        Me.chkOutUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOutUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOutUser.Location = New System.Drawing.Point(44, 148)
        Me.chkOutUser.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkOutUser.Name = "chkOutUser"
        Me.chkOutUser.Size = New System.Drawing.Size(650, 38)
        Me.chkOutUser.TabIndex = 3
        Me.chkOutUser.Tag = "21405"
        Me.chkOutUser.Text = "开启建立外部机构及用户功能21405"
        Me.chkOutUser.UseSelectable = True
        '
        'chkRegUser
        '
        Me.chkRegUser.BackColor = System.Drawing.Color.Transparent
        Me.chkRegUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRegUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRegUser.Location = New System.Drawing.Point(44, 406)
        Me.chkRegUser.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkRegUser.Name = "chkRegUser"
        Me.chkRegUser.Size = New System.Drawing.Size(642, 38)
        Me.chkRegUser.TabIndex = 10
        Me.chkRegUser.Tag = "21406"
        Me.chkRegUser.Text = "开启通过填报网站自助申请帐户功能21406"
        Me.chkRegUser.UseSelectable = True
        Me.chkRegUser.Visible = False
        '
        'cmdOpt
        '
        Me.cmdOpt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOpt.Enabled = False
        Me.cmdOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOpt.Location = New System.Drawing.Point(734, 526)
        Me.cmdOpt.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cmdOpt.Name = "cmdOpt"
        Me.cmdOpt.Size = New System.Drawing.Size(194, 50)
        Me.cmdOpt.TabIndex = 11
        Me.cmdOpt.Tag = "21421"
        Me.cmdOpt.Text = "高级21421"
        Me.cmdOpt.UseSelectable = True
        Me.cmdOpt.Visible = False
        '
        'chkAttLimit
        '
        Me.chkAttLimit.BackColor = System.Drawing.Color.Transparent
        Me.chkAttLimit.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAttLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAttLimit.Location = New System.Drawing.Point(44, 246)
        Me.chkAttLimit.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkAttLimit.Name = "chkAttLimit"
        Me.chkAttLimit.Size = New System.Drawing.Size(378, 38)
        Me.chkAttLimit.TabIndex = 5
        Me.chkAttLimit.Tag = "21444"
        Me.chkAttLimit.Text = "21444限制附件大小"
        Me.chkAttLimit.UseSelectable = True
        '
        'cboAttLimit
        '
        Me.cboAttLimit.DisplayMember = "text"
        Me.cboAttLimit.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboAttLimit.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboAttLimit.ItemData = Nothing
        Me.cboAttLimit.ItemHeight = 33
        Me.cboAttLimit.Location = New System.Drawing.Point(228, 290)
        Me.cboAttLimit.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cboAttLimit.Name = "cboAttLimit"
        Me.cboAttLimit.Size = New System.Drawing.Size(126, 39)
        Me.cboAttLimit.TabIndex = 7
        Me.cboAttLimit.UseSelectable = True
        Me.cboAttLimit.ValueMember = "item"
        '
        'txtAttLimit
        '
        '
        '
        '
        Me.txtAttLimit.CustomButton.Image = Nothing
        Me.txtAttLimit.CustomButton.Location = New System.Drawing.Point(164, 4)
        Me.txtAttLimit.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtAttLimit.CustomButton.Name = ""
        Me.txtAttLimit.CustomButton.Size = New System.Drawing.Size(90, 90)
        Me.txtAttLimit.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtAttLimit.CustomButton.TabIndex = 1
        Me.txtAttLimit.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtAttLimit.CustomButton.UseSelectable = True
        Me.txtAttLimit.CustomButton.Visible = False
        Me.txtAttLimit.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtAttLimit.Lines = New String(-1) {}
        Me.txtAttLimit.Location = New System.Drawing.Point(84, 290)
        Me.txtAttLimit.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtAttLimit.MaxLength = 32767
        Me.txtAttLimit.Name = "txtAttLimit"
        Me.txtAttLimit.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtAttLimit.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAttLimit.SelectedText = ""
        Me.txtAttLimit.SelectionLength = 0
        Me.txtAttLimit.SelectionStart = 0
        Me.txtAttLimit.ShortcutsEnabled = True
        Me.txtAttLimit.Size = New System.Drawing.Size(130, 50)
        Me.txtAttLimit.TabIndex = 6
        Me.txtAttLimit.UseSelectable = True
        Me.txtAttLimit.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtAttLimit.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkDirectSql
        '
        Me.chkDirectSql.BackColor = System.Drawing.Color.Transparent
        Me.chkDirectSql.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDirectSql.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDirectSql.Location = New System.Drawing.Point(44, 198)
        Me.chkDirectSql.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkDirectSql.Name = "chkDirectSql"
        Me.chkDirectSql.Size = New System.Drawing.Size(634, 38)
        Me.chkDirectSql.TabIndex = 4
        Me.chkDirectSql.Tag = "21456"
        Me.chkDirectSql.Text = "允许用户直接写sql定义视图"
        Me.chkDirectSql.UseSelectable = True
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.Frame3)
        Me.TabPage1.Controls.Add(Me.Frame2)
        Me.TabPage1.Location = New System.Drawing.Point(8, 26)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1054, 836)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Tag = "21447"
        Me.TabPage1.Text = "21447"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.Color.Transparent
        Me.Frame3.Controls.Add(Me.chkCaseEnableditStyle)
        Me.Frame3.Controls.Add(Me.btnCaseUnableditStyle)
        Me.Frame3.Controls.Add(Me.chkCaseUnableditStyle)
        Me.Frame3.Controls.Add(Me.btnCaseEnableditStyle)
        Me.Frame3.Controls.Add(Me.chkSecurity)
        Me.Frame3.Controls.Add(Me.chkHidHead)
        Me.Frame3.Controls.Add(Me.chkHidGridline)
        Me.Frame3.Controls.Add(Me.chkHidEditBox)
        Me.Frame3.Controls.Add(Me.Label1)
        Me.Frame3.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(24, 138)
        Me.Frame3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Frame3.Size = New System.Drawing.Size(994, 674)
        Me.Frame3.TabIndex = 26
        Me.Frame3.TabStop = False
        Me.Frame3.Tag = "21452"
        Me.Frame3.Text = "填报时选项"
        '
        'chkCaseEnableditStyle
        '
        Me.chkCaseEnableditStyle.AutoSize = True
        Me.chkCaseEnableditStyle.Location = New System.Drawing.Point(56, 332)
        Me.chkCaseEnableditStyle.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkCaseEnableditStyle.Name = "chkCaseEnableditStyle"
        Me.chkCaseEnableditStyle.Size = New System.Drawing.Size(262, 31)
        Me.chkCaseEnableditStyle.TabIndex = 104
        Me.chkCaseEnableditStyle.Tag = "21489"
        Me.chkCaseEnableditStyle.Text = "表单可编辑区域样式"
        Me.chkCaseEnableditStyle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCaseEnableditStyle.UseSelectable = True
        '
        'btnCaseUnableditStyle
        '
        Me.btnCaseUnableditStyle.Location = New System.Drawing.Point(100, 486)
        Me.btnCaseUnableditStyle.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnCaseUnableditStyle.Name = "btnCaseUnableditStyle"
        Me.btnCaseUnableditStyle.Size = New System.Drawing.Size(344, 50)
        Me.btnCaseUnableditStyle.TabIndex = 103
        Me.btnCaseUnableditStyle.Tag = "21494"
        Me.btnCaseUnableditStyle.Text = "表单不可编辑区域样式..."
        Me.btnCaseUnableditStyle.UseSelectable = True
        '
        'chkCaseUnableditStyle
        '
        Me.chkCaseUnableditStyle.AutoSize = True
        Me.chkCaseUnableditStyle.Location = New System.Drawing.Point(56, 440)
        Me.chkCaseUnableditStyle.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkCaseUnableditStyle.Name = "chkCaseUnableditStyle"
        Me.chkCaseUnableditStyle.Size = New System.Drawing.Size(286, 31)
        Me.chkCaseUnableditStyle.TabIndex = 102
        Me.chkCaseUnableditStyle.Tag = "21494"
        Me.chkCaseUnableditStyle.Text = "表单不可编辑区域样式"
        Me.chkCaseUnableditStyle.UseSelectable = True
        '
        'btnCaseEnableditStyle
        '
        Me.btnCaseEnableditStyle.Location = New System.Drawing.Point(100, 378)
        Me.btnCaseEnableditStyle.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnCaseEnableditStyle.Name = "btnCaseEnableditStyle"
        Me.btnCaseEnableditStyle.Size = New System.Drawing.Size(344, 50)
        Me.btnCaseEnableditStyle.TabIndex = 101
        Me.btnCaseEnableditStyle.Tag = "21489"
        Me.btnCaseEnableditStyle.Text = "表单可编辑区域样式..."
        Me.btnCaseEnableditStyle.UseSelectable = True
        '
        'chkSecurity
        '
        Me.chkSecurity.BackColor = System.Drawing.Color.Transparent
        Me.chkSecurity.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSecurity.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSecurity.Location = New System.Drawing.Point(56, 208)
        Me.chkSecurity.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkSecurity.Name = "chkSecurity"
        Me.chkSecurity.Size = New System.Drawing.Size(578, 36)
        Me.chkSecurity.TabIndex = 17
        Me.chkSecurity.Tag = "21457"
        Me.chkSecurity.Text = "增强填报安全"
        Me.chkSecurity.UseSelectable = True
        '
        'chkHidHead
        '
        Me.chkHidHead.BackColor = System.Drawing.Color.Transparent
        Me.chkHidHead.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHidHead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHidHead.Location = New System.Drawing.Point(56, 40)
        Me.chkHidHead.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkHidHead.Name = "chkHidHead"
        Me.chkHidHead.Size = New System.Drawing.Size(578, 36)
        Me.chkHidHead.TabIndex = 14
        Me.chkHidHead.Tag = "21453"
        Me.chkHidHead.Text = "隐藏行号列标"
        Me.chkHidHead.UseSelectable = True
        '
        'chkHidGridline
        '
        Me.chkHidGridline.BackColor = System.Drawing.Color.Transparent
        Me.chkHidGridline.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHidGridline.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHidGridline.Location = New System.Drawing.Point(56, 96)
        Me.chkHidGridline.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkHidGridline.Name = "chkHidGridline"
        Me.chkHidGridline.Size = New System.Drawing.Size(578, 36)
        Me.chkHidGridline.TabIndex = 15
        Me.chkHidGridline.Tag = "21454"
        Me.chkHidGridline.Text = "隐藏网格线"
        Me.chkHidGridline.UseSelectable = True
        '
        'chkHidEditBox
        '
        Me.chkHidEditBox.BackColor = System.Drawing.Color.Transparent
        Me.chkHidEditBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHidEditBox.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHidEditBox.Location = New System.Drawing.Point(56, 152)
        Me.chkHidEditBox.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkHidEditBox.Name = "chkHidEditBox"
        Me.chkHidEditBox.Size = New System.Drawing.Size(578, 36)
        Me.chkHidEditBox.TabIndex = 16
        Me.chkHidEditBox.Tag = "21455"
        Me.chkHidEditBox.Text = "隐藏编辑栏"
        Me.chkHidEditBox.UseSelectable = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(100, 248)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(868, 78)
        Me.Label1.TabIndex = 32
        Me.Label1.Tag = "21458"
        Me.Label1.Text = "( 禁止用户自定义工具栏和菜单，隐藏【Visual Basic】、【窗体】、【保护】工具栏 )"
        Me.Label1.WrapToLine = True
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me.optMenuStyle1)
        Me.Frame2.Controls.Add(Me.optMenuStyle0)
        Me.Frame2.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(24, 12)
        Me.Frame2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Frame2.Size = New System.Drawing.Size(994, 114)
        Me.Frame2.TabIndex = 25
        Me.Frame2.TabStop = False
        Me.Frame2.Tag = "21448"
        Me.Frame2.Text = "菜单风格"
        '
        'optMenuStyle1
        '
        Me.optMenuStyle1.BackColor = System.Drawing.Color.Transparent
        Me.optMenuStyle1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMenuStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMenuStyle1.Location = New System.Drawing.Point(536, 52)
        Me.optMenuStyle1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.optMenuStyle1.Name = "optMenuStyle1"
        Me.optMenuStyle1.Size = New System.Drawing.Size(162, 36)
        Me.optMenuStyle1.TabIndex = 13
        Me.optMenuStyle1.TabStop = True
        Me.optMenuStyle1.Tag = "21450"
        Me.optMenuStyle1.Text = "简洁型"
        Me.optMenuStyle1.UseSelectable = True
        '
        'optMenuStyle0
        '
        Me.optMenuStyle0.BackColor = System.Drawing.Color.Transparent
        Me.optMenuStyle0.Checked = True
        Me.optMenuStyle0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMenuStyle0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMenuStyle0.Location = New System.Drawing.Point(56, 52)
        Me.optMenuStyle0.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.optMenuStyle0.Name = "optMenuStyle0"
        Me.optMenuStyle0.Size = New System.Drawing.Size(154, 36)
        Me.optMenuStyle0.TabIndex = 12
        Me.optMenuStyle0.TabStop = True
        Me.optMenuStyle0.Tag = "21449"
        Me.optMenuStyle0.Text = "标准型"
        Me.optMenuStyle0.UseSelectable = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage2.Controls.Add(Me.chkSyncDept)
        Me.TabPage2.Controls.Add(Me.txtFilter)
        Me.TabPage2.Controls.Add(Me.grpSche)
        Me.TabPage2.Controls.Add(Me.txtLDLoginNameProp)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.chkTimingSync)
        Me.TabPage2.Controls.Add(Me.chkLDUidFirst)
        Me.TabPage2.Controls.Add(Me.txtLDPasswd)
        Me.TabPage2.Controls.Add(Me.txtLDBindDN)
        Me.TabPage2.Controls.Add(Me.txtLDBaseDN)
        Me.TabPage2.Controls.Add(Me.txtLDPort)
        Me.TabPage2.Controls.Add(Me.txtLDHost)
        Me.TabPage2.Controls.Add(Me.chkLD)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Location = New System.Drawing.Point(8, 26)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1054, 836)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "21433"
        Me.TabPage2.Text = "21433"
        '
        'chkSyncDept
        '
        Me.chkSyncDept.AutoSize = True
        Me.chkSyncDept.Enabled = False
        Me.chkSyncDept.Location = New System.Drawing.Point(76, 584)
        Me.chkSyncDept.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkSyncDept.Name = "chkSyncDept"
        Me.chkSyncDept.Size = New System.Drawing.Size(190, 31)
        Me.chkSyncDept.TabIndex = 31
        Me.chkSyncDept.Tag = "22222"
        Me.chkSyncDept.Text = "更新部门信息"
        Me.chkSyncDept.UseSelectable = True
        '
        'txtFilter
        '
        '
        '
        '
        Me.txtFilter.CustomButton.Image = Nothing
        Me.txtFilter.CustomButton.Location = New System.Drawing.Point(736, 4)
        Me.txtFilter.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtFilter.CustomButton.Name = ""
        Me.txtFilter.CustomButton.Size = New System.Drawing.Size(82, 82)
        Me.txtFilter.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtFilter.CustomButton.TabIndex = 1
        Me.txtFilter.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtFilter.CustomButton.UseSelectable = True
        Me.txtFilter.CustomButton.Visible = False
        Me.txtFilter.Lines = New String(-1) {}
        Me.txtFilter.Location = New System.Drawing.Point(200, 486)
        Me.txtFilter.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtFilter.MaxLength = 32767
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFilter.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtFilter.SelectedText = ""
        Me.txtFilter.SelectionLength = 0
        Me.txtFilter.SelectionStart = 0
        Me.txtFilter.ShortcutsEnabled = True
        Me.txtFilter.Size = New System.Drawing.Size(412, 46)
        Me.txtFilter.TabIndex = 29
        Me.txtFilter.UseSelectable = True
        Me.txtFilter.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtFilter.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'grpSche
        '
        Me.grpSche.BackColor = System.Drawing.Color.Transparent
        Me.grpSche.Controls.Add(Me.txtSche)
        Me.grpSche.Controls.Add(Me.cmdSche)
        Me.grpSche.Enabled = False
        Me.grpSche.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpSche.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpSche.Location = New System.Drawing.Point(60, 620)
        Me.grpSche.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.grpSche.Name = "grpSche"
        Me.grpSche.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.grpSche.Size = New System.Drawing.Size(962, 188)
        Me.grpSche.TabIndex = 28
        Me.grpSche.TabStop = False
        Me.grpSche.Tag = "54702"
        Me.grpSche.Text = "执行时间"
        '
        'txtSche
        '
        Me.txtSche.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtSche.CustomButton.Image = Nothing
        Me.txtSche.CustomButton.Location = New System.Drawing.Point(1316, 4)
        Me.txtSche.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtSche.CustomButton.Name = ""
        Me.txtSche.CustomButton.Size = New System.Drawing.Size(222, 222)
        Me.txtSche.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSche.CustomButton.TabIndex = 1
        Me.txtSche.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSche.CustomButton.UseSelectable = True
        Me.txtSche.CustomButton.Visible = False
        Me.txtSche.Lines = New String(-1) {}
        Me.txtSche.Location = New System.Drawing.Point(16, 50)
        Me.txtSche.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtSche.MaxLength = 32767
        Me.txtSche.Multiline = True
        Me.txtSche.Name = "txtSche"
        Me.txtSche.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSche.ReadOnly = True
        Me.txtSche.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSche.SelectedText = ""
        Me.txtSche.SelectionLength = 0
        Me.txtSche.SelectionStart = 0
        Me.txtSche.ShortcutsEnabled = True
        Me.txtSche.Size = New System.Drawing.Size(772, 116)
        Me.txtSche.TabIndex = 3
        Me.txtSche.UseSelectable = True
        Me.txtSche.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSche.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdSche
        '
        Me.cmdSche.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSche.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSche.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSche.Location = New System.Drawing.Point(800, 50)
        Me.cmdSche.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cmdSche.Name = "cmdSche"
        Me.cmdSche.Size = New System.Drawing.Size(150, 50)
        Me.cmdSche.TabIndex = 4
        Me.cmdSche.Tag = "54703"
        Me.cmdSche.Text = "设置..."
        Me.cmdSche.UseSelectable = True
        '
        'txtLDLoginNameProp
        '
        '
        '
        '
        Me.txtLDLoginNameProp.CustomButton.Image = Nothing
        Me.txtLDLoginNameProp.CustomButton.Location = New System.Drawing.Point(380, 4)
        Me.txtLDLoginNameProp.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtLDLoginNameProp.CustomButton.Name = ""
        Me.txtLDLoginNameProp.CustomButton.Size = New System.Drawing.Size(90, 90)
        Me.txtLDLoginNameProp.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtLDLoginNameProp.CustomButton.TabIndex = 1
        Me.txtLDLoginNameProp.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtLDLoginNameProp.CustomButton.UseSelectable = True
        Me.txtLDLoginNameProp.CustomButton.Visible = False
        Me.txtLDLoginNameProp.Lines = New String() {"cn"}
        Me.txtLDLoginNameProp.Location = New System.Drawing.Point(374, 424)
        Me.txtLDLoginNameProp.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtLDLoginNameProp.MaxLength = 32767
        Me.txtLDLoginNameProp.Name = "txtLDLoginNameProp"
        Me.txtLDLoginNameProp.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtLDLoginNameProp.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLDLoginNameProp.SelectedText = ""
        Me.txtLDLoginNameProp.SelectionLength = 0
        Me.txtLDLoginNameProp.SelectionStart = 0
        Me.txtLDLoginNameProp.ShortcutsEnabled = True
        Me.txtLDLoginNameProp.Size = New System.Drawing.Size(238, 50)
        Me.txtLDLoginNameProp.TabIndex = 27
        Me.txtLDLoginNameProp.Text = "cn"
        Me.txtLDLoginNameProp.UseSelectable = True
        Me.txtLDLoginNameProp.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtLDLoginNameProp.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(40, 428)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(318, 36)
        Me.Label3.TabIndex = 26
        Me.Label3.Tag = "R21495"
        Me.Label3.Text = "登录名对应的LDAP属性:"
        '
        'chkTimingSync
        '
        Me.chkTimingSync.AutoSize = True
        Me.chkTimingSync.Enabled = False
        Me.chkTimingSync.Location = New System.Drawing.Point(40, 540)
        Me.chkTimingSync.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkTimingSync.Name = "chkTimingSync"
        Me.chkTimingSync.Size = New System.Drawing.Size(142, 31)
        Me.chkTimingSync.TabIndex = 25
        Me.chkTimingSync.Tag = "21499"
        Me.chkTimingSync.Text = "定时同步"
        Me.chkTimingSync.UseSelectable = True
        '
        'chkLDUidFirst
        '
        Me.chkLDUidFirst.AutoSize = True
        Me.chkLDUidFirst.Location = New System.Drawing.Point(40, 378)
        Me.chkLDUidFirst.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkLDUidFirst.Name = "chkLDUidFirst"
        Me.chkLDUidFirst.Size = New System.Drawing.Size(332, 31)
        Me.chkLDUidFirst.TabIndex = 25
        Me.chkLDUidFirst.Tag = "22218"
        Me.chkLDUidFirst.Text = "优先使用Uid 作为登录账号"
        Me.chkLDUidFirst.UseSelectable = True
        '
        'txtLDPasswd
        '
        '
        '
        '
        Me.txtLDPasswd.CustomButton.Image = Nothing
        Me.txtLDPasswd.CustomButton.Location = New System.Drawing.Point(728, 4)
        Me.txtLDPasswd.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtLDPasswd.CustomButton.Name = ""
        Me.txtLDPasswd.CustomButton.Size = New System.Drawing.Size(90, 90)
        Me.txtLDPasswd.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtLDPasswd.CustomButton.TabIndex = 1
        Me.txtLDPasswd.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtLDPasswd.CustomButton.UseSelectable = True
        Me.txtLDPasswd.CustomButton.Visible = False
        Me.txtLDPasswd.Lines = New String(-1) {}
        Me.txtLDPasswd.Location = New System.Drawing.Point(200, 316)
        Me.txtLDPasswd.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtLDPasswd.MaxLength = 32767
        Me.txtLDPasswd.Name = "txtLDPasswd"
        Me.txtLDPasswd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtLDPasswd.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLDPasswd.SelectedText = ""
        Me.txtLDPasswd.SelectionLength = 0
        Me.txtLDPasswd.SelectionStart = 0
        Me.txtLDPasswd.ShortcutsEnabled = True
        Me.txtLDPasswd.Size = New System.Drawing.Size(412, 50)
        Me.txtLDPasswd.TabIndex = 23
        Me.txtLDPasswd.UseSelectable = True
        Me.txtLDPasswd.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtLDPasswd.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtLDBindDN
        '
        '
        '
        '
        Me.txtLDBindDN.CustomButton.Image = Nothing
        Me.txtLDBindDN.CustomButton.Location = New System.Drawing.Point(1548, 4)
        Me.txtLDBindDN.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtLDBindDN.CustomButton.Name = ""
        Me.txtLDBindDN.CustomButton.Size = New System.Drawing.Size(90, 90)
        Me.txtLDBindDN.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtLDBindDN.CustomButton.TabIndex = 1
        Me.txtLDBindDN.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtLDBindDN.CustomButton.UseSelectable = True
        Me.txtLDBindDN.CustomButton.Visible = False
        Me.txtLDBindDN.Lines = New String(-1) {}
        Me.txtLDBindDN.Location = New System.Drawing.Point(200, 254)
        Me.txtLDBindDN.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtLDBindDN.MaxLength = 32767
        Me.txtLDBindDN.Name = "txtLDBindDN"
        Me.txtLDBindDN.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtLDBindDN.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLDBindDN.SelectedText = ""
        Me.txtLDBindDN.SelectionLength = 0
        Me.txtLDBindDN.SelectionStart = 0
        Me.txtLDBindDN.ShortcutsEnabled = True
        Me.txtLDBindDN.Size = New System.Drawing.Size(822, 50)
        Me.txtLDBindDN.TabIndex = 22
        Me.txtLDBindDN.UseSelectable = True
        Me.txtLDBindDN.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtLDBindDN.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtLDBaseDN
        '
        '
        '
        '
        Me.txtLDBaseDN.CustomButton.Image = Nothing
        Me.txtLDBaseDN.CustomButton.Location = New System.Drawing.Point(1548, 4)
        Me.txtLDBaseDN.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtLDBaseDN.CustomButton.Name = ""
        Me.txtLDBaseDN.CustomButton.Size = New System.Drawing.Size(90, 90)
        Me.txtLDBaseDN.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtLDBaseDN.CustomButton.TabIndex = 1
        Me.txtLDBaseDN.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtLDBaseDN.CustomButton.UseSelectable = True
        Me.txtLDBaseDN.CustomButton.Visible = False
        Me.txtLDBaseDN.Lines = New String(-1) {}
        Me.txtLDBaseDN.Location = New System.Drawing.Point(200, 192)
        Me.txtLDBaseDN.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtLDBaseDN.MaxLength = 32767
        Me.txtLDBaseDN.Name = "txtLDBaseDN"
        Me.txtLDBaseDN.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtLDBaseDN.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLDBaseDN.SelectedText = ""
        Me.txtLDBaseDN.SelectionLength = 0
        Me.txtLDBaseDN.SelectionStart = 0
        Me.txtLDBaseDN.ShortcutsEnabled = True
        Me.txtLDBaseDN.Size = New System.Drawing.Size(822, 50)
        Me.txtLDBaseDN.TabIndex = 21
        Me.txtLDBaseDN.UseSelectable = True
        Me.txtLDBaseDN.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtLDBaseDN.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtLDPort
        '
        '
        '
        '
        Me.txtLDPort.CustomButton.Image = Nothing
        Me.txtLDPort.CustomButton.Location = New System.Drawing.Point(728, 4)
        Me.txtLDPort.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtLDPort.CustomButton.Name = ""
        Me.txtLDPort.CustomButton.Size = New System.Drawing.Size(90, 90)
        Me.txtLDPort.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtLDPort.CustomButton.TabIndex = 1
        Me.txtLDPort.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtLDPort.CustomButton.UseSelectable = True
        Me.txtLDPort.CustomButton.Visible = False
        Me.txtLDPort.Lines = New String(-1) {}
        Me.txtLDPort.Location = New System.Drawing.Point(200, 130)
        Me.txtLDPort.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtLDPort.MaxLength = 32767
        Me.txtLDPort.Name = "txtLDPort"
        Me.txtLDPort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtLDPort.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLDPort.SelectedText = ""
        Me.txtLDPort.SelectionLength = 0
        Me.txtLDPort.SelectionStart = 0
        Me.txtLDPort.ShortcutsEnabled = True
        Me.txtLDPort.Size = New System.Drawing.Size(412, 50)
        Me.txtLDPort.TabIndex = 20
        Me.txtLDPort.UseSelectable = True
        Me.txtLDPort.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtLDPort.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtLDHost
        '
        '
        '
        '
        Me.txtLDHost.CustomButton.Image = Nothing
        Me.txtLDHost.CustomButton.Location = New System.Drawing.Point(728, 4)
        Me.txtLDHost.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtLDHost.CustomButton.Name = ""
        Me.txtLDHost.CustomButton.Size = New System.Drawing.Size(90, 90)
        Me.txtLDHost.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtLDHost.CustomButton.TabIndex = 1
        Me.txtLDHost.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtLDHost.CustomButton.UseSelectable = True
        Me.txtLDHost.CustomButton.Visible = False
        Me.txtLDHost.Lines = New String(-1) {}
        Me.txtLDHost.Location = New System.Drawing.Point(200, 68)
        Me.txtLDHost.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtLDHost.MaxLength = 32767
        Me.txtLDHost.Name = "txtLDHost"
        Me.txtLDHost.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtLDHost.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLDHost.SelectedText = ""
        Me.txtLDHost.SelectionLength = 0
        Me.txtLDHost.SelectionStart = 0
        Me.txtLDHost.ShortcutsEnabled = True
        Me.txtLDHost.Size = New System.Drawing.Size(412, 50)
        Me.txtLDHost.TabIndex = 19
        Me.txtLDHost.UseSelectable = True
        Me.txtLDHost.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtLDHost.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkLD
        '
        Me.chkLD.BackColor = System.Drawing.Color.Transparent
        Me.chkLD.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLD.Location = New System.Drawing.Point(40, 12)
        Me.chkLD.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkLD.Name = "chkLD"
        Me.chkLD.Size = New System.Drawing.Size(434, 38)
        Me.chkLD.TabIndex = 18
        Me.chkLD.Tag = "21434"
        Me.chkLD.Text = "Import users from LDAP Service"
        Me.chkLD.UseSelectable = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(40, 72)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(159, 36)
        Me.Label6.TabIndex = 24
        Me.Label6.Tag = "21436"
        Me.Label6.Text = "Hostname:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(40, 196)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 36)
        Me.Label7.TabIndex = 23
        Me.Label7.Tag = "21438"
        Me.Label7.Text = "BaseDN:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(40, 258)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(126, 36)
        Me.Label8.TabIndex = 22
        Me.Label8.Tag = "21439"
        Me.Label8.Text = "BindDN:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(40, 320)
        Me.Label9.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(149, 36)
        Me.Label9.TabIndex = 21
        Me.Label9.Tag = "21425"
        Me.Label9.Text = "Password:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(40, 134)
        Me.Label11.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 36)
        Me.Label11.TabIndex = 20
        Me.Label11.Tag = "21437"
        Me.Label11.Text = "Port:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(40, 488)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(127, 36)
        Me.Label12.TabIndex = 30
        Me.Label12.Tag = "R22219"
        Me.Label12.Text = "筛选条件"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage3.Controls.Add(Me.chkUserAutoTask)
        Me.TabPage3.Controls.Add(Me.chkWaterMarking)
        Me.TabPage3.Controls.Add(Me.btnWaterMarkingSetting)
        Me.TabPage3.Controls.Add(Me.labVerTime)
        Me.TabPage3.Controls.Add(Me.nudVerTime)
        Me.TabPage3.Controls.Add(Me.labVerCode)
        Me.TabPage3.Controls.Add(Me.chkVerify)
        Me.TabPage3.Controls.Add(Me.chkSmtp)
        Me.TabPage3.Controls.Add(Me.chkSms)
        Me.TabPage3.Location = New System.Drawing.Point(8, 26)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1054, 836)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "21400"
        Me.TabPage3.Text = "21400"
        '
        'chkUserAutoTask
        '
        Me.chkUserAutoTask.AutoSize = True
        Me.chkUserAutoTask.Location = New System.Drawing.Point(40, 424)
        Me.chkUserAutoTask.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkUserAutoTask.Name = "chkUserAutoTask"
        Me.chkUserAutoTask.Size = New System.Drawing.Size(286, 31)
        Me.chkUserAutoTask.TabIndex = 29
        Me.chkUserAutoTask.Tag = "21496"
        Me.chkUserAutoTask.Text = "允许用户设置定时任务"
        Me.chkUserAutoTask.UseSelectable = True
        '
        'chkWaterMarking
        '
        Me.chkWaterMarking.AutoSize = True
        Me.chkWaterMarking.Location = New System.Drawing.Point(40, 288)
        Me.chkWaterMarking.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkWaterMarking.Name = "chkWaterMarking"
        Me.chkWaterMarking.Size = New System.Drawing.Size(142, 31)
        Me.chkWaterMarking.TabIndex = 29
        Me.chkWaterMarking.Tag = "62808"
        Me.chkWaterMarking.Text = "水印设置"
        Me.chkWaterMarking.UseSelectable = True
        '
        'btnWaterMarkingSetting
        '
        Me.btnWaterMarkingSetting.Location = New System.Drawing.Point(72, 334)
        Me.btnWaterMarkingSetting.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnWaterMarkingSetting.Name = "btnWaterMarkingSetting"
        Me.btnWaterMarkingSetting.Size = New System.Drawing.Size(230, 50)
        Me.btnWaterMarkingSetting.TabIndex = 28
        Me.btnWaterMarkingSetting.Tag = "R62808"
        Me.btnWaterMarkingSetting.Text = "水印设置"
        Me.btnWaterMarkingSetting.UseSelectable = True
        '
        'labVerTime
        '
        Me.labVerTime.AutoSize = True
        Me.labVerTime.Location = New System.Drawing.Point(412, 148)
        Me.labVerTime.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.labVerTime.Name = "labVerTime"
        Me.labVerTime.Size = New System.Drawing.Size(71, 36)
        Me.labVerTime.TabIndex = 20
        Me.labVerTime.Tag = "21472"
        Me.labVerTime.Text = "分钟"
        '
        'nudVerTime
        '
        Me.nudVerTime.Location = New System.Drawing.Point(300, 148)
        Me.nudVerTime.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.nudVerTime.Name = "nudVerTime"
        Me.nudVerTime.Size = New System.Drawing.Size(100, 23)
        Me.nudVerTime.TabIndex = 26
        '
        'labVerCode
        '
        Me.labVerCode.AutoSize = True
        Me.labVerCode.Location = New System.Drawing.Point(102, 148)
        Me.labVerCode.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.labVerCode.Name = "labVerCode"
        Me.labVerCode.Size = New System.Drawing.Size(183, 36)
        Me.labVerCode.TabIndex = 18
        Me.labVerCode.Tag = "21471"
        Me.labVerCode.Text = "验证码有效期"
        '
        'chkVerify
        '
        Me.chkVerify.AutoSize = True
        Me.chkVerify.Location = New System.Drawing.Point(72, 100)
        Me.chkVerify.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkVerify.Name = "chkVerify"
        Me.chkVerify.Size = New System.Drawing.Size(238, 31)
        Me.chkVerify.TabIndex = 25
        Me.chkVerify.Tag = "21470"
        Me.chkVerify.Text = "开启短信验证登录"
        Me.chkVerify.UseSelectable = True
        '
        'chkSmtp
        '
        Me.chkSmtp.BackColor = System.Drawing.Color.Transparent
        Me.chkSmtp.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSmtp.Enabled = False
        Me.chkSmtp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSmtp.Location = New System.Drawing.Point(40, 222)
        Me.chkSmtp.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkSmtp.Name = "chkSmtp"
        Me.chkSmtp.Size = New System.Drawing.Size(578, 44)
        Me.chkSmtp.TabIndex = 27
        Me.chkSmtp.Tag = "21440"
        Me.chkSmtp.Text = "邮件通知已开启"
        Me.chkSmtp.UseSelectable = True
        '
        'chkSms
        '
        Me.chkSms.BackColor = System.Drawing.Color.Transparent
        Me.chkSms.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSms.Enabled = False
        Me.chkSms.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSms.Location = New System.Drawing.Point(40, 50)
        Me.chkSms.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkSms.Name = "chkSms"
        Me.chkSms.Size = New System.Drawing.Size(578, 36)
        Me.chkSms.TabIndex = 24
        Me.chkSms.Tag = "21441"
        Me.chkSms.Text = "短信中心已开启"
        Me.chkSms.UseSelectable = True
        '
        'tpNFS
        '
        Me.tpNFS.BackColor = System.Drawing.SystemColors.Window
        Me.tpNFS.Controls.Add(Me.ChkNFSMenuEnabled)
        Me.tpNFS.Controls.Add(Me.ChkSaveFileInNFS)
        Me.tpNFS.Controls.Add(Me.ChkUseNFS)
        Me.tpNFS.Location = New System.Drawing.Point(8, 26)
        Me.tpNFS.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.tpNFS.Name = "tpNFS"
        Me.tpNFS.Size = New System.Drawing.Size(1054, 836)
        Me.tpNFS.TabIndex = 4
        Me.tpNFS.Tag = "50191"
        Me.tpNFS.Text = "网盘"
        '
        'ChkNFSMenuEnabled
        '
        Me.ChkNFSMenuEnabled.AutoSize = True
        Me.ChkNFSMenuEnabled.Location = New System.Drawing.Point(78, 136)
        Me.ChkNFSMenuEnabled.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ChkNFSMenuEnabled.Name = "ChkNFSMenuEnabled"
        Me.ChkNFSMenuEnabled.Size = New System.Drawing.Size(598, 31)
        Me.ChkNFSMenuEnabled.TabIndex = 30
        Me.ChkNFSMenuEnabled.Tag = "21469"
        Me.ChkNFSMenuEnabled.Text = "禁止用户直接操作，只能通过VBA接口调用网盘功能"
        Me.ChkNFSMenuEnabled.UseSelectable = True
        '
        'ChkSaveFileInNFS
        '
        Me.ChkSaveFileInNFS.AutoSize = True
        Me.ChkSaveFileInNFS.Location = New System.Drawing.Point(78, 92)
        Me.ChkSaveFileInNFS.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ChkSaveFileInNFS.Name = "ChkSaveFileInNFS"
        Me.ChkSaveFileInNFS.Size = New System.Drawing.Size(358, 31)
        Me.ChkSaveFileInNFS.TabIndex = 29
        Me.ChkSaveFileInNFS.Tag = "21468"
        Me.ChkSaveFileInNFS.Text = "报表上的图片、附件存入网盘"
        Me.ChkSaveFileInNFS.UseSelectable = True
        '
        'ChkUseNFS
        '
        Me.ChkUseNFS.AutoSize = True
        Me.ChkUseNFS.Location = New System.Drawing.Point(40, 50)
        Me.ChkUseNFS.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ChkUseNFS.Name = "ChkUseNFS"
        Me.ChkUseNFS.Size = New System.Drawing.Size(190, 31)
        Me.ChkUseNFS.TabIndex = 28
        Me.ChkUseNFS.Tag = "21467"
        Me.ChkUseNFS.Text = "使用网盘功能"
        Me.ChkUseNFS.UseSelectable = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage5.Controls.Add(Me.chkUpdateUsers)
        Me.TabPage5.Controls.Add(Me.lblSubSet)
        Me.TabPage5.Controls.Add(Me.lblMainSet)
        Me.TabPage5.Controls.Add(Me.cboSubDetails)
        Me.TabPage5.Controls.Add(Me.cboSubType)
        Me.TabPage5.Controls.Add(Me.txtSubTitle)
        Me.TabPage5.Controls.Add(Me.lblSubContent)
        Me.TabPage5.Controls.Add(Me.lblSubTitle)
        Me.TabPage5.Controls.Add(Me.chkSubShow)
        Me.TabPage5.Controls.Add(Me.grpSubSet)
        Me.TabPage5.Controls.Add(Me.cboMainDetails)
        Me.TabPage5.Controls.Add(Me.cboMainType)
        Me.TabPage5.Controls.Add(Me.txtMainTitle)
        Me.TabPage5.Controls.Add(Me.lblMainContent)
        Me.TabPage5.Controls.Add(Me.lblMainTitle)
        Me.TabPage5.Controls.Add(Me.grpMainSet)
        Me.TabPage5.Location = New System.Drawing.Point(8, 26)
        Me.TabPage5.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1054, 836)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Tag = "21481"
        Me.TabPage5.Text = "首页21481"
        '
        'chkUpdateUsers
        '
        Me.chkUpdateUsers.AutoSize = True
        Me.chkUpdateUsers.Location = New System.Drawing.Point(40, 50)
        Me.chkUpdateUsers.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkUpdateUsers.Name = "chkUpdateUsers"
        Me.chkUpdateUsers.Size = New System.Drawing.Size(262, 31)
        Me.chkUpdateUsers.TabIndex = 31
        Me.chkUpdateUsers.Tag = "R21484"
        Me.chkUpdateUsers.Text = "将配置应用到所有人"
        Me.chkUpdateUsers.UseSelectable = True
        '
        'lblSubSet
        '
        Me.lblSubSet.AutoSize = True
        Me.lblSubSet.Location = New System.Drawing.Point(36, 320)
        Me.lblSubSet.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblSubSet.Name = "lblSubSet"
        Me.lblSubSet.Size = New System.Drawing.Size(295, 36)
        Me.lblSubSet.TabIndex = 26
        Me.lblSubSet.Tag = "R21483"
        Me.lblSubSet.Text = "系统默认辅显示区配置"
        '
        'lblMainSet
        '
        Me.lblMainSet.AutoSize = True
        Me.lblMainSet.Location = New System.Drawing.Point(36, 116)
        Me.lblMainSet.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblMainSet.Name = "lblMainSet"
        Me.lblMainSet.Size = New System.Drawing.Size(267, 36)
        Me.lblMainSet.TabIndex = 19
        Me.lblMainSet.Tag = "R21482"
        Me.lblMainSet.Text = "系统默认主题区配置"
        '
        'cboSubDetails
        '
        Me.cboSubDetails.DisplayMember = "text"
        Me.cboSubDetails.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboSubDetails.FormattingEnabled = True
        Me.cboSubDetails.ItemData = Nothing
        Me.cboSubDetails.ItemHeight = 22
        Me.cboSubDetails.Location = New System.Drawing.Point(488, 498)
        Me.cboSubDetails.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cboSubDetails.Name = "cboSubDetails"
        Me.cboSubDetails.Size = New System.Drawing.Size(472, 28)
        Me.cboSubDetails.TabIndex = 38
        Me.cboSubDetails.UseSelectable = True
        Me.cboSubDetails.ValueMember = "item"
        '
        'cboSubType
        '
        Me.cboSubType.DisplayMember = "text"
        Me.cboSubType.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboSubType.FormattingEnabled = True
        Me.cboSubType.ItemData = Nothing
        Me.cboSubType.ItemHeight = 22
        Me.cboSubType.Location = New System.Drawing.Point(230, 498)
        Me.cboSubType.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cboSubType.Name = "cboSubType"
        Me.cboSubType.Size = New System.Drawing.Size(242, 28)
        Me.cboSubType.TabIndex = 37
        Me.cboSubType.UseSelectable = True
        Me.cboSubType.ValueMember = "item"
        '
        'txtSubTitle
        '
        '
        '
        '
        Me.txtSubTitle.CustomButton.Image = Nothing
        Me.txtSubTitle.CustomButton.Location = New System.Drawing.Point(1352, 4)
        Me.txtSubTitle.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtSubTitle.CustomButton.Name = ""
        Me.txtSubTitle.CustomButton.Size = New System.Drawing.Size(102, 102)
        Me.txtSubTitle.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSubTitle.CustomButton.TabIndex = 1
        Me.txtSubTitle.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSubTitle.CustomButton.UseSelectable = True
        Me.txtSubTitle.CustomButton.Visible = False
        Me.txtSubTitle.Lines = New String(-1) {}
        Me.txtSubTitle.Location = New System.Drawing.Point(230, 430)
        Me.txtSubTitle.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtSubTitle.MaxLength = 100
        Me.txtSubTitle.Name = "txtSubTitle"
        Me.txtSubTitle.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSubTitle.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSubTitle.SelectedText = ""
        Me.txtSubTitle.SelectionLength = 0
        Me.txtSubTitle.SelectionStart = 0
        Me.txtSubTitle.ShortcutsEnabled = True
        Me.txtSubTitle.Size = New System.Drawing.Size(730, 56)
        Me.txtSubTitle.TabIndex = 36
        Me.txtSubTitle.UseSelectable = True
        Me.txtSubTitle.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSubTitle.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblSubContent
        '
        Me.lblSubContent.AutoSize = True
        Me.lblSubContent.Location = New System.Drawing.Point(70, 506)
        Me.lblSubContent.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblSubContent.Name = "lblSubContent"
        Me.lblSubContent.Size = New System.Drawing.Size(235, 36)
        Me.lblSubContent.TabIndex = 30
        Me.lblSubContent.Tag = "R37657"
        Me.lblSubContent.Text = "显示内容：37657"
        '
        'lblSubTitle
        '
        Me.lblSubTitle.AutoSize = True
        Me.lblSubTitle.Location = New System.Drawing.Point(70, 438)
        Me.lblSubTitle.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblSubTitle.Name = "lblSubTitle"
        Me.lblSubTitle.Size = New System.Drawing.Size(179, 36)
        Me.lblSubTitle.TabIndex = 29
        Me.lblSubTitle.Tag = "R37656"
        Me.lblSubTitle.Text = "标题：37656"
        '
        'chkSubShow
        '
        Me.chkSubShow.AutoSize = True
        Me.chkSubShow.Location = New System.Drawing.Point(70, 372)
        Me.chkSubShow.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkSubShow.Name = "chkSubShow"
        Me.chkSubShow.Size = New System.Drawing.Size(164, 31)
        Me.chkSubShow.TabIndex = 35
        Me.chkSubShow.Tag = "R37654"
        Me.chkSubShow.Text = "显示37654"
        Me.chkSubShow.UseSelectable = True
        '
        'grpSubSet
        '
        Me.grpSubSet.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpSubSet.Location = New System.Drawing.Point(208, 334)
        Me.grpSubSet.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.grpSubSet.Name = "grpSubSet"
        Me.grpSubSet.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.grpSubSet.Size = New System.Drawing.Size(754, 4)
        Me.grpSubSet.TabIndex = 27
        Me.grpSubSet.TabStop = False
        '
        'cboMainDetails
        '
        Me.cboMainDetails.DisplayMember = "text"
        Me.cboMainDetails.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboMainDetails.FormattingEnabled = True
        Me.cboMainDetails.ItemData = Nothing
        Me.cboMainDetails.ItemHeight = 22
        Me.cboMainDetails.Location = New System.Drawing.Point(488, 234)
        Me.cboMainDetails.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cboMainDetails.Name = "cboMainDetails"
        Me.cboMainDetails.Size = New System.Drawing.Size(468, 28)
        Me.cboMainDetails.TabIndex = 34
        Me.cboMainDetails.UseSelectable = True
        Me.cboMainDetails.ValueMember = "item"
        '
        'cboMainType
        '
        Me.cboMainType.DisplayMember = "text"
        Me.cboMainType.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboMainType.FormattingEnabled = True
        Me.cboMainType.ItemData = Nothing
        Me.cboMainType.ItemHeight = 22
        Me.cboMainType.Location = New System.Drawing.Point(230, 234)
        Me.cboMainType.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.cboMainType.Name = "cboMainType"
        Me.cboMainType.Size = New System.Drawing.Size(242, 28)
        Me.cboMainType.TabIndex = 33
        Me.cboMainType.UseSelectable = True
        Me.cboMainType.ValueMember = "item"
        '
        'txtMainTitle
        '
        '
        '
        '
        Me.txtMainTitle.CustomButton.Image = Nothing
        Me.txtMainTitle.CustomButton.Location = New System.Drawing.Point(1360, 4)
        Me.txtMainTitle.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtMainTitle.CustomButton.Name = ""
        Me.txtMainTitle.CustomButton.Size = New System.Drawing.Size(102, 102)
        Me.txtMainTitle.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMainTitle.CustomButton.TabIndex = 1
        Me.txtMainTitle.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMainTitle.CustomButton.UseSelectable = True
        Me.txtMainTitle.CustomButton.Visible = False
        Me.txtMainTitle.Lines = New String(-1) {}
        Me.txtMainTitle.Location = New System.Drawing.Point(230, 166)
        Me.txtMainTitle.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtMainTitle.MaxLength = 32767
        Me.txtMainTitle.Name = "txtMainTitle"
        Me.txtMainTitle.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMainTitle.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMainTitle.SelectedText = ""
        Me.txtMainTitle.SelectionLength = 0
        Me.txtMainTitle.SelectionStart = 0
        Me.txtMainTitle.ShortcutsEnabled = True
        Me.txtMainTitle.Size = New System.Drawing.Size(734, 56)
        Me.txtMainTitle.TabIndex = 32
        Me.txtMainTitle.UseSelectable = True
        Me.txtMainTitle.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMainTitle.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblMainContent
        '
        Me.lblMainContent.AutoSize = True
        Me.lblMainContent.Location = New System.Drawing.Point(70, 242)
        Me.lblMainContent.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblMainContent.Name = "lblMainContent"
        Me.lblMainContent.Size = New System.Drawing.Size(235, 36)
        Me.lblMainContent.TabIndex = 22
        Me.lblMainContent.Tag = "R37657"
        Me.lblMainContent.Text = "显示内容：37657"
        '
        'lblMainTitle
        '
        Me.lblMainTitle.AutoSize = True
        Me.lblMainTitle.Location = New System.Drawing.Point(70, 174)
        Me.lblMainTitle.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.lblMainTitle.Name = "lblMainTitle"
        Me.lblMainTitle.Size = New System.Drawing.Size(179, 36)
        Me.lblMainTitle.TabIndex = 21
        Me.lblMainTitle.Tag = "R37656"
        Me.lblMainTitle.Text = "标题：37656"
        '
        'grpMainSet
        '
        Me.grpMainSet.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpMainSet.Location = New System.Drawing.Point(208, 130)
        Me.grpMainSet.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.grpMainSet.Name = "grpMainSet"
        Me.grpMainSet.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.grpMainSet.Size = New System.Drawing.Size(754, 4)
        Me.grpMainSet.TabIndex = 20
        Me.grpMainSet.TabStop = False
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage6.Controls.Add(Me.GroupBox1)
        Me.TabPage6.Location = New System.Drawing.Point(8, 26)
        Me.TabPage6.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TabPage6.Size = New System.Drawing.Size(1054, 836)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Tag = "21485"
        Me.TabPage6.Text = "主窗口定制"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnImageBrowser)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtAppImage)
        Me.GroupBox1.Controls.Add(Me.chkAppImage)
        Me.GroupBox1.Controls.Add(Me.txtSysName)
        Me.GroupBox1.Controls.Add(Me.txtSysCaption)
        Me.GroupBox1.Controls.Add(Me.chkSysName)
        Me.GroupBox1.Controls.Add(Me.chkSysCaption)
        Me.GroupBox1.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(30, 20)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox1.Size = New System.Drawing.Size(990, 440)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "R21463"
        Me.GroupBox1.Text = "自定义"
        '
        'btnImageBrowser
        '
        Me.btnImageBrowser.Enabled = False
        Me.btnImageBrowser.Location = New System.Drawing.Point(856, 286)
        Me.btnImageBrowser.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnImageBrowser.Name = "btnImageBrowser"
        Me.btnImageBrowser.Size = New System.Drawing.Size(64, 50)
        Me.btnImageBrowser.TabIndex = 44
        Me.btnImageBrowser.Text = "..."
        Me.btnImageBrowser.UseSelectable = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label2.Location = New System.Drawing.Point(80, 348)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(335, 31)
        Me.Label2.TabIndex = 37
        Me.Label2.Tag = "R21487"
        Me.Label2.Text = "主窗口背景图最佳尺寸950*80"
        '
        'txtAppImage
        '
        '
        '
        '
        Me.txtAppImage.CustomButton.Image = Nothing
        Me.txtAppImage.CustomButton.Location = New System.Drawing.Point(1432, 4)
        Me.txtAppImage.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtAppImage.CustomButton.Name = ""
        Me.txtAppImage.CustomButton.Size = New System.Drawing.Size(90, 90)
        Me.txtAppImage.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtAppImage.CustomButton.TabIndex = 1
        Me.txtAppImage.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtAppImage.CustomButton.UseSelectable = True
        Me.txtAppImage.CustomButton.Visible = False
        Me.txtAppImage.Enabled = False
        Me.txtAppImage.Lines = New String(-1) {}
        Me.txtAppImage.Location = New System.Drawing.Point(80, 292)
        Me.txtAppImage.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtAppImage.MaxLength = 32767
        Me.txtAppImage.Name = "txtAppImage"
        Me.txtAppImage.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtAppImage.ReadOnly = True
        Me.txtAppImage.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAppImage.SelectedText = ""
        Me.txtAppImage.SelectionLength = 0
        Me.txtAppImage.SelectionStart = 0
        Me.txtAppImage.ShortcutsEnabled = True
        Me.txtAppImage.Size = New System.Drawing.Size(764, 50)
        Me.txtAppImage.TabIndex = 0
        Me.txtAppImage.UseSelectable = True
        Me.txtAppImage.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtAppImage.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkAppImage
        '
        Me.chkAppImage.AutoSize = True
        Me.chkAppImage.Location = New System.Drawing.Point(40, 248)
        Me.chkAppImage.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkAppImage.Name = "chkAppImage"
        Me.chkAppImage.Size = New System.Drawing.Size(262, 31)
        Me.chkAppImage.TabIndex = 43
        Me.chkAppImage.Tag = "R21486"
        Me.chkAppImage.Text = "自定义主窗口背景图"
        Me.chkAppImage.UseSelectable = True
        '
        'txtSysName
        '
        '
        '
        '
        Me.txtSysName.CustomButton.Image = Nothing
        Me.txtSysName.CustomButton.Location = New System.Drawing.Point(1432, 4)
        Me.txtSysName.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtSysName.CustomButton.Name = ""
        Me.txtSysName.CustomButton.Size = New System.Drawing.Size(90, 90)
        Me.txtSysName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSysName.CustomButton.TabIndex = 1
        Me.txtSysName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSysName.CustomButton.UseSelectable = True
        Me.txtSysName.CustomButton.Visible = False
        Me.txtSysName.Enabled = False
        Me.txtSysName.Lines = New String(-1) {}
        Me.txtSysName.Location = New System.Drawing.Point(80, 92)
        Me.txtSysName.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtSysName.MaxLength = 200
        Me.txtSysName.Name = "txtSysName"
        Me.txtSysName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSysName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSysName.SelectedText = ""
        Me.txtSysName.SelectionLength = 0
        Me.txtSysName.SelectionStart = 0
        Me.txtSysName.ShortcutsEnabled = True
        Me.txtSysName.Size = New System.Drawing.Size(764, 50)
        Me.txtSysName.TabIndex = 40
        Me.txtSysName.UseSelectable = True
        Me.txtSysName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSysName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtSysCaption
        '
        '
        '
        '
        Me.txtSysCaption.CustomButton.Image = Nothing
        Me.txtSysCaption.CustomButton.Location = New System.Drawing.Point(1432, 4)
        Me.txtSysCaption.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtSysCaption.CustomButton.Name = ""
        Me.txtSysCaption.CustomButton.Size = New System.Drawing.Size(90, 90)
        Me.txtSysCaption.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSysCaption.CustomButton.TabIndex = 1
        Me.txtSysCaption.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSysCaption.CustomButton.UseSelectable = True
        Me.txtSysCaption.CustomButton.Visible = False
        Me.txtSysCaption.Enabled = False
        Me.txtSysCaption.Lines = New String(-1) {}
        Me.txtSysCaption.Location = New System.Drawing.Point(80, 194)
        Me.txtSysCaption.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtSysCaption.MaxLength = 200
        Me.txtSysCaption.Name = "txtSysCaption"
        Me.txtSysCaption.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSysCaption.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSysCaption.SelectedText = ""
        Me.txtSysCaption.SelectionLength = 0
        Me.txtSysCaption.SelectionStart = 0
        Me.txtSysCaption.ShortcutsEnabled = True
        Me.txtSysCaption.Size = New System.Drawing.Size(764, 50)
        Me.txtSysCaption.TabIndex = 42
        Me.txtSysCaption.UseSelectable = True
        Me.txtSysCaption.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSysCaption.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkSysName
        '
        Me.chkSysName.AutoSize = True
        Me.chkSysName.Location = New System.Drawing.Point(40, 48)
        Me.chkSysName.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkSysName.Name = "chkSysName"
        Me.chkSysName.Size = New System.Drawing.Size(284, 31)
        Me.chkSysName.TabIndex = 39
        Me.chkSysName.Tag = "21461"
        Me.chkSysName.Text = "自定义系统名称21461"
        Me.chkSysName.UseSelectable = True
        '
        'chkSysCaption
        '
        Me.chkSysCaption.AutoSize = True
        Me.chkSysCaption.Location = New System.Drawing.Point(40, 152)
        Me.chkSysCaption.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkSysCaption.Name = "chkSysCaption"
        Me.chkSysCaption.Size = New System.Drawing.Size(238, 31)
        Me.chkSysCaption.TabIndex = 41
        Me.chkSysCaption.Tag = "R21464"
        Me.chkSysCaption.Text = "自定义主窗口标题"
        Me.chkSysCaption.UseSelectable = True
        '
        'tpBI
        '
        Me.tpBI.BackColor = System.Drawing.SystemColors.Window
        Me.tpBI.Controls.Add(Me.chkUseBI)
        Me.tpBI.Controls.Add(Me.pnlUrl)
        Me.tpBI.Controls.Add(Me.chkHasMultiUrl)
        Me.tpBI.Controls.Add(Me.txtUrl)
        Me.tpBI.Location = New System.Drawing.Point(8, 26)
        Me.tpBI.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.tpBI.Name = "tpBI"
        Me.tpBI.Size = New System.Drawing.Size(1054, 836)
        Me.tpBI.TabIndex = 7
        Me.tpBI.Text = "BI"
        '
        'chkUseBI
        '
        Me.chkUseBI.AutoSize = True
        Me.chkUseBI.Location = New System.Drawing.Point(40, 50)
        Me.chkUseBI.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkUseBI.Name = "chkUseBI"
        Me.chkUseBI.Size = New System.Drawing.Size(312, 31)
        Me.chkUseBI.TabIndex = 25
        Me.chkUseBI.Tag = "63400"
        Me.chkUseBI.Text = "使用BI，BI站点的网址为:"
        Me.chkUseBI.UseSelectable = True
        '
        'pnlUrl
        '
        Me.pnlUrl.Controls.Add(Me.btnDelUrl)
        Me.pnlUrl.Controls.Add(Me.btnAddUrl)
        Me.pnlUrl.Controls.Add(Me.grdUrl)
        Me.pnlUrl.Controls.Add(Me.Label4)
        Me.pnlUrl.Location = New System.Drawing.Point(66, 194)
        Me.pnlUrl.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.pnlUrl.Name = "pnlUrl"
        Me.pnlUrl.Size = New System.Drawing.Size(912, 590)
        Me.pnlUrl.TabIndex = 24
        '
        'btnDelUrl
        '
        Me.btnDelUrl.Location = New System.Drawing.Point(746, 144)
        Me.btnDelUrl.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnDelUrl.Name = "btnDelUrl"
        Me.btnDelUrl.Size = New System.Drawing.Size(138, 54)
        Me.btnDelUrl.TabIndex = 27
        Me.btnDelUrl.Text = "删除"
        Me.btnDelUrl.UseSelectable = True
        '
        'btnAddUrl
        '
        Me.btnAddUrl.Location = New System.Drawing.Point(746, 78)
        Me.btnAddUrl.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.btnAddUrl.Name = "btnAddUrl"
        Me.btnAddUrl.Size = New System.Drawing.Size(138, 54)
        Me.btnAddUrl.TabIndex = 26
        Me.btnAddUrl.Text = "增加"
        Me.btnAddUrl.UseSelectable = True
        '
        'grdUrl
        '
        Me.grdUrl.AllowUserToAddRows = False
        Me.grdUrl.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdUrl.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdUrl.AutoSort = False
        Me.grdUrl.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdUrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdUrl.ChkMultiSelect = False
        Me.grdUrl.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdUrl.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdUrl.ColumnHeadersHeight = 30
        Me.grdUrl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdUrl.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdUrl.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdUrl.GridColor = System.Drawing.SystemColors.Control
        Me.grdUrl.ImageValue = Nothing
        Me.grdUrl.Location = New System.Drawing.Point(6, 78)
        Me.grdUrl.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.grdUrl.MultiSelectChecked = False
        Me.grdUrl.Name = "grdUrl"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdUrl.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdUrl.RowHeadersWidth = 30
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        Me.grdUrl.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdUrl.RowTemplate.Height = 23
        Me.grdUrl.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdUrl.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdUrl.Size = New System.Drawing.Size(728, 486)
        Me.grdUrl.TabIndex = 25
        Me.grdUrl.Value = Nothing
        Me.grdUrl.ValueIsIcon = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(12, 14)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(894, 58)
        Me.Label4.TabIndex = 24
        Me.Label4.Tag = "63402"
        Me.Label4.Text = "请指定BI站点的网址,如从互联网或者局域网访问BI站点时使用的域名/IP网址"
        Me.Label4.WrapToLine = True
        '
        'chkHasMultiUrl
        '
        Me.chkHasMultiUrl.AutoSize = True
        Me.chkHasMultiUrl.Location = New System.Drawing.Point(66, 150)
        Me.chkHasMultiUrl.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.chkHasMultiUrl.Name = "chkHasMultiUrl"
        Me.chkHasMultiUrl.Size = New System.Drawing.Size(226, 31)
        Me.chkHasMultiUrl.TabIndex = 23
        Me.chkHasMultiUrl.Tag = "63401"
        Me.chkHasMultiUrl.Text = "存在多个 BI 网址"
        Me.chkHasMultiUrl.UseSelectable = True
        '
        'txtUrl
        '
        '
        '
        '
        Me.txtUrl.CustomButton.Image = Nothing
        Me.txtUrl.CustomButton.Location = New System.Drawing.Point(1728, 4)
        Me.txtUrl.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtUrl.CustomButton.Name = ""
        Me.txtUrl.CustomButton.Size = New System.Drawing.Size(90, 90)
        Me.txtUrl.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtUrl.CustomButton.TabIndex = 1
        Me.txtUrl.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtUrl.CustomButton.UseSelectable = True
        Me.txtUrl.CustomButton.Visible = False
        Me.txtUrl.Lines = New String(-1) {}
        Me.txtUrl.Location = New System.Drawing.Point(66, 94)
        Me.txtUrl.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtUrl.MaxLength = 32767
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUrl.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUrl.SelectedText = ""
        Me.txtUrl.SelectionLength = 0
        Me.txtUrl.SelectionStart = 0
        Me.txtUrl.ShortcutsEnabled = True
        Me.txtUrl.Size = New System.Drawing.Size(912, 50)
        Me.txtUrl.TabIndex = 22
        Me.txtUrl.UseSelectable = True
        Me.txtUrl.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtUrl.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'tpCloud
        '
        Me.tpCloud.BackColor = System.Drawing.SystemColors.Window
        Me.tpCloud.Controls.Add(Me.GroupBox2)
        Me.tpCloud.Location = New System.Drawing.Point(8, 26)
        Me.tpCloud.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.tpCloud.Name = "tpCloud"
        Me.tpCloud.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.tpCloud.Size = New System.Drawing.Size(1054, 836)
        Me.tpCloud.TabIndex = 8
        Me.tpCloud.Tag = "21497"
        Me.tpCloud.Text = "云服务"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtTxCloudKey)
        Me.GroupBox2.Controls.Add(Me.txtTxCloudId)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(30, 20)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox2.Size = New System.Drawing.Size(980, 210)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "21498"
        Me.GroupBox2.Text = "腾讯云API密钥"
        '
        'txtTxCloudKey
        '
        '
        '
        '
        Me.txtTxCloudKey.CustomButton.Image = Nothing
        Me.txtTxCloudKey.CustomButton.Location = New System.Drawing.Point(1352, 4)
        Me.txtTxCloudKey.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtTxCloudKey.CustomButton.Name = ""
        Me.txtTxCloudKey.CustomButton.Size = New System.Drawing.Size(90, 90)
        Me.txtTxCloudKey.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTxCloudKey.CustomButton.TabIndex = 1
        Me.txtTxCloudKey.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTxCloudKey.CustomButton.UseSelectable = True
        Me.txtTxCloudKey.CustomButton.Visible = False
        Me.txtTxCloudKey.Lines = New String(-1) {}
        Me.txtTxCloudKey.Location = New System.Drawing.Point(220, 122)
        Me.txtTxCloudKey.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtTxCloudKey.MaxLength = 32767
        Me.txtTxCloudKey.Name = "txtTxCloudKey"
        Me.txtTxCloudKey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTxCloudKey.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTxCloudKey.SelectedText = ""
        Me.txtTxCloudKey.SelectionLength = 0
        Me.txtTxCloudKey.SelectionStart = 0
        Me.txtTxCloudKey.ShortcutsEnabled = True
        Me.txtTxCloudKey.Size = New System.Drawing.Size(724, 50)
        Me.txtTxCloudKey.TabIndex = 3
        Me.txtTxCloudKey.UseSelectable = True
        Me.txtTxCloudKey.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTxCloudKey.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtTxCloudId
        '
        '
        '
        '
        Me.txtTxCloudId.CustomButton.Image = Nothing
        Me.txtTxCloudId.CustomButton.Location = New System.Drawing.Point(1352, 4)
        Me.txtTxCloudId.CustomButton.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtTxCloudId.CustomButton.Name = ""
        Me.txtTxCloudId.CustomButton.Size = New System.Drawing.Size(90, 90)
        Me.txtTxCloudId.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTxCloudId.CustomButton.TabIndex = 1
        Me.txtTxCloudId.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTxCloudId.CustomButton.UseSelectable = True
        Me.txtTxCloudId.CustomButton.Visible = False
        Me.txtTxCloudId.Lines = New String(-1) {}
        Me.txtTxCloudId.Location = New System.Drawing.Point(220, 54)
        Me.txtTxCloudId.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtTxCloudId.MaxLength = 32767
        Me.txtTxCloudId.Name = "txtTxCloudId"
        Me.txtTxCloudId.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTxCloudId.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTxCloudId.SelectedText = ""
        Me.txtTxCloudId.SelectionLength = 0
        Me.txtTxCloudId.SelectionStart = 0
        Me.txtTxCloudId.ShortcutsEnabled = True
        Me.txtTxCloudId.Size = New System.Drawing.Size(724, 50)
        Me.txtTxCloudId.TabIndex = 2
        Me.txtTxCloudId.UseSelectable = True
        Me.txtTxCloudId.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTxCloudId.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(42, 122)
        Me.Label10.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(175, 36)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "SecretKey："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(42, 58)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(152, 36)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "SecretId："
        '
        'frmAdm_SysOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1260, 974)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.SSTab1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmAdm_SysOption"
        Me.Padding = New System.Windows.Forms.Padding(160, 240, 160, 160)
        Me.Resizable = False
        Me.Tag = "21400"
        Me.Text = "系统选项"
        Me.SSTab1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.TabPage0.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.grpSche.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.nudVerTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpNFS.ResumeLayout(False)
        Me.tpNFS.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpBI.ResumeLayout(False)
        Me.tpBI.PerformLayout()
        Me.pnlUrl.ResumeLayout(False)
        CType(Me.grdUrl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpCloud.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Friend WithEvents Frame3 As Ocx11.MyGroupBox
    Friend WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Frame2 As Ocx11.MyGroupBox
    Friend WithEvents Label6 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label7 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label8 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label9 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label11 As MetroFramework.Controls.MetroLabel
End Class
End Namespace
