Namespace FenvaVex
Partial Class frmAdm_User
    Inherits BaseDialogForm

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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.info = New System.Windows.Forms.TabPage()
        Me.txtWxAccount = New MetroFramework.Controls.MetroTextBox()
        Me.lblWxAccount = New MetroFramework.Controls.MetroLabel()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.txtDName = New MetroFramework.Controls.MetroTextBox()
        Me.txtUType = New MetroFramework.Controls.MetroTextBox()
        Me.lblDName = New MetroFramework.Controls.MetroLabel()
        Me.cboState = New Ocx11.MyNoEditCbo()
        Me.lblUType = New MetroFramework.Controls.MetroLabel()
        Me.lblState = New MetroFramework.Controls.MetroLabel()
        Me.txtEmail = New MetroFramework.Controls.MetroTextBox()
        Me.txtMp = New MetroFramework.Controls.MetroTextBox()
        Me.txtUserPwd = New MetroFramework.Controls.MetroTextBox()
        Me.txtUserLogin = New MetroFramework.Controls.MetroTextBox()
        Me.txtDept = New MetroFramework.Controls.MetroTextBox()
        Me.btnSelDept = New MetroFramework.Controls.MetroButton()
        Me.txtDispName = New MetroFramework.Controls.MetroTextBox()
        Me.txtLastName = New MetroFramework.Controls.MetroTextBox()
        Me.txtFirstName = New MetroFramework.Controls.MetroTextBox()
        Me.txtUserName = New MetroFramework.Controls.MetroTextBox()
        Me.lblDispName = New MetroFramework.Controls.MetroLabel()
        Me.lblFirstName = New MetroFramework.Controls.MetroLabel()
        Me.lblLastName = New MetroFramework.Controls.MetroLabel()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.lblEmail = New MetroFramework.Controls.MetroLabel()
        Me.lblMobilePhone = New MetroFramework.Controls.MetroLabel()
        Me.lblPwd = New MetroFramework.Controls.MetroLabel()
        Me.lblLogin = New MetroFramework.Controls.MetroLabel()
        Me.lblDept = New MetroFramework.Controls.MetroLabel()
        Me.super = New System.Windows.Forms.TabPage()
        Me.fraSuper = New Ocx11.MyGroupBox(Me.components)
        Me.txtMgr = New MetroFramework.Controls.MetroTextBox()
        Me.txtSuperDept = New MetroFramework.Controls.MetroTextBox()
        Me.btnMgr = New MetroFramework.Controls.MetroButton()
        Me.cboRole = New Ocx11.MyNoEditCbo()
        Me.btnSelDeptSuper = New MetroFramework.Controls.MetroButton()
        Me.rdoNoSuper = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoMgr = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoSpecRole = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoPertainRole = New MetroFramework.Controls.MetroRadioButton()
        Me.lblAnd = New MetroFramework.Controls.MetroLabel()
        Me.role = New System.Windows.Forms.TabPage()
        Me.SearchRole = New Ocx11.SearchBoxControl()
        Me.grdRoleGroup = New Ocx11.MyGrid()
        Me.grdRole = New Ocx11.MyGrid()
        Me.lblRole = New MetroFramework.Controls.MetroLabel()
        Me.outer = New System.Windows.Forms.TabPage()
        Me.fraOuter = New Ocx11.MyGroupBox(Me.components)
        Me.txtTelephone = New MetroFramework.Controls.MetroTextBox()
        Me.txtZipCode = New MetroFramework.Controls.MetroTextBox()
        Me.txtAddress = New MetroFramework.Controls.MetroTextBox()
        Me.txtCompany = New MetroFramework.Controls.MetroTextBox()
        Me.lblPost = New MetroFramework.Controls.MetroLabel()
        Me.lblTel = New MetroFramework.Controls.MetroLabel()
        Me.lblCompany = New MetroFramework.Controls.MetroLabel()
        Me.lblAddress = New MetroFramework.Controls.MetroLabel()
        Me.security = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me.txtOtpTokenId = New MetroFramework.Controls.MetroTextBox()
        Me.chkUseOTPAuth = New MetroFramework.Controls.MetroCheckBox()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.grpLimit = New Ocx11.MyGroupBox(Me.components)
        Me.labVerify = New MetroFramework.Controls.MetroLabel()
        Me.chkVerify = New MetroFramework.Controls.MetroCheckBox()
        Me.txtIp = New MetroFramework.Controls.MetroTextBox()
        Me.chkNoAgent = New MetroFramework.Controls.MetroCheckBox()
        Me.chkOffConnect = New MetroFramework.Controls.MetroCheckBox()
        Me.chkPwdNoChange = New MetroFramework.Controls.MetroCheckBox()
        Me.chkIp = New MetroFramework.Controls.MetroCheckBox()
        Me.chkNotSynLogin = New MetroFramework.Controls.MetroCheckBox()
        Me.lblIp = New MetroFramework.Controls.MetroLabel()
        Me.validation = New System.Windows.Forms.TabPage()
        Me.grpFinger = New Ocx11.MyGroupBox(Me.components)
        Me.chkFpOnly = New MetroFramework.Controls.MetroCheckBox()
        Me.chkLoginFp = New MetroFramework.Controls.MetroCheckBox()
        Me.chkUseFinger = New MetroFramework.Controls.MetroCheckBox()
        Me.chkGeneral = New MetroFramework.Controls.MetroCheckBox()
        Me.GroupBox2 = New Ocx11.MyGroupBox(Me.components)
        Me.addProp = New System.Windows.Forms.TabPage()
        Me.grdAddProp = New Ocx11.MyGrid()
        Me.txtData = New MetroFramework.Controls.MetroTextBox()
        Me.tbWxDing = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New Ocx11.MyGroupBox(Me.components)
        Me.txtDingUserId = New MetroFramework.Controls.MetroTextBox()
        Me.txtWxUserId = New MetroFramework.Controls.MetroTextBox()
        Me.Label7 = New MetroFramework.Controls.MetroLabel()
        Me.Label9 = New MetroFramework.Controls.MetroLabel()
        Me.tpgSign = New System.Windows.Forms.TabPage()
        Me.btnSignHW = New MetroFramework.Controls.MetroButton()
        Me.txtSign = New MetroFramework.Controls.MetroTextBox()
        Me.Label5 = New MetroFramework.Controls.MetroLabel()
        Me.Label6 = New MetroFramework.Controls.MetroLabel()
        Me.Label10 = New MetroFramework.Controls.MetroLabel()
        Me.picSign = New System.Windows.Forms.PictureBox()
        Me.btnAdd = New MetroFramework.Controls.MetroButton()
        Me.btnDel = New MetroFramework.Controls.MetroButton()
        Me.btnPic = New MetroFramework.Controls.MetroButton()
        Me.btnSign = New MetroFramework.Controls.MetroButton()
        Me.ltvSign = New System.Windows.Forms.ListView()
        Me.lstSign = New System.Windows.Forms.ImageList(Me.components)
        Me.fraUseOTPAuth = New Ocx11.MyGroupBox(Me.components)
        Me.lblOTPTokeId = New MetroFramework.Controls.MetroLabel()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.btnOK = New MetroFramework.Controls.MetroButton()
        Me.toolTipPM = New System.Windows.Forms.ToolTip(Me.components)
        Me.toolTpEMail = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label8 = New MetroFramework.Controls.MetroLabel()
        Me.picBox = New System.Windows.Forms.PictureBox()
        Me.tabs.SuspendLayout()
        Me.info.SuspendLayout()
        Me.super.SuspendLayout()
        Me.fraSuper.SuspendLayout()
        Me.role.SuspendLayout()
        CType(Me.grdRoleGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRole, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.outer.SuspendLayout()
        Me.fraOuter.SuspendLayout()
        Me.security.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpLimit.SuspendLayout()
        Me.validation.SuspendLayout()
        Me.grpFinger.SuspendLayout()
        Me.addProp.SuspendLayout()
        CType(Me.grdAddProp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbWxDing.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tpgSign.SuspendLayout()
        CType(Me.picSign, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraUseOTPAuth.SuspendLayout()
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabs
        '
        Me.tabs.Controls.Add(Me.info)
        Me.tabs.Controls.Add(Me.super)
        Me.tabs.Controls.Add(Me.role)
        Me.tabs.Controls.Add(Me.outer)
        Me.tabs.Controls.Add(Me.security)
        Me.tabs.Controls.Add(Me.validation)
        Me.tabs.Controls.Add(Me.addProp)
        Me.tabs.Controls.Add(Me.tbWxDing)
        Me.tabs.Controls.Add(Me.tpgSign)
        Me.tabs.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tabs.Location = New System.Drawing.Point(11, 45)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(631, 414)
        Me.tabs.TabIndex = 0
        '
        'info
        '
        Me.info.BackColor = System.Drawing.SystemColors.Window
        Me.info.Controls.Add(Me.txtWxAccount)
        Me.info.Controls.Add(Me.lblWxAccount)
        Me.info.Controls.Add(Me.Label4)
        Me.info.Controls.Add(Me.Label2)
        Me.info.Controls.Add(Me.txtDName)
        Me.info.Controls.Add(Me.txtUType)
        Me.info.Controls.Add(Me.lblDName)
        Me.info.Controls.Add(Me.cboState)
        Me.info.Controls.Add(Me.lblUType)
        Me.info.Controls.Add(Me.lblState)
        Me.info.Controls.Add(Me.txtEmail)
        Me.info.Controls.Add(Me.txtMp)
        Me.info.Controls.Add(Me.txtUserPwd)
        Me.info.Controls.Add(Me.txtUserLogin)
        Me.info.Controls.Add(Me.txtDept)
        Me.info.Controls.Add(Me.btnSelDept)
        Me.info.Controls.Add(Me.txtDispName)
        Me.info.Controls.Add(Me.txtLastName)
        Me.info.Controls.Add(Me.txtFirstName)
        Me.info.Controls.Add(Me.txtUserName)
        Me.info.Controls.Add(Me.lblDispName)
        Me.info.Controls.Add(Me.lblFirstName)
        Me.info.Controls.Add(Me.lblLastName)
        Me.info.Controls.Add(Me.Label3)
        Me.info.Controls.Add(Me.lblEmail)
        Me.info.Controls.Add(Me.lblMobilePhone)
        Me.info.Controls.Add(Me.lblPwd)
        Me.info.Controls.Add(Me.lblLogin)
        Me.info.Controls.Add(Me.lblDept)
        Me.info.Location = New System.Drawing.Point(4, 26)
        Me.info.Name = "info"
        Me.info.Padding = New System.Windows.Forms.Padding(3)
        Me.info.Size = New System.Drawing.Size(623, 384)
        Me.info.TabIndex = 0
        Me.info.Tag = "R51701"
        Me.info.Text = "基本信息R51701"
        '
        'txtWxAccount
        '
        '
        '
        '
        Me.txtWxAccount.CustomButton.Image = Nothing
        Me.txtWxAccount.CustomButton.Location = New System.Drawing.Point(306, 1)
        Me.txtWxAccount.CustomButton.Name = ""
        Me.txtWxAccount.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtWxAccount.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtWxAccount.CustomButton.TabIndex = 1
        Me.txtWxAccount.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtWxAccount.CustomButton.UseSelectable = True
        Me.txtWxAccount.CustomButton.Visible = False
        Me.txtWxAccount.Lines = New String(-1) {}
        Me.txtWxAccount.Location = New System.Drawing.Point(113, 272)
        Me.txtWxAccount.MaxLength = 32767
        Me.txtWxAccount.Name = "txtWxAccount"
        Me.txtWxAccount.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtWxAccount.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtWxAccount.SelectedText = ""
        Me.txtWxAccount.SelectionLength = 0
        Me.txtWxAccount.SelectionStart = 0
        Me.txtWxAccount.ShortcutsEnabled = True
        Me.txtWxAccount.Size = New System.Drawing.Size(330, 25)
        Me.txtWxAccount.TabIndex = 80
        Me.txtWxAccount.UseSelectable = True
        Me.txtWxAccount.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtWxAccount.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblWxAccount
        '
        Me.lblWxAccount.AutoSize = True
        Me.lblWxAccount.Location = New System.Drawing.Point(11, 274)
        Me.lblWxAccount.Name = "lblWxAccount"
        Me.lblWxAccount.Size = New System.Drawing.Size(89, 20)
        Me.lblWxAccount.TabIndex = 79
        Me.lblWxAccount.Tag = "R51787"
        Me.lblWxAccount.Text = "WxAccount:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(449, 141)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(15, 20)
        Me.Label4.TabIndex = 78
        Me.Label4.Text = "*"
        Me.Label4.UseCustomForeColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(449, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(15, 20)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "*"
        Me.Label2.UseCustomForeColor = True
        '
        'txtDName
        '
        '
        '
        '
        Me.txtDName.CustomButton.Image = Nothing
        Me.txtDName.CustomButton.Location = New System.Drawing.Point(94, 1)
        Me.txtDName.CustomButton.Name = ""
        Me.txtDName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDName.CustomButton.TabIndex = 1
        Me.txtDName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDName.CustomButton.UseSelectable = True
        Me.txtDName.CustomButton.Visible = False
        Me.txtDName.Lines = New String(-1) {}
        Me.txtDName.Location = New System.Drawing.Point(325, 338)
        Me.txtDName.MaxLength = 32767
        Me.txtDName.Name = "txtDName"
        Me.txtDName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDName.ReadOnly = True
        Me.txtDName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDName.SelectedText = ""
        Me.txtDName.SelectionLength = 0
        Me.txtDName.SelectionStart = 0
        Me.txtDName.ShortcutsEnabled = True
        Me.txtDName.Size = New System.Drawing.Size(118, 25)
        Me.txtDName.TabIndex = 13
        Me.txtDName.UseSelectable = True
        Me.txtDName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtUType
        '
        '
        '
        '
        Me.txtUType.CustomButton.Image = Nothing
        Me.txtUType.CustomButton.Location = New System.Drawing.Point(112, 1)
        Me.txtUType.CustomButton.Name = ""
        Me.txtUType.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtUType.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtUType.CustomButton.TabIndex = 1
        Me.txtUType.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtUType.CustomButton.UseSelectable = True
        Me.txtUType.CustomButton.Visible = False
        Me.txtUType.Enabled = False
        Me.txtUType.Lines = New String(-1) {}
        Me.txtUType.Location = New System.Drawing.Point(113, 338)
        Me.txtUType.MaxLength = 32767
        Me.txtUType.Name = "txtUType"
        Me.txtUType.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUType.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUType.SelectedText = ""
        Me.txtUType.SelectionLength = 0
        Me.txtUType.SelectionStart = 0
        Me.txtUType.ShortcutsEnabled = True
        Me.txtUType.Size = New System.Drawing.Size(136, 25)
        Me.txtUType.TabIndex = 12
        Me.txtUType.UseSelectable = True
        Me.txtUType.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtUType.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblDName
        '
        Me.lblDName.AutoSize = True
        Me.lblDName.Location = New System.Drawing.Point(273, 340)
        Me.lblDName.Name = "lblDName"
        Me.lblDName.Size = New System.Drawing.Size(115, 20)
        Me.lblDName.TabIndex = 74
        Me.lblDName.Tag = "R51767"
        Me.lblDName.Text = "Domain:R51767"
        '
        'cboState
        '
        Me.cboState.DisplayMember = "text"
        Me.cboState.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboState.FormattingEnabled = True
        Me.cboState.ItemData = Nothing
        Me.cboState.ItemHeight = 22
        Me.cboState.Location = New System.Drawing.Point(113, 304)
        Me.cboState.Name = "cboState"
        Me.cboState.Size = New System.Drawing.Size(136, 28)
        Me.cboState.TabIndex = 11
        Me.cboState.UseSelectable = True
        Me.cboState.ValueMember = "item"
        '
        'lblUType
        '
        Me.lblUType.AutoSize = True
        Me.lblUType.Location = New System.Drawing.Point(11, 340)
        Me.lblUType.Name = "lblUType"
        Me.lblUType.Size = New System.Drawing.Size(126, 20)
        Me.lblUType.TabIndex = 72
        Me.lblUType.Tag = "R51763"
        Me.lblUType.Text = "User Type:R51763"
        '
        'lblState
        '
        Me.lblState.AutoSize = True
        Me.lblState.Location = New System.Drawing.Point(11, 308)
        Me.lblState.Name = "lblState"
        Me.lblState.Size = New System.Drawing.Size(95, 20)
        Me.lblState.TabIndex = 71
        Me.lblState.Tag = "R51759"
        Me.lblState.Text = "State:R51759"
        '
        'txtEmail
        '
        '
        '
        '
        Me.txtEmail.CustomButton.Image = Nothing
        Me.txtEmail.CustomButton.Location = New System.Drawing.Point(306, 1)
        Me.txtEmail.CustomButton.Name = ""
        Me.txtEmail.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtEmail.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtEmail.CustomButton.TabIndex = 1
        Me.txtEmail.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtEmail.CustomButton.UseSelectable = True
        Me.txtEmail.CustomButton.Visible = False
        Me.txtEmail.Lines = New String(-1) {}
        Me.txtEmail.Location = New System.Drawing.Point(113, 238)
        Me.txtEmail.MaxLength = 200
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtEmail.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtEmail.SelectedText = ""
        Me.txtEmail.SelectionLength = 0
        Me.txtEmail.SelectionStart = 0
        Me.txtEmail.ShortcutsEnabled = True
        Me.txtEmail.Size = New System.Drawing.Size(330, 25)
        Me.txtEmail.TabIndex = 10
        Me.toolTpEMail.SetToolTip(Me.txtEmail, " ")
        Me.txtEmail.UseSelectable = True
        Me.txtEmail.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtEmail.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtMp
        '
        '
        '
        '
        Me.txtMp.CustomButton.Image = Nothing
        Me.txtMp.CustomButton.Location = New System.Drawing.Point(306, 1)
        Me.txtMp.CustomButton.Name = ""
        Me.txtMp.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtMp.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMp.CustomButton.TabIndex = 1
        Me.txtMp.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMp.CustomButton.UseSelectable = True
        Me.txtMp.CustomButton.Visible = False
        Me.txtMp.Lines = New String(-1) {}
        Me.txtMp.Location = New System.Drawing.Point(113, 205)
        Me.txtMp.MaxLength = 200
        Me.txtMp.Name = "txtMp"
        Me.txtMp.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMp.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMp.SelectedText = ""
        Me.txtMp.SelectionLength = 0
        Me.txtMp.SelectionStart = 0
        Me.txtMp.ShortcutsEnabled = True
        Me.txtMp.Size = New System.Drawing.Size(330, 25)
        Me.txtMp.TabIndex = 9
        Me.toolTipPM.SetToolTip(Me.txtMp, " ")
        Me.txtMp.UseSelectable = True
        Me.txtMp.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMp.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtUserPwd
        '
        '
        '
        '
        Me.txtUserPwd.CustomButton.Image = Nothing
        Me.txtUserPwd.CustomButton.Location = New System.Drawing.Point(306, 1)
        Me.txtUserPwd.CustomButton.Name = ""
        Me.txtUserPwd.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtUserPwd.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtUserPwd.CustomButton.TabIndex = 1
        Me.txtUserPwd.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtUserPwd.CustomButton.UseSelectable = True
        Me.txtUserPwd.CustomButton.Visible = False
        Me.txtUserPwd.Lines = New String() {"**********"}
        Me.txtUserPwd.Location = New System.Drawing.Point(113, 173)
        Me.txtUserPwd.MaxLength = 200
        Me.txtUserPwd.Name = "txtUserPwd"
        Me.txtUserPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtUserPwd.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUserPwd.SelectedText = ""
        Me.txtUserPwd.SelectionLength = 0
        Me.txtUserPwd.SelectionStart = 0
        Me.txtUserPwd.ShortcutsEnabled = True
        Me.txtUserPwd.Size = New System.Drawing.Size(330, 25)
        Me.txtUserPwd.TabIndex = 8
        Me.txtUserPwd.Text = "**********"
        Me.txtUserPwd.UseSelectable = True
        Me.txtUserPwd.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtUserPwd.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtUserLogin
        '
        '
        '
        '
        Me.txtUserLogin.CustomButton.Image = Nothing
        Me.txtUserLogin.CustomButton.Location = New System.Drawing.Point(306, 1)
        Me.txtUserLogin.CustomButton.Name = ""
        Me.txtUserLogin.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtUserLogin.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtUserLogin.CustomButton.TabIndex = 1
        Me.txtUserLogin.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtUserLogin.CustomButton.UseSelectable = True
        Me.txtUserLogin.CustomButton.Visible = False
        Me.txtUserLogin.Lines = New String(-1) {}
        Me.txtUserLogin.Location = New System.Drawing.Point(113, 139)
        Me.txtUserLogin.MaxLength = 50
        Me.txtUserLogin.Name = "txtUserLogin"
        Me.txtUserLogin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUserLogin.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUserLogin.SelectedText = ""
        Me.txtUserLogin.SelectionLength = 0
        Me.txtUserLogin.SelectionStart = 0
        Me.txtUserLogin.ShortcutsEnabled = True
        Me.txtUserLogin.Size = New System.Drawing.Size(330, 25)
        Me.txtUserLogin.TabIndex = 7
        Me.txtUserLogin.UseSelectable = True
        Me.txtUserLogin.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtUserLogin.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtDept
        '
        '
        '
        '
        Me.txtDept.CustomButton.Image = Nothing
        Me.txtDept.CustomButton.Location = New System.Drawing.Point(306, 1)
        Me.txtDept.CustomButton.Name = ""
        Me.txtDept.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDept.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDept.CustomButton.TabIndex = 1
        Me.txtDept.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDept.CustomButton.UseSelectable = True
        Me.txtDept.CustomButton.Visible = False
        Me.txtDept.Enabled = False
        Me.txtDept.Lines = New String(-1) {}
        Me.txtDept.Location = New System.Drawing.Point(113, 109)
        Me.txtDept.MaxLength = 32767
        Me.txtDept.Name = "txtDept"
        Me.txtDept.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDept.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDept.SelectedText = ""
        Me.txtDept.SelectionLength = 0
        Me.txtDept.SelectionStart = 0
        Me.txtDept.ShortcutsEnabled = True
        Me.txtDept.Size = New System.Drawing.Size(330, 25)
        Me.txtDept.TabIndex = 5
        Me.txtDept.UseSelectable = True
        Me.txtDept.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDept.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'btnSelDept
        '
        Me.btnSelDept.BackColor = System.Drawing.Color.Transparent
        Me.btnSelDept.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSelDept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelDept.Location = New System.Drawing.Point(449, 109)
        Me.btnSelDept.Name = "btnSelDept"
        Me.btnSelDept.Size = New System.Drawing.Size(33, 25)
        Me.btnSelDept.TabIndex = 6
        Me.btnSelDept.Tag = "R51713"
        Me.btnSelDept.Text = "... 51713"
        Me.btnSelDept.UseSelectable = True
        '
        'txtDispName
        '
        '
        '
        '
        Me.txtDispName.CustomButton.Image = Nothing
        Me.txtDispName.CustomButton.Location = New System.Drawing.Point(306, 1)
        Me.txtDispName.CustomButton.Name = ""
        Me.txtDispName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDispName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDispName.CustomButton.TabIndex = 1
        Me.txtDispName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDispName.CustomButton.UseSelectable = True
        Me.txtDispName.CustomButton.Visible = False
        Me.txtDispName.Lines = New String(-1) {}
        Me.txtDispName.Location = New System.Drawing.Point(113, 77)
        Me.txtDispName.MaxLength = 50
        Me.txtDispName.Name = "txtDispName"
        Me.txtDispName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDispName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDispName.SelectedText = ""
        Me.txtDispName.SelectionLength = 0
        Me.txtDispName.SelectionStart = 0
        Me.txtDispName.ShortcutsEnabled = True
        Me.txtDispName.Size = New System.Drawing.Size(330, 25)
        Me.txtDispName.TabIndex = 4
        Me.txtDispName.UseSelectable = True
        Me.txtDispName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDispName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtLastName
        '
        '
        '
        '
        Me.txtLastName.CustomButton.Image = Nothing
        Me.txtLastName.CustomButton.Location = New System.Drawing.Point(89, 1)
        Me.txtLastName.CustomButton.Name = ""
        Me.txtLastName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtLastName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtLastName.CustomButton.TabIndex = 1
        Me.txtLastName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtLastName.CustomButton.UseSelectable = True
        Me.txtLastName.CustomButton.Visible = False
        Me.txtLastName.Lines = New String(-1) {}
        Me.txtLastName.Location = New System.Drawing.Point(331, 13)
        Me.txtLastName.MaxLength = 50
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtLastName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtLastName.SelectedText = ""
        Me.txtLastName.SelectionLength = 0
        Me.txtLastName.SelectionStart = 0
        Me.txtLastName.ShortcutsEnabled = True
        Me.txtLastName.Size = New System.Drawing.Size(113, 25)
        Me.txtLastName.TabIndex = 2
        Me.txtLastName.UseSelectable = True
        Me.txtLastName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtLastName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtFirstName
        '
        '
        '
        '
        Me.txtFirstName.CustomButton.Image = Nothing
        Me.txtFirstName.CustomButton.Location = New System.Drawing.Point(73, 1)
        Me.txtFirstName.CustomButton.Name = ""
        Me.txtFirstName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtFirstName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtFirstName.CustomButton.TabIndex = 1
        Me.txtFirstName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtFirstName.CustomButton.UseSelectable = True
        Me.txtFirstName.CustomButton.Visible = False
        Me.txtFirstName.Lines = New String(-1) {}
        Me.txtFirstName.Location = New System.Drawing.Point(113, 13)
        Me.txtFirstName.MaxLength = 50
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFirstName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtFirstName.SelectedText = ""
        Me.txtFirstName.SelectionLength = 0
        Me.txtFirstName.SelectionStart = 0
        Me.txtFirstName.ShortcutsEnabled = True
        Me.txtFirstName.Size = New System.Drawing.Size(97, 25)
        Me.txtFirstName.TabIndex = 1
        Me.txtFirstName.UseSelectable = True
        Me.txtFirstName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtFirstName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtUserName
        '
        '
        '
        '
        Me.txtUserName.CustomButton.Image = Nothing
        Me.txtUserName.CustomButton.Location = New System.Drawing.Point(306, 1)
        Me.txtUserName.CustomButton.Name = ""
        Me.txtUserName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtUserName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtUserName.CustomButton.TabIndex = 1
        Me.txtUserName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtUserName.CustomButton.UseSelectable = True
        Me.txtUserName.CustomButton.Visible = False
        Me.txtUserName.Lines = New String(-1) {}
        Me.txtUserName.Location = New System.Drawing.Point(113, 45)
        Me.txtUserName.MaxLength = 50
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUserName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUserName.SelectedText = ""
        Me.txtUserName.SelectionLength = 0
        Me.txtUserName.SelectionStart = 0
        Me.txtUserName.ShortcutsEnabled = True
        Me.txtUserName.Size = New System.Drawing.Size(330, 25)
        Me.txtUserName.TabIndex = 3
        Me.txtUserName.UseSelectable = True
        Me.txtUserName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtUserName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblDispName
        '
        Me.lblDispName.AutoSize = True
        Me.lblDispName.BackColor = System.Drawing.Color.Transparent
        Me.lblDispName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDispName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDispName.Location = New System.Drawing.Point(11, 47)
        Me.lblDispName.Name = "lblDispName"
        Me.lblDispName.Size = New System.Drawing.Size(158, 20)
        Me.lblDispName.TabIndex = 70
        Me.lblDispName.Tag = "R51711"
        Me.lblDispName.Text = "Display Name: R51711"
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.BackColor = System.Drawing.Color.Transparent
        Me.lblFirstName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFirstName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFirstName.Location = New System.Drawing.Point(11, 15)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.Size = New System.Drawing.Size(140, 20)
        Me.lblFirstName.TabIndex = 68
        Me.lblFirstName.Tag = "R51709"
        Me.lblFirstName.Text = "First Name:  R51709"
        '
        'lblLastName
        '
        Me.lblLastName.AutoSize = True
        Me.lblLastName.BackColor = System.Drawing.Color.Transparent
        Me.lblLastName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLastName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLastName.Location = New System.Drawing.Point(265, 15)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.Size = New System.Drawing.Size(135, 20)
        Me.lblLastName.TabIndex = 67
        Me.lblLastName.Tag = "R51710"
        Me.lblLastName.Text = "Last Name: R51709"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(11, 79)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(158, 20)
        Me.Label3.TabIndex = 64
        Me.Label3.Tag = "R51754"
        Me.Label3.Text = "Display Name: R51754"
        '
        'lblEmail
        '
        Me.lblEmail.AutoSize = True
        Me.lblEmail.BackColor = System.Drawing.Color.Transparent
        Me.lblEmail.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEmail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEmail.Location = New System.Drawing.Point(11, 240)
        Me.lblEmail.Name = "lblEmail"
        Me.lblEmail.Size = New System.Drawing.Size(102, 20)
        Me.lblEmail.TabIndex = 61
        Me.lblEmail.Tag = "R51718"
        Me.lblEmail.Text = "Email: R51718"
        '
        'lblMobilePhone
        '
        Me.lblMobilePhone.AutoSize = True
        Me.lblMobilePhone.BackColor = System.Drawing.Color.Transparent
        Me.lblMobilePhone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMobilePhone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMobilePhone.Location = New System.Drawing.Point(11, 207)
        Me.lblMobilePhone.Name = "lblMobilePhone"
        Me.lblMobilePhone.Size = New System.Drawing.Size(161, 20)
        Me.lblMobilePhone.TabIndex = 60
        Me.lblMobilePhone.Tag = "R51716"
        Me.lblMobilePhone.Text = "Mobile Phone: R51716"
        '
        'lblPwd
        '
        Me.lblPwd.AutoSize = True
        Me.lblPwd.BackColor = System.Drawing.Color.Transparent
        Me.lblPwd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPwd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPwd.Location = New System.Drawing.Point(11, 175)
        Me.lblPwd.Name = "lblPwd"
        Me.lblPwd.Size = New System.Drawing.Size(128, 20)
        Me.lblPwd.TabIndex = 59
        Me.lblPwd.Tag = "R51715"
        Me.lblPwd.Text = "Password: R51715"
        '
        'lblLogin
        '
        Me.lblLogin.AutoSize = True
        Me.lblLogin.BackColor = System.Drawing.Color.Transparent
        Me.lblLogin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLogin.Location = New System.Drawing.Point(11, 143)
        Me.lblLogin.Name = "lblLogin"
        Me.lblLogin.Size = New System.Drawing.Size(103, 20)
        Me.lblLogin.TabIndex = 58
        Me.lblLogin.Tag = "R51714"
        Me.lblLogin.Text = "Login: R51714"
        '
        'lblDept
        '
        Me.lblDept.AutoSize = True
        Me.lblDept.BackColor = System.Drawing.Color.Transparent
        Me.lblDept.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDept.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDept.Location = New System.Drawing.Point(11, 111)
        Me.lblDept.Name = "lblDept"
        Me.lblDept.Size = New System.Drawing.Size(146, 20)
        Me.lblDept.TabIndex = 57
        Me.lblDept.Tag = "R51712"
        Me.lblDept.Text = "Department: R51712"
        '
        'super
        '
        Me.super.BackColor = System.Drawing.SystemColors.Window
        Me.super.Controls.Add(Me.fraSuper)
        Me.super.Location = New System.Drawing.Point(4, 26)
        Me.super.Name = "super"
        Me.super.Padding = New System.Windows.Forms.Padding(3)
        Me.super.Size = New System.Drawing.Size(623, 384)
        Me.super.TabIndex = 1
        Me.super.Tag = "R51702"
        Me.super.Text = "上级R51702"
        '
        'fraSuper
        '
        Me.fraSuper.BackColor = System.Drawing.Color.Transparent
        Me.fraSuper.Controls.Add(Me.txtMgr)
        Me.fraSuper.Controls.Add(Me.txtSuperDept)
        Me.fraSuper.Controls.Add(Me.btnMgr)
        Me.fraSuper.Controls.Add(Me.cboRole)
        Me.fraSuper.Controls.Add(Me.btnSelDeptSuper)
        Me.fraSuper.Controls.Add(Me.rdoNoSuper)
        Me.fraSuper.Controls.Add(Me.rdoMgr)
        Me.fraSuper.Controls.Add(Me.rdoSpecRole)
        Me.fraSuper.Controls.Add(Me.rdoPertainRole)
        Me.fraSuper.Controls.Add(Me.lblAnd)
        Me.fraSuper.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fraSuper.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSuper.Location = New System.Drawing.Point(15, 18)
        Me.fraSuper.Name = "fraSuper"
        Me.fraSuper.Size = New System.Drawing.Size(592, 351)
        Me.fraSuper.TabIndex = 18
        Me.fraSuper.TabStop = False
        Me.fraSuper.Tag = "R51719"
        Me.fraSuper.Text = "上级用户 R51719"
        '
        'txtMgr
        '
        '
        '
        '
        Me.txtMgr.CustomButton.Image = Nothing
        Me.txtMgr.CustomButton.Location = New System.Drawing.Point(341, 1)
        Me.txtMgr.CustomButton.Name = ""
        Me.txtMgr.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtMgr.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMgr.CustomButton.TabIndex = 1
        Me.txtMgr.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMgr.CustomButton.UseSelectable = True
        Me.txtMgr.CustomButton.Visible = False
        Me.txtMgr.Lines = New String(-1) {}
        Me.txtMgr.Location = New System.Drawing.Point(147, 171)
        Me.txtMgr.MaxLength = 32767
        Me.txtMgr.Name = "txtMgr"
        Me.txtMgr.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMgr.ReadOnly = True
        Me.txtMgr.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMgr.SelectedText = ""
        Me.txtMgr.SelectionLength = 0
        Me.txtMgr.SelectionStart = 0
        Me.txtMgr.ShortcutsEnabled = True
        Me.txtMgr.Size = New System.Drawing.Size(365, 25)
        Me.txtMgr.TabIndex = 5
        Me.txtMgr.UseSelectable = True
        Me.txtMgr.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMgr.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtSuperDept
        '
        '
        '
        '
        Me.txtSuperDept.CustomButton.Image = Nothing
        Me.txtSuperDept.CustomButton.Location = New System.Drawing.Point(341, 1)
        Me.txtSuperDept.CustomButton.Name = ""
        Me.txtSuperDept.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSuperDept.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSuperDept.CustomButton.TabIndex = 1
        Me.txtSuperDept.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSuperDept.CustomButton.UseSelectable = True
        Me.txtSuperDept.CustomButton.Visible = False
        Me.txtSuperDept.Lines = New String(-1) {}
        Me.txtSuperDept.Location = New System.Drawing.Point(147, 129)
        Me.txtSuperDept.MaxLength = 32767
        Me.txtSuperDept.Name = "txtSuperDept"
        Me.txtSuperDept.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSuperDept.ReadOnly = True
        Me.txtSuperDept.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSuperDept.SelectedText = ""
        Me.txtSuperDept.SelectionLength = 0
        Me.txtSuperDept.SelectionStart = 0
        Me.txtSuperDept.ShortcutsEnabled = True
        Me.txtSuperDept.Size = New System.Drawing.Size(365, 25)
        Me.txtSuperDept.TabIndex = 5
        Me.txtSuperDept.UseSelectable = True
        Me.txtSuperDept.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSuperDept.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'btnMgr
        '
        Me.btnMgr.BackColor = System.Drawing.Color.Transparent
        Me.btnMgr.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMgr.Enabled = False
        Me.btnMgr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMgr.Location = New System.Drawing.Point(518, 171)
        Me.btnMgr.Name = "btnMgr"
        Me.btnMgr.Size = New System.Drawing.Size(33, 25)
        Me.btnMgr.TabIndex = 6
        Me.btnMgr.Tag = "R51713"
        Me.btnMgr.Text = "... R51713"
        Me.btnMgr.UseSelectable = True
        '
        'cboRole
        '
        Me.cboRole.DisplayMember = "text"
        Me.cboRole.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboRole.FormattingEnabled = True
        Me.cboRole.ItemData = Nothing
        Me.cboRole.ItemHeight = 22
        Me.cboRole.Location = New System.Drawing.Point(147, 95)
        Me.cboRole.Name = "cboRole"
        Me.cboRole.Size = New System.Drawing.Size(365, 28)
        Me.cboRole.TabIndex = 4
        Me.cboRole.UseSelectable = True
        Me.cboRole.ValueMember = "item"
        '
        'btnSelDeptSuper
        '
        Me.btnSelDeptSuper.BackColor = System.Drawing.Color.Transparent
        Me.btnSelDeptSuper.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSelDeptSuper.Enabled = False
        Me.btnSelDeptSuper.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelDeptSuper.Location = New System.Drawing.Point(518, 129)
        Me.btnSelDeptSuper.Name = "btnSelDeptSuper"
        Me.btnSelDeptSuper.Size = New System.Drawing.Size(33, 25)
        Me.btnSelDeptSuper.TabIndex = 6
        Me.btnSelDeptSuper.Tag = "R51713"
        Me.btnSelDeptSuper.Text = "... R51713"
        Me.btnSelDeptSuper.UseSelectable = True
        '
        'rdoNoSuper
        '
        Me.rdoNoSuper.BackColor = System.Drawing.Color.Transparent
        Me.rdoNoSuper.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdoNoSuper.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoNoSuper.Location = New System.Drawing.Point(24, 67)
        Me.rdoNoSuper.Name = "rdoNoSuper"
        Me.rdoNoSuper.Size = New System.Drawing.Size(185, 20)
        Me.rdoNoSuper.TabIndex = 2
        Me.rdoNoSuper.TabStop = True
        Me.rdoNoSuper.Tag = "R51721"
        Me.rdoNoSuper.Text = "没有上级 R51721"
        Me.rdoNoSuper.UseSelectable = True
        '
        'rdoMgr
        '
        Me.rdoMgr.BackColor = System.Drawing.Color.Transparent
        Me.rdoMgr.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdoMgr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoMgr.Location = New System.Drawing.Point(24, 175)
        Me.rdoMgr.Name = "rdoMgr"
        Me.rdoMgr.Size = New System.Drawing.Size(89, 20)
        Me.rdoMgr.TabIndex = 7
        Me.rdoMgr.TabStop = True
        Me.rdoMgr.Tag = "R51725"
        Me.rdoMgr.Text = "指定到人: R51725"
        Me.rdoMgr.UseSelectable = True
        '
        'rdoSpecRole
        '
        Me.rdoSpecRole.BackColor = System.Drawing.Color.Transparent
        Me.rdoSpecRole.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdoSpecRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoSpecRole.Location = New System.Drawing.Point(24, 97)
        Me.rdoSpecRole.Name = "rdoSpecRole"
        Me.rdoSpecRole.Size = New System.Drawing.Size(111, 20)
        Me.rdoSpecRole.TabIndex = 3
        Me.rdoSpecRole.TabStop = True
        Me.rdoSpecRole.Tag = "R51722"
        Me.rdoSpecRole.Text = "属于此角色 R51722"
        Me.rdoSpecRole.UseSelectable = True
        '
        'rdoPertainRole
        '
        Me.rdoPertainRole.BackColor = System.Drawing.Color.Transparent
        Me.rdoPertainRole.Checked = True
        Me.rdoPertainRole.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdoPertainRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoPertainRole.Location = New System.Drawing.Point(24, 35)
        Me.rdoPertainRole.Name = "rdoPertainRole"
        Me.rdoPertainRole.Size = New System.Drawing.Size(245, 19)
        Me.rdoPertainRole.TabIndex = 1
        Me.rdoPertainRole.TabStop = True
        Me.rdoPertainRole.Tag = "R51720"
        Me.rdoPertainRole.Text = "根据所属角色决定 R51720"
        Me.rdoPertainRole.UseSelectable = True
        '
        'lblAnd
        '
        Me.lblAnd.AutoSize = True
        Me.lblAnd.BackColor = System.Drawing.Color.Transparent
        Me.lblAnd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAnd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAnd.Location = New System.Drawing.Point(40, 131)
        Me.lblAnd.Name = "lblAnd"
        Me.lblAnd.Size = New System.Drawing.Size(132, 20)
        Me.lblAnd.TabIndex = 69
        Me.lblAnd.Tag = "R51723"
        Me.lblAnd.Text = "以及此部门 R51723"
        '
        'role
        '
        Me.role.BackColor = System.Drawing.SystemColors.Window
        Me.role.Controls.Add(Me.SearchRole)
        Me.role.Controls.Add(Me.grdRoleGroup)
        Me.role.Controls.Add(Me.grdRole)
        Me.role.Controls.Add(Me.lblRole)
        Me.role.Location = New System.Drawing.Point(4, 26)
        Me.role.Name = "role"
        Me.role.Padding = New System.Windows.Forms.Padding(3)
        Me.role.Size = New System.Drawing.Size(623, 384)
        Me.role.TabIndex = 2
        Me.role.Tag = "R51703"
        Me.role.Text = "角色R51703"
        '
        'SearchRole
        '
        Me.SearchRole.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.SearchRole.BackColor = System.Drawing.SystemColors.Control
        Me.SearchRole.Cursor = System.Windows.Forms.Cursors.Default
        Me.SearchRole.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.SearchRole.Grid = Nothing
        Me.SearchRole.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.SearchRole.Location = New System.Drawing.Point(259, 10)
        Me.SearchRole.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchRole.Name = "SearchRole"
        Me.SearchRole.Size = New System.Drawing.Size(346, 21)
        Me.SearchRole.TabIndex = 23
        '
        'grdRoleGroup
        '
        Me.grdRoleGroup.AllowUserToAddRows = False
        Me.grdRoleGroup.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdRoleGroup.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdRoleGroup.AutoSort = True
        Me.grdRoleGroup.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdRoleGroup.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdRoleGroup.ChkMultiSelect = True
        Me.grdRoleGroup.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRoleGroup.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdRoleGroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRoleGroup.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdRoleGroup.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdRoleGroup.GridColor = System.Drawing.SystemColors.Control
        Me.grdRoleGroup.ImageValue = Nothing
        Me.grdRoleGroup.Location = New System.Drawing.Point(11, 35)
        Me.grdRoleGroup.MultiSelectChecked = False
        Me.grdRoleGroup.Name = "grdRoleGroup"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRoleGroup.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdRoleGroup.RowHeadersVisible = False
        Me.grdRoleGroup.RowHeadersWidth = 30
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        Me.grdRoleGroup.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdRoleGroup.RowTemplate.Height = 23
        Me.grdRoleGroup.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRoleGroup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRoleGroup.Size = New System.Drawing.Size(118, 334)
        Me.grdRoleGroup.TabIndex = 22
        Me.grdRoleGroup.Value = Nothing
        Me.grdRoleGroup.ValueIsIcon = False
        '
        'grdRole
        '
        Me.grdRole.AllowUserToAddRows = False
        Me.grdRole.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdRole.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdRole.AutoSort = True
        Me.grdRole.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdRole.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdRole.ChkMultiSelect = True
        Me.grdRole.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRole.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdRole.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRole.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdRole.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdRole.GridColor = System.Drawing.SystemColors.Control
        Me.grdRole.ImageValue = Nothing
        Me.grdRole.Location = New System.Drawing.Point(135, 35)
        Me.grdRole.MultiSelectChecked = False
        Me.grdRole.Name = "grdRole"
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRole.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdRole.RowHeadersVisible = False
        Me.grdRole.RowHeadersWidth = 30
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        Me.grdRole.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grdRole.RowTemplate.Height = 23
        Me.grdRole.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRole.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRole.Size = New System.Drawing.Size(470, 334)
        Me.grdRole.TabIndex = 21
        Me.grdRole.Value = Nothing
        Me.grdRole.ValueIsIcon = False
        '
        'lblRole
        '
        Me.lblRole.BackColor = System.Drawing.Color.Transparent
        Me.lblRole.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRole.Location = New System.Drawing.Point(11, 10)
        Me.lblRole.Name = "lblRole"
        Me.lblRole.Size = New System.Drawing.Size(221, 17)
        Me.lblRole.TabIndex = 20
        Me.lblRole.Tag = "R51726"
        Me.lblRole.Text = "打勾选择本用户所属的角色 R51726"
        '
        'outer
        '
        Me.outer.BackColor = System.Drawing.SystemColors.Window
        Me.outer.Controls.Add(Me.fraOuter)
        Me.outer.Location = New System.Drawing.Point(4, 26)
        Me.outer.Name = "outer"
        Me.outer.Padding = New System.Windows.Forms.Padding(3)
        Me.outer.Size = New System.Drawing.Size(623, 384)
        Me.outer.TabIndex = 4
        Me.outer.Tag = "R51704"
        Me.outer.Text = "附加R51704"
        '
        'fraOuter
        '
        Me.fraOuter.BackColor = System.Drawing.Color.Transparent
        Me.fraOuter.Controls.Add(Me.txtTelephone)
        Me.fraOuter.Controls.Add(Me.txtZipCode)
        Me.fraOuter.Controls.Add(Me.txtAddress)
        Me.fraOuter.Controls.Add(Me.txtCompany)
        Me.fraOuter.Controls.Add(Me.lblPost)
        Me.fraOuter.Controls.Add(Me.lblTel)
        Me.fraOuter.Controls.Add(Me.lblCompany)
        Me.fraOuter.Controls.Add(Me.lblAddress)
        Me.fraOuter.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fraOuter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraOuter.Location = New System.Drawing.Point(16, 16)
        Me.fraOuter.Name = "fraOuter"
        Me.fraOuter.Size = New System.Drawing.Size(589, 352)
        Me.fraOuter.TabIndex = 73
        Me.fraOuter.TabStop = False
        Me.fraOuter.Tag = "R51727"
        Me.fraOuter.Text = "外部用户附加信息 R51727"
        '
        'txtTelephone
        '
        '
        '
        '
        Me.txtTelephone.CustomButton.Image = Nothing
        Me.txtTelephone.CustomButton.Location = New System.Drawing.Point(299, 1)
        Me.txtTelephone.CustomButton.Name = ""
        Me.txtTelephone.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTelephone.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTelephone.CustomButton.TabIndex = 1
        Me.txtTelephone.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTelephone.CustomButton.UseSelectable = True
        Me.txtTelephone.CustomButton.Visible = False
        Me.txtTelephone.Lines = New String(-1) {}
        Me.txtTelephone.Location = New System.Drawing.Point(147, 131)
        Me.txtTelephone.MaxLength = 50
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTelephone.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTelephone.SelectedText = ""
        Me.txtTelephone.SelectionLength = 0
        Me.txtTelephone.SelectionStart = 0
        Me.txtTelephone.ShortcutsEnabled = True
        Me.txtTelephone.Size = New System.Drawing.Size(323, 25)
        Me.txtTelephone.TabIndex = 4
        Me.txtTelephone.UseSelectable = True
        Me.txtTelephone.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTelephone.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtZipCode
        '
        '
        '
        '
        Me.txtZipCode.CustomButton.Image = Nothing
        Me.txtZipCode.CustomButton.Location = New System.Drawing.Point(299, 1)
        Me.txtZipCode.CustomButton.Name = ""
        Me.txtZipCode.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtZipCode.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtZipCode.CustomButton.TabIndex = 1
        Me.txtZipCode.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtZipCode.CustomButton.UseSelectable = True
        Me.txtZipCode.CustomButton.Visible = False
        Me.txtZipCode.Lines = New String(-1) {}
        Me.txtZipCode.Location = New System.Drawing.Point(147, 98)
        Me.txtZipCode.MaxLength = 20
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtZipCode.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtZipCode.SelectedText = ""
        Me.txtZipCode.SelectionLength = 0
        Me.txtZipCode.SelectionStart = 0
        Me.txtZipCode.ShortcutsEnabled = True
        Me.txtZipCode.Size = New System.Drawing.Size(323, 25)
        Me.txtZipCode.TabIndex = 3
        Me.txtZipCode.UseSelectable = True
        Me.txtZipCode.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtZipCode.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtAddress
        '
        '
        '
        '
        Me.txtAddress.CustomButton.Image = Nothing
        Me.txtAddress.CustomButton.Location = New System.Drawing.Point(299, 1)
        Me.txtAddress.CustomButton.Name = ""
        Me.txtAddress.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtAddress.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtAddress.CustomButton.TabIndex = 1
        Me.txtAddress.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtAddress.CustomButton.UseSelectable = True
        Me.txtAddress.CustomButton.Visible = False
        Me.txtAddress.Lines = New String(-1) {}
        Me.txtAddress.Location = New System.Drawing.Point(147, 66)
        Me.txtAddress.MaxLength = 256
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtAddress.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAddress.SelectedText = ""
        Me.txtAddress.SelectionLength = 0
        Me.txtAddress.SelectionStart = 0
        Me.txtAddress.ShortcutsEnabled = True
        Me.txtAddress.Size = New System.Drawing.Size(323, 25)
        Me.txtAddress.TabIndex = 2
        Me.txtAddress.UseSelectable = True
        Me.txtAddress.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtAddress.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtCompany
        '
        '
        '
        '
        Me.txtCompany.CustomButton.Image = Nothing
        Me.txtCompany.CustomButton.Location = New System.Drawing.Point(299, 1)
        Me.txtCompany.CustomButton.Name = ""
        Me.txtCompany.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtCompany.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtCompany.CustomButton.TabIndex = 1
        Me.txtCompany.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtCompany.CustomButton.UseSelectable = True
        Me.txtCompany.CustomButton.Visible = False
        Me.txtCompany.Lines = New String(-1) {}
        Me.txtCompany.Location = New System.Drawing.Point(147, 34)
        Me.txtCompany.MaxLength = 256
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCompany.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtCompany.SelectedText = ""
        Me.txtCompany.SelectionLength = 0
        Me.txtCompany.SelectionStart = 0
        Me.txtCompany.ShortcutsEnabled = True
        Me.txtCompany.Size = New System.Drawing.Size(323, 25)
        Me.txtCompany.TabIndex = 1
        Me.txtCompany.UseSelectable = True
        Me.txtCompany.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtCompany.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblPost
        '
        Me.lblPost.AutoSize = True
        Me.lblPost.BackColor = System.Drawing.Color.Transparent
        Me.lblPost.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPost.Location = New System.Drawing.Point(32, 100)
        Me.lblPost.Name = "lblPost"
        Me.lblPost.Size = New System.Drawing.Size(93, 20)
        Me.lblPost.TabIndex = 30
        Me.lblPost.Tag = "R51730"
        Me.lblPost.Text = "邮编: R51730"
        '
        'lblTel
        '
        Me.lblTel.AutoSize = True
        Me.lblTel.BackColor = System.Drawing.Color.Transparent
        Me.lblTel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTel.Location = New System.Drawing.Point(32, 133)
        Me.lblTel.Name = "lblTel"
        Me.lblTel.Size = New System.Drawing.Size(93, 20)
        Me.lblTel.TabIndex = 29
        Me.lblTel.Tag = "R51731"
        Me.lblTel.Text = "电话: R51731"
        '
        'lblCompany
        '
        Me.lblCompany.AutoSize = True
        Me.lblCompany.BackColor = System.Drawing.Color.Transparent
        Me.lblCompany.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCompany.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCompany.Location = New System.Drawing.Point(32, 36)
        Me.lblCompany.Name = "lblCompany"
        Me.lblCompany.Size = New System.Drawing.Size(121, 20)
        Me.lblCompany.TabIndex = 28
        Me.lblCompany.Tag = "R51728"
        Me.lblCompany.Text = "公司名称: R51728"
        '
        'lblAddress
        '
        Me.lblAddress.AutoSize = True
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddress.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAddress.Location = New System.Drawing.Point(32, 68)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(93, 20)
        Me.lblAddress.TabIndex = 27
        Me.lblAddress.Tag = "R51729"
        Me.lblAddress.Text = "地址: R51729"
        '
        'security
        '
        Me.security.BackColor = System.Drawing.SystemColors.Window
        Me.security.Controls.Add(Me.GroupBox1)
        Me.security.Controls.Add(Me.grpLimit)
        Me.security.Location = New System.Drawing.Point(4, 26)
        Me.security.Name = "security"
        Me.security.Padding = New System.Windows.Forms.Padding(3)
        Me.security.Size = New System.Drawing.Size(623, 384)
        Me.security.TabIndex = 3
        Me.security.Tag = "R51705"
        Me.security.Text = "安全R51705"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtOtpTokenId)
        Me.GroupBox1.Controls.Add(Me.chkUseOTPAuth)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(16, 282)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(589, 91)
        Me.GroupBox1.TabIndex = 55
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "R51752"
        Me.GroupBox1.Text = "附加验证"
        Me.GroupBox1.Visible = False
        '
        'txtOtpTokenId
        '
        '
        '
        '
        Me.txtOtpTokenId.CustomButton.Image = Nothing
        Me.txtOtpTokenId.CustomButton.Location = New System.Drawing.Point(128, 1)
        Me.txtOtpTokenId.CustomButton.Name = ""
        Me.txtOtpTokenId.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtOtpTokenId.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtOtpTokenId.CustomButton.TabIndex = 1
        Me.txtOtpTokenId.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtOtpTokenId.CustomButton.UseSelectable = True
        Me.txtOtpTokenId.CustomButton.Visible = False
        Me.txtOtpTokenId.Lines = New String(-1) {}
        Me.txtOtpTokenId.Location = New System.Drawing.Point(169, 52)
        Me.txtOtpTokenId.MaxLength = 32767
        Me.txtOtpTokenId.Name = "txtOtpTokenId"
        Me.txtOtpTokenId.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtOtpTokenId.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtOtpTokenId.SelectedText = ""
        Me.txtOtpTokenId.SelectionLength = 0
        Me.txtOtpTokenId.SelectionStart = 0
        Me.txtOtpTokenId.ShortcutsEnabled = True
        Me.txtOtpTokenId.Size = New System.Drawing.Size(152, 25)
        Me.txtOtpTokenId.TabIndex = 9
        Me.txtOtpTokenId.UseSelectable = True
        Me.txtOtpTokenId.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtOtpTokenId.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkUseOTPAuth
        '
        Me.chkUseOTPAuth.BackColor = System.Drawing.Color.Transparent
        Me.chkUseOTPAuth.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseOTPAuth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseOTPAuth.Location = New System.Drawing.Point(24, 20)
        Me.chkUseOTPAuth.Name = "chkUseOTPAuth"
        Me.chkUseOTPAuth.Size = New System.Drawing.Size(413, 20)
        Me.chkUseOTPAuth.TabIndex = 8
        Me.chkUseOTPAuth.Tag = "R51750"
        Me.chkUseOTPAuth.Text = "此用户要求用动态令牌登录"
        Me.chkUseOTPAuth.UseSelectable = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(44, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 20)
        Me.Label1.TabIndex = 40
        Me.Label1.Tag = "R51751"
        Me.Label1.Text = "动态令牌序列号："
        '
        'grpLimit
        '
        Me.grpLimit.BackColor = System.Drawing.Color.Transparent
        Me.grpLimit.Controls.Add(Me.labVerify)
        Me.grpLimit.Controls.Add(Me.chkVerify)
        Me.grpLimit.Controls.Add(Me.txtIp)
        Me.grpLimit.Controls.Add(Me.chkNoAgent)
        Me.grpLimit.Controls.Add(Me.chkOffConnect)
        Me.grpLimit.Controls.Add(Me.chkPwdNoChange)
        Me.grpLimit.Controls.Add(Me.chkIp)
        Me.grpLimit.Controls.Add(Me.chkNotSynLogin)
        Me.grpLimit.Controls.Add(Me.lblIp)
        Me.grpLimit.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpLimit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpLimit.Location = New System.Drawing.Point(16, 16)
        Me.grpLimit.Name = "grpLimit"
        Me.grpLimit.Size = New System.Drawing.Size(589, 265)
        Me.grpLimit.TabIndex = 54
        Me.grpLimit.TabStop = False
        Me.grpLimit.Tag = "R51732"
        Me.grpLimit.Text = "限制登录 R51732"
        '
        'labVerify
        '
        Me.labVerify.FontSize = MetroFramework.MetroLabelSize.Small
        Me.labVerify.Location = New System.Drawing.Point(42, 221)
        Me.labVerify.MaximumSize = New System.Drawing.Size(529, 60)
        Me.labVerify.Name = "labVerify"
        Me.labVerify.Size = New System.Drawing.Size(529, 41)
        Me.labVerify.TabIndex = 38
        Me.labVerify.Tag = "51786"
        Me.labVerify.Text = "Label5"
        Me.labVerify.WrapToLine = True
        '
        'chkVerify
        '
        Me.chkVerify.AutoSize = True
        Me.chkVerify.Location = New System.Drawing.Point(24, 201)
        Me.chkVerify.Name = "chkVerify"
        Me.chkVerify.Size = New System.Drawing.Size(144, 17)
        Me.chkVerify.TabIndex = 7
        Me.chkVerify.Tag = "R51783"
        Me.chkVerify.Text = "需要手机验证才能登陆"
        Me.chkVerify.UseSelectable = True
        '
        'txtIp
        '
        '
        '
        '
        Me.txtIp.CustomButton.Image = Nothing
        Me.txtIp.CustomButton.Location = New System.Drawing.Point(502, 1)
        Me.txtIp.CustomButton.Name = ""
        Me.txtIp.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtIp.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtIp.CustomButton.TabIndex = 1
        Me.txtIp.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtIp.CustomButton.UseSelectable = True
        Me.txtIp.CustomButton.Visible = False
        Me.txtIp.Enabled = False
        Me.txtIp.Lines = New String(-1) {}
        Me.txtIp.Location = New System.Drawing.Point(42, 40)
        Me.txtIp.MaxLength = 32767
        Me.txtIp.Name = "txtIp"
        Me.txtIp.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtIp.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtIp.SelectedText = ""
        Me.txtIp.SelectionLength = 0
        Me.txtIp.SelectionStart = 0
        Me.txtIp.ShortcutsEnabled = True
        Me.txtIp.Size = New System.Drawing.Size(526, 25)
        Me.txtIp.TabIndex = 2
        Me.txtIp.UseSelectable = True
        Me.txtIp.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtIp.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkNoAgent
        '
        Me.chkNoAgent.BackColor = System.Drawing.Color.Transparent
        Me.chkNoAgent.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoAgent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoAgent.Location = New System.Drawing.Point(24, 170)
        Me.chkNoAgent.Name = "chkNoAgent"
        Me.chkNoAgent.Size = New System.Drawing.Size(161, 25)
        Me.chkNoAgent.TabIndex = 6
        Me.chkNoAgent.Tag = "R51758"
        Me.chkNoAgent.Text = "不允许设置代理人"
        Me.chkNoAgent.UseSelectable = True
        '
        'chkOffConnect
        '
        Me.chkOffConnect.BackColor = System.Drawing.Color.Transparent
        Me.chkOffConnect.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOffConnect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOffConnect.Location = New System.Drawing.Point(46, 111)
        Me.chkOffConnect.Name = "chkOffConnect"
        Me.chkOffConnect.Size = New System.Drawing.Size(249, 24)
        Me.chkOffConnect.TabIndex = 4
        Me.chkOffConnect.Tag = "R51757"
        Me.chkOffConnect.Text = "登录后自动中断已有连接"
        Me.chkOffConnect.UseSelectable = True
        '
        'chkPwdNoChange
        '
        Me.chkPwdNoChange.BackColor = System.Drawing.Color.Transparent
        Me.chkPwdNoChange.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPwdNoChange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPwdNoChange.Location = New System.Drawing.Point(24, 141)
        Me.chkPwdNoChange.Name = "chkPwdNoChange"
        Me.chkPwdNoChange.Size = New System.Drawing.Size(425, 24)
        Me.chkPwdNoChange.TabIndex = 5
        Me.chkPwdNoChange.Tag = "R51756"
        Me.chkPwdNoChange.Text = "不允许用户自己修改口令"
        Me.chkPwdNoChange.UseSelectable = True
        '
        'chkIp
        '
        Me.chkIp.BackColor = System.Drawing.Color.Transparent
        Me.chkIp.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkIp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkIp.Location = New System.Drawing.Point(24, 20)
        Me.chkIp.Name = "chkIp"
        Me.chkIp.Size = New System.Drawing.Size(341, 20)
        Me.chkIp.TabIndex = 1
        Me.chkIp.Tag = "R51733"
        Me.chkIp.Text = "Can login from computers with following IPs only. R51733"
        Me.chkIp.UseSelectable = True
        '
        'chkNotSynLogin
        '
        Me.chkNotSynLogin.BackColor = System.Drawing.Color.Transparent
        Me.chkNotSynLogin.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNotSynLogin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNotSynLogin.Location = New System.Drawing.Point(24, 88)
        Me.chkNotSynLogin.Name = "chkNotSynLogin"
        Me.chkNotSynLogin.Size = New System.Drawing.Size(417, 21)
        Me.chkNotSynLogin.TabIndex = 3
        Me.chkNotSynLogin.Tag = "R51735"
        Me.chkNotSynLogin.Text = "Can not login from multiple computers simultaneously. R51735"
        Me.chkNotSynLogin.UseSelectable = True
        '
        'lblIp
        '
        Me.lblIp.BackColor = System.Drawing.Color.Transparent
        Me.lblIp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIp.FontSize = MetroFramework.MetroLabelSize.Small
        Me.lblIp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIp.Location = New System.Drawing.Point(44, 65)
        Me.lblIp.Name = "lblIp"
        Me.lblIp.Size = New System.Drawing.Size(524, 21)
        Me.lblIp.TabIndex = 36
        Me.lblIp.Tag = "R51734"
        Me.lblIp.Text = "例:192.168.0.1|192.168.0.1-5|192.168.0.* R51734"
        '
        'validation
        '
        Me.validation.BackColor = System.Drawing.SystemColors.Window
        Me.validation.Controls.Add(Me.grpFinger)
        Me.validation.Controls.Add(Me.chkUseFinger)
        Me.validation.Controls.Add(Me.chkGeneral)
        Me.validation.Controls.Add(Me.GroupBox2)
        Me.validation.Location = New System.Drawing.Point(4, 26)
        Me.validation.Name = "validation"
        Me.validation.Padding = New System.Windows.Forms.Padding(3)
        Me.validation.Size = New System.Drawing.Size(623, 384)
        Me.validation.TabIndex = 5
        Me.validation.Tag = "R51774"
        Me.validation.Text = "验证方式R51774"
        '
        'grpFinger
        '
        Me.grpFinger.Controls.Add(Me.chkFpOnly)
        Me.grpFinger.Controls.Add(Me.chkLoginFp)
        Me.grpFinger.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpFinger.Location = New System.Drawing.Point(39, 88)
        Me.grpFinger.Name = "grpFinger"
        Me.grpFinger.Size = New System.Drawing.Size(550, 108)
        Me.grpFinger.TabIndex = 3
        Me.grpFinger.TabStop = False
        Me.grpFinger.Tag = "R51773"
        Me.grpFinger.Text = "允许的指纹验证方式R51773"
        '
        'chkFpOnly
        '
        Me.chkFpOnly.AutoSize = True
        Me.chkFpOnly.Location = New System.Drawing.Point(26, 68)
        Me.chkFpOnly.Name = "chkFpOnly"
        Me.chkFpOnly.Size = New System.Drawing.Size(103, 17)
        Me.chkFpOnly.TabIndex = 5
        Me.chkFpOnly.Tag = "R51772"
        Me.chkFpOnly.Text = "仅指纹R51772"
        Me.chkFpOnly.UseSelectable = True
        '
        'chkLoginFp
        '
        Me.chkLoginFp.AutoSize = True
        Me.chkLoginFp.Location = New System.Drawing.Point(26, 34)
        Me.chkLoginFp.Name = "chkLoginFp"
        Me.chkLoginFp.Size = New System.Drawing.Size(139, 17)
        Me.chkLoginFp.TabIndex = 4
        Me.chkLoginFp.Tag = "R51771"
        Me.chkLoginFp.Text = "账户名加指纹R51771"
        Me.chkLoginFp.UseSelectable = True
        '
        'chkUseFinger
        '
        Me.chkUseFinger.AutoSize = True
        Me.chkUseFinger.Location = New System.Drawing.Point(23, 61)
        Me.chkUseFinger.Name = "chkUseFinger"
        Me.chkUseFinger.Size = New System.Drawing.Size(132, 17)
        Me.chkUseFinger.TabIndex = 2
        Me.chkUseFinger.Tag = "R51770"
        Me.chkUseFinger.Text = "支持指纹验证R5170"
        Me.chkUseFinger.UseSelectable = True
        '
        'chkGeneral
        '
        Me.chkGeneral.AutoSize = True
        Me.chkGeneral.Checked = True
        Me.chkGeneral.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGeneral.Location = New System.Drawing.Point(23, 28)
        Me.chkGeneral.Name = "chkGeneral"
        Me.chkGeneral.Size = New System.Drawing.Size(187, 17)
        Me.chkGeneral.TabIndex = 1
        Me.chkGeneral.Tag = "R51769"
        Me.chkGeneral.Text = "普通验证，账户加密码R51769"
        Me.chkGeneral.UseSelectable = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(117, 60)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(471, 10)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'addProp
        '
        Me.addProp.Controls.Add(Me.grdAddProp)
        Me.addProp.Controls.Add(Me.txtData)
        Me.addProp.Location = New System.Drawing.Point(4, 26)
        Me.addProp.Name = "addProp"
        Me.addProp.Padding = New System.Windows.Forms.Padding(3)
        Me.addProp.Size = New System.Drawing.Size(623, 384)
        Me.addProp.TabIndex = 6
        Me.addProp.Tag = "R51792"
        Me.addProp.Text = "附加属性"
        '
        'grdAddProp
        '
        Me.grdAddProp.AllowUserToAddRows = False
        Me.grdAddProp.AllowUserToDeleteRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdAddProp.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.grdAddProp.AutoSort = True
        Me.grdAddProp.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdAddProp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdAddProp.ChkMultiSelect = False
        Me.grdAddProp.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdAddProp.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grdAddProp.ColumnHeadersHeight = 30
        Me.grdAddProp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAddProp.DefaultCellStyle = DataGridViewCellStyle13
        Me.grdAddProp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAddProp.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdAddProp.GridColor = System.Drawing.SystemColors.Control
        Me.grdAddProp.ImageValue = Nothing
        Me.grdAddProp.Location = New System.Drawing.Point(3, 3)
        Me.grdAddProp.MultiSelectChecked = False
        Me.grdAddProp.Name = "grdAddProp"
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdAddProp.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grdAddProp.RowHeadersWidth = 30
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        Me.grdAddProp.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.grdAddProp.RowTemplate.Height = 23
        Me.grdAddProp.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAddProp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAddProp.Size = New System.Drawing.Size(617, 378)
        Me.grdAddProp.TabIndex = 4
        Me.grdAddProp.Value = Nothing
        Me.grdAddProp.ValueIsIcon = False
        '
        'txtData
        '
        '
        '
        '
        Me.txtData.CustomButton.Image = Nothing
        Me.txtData.CustomButton.Location = New System.Drawing.Point(53, 1)
        Me.txtData.CustomButton.Name = ""
        Me.txtData.CustomButton.Size = New System.Drawing.Size(19, 19)
        Me.txtData.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtData.CustomButton.TabIndex = 1
        Me.txtData.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtData.CustomButton.UseSelectable = True
        Me.txtData.CustomButton.Visible = False
        Me.txtData.Lines = New String(-1) {}
        Me.txtData.Location = New System.Drawing.Point(516, 321)
        Me.txtData.MaxLength = 32767
        Me.txtData.Name = "txtData"
        Me.txtData.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtData.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtData.SelectedText = ""
        Me.txtData.SelectionLength = 0
        Me.txtData.SelectionStart = 0
        Me.txtData.ShortcutsEnabled = True
        Me.txtData.Size = New System.Drawing.Size(73, 21)
        Me.txtData.TabIndex = 6
        Me.txtData.UseSelectable = True
        Me.txtData.Visible = False
        Me.txtData.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtData.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'tbWxDing
        '
        Me.tbWxDing.BackColor = System.Drawing.SystemColors.Window
        Me.tbWxDing.Controls.Add(Me.GroupBox3)
        Me.tbWxDing.Location = New System.Drawing.Point(4, 26)
        Me.tbWxDing.Name = "tbWxDing"
        Me.tbWxDing.Padding = New System.Windows.Forms.Padding(3)
        Me.tbWxDing.Size = New System.Drawing.Size(623, 384)
        Me.tbWxDing.TabIndex = 7
        Me.tbWxDing.Tag = "R51794"
        Me.tbWxDing.Text = "互联网应用属性R51794"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.txtDingUserId)
        Me.GroupBox3.Controls.Add(Me.txtWxUserId)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(33, 21)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(555, 118)
        Me.GroupBox3.TabIndex = 75
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = "R51794"
        Me.GroupBox3.Text = "互联网应用属性R51794"
        '
        'txtDingUserId
        '
        '
        '
        '
        Me.txtDingUserId.CustomButton.Image = Nothing
        Me.txtDingUserId.CustomButton.Location = New System.Drawing.Point(299, 1)
        Me.txtDingUserId.CustomButton.Name = ""
        Me.txtDingUserId.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDingUserId.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDingUserId.CustomButton.TabIndex = 1
        Me.txtDingUserId.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDingUserId.CustomButton.UseSelectable = True
        Me.txtDingUserId.CustomButton.Visible = False
        Me.txtDingUserId.Lines = New String(-1) {}
        Me.txtDingUserId.Location = New System.Drawing.Point(147, 68)
        Me.txtDingUserId.MaxLength = 256
        Me.txtDingUserId.Name = "txtDingUserId"
        Me.txtDingUserId.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDingUserId.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDingUserId.SelectedText = ""
        Me.txtDingUserId.SelectionLength = 0
        Me.txtDingUserId.SelectionStart = 0
        Me.txtDingUserId.ShortcutsEnabled = True
        Me.txtDingUserId.Size = New System.Drawing.Size(323, 25)
        Me.txtDingUserId.TabIndex = 2
        Me.txtDingUserId.UseSelectable = True
        Me.txtDingUserId.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDingUserId.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtWxUserId
        '
        '
        '
        '
        Me.txtWxUserId.CustomButton.Image = Nothing
        Me.txtWxUserId.CustomButton.Location = New System.Drawing.Point(299, 1)
        Me.txtWxUserId.CustomButton.Name = ""
        Me.txtWxUserId.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtWxUserId.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtWxUserId.CustomButton.TabIndex = 1
        Me.txtWxUserId.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtWxUserId.CustomButton.UseSelectable = True
        Me.txtWxUserId.CustomButton.Visible = False
        Me.txtWxUserId.Lines = New String(-1) {}
        Me.txtWxUserId.Location = New System.Drawing.Point(147, 36)
        Me.txtWxUserId.MaxLength = 256
        Me.txtWxUserId.Name = "txtWxUserId"
        Me.txtWxUserId.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtWxUserId.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtWxUserId.SelectedText = ""
        Me.txtWxUserId.SelectionLength = 0
        Me.txtWxUserId.SelectionStart = 0
        Me.txtWxUserId.ShortcutsEnabled = True
        Me.txtWxUserId.Size = New System.Drawing.Size(323, 25)
        Me.txtWxUserId.TabIndex = 1
        Me.txtWxUserId.UseSelectable = True
        Me.txtWxUserId.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtWxUserId.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(32, 39)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(149, 20)
        Me.Label7.TabIndex = 28
        Me.Label7.Tag = "R51796"
        Me.Label7.Text = "企业微信账号: R51796"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(32, 71)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(135, 20)
        Me.Label9.TabIndex = 27
        Me.Label9.Tag = "R51795"
        Me.Label9.Text = "钉钉UserId: R51795"
        '
        'tpgSign
        '
        Me.tpgSign.BackColor = System.Drawing.SystemColors.Window
        Me.tpgSign.Controls.Add(Me.btnSignHW)
        Me.tpgSign.Controls.Add(Me.txtSign)
        Me.tpgSign.Controls.Add(Me.Label5)
        Me.tpgSign.Controls.Add(Me.Label6)
        Me.tpgSign.Controls.Add(Me.Label10)
        Me.tpgSign.Controls.Add(Me.picSign)
        Me.tpgSign.Controls.Add(Me.btnAdd)
        Me.tpgSign.Controls.Add(Me.btnDel)
        Me.tpgSign.Controls.Add(Me.btnPic)
        Me.tpgSign.Controls.Add(Me.btnSign)
        Me.tpgSign.Controls.Add(Me.ltvSign)
        Me.tpgSign.Location = New System.Drawing.Point(4, 26)
        Me.tpgSign.Name = "tpgSign"
        Me.tpgSign.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSign.Size = New System.Drawing.Size(623, 384)
        Me.tpgSign.TabIndex = 8
        Me.tpgSign.Tag = "R37687"
        Me.tpgSign.Text = "电子签章R37687"
        '
        'btnSignHW
        '
        Me.btnSignHW.Location = New System.Drawing.Point(32, 343)
        Me.btnSignHW.Name = "btnSignHW"
        Me.btnSignHW.Size = New System.Drawing.Size(97, 23)
        Me.btnSignHW.TabIndex = 21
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
        Me.txtSign.CustomButton.Location = New System.Drawing.Point(169, 1)
        Me.txtSign.CustomButton.Name = ""
        Me.txtSign.CustomButton.Size = New System.Drawing.Size(45, 45)
        Me.txtSign.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSign.CustomButton.TabIndex = 1
        Me.txtSign.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSign.CustomButton.UseSelectable = True
        Me.txtSign.CustomButton.Visible = False
        Me.txtSign.Lines = New String(-1) {}
        Me.txtSign.Location = New System.Drawing.Point(32, 261)
        Me.txtSign.MaxLength = 32767
        Me.txtSign.Multiline = True
        Me.txtSign.Name = "txtSign"
        Me.txtSign.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSign.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSign.SelectedText = ""
        Me.txtSign.SelectionLength = 0
        Me.txtSign.SelectionStart = 0
        Me.txtSign.ShortcutsEnabled = True
        Me.txtSign.Size = New System.Drawing.Size(215, 47)
        Me.txtSign.TabIndex = 20
        Me.txtSign.UseSelectable = True
        Me.txtSign.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSign.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(270, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(114, 20)
        Me.Label5.TabIndex = 19
        Me.Label5.Tag = "R37683"
        Me.Label5.Text = "R37683现有签名"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(30, 239)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(114, 20)
        Me.Label6.TabIndex = 18
        Me.Label6.Tag = "R37682"
        Me.Label6.Text = "R37682签名描述"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(30, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(114, 20)
        Me.Label10.TabIndex = 17
        Me.Label10.Tag = "R37681"
        Me.Label10.Text = "R37681添加签名"
        '
        'picSign
        '
        Me.picSign.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picSign.Location = New System.Drawing.Point(32, 31)
        Me.picSign.Name = "picSign"
        Me.picSign.Size = New System.Drawing.Size(215, 205)
        Me.picSign.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSign.TabIndex = 16
        Me.picSign.TabStop = False
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(433, 343)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 23)
        Me.btnAdd.TabIndex = 15
        Me.btnAdd.Tag = "R37685"
        Me.btnAdd.Text = "R37685添加"
        Me.btnAdd.UseSelectable = True
        '
        'btnDel
        '
        Me.btnDel.Location = New System.Drawing.Point(514, 343)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(75, 23)
        Me.btnDel.TabIndex = 14
        Me.btnDel.Tag = "R37686"
        Me.btnDel.Text = "R37686移除"
        Me.btnDel.UseSelectable = True
        '
        'btnPic
        '
        Me.btnPic.Location = New System.Drawing.Point(150, 314)
        Me.btnPic.Name = "btnPic"
        Me.btnPic.Size = New System.Drawing.Size(97, 23)
        Me.btnPic.TabIndex = 13
        Me.btnPic.Tag = "R37688"
        Me.btnPic.Text = "R37688选择图片"
        Me.btnPic.UseSelectable = True
        '
        'btnSign
        '
        Me.btnSign.Location = New System.Drawing.Point(32, 314)
        Me.btnSign.Name = "btnSign"
        Me.btnSign.Size = New System.Drawing.Size(97, 23)
        Me.btnSign.TabIndex = 12
        Me.btnSign.Tag = "R37684"
        Me.btnSign.Text = "R37684手写签名"
        Me.btnSign.UseSelectable = True
        '
        'ltvSign
        '
        Me.ltvSign.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ltvSign.LargeImageList = Me.lstSign
        Me.ltvSign.Location = New System.Drawing.Point(272, 31)
        Me.ltvSign.Name = "ltvSign"
        Me.ltvSign.Size = New System.Drawing.Size(317, 306)
        Me.ltvSign.SmallImageList = Me.lstSign
        Me.ltvSign.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ltvSign.TabIndex = 11
        Me.ltvSign.UseCompatibleStateImageBehavior = False
        Me.ltvSign.View = System.Windows.Forms.View.SmallIcon
        '
        'lstSign
        '
        Me.lstSign.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.lstSign.ImageSize = New System.Drawing.Size(125, 125)
        Me.lstSign.TransparentColor = System.Drawing.Color.Transparent
        '
        'fraUseOTPAuth
        '
        Me.fraUseOTPAuth.BackColor = System.Drawing.SystemColors.Control
        Me.fraUseOTPAuth.Controls.Add(Me.lblOTPTokeId)
        Me.fraUseOTPAuth.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fraUseOTPAuth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraUseOTPAuth.Location = New System.Drawing.Point(8, 180)
        Me.fraUseOTPAuth.Name = "fraUseOTPAuth"
        Me.fraUseOTPAuth.Size = New System.Drawing.Size(469, 85)
        Me.fraUseOTPAuth.TabIndex = 38
        Me.fraUseOTPAuth.TabStop = False
        Me.fraUseOTPAuth.Tag = "R51752"
        Me.fraUseOTPAuth.Text = "附加验证"
        '
        'lblOTPTokeId
        '
        Me.lblOTPTokeId.BackColor = System.Drawing.SystemColors.Control
        Me.lblOTPTokeId.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOTPTokeId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOTPTokeId.Location = New System.Drawing.Point(44, 52)
        Me.lblOTPTokeId.Name = "lblOTPTokeId"
        Me.lblOTPTokeId.Size = New System.Drawing.Size(105, 13)
        Me.lblOTPTokeId.TabIndex = 40
        Me.lblOTPTokeId.Tag = "R51751"
        Me.lblOTPTokeId.Text = "动态令牌序列号："
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(567, 466)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 15
        Me.btnCancel.Tag = "R2"
        Me.btnCancel.Text = "Cancel R2"
        Me.btnCancel.UseSelectable = True
        '
        'btnOK
        '
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Highlight = True
        Me.btnOK.Location = New System.Drawing.Point(486, 465)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Tag = "R1"
        Me.btnOK.Text = "OK R1"
        Me.btnOK.UseSelectable = True
        '
        'toolTipPM
        '
        Me.toolTipPM.Tag = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(13, 471)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 20)
        Me.Label8.TabIndex = 82
        Me.Label8.Tag = "R64"
        Me.Label8.Text = "标记""*""的内容为必填项"
        Me.Label8.UseCustomForeColor = True
        '
        'picBox
        '
        Me.picBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picBox.Location = New System.Drawing.Point(327, 465)
        Me.picBox.Name = "picBox"
        Me.picBox.Size = New System.Drawing.Size(66, 32)
        Me.picBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picBox.TabIndex = 83
        Me.picBox.TabStop = False
        Me.picBox.Visible = False
        '
        'frmAdm_User
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(655, 512)
        Me.Controls.Add(Me.picBox)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabs)
        Me.Name = "frmAdm_User"
        Me.Resizable = False
        Me.Tag = "R51700"
        Me.Text = "frmAdm_User"
        Me.tabs.ResumeLayout(False)
        Me.info.ResumeLayout(False)
        Me.info.PerformLayout()
        Me.super.ResumeLayout(False)
        Me.fraSuper.ResumeLayout(False)
        Me.fraSuper.PerformLayout()
        Me.role.ResumeLayout(False)
        CType(Me.grdRoleGroup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdRole, System.ComponentModel.ISupportInitialize).EndInit()
        Me.outer.ResumeLayout(False)
        Me.fraOuter.ResumeLayout(False)
        Me.fraOuter.PerformLayout()
        Me.security.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpLimit.ResumeLayout(False)
        Me.grpLimit.PerformLayout()
        Me.validation.ResumeLayout(False)
        Me.validation.PerformLayout()
        Me.grpFinger.ResumeLayout(False)
        Me.grpFinger.PerformLayout()
        Me.addProp.ResumeLayout(False)
        CType(Me.grdAddProp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbWxDing.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tpgSign.ResumeLayout(False)
        Me.tpgSign.PerformLayout()
        CType(Me.picSign, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraUseOTPAuth.ResumeLayout(False)
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
