Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_WebApi
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	'Form 重写 Dispose，以清理组件列表。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer
	Private WithEvents txtName As MetroFramework.Controls.MetroTextBox
	Private WithEvents grdRequestFld As Ocx11.MyGrid
	Private WithEvents pnlRequestTab As System.Windows.Forms.Panel
	Private WithEvents SSTab1 As System.Windows.Forms.TabControl
	Private WithEvents chkOtherCanUpd As MetroFramework.Controls.MetroCheckBox
	Private WithEvents btnCancel As MetroFramework.Controls.MetroButton
	Private WithEvents btnOK As MetroFramework.Controls.MetroButton
	Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
	'注意:以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。  不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Me.txtName = New MetroFramework.Controls.MetroTextBox
		Me.pnlRequestTab = New System.Windows.Forms.Panel
		Me.grdRequestTab = New Ocx11.MyGrid
		Me.grdRequestFld = New Ocx11.MyGrid
		Me.pnlRequestData = New System.Windows.Forms.Panel
		Me.rtxRequest = New System.Windows.Forms.RichTextBox
		Me.MetroLabel3 = New MetroFramework.Controls.MetroLabel
		Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel
		Me.txtFileNameRequest = New MetroFramework.Controls.MetroTextBox
		Me.btnFileRequest = New MetroFramework.Controls.MetroButton
		Me.SSTab1 = New System.Windows.Forms.TabControl
		Me.TabPage1 = New System.Windows.Forms.TabPage
		Me.btnRequestNext = New MetroFramework.Controls.MetroButton
		Me.btnRequestPrev = New MetroFramework.Controls.MetroButton
		Me.TabPage2 = New System.Windows.Forms.TabPage
		Me.btnResponseNext = New MetroFramework.Controls.MetroButton
		Me.btnResponsePrev = New MetroFramework.Controls.MetroButton
		Me.pnlResponseTab = New System.Windows.Forms.Panel
		Me.grdResponseTab = New Ocx11.MyGrid
		Me.grdResponseFld = New Ocx11.MyGrid
		Me.pnlResponseData = New System.Windows.Forms.Panel
		Me.rtxResponse = New System.Windows.Forms.RichTextBox
		Me.MetroLabel4 = New MetroFramework.Controls.MetroLabel
		Me.MetroLabel5 = New MetroFramework.Controls.MetroLabel
		Me.txtFileNameResponse = New MetroFramework.Controls.MetroTextBox
		Me.btnFileResponse = New MetroFramework.Controls.MetroButton
		Me.TabPage3 = New System.Windows.Forms.TabPage
		Me.chkDataSource = New MetroFramework.Controls.MetroCheckBox
		Me.chkOtherCanUpd = New MetroFramework.Controls.MetroCheckBox
		Me.btnCancel = New MetroFramework.Controls.MetroButton
		Me.btnOK = New MetroFramework.Controls.MetroButton
		Me.Label1 = New MetroFramework.Controls.MetroLabel
		Me.lblDropDownClass = New MetroFramework.Controls.MetroLabel
		Me.txtStdClass = New MetroFramework.Controls.MetroTextBox
		Me.btnSelectClass = New MetroFramework.Controls.MetroButton
		Me.lblApiUrl = New MetroFramework.Controls.MetroLabel
		Me.txtApiUrl = New MetroFramework.Controls.MetroTextBox
		Me.pnlRequestTab.SuspendLayout()
		CType(Me.grdRequestTab, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdRequestFld, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlRequestData.SuspendLayout()
		Me.SSTab1.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		Me.TabPage2.SuspendLayout()
		Me.pnlResponseTab.SuspendLayout()
		CType(Me.grdResponseTab, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.grdResponseFld, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlResponseData.SuspendLayout()
		Me.TabPage3.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtName
		'
		'
		'
		'
		Me.txtName.CustomButton.Image = Nothing
		Me.txtName.CustomButton.Location = New System.Drawing.Point(274, 1)
		Me.txtName.CustomButton.Name = ""
		Me.txtName.CustomButton.Size = New System.Drawing.Size(23, 23)
		Me.txtName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
		Me.txtName.CustomButton.TabIndex = 1
		Me.txtName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
		Me.txtName.CustomButton.UseSelectable = True
		Me.txtName.CustomButton.Visible = False
		Me.txtName.Lines = New String(-1) {}
		Me.txtName.Location = New System.Drawing.Point(131, 43)
		Me.txtName.MaxLength = 32767
		Me.txtName.Name = "txtName"
		Me.txtName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtName.SelectedText = ""
		Me.txtName.SelectionLength = 0
		Me.txtName.SelectionStart = 0
		Me.txtName.ShortcutsEnabled = True
		Me.txtName.Size = New System.Drawing.Size(298, 25)
		Me.txtName.TabIndex = 0
		Me.txtName.UseSelectable = True
		Me.txtName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
		Me.txtName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
		Me.txtName.WordWrap = True
		'
		'pnlRequestTab
		'
		Me.pnlRequestTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlRequestTab.BackColor = System.Drawing.Color.Transparent
		Me.pnlRequestTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlRequestTab.Controls.Add(Me.grdRequestTab)
		Me.pnlRequestTab.Controls.Add(Me.grdRequestFld)
		Me.pnlRequestTab.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlRequestTab.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnlRequestTab.Location = New System.Drawing.Point(2, 6)
		Me.pnlRequestTab.Name = "pnlRequestTab"
		Me.pnlRequestTab.Size = New System.Drawing.Size(657, 363)
		Me.pnlRequestTab.TabIndex = 13
		Me.pnlRequestTab.TabStop = True
		'
		'grdRequestTab
		'
		Me.grdRequestTab.AllowUserToAddRows = False
		Me.grdRequestTab.AllowUserToDeleteRows = False
		DataGridViewCellStyle28.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
		Me.grdRequestTab.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle28
		Me.grdRequestTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grdRequestTab.AutoSort = True
		Me.grdRequestTab.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdRequestTab.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.grdRequestTab.CanPaste2Popup = False
		Me.grdRequestTab.ChkMultiSelect = False
		Me.grdRequestTab.ClickCellToChecked = True
		Me.grdRequestTab.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
		DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdRequestTab.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
		Me.grdRequestTab.ColumnHeadersHeight = 30
		Me.grdRequestTab.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		Me.grdRequestTab.CtrlShiftSelectMode = False
		DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdRequestTab.DefaultCellStyle = DataGridViewCellStyle3
		Me.grdRequestTab.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
		Me.grdRequestTab.GridColor = System.Drawing.SystemColors.Control
		Me.grdRequestTab.ImageValue = Nothing
		Me.grdRequestTab.Location = New System.Drawing.Point(4, 3)
		Me.grdRequestTab.MultiSelect = False
		Me.grdRequestTab.MultiSelectChecked = False
		Me.grdRequestTab.Name = "grdRequestTab"
		DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle5.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdRequestTab.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
		Me.grdRequestTab.RowHeadersWidth = 30
		DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
		Me.grdRequestTab.RowsDefaultCellStyle = DataGridViewCellStyle6
		Me.grdRequestTab.RowTemplate.Height = 23
		Me.grdRequestTab.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdRequestTab.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grdRequestTab.Size = New System.Drawing.Size(648, 161)
		Me.grdRequestTab.TabIndex = 15
		Me.grdRequestTab.Value = Nothing
		Me.grdRequestTab.ValueIsIcon = False
		'
		'grdRequestFld
		'
		Me.grdRequestFld.AllowUserToAddRows = False
		Me.grdRequestFld.AllowUserToDeleteRows = False
		DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
		Me.grdRequestFld.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
		Me.grdRequestFld.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grdRequestFld.AutoSort = True
		Me.grdRequestFld.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdRequestFld.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.grdRequestFld.CanPaste2Popup = False
		Me.grdRequestFld.ChkMultiSelect = False
		Me.grdRequestFld.ClickCellToChecked = True
		Me.grdRequestFld.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
		DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdRequestFld.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
		Me.grdRequestFld.ColumnHeadersHeight = 30
		Me.grdRequestFld.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		Me.grdRequestFld.CtrlShiftSelectMode = False
		DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle7.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdRequestFld.DefaultCellStyle = DataGridViewCellStyle7
		Me.grdRequestFld.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
		Me.grdRequestFld.GridColor = System.Drawing.SystemColors.Control
		Me.grdRequestFld.ImageValue = Nothing
		Me.grdRequestFld.Location = New System.Drawing.Point(4, 170)
		Me.grdRequestFld.MultiSelect = False
		Me.grdRequestFld.MultiSelectChecked = False
		Me.grdRequestFld.Name = "grdRequestFld"
		DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle9.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdRequestFld.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
		Me.grdRequestFld.RowHeadersWidth = 30
		DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
		Me.grdRequestFld.RowsDefaultCellStyle = DataGridViewCellStyle11
		Me.grdRequestFld.RowTemplate.Height = 23
		Me.grdRequestFld.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdRequestFld.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grdRequestFld.Size = New System.Drawing.Size(648, 188)
		Me.grdRequestFld.TabIndex = 14
		Me.grdRequestFld.Value = Nothing
		Me.grdRequestFld.ValueIsIcon = False
		'
		'pnlRequestData
		'
		Me.pnlRequestData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlRequestData.BackColor = System.Drawing.Color.Transparent
		Me.pnlRequestData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlRequestData.Controls.Add(Me.rtxRequest)
		Me.pnlRequestData.Controls.Add(Me.MetroLabel3)
		Me.pnlRequestData.Controls.Add(Me.MetroLabel2)
		Me.pnlRequestData.Controls.Add(Me.txtFileNameRequest)
		Me.pnlRequestData.Controls.Add(Me.btnFileRequest)
		Me.pnlRequestData.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlRequestData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnlRequestData.Location = New System.Drawing.Point(2, 6)
		Me.pnlRequestData.Name = "pnlRequestData"
		Me.pnlRequestData.Size = New System.Drawing.Size(657, 363)
		Me.pnlRequestData.TabIndex = 16
		Me.pnlRequestData.TabStop = True
		'
		'rtxRequest
		'
		Me.rtxRequest.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.rtxRequest.Location = New System.Drawing.Point(16, 91)
		Me.rtxRequest.Name = "rtxRequest"
		Me.rtxRequest.Size = New System.Drawing.Size(626, 267)
		Me.rtxRequest.TabIndex = 26
		Me.rtxRequest.Text = ""
		'
		'MetroLabel3
		'
		Me.MetroLabel3.AutoSize = True
		Me.MetroLabel3.BackColor = System.Drawing.Color.Transparent
		Me.MetroLabel3.Location = New System.Drawing.Point(16, 17)
		Me.MetroLabel3.Name = "MetroLabel3"
		Me.MetroLabel3.Size = New System.Drawing.Size(163, 20)
		Me.MetroLabel3.TabIndex = 25
		Me.MetroLabel3.Tag = "85608"
		Me.MetroLabel3.Text = "选择请求数据格式文件："
		'
		'MetroLabel2
		'
		Me.MetroLabel2.AutoSize = True
		Me.MetroLabel2.BackColor = System.Drawing.Color.Transparent
		Me.MetroLabel2.Location = New System.Drawing.Point(16, 68)
		Me.MetroLabel2.Name = "MetroLabel2"
		Me.MetroLabel2.Size = New System.Drawing.Size(107, 20)
		Me.MetroLabel2.TabIndex = 24
		Me.MetroLabel2.Tag = "85609"
		Me.MetroLabel2.Text = "或直接粘贴至："
		'
		'txtFileNameRequest
		'
		'
		'
		'
		Me.txtFileNameRequest.CustomButton.Image = Nothing
		Me.txtFileNameRequest.CustomButton.Location = New System.Drawing.Point(378, 1)
		Me.txtFileNameRequest.CustomButton.Name = ""
		Me.txtFileNameRequest.CustomButton.Size = New System.Drawing.Size(23, 23)
		Me.txtFileNameRequest.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
		Me.txtFileNameRequest.CustomButton.TabIndex = 1
		Me.txtFileNameRequest.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
		Me.txtFileNameRequest.CustomButton.UseSelectable = True
		Me.txtFileNameRequest.CustomButton.Visible = False
		Me.txtFileNameRequest.Lines = New String(-1) {}
		Me.txtFileNameRequest.Location = New System.Drawing.Point(16, 40)
		Me.txtFileNameRequest.MaxLength = 32767
		Me.txtFileNameRequest.Name = "txtFileNameRequest"
		Me.txtFileNameRequest.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtFileNameRequest.ReadOnly = True
		Me.txtFileNameRequest.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtFileNameRequest.SelectedText = ""
		Me.txtFileNameRequest.SelectionLength = 0
		Me.txtFileNameRequest.SelectionStart = 0
		Me.txtFileNameRequest.ShortcutsEnabled = True
		Me.txtFileNameRequest.Size = New System.Drawing.Size(402, 25)
		Me.txtFileNameRequest.TabIndex = 12
		Me.txtFileNameRequest.UseSelectable = True
		Me.txtFileNameRequest.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
		Me.txtFileNameRequest.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
		Me.txtFileNameRequest.WordWrap = True
		'
		'btnFileRequest
		'
		Me.btnFileRequest.BackColor = System.Drawing.SystemColors.Control
		Me.btnFileRequest.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnFileRequest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnFileRequest.Location = New System.Drawing.Point(424, 40)
		Me.btnFileRequest.Name = "btnFileRequest"
		Me.btnFileRequest.Size = New System.Drawing.Size(33, 25)
		Me.btnFileRequest.TabIndex = 11
		Me.btnFileRequest.Text = "..."
		Me.btnFileRequest.UseSelectable = True
		'
		'SSTab1
		'
		Me.SSTab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.SSTab1.Controls.Add(Me.TabPage1)
		Me.SSTab1.Controls.Add(Me.TabPage2)
		Me.SSTab1.Controls.Add(Me.TabPage3)
		Me.SSTab1.Location = New System.Drawing.Point(7, 135)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 0
		Me.SSTab1.Size = New System.Drawing.Size(670, 434)
		Me.SSTab1.TabIndex = 9
		'
		'TabPage1
		'
		Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
		Me.TabPage1.Controls.Add(Me.btnRequestNext)
		Me.TabPage1.Controls.Add(Me.btnRequestPrev)
		Me.TabPage1.Controls.Add(Me.pnlRequestData)
		Me.TabPage1.Controls.Add(Me.pnlRequestTab)
		Me.TabPage1.Location = New System.Drawing.Point(4, 22)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage1.Size = New System.Drawing.Size(662, 408)
		Me.TabPage1.TabIndex = 0
		Me.TabPage1.Tag = "85605"
		Me.TabPage1.Text = "请求"
		'
		'btnRequestNext
		'
		Me.btnRequestNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnRequestNext.BackColor = System.Drawing.SystemColors.Control
		Me.btnRequestNext.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnRequestNext.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnRequestNext.Highlight = True
		Me.btnRequestNext.Location = New System.Drawing.Point(580, 375)
		Me.btnRequestNext.Name = "btnRequestNext"
		Me.btnRequestNext.Size = New System.Drawing.Size(75, 25)
		Me.btnRequestNext.TabIndex = 18
		Me.btnRequestNext.Tag = "85611"
		Me.btnRequestNext.Text = "下一步"
		Me.btnRequestNext.UseSelectable = True
		'
		'btnRequestPrev
		'
		Me.btnRequestPrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnRequestPrev.BackColor = System.Drawing.SystemColors.Control
		Me.btnRequestPrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnRequestPrev.Enabled = False
		Me.btnRequestPrev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnRequestPrev.Highlight = True
		Me.btnRequestPrev.Location = New System.Drawing.Point(499, 375)
		Me.btnRequestPrev.Name = "btnRequestPrev"
		Me.btnRequestPrev.Size = New System.Drawing.Size(75, 25)
		Me.btnRequestPrev.TabIndex = 17
		Me.btnRequestPrev.Tag = "85610"
		Me.btnRequestPrev.Text = "上一步"
		Me.btnRequestPrev.UseSelectable = True
		'
		'TabPage2
		'
		Me.TabPage2.Controls.Add(Me.btnResponseNext)
		Me.TabPage2.Controls.Add(Me.btnResponsePrev)
		Me.TabPage2.Controls.Add(Me.pnlResponseTab)
		Me.TabPage2.Controls.Add(Me.pnlResponseData)
		Me.TabPage2.Location = New System.Drawing.Point(4, 22)
		Me.TabPage2.Name = "TabPage2"
		Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage2.Size = New System.Drawing.Size(662, 408)
		Me.TabPage2.TabIndex = 1
		Me.TabPage2.Tag = "85606"
		Me.TabPage2.Text = "返回"
		Me.TabPage2.UseVisualStyleBackColor = True
		'
		'btnResponseNext
		'
		Me.btnResponseNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnResponseNext.BackColor = System.Drawing.SystemColors.Control
		Me.btnResponseNext.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnResponseNext.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnResponseNext.Highlight = True
		Me.btnResponseNext.Location = New System.Drawing.Point(580, 375)
		Me.btnResponseNext.Name = "btnResponseNext"
		Me.btnResponseNext.Size = New System.Drawing.Size(75, 25)
		Me.btnResponseNext.TabIndex = 22
		Me.btnResponseNext.Tag = ""
		Me.btnResponseNext.Text = "下一步"
		Me.btnResponseNext.UseSelectable = True
		'
		'btnResponsePrev
		'
		Me.btnResponsePrev.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnResponsePrev.BackColor = System.Drawing.SystemColors.Control
		Me.btnResponsePrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnResponsePrev.Enabled = False
		Me.btnResponsePrev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnResponsePrev.Highlight = True
		Me.btnResponsePrev.Location = New System.Drawing.Point(499, 375)
		Me.btnResponsePrev.Name = "btnResponsePrev"
		Me.btnResponsePrev.Size = New System.Drawing.Size(75, 25)
		Me.btnResponsePrev.TabIndex = 21
		Me.btnResponsePrev.Tag = ""
		Me.btnResponsePrev.Text = "上一步"
		Me.btnResponsePrev.UseSelectable = True
		'
		'pnlResponseTab
		'
		Me.pnlResponseTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlResponseTab.BackColor = System.Drawing.Color.Transparent
		Me.pnlResponseTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlResponseTab.Controls.Add(Me.grdResponseTab)
		Me.pnlResponseTab.Controls.Add(Me.grdResponseFld)
		Me.pnlResponseTab.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlResponseTab.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnlResponseTab.Location = New System.Drawing.Point(2, 6)
		Me.pnlResponseTab.Name = "pnlResponseTab"
		Me.pnlResponseTab.Size = New System.Drawing.Size(657, 363)
		Me.pnlResponseTab.TabIndex = 19
		Me.pnlResponseTab.TabStop = True
		'
		'grdResponseTab
		'
		Me.grdResponseTab.AllowUserToAddRows = False
		Me.grdResponseTab.AllowUserToDeleteRows = False
		DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
		Me.grdResponseTab.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
		Me.grdResponseTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grdResponseTab.AutoSort = True
		Me.grdResponseTab.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdResponseTab.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.grdResponseTab.CanPaste2Popup = False
		Me.grdResponseTab.ChkMultiSelect = False
		Me.grdResponseTab.ClickCellToChecked = True
		Me.grdResponseTab.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
		DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle17.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdResponseTab.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
		Me.grdResponseTab.ColumnHeadersHeight = 30
		Me.grdResponseTab.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		Me.grdResponseTab.CtrlShiftSelectMode = False
		DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle13.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdResponseTab.DefaultCellStyle = DataGridViewCellStyle13
		Me.grdResponseTab.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
		Me.grdResponseTab.GridColor = System.Drawing.SystemColors.Control
		Me.grdResponseTab.ImageValue = Nothing
		Me.grdResponseTab.Location = New System.Drawing.Point(4, 3)
		Me.grdResponseTab.MultiSelect = False
		Me.grdResponseTab.MultiSelectChecked = False
		Me.grdResponseTab.Name = "grdResponseTab"
		DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle14.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdResponseTab.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
		Me.grdResponseTab.RowHeadersWidth = 30
		DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
		Me.grdResponseTab.RowsDefaultCellStyle = DataGridViewCellStyle16
		Me.grdResponseTab.RowTemplate.Height = 23
		Me.grdResponseTab.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdResponseTab.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grdResponseTab.Size = New System.Drawing.Size(648, 161)
		Me.grdResponseTab.TabIndex = 30
		Me.grdResponseTab.Value = Nothing
		Me.grdResponseTab.ValueIsIcon = False
		'
		'grdResponseFld
		'
		Me.grdResponseFld.AllowUserToAddRows = False
		Me.grdResponseFld.AllowUserToDeleteRows = False
		DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
		Me.grdResponseFld.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
		Me.grdResponseFld.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grdResponseFld.AutoSort = True
		Me.grdResponseFld.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grdResponseFld.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.grdResponseFld.CanPaste2Popup = False
		Me.grdResponseFld.ChkMultiSelect = False
		Me.grdResponseFld.ClickCellToChecked = True
		Me.grdResponseFld.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
		DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle18.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdResponseFld.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
		Me.grdResponseFld.ColumnHeadersHeight = 30
		Me.grdResponseFld.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		Me.grdResponseFld.CtrlShiftSelectMode = False
		DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
		DataGridViewCellStyle15.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
		DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdResponseFld.DefaultCellStyle = DataGridViewCellStyle15
		Me.grdResponseFld.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
		Me.grdResponseFld.GridColor = System.Drawing.SystemColors.Control
		Me.grdResponseFld.ImageValue = Nothing
		Me.grdResponseFld.Location = New System.Drawing.Point(4, 170)
		Me.grdResponseFld.MultiSelect = False
		Me.grdResponseFld.MultiSelectChecked = False
		Me.grdResponseFld.Name = "grdResponseFld"
		DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		DataGridViewCellStyle19.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grdResponseFld.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
		Me.grdResponseFld.RowHeadersWidth = 30
		DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
		Me.grdResponseFld.RowsDefaultCellStyle = DataGridViewCellStyle10
		Me.grdResponseFld.RowTemplate.Height = 23
		Me.grdResponseFld.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grdResponseFld.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grdResponseFld.Size = New System.Drawing.Size(648, 188)
		Me.grdResponseFld.TabIndex = 29
		Me.grdResponseFld.Value = Nothing
		Me.grdResponseFld.ValueIsIcon = False
		'
		'pnlResponseData
		'
		Me.pnlResponseData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pnlResponseData.BackColor = System.Drawing.Color.Transparent
		Me.pnlResponseData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.pnlResponseData.Controls.Add(Me.rtxResponse)
		Me.pnlResponseData.Controls.Add(Me.MetroLabel4)
		Me.pnlResponseData.Controls.Add(Me.MetroLabel5)
		Me.pnlResponseData.Controls.Add(Me.txtFileNameResponse)
		Me.pnlResponseData.Controls.Add(Me.btnFileResponse)
		Me.pnlResponseData.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnlResponseData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnlResponseData.Location = New System.Drawing.Point(2, 6)
		Me.pnlResponseData.Name = "pnlResponseData"
		Me.pnlResponseData.Size = New System.Drawing.Size(657, 363)
		Me.pnlResponseData.TabIndex = 20
		Me.pnlResponseData.TabStop = True
		'
		'rtxResponse
		'
		Me.rtxResponse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
				Or System.Windows.Forms.AnchorStyles.Left) _
				Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.rtxResponse.Location = New System.Drawing.Point(16, 91)
		Me.rtxResponse.Name = "rtxResponse"
		Me.rtxResponse.Size = New System.Drawing.Size(626, 267)
		Me.rtxResponse.TabIndex = 26
		Me.rtxResponse.Text = ""
		'
		'MetroLabel4
		'
		Me.MetroLabel4.AutoSize = True
		Me.MetroLabel4.BackColor = System.Drawing.Color.Transparent
		Me.MetroLabel4.Location = New System.Drawing.Point(16, 17)
		Me.MetroLabel4.Name = "MetroLabel4"
		Me.MetroLabel4.Size = New System.Drawing.Size(163, 20)
		Me.MetroLabel4.TabIndex = 25
		Me.MetroLabel4.Tag = "85612"
		Me.MetroLabel4.Text = "选择返回数据格式文件："
		'
		'MetroLabel5
		'
		Me.MetroLabel5.AutoSize = True
		Me.MetroLabel5.BackColor = System.Drawing.Color.Transparent
		Me.MetroLabel5.Location = New System.Drawing.Point(16, 68)
		Me.MetroLabel5.Name = "MetroLabel5"
		Me.MetroLabel5.Size = New System.Drawing.Size(107, 20)
		Me.MetroLabel5.TabIndex = 24
		Me.MetroLabel5.Tag = "85609"
		Me.MetroLabel5.Text = "或直接粘贴至："
		'
		'txtFileNameResponse
		'
		'
		'
		'
		Me.txtFileNameResponse.CustomButton.Image = Nothing
		Me.txtFileNameResponse.CustomButton.Location = New System.Drawing.Point(378, 1)
		Me.txtFileNameResponse.CustomButton.Name = ""
		Me.txtFileNameResponse.CustomButton.Size = New System.Drawing.Size(23, 23)
		Me.txtFileNameResponse.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
		Me.txtFileNameResponse.CustomButton.TabIndex = 1
		Me.txtFileNameResponse.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
		Me.txtFileNameResponse.CustomButton.UseSelectable = True
		Me.txtFileNameResponse.CustomButton.Visible = False
		Me.txtFileNameResponse.Lines = New String(-1) {}
		Me.txtFileNameResponse.Location = New System.Drawing.Point(16, 40)
		Me.txtFileNameResponse.MaxLength = 32767
		Me.txtFileNameResponse.Name = "txtFileNameResponse"
		Me.txtFileNameResponse.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtFileNameResponse.ReadOnly = True
		Me.txtFileNameResponse.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtFileNameResponse.SelectedText = ""
		Me.txtFileNameResponse.SelectionLength = 0
		Me.txtFileNameResponse.SelectionStart = 0
		Me.txtFileNameResponse.ShortcutsEnabled = True
		Me.txtFileNameResponse.Size = New System.Drawing.Size(402, 25)
		Me.txtFileNameResponse.TabIndex = 12
		Me.txtFileNameResponse.UseSelectable = True
		Me.txtFileNameResponse.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
		Me.txtFileNameResponse.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
		Me.txtFileNameResponse.WordWrap = True
		'
		'btnFileResponse
		'
		Me.btnFileResponse.BackColor = System.Drawing.SystemColors.Control
		Me.btnFileResponse.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnFileResponse.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnFileResponse.Location = New System.Drawing.Point(424, 40)
		Me.btnFileResponse.Name = "btnFileResponse"
		Me.btnFileResponse.Size = New System.Drawing.Size(33, 25)
		Me.btnFileResponse.TabIndex = 11
		Me.btnFileResponse.Text = "..."
		Me.btnFileResponse.UseSelectable = True
		'
		'TabPage3
		'
		Me.TabPage3.Controls.Add(Me.chkDataSource)
		Me.TabPage3.Location = New System.Drawing.Point(4, 22)
		Me.TabPage3.Name = "TabPage3"
		Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage3.Size = New System.Drawing.Size(662, 408)
		Me.TabPage3.TabIndex = 2
		Me.TabPage3.Tag = "85607"
		Me.TabPage3.Text = "高级"
		Me.TabPage3.UseVisualStyleBackColor = True
		'
		'chkDataSource
		'
		Me.chkDataSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.chkDataSource.BackColor = System.Drawing.Color.Transparent
		Me.chkDataSource.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDataSource.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDataSource.Location = New System.Drawing.Point(26, 23)
		Me.chkDataSource.Name = "chkDataSource"
		Me.chkDataSource.Size = New System.Drawing.Size(615, 18)
		Me.chkDataSource.TabIndex = 5
		Me.chkDataSource.Tag = "85613"
		Me.chkDataSource.Text = "可做为数据源（勾选后，每当执行完此Api，返回结果会保存到数据库中）"
		Me.chkDataSource.UseSelectable = True
		'
		'chkOtherCanUpd
		'
		Me.chkOtherCanUpd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.chkOtherCanUpd.BackColor = System.Drawing.Color.Transparent
		Me.chkOtherCanUpd.Checked = True
		Me.chkOtherCanUpd.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkOtherCanUpd.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkOtherCanUpd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkOtherCanUpd.Location = New System.Drawing.Point(7, 579)
		Me.chkOtherCanUpd.Name = "chkOtherCanUpd"
		Me.chkOtherCanUpd.Size = New System.Drawing.Size(205, 18)
		Me.chkOtherCanUpd.TabIndex = 4
		Me.chkOtherCanUpd.Tag = "24012"
		Me.chkOtherCanUpd.Text = "允许其它设计者修改 24012"
		Me.chkOtherCanUpd.UseSelectable = True
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
		Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnCancel.Location = New System.Drawing.Point(602, 575)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(75, 25)
		Me.btnCancel.TabIndex = 7
		Me.btnCancel.Tag = "2"
		Me.btnCancel.Text = "Cancel 2"
		Me.btnCancel.UseSelectable = True
		'
		'btnOK
		'
		Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOK.BackColor = System.Drawing.SystemColors.Control
		Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnOK.Highlight = True
		Me.btnOK.Location = New System.Drawing.Point(521, 575)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(75, 25)
		Me.btnOK.TabIndex = 5
		Me.btnOK.Tag = "1"
		Me.btnOK.Text = "OK 1"
		Me.btnOK.UseSelectable = True
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(14, 45)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(105, 20)
		Me.Label1.TabIndex = 6
		Me.Label1.Tag = "85602"
		Me.Label1.Text = "WebApi名称："
		'
		'lblDropDownClass
		'
		Me.lblDropDownClass.AutoSize = True
		Me.lblDropDownClass.BackColor = System.Drawing.Color.Transparent
		Me.lblDropDownClass.Location = New System.Drawing.Point(14, 75)
		Me.lblDropDownClass.Name = "lblDropDownClass"
		Me.lblDropDownClass.Size = New System.Drawing.Size(105, 20)
		Me.lblDropDownClass.TabIndex = 20
		Me.lblDropDownClass.Tag = "85603"
		Me.lblDropDownClass.Text = "WebApi分类："
		'
		'txtStdClass
		'
		'
		'
		'
		Me.txtStdClass.CustomButton.Image = Nothing
		Me.txtStdClass.CustomButton.Location = New System.Drawing.Point(274, 1)
		Me.txtStdClass.CustomButton.Name = ""
		Me.txtStdClass.CustomButton.Size = New System.Drawing.Size(23, 23)
		Me.txtStdClass.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
		Me.txtStdClass.CustomButton.TabIndex = 1
		Me.txtStdClass.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
		Me.txtStdClass.CustomButton.UseSelectable = True
		Me.txtStdClass.CustomButton.Visible = False
		Me.txtStdClass.Lines = New String(-1) {}
		Me.txtStdClass.Location = New System.Drawing.Point(131, 73)
		Me.txtStdClass.MaxLength = 32767
		Me.txtStdClass.Name = "txtStdClass"
		Me.txtStdClass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtStdClass.ReadOnly = True
		Me.txtStdClass.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtStdClass.SelectedText = ""
		Me.txtStdClass.SelectionLength = 0
		Me.txtStdClass.SelectionStart = 0
		Me.txtStdClass.ShortcutsEnabled = True
		Me.txtStdClass.Size = New System.Drawing.Size(298, 25)
		Me.txtStdClass.TabIndex = 1
		Me.txtStdClass.UseSelectable = True
		Me.txtStdClass.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
		Me.txtStdClass.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
		Me.txtStdClass.WordWrap = True
		'
		'btnSelectClass
		'
		Me.btnSelectClass.Location = New System.Drawing.Point(435, 73)
		Me.btnSelectClass.Name = "btnSelectClass"
		Me.btnSelectClass.Size = New System.Drawing.Size(46, 25)
		Me.btnSelectClass.TabIndex = 22
		Me.btnSelectClass.Text = "..."
		Me.btnSelectClass.UseSelectable = True
		'
		'lblApiUrl
		'
		Me.lblApiUrl.AutoSize = True
		Me.lblApiUrl.BackColor = System.Drawing.Color.Transparent
		Me.lblApiUrl.Location = New System.Drawing.Point(14, 107)
		Me.lblApiUrl.Name = "lblApiUrl"
		Me.lblApiUrl.Size = New System.Drawing.Size(79, 20)
		Me.lblApiUrl.TabIndex = 23
		Me.lblApiUrl.Tag = "85604"
		Me.lblApiUrl.Text = "请求地址："
		'
		'txtApiUrl
		'
		'
		'
		'
		Me.txtApiUrl.CustomButton.Image = Nothing
		Me.txtApiUrl.CustomButton.Location = New System.Drawing.Point(274, 1)
		Me.txtApiUrl.CustomButton.Name = ""
		Me.txtApiUrl.CustomButton.Size = New System.Drawing.Size(23, 23)
		Me.txtApiUrl.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
		Me.txtApiUrl.CustomButton.TabIndex = 1
		Me.txtApiUrl.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
		Me.txtApiUrl.CustomButton.UseSelectable = True
		Me.txtApiUrl.CustomButton.Visible = False
		Me.txtApiUrl.Lines = New String(-1) {}
		Me.txtApiUrl.Location = New System.Drawing.Point(131, 104)
		Me.txtApiUrl.MaxLength = 32767
		Me.txtApiUrl.Name = "txtApiUrl"
		Me.txtApiUrl.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtApiUrl.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtApiUrl.SelectedText = ""
		Me.txtApiUrl.SelectionLength = 0
		Me.txtApiUrl.SelectionStart = 0
		Me.txtApiUrl.ShortcutsEnabled = True
		Me.txtApiUrl.Size = New System.Drawing.Size(298, 25)
		Me.txtApiUrl.TabIndex = 2
		Me.txtApiUrl.UseSelectable = True
		Me.txtApiUrl.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
		Me.txtApiUrl.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
		Me.txtApiUrl.WordWrap = True
		'
		'frmAdm_WebApi
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(687, 625)
		Me.Controls.Add(Me.txtApiUrl)
		Me.Controls.Add(Me.lblApiUrl)
		Me.Controls.Add(Me.btnSelectClass)
		Me.Controls.Add(Me.txtStdClass)
		Me.Controls.Add(Me.lblDropDownClass)
		Me.Controls.Add(Me.txtName)
		Me.Controls.Add(Me.chkOtherCanUpd)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.SSTab1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(184, 250)
		Me.Name = "frmAdm_WebApi"
		Me.Resizable = False
		Me.Tag = "85601"
		Me.Text = "定义WebApi"
		Me.pnlRequestTab.ResumeLayout(False)
		CType(Me.grdRequestTab, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdRequestFld, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlRequestData.ResumeLayout(False)
		Me.pnlRequestData.PerformLayout()
		Me.SSTab1.ResumeLayout(False)
		Me.TabPage1.ResumeLayout(False)
		Me.TabPage2.ResumeLayout(False)
		Me.pnlResponseTab.ResumeLayout(False)
		CType(Me.grdResponseTab, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.grdResponseFld, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlResponseData.ResumeLayout(False)
		Me.pnlResponseData.PerformLayout()
		Me.TabPage3.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Private WithEvents TabPage1 As System.Windows.Forms.TabPage
	Private WithEvents pnlRequestData As System.Windows.Forms.Panel
	Friend WithEvents lblDropDownClass As MetroFramework.Controls.MetroLabel
	Friend WithEvents txtStdClass As MetroFramework.Controls.MetroTextBox
	Friend WithEvents btnSelectClass As MetroFramework.Controls.MetroButton
	Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
	Friend WithEvents lblApiUrl As MetroFramework.Controls.MetroLabel
	Private WithEvents txtApiUrl As MetroFramework.Controls.MetroTextBox
	Private WithEvents grdRequestTab As Ocx11.MyGrid
	Friend WithEvents MetroLabel3 As MetroFramework.Controls.MetroLabel
	Friend WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
	Private WithEvents txtFileNameRequest As MetroFramework.Controls.MetroTextBox
	Private WithEvents btnFileRequest As MetroFramework.Controls.MetroButton
	Friend WithEvents rtxRequest As System.Windows.Forms.RichTextBox
	Private WithEvents btnRequestNext As MetroFramework.Controls.MetroButton
	Private WithEvents btnRequestPrev As MetroFramework.Controls.MetroButton
	Private WithEvents btnResponseNext As MetroFramework.Controls.MetroButton
	Private WithEvents btnResponsePrev As MetroFramework.Controls.MetroButton
	Private WithEvents pnlResponseData As System.Windows.Forms.Panel
	Friend WithEvents rtxResponse As System.Windows.Forms.RichTextBox
	Friend WithEvents MetroLabel4 As MetroFramework.Controls.MetroLabel
	Friend WithEvents MetroLabel5 As MetroFramework.Controls.MetroLabel
	Private WithEvents txtFileNameResponse As MetroFramework.Controls.MetroTextBox
	Private WithEvents btnFileResponse As MetroFramework.Controls.MetroButton
	Private WithEvents pnlResponseTab As System.Windows.Forms.Panel
	Private WithEvents grdResponseTab As Ocx11.MyGrid
	Private WithEvents grdResponseFld As Ocx11.MyGrid
	Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
	Private WithEvents chkDataSource As MetroFramework.Controls.MetroCheckBox
#End Region
End Class
End Namespace
