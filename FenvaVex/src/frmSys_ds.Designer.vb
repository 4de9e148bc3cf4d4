Namespace FenvaVex
Partial Class frmSys_ds
    Inherits BaseDialogForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.txtDsname = New MetroFramework.Controls.MetroTextBox()
        Me.cboDbmsType = New Ocx11.MyNoEditCbo()
        Me.TabDbs = New System.Windows.Forms.TabControl()
        Me.TbpSqlServer = New System.Windows.Forms.TabPage()
        Me.txtGuide1 = New MetroFramework.Controls.MetroTextBox()
        Me.txtDB = New MetroFramework.Controls.MetroTextBox()
        Me.Label7 = New MetroFramework.Controls.MetroLabel()
        Me.txtPort = New MetroFramework.Controls.MetroTextBox()
        Me.Label6 = New MetroFramework.Controls.MetroLabel()
        Me.txtsrc = New MetroFramework.Controls.MetroTextBox()
        Me.Label5 = New MetroFramework.Controls.MetroLabel()
        Me.chkLocal = New MetroFramework.Controls.MetroCheckBox()
        Me.tbpAccess = New System.Windows.Forms.TabPage()
        Me.txtGuide2 = New MetroFramework.Controls.MetroTextBox()
        Me.cmdDir = New MetroFramework.Controls.MetroButton()
        Me.txtSelpath = New MetroFramework.Controls.MetroTextBox()
        Me.Label8 = New MetroFramework.Controls.MetroLabel()
        Me.TbpSybase = New System.Windows.Forms.TabPage()
        Me.txtGuide3 = New MetroFramework.Controls.MetroTextBox()
        Me.txtSDb = New MetroFramework.Controls.MetroTextBox()
        Me.Label11 = New MetroFramework.Controls.MetroLabel()
        Me.txtSPort = New MetroFramework.Controls.MetroTextBox()
        Me.Label10 = New MetroFramework.Controls.MetroLabel()
        Me.txtdatasrc = New MetroFramework.Controls.MetroTextBox()
        Me.Label9 = New MetroFramework.Controls.MetroLabel()
        Me.TbpOracle = New System.Windows.Forms.TabPage()
        Me.txtGuide4 = New MetroFramework.Controls.MetroTextBox()
        Me.txtOraSchem = New MetroFramework.Controls.MetroTextBox()
        Me.txtOsrc = New MetroFramework.Controls.MetroTextBox()
        Me.Label13 = New MetroFramework.Controls.MetroLabel()
        Me.Label12 = New MetroFramework.Controls.MetroLabel()
        Me.TbpInformix = New System.Windows.Forms.TabPage()
        Me.txtGuide5 = New MetroFramework.Controls.MetroTextBox()
        Me.txtIDb = New MetroFramework.Controls.MetroTextBox()
        Me.Label15 = New MetroFramework.Controls.MetroLabel()
        Me.txtIds = New MetroFramework.Controls.MetroTextBox()
        Me.Label14 = New MetroFramework.Controls.MetroLabel()
        Me.TbpMySql = New System.Windows.Forms.TabPage()
        Me.txtGuide6 = New MetroFramework.Controls.MetroTextBox()
        Me.txtMDb = New MetroFramework.Controls.MetroTextBox()
        Me.Label16 = New MetroFramework.Controls.MetroLabel()
        Me.txtMds = New MetroFramework.Controls.MetroTextBox()
        Me.Label17 = New MetroFramework.Controls.MetroLabel()
        Me.TbpDB2ForWindows = New System.Windows.Forms.TabPage()
        Me.txtGuide7 = New MetroFramework.Controls.MetroTextBox()
        Me.txtDDb = New MetroFramework.Controls.MetroTextBox()
        Me.Label18 = New MetroFramework.Controls.MetroLabel()
        Me.txtDds = New MetroFramework.Controls.MetroTextBox()
        Me.Label19 = New MetroFramework.Controls.MetroLabel()
        Me.TbpDB2ForAS400 = New System.Windows.Forms.TabPage()
        Me.txtGuide8 = New MetroFramework.Controls.MetroTextBox()
        Me.txtDDb400 = New MetroFramework.Controls.MetroTextBox()
        Me.Label20 = New MetroFramework.Controls.MetroLabel()
        Me.txtDds400 = New MetroFramework.Controls.MetroTextBox()
        Me.Label21 = New MetroFramework.Controls.MetroLabel()
        Me.TbpSqlAnyWhere = New System.Windows.Forms.TabPage()
        Me.txtSADb = New MetroFramework.Controls.MetroTextBox()
        Me.Label22 = New MetroFramework.Controls.MetroLabel()
        Me.txtGuide9 = New MetroFramework.Controls.MetroTextBox()
        Me.txtSADs = New MetroFramework.Controls.MetroTextBox()
        Me.Label23 = New MetroFramework.Controls.MetroLabel()
        Me.TbAdvProp = New System.Windows.Forms.TabPage()
        Me.cboJoinType = New Ocx11.MyNoEditCbo()
        Me.cboTransType = New Ocx11.MyNoEditCbo()
        Me.Label25 = New MetroFramework.Controls.MetroLabel()
        Me.Label24 = New MetroFramework.Controls.MetroLabel()
        Me.tbpDM = New System.Windows.Forms.TabPage()
        Me.txtGuide10 = New MetroFramework.Controls.MetroTextBox()
        Me.txtDMN = New MetroFramework.Controls.MetroTextBox()
        Me.Label26 = New MetroFramework.Controls.MetroLabel()
        Me.txtDMS = New MetroFramework.Controls.MetroTextBox()
        Me.Label27 = New MetroFramework.Controls.MetroLabel()
        Me.tbpPostgres = New System.Windows.Forms.TabPage()
        Me.txtGuide11 = New MetroFramework.Controls.MetroTextBox()
        Me.txtPgN = New MetroFramework.Controls.MetroTextBox()
        Me.Label28 = New MetroFramework.Controls.MetroLabel()
        Me.txtPgS = New MetroFramework.Controls.MetroTextBox()
        Me.Label29 = New MetroFramework.Controls.MetroLabel()
        Me.tabSapHana = New System.Windows.Forms.TabPage()
        Me.txtGuide12 = New MetroFramework.Controls.MetroTextBox()
        Me.txtSapN = New MetroFramework.Controls.MetroTextBox()
        Me.Label30 = New MetroFramework.Controls.MetroLabel()
        Me.txtSapS = New MetroFramework.Controls.MetroTextBox()
        Me.Label31 = New MetroFramework.Controls.MetroLabel()
        Me.GroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me.txtPwd = New MetroFramework.Controls.MetroTextBox()
        Me.txtUid = New MetroFramework.Controls.MetroTextBox()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.RboptUid1 = New MetroFramework.Controls.MetroRadioButton()
        Me.RboptUid0 = New MetroFramework.Controls.MetroRadioButton()
        Me.cmdTest = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.TabDbs.SuspendLayout()
        Me.TbpSqlServer.SuspendLayout()
        Me.tbpAccess.SuspendLayout()
        Me.TbpSybase.SuspendLayout()
        Me.TbpOracle.SuspendLayout()
        Me.TbpInformix.SuspendLayout()
        Me.TbpMySql.SuspendLayout()
        Me.TbpDB2ForWindows.SuspendLayout()
        Me.TbpDB2ForAS400.SuspendLayout()
        Me.TbpSqlAnyWhere.SuspendLayout()
        Me.TbAdvProp.SuspendLayout()
        Me.tbpDM.SuspendLayout()
        Me.tbpPostgres.SuspendLayout()
        Me.tabSapHana.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(11, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "R53501"
        Me.Label1.Text = "Data source name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(11, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(125, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Tag = "R53502"
        Me.Label2.Text = "Data source type:"
        '
        'txtDsname
        '
        Me.txtDsname.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtDsname.CustomButton.Image = Nothing
        Me.txtDsname.CustomButton.Location = New System.Drawing.Point(281, 1)
        Me.txtDsname.CustomButton.Name = ""
        Me.txtDsname.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDsname.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDsname.CustomButton.TabIndex = 1
        Me.txtDsname.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDsname.CustomButton.UseSelectable = True
        Me.txtDsname.CustomButton.Visible = False
        Me.txtDsname.Lines = New String(-1) {}
        Me.txtDsname.Location = New System.Drawing.Point(137, 45)
        Me.txtDsname.MaxLength = 32767
        Me.txtDsname.Name = "txtDsname"
        Me.txtDsname.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDsname.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDsname.SelectedText = ""
        Me.txtDsname.SelectionLength = 0
        Me.txtDsname.SelectionStart = 0
        Me.txtDsname.ShortcutsEnabled = True
        Me.txtDsname.Size = New System.Drawing.Size(305, 25)
        Me.txtDsname.TabIndex = 2
        Me.txtDsname.UseSelectable = True
        Me.txtDsname.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDsname.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cboDbmsType
        '
        Me.cboDbmsType.DisplayMember = "text"
        Me.cboDbmsType.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboDbmsType.FormattingEnabled = True
        Me.cboDbmsType.ItemData = Nothing
        Me.cboDbmsType.ItemHeight = 22
        Me.cboDbmsType.Location = New System.Drawing.Point(137, 76)
        Me.cboDbmsType.Name = "cboDbmsType"
        Me.cboDbmsType.Size = New System.Drawing.Size(305, 28)
        Me.cboDbmsType.TabIndex = 3
        Me.cboDbmsType.UseSelectable = True
        Me.cboDbmsType.ValueMember = "item"
        '
        'TabDbs
        '
        Me.TabDbs.Controls.Add(Me.TbpSqlServer)
        Me.TabDbs.Controls.Add(Me.tbpAccess)
        Me.TabDbs.Controls.Add(Me.TbpSybase)
        Me.TabDbs.Controls.Add(Me.TbpOracle)
        Me.TabDbs.Controls.Add(Me.TbpInformix)
        Me.TabDbs.Controls.Add(Me.TbpMySql)
        Me.TabDbs.Controls.Add(Me.TbpDB2ForWindows)
        Me.TabDbs.Controls.Add(Me.TbpDB2ForAS400)
        Me.TabDbs.Controls.Add(Me.TbpSqlAnyWhere)
        Me.TabDbs.Controls.Add(Me.TbAdvProp)
        Me.TabDbs.Controls.Add(Me.tbpDM)
        Me.TabDbs.Controls.Add(Me.tbpPostgres)
        Me.TabDbs.Controls.Add(Me.tabSapHana)
        Me.TabDbs.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.TabDbs.Location = New System.Drawing.Point(13, 117)
        Me.TabDbs.Name = "TabDbs"
        Me.TabDbs.SelectedIndex = 0
        Me.TabDbs.Size = New System.Drawing.Size(429, 238)
        Me.TabDbs.TabIndex = 4
        '
        'TbpSqlServer
        '
        Me.TbpSqlServer.BackColor = System.Drawing.SystemColors.Window
        Me.TbpSqlServer.Controls.Add(Me.txtGuide1)
        Me.TbpSqlServer.Controls.Add(Me.txtDB)
        Me.TbpSqlServer.Controls.Add(Me.Label7)
        Me.TbpSqlServer.Controls.Add(Me.txtPort)
        Me.TbpSqlServer.Controls.Add(Me.Label6)
        Me.TbpSqlServer.Controls.Add(Me.txtsrc)
        Me.TbpSqlServer.Controls.Add(Me.Label5)
        Me.TbpSqlServer.Controls.Add(Me.chkLocal)
        Me.TbpSqlServer.Location = New System.Drawing.Point(4, 26)
        Me.TbpSqlServer.Name = "TbpSqlServer"
        Me.TbpSqlServer.Padding = New System.Windows.Forms.Padding(3)
        Me.TbpSqlServer.Size = New System.Drawing.Size(421, 208)
        Me.TbpSqlServer.TabIndex = 0
        Me.TbpSqlServer.Text = "SQL Server"
        '
        'txtGuide1
        '
        Me.txtGuide1.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtGuide1.CustomButton.Image = Nothing
        Me.txtGuide1.CustomButton.Location = New System.Drawing.Point(300, 2)
        Me.txtGuide1.CustomButton.Name = ""
        Me.txtGuide1.CustomButton.Size = New System.Drawing.Size(85, 85)
        Me.txtGuide1.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtGuide1.CustomButton.TabIndex = 1
        Me.txtGuide1.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtGuide1.CustomButton.UseSelectable = True
        Me.txtGuide1.CustomButton.Visible = False
        Me.txtGuide1.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtGuide1.Lines = New String(-1) {}
        Me.txtGuide1.Location = New System.Drawing.Point(16, 106)
        Me.txtGuide1.MaxLength = 32767
        Me.txtGuide1.Multiline = True
        Me.txtGuide1.Name = "txtGuide1"
        Me.txtGuide1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGuide1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGuide1.SelectedText = ""
        Me.txtGuide1.SelectionLength = 0
        Me.txtGuide1.SelectionStart = 0
        Me.txtGuide1.ShortcutsEnabled = True
        Me.txtGuide1.Size = New System.Drawing.Size(388, 90)
        Me.txtGuide1.TabIndex = 7
        Me.txtGuide1.UseSelectable = True
        Me.txtGuide1.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtGuide1.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtDB
        '
        '
        '
        '
        Me.txtDB.CustomButton.Image = Nothing
        Me.txtDB.CustomButton.Location = New System.Drawing.Point(252, 1)
        Me.txtDB.CustomButton.Name = ""
        Me.txtDB.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDB.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDB.CustomButton.TabIndex = 1
        Me.txtDB.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDB.CustomButton.UseSelectable = True
        Me.txtDB.CustomButton.Visible = False
        Me.txtDB.Lines = New String(-1) {}
        Me.txtDB.Location = New System.Drawing.Point(128, 71)
        Me.txtDB.MaxLength = 32767
        Me.txtDB.Name = "txtDB"
        Me.txtDB.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDB.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDB.SelectedText = ""
        Me.txtDB.SelectionLength = 0
        Me.txtDB.SelectionStart = 0
        Me.txtDB.ShortcutsEnabled = True
        Me.txtDB.Size = New System.Drawing.Size(276, 25)
        Me.txtDB.TabIndex = 6
        Me.txtDB.UseSelectable = True
        Me.txtDB.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDB.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 20)
        Me.Label7.TabIndex = 5
        Me.Label7.Tag = "R53541"
        Me.Label7.Text = "Database："
        '
        'txtPort
        '
        '
        '
        '
        Me.txtPort.CustomButton.Image = Nothing
        Me.txtPort.CustomButton.Location = New System.Drawing.Point(57, 1)
        Me.txtPort.CustomButton.Name = ""
        Me.txtPort.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtPort.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtPort.CustomButton.TabIndex = 1
        Me.txtPort.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtPort.CustomButton.UseSelectable = True
        Me.txtPort.CustomButton.Visible = False
        Me.txtPort.Lines = New String() {"1433"}
        Me.txtPort.Location = New System.Drawing.Point(323, 40)
        Me.txtPort.MaxLength = 32767
        Me.txtPort.Name = "txtPort"
        Me.txtPort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPort.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPort.SelectedText = ""
        Me.txtPort.SelectionLength = 0
        Me.txtPort.SelectionStart = 0
        Me.txtPort.ShortcutsEnabled = True
        Me.txtPort.Size = New System.Drawing.Size(81, 25)
        Me.txtPort.TabIndex = 4
        Me.txtPort.Text = "1433"
        Me.txtPort.UseSelectable = True
        Me.txtPort.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtPort.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(260, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 20)
        Me.Label6.TabIndex = 3
        Me.Label6.Tag = "R53506"
        Me.Label6.Text = "Port："
        '
        'txtsrc
        '
        '
        '
        '
        Me.txtsrc.CustomButton.Image = Nothing
        Me.txtsrc.CustomButton.Location = New System.Drawing.Point(102, 1)
        Me.txtsrc.CustomButton.Name = ""
        Me.txtsrc.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtsrc.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtsrc.CustomButton.TabIndex = 1
        Me.txtsrc.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtsrc.CustomButton.UseSelectable = True
        Me.txtsrc.CustomButton.Visible = False
        Me.txtsrc.Lines = New String(-1) {}
        Me.txtsrc.Location = New System.Drawing.Point(128, 40)
        Me.txtsrc.MaxLength = 32767
        Me.txtsrc.Name = "txtsrc"
        Me.txtsrc.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtsrc.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtsrc.SelectedText = ""
        Me.txtsrc.SelectionLength = 0
        Me.txtsrc.SelectionStart = 0
        Me.txtsrc.ShortcutsEnabled = True
        Me.txtsrc.Size = New System.Drawing.Size(126, 25)
        Me.txtsrc.TabIndex = 2
        Me.txtsrc.UseSelectable = True
        Me.txtsrc.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtsrc.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(122, 20)
        Me.Label5.TabIndex = 1
        Me.Label5.Tag = "R53505"
        Me.Label5.Text = "SQL Server实例："
        '
        'chkLocal
        '
        Me.chkLocal.AutoSize = True
        Me.chkLocal.Location = New System.Drawing.Point(16, 14)
        Me.chkLocal.Name = "chkLocal"
        Me.chkLocal.Size = New System.Drawing.Size(156, 17)
        Me.chkLocal.TabIndex = 0
        Me.chkLocal.Tag = "R53504"
        Me.chkLocal.Text = "是本地 SQL Server 实例"
        Me.chkLocal.UseSelectable = True
        '
        'tbpAccess
        '
        Me.tbpAccess.BackColor = System.Drawing.SystemColors.Window
        Me.tbpAccess.Controls.Add(Me.txtGuide2)
        Me.tbpAccess.Controls.Add(Me.cmdDir)
        Me.tbpAccess.Controls.Add(Me.txtSelpath)
        Me.tbpAccess.Controls.Add(Me.Label8)
        Me.tbpAccess.Location = New System.Drawing.Point(4, 26)
        Me.tbpAccess.Name = "tbpAccess"
        Me.tbpAccess.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpAccess.Size = New System.Drawing.Size(421, 208)
        Me.tbpAccess.TabIndex = 1
        Me.tbpAccess.Text = "Access"
        '
        'txtGuide2
        '
        '
        '
        '
        Me.txtGuide2.CustomButton.Image = Nothing
        Me.txtGuide2.CustomButton.Location = New System.Drawing.Point(278, 2)
        Me.txtGuide2.CustomButton.Name = ""
        Me.txtGuide2.CustomButton.Size = New System.Drawing.Size(107, 107)
        Me.txtGuide2.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtGuide2.CustomButton.TabIndex = 1
        Me.txtGuide2.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtGuide2.CustomButton.UseSelectable = True
        Me.txtGuide2.CustomButton.Visible = False
        Me.txtGuide2.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtGuide2.Lines = New String(-1) {}
        Me.txtGuide2.Location = New System.Drawing.Point(16, 84)
        Me.txtGuide2.MaxLength = 32767
        Me.txtGuide2.Multiline = True
        Me.txtGuide2.Name = "txtGuide2"
        Me.txtGuide2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGuide2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGuide2.SelectedText = ""
        Me.txtGuide2.SelectionLength = 0
        Me.txtGuide2.SelectionStart = 0
        Me.txtGuide2.ShortcutsEnabled = True
        Me.txtGuide2.Size = New System.Drawing.Size(388, 112)
        Me.txtGuide2.TabIndex = 3
        Me.txtGuide2.UseSelectable = True
        Me.txtGuide2.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtGuide2.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdDir
        '
        Me.cmdDir.Location = New System.Drawing.Point(327, 53)
        Me.cmdDir.Name = "cmdDir"
        Me.cmdDir.Size = New System.Drawing.Size(75, 25)
        Me.cmdDir.TabIndex = 2
        Me.cmdDir.Tag = "R53508"
        Me.cmdDir.Text = "浏览..."
        Me.cmdDir.UseSelectable = True
        '
        'txtSelpath
        '
        '
        '
        '
        Me.txtSelpath.CustomButton.Image = Nothing
        Me.txtSelpath.CustomButton.Location = New System.Drawing.Point(273, 1)
        Me.txtSelpath.CustomButton.Name = ""
        Me.txtSelpath.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSelpath.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSelpath.CustomButton.TabIndex = 1
        Me.txtSelpath.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSelpath.CustomButton.UseSelectable = True
        Me.txtSelpath.CustomButton.Visible = False
        Me.txtSelpath.Lines = New String(-1) {}
        Me.txtSelpath.Location = New System.Drawing.Point(105, 22)
        Me.txtSelpath.MaxLength = 32767
        Me.txtSelpath.Name = "txtSelpath"
        Me.txtSelpath.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSelpath.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSelpath.SelectedText = ""
        Me.txtSelpath.SelectionLength = 0
        Me.txtSelpath.SelectionStart = 0
        Me.txtSelpath.ShortcutsEnabled = True
        Me.txtSelpath.Size = New System.Drawing.Size(297, 25)
        Me.txtSelpath.TabIndex = 1
        Me.txtSelpath.UseSelectable = True
        Me.txtSelpath.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSelpath.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 22)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 20)
        Me.Label8.TabIndex = 0
        Me.Label8.Tag = "R53507"
        Me.Label8.Text = "数据文件："
        '
        'TbpSybase
        '
        Me.TbpSybase.BackColor = System.Drawing.SystemColors.Window
        Me.TbpSybase.Controls.Add(Me.txtGuide3)
        Me.TbpSybase.Controls.Add(Me.txtSDb)
        Me.TbpSybase.Controls.Add(Me.Label11)
        Me.TbpSybase.Controls.Add(Me.txtSPort)
        Me.TbpSybase.Controls.Add(Me.Label10)
        Me.TbpSybase.Controls.Add(Me.txtdatasrc)
        Me.TbpSybase.Controls.Add(Me.Label9)
        Me.TbpSybase.Location = New System.Drawing.Point(4, 26)
        Me.TbpSybase.Name = "TbpSybase"
        Me.TbpSybase.Padding = New System.Windows.Forms.Padding(3)
        Me.TbpSybase.Size = New System.Drawing.Size(421, 208)
        Me.TbpSybase.TabIndex = 2
        Me.TbpSybase.Text = "Sybase"
        '
        'txtGuide3
        '
        '
        '
        '
        Me.txtGuide3.CustomButton.Image = Nothing
        Me.txtGuide3.CustomButton.Location = New System.Drawing.Point(294, 2)
        Me.txtGuide3.CustomButton.Name = ""
        Me.txtGuide3.CustomButton.Size = New System.Drawing.Size(91, 91)
        Me.txtGuide3.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtGuide3.CustomButton.TabIndex = 1
        Me.txtGuide3.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtGuide3.CustomButton.UseSelectable = True
        Me.txtGuide3.CustomButton.Visible = False
        Me.txtGuide3.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtGuide3.Lines = New String(-1) {}
        Me.txtGuide3.Location = New System.Drawing.Point(16, 106)
        Me.txtGuide3.MaxLength = 32767
        Me.txtGuide3.Multiline = True
        Me.txtGuide3.Name = "txtGuide3"
        Me.txtGuide3.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGuide3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGuide3.SelectedText = ""
        Me.txtGuide3.SelectionLength = 0
        Me.txtGuide3.SelectionStart = 0
        Me.txtGuide3.ShortcutsEnabled = True
        Me.txtGuide3.Size = New System.Drawing.Size(388, 96)
        Me.txtGuide3.TabIndex = 6
        Me.txtGuide3.UseSelectable = True
        Me.txtGuide3.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtGuide3.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtSDb
        '
        '
        '
        '
        Me.txtSDb.CustomButton.Image = Nothing
        Me.txtSDb.CustomButton.Location = New System.Drawing.Point(252, 1)
        Me.txtSDb.CustomButton.Name = ""
        Me.txtSDb.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSDb.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSDb.CustomButton.TabIndex = 1
        Me.txtSDb.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSDb.CustomButton.UseSelectable = True
        Me.txtSDb.CustomButton.Visible = False
        Me.txtSDb.Lines = New String(-1) {}
        Me.txtSDb.Location = New System.Drawing.Point(128, 73)
        Me.txtSDb.MaxLength = 32767
        Me.txtSDb.Name = "txtSDb"
        Me.txtSDb.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSDb.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSDb.SelectedText = ""
        Me.txtSDb.SelectionLength = 0
        Me.txtSDb.SelectionStart = 0
        Me.txtSDb.ShortcutsEnabled = True
        Me.txtSDb.Size = New System.Drawing.Size(276, 25)
        Me.txtSDb.TabIndex = 5
        Me.txtSDb.UseSelectable = True
        Me.txtSDb.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSDb.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 75)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 20)
        Me.Label11.TabIndex = 4
        Me.Label11.Tag = "R53541"
        Me.Label11.Text = "数据库："
        '
        'txtSPort
        '
        '
        '
        '
        Me.txtSPort.CustomButton.Image = Nothing
        Me.txtSPort.CustomButton.Location = New System.Drawing.Point(57, 1)
        Me.txtSPort.CustomButton.Name = ""
        Me.txtSPort.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSPort.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSPort.CustomButton.TabIndex = 1
        Me.txtSPort.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSPort.CustomButton.UseSelectable = True
        Me.txtSPort.CustomButton.Visible = False
        Me.txtSPort.Lines = New String() {"1433"}
        Me.txtSPort.Location = New System.Drawing.Point(323, 40)
        Me.txtSPort.MaxLength = 32767
        Me.txtSPort.Name = "txtSPort"
        Me.txtSPort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSPort.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSPort.SelectedText = ""
        Me.txtSPort.SelectionLength = 0
        Me.txtSPort.SelectionStart = 0
        Me.txtSPort.ShortcutsEnabled = True
        Me.txtSPort.Size = New System.Drawing.Size(81, 25)
        Me.txtSPort.TabIndex = 3
        Me.txtSPort.Text = "1433"
        Me.txtSPort.UseSelectable = True
        Me.txtSPort.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSPort.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(260, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 20)
        Me.Label10.TabIndex = 2
        Me.Label10.Tag = "R53506"
        Me.Label10.Text = "端口号："
        '
        'txtdatasrc
        '
        '
        '
        '
        Me.txtdatasrc.CustomButton.Image = Nothing
        Me.txtdatasrc.CustomButton.Location = New System.Drawing.Point(86, 1)
        Me.txtdatasrc.CustomButton.Name = ""
        Me.txtdatasrc.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtdatasrc.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtdatasrc.CustomButton.TabIndex = 1
        Me.txtdatasrc.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtdatasrc.CustomButton.UseSelectable = True
        Me.txtdatasrc.CustomButton.Visible = False
        Me.txtdatasrc.Lines = New String(-1) {}
        Me.txtdatasrc.Location = New System.Drawing.Point(128, 40)
        Me.txtdatasrc.MaxLength = 32767
        Me.txtdatasrc.Name = "txtdatasrc"
        Me.txtdatasrc.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtdatasrc.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtdatasrc.SelectedText = ""
        Me.txtdatasrc.SelectionLength = 0
        Me.txtdatasrc.SelectionStart = 0
        Me.txtdatasrc.ShortcutsEnabled = True
        Me.txtdatasrc.Size = New System.Drawing.Size(110, 25)
        Me.txtdatasrc.TabIndex = 1
        Me.txtdatasrc.UseSelectable = True
        Me.txtdatasrc.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtdatasrc.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(14, 42)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(122, 20)
        Me.Label9.TabIndex = 0
        Me.Label9.Tag = "R53505"
        Me.Label9.Text = "SQL Server实例："
        '
        'TbpOracle
        '
        Me.TbpOracle.BackColor = System.Drawing.SystemColors.Window
        Me.TbpOracle.Controls.Add(Me.txtGuide4)
        Me.TbpOracle.Controls.Add(Me.txtOraSchem)
        Me.TbpOracle.Controls.Add(Me.txtOsrc)
        Me.TbpOracle.Controls.Add(Me.Label13)
        Me.TbpOracle.Controls.Add(Me.Label12)
        Me.TbpOracle.Location = New System.Drawing.Point(4, 26)
        Me.TbpOracle.Name = "TbpOracle"
        Me.TbpOracle.Padding = New System.Windows.Forms.Padding(3)
        Me.TbpOracle.Size = New System.Drawing.Size(421, 208)
        Me.TbpOracle.TabIndex = 3
        Me.TbpOracle.Text = "Oracle"
        '
        'txtGuide4
        '
        '
        '
        '
        Me.txtGuide4.CustomButton.Image = Nothing
        Me.txtGuide4.CustomButton.Location = New System.Drawing.Point(300, 2)
        Me.txtGuide4.CustomButton.Name = ""
        Me.txtGuide4.CustomButton.Size = New System.Drawing.Size(85, 85)
        Me.txtGuide4.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtGuide4.CustomButton.TabIndex = 1
        Me.txtGuide4.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtGuide4.CustomButton.UseSelectable = True
        Me.txtGuide4.CustomButton.Visible = False
        Me.txtGuide4.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtGuide4.Lines = New String(-1) {}
        Me.txtGuide4.Location = New System.Drawing.Point(16, 106)
        Me.txtGuide4.MaxLength = 32767
        Me.txtGuide4.Multiline = True
        Me.txtGuide4.Name = "txtGuide4"
        Me.txtGuide4.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGuide4.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGuide4.SelectedText = ""
        Me.txtGuide4.SelectionLength = 0
        Me.txtGuide4.SelectionStart = 0
        Me.txtGuide4.ShortcutsEnabled = True
        Me.txtGuide4.Size = New System.Drawing.Size(388, 90)
        Me.txtGuide4.TabIndex = 4
        Me.txtGuide4.UseSelectable = True
        Me.txtGuide4.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtGuide4.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtOraSchem
        '
        '
        '
        '
        Me.txtOraSchem.CustomButton.Image = Nothing
        Me.txtOraSchem.CustomButton.Location = New System.Drawing.Point(252, 1)
        Me.txtOraSchem.CustomButton.Name = ""
        Me.txtOraSchem.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtOraSchem.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtOraSchem.CustomButton.TabIndex = 1
        Me.txtOraSchem.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtOraSchem.CustomButton.UseSelectable = True
        Me.txtOraSchem.CustomButton.Visible = False
        Me.txtOraSchem.Lines = New String(-1) {}
        Me.txtOraSchem.Location = New System.Drawing.Point(128, 73)
        Me.txtOraSchem.MaxLength = 32767
        Me.txtOraSchem.Name = "txtOraSchem"
        Me.txtOraSchem.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtOraSchem.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtOraSchem.SelectedText = ""
        Me.txtOraSchem.SelectionLength = 0
        Me.txtOraSchem.SelectionStart = 0
        Me.txtOraSchem.ShortcutsEnabled = True
        Me.txtOraSchem.Size = New System.Drawing.Size(276, 25)
        Me.txtOraSchem.TabIndex = 3
        Me.txtOraSchem.UseSelectable = True
        Me.txtOraSchem.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtOraSchem.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtOsrc
        '
        '
        '
        '
        Me.txtOsrc.CustomButton.Image = Nothing
        Me.txtOsrc.CustomButton.Location = New System.Drawing.Point(252, 1)
        Me.txtOsrc.CustomButton.Name = ""
        Me.txtOsrc.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtOsrc.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtOsrc.CustomButton.TabIndex = 1
        Me.txtOsrc.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtOsrc.CustomButton.UseSelectable = True
        Me.txtOsrc.CustomButton.Visible = False
        Me.txtOsrc.Lines = New String(-1) {}
        Me.txtOsrc.Location = New System.Drawing.Point(128, 40)
        Me.txtOsrc.MaxLength = 32767
        Me.txtOsrc.Name = "txtOsrc"
        Me.txtOsrc.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtOsrc.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtOsrc.SelectedText = ""
        Me.txtOsrc.SelectionLength = 0
        Me.txtOsrc.SelectionStart = 0
        Me.txtOsrc.ShortcutsEnabled = True
        Me.txtOsrc.Size = New System.Drawing.Size(276, 25)
        Me.txtOsrc.TabIndex = 2
        Me.txtOsrc.UseSelectable = True
        Me.txtOsrc.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtOsrc.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 75)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(130, 20)
        Me.Label13.TabIndex = 1
        Me.Label13.Tag = "R53542"
        Me.Label13.Text = "模式（schema）："
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(14, 42)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(93, 20)
        Me.Label12.TabIndex = 0
        Me.Label12.Tag = "R53509"
        Me.Label12.Text = "网络服务名："
        '
        'TbpInformix
        '
        Me.TbpInformix.BackColor = System.Drawing.SystemColors.Window
        Me.TbpInformix.Controls.Add(Me.txtGuide5)
        Me.TbpInformix.Controls.Add(Me.txtIDb)
        Me.TbpInformix.Controls.Add(Me.Label15)
        Me.TbpInformix.Controls.Add(Me.txtIds)
        Me.TbpInformix.Controls.Add(Me.Label14)
        Me.TbpInformix.Location = New System.Drawing.Point(4, 26)
        Me.TbpInformix.Name = "TbpInformix"
        Me.TbpInformix.Padding = New System.Windows.Forms.Padding(3)
        Me.TbpInformix.Size = New System.Drawing.Size(421, 208)
        Me.TbpInformix.TabIndex = 4
        Me.TbpInformix.Text = "Informix"
        '
        'txtGuide5
        '
        '
        '
        '
        Me.txtGuide5.CustomButton.Image = Nothing
        Me.txtGuide5.CustomButton.Location = New System.Drawing.Point(300, 2)
        Me.txtGuide5.CustomButton.Name = ""
        Me.txtGuide5.CustomButton.Size = New System.Drawing.Size(85, 85)
        Me.txtGuide5.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtGuide5.CustomButton.TabIndex = 1
        Me.txtGuide5.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtGuide5.CustomButton.UseSelectable = True
        Me.txtGuide5.CustomButton.Visible = False
        Me.txtGuide5.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtGuide5.Lines = New String(-1) {}
        Me.txtGuide5.Location = New System.Drawing.Point(16, 106)
        Me.txtGuide5.MaxLength = 32767
        Me.txtGuide5.Multiline = True
        Me.txtGuide5.Name = "txtGuide5"
        Me.txtGuide5.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGuide5.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGuide5.SelectedText = ""
        Me.txtGuide5.SelectionLength = 0
        Me.txtGuide5.SelectionStart = 0
        Me.txtGuide5.ShortcutsEnabled = True
        Me.txtGuide5.Size = New System.Drawing.Size(388, 90)
        Me.txtGuide5.TabIndex = 4
        Me.txtGuide5.UseSelectable = True
        Me.txtGuide5.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtGuide5.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtIDb
        '
        '
        '
        '
        Me.txtIDb.CustomButton.Image = Nothing
        Me.txtIDb.CustomButton.Location = New System.Drawing.Point(227, 1)
        Me.txtIDb.CustomButton.Name = ""
        Me.txtIDb.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtIDb.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtIDb.CustomButton.TabIndex = 1
        Me.txtIDb.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtIDb.CustomButton.UseSelectable = True
        Me.txtIDb.CustomButton.Visible = False
        Me.txtIDb.Lines = New String(-1) {}
        Me.txtIDb.Location = New System.Drawing.Point(153, 73)
        Me.txtIDb.MaxLength = 32767
        Me.txtIDb.Name = "txtIDb"
        Me.txtIDb.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtIDb.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtIDb.SelectedText = ""
        Me.txtIDb.SelectionLength = 0
        Me.txtIDb.SelectionStart = 0
        Me.txtIDb.ShortcutsEnabled = True
        Me.txtIDb.Size = New System.Drawing.Size(251, 25)
        Me.txtIDb.TabIndex = 3
        Me.txtIDb.UseSelectable = True
        Me.txtIDb.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtIDb.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(14, 75)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(93, 20)
        Me.Label15.TabIndex = 2
        Me.Label15.Tag = "R53541"
        Me.Label15.Text = "数据库名称："
        '
        'txtIds
        '
        '
        '
        '
        Me.txtIds.CustomButton.Image = Nothing
        Me.txtIds.CustomButton.Location = New System.Drawing.Point(227, 1)
        Me.txtIds.CustomButton.Name = ""
        Me.txtIds.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtIds.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtIds.CustomButton.TabIndex = 1
        Me.txtIds.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtIds.CustomButton.UseSelectable = True
        Me.txtIds.CustomButton.Visible = False
        Me.txtIds.Lines = New String(-1) {}
        Me.txtIds.Location = New System.Drawing.Point(153, 40)
        Me.txtIds.MaxLength = 32767
        Me.txtIds.Name = "txtIds"
        Me.txtIds.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtIds.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtIds.SelectedText = ""
        Me.txtIds.SelectionLength = 0
        Me.txtIds.SelectionStart = 0
        Me.txtIds.ShortcutsEnabled = True
        Me.txtIds.Size = New System.Drawing.Size(251, 25)
        Me.txtIds.TabIndex = 1
        Me.txtIds.UseSelectable = True
        Me.txtIds.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtIds.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(14, 42)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(133, 20)
        Me.Label14.TabIndex = 0
        Me.Label14.Tag = "R53510"
        Me.Label14.Text = "ODBC数据源名称："
        '
        'TbpMySql
        '
        Me.TbpMySql.BackColor = System.Drawing.SystemColors.Window
        Me.TbpMySql.Controls.Add(Me.txtGuide6)
        Me.TbpMySql.Controls.Add(Me.txtMDb)
        Me.TbpMySql.Controls.Add(Me.Label16)
        Me.TbpMySql.Controls.Add(Me.txtMds)
        Me.TbpMySql.Controls.Add(Me.Label17)
        Me.TbpMySql.Location = New System.Drawing.Point(4, 26)
        Me.TbpMySql.Name = "TbpMySql"
        Me.TbpMySql.Padding = New System.Windows.Forms.Padding(3)
        Me.TbpMySql.Size = New System.Drawing.Size(421, 208)
        Me.TbpMySql.TabIndex = 5
        Me.TbpMySql.Text = "MySql"
        '
        'txtGuide6
        '
        '
        '
        '
        Me.txtGuide6.CustomButton.Image = Nothing
        Me.txtGuide6.CustomButton.Location = New System.Drawing.Point(300, 2)
        Me.txtGuide6.CustomButton.Name = ""
        Me.txtGuide6.CustomButton.Size = New System.Drawing.Size(85, 85)
        Me.txtGuide6.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtGuide6.CustomButton.TabIndex = 1
        Me.txtGuide6.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtGuide6.CustomButton.UseSelectable = True
        Me.txtGuide6.CustomButton.Visible = False
        Me.txtGuide6.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtGuide6.Lines = New String(-1) {}
        Me.txtGuide6.Location = New System.Drawing.Point(16, 106)
        Me.txtGuide6.MaxLength = 32767
        Me.txtGuide6.Multiline = True
        Me.txtGuide6.Name = "txtGuide6"
        Me.txtGuide6.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGuide6.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGuide6.SelectedText = ""
        Me.txtGuide6.SelectionLength = 0
        Me.txtGuide6.SelectionStart = 0
        Me.txtGuide6.ShortcutsEnabled = True
        Me.txtGuide6.Size = New System.Drawing.Size(388, 90)
        Me.txtGuide6.TabIndex = 9
        Me.txtGuide6.UseSelectable = True
        Me.txtGuide6.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtGuide6.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtMDb
        '
        '
        '
        '
        Me.txtMDb.CustomButton.Image = Nothing
        Me.txtMDb.CustomButton.Location = New System.Drawing.Point(227, 1)
        Me.txtMDb.CustomButton.Name = ""
        Me.txtMDb.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtMDb.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMDb.CustomButton.TabIndex = 1
        Me.txtMDb.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMDb.CustomButton.UseSelectable = True
        Me.txtMDb.CustomButton.Visible = False
        Me.txtMDb.Lines = New String(-1) {}
        Me.txtMDb.Location = New System.Drawing.Point(153, 73)
        Me.txtMDb.MaxLength = 32767
        Me.txtMDb.Name = "txtMDb"
        Me.txtMDb.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMDb.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMDb.SelectedText = ""
        Me.txtMDb.SelectionLength = 0
        Me.txtMDb.SelectionStart = 0
        Me.txtMDb.ShortcutsEnabled = True
        Me.txtMDb.Size = New System.Drawing.Size(251, 25)
        Me.txtMDb.TabIndex = 8
        Me.txtMDb.UseSelectable = True
        Me.txtMDb.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMDb.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(14, 75)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 20)
        Me.Label16.TabIndex = 7
        Me.Label16.Tag = "R53541"
        Me.Label16.Text = "数据库名称："
        '
        'txtMds
        '
        '
        '
        '
        Me.txtMds.CustomButton.Image = Nothing
        Me.txtMds.CustomButton.Location = New System.Drawing.Point(227, 1)
        Me.txtMds.CustomButton.Name = ""
        Me.txtMds.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtMds.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMds.CustomButton.TabIndex = 1
        Me.txtMds.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMds.CustomButton.UseSelectable = True
        Me.txtMds.CustomButton.Visible = False
        Me.txtMds.Lines = New String(-1) {}
        Me.txtMds.Location = New System.Drawing.Point(153, 40)
        Me.txtMds.MaxLength = 32767
        Me.txtMds.Name = "txtMds"
        Me.txtMds.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMds.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMds.SelectedText = ""
        Me.txtMds.SelectionLength = 0
        Me.txtMds.SelectionStart = 0
        Me.txtMds.ShortcutsEnabled = True
        Me.txtMds.Size = New System.Drawing.Size(251, 25)
        Me.txtMds.TabIndex = 6
        Me.txtMds.UseSelectable = True
        Me.txtMds.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMds.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(14, 42)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(133, 20)
        Me.Label17.TabIndex = 5
        Me.Label17.Tag = "R53510"
        Me.Label17.Text = "ODBC数据源名称："
        '
        'TbpDB2ForWindows
        '
        Me.TbpDB2ForWindows.BackColor = System.Drawing.SystemColors.Window
        Me.TbpDB2ForWindows.Controls.Add(Me.txtGuide7)
        Me.TbpDB2ForWindows.Controls.Add(Me.txtDDb)
        Me.TbpDB2ForWindows.Controls.Add(Me.Label18)
        Me.TbpDB2ForWindows.Controls.Add(Me.txtDds)
        Me.TbpDB2ForWindows.Controls.Add(Me.Label19)
        Me.TbpDB2ForWindows.Location = New System.Drawing.Point(4, 26)
        Me.TbpDB2ForWindows.Name = "TbpDB2ForWindows"
        Me.TbpDB2ForWindows.Padding = New System.Windows.Forms.Padding(3)
        Me.TbpDB2ForWindows.Size = New System.Drawing.Size(421, 208)
        Me.TbpDB2ForWindows.TabIndex = 6
        Me.TbpDB2ForWindows.Text = "DB2ForWindows"
        '
        'txtGuide7
        '
        '
        '
        '
        Me.txtGuide7.CustomButton.Image = Nothing
        Me.txtGuide7.CustomButton.Location = New System.Drawing.Point(300, 2)
        Me.txtGuide7.CustomButton.Name = ""
        Me.txtGuide7.CustomButton.Size = New System.Drawing.Size(85, 85)
        Me.txtGuide7.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtGuide7.CustomButton.TabIndex = 1
        Me.txtGuide7.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtGuide7.CustomButton.UseSelectable = True
        Me.txtGuide7.CustomButton.Visible = False
        Me.txtGuide7.Lines = New String(-1) {}
        Me.txtGuide7.Location = New System.Drawing.Point(16, 106)
        Me.txtGuide7.MaxLength = 32767
        Me.txtGuide7.Multiline = True
        Me.txtGuide7.Name = "txtGuide7"
        Me.txtGuide7.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGuide7.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGuide7.SelectedText = ""
        Me.txtGuide7.SelectionLength = 0
        Me.txtGuide7.SelectionStart = 0
        Me.txtGuide7.ShortcutsEnabled = True
        Me.txtGuide7.Size = New System.Drawing.Size(388, 90)
        Me.txtGuide7.TabIndex = 9
        Me.txtGuide7.UseSelectable = True
        Me.txtGuide7.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtGuide7.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtDDb
        '
        '
        '
        '
        Me.txtDDb.CustomButton.Image = Nothing
        Me.txtDDb.CustomButton.Location = New System.Drawing.Point(227, 1)
        Me.txtDDb.CustomButton.Name = ""
        Me.txtDDb.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDDb.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDDb.CustomButton.TabIndex = 1
        Me.txtDDb.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDDb.CustomButton.UseSelectable = True
        Me.txtDDb.CustomButton.Visible = False
        Me.txtDDb.Lines = New String(-1) {}
        Me.txtDDb.Location = New System.Drawing.Point(153, 73)
        Me.txtDDb.MaxLength = 32767
        Me.txtDDb.Name = "txtDDb"
        Me.txtDDb.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDDb.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDDb.SelectedText = ""
        Me.txtDDb.SelectionLength = 0
        Me.txtDDb.SelectionStart = 0
        Me.txtDDb.ShortcutsEnabled = True
        Me.txtDDb.Size = New System.Drawing.Size(251, 25)
        Me.txtDDb.TabIndex = 8
        Me.txtDDb.UseSelectable = True
        Me.txtDDb.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDDb.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(14, 76)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(93, 20)
        Me.Label18.TabIndex = 7
        Me.Label18.Tag = "R53541"
        Me.Label18.Text = "数据库名称："
        '
        'txtDds
        '
        '
        '
        '
        Me.txtDds.CustomButton.Image = Nothing
        Me.txtDds.CustomButton.Location = New System.Drawing.Point(227, 1)
        Me.txtDds.CustomButton.Name = ""
        Me.txtDds.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDds.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDds.CustomButton.TabIndex = 1
        Me.txtDds.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDds.CustomButton.UseSelectable = True
        Me.txtDds.CustomButton.Visible = False
        Me.txtDds.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtDds.Lines = New String(-1) {}
        Me.txtDds.Location = New System.Drawing.Point(153, 40)
        Me.txtDds.MaxLength = 32767
        Me.txtDds.Name = "txtDds"
        Me.txtDds.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDds.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDds.SelectedText = ""
        Me.txtDds.SelectionLength = 0
        Me.txtDds.SelectionStart = 0
        Me.txtDds.ShortcutsEnabled = True
        Me.txtDds.Size = New System.Drawing.Size(251, 25)
        Me.txtDds.TabIndex = 6
        Me.txtDds.UseSelectable = True
        Me.txtDds.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDds.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(14, 43)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(133, 20)
        Me.Label19.TabIndex = 5
        Me.Label19.Tag = "R53510"
        Me.Label19.Text = "ODBC数据源名称："
        '
        'TbpDB2ForAS400
        '
        Me.TbpDB2ForAS400.BackColor = System.Drawing.SystemColors.Window
        Me.TbpDB2ForAS400.Controls.Add(Me.txtGuide8)
        Me.TbpDB2ForAS400.Controls.Add(Me.txtDDb400)
        Me.TbpDB2ForAS400.Controls.Add(Me.Label20)
        Me.TbpDB2ForAS400.Controls.Add(Me.txtDds400)
        Me.TbpDB2ForAS400.Controls.Add(Me.Label21)
        Me.TbpDB2ForAS400.Location = New System.Drawing.Point(4, 26)
        Me.TbpDB2ForAS400.Name = "TbpDB2ForAS400"
        Me.TbpDB2ForAS400.Padding = New System.Windows.Forms.Padding(3)
        Me.TbpDB2ForAS400.Size = New System.Drawing.Size(421, 208)
        Me.TbpDB2ForAS400.TabIndex = 7
        Me.TbpDB2ForAS400.Text = "DB2ForAS400"
        '
        'txtGuide8
        '
        '
        '
        '
        Me.txtGuide8.CustomButton.Image = Nothing
        Me.txtGuide8.CustomButton.Location = New System.Drawing.Point(300, 2)
        Me.txtGuide8.CustomButton.Name = ""
        Me.txtGuide8.CustomButton.Size = New System.Drawing.Size(85, 85)
        Me.txtGuide8.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtGuide8.CustomButton.TabIndex = 1
        Me.txtGuide8.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtGuide8.CustomButton.UseSelectable = True
        Me.txtGuide8.CustomButton.Visible = False
        Me.txtGuide8.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtGuide8.Lines = New String(-1) {}
        Me.txtGuide8.Location = New System.Drawing.Point(16, 106)
        Me.txtGuide8.MaxLength = 32767
        Me.txtGuide8.Multiline = True
        Me.txtGuide8.Name = "txtGuide8"
        Me.txtGuide8.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGuide8.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGuide8.SelectedText = ""
        Me.txtGuide8.SelectionLength = 0
        Me.txtGuide8.SelectionStart = 0
        Me.txtGuide8.ShortcutsEnabled = True
        Me.txtGuide8.Size = New System.Drawing.Size(388, 90)
        Me.txtGuide8.TabIndex = 9
        Me.txtGuide8.UseSelectable = True
        Me.txtGuide8.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtGuide8.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtDDb400
        '
        '
        '
        '
        Me.txtDDb400.CustomButton.Image = Nothing
        Me.txtDDb400.CustomButton.Location = New System.Drawing.Point(227, 1)
        Me.txtDDb400.CustomButton.Name = ""
        Me.txtDDb400.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDDb400.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDDb400.CustomButton.TabIndex = 1
        Me.txtDDb400.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDDb400.CustomButton.UseSelectable = True
        Me.txtDDb400.CustomButton.Visible = False
        Me.txtDDb400.Lines = New String(-1) {}
        Me.txtDDb400.Location = New System.Drawing.Point(153, 73)
        Me.txtDDb400.MaxLength = 32767
        Me.txtDDb400.Name = "txtDDb400"
        Me.txtDDb400.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDDb400.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDDb400.SelectedText = ""
        Me.txtDDb400.SelectionLength = 0
        Me.txtDDb400.SelectionStart = 0
        Me.txtDDb400.ShortcutsEnabled = True
        Me.txtDDb400.Size = New System.Drawing.Size(251, 25)
        Me.txtDDb400.TabIndex = 8
        Me.txtDDb400.UseSelectable = True
        Me.txtDDb400.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDDb400.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(14, 75)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(93, 20)
        Me.Label20.TabIndex = 7
        Me.Label20.Tag = "R53541"
        Me.Label20.Text = "数据库名称："
        '
        'txtDds400
        '
        '
        '
        '
        Me.txtDds400.CustomButton.Image = Nothing
        Me.txtDds400.CustomButton.Location = New System.Drawing.Point(227, 1)
        Me.txtDds400.CustomButton.Name = ""
        Me.txtDds400.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDds400.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDds400.CustomButton.TabIndex = 1
        Me.txtDds400.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDds400.CustomButton.UseSelectable = True
        Me.txtDds400.CustomButton.Visible = False
        Me.txtDds400.Lines = New String(-1) {}
        Me.txtDds400.Location = New System.Drawing.Point(153, 40)
        Me.txtDds400.MaxLength = 32767
        Me.txtDds400.Name = "txtDds400"
        Me.txtDds400.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDds400.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDds400.SelectedText = ""
        Me.txtDds400.SelectionLength = 0
        Me.txtDds400.SelectionStart = 0
        Me.txtDds400.ShortcutsEnabled = True
        Me.txtDds400.Size = New System.Drawing.Size(251, 25)
        Me.txtDds400.TabIndex = 6
        Me.txtDds400.UseSelectable = True
        Me.txtDds400.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDds400.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(14, 42)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(133, 20)
        Me.Label21.TabIndex = 5
        Me.Label21.Tag = "R53510"
        Me.Label21.Text = "ODBC数据源名称："
        '
        'TbpSqlAnyWhere
        '
        Me.TbpSqlAnyWhere.BackColor = System.Drawing.SystemColors.Window
        Me.TbpSqlAnyWhere.Controls.Add(Me.txtSADb)
        Me.TbpSqlAnyWhere.Controls.Add(Me.Label22)
        Me.TbpSqlAnyWhere.Controls.Add(Me.txtGuide9)
        Me.TbpSqlAnyWhere.Controls.Add(Me.txtSADs)
        Me.TbpSqlAnyWhere.Controls.Add(Me.Label23)
        Me.TbpSqlAnyWhere.Location = New System.Drawing.Point(4, 26)
        Me.TbpSqlAnyWhere.Name = "TbpSqlAnyWhere"
        Me.TbpSqlAnyWhere.Padding = New System.Windows.Forms.Padding(3)
        Me.TbpSqlAnyWhere.Size = New System.Drawing.Size(421, 208)
        Me.TbpSqlAnyWhere.TabIndex = 8
        Me.TbpSqlAnyWhere.Text = "Sql AnyWhere"
        '
        'txtSADb
        '
        '
        '
        '
        Me.txtSADb.CustomButton.Image = Nothing
        Me.txtSADb.CustomButton.Location = New System.Drawing.Point(227, 1)
        Me.txtSADb.CustomButton.Name = ""
        Me.txtSADb.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSADb.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSADb.CustomButton.TabIndex = 1
        Me.txtSADb.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSADb.CustomButton.UseSelectable = True
        Me.txtSADb.CustomButton.Visible = False
        Me.txtSADb.Lines = New String(-1) {}
        Me.txtSADb.Location = New System.Drawing.Point(153, 73)
        Me.txtSADb.MaxLength = 32767
        Me.txtSADb.Name = "txtSADb"
        Me.txtSADb.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSADb.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSADb.SelectedText = ""
        Me.txtSADb.SelectionLength = 0
        Me.txtSADb.SelectionStart = 0
        Me.txtSADb.ShortcutsEnabled = True
        Me.txtSADb.Size = New System.Drawing.Size(251, 25)
        Me.txtSADb.TabIndex = 11
        Me.txtSADb.UseSelectable = True
        Me.txtSADb.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSADb.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(14, 76)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(93, 20)
        Me.Label22.TabIndex = 10
        Me.Label22.Tag = "R53541"
        Me.Label22.Text = "数据库名称："
        '
        'txtGuide9
        '
        '
        '
        '
        Me.txtGuide9.CustomButton.Image = Nothing
        Me.txtGuide9.CustomButton.Location = New System.Drawing.Point(300, 2)
        Me.txtGuide9.CustomButton.Name = ""
        Me.txtGuide9.CustomButton.Size = New System.Drawing.Size(85, 85)
        Me.txtGuide9.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtGuide9.CustomButton.TabIndex = 1
        Me.txtGuide9.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtGuide9.CustomButton.UseSelectable = True
        Me.txtGuide9.CustomButton.Visible = False
        Me.txtGuide9.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtGuide9.Lines = New String(-1) {}
        Me.txtGuide9.Location = New System.Drawing.Point(16, 106)
        Me.txtGuide9.MaxLength = 32767
        Me.txtGuide9.Multiline = True
        Me.txtGuide9.Name = "txtGuide9"
        Me.txtGuide9.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGuide9.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGuide9.SelectedText = ""
        Me.txtGuide9.SelectionLength = 0
        Me.txtGuide9.SelectionStart = 0
        Me.txtGuide9.ShortcutsEnabled = True
        Me.txtGuide9.Size = New System.Drawing.Size(388, 90)
        Me.txtGuide9.TabIndex = 9
        Me.txtGuide9.UseSelectable = True
        Me.txtGuide9.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtGuide9.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtSADs
        '
        '
        '
        '
        Me.txtSADs.CustomButton.Image = Nothing
        Me.txtSADs.CustomButton.Location = New System.Drawing.Point(227, 1)
        Me.txtSADs.CustomButton.Name = ""
        Me.txtSADs.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSADs.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSADs.CustomButton.TabIndex = 1
        Me.txtSADs.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSADs.CustomButton.UseSelectable = True
        Me.txtSADs.CustomButton.Visible = False
        Me.txtSADs.Lines = New String(-1) {}
        Me.txtSADs.Location = New System.Drawing.Point(153, 40)
        Me.txtSADs.MaxLength = 32767
        Me.txtSADs.Name = "txtSADs"
        Me.txtSADs.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSADs.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSADs.SelectedText = ""
        Me.txtSADs.SelectionLength = 0
        Me.txtSADs.SelectionStart = 0
        Me.txtSADs.ShortcutsEnabled = True
        Me.txtSADs.Size = New System.Drawing.Size(251, 25)
        Me.txtSADs.TabIndex = 6
        Me.txtSADs.UseSelectable = True
        Me.txtSADs.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSADs.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(14, 43)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(133, 20)
        Me.Label23.TabIndex = 5
        Me.Label23.Tag = "R53510"
        Me.Label23.Text = "ODBC数据源名称："
        '
        'TbAdvProp
        '
        Me.TbAdvProp.BackColor = System.Drawing.SystemColors.Window
        Me.TbAdvProp.Controls.Add(Me.cboJoinType)
        Me.TbAdvProp.Controls.Add(Me.cboTransType)
        Me.TbAdvProp.Controls.Add(Me.Label25)
        Me.TbAdvProp.Controls.Add(Me.Label24)
        Me.TbAdvProp.Location = New System.Drawing.Point(4, 26)
        Me.TbAdvProp.Name = "TbAdvProp"
        Me.TbAdvProp.Size = New System.Drawing.Size(421, 208)
        Me.TbAdvProp.TabIndex = 9
        Me.TbAdvProp.Tag = "R21421"
        Me.TbAdvProp.Text = "TbAdvProp"
        '
        'cboJoinType
        '
        Me.cboJoinType.DisplayMember = "text"
        Me.cboJoinType.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboJoinType.FormattingEnabled = True
        Me.cboJoinType.ItemData = Nothing
        Me.cboJoinType.ItemHeight = 22
        Me.cboJoinType.Location = New System.Drawing.Point(105, 73)
        Me.cboJoinType.Name = "cboJoinType"
        Me.cboJoinType.Size = New System.Drawing.Size(299, 28)
        Me.cboJoinType.TabIndex = 4
        Me.cboJoinType.UseSelectable = True
        Me.cboJoinType.ValueMember = "item"
        '
        'cboTransType
        '
        Me.cboTransType.DisplayMember = "text"
        Me.cboTransType.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboTransType.FormattingEnabled = True
        Me.cboTransType.ItemData = Nothing
        Me.cboTransType.ItemHeight = 22
        Me.cboTransType.Location = New System.Drawing.Point(105, 40)
        Me.cboTransType.Name = "cboTransType"
        Me.cboTransType.Size = New System.Drawing.Size(299, 28)
        Me.cboTransType.TabIndex = 3
        Me.cboTransType.UseSelectable = True
        Me.cboTransType.ValueMember = "item"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(12, 76)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(72, 20)
        Me.Label25.TabIndex = 2
        Me.Label25.Tag = "53551"
        Me.Label25.Text = "Join方式: "
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(12, 43)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(40, 20)
        Me.Label24.TabIndex = 0
        Me.Label24.Tag = "53547"
        Me.Label24.Text = "事务:"
        '
        'tbpDM
        '
        Me.tbpDM.BackColor = System.Drawing.SystemColors.Window
        Me.tbpDM.Controls.Add(Me.txtGuide10)
        Me.tbpDM.Controls.Add(Me.txtDMN)
        Me.tbpDM.Controls.Add(Me.Label26)
        Me.tbpDM.Controls.Add(Me.txtDMS)
        Me.tbpDM.Controls.Add(Me.Label27)
        Me.tbpDM.Location = New System.Drawing.Point(4, 26)
        Me.tbpDM.Name = "tbpDM"
        Me.tbpDM.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpDM.Size = New System.Drawing.Size(421, 208)
        Me.tbpDM.TabIndex = 10
        Me.tbpDM.Tag = "R53544"
        Me.tbpDM.Text = "达梦数据库"
        '
        'txtGuide10
        '
        '
        '
        '
        Me.txtGuide10.CustomButton.Image = Nothing
        Me.txtGuide10.CustomButton.Location = New System.Drawing.Point(292, 1)
        Me.txtGuide10.CustomButton.Name = ""
        Me.txtGuide10.CustomButton.Size = New System.Drawing.Size(95, 95)
        Me.txtGuide10.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtGuide10.CustomButton.TabIndex = 1
        Me.txtGuide10.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtGuide10.CustomButton.UseSelectable = True
        Me.txtGuide10.CustomButton.Visible = False
        Me.txtGuide10.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtGuide10.Lines = New String(-1) {}
        Me.txtGuide10.Location = New System.Drawing.Point(17, 94)
        Me.txtGuide10.MaxLength = 32767
        Me.txtGuide10.Multiline = True
        Me.txtGuide10.Name = "txtGuide10"
        Me.txtGuide10.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGuide10.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGuide10.SelectedText = ""
        Me.txtGuide10.SelectionLength = 0
        Me.txtGuide10.SelectionStart = 0
        Me.txtGuide10.ShortcutsEnabled = True
        Me.txtGuide10.Size = New System.Drawing.Size(388, 97)
        Me.txtGuide10.TabIndex = 19
        Me.txtGuide10.UseSelectable = True
        Me.txtGuide10.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtGuide10.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtDMN
        '
        '
        '
        '
        Me.txtDMN.CustomButton.Image = Nothing
        Me.txtDMN.CustomButton.Location = New System.Drawing.Point(236, 1)
        Me.txtDMN.CustomButton.Name = ""
        Me.txtDMN.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDMN.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDMN.CustomButton.TabIndex = 1
        Me.txtDMN.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDMN.CustomButton.UseSelectable = True
        Me.txtDMN.CustomButton.Visible = False
        Me.txtDMN.Lines = New String(-1) {}
        Me.txtDMN.Location = New System.Drawing.Point(145, 61)
        Me.txtDMN.MaxLength = 32767
        Me.txtDMN.Name = "txtDMN"
        Me.txtDMN.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDMN.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDMN.SelectedText = ""
        Me.txtDMN.SelectionLength = 0
        Me.txtDMN.SelectionStart = 0
        Me.txtDMN.ShortcutsEnabled = True
        Me.txtDMN.Size = New System.Drawing.Size(260, 25)
        Me.txtDMN.TabIndex = 18
        Me.txtDMN.UseSelectable = True
        Me.txtDMN.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDMN.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(15, 64)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(51, 20)
        Me.Label26.TabIndex = 17
        Me.Label26.Tag = "R53542"
        Me.Label26.Text = "模式："
        '
        'txtDMS
        '
        '
        '
        '
        Me.txtDMS.CustomButton.Image = Nothing
        Me.txtDMS.CustomButton.Location = New System.Drawing.Point(236, 1)
        Me.txtDMS.CustomButton.Name = ""
        Me.txtDMS.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDMS.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDMS.CustomButton.TabIndex = 1
        Me.txtDMS.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDMS.CustomButton.UseSelectable = True
        Me.txtDMS.CustomButton.Visible = False
        Me.txtDMS.Lines = New String(-1) {}
        Me.txtDMS.Location = New System.Drawing.Point(145, 28)
        Me.txtDMS.MaxLength = 32767
        Me.txtDMS.Name = "txtDMS"
        Me.txtDMS.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDMS.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDMS.SelectedText = ""
        Me.txtDMS.SelectionLength = 0
        Me.txtDMS.SelectionStart = 0
        Me.txtDMS.ShortcutsEnabled = True
        Me.txtDMS.Size = New System.Drawing.Size(260, 25)
        Me.txtDMS.TabIndex = 16
        Me.txtDMS.UseSelectable = True
        Me.txtDMS.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDMS.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(15, 31)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(133, 20)
        Me.Label27.TabIndex = 15
        Me.Label27.Tag = "R53510"
        Me.Label27.Text = "ODBC数据源名称："
        '
        'tbpPostgres
        '
        Me.tbpPostgres.BackColor = System.Drawing.SystemColors.Window
        Me.tbpPostgres.Controls.Add(Me.txtGuide11)
        Me.tbpPostgres.Controls.Add(Me.txtPgN)
        Me.tbpPostgres.Controls.Add(Me.Label28)
        Me.tbpPostgres.Controls.Add(Me.txtPgS)
        Me.tbpPostgres.Controls.Add(Me.Label29)
        Me.tbpPostgres.Location = New System.Drawing.Point(4, 26)
        Me.tbpPostgres.Name = "tbpPostgres"
        Me.tbpPostgres.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpPostgres.Size = New System.Drawing.Size(421, 208)
        Me.tbpPostgres.TabIndex = 11
        Me.tbpPostgres.Text = "PostgreSQL"
        '
        'txtGuide11
        '
        '
        '
        '
        Me.txtGuide11.CustomButton.Image = Nothing
        Me.txtGuide11.CustomButton.Location = New System.Drawing.Point(300, 2)
        Me.txtGuide11.CustomButton.Name = ""
        Me.txtGuide11.CustomButton.Size = New System.Drawing.Size(85, 85)
        Me.txtGuide11.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtGuide11.CustomButton.TabIndex = 1
        Me.txtGuide11.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtGuide11.CustomButton.UseSelectable = True
        Me.txtGuide11.CustomButton.Visible = False
        Me.txtGuide11.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtGuide11.Lines = New String(-1) {}
        Me.txtGuide11.Location = New System.Drawing.Point(17, 94)
        Me.txtGuide11.MaxLength = 32767
        Me.txtGuide11.Multiline = True
        Me.txtGuide11.Name = "txtGuide11"
        Me.txtGuide11.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGuide11.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGuide11.SelectedText = ""
        Me.txtGuide11.SelectionLength = 0
        Me.txtGuide11.SelectionStart = 0
        Me.txtGuide11.ShortcutsEnabled = True
        Me.txtGuide11.Size = New System.Drawing.Size(388, 90)
        Me.txtGuide11.TabIndex = 24
        Me.txtGuide11.UseSelectable = True
        Me.txtGuide11.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtGuide11.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtPgN
        '
        '
        '
        '
        Me.txtPgN.CustomButton.Image = Nothing
        Me.txtPgN.CustomButton.Location = New System.Drawing.Point(238, 1)
        Me.txtPgN.CustomButton.Name = ""
        Me.txtPgN.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtPgN.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtPgN.CustomButton.TabIndex = 1
        Me.txtPgN.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtPgN.CustomButton.UseSelectable = True
        Me.txtPgN.CustomButton.Visible = False
        Me.txtPgN.Lines = New String(-1) {}
        Me.txtPgN.Location = New System.Drawing.Point(143, 61)
        Me.txtPgN.MaxLength = 32767
        Me.txtPgN.Name = "txtPgN"
        Me.txtPgN.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPgN.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPgN.SelectedText = ""
        Me.txtPgN.SelectionLength = 0
        Me.txtPgN.SelectionStart = 0
        Me.txtPgN.ShortcutsEnabled = True
        Me.txtPgN.Size = New System.Drawing.Size(262, 25)
        Me.txtPgN.TabIndex = 23
        Me.txtPgN.UseSelectable = True
        Me.txtPgN.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtPgN.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(15, 63)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(93, 20)
        Me.Label28.TabIndex = 22
        Me.Label28.Tag = "R53541"
        Me.Label28.Text = "数据库名称："
        '
        'txtPgS
        '
        '
        '
        '
        Me.txtPgS.CustomButton.Image = Nothing
        Me.txtPgS.CustomButton.Location = New System.Drawing.Point(238, 1)
        Me.txtPgS.CustomButton.Name = ""
        Me.txtPgS.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtPgS.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtPgS.CustomButton.TabIndex = 1
        Me.txtPgS.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtPgS.CustomButton.UseSelectable = True
        Me.txtPgS.CustomButton.Visible = False
        Me.txtPgS.Lines = New String(-1) {}
        Me.txtPgS.Location = New System.Drawing.Point(143, 28)
        Me.txtPgS.MaxLength = 32767
        Me.txtPgS.Name = "txtPgS"
        Me.txtPgS.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPgS.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPgS.SelectedText = ""
        Me.txtPgS.SelectionLength = 0
        Me.txtPgS.SelectionStart = 0
        Me.txtPgS.ShortcutsEnabled = True
        Me.txtPgS.Size = New System.Drawing.Size(262, 25)
        Me.txtPgS.TabIndex = 21
        Me.txtPgS.UseSelectable = True
        Me.txtPgS.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtPgS.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(15, 30)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(133, 20)
        Me.Label29.TabIndex = 20
        Me.Label29.Tag = "R53510"
        Me.Label29.Text = "ODBC数据源名称："
        '
        'tabSapHana
        '
        Me.tabSapHana.BackColor = System.Drawing.SystemColors.Window
        Me.tabSapHana.Controls.Add(Me.txtGuide12)
        Me.tabSapHana.Controls.Add(Me.txtSapN)
        Me.tabSapHana.Controls.Add(Me.Label30)
        Me.tabSapHana.Controls.Add(Me.txtSapS)
        Me.tabSapHana.Controls.Add(Me.Label31)
        Me.tabSapHana.Location = New System.Drawing.Point(4, 26)
        Me.tabSapHana.Name = "tabSapHana"
        Me.tabSapHana.Size = New System.Drawing.Size(421, 208)
        Me.tabSapHana.TabIndex = 12
        Me.tabSapHana.Text = "SAP Hana"
        '
        'txtGuide12
        '
        '
        '
        '
        Me.txtGuide12.CustomButton.Image = Nothing
        Me.txtGuide12.CustomButton.Location = New System.Drawing.Point(294, 2)
        Me.txtGuide12.CustomButton.Name = ""
        Me.txtGuide12.CustomButton.Size = New System.Drawing.Size(91, 91)
        Me.txtGuide12.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtGuide12.CustomButton.TabIndex = 1
        Me.txtGuide12.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtGuide12.CustomButton.UseSelectable = True
        Me.txtGuide12.CustomButton.Visible = False
        Me.txtGuide12.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtGuide12.Lines = New String(-1) {}
        Me.txtGuide12.Location = New System.Drawing.Point(17, 94)
        Me.txtGuide12.MaxLength = 32767
        Me.txtGuide12.Multiline = True
        Me.txtGuide12.Name = "txtGuide12"
        Me.txtGuide12.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtGuide12.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtGuide12.SelectedText = ""
        Me.txtGuide12.SelectionLength = 0
        Me.txtGuide12.SelectionStart = 0
        Me.txtGuide12.ShortcutsEnabled = True
        Me.txtGuide12.Size = New System.Drawing.Size(388, 96)
        Me.txtGuide12.TabIndex = 14
        Me.txtGuide12.UseSelectable = True
        Me.txtGuide12.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtGuide12.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtSapN
        '
        '
        '
        '
        Me.txtSapN.CustomButton.Image = Nothing
        Me.txtSapN.CustomButton.Location = New System.Drawing.Point(237, 1)
        Me.txtSapN.CustomButton.Name = ""
        Me.txtSapN.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSapN.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSapN.CustomButton.TabIndex = 1
        Me.txtSapN.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSapN.CustomButton.UseSelectable = True
        Me.txtSapN.CustomButton.Visible = False
        Me.txtSapN.Lines = New String(-1) {}
        Me.txtSapN.Location = New System.Drawing.Point(144, 61)
        Me.txtSapN.MaxLength = 32767
        Me.txtSapN.Name = "txtSapN"
        Me.txtSapN.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSapN.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSapN.SelectedText = ""
        Me.txtSapN.SelectionLength = 0
        Me.txtSapN.SelectionStart = 0
        Me.txtSapN.ShortcutsEnabled = True
        Me.txtSapN.Size = New System.Drawing.Size(261, 25)
        Me.txtSapN.TabIndex = 13
        Me.txtSapN.UseSelectable = True
        Me.txtSapN.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSapN.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(15, 64)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(76, 20)
        Me.Label30.TabIndex = 12
        Me.Label30.Tag = ""
        Me.Label30.Text = "Schema："
        '
        'txtSapS
        '
        '
        '
        '
        Me.txtSapS.CustomButton.Image = Nothing
        Me.txtSapS.CustomButton.Location = New System.Drawing.Point(237, 1)
        Me.txtSapS.CustomButton.Name = ""
        Me.txtSapS.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSapS.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSapS.CustomButton.TabIndex = 1
        Me.txtSapS.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSapS.CustomButton.UseSelectable = True
        Me.txtSapS.CustomButton.Visible = False
        Me.txtSapS.Lines = New String(-1) {}
        Me.txtSapS.Location = New System.Drawing.Point(144, 28)
        Me.txtSapS.MaxLength = 32767
        Me.txtSapS.Name = "txtSapS"
        Me.txtSapS.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSapS.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSapS.SelectedText = ""
        Me.txtSapS.SelectionLength = 0
        Me.txtSapS.SelectionStart = 0
        Me.txtSapS.ShortcutsEnabled = True
        Me.txtSapS.Size = New System.Drawing.Size(261, 25)
        Me.txtSapS.TabIndex = 11
        Me.txtSapS.UseSelectable = True
        Me.txtSapS.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSapS.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(15, 31)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(133, 20)
        Me.Label31.TabIndex = 10
        Me.Label31.Tag = "R53510"
        Me.Label31.Text = "ODBC数据源名称："
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.txtPwd)
        Me.GroupBox1.Controls.Add(Me.txtUid)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.RboptUid1)
        Me.GroupBox1.Controls.Add(Me.RboptUid0)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(13, 370)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(429, 136)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "R53503"
        Me.GroupBox1.Text = "登录帐户"
        '
        'txtPwd
        '
        '
        '
        '
        Me.txtPwd.CustomButton.Image = Nothing
        Me.txtPwd.CustomButton.Location = New System.Drawing.Point(275, 1)
        Me.txtPwd.CustomButton.Name = ""
        Me.txtPwd.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtPwd.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtPwd.CustomButton.TabIndex = 1
        Me.txtPwd.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtPwd.CustomButton.UseSelectable = True
        Me.txtPwd.CustomButton.Visible = False
        Me.txtPwd.Lines = New String(-1) {}
        Me.txtPwd.Location = New System.Drawing.Point(109, 97)
        Me.txtPwd.MaxLength = 32767
        Me.txtPwd.Name = "txtPwd"
        Me.txtPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPwd.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPwd.SelectedText = ""
        Me.txtPwd.SelectionLength = 0
        Me.txtPwd.SelectionStart = 0
        Me.txtPwd.ShortcutsEnabled = True
        Me.txtPwd.Size = New System.Drawing.Size(299, 25)
        Me.txtPwd.TabIndex = 5
        Me.txtPwd.UseSelectable = True
        Me.txtPwd.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtPwd.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtUid
        '
        '
        '
        '
        Me.txtUid.CustomButton.Image = Nothing
        Me.txtUid.CustomButton.Location = New System.Drawing.Point(275, 1)
        Me.txtUid.CustomButton.Name = ""
        Me.txtUid.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtUid.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtUid.CustomButton.TabIndex = 1
        Me.txtUid.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtUid.CustomButton.UseSelectable = True
        Me.txtUid.CustomButton.Visible = False
        Me.txtUid.Lines = New String(-1) {}
        Me.txtUid.Location = New System.Drawing.Point(109, 66)
        Me.txtUid.MaxLength = 32767
        Me.txtUid.Name = "txtUid"
        Me.txtUid.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUid.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUid.SelectedText = ""
        Me.txtUid.SelectionLength = 0
        Me.txtUid.SelectionStart = 0
        Me.txtUid.ShortcutsEnabled = True
        Me.txtUid.Size = New System.Drawing.Size(299, 25)
        Me.txtUid.TabIndex = 4
        Me.txtUid.UseSelectable = True
        Me.txtUid.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtUid.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(34, 99)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 20)
        Me.Label4.TabIndex = 3
        Me.Label4.Tag = "R53514"
        Me.Label4.Text = "使用密码:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(34, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Tag = "R53513"
        Me.Label3.Text = "远程帐户:"
        '
        'RboptUid1
        '
        Me.RboptUid1.AutoSize = True
        Me.RboptUid1.Location = New System.Drawing.Point(16, 42)
        Me.RboptUid1.Name = "RboptUid1"
        Me.RboptUid1.Size = New System.Drawing.Size(108, 17)
        Me.RboptUid1.TabIndex = 1
        Me.RboptUid1.Tag = "R53512"
        Me.RboptUid1.Text = "用以下帐户登录"
        Me.RboptUid1.UseSelectable = True
        '
        'RboptUid0
        '
        Me.RboptUid0.AutoSize = True
        Me.RboptUid0.Checked = True
        Me.RboptUid0.Location = New System.Drawing.Point(16, 20)
        Me.RboptUid0.Name = "RboptUid0"
        Me.RboptUid0.Size = New System.Drawing.Size(36, 17)
        Me.RboptUid0.TabIndex = 0
        Me.RboptUid0.TabStop = True
        Me.RboptUid0.Tag = "R53511"
        Me.RboptUid0.Text = "无"
        Me.RboptUid0.UseSelectable = True
        '
        'cmdTest
        '
        Me.cmdTest.Location = New System.Drawing.Point(13, 512)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(75, 25)
        Me.cmdTest.TabIndex = 6
        Me.cmdTest.Tag = "R53515"
        Me.cmdTest.Text = "测试"
        Me.cmdTest.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(286, 512)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 7
        Me.cmdOk.Tag = "R1"
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(367, 512)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Tag = "R2"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseSelectable = True
        '
        'frmSys_ds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(455, 561)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdTest)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TabDbs)
        Me.Controls.Add(Me.cboDbmsType)
        Me.Controls.Add(Me.txtDsname)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmSys_ds"
        Me.Resizable = False
        Me.Tag = "R53500"
        Me.Text = "frmSys_ds"
        Me.TabDbs.ResumeLayout(False)
        Me.TbpSqlServer.ResumeLayout(False)
        Me.TbpSqlServer.PerformLayout()
        Me.tbpAccess.ResumeLayout(False)
        Me.tbpAccess.PerformLayout()
        Me.TbpSybase.ResumeLayout(False)
        Me.TbpSybase.PerformLayout()
        Me.TbpOracle.ResumeLayout(False)
        Me.TbpOracle.PerformLayout()
        Me.TbpInformix.ResumeLayout(False)
        Me.TbpInformix.PerformLayout()
        Me.TbpMySql.ResumeLayout(False)
        Me.TbpMySql.PerformLayout()
        Me.TbpDB2ForWindows.ResumeLayout(False)
        Me.TbpDB2ForWindows.PerformLayout()
        Me.TbpDB2ForAS400.ResumeLayout(False)
        Me.TbpDB2ForAS400.PerformLayout()
        Me.TbpSqlAnyWhere.ResumeLayout(False)
        Me.TbpSqlAnyWhere.PerformLayout()
        Me.TbAdvProp.ResumeLayout(False)
        Me.TbAdvProp.PerformLayout()
        Me.tbpDM.ResumeLayout(False)
        Me.tbpDM.PerformLayout()
        Me.tbpPostgres.ResumeLayout(False)
        Me.tbpPostgres.PerformLayout()
        Me.tabSapHana.ResumeLayout(False)
        Me.tabSapHana.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label31 As MetroFramework.Controls.MetroLabel
End Class
End Namespace
