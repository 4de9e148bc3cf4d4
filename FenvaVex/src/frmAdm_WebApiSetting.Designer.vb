Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_WebApiSetting
    Inherits FenvaVex.BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.MetroLabel3 = New MetroFramework.Controls.MetroLabel()
        Me.grdWebApiObjs = New Ocx11.MyGrid()
        Me.btnAddWebApiObj = New MetroFramework.Controls.MetroButton()
        Me.btnDelWebApiObj = New MetroFramework.Controls.MetroButton()
        Me.MetroLabel5 = New MetroFramework.Controls.MetroLabel()
        Me.grdApiNames = New Ocx11.MyGrid()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.MetroLabel4 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.txtAppKey = New MetroFramework.Controls.MetroTextBox()
        Me.btnCopySecret = New MetroFramework.Controls.MetroButton()
        Me.txtAppSecret = New MetroFramework.Controls.MetroTextBox()
        Me.btnCreateKey = New MetroFramework.Controls.MetroButton()
        Me.btnCreateSecret = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.chkEnableWebApi = New MetroFramework.Controls.MetroCheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.MetroLabel6 = New MetroFramework.Controls.MetroLabel()
        Me.txtKeyName = New MetroFramework.Controls.MetroTextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdWebApiObjs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdApiNames, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.MetroLabel3)
        Me.GroupBox2.Controls.Add(Me.grdWebApiObjs)
        Me.GroupBox2.Controls.Add(Me.btnAddWebApiObj)
        Me.GroupBox2.Controls.Add(Me.btnDelWebApiObj)
        Me.GroupBox2.Location = New System.Drawing.Point(23, 447)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(633, 236)
        Me.GroupBox2.TabIndex = 52
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "61235"
        Me.GroupBox2.Text = "开放范围"
        '
        'MetroLabel3
        '
        Me.MetroLabel3.AutoSize = True
        Me.MetroLabel3.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel3.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel3.Location = New System.Drawing.Point(23, 17)
        Me.MetroLabel3.Name = "MetroLabel3"
        Me.MetroLabel3.Size = New System.Drawing.Size(345, 20)
        Me.MetroLabel3.TabIndex = 44
        Me.MetroLabel3.Tag = "61236"
        Me.MetroLabel3.Text = "允许外部系统通过开放接口对以下功能模块进行操作："
        Me.MetroLabel3.WrapToLine = True
        '
        'grdWebApiObjs
        '
        Me.grdWebApiObjs.AllowUserToAddRows = False
        Me.grdWebApiObjs.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdWebApiObjs.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdWebApiObjs.AutoSort = False
        Me.grdWebApiObjs.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdWebApiObjs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdWebApiObjs.CanPaste2Popup = False
        Me.grdWebApiObjs.ChkMultiSelect = False
        Me.grdWebApiObjs.ClickCellToChecked = True
        Me.grdWebApiObjs.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdWebApiObjs.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdWebApiObjs.ColumnHeadersHeight = 30
        Me.grdWebApiObjs.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdWebApiObjs.CtrlShiftSelectMode = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdWebApiObjs.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdWebApiObjs.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdWebApiObjs.GridColor = System.Drawing.SystemColors.Control
        Me.grdWebApiObjs.ImageValue = Nothing
        Me.grdWebApiObjs.Location = New System.Drawing.Point(23, 40)
        Me.grdWebApiObjs.MultiSelectChecked = False
        Me.grdWebApiObjs.Name = "grdWebApiObjs"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdWebApiObjs.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdWebApiObjs.RowHeadersWidth = 30
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        Me.grdWebApiObjs.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdWebApiObjs.RowTemplate.Height = 23
        Me.grdWebApiObjs.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdWebApiObjs.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdWebApiObjs.Size = New System.Drawing.Size(481, 185)
        Me.grdWebApiObjs.TabIndex = 45
        Me.grdWebApiObjs.Value = Nothing
        Me.grdWebApiObjs.ValueIsIcon = False
        '
        'btnAddWebApiObj
        '
        Me.btnAddWebApiObj.Location = New System.Drawing.Point(545, 40)
        Me.btnAddWebApiObj.Name = "btnAddWebApiObj"
        Me.btnAddWebApiObj.Size = New System.Drawing.Size(69, 27)
        Me.btnAddWebApiObj.TabIndex = 46
        Me.btnAddWebApiObj.Tag = "63424"
        Me.btnAddWebApiObj.Text = "增加"
        Me.btnAddWebApiObj.UseSelectable = True
        '
        'btnDelWebApiObj
        '
        Me.btnDelWebApiObj.Location = New System.Drawing.Point(545, 73)
        Me.btnDelWebApiObj.Name = "btnDelWebApiObj"
        Me.btnDelWebApiObj.Size = New System.Drawing.Size(69, 27)
        Me.btnDelWebApiObj.TabIndex = 47
        Me.btnDelWebApiObj.Tag = "63425"
        Me.btnDelWebApiObj.Text = "删除"
        Me.btnDelWebApiObj.UseSelectable = True
        '
        'MetroLabel5
        '
        Me.MetroLabel5.AutoSize = True
        Me.MetroLabel5.Location = New System.Drawing.Point(23, 17)
        Me.MetroLabel5.Name = "MetroLabel5"
        Me.MetroLabel5.Size = New System.Drawing.Size(135, 20)
        Me.MetroLabel5.TabIndex = 49
        Me.MetroLabel5.Tag = "61258"
        Me.MetroLabel5.Text = "选择需要启用的接口"
        '
        'grdApiNames
        '
        Me.grdApiNames.AllowUserToAddRows = False
        Me.grdApiNames.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdApiNames.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdApiNames.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.grdApiNames.AutoSort = False
        Me.grdApiNames.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdApiNames.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdApiNames.CanPaste2Popup = False
        Me.grdApiNames.ChkMultiSelect = False
        Me.grdApiNames.ClickCellToChecked = True
        Me.grdApiNames.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdApiNames.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdApiNames.ColumnHeadersHeight = 30
        Me.grdApiNames.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdApiNames.CtrlShiftSelectMode = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdApiNames.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdApiNames.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdApiNames.GridColor = System.Drawing.SystemColors.Control
        Me.grdApiNames.ImageValue = Nothing
        Me.grdApiNames.Location = New System.Drawing.Point(23, 40)
        Me.grdApiNames.MultiSelectChecked = False
        Me.grdApiNames.Name = "grdApiNames"
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdApiNames.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdApiNames.RowHeadersWidth = 30
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        Me.grdApiNames.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grdApiNames.RowTemplate.Height = 23
        Me.grdApiNames.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdApiNames.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdApiNames.Size = New System.Drawing.Size(481, 170)
        Me.grdApiNames.TabIndex = 50
        Me.grdApiNames.Value = Nothing
        Me.grdApiNames.ValueIsIcon = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.MetroLabel4)
        Me.GroupBox1.Controls.Add(Me.MetroLabel2)
        Me.GroupBox1.Controls.Add(Me.MetroLabel1)
        Me.GroupBox1.Controls.Add(Me.txtAppKey)
        Me.GroupBox1.Controls.Add(Me.btnCopySecret)
        Me.GroupBox1.Controls.Add(Me.txtAppSecret)
        Me.GroupBox1.Controls.Add(Me.btnCreateKey)
        Me.GroupBox1.Controls.Add(Me.btnCreateSecret)
        Me.GroupBox1.Location = New System.Drawing.Point(23, 97)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(634, 118)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "61233"
        Me.GroupBox1.Text = "接口参数"
        '
        'MetroLabel4
        '
        Me.MetroLabel4.AutoSize = True
        Me.MetroLabel4.Location = New System.Drawing.Point(23, 17)
        Me.MetroLabel4.Name = "MetroLabel4"
        Me.MetroLabel4.Size = New System.Drawing.Size(289, 20)
        Me.MetroLabel4.TabIndex = 49
        Me.MetroLabel4.Tag = "61234"
        Me.MetroLabel4.Text = "外部系统通过以下参数调用本应用的开放接口"
        '
        'MetroLabel2
        '
        Me.MetroLabel2.AutoSize = True
        Me.MetroLabel2.Location = New System.Drawing.Point(23, 49)
        Me.MetroLabel2.Name = "MetroLabel2"
        Me.MetroLabel2.Size = New System.Drawing.Size(75, 20)
        Me.MetroLabel2.TabIndex = 39
        Me.MetroLabel2.Text = "AppKey："
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.Location = New System.Drawing.Point(23, 81)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(92, 20)
        Me.MetroLabel1.TabIndex = 40
        Me.MetroLabel1.Text = "AppSecret："
        '
        'txtAppKey
        '
        '
        '
        '
        Me.txtAppKey.CustomButton.Image = Nothing
        Me.txtAppKey.CustomButton.Location = New System.Drawing.Point(290, 1)
        Me.txtAppKey.CustomButton.Name = ""
        Me.txtAppKey.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtAppKey.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtAppKey.CustomButton.TabIndex = 1
        Me.txtAppKey.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtAppKey.CustomButton.UseSelectable = True
        Me.txtAppKey.CustomButton.Visible = False
        Me.txtAppKey.Lines = New String(-1) {}
        Me.txtAppKey.Location = New System.Drawing.Point(115, 47)
        Me.txtAppKey.MaxLength = 32767
        Me.txtAppKey.Name = "txtAppKey"
        Me.txtAppKey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtAppKey.ReadOnly = True
        Me.txtAppKey.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAppKey.SelectedText = ""
        Me.txtAppKey.SelectionLength = 0
        Me.txtAppKey.SelectionStart = 0
        Me.txtAppKey.ShortcutsEnabled = True
        Me.txtAppKey.Size = New System.Drawing.Size(314, 25)
        Me.txtAppKey.TabIndex = 41
        Me.txtAppKey.UseSelectable = True
        Me.txtAppKey.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtAppKey.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtAppKey.WordWrap = True
        '
        'btnCopySecret
        '
        Me.btnCopySecret.Location = New System.Drawing.Point(360, 80)
        Me.btnCopySecret.Name = "btnCopySecret"
        Me.btnCopySecret.Size = New System.Drawing.Size(69, 27)
        Me.btnCopySecret.TabIndex = 48
        Me.btnCopySecret.Tag = "63423"
        Me.btnCopySecret.Text = "复制"
        Me.btnCopySecret.UseSelectable = True
        '
        'txtAppSecret
        '
        '
        '
        '
        Me.txtAppSecret.CustomButton.Image = Nothing
        Me.txtAppSecret.CustomButton.Location = New System.Drawing.Point(215, 1)
        Me.txtAppSecret.CustomButton.Name = ""
        Me.txtAppSecret.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtAppSecret.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtAppSecret.CustomButton.TabIndex = 1
        Me.txtAppSecret.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtAppSecret.CustomButton.UseSelectable = True
        Me.txtAppSecret.CustomButton.Visible = False
        Me.txtAppSecret.Lines = New String(-1) {}
        Me.txtAppSecret.Location = New System.Drawing.Point(115, 81)
        Me.txtAppSecret.MaxLength = 32767
        Me.txtAppSecret.Name = "txtAppSecret"
        Me.txtAppSecret.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtAppSecret.ReadOnly = True
        Me.txtAppSecret.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAppSecret.SelectedText = ""
        Me.txtAppSecret.SelectionLength = 0
        Me.txtAppSecret.SelectionStart = 0
        Me.txtAppSecret.ShortcutsEnabled = True
        Me.txtAppSecret.Size = New System.Drawing.Size(239, 25)
        Me.txtAppSecret.TabIndex = 42
        Me.txtAppSecret.UseSelectable = True
        Me.txtAppSecret.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtAppSecret.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtAppSecret.WordWrap = True
        '
        'btnCreateKey
        '
        Me.btnCreateKey.Location = New System.Drawing.Point(435, 46)
        Me.btnCreateKey.Name = "btnCreateKey"
        Me.btnCreateKey.Size = New System.Drawing.Size(69, 27)
        Me.btnCreateKey.TabIndex = 43
        Me.btnCreateKey.Tag = "63422"
        Me.btnCreateKey.Text = "刷新"
        Me.btnCreateKey.UseSelectable = True
        '
        'btnCreateSecret
        '
        Me.btnCreateSecret.Location = New System.Drawing.Point(435, 80)
        Me.btnCreateSecret.Name = "btnCreateSecret"
        Me.btnCreateSecret.Size = New System.Drawing.Size(69, 27)
        Me.btnCreateSecret.TabIndex = 43
        Me.btnCreateSecret.Tag = "63422"
        Me.btnCreateSecret.Text = "刷新"
        Me.btnCreateSecret.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(581, 690)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 50
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(500, 690)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 49
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'chkEnableWebApi
        '
        Me.chkEnableWebApi.AutoSize = True
        Me.chkEnableWebApi.Checked = True
        Me.chkEnableWebApi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnableWebApi.Location = New System.Drawing.Point(433, 21)
        Me.chkEnableWebApi.Name = "chkEnableWebApi"
        Me.chkEnableWebApi.Size = New System.Drawing.Size(48, 17)
        Me.chkEnableWebApi.TabIndex = 38
        Me.chkEnableWebApi.Tag = "61257"
        Me.chkEnableWebApi.Text = "启用"
        Me.chkEnableWebApi.UseSelectable = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.grdApiNames)
        Me.GroupBox3.Controls.Add(Me.MetroLabel5)
        Me.GroupBox3.Location = New System.Drawing.Point(23, 221)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(634, 220)
        Me.GroupBox3.TabIndex = 53
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = "61259"
        Me.GroupBox3.Text = "启用接口"
        '
        'MetroLabel6
        '
        Me.MetroLabel6.AutoSize = True
        Me.MetroLabel6.Location = New System.Drawing.Point(22, 18)
        Me.MetroLabel6.Name = "MetroLabel6"
        Me.MetroLabel6.Size = New System.Drawing.Size(51, 20)
        Me.MetroLabel6.TabIndex = 54
        Me.MetroLabel6.Tag = "61267"
        Me.MetroLabel6.Text = "名称："
        '
        'txtKeyName
        '
        '
        '
        '
        Me.txtKeyName.CustomButton.Image = Nothing
        Me.txtKeyName.CustomButton.Location = New System.Drawing.Point(290, 1)
        Me.txtKeyName.CustomButton.Name = ""
        Me.txtKeyName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtKeyName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtKeyName.CustomButton.TabIndex = 1
        Me.txtKeyName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtKeyName.CustomButton.UseSelectable = True
        Me.txtKeyName.CustomButton.Visible = False
        Me.txtKeyName.Lines = New String(-1) {}
        Me.txtKeyName.Location = New System.Drawing.Point(113, 18)
        Me.txtKeyName.MaxLength = 32767
        Me.txtKeyName.Name = "txtKeyName"
        Me.txtKeyName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtKeyName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtKeyName.SelectedText = ""
        Me.txtKeyName.SelectionLength = 0
        Me.txtKeyName.SelectionStart = 0
        Me.txtKeyName.ShortcutsEnabled = True
        Me.txtKeyName.Size = New System.Drawing.Size(314, 25)
        Me.txtKeyName.TabIndex = 36
        Me.txtKeyName.UseSelectable = True
        Me.txtKeyName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtKeyName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtKeyName.WordWrap = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtKeyName)
        Me.GroupBox4.Controls.Add(Me.MetroLabel6)
        Me.GroupBox4.Controls.Add(Me.chkEnableWebApi)
        Me.GroupBox4.Location = New System.Drawing.Point(24, 37)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(633, 54)
        Me.GroupBox4.TabIndex = 56
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Tag = "52904"
        Me.GroupBox4.Text = "基本信息"
        '
        'frmAdm_WebApiSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.ClientSize = New System.Drawing.Size(679, 723)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Name = "frmAdm_WebApiSetting"
        Me.Resizable = False
        Me.Tag = "61231"
        Me.Text = "配置开放WebApi接口"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdWebApiObjs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdApiNames, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnCopySecret As MetroFramework.Controls.MetroButton
    Private WithEvents btnDelWebApiObj As MetroFramework.Controls.MetroButton
    Private WithEvents btnAddWebApiObj As MetroFramework.Controls.MetroButton
    Private WithEvents btnCreateSecret As MetroFramework.Controls.MetroButton
    Private WithEvents grdWebApiObjs As Ocx11.MyGrid
    Private WithEvents MetroLabel3 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtAppSecret As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtAppKey As MetroFramework.Controls.MetroTextBox
    Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Private WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
    Private WithEvents chkEnableWebApi As MetroFramework.Controls.MetroCheckBox
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents MetroLabel4 As MetroFramework.Controls.MetroLabel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents MetroLabel5 As MetroFramework.Controls.MetroLabel
    Private WithEvents grdApiNames As Ocx11.MyGrid
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents btnCreateKey As MetroFramework.Controls.MetroButton
    Private WithEvents MetroLabel6 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtKeyName As MetroFramework.Controls.MetroTextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
End Class
End Namespace
