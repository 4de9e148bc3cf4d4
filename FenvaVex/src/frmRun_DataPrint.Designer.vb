Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRun_DataPrint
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
	Private WithEvents cmdPre As MetroFramework.Controls.MetroButton
	Private WithEvents cmdNext As MetroFramework.Controls.MetroButton
	Private WithEvents _Line1_1 As MetroFramework.Controls.MetroLabel
	Private WithEvents _Line1_0 As MetroFramework.Controls.MetroLabel
	Private WithEvents Picture1 As System.Windows.Forms.Panel
	Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
	Private WithEvents txtDir As MetroFramework.Controls.MetroTextBox
	Private WithEvents chkProtect As MetroFramework.Controls.MetroCheckBox
	Private WithEvents grid As Ocx11.MyGrid
	Private WithEvents cmdUp As MetroFramework.Controls.MetroButton
	Private WithEvents cmdDown As MetroFramework.Controls.MetroButton
	Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
	Private WithEvents Frame1 As Ocx11.MyGroupBox
	Private WithEvents cmdView As MetroFramework.Controls.MetroButton
	Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
	Private WithEvents _p_0 As System.Windows.Forms.PictureBox
	Private WithEvents _optPrint_1 As MetroFramework.Controls.MetroRadioButton
	Private WithEvents _optPrint_0 As MetroFramework.Controls.MetroRadioButton
	Private WithEvents Picture2 As System.Windows.Forms.Panel
	Private WithEvents cboSheet As Ocx11.MyNoEditCbo
	Private WithEvents Frame3 As Ocx11.MyGroupBox
	Private WithEvents _p_1 As System.Windows.Forms.PictureBox
	Private WithEvents progressBar As System.Windows.Forms.ProgressBar
	Private WithEvents lblNo As MetroFramework.Controls.MetroLabel
	Private WithEvents lblOk As MetroFramework.Controls.MetroLabel
	Private WithEvents lblAll As MetroFramework.Controls.MetroLabel
	Private WithEvents Label6 As MetroFramework.Controls.MetroLabel
	Private WithEvents _p_2 As System.Windows.Forms.PictureBox
	Private WithEvents p As System.Windows.Forms.Panel
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。  不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim CellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim CellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim CellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim CellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Dim CellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
		Me.cmdPre = New MetroFramework.Controls.MetroButton()
		Me.cmdNext = New MetroFramework.Controls.MetroButton()
		Me.Picture1 = New System.Windows.Forms.Panel()
		Me._Line1_1 = New MetroFramework.Controls.MetroLabel()
		Me._Line1_0 = New MetroFramework.Controls.MetroLabel()
		Me.cmdCancel = New MetroFramework.Controls.MetroButton()
		Me._p_0 = New System.Windows.Forms.PictureBox()
		Me.txtDir = New MetroFramework.Controls.MetroTextBox()
		Me.chkProtect = New MetroFramework.Controls.MetroCheckBox()
		Me.Frame1 = New Ocx11.MyGroupBox(Me.components)
		Me.grid = New Ocx11.MyGrid()
		Me.cmdUp = New MetroFramework.Controls.MetroButton()
		Me.cmdDown = New MetroFramework.Controls.MetroButton()
		Me.Label1 = New MetroFramework.Controls.MetroLabel()
		Me.cmdView = New MetroFramework.Controls.MetroButton()
		Me.Label2 = New MetroFramework.Controls.MetroLabel()
		Me.chkExportRelaDocs = New MetroFramework.Controls.MetroCheckBox()
		Me.chkExportFile = New MetroFramework.Controls.MetroCheckBox()
		Me.rdoUseExcelName = New MetroFramework.Controls.MetroRadioButton()
		Me.rdoRandomFileName = New MetroFramework.Controls.MetroRadioButton()
		Me.chkExportUseChildFile = New MetroFramework.Controls.MetroCheckBox()
		Me.chkNewFolderForEachForm = New MetroFramework.Controls.MetroCheckBox()
		Me._p_1 = New System.Windows.Forms.PictureBox()
		Me.Frame3 = New Ocx11.MyGroupBox(Me.components)
		Me.Label4 = New MetroFramework.Controls.MetroLabel()
		Me.cboPrinters = New Ocx11.MyNoEditCbo()
		Me.optPrintType_1 = New MetroFramework.Controls.MetroRadioButton()
		Me.optPrintType_0 = New MetroFramework.Controls.MetroRadioButton()
		Me.Label3 = New MetroFramework.Controls.MetroLabel()
		Me.Picture2 = New System.Windows.Forms.Panel()
		Me._optPrint_1 = New MetroFramework.Controls.MetroRadioButton()
		Me._optPrint_0 = New MetroFramework.Controls.MetroRadioButton()
		Me.cboSheet = New Ocx11.MyNoEditCbo()
		Me._p_2 = New System.Windows.Forms.PictureBox()
		Me.progressBar = New System.Windows.Forms.ProgressBar()
		Me.lblNo = New MetroFramework.Controls.MetroLabel()
		Me.lblOk = New MetroFramework.Controls.MetroLabel()
		Me.lblAll = New MetroFramework.Controls.MetroLabel()
		Me.Label6 = New MetroFramework.Controls.MetroLabel()
		Me.Line1 = New MetroFramework.Controls.MetroLabel()
		Me.optPrint = New MetroFramework.Controls.MetroRadioButton()
		Me.p = New System.Windows.Forms.Panel()
		Me.Picture1.SuspendLayout()
		CType(Me._p_0, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._p_0.SuspendLayout()
		Me.Frame1.SuspendLayout()
		CType(Me.grid, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me._p_1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._p_1.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.Picture2.SuspendLayout()
		CType(Me._p_2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._p_2.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdPre
		'
		Me.cmdPre.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPre.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPre.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPre.Location = New System.Drawing.Point(193, 488)
		Me.cmdPre.Name = "cmdPre"
		Me.cmdPre.Size = New System.Drawing.Size(81, 25)
		Me.cmdPre.TabIndex = 23
		Me.cmdPre.Tag = "30"
		Me.cmdPre.Text = "上一步"
		Me.cmdPre.UseSelectable = True
		'
		'cmdNext
		'
		Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
		Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdNext.Location = New System.Drawing.Point(280, 488)
		Me.cmdNext.Name = "cmdNext"
		Me.cmdNext.Size = New System.Drawing.Size(81, 25)
		Me.cmdNext.TabIndex = 22
		Me.cmdNext.Tag = "31"
		Me.cmdNext.Text = "下一步"
		Me.cmdNext.UseSelectable = True
		'
		'Picture1
		'
		Me.Picture1.BackColor = System.Drawing.Color.Transparent
		Me.Picture1.Controls.Add(Me._Line1_1)
		Me.Picture1.Controls.Add(Me._Line1_0)
		Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture1.Location = New System.Drawing.Point(7, 472)
		Me.Picture1.Name = "Picture1"
		Me.Picture1.Size = New System.Drawing.Size(445, 11)
		Me.Picture1.TabIndex = 18
		Me.Picture1.TabStop = True
		'
		'_Line1_1
		'
		Me._Line1_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me._Line1_1.Location = New System.Drawing.Point(2, 4)
		Me._Line1_1.Name = "_Line1_1"
		Me._Line1_1.Size = New System.Drawing.Size(798, 1)
		Me._Line1_1.TabIndex = 0
		'
		'_Line1_0
		'
		Me._Line1_0.BackColor = System.Drawing.Color.White
		Me._Line1_0.Location = New System.Drawing.Point(2, 5)
		Me._Line1_0.Name = "_Line1_0"
		Me._Line1_0.Size = New System.Drawing.Size(798, 1)
		Me._Line1_0.TabIndex = 1
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(367, 488)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.TabIndex = 0
		Me.cmdCancel.Tag = "2"
		Me.cmdCancel.Text = "取消"
		Me.cmdCancel.UseSelectable = True
		'
		'_p_0
		'
		Me._p_0.BackColor = System.Drawing.Color.Transparent
		Me._p_0.Controls.Add(Me.txtDir)
		Me._p_0.Controls.Add(Me.chkProtect)
		Me._p_0.Controls.Add(Me.Frame1)
		Me._p_0.Controls.Add(Me.cmdView)
		Me._p_0.Controls.Add(Me.Label2)
		Me._p_0.Controls.Add(Me.chkExportRelaDocs)
		Me._p_0.Controls.Add(Me.chkExportFile)
		Me._p_0.Controls.Add(Me.rdoUseExcelName)
		Me._p_0.Controls.Add(Me.rdoRandomFileName)
		Me._p_0.Controls.Add(Me.chkExportUseChildFile)
		Me._p_0.Controls.Add(Me.chkNewFolderForEachForm)
		Me._p_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._p_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._p_0.Location = New System.Drawing.Point(7, 43)
		Me._p_0.Name = "_p_0"
		Me._p_0.Size = New System.Drawing.Size(441, 423)
		Me._p_0.TabIndex = 2
		Me._p_0.TabStop = False
		'
		'txtDir
		'
		'
		'
		'
		Me.txtDir.CustomButton.Image = Nothing
		Me.txtDir.CustomButton.Location = New System.Drawing.Point(241, 1)
		Me.txtDir.CustomButton.Name = ""
		Me.txtDir.CustomButton.Size = New System.Drawing.Size(23, 23)
		Me.txtDir.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
		Me.txtDir.CustomButton.TabIndex = 1
		Me.txtDir.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
		Me.txtDir.CustomButton.UseSelectable = True
		Me.txtDir.CustomButton.Visible = False
		Me.txtDir.Enabled = False
		Me.txtDir.Lines = New String(-1) {}
		Me.txtDir.Location = New System.Drawing.Point(122, 16)
		Me.txtDir.MaxLength = 32767
		Me.txtDir.Name = "txtDir"
		Me.txtDir.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.txtDir.ScrollBars = System.Windows.Forms.ScrollBars.None
		Me.txtDir.SelectedText = ""
		Me.txtDir.SelectionLength = 0
		Me.txtDir.SelectionStart = 0
		Me.txtDir.ShortcutsEnabled = True
		Me.txtDir.Size = New System.Drawing.Size(265, 25)
		Me.txtDir.TabIndex = 4
		Me.txtDir.UseSelectable = True
		Me.txtDir.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
		Me.txtDir.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
		'
		'chkProtect
		'
		Me.chkProtect.BackColor = System.Drawing.Color.Transparent
		Me.chkProtect.Checked = True
		Me.chkProtect.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkProtect.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkProtect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkProtect.Location = New System.Drawing.Point(10, 269)
		Me.chkProtect.Name = "chkProtect"
		Me.chkProtect.Size = New System.Drawing.Size(425, 20)
		Me.chkProtect.TabIndex = 16
		Me.chkProtect.Tag = "5508"
		Me.chkProtect.Text = "5508导出时保护工作表"
		Me.chkProtect.UseSelectable = True
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.Control
		Me.Frame1.Controls.Add(Me.grid)
		Me.Frame1.Controls.Add(Me.cmdUp)
		Me.Frame1.Controls.Add(Me.cmdDown)
		Me.Frame1.Controls.Add(Me.Label1)
		Me.Frame1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(10, 46)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Size = New System.Drawing.Size(413, 217)
		Me.Frame1.TabIndex = 12
		Me.Frame1.TabStop = False
		Me.Frame1.Tag = "5506"
		Me.Frame1.Text = "5506设置文件命名规范:"
		'
		'grid
		'
		Me.grid.AllowUserToAddRows = False
		Me.grid.AllowUserToDeleteRows = False
		CellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
		Me.grid.AlternatingRowsDefaultCellStyle = CellStyle1
		Me.grid.AutoSort = True
		Me.grid.BackgroundColor = System.Drawing.SystemColors.Window
		Me.grid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.grid.ChkMultiSelect = True
		Me.grid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
		CellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		CellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		CellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		CellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
		CellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
		CellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grid.ColumnHeadersDefaultCellStyle = CellStyle2
		Me.grid.ColumnHeadersHeight = 30
		Me.grid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		CellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
		CellStyle3.BackColor = System.Drawing.SystemColors.Window
		CellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		CellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
		CellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		CellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
		CellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grid.DefaultCellStyle = CellStyle3
		Me.grid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
		Me.grid.GridColor = System.Drawing.SystemColors.Control
		Me.grid.ImageValue = Nothing
		Me.grid.Location = New System.Drawing.Point(12, 52)
		Me.grid.MultiSelectChecked = False
		Me.grid.Name = "grid"
		CellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
		CellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		CellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
		CellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
		CellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		Me.grid.RowHeadersDefaultCellStyle = CellStyle4
		Me.grid.RowHeadersWidth = 30
		CellStyle5.BackColor = System.Drawing.SystemColors.Window
		Me.grid.RowsDefaultCellStyle = CellStyle5
		Me.grid.RowTemplate.Height = 23
		Me.grid.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
		Me.grid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
		Me.grid.Size = New System.Drawing.Size(317, 158)
		Me.grid.TabIndex = 19
		Me.grid.Value = Nothing
		Me.grid.ValueIsIcon = False
		'
		'cmdUp
		'
		Me.cmdUp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdUp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdUp.Location = New System.Drawing.Point(335, 52)
		Me.cmdUp.Name = "cmdUp"
		Me.cmdUp.Size = New System.Drawing.Size(73, 25)
		Me.cmdUp.TabIndex = 14
		Me.cmdUp.Tag = "7"
		Me.cmdUp.Text = "上移"
		Me.cmdUp.UseSelectable = True
		'
		'cmdDown
		'
		Me.cmdDown.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDown.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDown.Location = New System.Drawing.Point(335, 85)
		Me.cmdDown.Name = "cmdDown"
		Me.cmdDown.Size = New System.Drawing.Size(73, 25)
		Me.cmdDown.TabIndex = 13
		Me.cmdDown.Tag = "8"
		Me.cmdDown.Text = "下移"
		Me.cmdDown.UseSelectable = True
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(12, 29)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(321, 20)
		Me.Label1.TabIndex = 15
		Me.Label1.Tag = "5507"
		Me.Label1.Text = "5507导出时将按选中项目的排列顺序构造文件名称"
		'
		'cmdView
		'
		Me.cmdView.BackColor = System.Drawing.SystemColors.Control
		Me.cmdView.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdView.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdView.Location = New System.Drawing.Point(392, 16)
		Me.cmdView.Name = "cmdView"
		Me.cmdView.Size = New System.Drawing.Size(31, 25)
		Me.cmdView.TabIndex = 5
		Me.cmdView.Text = "..."
		Me.cmdView.UseSelectable = True
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(18, 18)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(128, 20)
		Me.Label2.TabIndex = 3
		Me.Label2.Tag = "5505"
		Me.Label2.Text = "选择导出目录:5505"
		'
		'chkExportRelaDocs
		'
		Me.chkExportRelaDocs.BackColor = System.Drawing.Color.Transparent
		Me.chkExportRelaDocs.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkExportRelaDocs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkExportRelaDocs.Location = New System.Drawing.Point(10, 295)
		Me.chkExportRelaDocs.Name = "chkExportRelaDocs"
		Me.chkExportRelaDocs.Size = New System.Drawing.Size(419, 20)
		Me.chkExportRelaDocs.TabIndex = 24
		Me.chkExportRelaDocs.Tag = "R5530"
		Me.chkExportRelaDocs.Text = "同时导出关联文档"
		Me.chkExportRelaDocs.UseSelectable = True
		'
		'chkExportFile
		'
		Me.chkExportFile.BackColor = System.Drawing.Color.Transparent
		Me.chkExportFile.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkExportFile.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkExportFile.Location = New System.Drawing.Point(10, 321)
		Me.chkExportFile.Name = "chkExportFile"
		Me.chkExportFile.Size = New System.Drawing.Size(419, 20)
		Me.chkExportFile.TabIndex = 25
		Me.chkExportFile.Tag = "R5531"
		Me.chkExportFile.Text = "同时导出图片、附件"
		Me.chkExportFile.UseSelectable = True
		'
		'rdoUseExcelName
		'
		Me.rdoUseExcelName.AutoSize = True
		Me.rdoUseExcelName.Enabled = False
		Me.rdoUseExcelName.Location = New System.Drawing.Point(234, 370)
		Me.rdoUseExcelName.Name = "rdoUseExcelName"
		Me.rdoUseExcelName.Size = New System.Drawing.Size(156, 17)
		Me.rdoUseExcelName.TabIndex = 26
		Me.rdoUseExcelName.Tag = "5534"
		Me.rdoUseExcelName.Text = "文件夹使用表单名称命名"
		Me.rdoUseExcelName.UseSelectable = True
		'
		'rdoRandomFileName
		'
		Me.rdoRandomFileName.AutoSize = True
		Me.rdoRandomFileName.Checked = True
		Me.rdoRandomFileName.Enabled = False
		Me.rdoRandomFileName.Location = New System.Drawing.Point(28, 370)
		Me.rdoRandomFileName.Name = "rdoRandomFileName"
		Me.rdoRandomFileName.Size = New System.Drawing.Size(132, 17)
		Me.rdoRandomFileName.TabIndex = 25
		Me.rdoRandomFileName.TabStop = True
		Me.rdoRandomFileName.Tag = "5533"
		Me.rdoRandomFileName.Text = "文件夹名称随机生成"
		Me.rdoRandomFileName.UseSelectable = True
		'
		'chkExportUseChildFile
		'
		Me.chkExportUseChildFile.AutoSize = True
		Me.chkExportUseChildFile.Checked = True
		Me.chkExportUseChildFile.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkExportUseChildFile.Location = New System.Drawing.Point(10, 347)
		Me.chkExportUseChildFile.Name = "chkExportUseChildFile"
		Me.chkExportUseChildFile.Size = New System.Drawing.Size(132, 17)
		Me.chkExportUseChildFile.TabIndex = 24
		Me.chkExportUseChildFile.Tag = "5532"
		Me.chkExportUseChildFile.Text = "导出时使用子文件夹"
		Me.chkExportUseChildFile.UseSelectable = True
		'
		'chkNewFolderForEachForm
		'
		Me.chkNewFolderForEachForm.AutoSize = True
		Me.chkNewFolderForEachForm.Location = New System.Drawing.Point(11, 403)
		Me.chkNewFolderForEachForm.Name = "chkNewFolderForEachForm"
		Me.chkNewFolderForEachForm.Size = New System.Drawing.Size(196, 17)
		Me.chkNewFolderForEachForm.TabIndex = 24
		Me.chkNewFolderForEachForm.Tag = "R5535"
		Me.chkNewFolderForEachForm.Text = "5535为每个表单生成一个文件夹"
		Me.chkNewFolderForEachForm.UseSelectable = True
		'
		'_p_1
		'
		Me._p_1.BackColor = System.Drawing.Color.Transparent
		Me._p_1.Controls.Add(Me.Frame3)
		Me._p_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._p_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._p_1.Location = New System.Drawing.Point(7, 43)
		Me._p_1.Name = "_p_1"
		Me._p_1.Size = New System.Drawing.Size(441, 345)
		Me._p_1.TabIndex = 6
		Me._p_1.TabStop = False
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.Color.Transparent
		Me.Frame3.Controls.Add(Me.Label4)
		Me.Frame3.Controls.Add(Me.cboPrinters)
		Me.Frame3.Controls.Add(Me.optPrintType_1)
		Me.Frame3.Controls.Add(Me.optPrintType_0)
		Me.Frame3.Controls.Add(Me.Label3)
		Me.Frame3.Controls.Add(Me.Picture2)
		Me.Frame3.Controls.Add(Me.cboSheet)
		Me.Frame3.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(10, 10)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Size = New System.Drawing.Size(419, 279)
		Me.Frame3.TabIndex = 17
		Me.Frame3.TabStop = False
		Me.Frame3.Tag = "5509"
		Me.Frame3.Text = "打印设置:5509"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(71, 203)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(79, 20)
		Me.Label4.TabIndex = 31
		Me.Label4.Tag = "5537"
		Me.Label4.Text = "选择打印机"
		'
		'cboPrinters
		'
		Me.cboPrinters.DisplayMember = "text"
		Me.cboPrinters.FormattingEnabled = True
		Me.cboPrinters.ItemData = Nothing
		Me.cboPrinters.ItemHeight = 22
		Me.cboPrinters.Location = New System.Drawing.Point(71, 226)
		Me.cboPrinters.Name = "cboPrinters"
		Me.cboPrinters.Size = New System.Drawing.Size(336, 28)
		Me.cboPrinters.TabIndex = 30
		Me.cboPrinters.UseSelectable = True
		Me.cboPrinters.ValueMember = "item"
		'
		'optPrintType_1
		'
		Me.optPrintType_1.AutoSize = True
		Me.optPrintType_1.Location = New System.Drawing.Point(54, 179)
		Me.optPrintType_1.Name = "optPrintType_1"
		Me.optPrintType_1.Size = New System.Drawing.Size(136, 17)
		Me.optPrintType_1.TabIndex = 27
		Me.optPrintType_1.Tag = "5529"
		Me.optPrintType_1.Text = "使用自定义打印5529"
		Me.optPrintType_1.UseSelectable = True
		'
		'optPrintType_0
		'
		Me.optPrintType_0.AutoSize = True
		Me.optPrintType_0.Checked = True
		Me.optPrintType_0.Location = New System.Drawing.Point(54, 157)
		Me.optPrintType_0.Name = "optPrintType_0"
		Me.optPrintType_0.Size = New System.Drawing.Size(129, 17)
		Me.optPrintType_0.TabIndex = 26
		Me.optPrintType_0.TabStop = True
		Me.optPrintType_0.Tag = "5528"
		Me.optPrintType_0.Text = "使用excel打印5528"
		Me.optPrintType_0.UseSelectable = True
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(30, 134)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(139, 20)
		Me.Label3.TabIndex = 25
		Me.Label3.Tag = "5527"
		Me.Label3.Text = "选择打印方式：5527"
		'
		'Picture2
		'
		Me.Picture2.BackColor = System.Drawing.Color.Transparent
		Me.Picture2.Controls.Add(Me._optPrint_1)
		Me.Picture2.Controls.Add(Me._optPrint_0)
		Me.Picture2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Picture2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Picture2.Location = New System.Drawing.Point(19, 25)
		Me.Picture2.Name = "Picture2"
		Me.Picture2.Size = New System.Drawing.Size(388, 63)
		Me.Picture2.TabIndex = 24
		Me.Picture2.TabStop = True
		'
		'_optPrint_1
		'
		Me._optPrint_1.BackColor = System.Drawing.Color.Transparent
		Me._optPrint_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._optPrint_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optPrint_1.Location = New System.Drawing.Point(11, 32)
		Me._optPrint_1.Name = "_optPrint_1"
		Me._optPrint_1.Size = New System.Drawing.Size(145, 25)
		Me._optPrint_1.TabIndex = 26
		Me._optPrint_1.TabStop = True
		Me._optPrint_1.Tag = "5511"
		Me._optPrint_1.Text = "选定工作表5511"
		Me._optPrint_1.UseSelectable = True
		'
		'_optPrint_0
		'
		Me._optPrint_0.BackColor = System.Drawing.Color.Transparent
		Me._optPrint_0.Checked = True
		Me._optPrint_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._optPrint_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._optPrint_0.Location = New System.Drawing.Point(11, 10)
		Me._optPrint_0.Name = "_optPrint_0"
		Me._optPrint_0.Size = New System.Drawing.Size(273, 17)
		Me._optPrint_0.TabIndex = 25
		Me._optPrint_0.TabStop = True
		Me._optPrint_0.Tag = "5510"
		Me._optPrint_0.Text = "整个工作薄5510"
		Me._optPrint_0.UseSelectable = True
		'
		'cboSheet
		'
		Me.cboSheet.DisplayMember = "text"
		Me.cboSheet.Enabled = False
		Me.cboSheet.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
		Me.cboSheet.ItemData = Nothing
		Me.cboSheet.ItemHeight = 22
		Me.cboSheet.Location = New System.Drawing.Point(54, 94)
		Me.cboSheet.Name = "cboSheet"
		Me.cboSheet.Size = New System.Drawing.Size(352, 28)
		Me.cboSheet.TabIndex = 20
		Me.cboSheet.UseSelectable = True
		Me.cboSheet.ValueMember = "item"
		'
		'_p_2
		'
		Me._p_2.BackColor = System.Drawing.SystemColors.Control
		Me._p_2.Controls.Add(Me.progressBar)
		Me._p_2.Controls.Add(Me.lblNo)
		Me._p_2.Controls.Add(Me.lblOk)
		Me._p_2.Controls.Add(Me.lblAll)
		Me._p_2.Controls.Add(Me.Label6)
		Me._p_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._p_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._p_2.Location = New System.Drawing.Point(10, 43)
		Me._p_2.Name = "_p_2"
		Me._p_2.Size = New System.Drawing.Size(441, 345)
		Me._p_2.TabIndex = 7
		Me._p_2.TabStop = False
		'
		'progressBar
		'
		Me.progressBar.Location = New System.Drawing.Point(64, 136)
		Me.progressBar.Name = "progressBar"
		Me.progressBar.Size = New System.Drawing.Size(353, 13)
		Me.progressBar.TabIndex = 9
		'
		'lblNo
		'
		Me.lblNo.AutoSize = True
		Me.lblNo.BackColor = System.Drawing.SystemColors.Control
		Me.lblNo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblNo.Location = New System.Drawing.Point(224, 164)
		Me.lblNo.Name = "lblNo"
		Me.lblNo.Size = New System.Drawing.Size(68, 20)
		Me.lblNo.TabIndex = 21
		Me.lblNo.Text = "无权限数:"
		'
		'lblOk
		'
		Me.lblOk.AutoSize = True
		Me.lblOk.BackColor = System.Drawing.SystemColors.Control
		Me.lblOk.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOk.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOk.Location = New System.Drawing.Point(16, 164)
		Me.lblOk.Name = "lblOk"
		Me.lblOk.Size = New System.Drawing.Size(54, 20)
		Me.lblOk.TabIndex = 11
		Me.lblOk.Text = "已完成:"
		'
		'lblAll
		'
		Me.lblAll.AutoSize = True
		Me.lblAll.BackColor = System.Drawing.SystemColors.Control
		Me.lblAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAll.Location = New System.Drawing.Point(128, 164)
		Me.lblAll.Name = "lblAll"
		Me.lblAll.Size = New System.Drawing.Size(40, 20)
		Me.lblAll.TabIndex = 10
		Me.lblAll.Text = "总数:"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.SystemColors.Control
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(16, 136)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(72, 20)
		Me.Label6.TabIndex = 8
		Me.Label6.Tag = "5512"
		Me.Label6.Text = "进度:5512"
		'
		'Line1
		'
		Me.Line1.Location = New System.Drawing.Point(0, 0)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(100, 23)
		Me.Line1.TabIndex = 0
		'
		'optPrint
		'
		Me.optPrint.Location = New System.Drawing.Point(0, 0)
		Me.optPrint.Name = "optPrint"
		Me.optPrint.Size = New System.Drawing.Size(104, 24)
		Me.optPrint.TabIndex = 0
		Me.optPrint.UseSelectable = True
		'
		'p
		'
		Me.p.Location = New System.Drawing.Point(0, 0)
		Me.p.Name = "p"
		Me.p.Size = New System.Drawing.Size(200, 100)
		Me.p.TabIndex = 0
		'
		'frmRun_DataPrint
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(458, 530)
		Me.Controls.Add(Me._p_1)
		Me.Controls.Add(Me.cmdPre)
		Me.Controls.Add(Me.cmdNext)
		Me.Controls.Add(Me.Picture1)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me._p_2)
		Me.Controls.Add(Me._p_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(3, 22)
		Me.Name = "frmRun_DataPrint"
		Me.Resizable = False
		Me.Tag = "27648"
		Me.Text = "5500导出或打印Excel文件"
		Me.Picture1.ResumeLayout(False)
		CType(Me._p_0, System.ComponentModel.ISupportInitialize).EndInit()
		Me._p_0.ResumeLayout(False)
		Me._p_0.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		Me.Frame1.PerformLayout()
		CType(Me.grid, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me._p_1, System.ComponentModel.ISupportInitialize).EndInit()
		Me._p_1.ResumeLayout(False)
		Me.Frame3.ResumeLayout(False)
		Me.Frame3.PerformLayout()
		Me.Picture2.ResumeLayout(False)
		CType(Me._p_2, System.ComponentModel.ISupportInitialize).EndInit()
		Me._p_2.ResumeLayout(False)
		Me._p_2.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Private WithEvents optPrintType_1 As MetroFramework.Controls.MetroRadioButton
	Private WithEvents optPrintType_0 As MetroFramework.Controls.MetroRadioButton
	Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
	Private WithEvents chkExportRelaDocs As MetroFramework.Controls.MetroCheckBox
	Private WithEvents chkExportFile As MetroFramework.Controls.MetroCheckBox
	Friend WithEvents chkExportUseChildFile As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents rdoRandomFileName As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents rdoUseExcelName As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents chkNewFolderForEachForm As MetroFramework.Controls.MetroCheckBox
	Friend WithEvents cboPrinters As Ocx11.MyNoEditCbo
	Friend WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Private WithEvents Line1 As MetroFramework.Controls.MetroLabel
    Private WithEvents optPrint As MetroFramework.Controls.MetroRadioButton
#End Region
End Class
End Namespace
