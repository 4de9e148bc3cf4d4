Namespace FenvaVex
Partial Class frmDgn_wfTask
    Inherits FenvaVex.BaseDialogForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.CmdOk = New MetroFramework.Controls.MetroButton()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me.P0 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.txtTaskName = New MetroFramework.Controls.MetroTextBox()
        Me.Label11 = New MetroFramework.Controls.MetroLabel()
        Me.frTrans = New Ocx11.MyGroupBox(Me.components)
        Me.btnSelectProc = New MetroFramework.Controls.MetroButton()
        Me.txtTransProc = New MetroFramework.Controls.MetroTextBox()
        Me.chkQuickOpen = New MetroFramework.Controls.MetroCheckBox()
        Me.cboTransTask = New Ocx11.MyNoEditCbo()
        Me.Label12 = New MetroFramework.Controls.MetroLabel()
        Me.Label13 = New MetroFramework.Controls.MetroLabel()
        Me.cboTaskType = New Ocx11.MyNoEditCbo()
        Me.Frame5 = New Ocx11.MyGroupBox(Me.components)
        Me.cboSendBackTask = New Ocx11.MyNoEditCbo()
        Me.rdoSelectTask = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoStarter = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoSender = New MetroFramework.Controls.MetroRadioButton()
        Me.chkPrintRead = New MetroFramework.Controls.MetroCheckBox()
        Me.chkBatchDealWi = New MetroFramework.Controls.MetroCheckBox()
        Me.chkPrint = New MetroFramework.Controls.MetroCheckBox()
        Me.chkOtherVisible = New MetroFramework.Controls.MetroCheckBox()
        Me.chkTempSave = New MetroFramework.Controls.MetroCheckBox()
        Me.chkBackData = New MetroFramework.Controls.MetroCheckBox()
        Me.chkSendBack = New MetroFramework.Controls.MetroCheckBox()
        Me.chkReadOnly = New MetroFramework.Controls.MetroCheckBox()
        Me.chkCommitByData = New MetroFramework.Controls.MetroCheckBox()
        Me.chkSaveRetData = New MetroFramework.Controls.MetroCheckBox()
        Me.P1 = New System.Windows.Forms.TabPage()
        Me.chkExceptCom = New MetroFramework.Controls.MetroCheckBox()
        Me.FrmAuths = New Ocx11.MyGroupBox(Me.components)
        Me.btnSelectUser = New MetroFramework.Controls.MetroButton()
        Me.txtUserName = New MetroFramework.Controls.MetroTextBox()
        Me._chkAuthType_3 = New MetroFramework.Controls.MetroCheckBox()
        Me.cmdFlds = New MetroFramework.Controls.MetroButton()
        Me.txtRoleNames = New MetroFramework.Controls.MetroTextBox()
        Me._chkRelation_0 = New MetroFramework.Controls.MetroCheckBox()
        Me._chkRelation_1 = New MetroFramework.Controls.MetroCheckBox()
        Me._chkRelation_2 = New MetroFramework.Controls.MetroCheckBox()
        Me._chkRelation_3 = New MetroFramework.Controls.MetroCheckBox()
        Me.Picture2 = New System.Windows.Forms.Panel()
        Me._Line1_3 = New MetroFramework.Controls.MetroLabel()
        Me._Line1_2 = New MetroFramework.Controls.MetroLabel()
        Me.Picture1 = New System.Windows.Forms.Panel()
        Me._Line1_1 = New MetroFramework.Controls.MetroLabel()
        Me._Line1_0 = New MetroFramework.Controls.MetroLabel()
        Me.cboActorType = New Ocx11.MyNoEditCbo()
        Me._chkAuthType_2 = New MetroFramework.Controls.MetroCheckBox()
        Me._chkAuthType_1 = New MetroFramework.Controls.MetroCheckBox()
        Me._chkAuthType_0 = New MetroFramework.Controls.MetroCheckBox()
        Me.cmdSelectJob = New MetroFramework.Controls.MetroButton()
        Me.CboMean = New Ocx11.MyNoEditCbo()
        Me.Label7 = New MetroFramework.Controls.MetroLabel()
        Me.cboFlds = New Ocx11.MyNoEditCbo()
        Me.Label5 = New MetroFramework.Controls.MetroLabel()
        Me.txtFlds = New MetroFramework.Controls.MetroTextBox()
        Me.Frame4 = New Ocx11.MyGroupBox(Me.components)
        Me._optFlag_2 = New MetroFramework.Controls.MetroRadioButton()
        Me._optFlag_1 = New MetroFramework.Controls.MetroRadioButton()
        Me._optFlag_0 = New MetroFramework.Controls.MetroRadioButton()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.cboAuthType = New Ocx11.MyNoEditCbo()
        Me.P2 = New System.Windows.Forms.TabPage()
        Me.chkAutoSubmit = New MetroFramework.Controls.MetroCheckBox()
        Me.Frame3 = New Ocx11.MyGroupBox(Me.components)
        Me.Picture4 = New System.Windows.Forms.Panel()
        Me._optRemind_1 = New MetroFramework.Controls.MetroRadioButton()
        Me._optRemind_0 = New MetroFramework.Controls.MetroRadioButton()
        Me._txtRemind_1 = New MetroFramework.Controls.MetroTextBox()
        Me._cboRemind_1 = New Ocx11.MyNoEditCbo()
        Me._txtRemind_0 = New MetroFramework.Controls.MetroTextBox()
        Me.chkRemind = New MetroFramework.Controls.MetroCheckBox()
        Me._cboRemind_0 = New Ocx11.MyNoEditCbo()
        Me.Frame6 = New Ocx11.MyGroupBox(Me.components)
        Me.cboDlDay = New Ocx11.MyNoEditCbo()
        Me._picDlTi_1 = New System.Windows.Forms.Panel()
        Me._cboDlUnit_1 = New Ocx11.MyNoEditCbo()
        Me._txtDlNum_1 = New MetroFramework.Controls.MetroTextBox()
        Me._Label8_1 = New MetroFramework.Controls.MetroLabel()
        Me._txtDlNum_0 = New MetroFramework.Controls.MetroTextBox()
        Me._cboDlUnit_0 = New Ocx11.MyNoEditCbo()
        Me._Label8_0 = New MetroFramework.Controls.MetroLabel()
        Me.cboDlFld = New Ocx11.MyNoEditCbo()
        Me._optDlType_4 = New MetroFramework.Controls.MetroRadioButton()
        Me._optDlType_1 = New MetroFramework.Controls.MetroRadioButton()
        Me._optDlType_0 = New MetroFramework.Controls.MetroRadioButton()
        Me._optDlType_2 = New MetroFramework.Controls.MetroRadioButton()
        Me._optDlType_3 = New MetroFramework.Controls.MetroRadioButton()
        Me.dtDlTime = New System.Windows.Forms.DateTimePicker()
        Me.dtDlDay = New System.Windows.Forms.DateTimePicker()
        Me.dtDlTime1 = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New MetroFramework.Controls.MetroLabel()
        Me.cboDlWk = New Ocx11.MyNoEditCbo()
        Me.P3 = New System.Windows.Forms.TabPage()
        Me.uo_EffectSearchBox = New Ocx11.SearchBoxControl()
        Me.chkAll = New MetroFramework.Controls.MetroCheckBox()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.grdFlds = New Ocx11.MyGrid()
        Me.cboCol = New Ocx11.MyNoEditCbo()
        Me.cboTab = New Ocx11.MyNoEditCbo()
        Me.txtData = New MetroFramework.Controls.MetroTextBox()
        Me.cmdMultiFill = New MetroFramework.Controls.MetroButton()
        Me.P4 = New System.Windows.Forms.TabPage()
        Me.spt = New System.Windows.Forms.SplitContainer()
        Me.grdRuleRead = New Ocx11.MyGrid()
        Me.Label6 = New MetroFramework.Controls.MetroLabel()
        Me.grdRuleWrite = New Ocx11.MyGrid()
        Me.Label9 = New MetroFramework.Controls.MetroLabel()
        Me.P7 = New System.Windows.Forms.TabPage()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.pnlInner = New System.Windows.Forms.Panel()
        Me.tabMessage = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.panelMessage1 = New System.Windows.Forms.Panel()
        Me.PanelTodo1 = New System.Windows.Forms.Panel()
        Me.cmdMessage1 = New MetroFramework.Controls.MetroButton()
        Me.cmdDefault1 = New MetroFramework.Controls.MetroButton()
        Me.LblMessage1 = New MetroFramework.Controls.MetroLabel()
        Me.txtMessage1 = New MetroFramework.Controls.MetroTextBox()
        Me.txtTitle1 = New MetroFramework.Controls.MetroTextBox()
        Me.LblTitle1 = New MetroFramework.Controls.MetroLabel()
        Me.cmdTitle1 = New MetroFramework.Controls.MetroButton()
        Me.chkIfMsg1 = New MetroFramework.Controls.MetroCheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.panelMessage2 = New System.Windows.Forms.Panel()
        Me.PanelTodo2 = New System.Windows.Forms.Panel()
        Me.cmdDefault2 = New MetroFramework.Controls.MetroButton()
        Me.cmdMessage2 = New MetroFramework.Controls.MetroButton()
        Me.LblMessage2 = New MetroFramework.Controls.MetroLabel()
        Me.txtMessage2 = New MetroFramework.Controls.MetroTextBox()
        Me.txtTitle2 = New MetroFramework.Controls.MetroTextBox()
        Me.LblTitle2 = New MetroFramework.Controls.MetroLabel()
        Me.cmdTitle2 = New MetroFramework.Controls.MetroButton()
        Me.chkIfMsg2 = New MetroFramework.Controls.MetroCheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.panelMessage3 = New System.Windows.Forms.Panel()
        Me.PanelTodo3 = New System.Windows.Forms.Panel()
        Me.cmdDefault3 = New MetroFramework.Controls.MetroButton()
        Me.txtMessage3 = New MetroFramework.Controls.MetroTextBox()
        Me.cmdMessage3 = New MetroFramework.Controls.MetroButton()
        Me.LblMessage3 = New MetroFramework.Controls.MetroLabel()
        Me.txtTitle3 = New MetroFramework.Controls.MetroTextBox()
        Me.LblTitle3 = New MetroFramework.Controls.MetroLabel()
        Me.cmdTitle3 = New MetroFramework.Controls.MetroButton()
        Me.chkIfMsg3 = New MetroFramework.Controls.MetroCheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.panelMessage4 = New System.Windows.Forms.Panel()
        Me.PanelTodo4 = New System.Windows.Forms.Panel()
        Me.cmdDefault4 = New MetroFramework.Controls.MetroButton()
        Me.cmdMessage4 = New MetroFramework.Controls.MetroButton()
        Me.LblMessage4 = New MetroFramework.Controls.MetroLabel()
        Me.txtMessage4 = New MetroFramework.Controls.MetroTextBox()
        Me.chkIfMsg4 = New MetroFramework.Controls.MetroCheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.panelMessage5 = New System.Windows.Forms.Panel()
        Me.PanelTodo5 = New System.Windows.Forms.Panel()
        Me.cmdDefault5 = New MetroFramework.Controls.MetroButton()
        Me.cmdMessage5 = New MetroFramework.Controls.MetroButton()
        Me.LblMessage5 = New MetroFramework.Controls.MetroLabel()
        Me.txtMessage5 = New MetroFramework.Controls.MetroTextBox()
        Me.chkIfMsg5 = New MetroFramework.Controls.MetroCheckBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.panelMessage6 = New System.Windows.Forms.Panel()
        Me.PanelTodo6 = New System.Windows.Forms.Panel()
        Me.cmdDefault6 = New MetroFramework.Controls.MetroButton()
        Me.cmdMessage6 = New MetroFramework.Controls.MetroButton()
        Me.LblMessage6 = New MetroFramework.Controls.MetroLabel()
        Me.txtMessage6 = New MetroFramework.Controls.MetroTextBox()
        Me.chkIfMsg6 = New MetroFramework.Controls.MetroCheckBox()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.tv = New Ocx11.MyTree()
        Me.P5 = New System.Windows.Forms.TabPage()
        Me.grdTrans = New Ocx11.MyGrid()
        Me.P6 = New System.Windows.Forms.TabPage()
        Me.chkLogout = New MetroFramework.Controls.MetroCheckBox()
        Me.txtSavePrompt = New MetroFramework.Controls.MetroTextBox()
        Me.txtSaveCaption = New MetroFramework.Controls.MetroTextBox()
        Me.cmdSelPrompt = New MetroFramework.Controls.MetroButton()
        Me.chkSavePrompt = New MetroFramework.Controls.MetroCheckBox()
        Me.chkSaveCaption = New MetroFramework.Controls.MetroCheckBox()
        Me.p8 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New Ocx11.MyGroupBox(Me.components)
        Me.chkSubmitByMail = New MetroFramework.Controls.MetroCheckBox()
        Me.SSTab1.SuspendLayout()
        Me.P0.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.frTrans.SuspendLayout()
        Me.Frame5.SuspendLayout()
        Me.P1.SuspendLayout()
        Me.FrmAuths.SuspendLayout()
        Me.Picture2.SuspendLayout()
        Me.Picture1.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.P2.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Picture4.SuspendLayout()
        Me.Frame6.SuspendLayout()
        Me._picDlTi_1.SuspendLayout()
        Me.P3.SuspendLayout()
        CType(Me.grdFlds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.P4.SuspendLayout()
        CType(Me.spt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spt.Panel1.SuspendLayout()
        Me.spt.Panel2.SuspendLayout()
        Me.spt.SuspendLayout()
        CType(Me.grdRuleRead, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdRuleWrite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.P7.SuspendLayout()
        Me.pnlInner.SuspendLayout()
        Me.tabMessage.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.panelMessage1.SuspendLayout()
        Me.PanelTodo1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.panelMessage2.SuspendLayout()
        Me.PanelTodo2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.panelMessage3.SuspendLayout()
        Me.PanelTodo3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.panelMessage4.SuspendLayout()
        Me.PanelTodo4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.panelMessage5.SuspendLayout()
        Me.PanelTodo5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.panelMessage6.SuspendLayout()
        Me.PanelTodo6.SuspendLayout()
        Me.P5.SuspendLayout()
        CType(Me.grdTrans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.P6.SuspendLayout()
        Me.p8.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(537, 494)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 39
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'CmdOk
        '
        Me.CmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.CmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.CmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CmdOk.Highlight = True
        Me.CmdOk.Location = New System.Drawing.Point(456, 494)
        Me.CmdOk.Name = "CmdOk"
        Me.CmdOk.Size = New System.Drawing.Size(75, 25)
        Me.CmdOk.TabIndex = 38
        Me.CmdOk.Tag = "1"
        Me.CmdOk.Text = "确定"
        Me.CmdOk.UseSelectable = True
        '
        'SSTab1
        '
        Me.SSTab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SSTab1.Controls.Add(Me.P0)
        Me.SSTab1.Controls.Add(Me.P1)
        Me.SSTab1.Controls.Add(Me.P2)
        Me.SSTab1.Controls.Add(Me.P3)
        Me.SSTab1.Controls.Add(Me.P4)
        Me.SSTab1.Controls.Add(Me.P7)
        Me.SSTab1.Controls.Add(Me.P5)
        Me.SSTab1.Controls.Add(Me.P6)
        Me.SSTab1.Controls.Add(Me.p8)
        Me.SSTab1.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(11, 42)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(601, 446)
        Me.SSTab1.TabIndex = 0
        '
        'P0
        '
        Me.P0.BackColor = System.Drawing.Color.Transparent
        Me.P0.Controls.Add(Me.Panel1)
        Me.P0.Location = New System.Drawing.Point(4, 22)
        Me.P0.Name = "P0"
        Me.P0.Size = New System.Drawing.Size(593, 420)
        Me.P0.TabIndex = 0
        Me.P0.Tag = "R35001"
        Me.P0.Text = "常规"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.txtTaskName)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.frTrans)
        Me.Panel1.Controls.Add(Me.cboTaskType)
        Me.Panel1.Controls.Add(Me.Frame5)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(593, 420)
        Me.Panel1.TabIndex = 53
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Tag = "35007"
        Me.Label1.Text = "任务名称："
        '
        'txtTaskName
        '
        '
        '
        '
        Me.txtTaskName.CustomButton.Image = Nothing
        Me.txtTaskName.CustomButton.Location = New System.Drawing.Point(209, 1)
        Me.txtTaskName.CustomButton.Name = ""
        Me.txtTaskName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTaskName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTaskName.CustomButton.TabIndex = 1
        Me.txtTaskName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTaskName.CustomButton.UseSelectable = True
        Me.txtTaskName.CustomButton.Visible = False
        Me.txtTaskName.Lines = New String(-1) {}
        Me.txtTaskName.Location = New System.Drawing.Point(16, 40)
        Me.txtTaskName.MaxLength = 32767
        Me.txtTaskName.Name = "txtTaskName"
        Me.txtTaskName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTaskName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTaskName.SelectedText = ""
        Me.txtTaskName.SelectionLength = 0
        Me.txtTaskName.SelectionStart = 0
        Me.txtTaskName.ShortcutsEnabled = True
        Me.txtTaskName.Size = New System.Drawing.Size(233, 25)
        Me.txtTaskName.TabIndex = 2
        Me.txtTaskName.UseSelectable = True
        Me.txtTaskName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTaskName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(16, 73)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 20)
        Me.Label11.TabIndex = 51
        Me.Label11.Tag = "35008"
        Me.Label11.Text = "任务类型："
        '
        'frTrans
        '
        Me.frTrans.BackColor = System.Drawing.Color.Transparent
        Me.frTrans.Controls.Add(Me.btnSelectProc)
        Me.frTrans.Controls.Add(Me.txtTransProc)
        Me.frTrans.Controls.Add(Me.chkQuickOpen)
        Me.frTrans.Controls.Add(Me.cboTransTask)
        Me.frTrans.Controls.Add(Me.Label12)
        Me.frTrans.Controls.Add(Me.Label13)
        Me.frTrans.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.frTrans.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frTrans.Location = New System.Drawing.Point(267, 21)
        Me.frTrans.Name = "frTrans"
        Me.frTrans.Size = New System.Drawing.Size(312, 112)
        Me.frTrans.TabIndex = 52
        Me.frTrans.TabStop = False
        Me.frTrans.Tag = "35009"
        Me.frTrans.Text = "转填"
        '
        'btnSelectProc
        '
        Me.btnSelectProc.Location = New System.Drawing.Point(267, 19)
        Me.btnSelectProc.Name = "btnSelectProc"
        Me.btnSelectProc.Size = New System.Drawing.Size(39, 25)
        Me.btnSelectProc.TabIndex = 91
        Me.btnSelectProc.Text = "..."
        Me.btnSelectProc.UseSelectable = True
        '
        'txtTransProc
        '
        '
        '
        '
        Me.txtTransProc.CustomButton.Image = Nothing
        Me.txtTransProc.CustomButton.Location = New System.Drawing.Point(149, 1)
        Me.txtTransProc.CustomButton.Name = ""
        Me.txtTransProc.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTransProc.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTransProc.CustomButton.TabIndex = 1
        Me.txtTransProc.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTransProc.CustomButton.UseSelectable = True
        Me.txtTransProc.CustomButton.Visible = False
        Me.txtTransProc.Enabled = False
        Me.txtTransProc.Lines = New String(-1) {}
        Me.txtTransProc.Location = New System.Drawing.Point(88, 19)
        Me.txtTransProc.MaxLength = 32767
        Me.txtTransProc.Name = "txtTransProc"
        Me.txtTransProc.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTransProc.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTransProc.SelectedText = ""
        Me.txtTransProc.SelectionLength = 0
        Me.txtTransProc.SelectionStart = 0
        Me.txtTransProc.ShortcutsEnabled = True
        Me.txtTransProc.Size = New System.Drawing.Size(173, 25)
        Me.txtTransProc.TabIndex = 90
        Me.txtTransProc.UseSelectable = True
        Me.txtTransProc.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTransProc.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkQuickOpen
        '
        Me.chkQuickOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkQuickOpen.AutoSize = True
        Me.chkQuickOpen.BackColor = System.Drawing.Color.Transparent
        Me.chkQuickOpen.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkQuickOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkQuickOpen.Location = New System.Drawing.Point(6, 86)
        Me.chkQuickOpen.Name = "chkQuickOpen"
        Me.chkQuickOpen.Size = New System.Drawing.Size(168, 17)
        Me.chkQuickOpen.TabIndex = 6
        Me.chkQuickOpen.Tag = "34976"
        Me.chkQuickOpen.Text = "转填给本人时立即打开办理"
        Me.chkQuickOpen.UseSelectable = True
        '
        'cboTransTask
        '
        Me.cboTransTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTransTask.DisplayMember = "text"
        Me.cboTransTask.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboTransTask.ItemData = Nothing
        Me.cboTransTask.ItemHeight = 22
        Me.cboTransTask.Location = New System.Drawing.Point(88, 50)
        Me.cboTransTask.Name = "cboTransTask"
        Me.cboTransTask.Size = New System.Drawing.Size(218, 28)
        Me.cboTransTask.TabIndex = 5
        Me.cboTransTask.UseSelectable = True
        Me.cboTransTask.ValueMember = "item"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(6, 21)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 20)
        Me.Label12.TabIndex = 89
        Me.Label12.Tag = "35010"
        Me.Label12.Text = "转接流程："
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(6, 54)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 20)
        Me.Label13.TabIndex = 88
        Me.Label13.Tag = "35011"
        Me.Label13.Text = "转接任务："
        '
        'cboTaskType
        '
        Me.cboTaskType.DisplayMember = "text"
        Me.cboTaskType.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboTaskType.ItemData = Nothing
        Me.cboTaskType.ItemHeight = 22
        Me.cboTaskType.Location = New System.Drawing.Point(16, 96)
        Me.cboTaskType.Name = "cboTaskType"
        Me.cboTaskType.Size = New System.Drawing.Size(233, 28)
        Me.cboTaskType.TabIndex = 3
        Me.cboTaskType.UseSelectable = True
        Me.cboTaskType.ValueMember = "item"
        '
        'Frame5
        '
        Me.Frame5.BackColor = System.Drawing.Color.Transparent
        Me.Frame5.Controls.Add(Me.cboSendBackTask)
        Me.Frame5.Controls.Add(Me.rdoSelectTask)
        Me.Frame5.Controls.Add(Me.rdoStarter)
        Me.Frame5.Controls.Add(Me.rdoSender)
        Me.Frame5.Controls.Add(Me.chkPrintRead)
        Me.Frame5.Controls.Add(Me.chkBatchDealWi)
        Me.Frame5.Controls.Add(Me.chkPrint)
        Me.Frame5.Controls.Add(Me.chkOtherVisible)
        Me.Frame5.Controls.Add(Me.chkTempSave)
        Me.Frame5.Controls.Add(Me.chkBackData)
        Me.Frame5.Controls.Add(Me.chkSendBack)
        Me.Frame5.Controls.Add(Me.chkReadOnly)
        Me.Frame5.Controls.Add(Me.chkCommitByData)
        Me.Frame5.Controls.Add(Me.chkSaveRetData)
        Me.Frame5.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame5.Location = New System.Drawing.Point(8, 139)
        Me.Frame5.Name = "Frame5"
        Me.Frame5.Size = New System.Drawing.Size(571, 260)
        Me.Frame5.TabIndex = 41
        Me.Frame5.TabStop = False
        Me.Frame5.Tag = "35012"
        Me.Frame5.Text = "选项"
        '
        'cboSendBackTask
        '
        Me.cboSendBackTask.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSendBackTask.DisplayMember = "text"
        Me.cboSendBackTask.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboSendBackTask.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboSendBackTask.ItemData = Nothing
        Me.cboSendBackTask.ItemHeight = 19
        Me.cboSendBackTask.Location = New System.Drawing.Point(325, 86)
        Me.cboSendBackTask.Name = "cboSendBackTask"
        Me.cboSendBackTask.Size = New System.Drawing.Size(240, 25)
        Me.cboSendBackTask.TabIndex = 102
        Me.cboSendBackTask.UseSelectable = True
        Me.cboSendBackTask.ValueMember = "item"
        Me.cboSendBackTask.Visible = False
        '
        'rdoSelectTask
        '
        Me.rdoSelectTask.AutoSize = True
        Me.rdoSelectTask.Location = New System.Drawing.Point(247, 90)
        Me.rdoSelectTask.Name = "rdoSelectTask"
        Me.rdoSelectTask.Size = New System.Drawing.Size(72, 17)
        Me.rdoSelectTask.TabIndex = 101
        Me.rdoSelectTask.TabStop = True
        Me.rdoSelectTask.Tag = ""
        Me.rdoSelectTask.Text = "指定任务"
        Me.rdoSelectTask.UseSelectable = True
        Me.rdoSelectTask.Visible = False
        '
        'rdoStarter
        '
        Me.rdoStarter.AutoSize = True
        Me.rdoStarter.Location = New System.Drawing.Point(140, 90)
        Me.rdoStarter.Name = "rdoStarter"
        Me.rdoStarter.Size = New System.Drawing.Size(60, 17)
        Me.rdoStarter.TabIndex = 101
        Me.rdoStarter.TabStop = True
        Me.rdoStarter.Tag = "34998"
        Me.rdoStarter.Text = "发起人"
        Me.rdoStarter.UseSelectable = True
        '
        'rdoSender
        '
        Me.rdoSender.AutoSize = True
        Me.rdoSender.Location = New System.Drawing.Point(35, 90)
        Me.rdoSender.Name = "rdoSender"
        Me.rdoSender.Size = New System.Drawing.Size(60, 17)
        Me.rdoSender.TabIndex = 101
        Me.rdoSender.TabStop = True
        Me.rdoSender.Tag = "34997"
        Me.rdoSender.Text = "交办人"
        Me.rdoSender.UseSelectable = True
        '
        'chkPrintRead
        '
        Me.chkPrintRead.AutoSize = True
        Me.chkPrintRead.Location = New System.Drawing.Point(232, 200)
        Me.chkPrintRead.Name = "chkPrintRead"
        Me.chkPrintRead.Size = New System.Drawing.Size(108, 17)
        Me.chkPrintRead.TabIndex = 100
        Me.chkPrintRead.Tag = "34953"
        Me.chkPrintRead.Text = "允许查看时打印"
        Me.chkPrintRead.UseSelectable = True
        '
        'chkBatchDealWi
        '
        Me.chkBatchDealWi.AutoSize = True
        Me.chkBatchDealWi.Location = New System.Drawing.Point(16, 222)
        Me.chkBatchDealWi.Name = "chkBatchDealWi"
        Me.chkBatchDealWi.Size = New System.Drawing.Size(96, 17)
        Me.chkBatchDealWi.TabIndex = 99
        Me.chkBatchDealWi.Tag = "34951"
        Me.chkBatchDealWi.Text = "允许批量办理"
        Me.chkBatchDealWi.UseSelectable = True
        '
        'chkPrint
        '
        Me.chkPrint.AutoSize = True
        Me.chkPrint.Location = New System.Drawing.Point(16, 200)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.Size = New System.Drawing.Size(108, 17)
        Me.chkPrint.TabIndex = 98
        Me.chkPrint.Tag = "34952"
        Me.chkPrint.Text = "允许办理时打印"
        Me.chkPrint.UseSelectable = True
        '
        'chkOtherVisible
        '
        Me.chkOtherVisible.AutoSize = True
        Me.chkOtherVisible.BackColor = System.Drawing.Color.Transparent
        Me.chkOtherVisible.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOtherVisible.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOtherVisible.Location = New System.Drawing.Point(35, 178)
        Me.chkOtherVisible.Name = "chkOtherVisible"
        Me.chkOtherVisible.Size = New System.Drawing.Size(120, 17)
        Me.chkOtherVisible.TabIndex = 97
        Me.chkOtherVisible.Tag = "60407"
        Me.chkOtherVisible.Text = "暂存后其他人可见"
        Me.chkOtherVisible.UseSelectable = True
        '
        'chkTempSave
        '
        Me.chkTempSave.AutoSize = True
        Me.chkTempSave.BackColor = System.Drawing.Color.Transparent
        Me.chkTempSave.Checked = True
        Me.chkTempSave.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTempSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTempSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTempSave.Location = New System.Drawing.Point(16, 156)
        Me.chkTempSave.Name = "chkTempSave"
        Me.chkTempSave.Size = New System.Drawing.Size(72, 17)
        Me.chkTempSave.TabIndex = 97
        Me.chkTempSave.Tag = "60408"
        Me.chkTempSave.Text = "允许暂存"
        Me.chkTempSave.UseSelectable = True
        '
        'chkBackData
        '
        Me.chkBackData.AutoSize = True
        Me.chkBackData.BackColor = System.Drawing.Color.Transparent
        Me.chkBackData.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBackData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBackData.Location = New System.Drawing.Point(16, 46)
        Me.chkBackData.Name = "chkBackData"
        Me.chkBackData.Size = New System.Drawing.Size(144, 17)
        Me.chkBackData.TabIndex = 96
        Me.chkBackData.Tag = "34974"
        Me.chkBackData.Text = "撤回时回到上一步快照"
        Me.chkBackData.UseSelectable = True
        '
        'chkSendBack
        '
        Me.chkSendBack.AutoSize = True
        Me.chkSendBack.BackColor = System.Drawing.Color.Transparent
        Me.chkSendBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSendBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSendBack.Location = New System.Drawing.Point(16, 67)
        Me.chkSendBack.Name = "chkSendBack"
        Me.chkSendBack.Size = New System.Drawing.Size(60, 17)
        Me.chkSendBack.TabIndex = 94
        Me.chkSendBack.Tag = "35014"
        Me.chkSendBack.Text = "可退给"
        Me.chkSendBack.UseSelectable = True
        '
        'chkReadOnly
        '
        Me.chkReadOnly.AutoSize = True
        Me.chkReadOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkReadOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkReadOnly.Location = New System.Drawing.Point(16, 25)
        Me.chkReadOnly.Name = "chkReadOnly"
        Me.chkReadOnly.Size = New System.Drawing.Size(252, 17)
        Me.chkReadOnly.TabIndex = 92
        Me.chkReadOnly.Tag = "35013"
        Me.chkReadOnly.Text = "只读任务，待办事宜只需要看，不需要提交"
        Me.chkReadOnly.UseSelectable = True
        '
        'chkCommitByData
        '
        Me.chkCommitByData.AutoSize = True
        Me.chkCommitByData.BackColor = System.Drawing.Color.Transparent
        Me.chkCommitByData.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCommitByData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkCommitByData.Location = New System.Drawing.Point(16, 135)
        Me.chkCommitByData.Name = "chkCommitByData"
        Me.chkCommitByData.Size = New System.Drawing.Size(156, 17)
        Me.chkCommitByData.TabIndex = 91
        Me.chkCommitByData.Tag = "34984"
        Me.chkCommitByData.Text = "可由回写公式提交本任务"
        Me.chkCommitByData.UseSelectable = True
        '
        'chkSaveRetData
        '
        Me.chkSaveRetData.AutoSize = True
        Me.chkSaveRetData.BackColor = System.Drawing.Color.Transparent
        Me.chkSaveRetData.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSaveRetData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSaveRetData.Location = New System.Drawing.Point(35, 112)
        Me.chkSaveRetData.Name = "chkSaveRetData"
        Me.chkSaveRetData.Size = New System.Drawing.Size(72, 17)
        Me.chkSaveRetData.TabIndex = 90
        Me.chkSaveRetData.Tag = "34983"
        Me.chkSaveRetData.Text = "保留数据"
        Me.chkSaveRetData.UseSelectable = True
        '
        'P1
        '
        Me.P1.BackColor = System.Drawing.SystemColors.Window
        Me.P1.Controls.Add(Me.chkExceptCom)
        Me.P1.Controls.Add(Me.FrmAuths)
        Me.P1.Controls.Add(Me.Frame4)
        Me.P1.Controls.Add(Me.Label2)
        Me.P1.Controls.Add(Me.cboAuthType)
        Me.P1.Location = New System.Drawing.Point(4, 22)
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(593, 420)
        Me.P1.TabIndex = 1
        Me.P1.Tag = "R35002"
        Me.P1.Text = "执行权限"
        '
        'chkExceptCom
        '
        Me.chkExceptCom.BackColor = System.Drawing.Color.Transparent
        Me.chkExceptCom.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkExceptCom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkExceptCom.Location = New System.Drawing.Point(368, 22)
        Me.chkExceptCom.Name = "chkExceptCom"
        Me.chkExceptCom.Size = New System.Drawing.Size(117, 19)
        Me.chkExceptCom.TabIndex = 8
        Me.chkExceptCom.Tag = "35034"
        Me.chkExceptCom.Text = "交办人除外"
        Me.chkExceptCom.UseSelectable = True
        '
        'FrmAuths
        '
        Me.FrmAuths.BackColor = System.Drawing.Color.Transparent
        Me.FrmAuths.Controls.Add(Me.btnSelectUser)
        Me.FrmAuths.Controls.Add(Me.txtUserName)
        Me.FrmAuths.Controls.Add(Me._chkAuthType_3)
        Me.FrmAuths.Controls.Add(Me.cmdFlds)
        Me.FrmAuths.Controls.Add(Me.txtRoleNames)
        Me.FrmAuths.Controls.Add(Me._chkRelation_0)
        Me.FrmAuths.Controls.Add(Me._chkRelation_1)
        Me.FrmAuths.Controls.Add(Me._chkRelation_2)
        Me.FrmAuths.Controls.Add(Me._chkRelation_3)
        Me.FrmAuths.Controls.Add(Me.Picture2)
        Me.FrmAuths.Controls.Add(Me.Picture1)
        Me.FrmAuths.Controls.Add(Me.cboActorType)
        Me.FrmAuths.Controls.Add(Me._chkAuthType_2)
        Me.FrmAuths.Controls.Add(Me._chkAuthType_1)
        Me.FrmAuths.Controls.Add(Me._chkAuthType_0)
        Me.FrmAuths.Controls.Add(Me.cmdSelectJob)
        Me.FrmAuths.Controls.Add(Me.CboMean)
        Me.FrmAuths.Controls.Add(Me.Label7)
        Me.FrmAuths.Controls.Add(Me.cboFlds)
        Me.FrmAuths.Controls.Add(Me.Label5)
        Me.FrmAuths.Controls.Add(Me.txtFlds)
        Me.FrmAuths.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.FrmAuths.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FrmAuths.Location = New System.Drawing.Point(8, 55)
        Me.FrmAuths.Name = "FrmAuths"
        Me.FrmAuths.Size = New System.Drawing.Size(354, 344)
        Me.FrmAuths.TabIndex = 43
        Me.FrmAuths.TabStop = False
        Me.FrmAuths.Tag = "35017"
        Me.FrmAuths.Text = "指定范围"
        '
        'btnSelectUser
        '
        Me.btnSelectUser.Enabled = False
        Me.btnSelectUser.Location = New System.Drawing.Point(275, 309)
        Me.btnSelectUser.Name = "btnSelectUser"
        Me.btnSelectUser.Size = New System.Drawing.Size(61, 25)
        Me.btnSelectUser.TabIndex = 60
        Me.btnSelectUser.Tag = "35021"
        Me.btnSelectUser.Text = "选择..."
        Me.btnSelectUser.UseSelectable = True
        '
        'txtUserName
        '
        '
        '
        '
        Me.txtUserName.CustomButton.Image = Nothing
        Me.txtUserName.CustomButton.Location = New System.Drawing.Point(142, 1)
        Me.txtUserName.CustomButton.Name = ""
        Me.txtUserName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtUserName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtUserName.CustomButton.TabIndex = 1
        Me.txtUserName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtUserName.CustomButton.UseSelectable = True
        Me.txtUserName.CustomButton.Visible = False
        Me.txtUserName.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtUserName.Lines = New String(-1) {}
        Me.txtUserName.Location = New System.Drawing.Point(103, 309)
        Me.txtUserName.MaxLength = 32767
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtUserName.ReadOnly = True
        Me.txtUserName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtUserName.SelectedText = ""
        Me.txtUserName.SelectionLength = 0
        Me.txtUserName.SelectionStart = 0
        Me.txtUserName.ShortcutsEnabled = True
        Me.txtUserName.Size = New System.Drawing.Size(166, 25)
        Me.txtUserName.TabIndex = 59
        Me.txtUserName.UseSelectable = True
        Me.txtUserName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtUserName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        '_chkAuthType_3
        '
        Me._chkAuthType_3.AutoSize = True
        Me._chkAuthType_3.Location = New System.Drawing.Point(12, 313)
        Me._chkAuthType_3.Name = "_chkAuthType_3"
        Me._chkAuthType_3.Size = New System.Drawing.Size(72, 17)
        Me._chkAuthType_3.TabIndex = 58
        Me._chkAuthType_3.Tag = "R26200"
        Me._chkAuthType_3.Text = "选择用户"
        Me._chkAuthType_3.UseSelectable = True
        '
        'cmdFlds
        '
        Me.cmdFlds.Location = New System.Drawing.Point(275, 239)
        Me.cmdFlds.Name = "cmdFlds"
        Me.cmdFlds.Size = New System.Drawing.Size(61, 25)
        Me.cmdFlds.TabIndex = 56
        Me.cmdFlds.Tag = "35021"
        Me.cmdFlds.Text = "选择..."
        Me.cmdFlds.UseSelectable = True
        '
        'txtRoleNames
        '
        Me.txtRoleNames.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtRoleNames.CustomButton.Image = Nothing
        Me.txtRoleNames.CustomButton.Location = New System.Drawing.Point(250, 2)
        Me.txtRoleNames.CustomButton.Name = ""
        Me.txtRoleNames.CustomButton.Size = New System.Drawing.Size(55, 55)
        Me.txtRoleNames.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtRoleNames.CustomButton.TabIndex = 1
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub

End Class
End Namespace
