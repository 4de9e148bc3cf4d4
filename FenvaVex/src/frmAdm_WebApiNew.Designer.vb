Namespace FenvaVex
Partial Class frmAdm_WebApiNew
    Inherits BaseDialogForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tab = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnAddPara = New MetroFramework.Controls.MetroButton()
        Me.chkOtherCanUpd = New MetroFramework.Controls.MetroCheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.MetroLabel5 = New MetroFramework.Controls.MetroLabel()
        Me.cboMethod = New Ocx11.MyNoEditCbo()
        Me.btnSelectClass = New MetroFramework.Controls.MetroButton()
        Me.txtStdClass = New MetroFramework.Controls.MetroTextBox()
        Me.txtName = New MetroFramework.Controls.MetroTextBox()
        Me.txtApiUrl = New MetroFramework.Controls.MetroTextBox()
        Me.MetroLabel3 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel4 = New MetroFramework.Controls.MetroLabel()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.tabReq = New System.Windows.Forms.TabControl()
        Me.tpgReqParam = New System.Windows.Forms.TabPage()
        Me.btnAddRowParam = New System.Windows.Forms.Button()
        Me.btnDelRowParam = New System.Windows.Forms.Button()
        Me.btnParseRequest = New MetroFramework.Controls.MetroButton()
        Me.SearchBoxReq = New Ocx11.SearchBoxControl()
        Me.grdRequest = New Ocx11.MyGrid()
        Me.tpgReqQuery = New System.Windows.Forms.TabPage()
        Me.btnAddRowQuery = New System.Windows.Forms.Button()
        Me.btnDelRowQuery = New System.Windows.Forms.Button()
        Me.grdRequestQuery = New Ocx11.MyGrid()
        Me.MetroLabel7 = New MetroFramework.Controls.MetroLabel()
        Me.tpgReqHeaders = New System.Windows.Forms.TabPage()
        Me.btnAddRowHeaders = New System.Windows.Forms.Button()
        Me.btnDelRowHeaders = New System.Windows.Forms.Button()
        Me.grdRequestHeaders = New Ocx11.MyGrid()
        Me.MetroLabel13 = New MetroFramework.Controls.MetroLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.MetroLabel6 = New MetroFramework.Controls.MetroLabel()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.tabRes = New System.Windows.Forms.TabControl()
        Me.tpgResJson = New System.Windows.Forms.TabPage()
        Me.rtxResponse = New System.Windows.Forms.RichTextBox()
        Me.btnParseResponse = New MetroFramework.Controls.MetroButton()
        Me.MetroLabel11 = New MetroFramework.Controls.MetroLabel()
        Me.tpgResParam = New System.Windows.Forms.TabPage()
        Me.cboRespTabName = New Ocx11.MyNoEditCbo()
        Me.btnAddRowParamResp = New System.Windows.Forms.Button()
        Me.btnDelRowParamResp = New System.Windows.Forms.Button()
        Me.SearchBoxResp = New Ocx11.SearchBoxControl()
        Me.chkDataSource = New MetroFramework.Controls.MetroCheckBox()
        Me.grdResponse = New Ocx11.MyGrid()
        Me.MetroLabel12 = New MetroFramework.Controls.MetroLabel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.MetroLabel10 = New MetroFramework.Controls.MetroLabel()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.rtxDef = New System.Windows.Forms.RichTextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.MetroLabel14 = New MetroFramework.Controls.MetroLabel()
        Me.wizardBar = New Ocx11.MyWizardBar()
        Me.tab.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.tabReq.SuspendLayout()
        Me.tpgReqParam.SuspendLayout()
        CType(Me.grdRequest, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgReqQuery.SuspendLayout()
        CType(Me.grdRequestQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgReqHeaders.SuspendLayout()
        CType(Me.grdRequestHeaders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tabRes.SuspendLayout()
        Me.tpgResJson.SuspendLayout()
        Me.tpgResParam.SuspendLayout()
        CType(Me.grdResponse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'tab
        '
        Me.tab.Controls.Add(Me.TabPage1)
        Me.tab.Controls.Add(Me.TabPage2)
        Me.tab.Controls.Add(Me.TabPage3)
        Me.tab.Controls.Add(Me.TabPage4)
        Me.tab.Location = New System.Drawing.Point(23, 42)
        Me.tab.Name = "tab"
        Me.tab.SelectedIndex = 0
        Me.tab.Size = New System.Drawing.Size(716, 424)
        Me.tab.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.btnAddPara)
        Me.TabPage1.Controls.Add(Me.chkOtherCanUpd)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.cboMethod)
        Me.TabPage1.Controls.Add(Me.btnSelectClass)
        Me.TabPage1.Controls.Add(Me.txtStdClass)
        Me.TabPage1.Controls.Add(Me.txtName)
        Me.TabPage1.Controls.Add(Me.txtApiUrl)
        Me.TabPage1.Controls.Add(Me.MetroLabel3)
        Me.TabPage1.Controls.Add(Me.MetroLabel2)
        Me.TabPage1.Controls.Add(Me.MetroLabel1)
        Me.TabPage1.Controls.Add(Me.MetroLabel4)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(708, 398)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "85652"
        Me.TabPage1.Text = "基本信息"
        '
        'btnAddPara
        '
        Me.btnAddPara.Location = New System.Drawing.Point(607, 99)
        Me.btnAddPara.Name = "btnAddPara"
        Me.btnAddPara.Size = New System.Drawing.Size(75, 25)
        Me.btnAddPara.TabIndex = 28
        Me.btnAddPara.Tag = "29458"
        Me.btnAddPara.Text = "插入变量"
        Me.btnAddPara.UseSelectable = True
        '
        'chkOtherCanUpd
        '
        Me.chkOtherCanUpd.BackColor = System.Drawing.Color.Transparent
        Me.chkOtherCanUpd.Checked = True
        Me.chkOtherCanUpd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOtherCanUpd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOtherCanUpd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOtherCanUpd.Location = New System.Drawing.Point(101, 285)
        Me.chkOtherCanUpd.Name = "chkOtherCanUpd"
        Me.chkOtherCanUpd.Size = New System.Drawing.Size(205, 18)
        Me.chkOtherCanUpd.TabIndex = 27
        Me.chkOtherCanUpd.Tag = "24012"
        Me.chkOtherCanUpd.Text = "允许其它设计者修改 24012"
        Me.chkOtherCanUpd.UseSelectable = True
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.MetroLabel5)
        Me.Panel1.Location = New System.Drawing.Point(-1, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(710, 67)
        Me.Panel1.TabIndex = 26
        '
        'MetroLabel5
        '
        Me.MetroLabel5.Location = New System.Drawing.Point(16, 14)
        Me.MetroLabel5.Name = "MetroLabel5"
        Me.MetroLabel5.Size = New System.Drawing.Size(629, 40)
        Me.MetroLabel5.TabIndex = 2
        Me.MetroLabel5.Tag = "85651"
        Me.MetroLabel5.Text = "WebApi描述第三方系统的开放接口，通过调用该接口，可实现Excel服务器系统与第三方系统的联动"
        Me.MetroLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MetroLabel5.WrapToLine = True
        '
        'cboMethod
        '
        Me.cboMethod.DisplayMember = "text"
        Me.cboMethod.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboMethod.FormattingEnabled = True
        Me.cboMethod.ItemData = Nothing
        Me.cboMethod.ItemHeight = 22
        Me.cboMethod.Items.AddRange(New Object() {"POST", "GET", "HEAD", "PUT", "DELETE", "OPTIONS", "TRACE", "CONNECT"})
        Me.cboMethod.Location = New System.Drawing.Point(101, 158)
        Me.cboMethod.Name = "cboMethod"
        Me.cboMethod.Size = New System.Drawing.Size(316, 28)
        Me.cboMethod.TabIndex = 25
        Me.cboMethod.UseSelectable = True
        Me.cboMethod.ValueMember = "item"
        '
        'btnSelectClass
        '
        Me.btnSelectClass.Location = New System.Drawing.Point(423, 242)
        Me.btnSelectClass.Name = "btnSelectClass"
        Me.btnSelectClass.Size = New System.Drawing.Size(46, 25)
        Me.btnSelectClass.TabIndex = 24
        Me.btnSelectClass.Text = "..."
        Me.btnSelectClass.UseSelectable = True
        '
        'txtStdClass
        '
        '
        '
        '
        Me.txtStdClass.CustomButton.Image = Nothing
        Me.txtStdClass.CustomButton.Location = New System.Drawing.Point(292, 1)
        Me.txtStdClass.CustomButton.Name = ""
        Me.txtStdClass.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtStdClass.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtStdClass.CustomButton.TabIndex = 1
        Me.txtStdClass.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtStdClass.CustomButton.UseSelectable = True
        Me.txtStdClass.CustomButton.Visible = False
        Me.txtStdClass.Lines = New String(-1) {}
        Me.txtStdClass.Location = New System.Drawing.Point(101, 242)
        Me.txtStdClass.MaxLength = 32767
        Me.txtStdClass.Name = "txtStdClass"
        Me.txtStdClass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtStdClass.ReadOnly = True
        Me.txtStdClass.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtStdClass.SelectedText = ""
        Me.txtStdClass.SelectionLength = 0
        Me.txtStdClass.SelectionStart = 0
        Me.txtStdClass.ShortcutsEnabled = True
        Me.txtStdClass.Size = New System.Drawing.Size(316, 25)
        Me.txtStdClass.TabIndex = 23
        Me.txtStdClass.UseSelectable = True
        Me.txtStdClass.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtStdClass.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtStdClass.WordWrap = True
        '
        'txtName
        '
        '
        '
        '
        Me.txtName.CustomButton.Image = Nothing
        Me.txtName.CustomButton.Location = New System.Drawing.Point(292, 1)
        Me.txtName.CustomButton.Name = ""
        Me.txtName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtName.CustomButton.TabIndex = 1
        Me.txtName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtName.CustomButton.UseSelectable = True
        Me.txtName.CustomButton.Visible = False
        Me.txtName.Lines = New String(-1) {}
        Me.txtName.Location = New System.Drawing.Point(101, 201)
        Me.txtName.MaxLength = 32767
        Me.txtName.Name = "txtName"
        Me.txtName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtName.SelectedText = ""
        Me.txtName.SelectionLength = 0
        Me.txtName.SelectionStart = 0
        Me.txtName.ShortcutsEnabled = True
        Me.txtName.Size = New System.Drawing.Size(316, 25)
        Me.txtName.TabIndex = 2
        Me.txtName.UseSelectable = True
        Me.txtName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtName.WordWrap = True
        '
        'txtApiUrl
        '
        '
        '
        '
        Me.txtApiUrl.CustomButton.Image = Nothing
        Me.txtApiUrl.CustomButton.Location = New System.Drawing.Point(476, 1)
        Me.txtApiUrl.CustomButton.Name = ""
        Me.txtApiUrl.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtApiUrl.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtApiUrl.CustomButton.TabIndex = 1
        Me.txtApiUrl.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtApiUrl.CustomButton.UseSelectable = True
        Me.txtApiUrl.CustomButton.Visible = False
        Me.txtApiUrl.Lines = New String(-1) {}
        Me.txtApiUrl.Location = New System.Drawing.Point(101, 99)
        Me.txtApiUrl.MaxLength = 32767
        Me.txtApiUrl.Name = "txtApiUrl"
        Me.txtApiUrl.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtApiUrl.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtApiUrl.SelectedText = ""
        Me.txtApiUrl.SelectionLength = 0
        Me.txtApiUrl.SelectionStart = 0
        Me.txtApiUrl.ShortcutsEnabled = True
        Me.txtApiUrl.Size = New System.Drawing.Size(500, 25)
        Me.txtApiUrl.TabIndex = 2
        Me.txtApiUrl.UseSelectable = True
        Me.txtApiUrl.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtApiUrl.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtApiUrl.WordWrap = True
        '
        'MetroLabel3
        '
        Me.MetroLabel3.Location = New System.Drawing.Point(6, 244)
        Me.MetroLabel3.Name = "MetroLabel3"
        Me.MetroLabel3.Size = New System.Drawing.Size(89, 20)
        Me.MetroLabel3.TabIndex = 1
        Me.MetroLabel3.Tag = "85657"
        Me.MetroLabel3.Text = "分类"
        Me.MetroLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MetroLabel2
        '
        Me.MetroLabel2.Location = New System.Drawing.Point(6, 202)
        Me.MetroLabel2.Name = "MetroLabel2"
        Me.MetroLabel2.Size = New System.Drawing.Size(89, 20)
        Me.MetroLabel2.TabIndex = 1
        Me.MetroLabel2.Tag = "85614"
        Me.MetroLabel2.Text = "名称"
        Me.MetroLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MetroLabel1
        '
        Me.MetroLabel1.Location = New System.Drawing.Point(6, 162)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(89, 20)
        Me.MetroLabel1.TabIndex = 1
        Me.MetroLabel1.Tag = "85655"
        Me.MetroLabel1.Text = "调用方法"
        Me.MetroLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MetroLabel4
        '
        Me.MetroLabel4.AutoSize = True
        Me.MetroLabel4.Location = New System.Drawing.Point(101, 127)
        Me.MetroLabel4.Name = "MetroLabel4"
        Me.MetroLabel4.Size = New System.Drawing.Size(195, 20)
        Me.MetroLabel4.TabIndex = 1
        Me.MetroLabel4.Tag = "85654"
        Me.MetroLabel4.Text = "是一个url，由第三方系统提供"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(6, 101)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Tag = "85653"
        Me.Label2.Text = "接口地址"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.tabReq)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(708, 398)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "85658"
        Me.TabPage2.Text = "请求参数"
        '
        'tabReq
        '
        Me.tabReq.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabReq.Controls.Add(Me.tpgReqParam)
        Me.tabReq.Controls.Add(Me.tpgReqQuery)
        Me.tabReq.Controls.Add(Me.tpgReqHeaders)
        Me.tabReq.Location = New System.Drawing.Point(6, 73)
        Me.tabReq.Name = "tabReq"
        Me.tabReq.SelectedIndex = 0
        Me.tabReq.Size = New System.Drawing.Size(696, 319)
        Me.tabReq.TabIndex = 31
        '
        'tpgReqParam
        '
        Me.tpgReqParam.Controls.Add(Me.btnAddRowParam)
        Me.tpgReqParam.Controls.Add(Me.btnDelRowParam)
        Me.tpgReqParam.Controls.Add(Me.btnParseRequest)
        Me.tpgReqParam.Controls.Add(Me.SearchBoxReq)
        Me.tpgReqParam.Controls.Add(Me.grdRequest)
        Me.tpgReqParam.Location = New System.Drawing.Point(4, 22)
        Me.tpgReqParam.Name = "tpgReqParam"
        Me.tpgReqParam.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgReqParam.Size = New System.Drawing.Size(688, 293)
        Me.tpgReqParam.TabIndex = 1
        Me.tpgReqParam.Tag = "85685"
        Me.tpgReqParam.Text = "Body参数"
        Me.tpgReqParam.UseVisualStyleBackColor = True
        '
        'btnAddRowParam
        '
        Me.btnAddRowParam.Location = New System.Drawing.Point(229, 8)
        Me.btnAddRowParam.Name = "btnAddRowParam"
        Me.btnAddRowParam.Size = New System.Drawing.Size(22, 22)
        Me.btnAddRowParam.TabIndex = 39
        Me.btnAddRowParam.Text = "+"
        Me.btnAddRowParam.UseVisualStyleBackColor = True
        '
        'btnDelRowParam
        '
        Me.btnDelRowParam.Location = New System.Drawing.Point(253, 8)
        Me.btnDelRowParam.Name = "btnDelRowParam"
        Me.btnDelRowParam.Size = New System.Drawing.Size(22, 22)
        Me.btnDelRowParam.TabIndex = 38
        Me.btnDelRowParam.Text = "-"
        Me.btnDelRowParam.UseVisualStyleBackColor = True
        '
        'btnParseRequest
        '
        Me.btnParseRequest.BackColor = System.Drawing.SystemColors.Control
        Me.btnParseRequest.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnParseRequest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnParseRequest.Location = New System.Drawing.Point(6, 6)
        Me.btnParseRequest.Name = "btnParseRequest"
        Me.btnParseRequest.Size = New System.Drawing.Size(217, 25)
        Me.btnParseRequest.TabIndex = 35
        Me.btnParseRequest.Tag = "85683"
        Me.btnParseRequest.Text = "根据接口文档自动识别..."
        Me.btnParseRequest.UseSelectable = True
        '
        'SearchBoxReq
        '
        Me.SearchBoxReq.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchBoxReq.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.SearchBoxReq.BackColor = System.Drawing.SystemColors.Control
        Me.SearchBoxReq.CanCollopse = False
        Me.SearchBoxReq.CanUpDownWhenNoResult = False
        Me.SearchBoxReq.CircularSearch = True
        Me.SearchBoxReq.Collopsed = False
        Me.SearchBoxReq.Cursor = System.Windows.Forms.Cursors.Default
        Me.SearchBoxReq.Grid = Nothing
        Me.SearchBoxReq.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SearchBoxReq.Location = New System.Drawing.Point(337, 8)
        Me.SearchBoxReq.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchBoxReq.Name = "SearchBoxReq"
        Me.SearchBoxReq.SearchTxtContent = ""
        Me.SearchBoxReq.SelectedIndex = 1
        Me.SearchBoxReq.Size = New System.Drawing.Size(345, 23)
        Me.SearchBoxReq.TabIndex = 34
        '
        'grdRequest
        '
        Me.grdRequest.AllowUserToAddRows = False
        Me.grdRequest.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdRequest.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdRequest.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRequest.AutoSort = True
        Me.grdRequest.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdRequest.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdRequest.CanPaste2Popup = False
        Me.grdRequest.ChkMultiSelect = False
        Me.grdRequest.ClickCellToChecked = True
        Me.grdRequest.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRequest.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdRequest.ColumnHeadersHeight = 30
        Me.grdRequest.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdRequest.CtrlShiftSelectMode = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRequest.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdRequest.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdRequest.GridColor = System.Drawing.SystemColors.Control
        Me.grdRequest.ImageValue = Nothing
        Me.grdRequest.Location = New System.Drawing.Point(6, 37)
        Me.grdRequest.MultiSelect = False
        Me.grdRequest.MultiSelectChecked = False
        Me.grdRequest.Name = "grdRequest"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRequest.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdRequest.RowHeadersWidth = 30
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        Me.grdRequest.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdRequest.RowTemplate.Height = 23
        Me.grdRequest.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRequest.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRequest.Size = New System.Drawing.Size(676, 250)
        Me.grdRequest.TabIndex = 31
        Me.grdRequest.Value = Nothing
        Me.grdRequest.ValueIsIcon = False
        '
        'tpgReqQuery
        '
        Me.tpgReqQuery.Controls.Add(Me.btnAddRowQuery)
        Me.tpgReqQuery.Controls.Add(Me.btnDelRowQuery)
        Me.tpgReqQuery.Controls.Add(Me.grdRequestQuery)
        Me.tpgReqQuery.Controls.Add(Me.MetroLabel7)
        Me.tpgReqQuery.Location = New System.Drawing.Point(4, 22)
        Me.tpgReqQuery.Name = "tpgReqQuery"
        Me.tpgReqQuery.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgReqQuery.Size = New System.Drawing.Size(688, 293)
        Me.tpgReqQuery.TabIndex = 3
        Me.tpgReqQuery.Tag = "85684"
        Me.tpgReqQuery.Text = "Query参数"
        Me.tpgReqQuery.UseVisualStyleBackColor = True
        '
        'btnAddRowQuery
        '
        Me.btnAddRowQuery.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddRowQuery.Location = New System.Drawing.Point(636, 12)
        Me.btnAddRowQuery.Name = "btnAddRowQuery"
        Me.btnAddRowQuery.Size = New System.Drawing.Size(22, 22)
        Me.btnAddRowQuery.TabIndex = 41
        Me.btnAddRowQuery.Text = "+"
        Me.btnAddRowQuery.UseVisualStyleBackColor = True
        '
        'btnDelRowQuery
        '
        Me.btnDelRowQuery.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelRowQuery.Location = New System.Drawing.Point(660, 12)
        Me.btnDelRowQuery.Name = "btnDelRowQuery"
        Me.btnDelRowQuery.Size = New System.Drawing.Size(22, 22)
        Me.btnDelRowQuery.TabIndex = 40
        Me.btnDelRowQuery.Text = "-"
        Me.btnDelRowQuery.UseVisualStyleBackColor = True
        '
        'grdRequestQuery
        '
        Me.grdRequestQuery.AllowUserToAddRows = False
        Me.grdRequestQuery.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdRequestQuery.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdRequestQuery.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRequestQuery.AutoSort = True
        Me.grdRequestQuery.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdRequestQuery.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdRequestQuery.CanPaste2Popup = False
        Me.grdRequestQuery.ChkMultiSelect = False
        Me.grdRequestQuery.ClickCellToChecked = True
        Me.grdRequestQuery.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRequestQuery.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdRequestQuery.ColumnHeadersHeight = 30
        Me.grdRequestQuery.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdRequestQuery.CtrlShiftSelectMode = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRequestQuery.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdRequestQuery.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdRequestQuery.GridColor = System.Drawing.SystemColors.Control
        Me.grdRequestQuery.ImageValue = Nothing
        Me.grdRequestQuery.Location = New System.Drawing.Point(6, 40)
        Me.grdRequestQuery.MultiSelect = False
        Me.grdRequestQuery.MultiSelectChecked = False
        Me.grdRequestQuery.Name = "grdRequestQuery"
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRequestQuery.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdRequestQuery.RowHeadersWidth = 30
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        Me.grdRequestQuery.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grdRequestQuery.RowTemplate.Height = 23
        Me.grdRequestQuery.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRequestQuery.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRequestQuery.Size = New System.Drawing.Size(676, 247)
        Me.grdRequestQuery.TabIndex = 39
        Me.grdRequestQuery.Value = Nothing
        Me.grdRequestQuery.ValueIsIcon = False
        '
        'MetroLabel7
        '
        Me.MetroLabel7.Location = New System.Drawing.Point(6, 3)
        Me.MetroLabel7.Name = "MetroLabel7"
        Me.MetroLabel7.Size = New System.Drawing.Size(624, 40)
        Me.MetroLabel7.TabIndex = 38
        Me.MetroLabel7.Tag = "85686"
        Me.MetroLabel7.Text = "点击右侧【+】或【-】增减Query参数，别忘了选择参数类型"
        Me.MetroLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MetroLabel7.WrapToLine = True
        '
        'tpgReqHeaders
        '
        Me.tpgReqHeaders.Controls.Add(Me.btnAddRowHeaders)
        Me.tpgReqHeaders.Controls.Add(Me.btnDelRowHeaders)
        Me.tpgReqHeaders.Controls.Add(Me.grdRequestHeaders)
        Me.tpgReqHeaders.Controls.Add(Me.MetroLabel13)
        Me.tpgReqHeaders.Location = New System.Drawing.Point(4, 22)
        Me.tpgReqHeaders.Name = "tpgReqHeaders"
        Me.tpgReqHeaders.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgReqHeaders.Size = New System.Drawing.Size(688, 293)
        Me.tpgReqHeaders.TabIndex = 2
        Me.tpgReqHeaders.Tag = ""
        Me.tpgReqHeaders.Text = "Headers"
        Me.tpgReqHeaders.UseVisualStyleBackColor = True
        '
        'btnAddRowHeaders
        '
        Me.btnAddRowHeaders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddRowHeaders.Location = New System.Drawing.Point(636, 12)
        Me.btnAddRowHeaders.Name = "btnAddRowHeaders"
        Me.btnAddRowHeaders.Size = New System.Drawing.Size(22, 22)
        Me.btnAddRowHeaders.TabIndex = 37
        Me.btnAddRowHeaders.Text = "+"
        Me.btnAddRowHeaders.UseVisualStyleBackColor = True
        '
        'btnDelRowHeaders
        '
        Me.btnDelRowHeaders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelRowHeaders.Location = New System.Drawing.Point(660, 12)
        Me.btnDelRowHeaders.Name = "btnDelRowHeaders"
        Me.btnDelRowHeaders.Size = New System.Drawing.Size(22, 22)
        Me.btnDelRowHeaders.TabIndex = 36
        Me.btnDelRowHeaders.Text = "-"
        Me.btnDelRowHeaders.UseVisualStyleBackColor = True
        '
        'grdRequestHeaders
        '
        Me.grdRequestHeaders.AllowUserToAddRows = False
        Me.grdRequestHeaders.AllowUserToDeleteRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdRequestHeaders.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.grdRequestHeaders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRequestHeaders.AutoSort = True
        Me.grdRequestHeaders.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdRequestHeaders.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdRequestHeaders.CanPaste2Popup = False
        Me.grdRequestHeaders.ChkMultiSelect = False
        Me.grdRequestHeaders.ClickCellToChecked = True
        Me.grdRequestHeaders.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRequestHeaders.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grdRequestHeaders.ColumnHeadersHeight = 30
        Me.grdRequestHeaders.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdRequestHeaders.CtrlShiftSelectMode = False
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRequestHeaders.DefaultCellStyle = DataGridViewCellStyle13
        Me.grdRequestHeaders.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdRequestHeaders.GridColor = System.Drawing.SystemColors.Control
        Me.grdRequestHeaders.ImageValue = Nothing
        Me.grdRequestHeaders.Location = New System.Drawing.Point(6, 40)
        Me.grdRequestHeaders.MultiSelect = False
        Me.grdRequestHeaders.MultiSelectChecked = False
        Me.grdRequestHeaders.Name = "grdRequestHeaders"
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRequestHeaders.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grdRequestHeaders.RowHeadersWidth = 30
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        Me.grdRequestHeaders.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.grdRequestHeaders.RowTemplate.Height = 23
        Me.grdRequestHeaders.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRequestHeaders.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRequestHeaders.Size = New System.Drawing.Size(676, 247)
        Me.grdRequestHeaders.TabIndex = 35
        Me.grdRequestHeaders.Value = Nothing
        Me.grdRequestHeaders.ValueIsIcon = False
        '
        'MetroLabel13
        '
        Me.MetroLabel13.Location = New System.Drawing.Point(6, 3)
        Me.MetroLabel13.Name = "MetroLabel13"
        Me.MetroLabel13.Size = New System.Drawing.Size(624, 40)
        Me.MetroLabel13.TabIndex = 34
        Me.MetroLabel13.Tag = "85687"
        Me.MetroLabel13.Text = "点击右侧【+】或【-】增减Headers，别忘了选择参数类型"
        Me.MetroLabel13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MetroLabel13.WrapToLine = True
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.SystemColors.Window
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.MetroLabel6)
        Me.Panel2.Location = New System.Drawing.Point(-1, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(710, 67)
        Me.Panel2.TabIndex = 27
        '
        'MetroLabel6
        '
        Me.MetroLabel6.AutoSize = True
        Me.MetroLabel6.Location = New System.Drawing.Point(14, 22)
        Me.MetroLabel6.Name = "MetroLabel6"
        Me.MetroLabel6.Size = New System.Drawing.Size(247, 20)
        Me.MetroLabel6.TabIndex = 2
        Me.MetroLabel6.Tag = "85659"
        Me.MetroLabel6.Text = "设置需要传递给第三方接口的请求参数"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.tabRes)
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(708, 398)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "85666"
        Me.TabPage3.Text = "返回参数"
        '
        'tabRes
        '
        Me.tabRes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabRes.Controls.Add(Me.tpgResJson)
        Me.tabRes.Controls.Add(Me.tpgResParam)
        Me.tabRes.Location = New System.Drawing.Point(6, 73)
        Me.tabRes.Name = "tabRes"
        Me.tabRes.SelectedIndex = 0
        Me.tabRes.Size = New System.Drawing.Size(696, 319)
        Me.tabRes.TabIndex = 32
        '
        'tpgResJson
        '
        Me.tpgResJson.Controls.Add(Me.rtxResponse)
        Me.tpgResJson.Controls.Add(Me.btnParseResponse)
        Me.tpgResJson.Controls.Add(Me.MetroLabel11)
        Me.tpgResJson.Location = New System.Drawing.Point(4, 22)
        Me.tpgResJson.Name = "tpgResJson"
        Me.tpgResJson.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgResJson.Size = New System.Drawing.Size(688, 293)
        Me.tpgResJson.TabIndex = 0
        Me.tpgResJson.Tag = "85690"
        Me.tpgResJson.Text = "返回参数示例"
        Me.tpgResJson.UseVisualStyleBackColor = True
        '
        'rtxResponse
        '
        Me.rtxResponse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxResponse.Location = New System.Drawing.Point(6, 82)
        Me.rtxResponse.Name = "rtxResponse"
        Me.rtxResponse.Size = New System.Drawing.Size(676, 205)
        Me.rtxResponse.TabIndex = 31
        Me.rtxResponse.Text = ""
        '
        'btnParseResponse
        '
        Me.btnParseResponse.BackColor = System.Drawing.SystemColors.Control
        Me.btnParseResponse.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnParseResponse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnParseResponse.Location = New System.Drawing.Point(6, 51)
        Me.btnParseResponse.Name = "btnParseResponse"
        Me.btnParseResponse.Size = New System.Drawing.Size(75, 25)
        Me.btnParseResponse.TabIndex = 30
        Me.btnParseResponse.Tag = "85689"
        Me.btnParseResponse.Text = "自动识别"
        Me.btnParseResponse.UseSelectable = True
        '
        'MetroLabel11
        '
        Me.MetroLabel11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetroLabel11.Location = New System.Drawing.Point(6, 8)
        Me.MetroLabel11.Name = "MetroLabel11"
        Me.MetroLabel11.Size = New System.Drawing.Size(676, 40)
        Me.MetroLabel11.TabIndex = 29
        Me.MetroLabel11.Tag = "85688"
        Me.MetroLabel11.Text = "查看接口文档，如果其中包含JSON格式的返回结果示例，将其拷贝粘贴到下面区域，然后点击【自动识别】"
        Me.MetroLabel11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MetroLabel11.WrapToLine = True
        '
        'tpgResParam
        '
        Me.tpgResParam.Controls.Add(Me.cboRespTabName)
        Me.tpgResParam.Controls.Add(Me.btnAddRowParamResp)
        Me.tpgResParam.Controls.Add(Me.btnDelRowParamResp)
        Me.tpgResParam.Controls.Add(Me.SearchBoxResp)
        Me.tpgResParam.Controls.Add(Me.chkDataSource)
        Me.tpgResParam.Controls.Add(Me.grdResponse)
        Me.tpgResParam.Controls.Add(Me.MetroLabel12)
        Me.tpgResParam.Location = New System.Drawing.Point(4, 22)
        Me.tpgResParam.Name = "tpgResParam"
        Me.tpgResParam.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgResParam.Size = New System.Drawing.Size(688, 293)
        Me.tpgResParam.TabIndex = 1
        Me.tpgResParam.Tag = "85664"
        Me.tpgResParam.Text = "参数集"
        Me.tpgResParam.UseVisualStyleBackColor = True
        '
        'cboRespTabName
        '
        Me.cboRespTabName.DisplayMember = "text"
        Me.cboRespTabName.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboRespTabName.FormattingEnabled = True
        Me.cboRespTabName.ItemData = Nothing
        Me.cboRespTabName.ItemHeight = 22
        Me.cboRespTabName.Location = New System.Drawing.Point(63, 3)
        Me.cboRespTabName.Name = "cboRespTabName"
        Me.cboRespTabName.Size = New System.Drawing.Size(183, 28)
        Me.cboRespTabName.TabIndex = 42
        Me.cboRespTabName.UseSelectable = True
        Me.cboRespTabName.ValueMember = "item"
        '
        'btnAddRowParamResp
        '
        Me.btnAddRowParamResp.Location = New System.Drawing.Point(252, 6)
        Me.btnAddRowParamResp.Name = "btnAddRowParamResp"
        Me.btnAddRowParamResp.Size = New System.Drawing.Size(22, 22)
        Me.btnAddRowParamResp.TabIndex = 41
        Me.btnAddRowParamResp.Text = "+"
        Me.btnAddRowParamResp.UseVisualStyleBackColor = True
        '
        'btnDelRowParamResp
        '
        Me.btnDelRowParamResp.Location = New System.Drawing.Point(280, 6)
        Me.btnDelRowParamResp.Name = "btnDelRowParamResp"
        Me.btnDelRowParamResp.Size = New System.Drawing.Size(22, 22)
        Me.btnDelRowParamResp.TabIndex = 40
        Me.btnDelRowParamResp.Text = "-"
        Me.btnDelRowParamResp.UseVisualStyleBackColor = True
        '
        'SearchBoxResp
        '
        Me.SearchBoxResp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchBoxResp.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.SearchBoxResp.BackColor = System.Drawing.SystemColors.Control
        Me.SearchBoxResp.CanCollopse = False
        Me.SearchBoxResp.CanUpDownWhenNoResult = False
        Me.SearchBoxResp.CircularSearch = True
        Me.SearchBoxResp.Collopsed = False
        Me.SearchBoxResp.Cursor = System.Windows.Forms.Cursors.Default
        Me.SearchBoxResp.Grid = Nothing
        Me.SearchBoxResp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.SearchBoxResp.Location = New System.Drawing.Point(337, 8)
        Me.SearchBoxResp.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchBoxResp.Name = "SearchBoxResp"
        Me.SearchBoxResp.SearchTxtContent = ""
        Me.SearchBoxResp.SelectedIndex = 1
        Me.SearchBoxResp.Size = New System.Drawing.Size(345, 23)
        Me.SearchBoxResp.TabIndex = 33
        '
        'chkDataSource
        '
        Me.chkDataSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkDataSource.BackColor = System.Drawing.Color.Transparent
        Me.chkDataSource.Checked = True
        Me.chkDataSource.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDataSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDataSource.FontSize = MetroFramework.MetroCheckBoxSize.Medium
        Me.chkDataSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDataSource.Location = New System.Drawing.Point(4, 245)
        Me.chkDataSource.Name = "chkDataSource"
        Me.chkDataSource.Size = New System.Drawing.Size(678, 40)
        Me.chkDataSource.TabIndex = 32
        Me.chkDataSource.Tag = "85670"
        Me.chkDataSource.Text = "返回参数存入数据库，每个子集都会创建成一个数据表，表名为子集名"
        Me.chkDataSource.UseSelectable = True
        '
        'grdResponse
        '
        Me.grdResponse.AllowUserToAddRows = False
        Me.grdResponse.AllowUserToDeleteRows = False
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdResponse.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.grdResponse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdResponse.AutoSort = True
        Me.grdResponse.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdResponse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdResponse.CanPaste2Popup = False
        Me.grdResponse.ChkMultiSelect = False
        Me.grdResponse.ClickCellToChecked = True
        Me.grdResponse.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle17.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdResponse.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.grdResponse.ColumnHeadersHeight = 30
        Me.grdResponse.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdResponse.CtrlShiftSelectMode = False
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdResponse.DefaultCellStyle = DataGridViewCellStyle18
        Me.grdResponse.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdResponse.GridColor = System.Drawing.SystemColors.Control
        Me.grdResponse.ImageValue = Nothing
        Me.grdResponse.Location = New System.Drawing.Point(6, 37)
        Me.grdResponse.MultiSelect = False
        Me.grdResponse.MultiSelectChecked = False
        Me.grdResponse.Name = "grdResponse"
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle19.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdResponse.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.grdResponse.RowHeadersWidth = 30
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Window
        Me.grdResponse.RowsDefaultCellStyle = DataGridViewCellStyle20
        Me.grdResponse.RowTemplate.Height = 23
        Me.grdResponse.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdResponse.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdResponse.Size = New System.Drawing.Size(676, 202)
        Me.grdResponse.TabIndex = 31
        Me.grdResponse.Value = Nothing
        Me.grdResponse.ValueIsIcon = False
        '
        'MetroLabel12
        '
        Me.MetroLabel12.AutoSize = True
        Me.MetroLabel12.Location = New System.Drawing.Point(6, 6)
        Me.MetroLabel12.Name = "MetroLabel12"
        Me.MetroLabel12.Size = New System.Drawing.Size(51, 20)
        Me.MetroLabel12.TabIndex = 30
        Me.MetroLabel12.Tag = "85691"
        Me.MetroLabel12.Text = "子集："
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.SystemColors.Window
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.MetroLabel10)
        Me.Panel3.Location = New System.Drawing.Point(-1, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(710, 67)
        Me.Panel3.TabIndex = 28
        '
        'MetroLabel10
        '
        Me.MetroLabel10.AutoSize = True
        Me.MetroLabel10.Location = New System.Drawing.Point(14, 22)
        Me.MetroLabel10.Name = "MetroLabel10"
        Me.MetroLabel10.Size = New System.Drawing.Size(219, 20)
        Me.MetroLabel10.TabIndex = 2
        Me.MetroLabel10.Tag = "85667"
        Me.MetroLabel10.Text = "设置从第三方接口获得的返回参数"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.rtxDef)
        Me.TabPage4.Controls.Add(Me.Panel4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(708, 398)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Tag = "85656"
        Me.TabPage4.Text = "完整定义"
        '
        'rtxDef
        '
        Me.rtxDef.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxDef.Location = New System.Drawing.Point(6, 73)
        Me.rtxDef.Name = "rtxDef"
        Me.rtxDef.ReadOnly = True
        Me.rtxDef.Size = New System.Drawing.Size(696, 319)
        Me.rtxDef.TabIndex = 32
        Me.rtxDef.Text = ""
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel4.BackColor = System.Drawing.SystemColors.Window
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.MetroLabel14)
        Me.Panel4.Location = New System.Drawing.Point(-1, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(710, 67)
        Me.Panel4.TabIndex = 29
        '
        'MetroLabel14
        '
        Me.MetroLabel14.Location = New System.Drawing.Point(16, 14)
        Me.MetroLabel14.Name = "MetroLabel14"
        Me.MetroLabel14.Size = New System.Drawing.Size(629, 40)
        Me.MetroLabel14.TabIndex = 2
        Me.MetroLabel14.Tag = "85651"
        Me.MetroLabel14.Text = "WebApi描述第三方系统的开放接口，通过调用该接口，可实现Excel服务器系统与第三方系统的联动"
        Me.MetroLabel14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MetroLabel14.WrapToLine = True
        '
        'wizardBar
        '
        Me.wizardBar.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.wizardBar.Location = New System.Drawing.Point(1, 30)
        Me.wizardBar.Name = "wizardBar"
        Me.wizardBar.Size = New System.Drawing.Size(795, 483)
        Me.wizardBar.TabIndex = 1
        '
        'frmAdm_WebApiNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(797, 514)
        Me.Controls.Add(Me.tab)
        Me.Controls.Add(Me.wizardBar)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.Name = "frmAdm_WebApiNew"
        Me.Resizable = False
        Me.Tag = "85601"
        Me.Text = "定义WebApi"
        Me.tab.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.tabReq.ResumeLayout(False)
        Me.tpgReqParam.ResumeLayout(False)
        CType(Me.grdRequest, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgReqQuery.ResumeLayout(False)
        CType(Me.grdRequestQuery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgReqHeaders.ResumeLayout(False)
        CType(Me.grdRequestHeaders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.tabRes.ResumeLayout(False)
        Me.tpgResJson.ResumeLayout(False)
        Me.tpgResParam.ResumeLayout(False)
        Me.tpgResParam.PerformLayout()
        CType(Me.grdResponse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
