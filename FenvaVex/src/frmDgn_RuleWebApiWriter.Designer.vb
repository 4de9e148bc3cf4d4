Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDgn_RuleWebApiWriter
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Private WithEvents txtRuleName As MetroFramework.Controls.MetroTextBox
    Private WithEvents tabs As System.Windows.Forms.TabControl
    Private WithEvents cmdSetManner As MetroFramework.Controls.MetroButton
    Private WithEvents cmdSelApi As MetroFramework.Controls.MetroButton
    Private WithEvents cmdWhere As MetroFramework.Controls.MetroButton
    Private WithEvents rtxRule As System.Windows.Forms.RichTextBox
    Private WithEvents Frame1 As Ocx11.MyGroupBox
    Private WithEvents cmdCancle As MetroFramework.Controls.MetroButton
    Private WithEvents cmdSaveAs As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
	Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtRuleName = New MetroFramework.Controls.MetroTextBox()
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me._optOp_9 = New MetroFramework.Controls.MetroCheckBox()
        Me._optOp_6 = New MetroFramework.Controls.MetroCheckBox()
        Me._optOp_5 = New MetroFramework.Controls.MetroCheckBox()
        Me._optOp_4 = New MetroFramework.Controls.MetroCheckBox()
        Me.chkOpUpd = New MetroFramework.Controls.MetroCheckBox()
        Me.chkAppVBA = New MetroFramework.Controls.MetroCheckBox()
        Me._optOp_2 = New MetroFramework.Controls.MetroCheckBox()
        Me._optOp_3 = New MetroFramework.Controls.MetroCheckBox()
        Me._optOp_1 = New MetroFramework.Controls.MetroCheckBox()
        Me._optOp_0 = New MetroFramework.Controls.MetroCheckBox()
        Me.chkAppMenu = New MetroFramework.Controls.MetroCheckBox()
        Me.chkAppHide = New MetroFramework.Controls.MetroCheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.grd = New Ocx11.MyGrid()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.chkDistinctFromSelf = New MetroFramework.Controls.MetroCheckBox()
        Me.chkUseIsNull = New MetroFramework.Controls.MetroCheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtRemark = New System.Windows.Forms.RichTextBox()
        Me.Frame1 = New Ocx11.MyGroupBox(Me.components)
        Me.cmdSelTab = New MetroFramework.Controls.MetroButton()
        Me.cmdCond = New MetroFramework.Controls.MetroButton()
        Me.cmdSetManner = New MetroFramework.Controls.MetroButton()
        Me.cmdSelApi = New MetroFramework.Controls.MetroButton()
        Me.cmdWhere = New MetroFramework.Controls.MetroButton()
        Me.rtxRule = New System.Windows.Forms.RichTextBox()
        Me.cmdCancle = New MetroFramework.Controls.MetroButton()
        Me.cmdSaveAs = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.fra_tab = New Ocx11.MyGroupBox(Me.components)
        Me.optOp = New MetroFramework.Controls.MetroRadioButton()
        Me.tabs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtRuleName
        '
        Me.txtRuleName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtRuleName.CustomButton.Image = Nothing
        Me.txtRuleName.CustomButton.Location = New System.Drawing.Point(332, 1)
        Me.txtRuleName.CustomButton.Name = ""
        Me.txtRuleName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtRuleName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtRuleName.CustomButton.TabIndex = 1
        Me.txtRuleName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtRuleName.CustomButton.UseSelectable = True
        Me.txtRuleName.CustomButton.Visible = False
        Me.txtRuleName.Lines = New String(-1) {}
        Me.txtRuleName.Location = New System.Drawing.Point(170, 39)
        Me.txtRuleName.MaxLength = 100
        Me.txtRuleName.Name = "txtRuleName"
        Me.txtRuleName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRuleName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRuleName.SelectedText = ""
        Me.txtRuleName.SelectionLength = 0
        Me.txtRuleName.SelectionStart = 0
        Me.txtRuleName.ShortcutsEnabled = True
        Me.txtRuleName.Size = New System.Drawing.Size(356, 25)
        Me.txtRuleName.TabIndex = 1
        Me.txtRuleName.UseSelectable = True
        Me.txtRuleName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtRuleName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtRuleName.WordWrap = True
        '
        'tabs
        '
        Me.tabs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabs.Controls.Add(Me.TabPage1)
        Me.tabs.Controls.Add(Me.TabPage2)
        Me.tabs.Controls.Add(Me.TabPage3)
        Me.tabs.Controls.Add(Me.TabPage4)
        Me.tabs.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tabs.Location = New System.Drawing.Point(8, 308)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(640, 217)
        Me.tabs.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me._optOp_9)
        Me.TabPage1.Controls.Add(Me._optOp_6)
        Me.TabPage1.Controls.Add(Me._optOp_5)
        Me.TabPage1.Controls.Add(Me._optOp_4)
        Me.TabPage1.Controls.Add(Me.chkOpUpd)
        Me.TabPage1.Controls.Add(Me.chkAppVBA)
        Me.TabPage1.Controls.Add(Me._optOp_2)
        Me.TabPage1.Controls.Add(Me._optOp_3)
        Me.TabPage1.Controls.Add(Me._optOp_1)
        Me.TabPage1.Controls.Add(Me._optOp_0)
        Me.TabPage1.Controls.Add(Me.chkAppMenu)
        Me.TabPage1.Controls.Add(Me.chkAppHide)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(632, 187)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "24808"
        Me.TabPage1.Text = "应用时机24808"
        '
        '_optOp_9
        '
        Me._optOp_9.BackColor = System.Drawing.Color.Transparent
        Me._optOp_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._optOp_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optOp_9.Location = New System.Drawing.Point(10, 106)
        Me._optOp_9.Name = "_optOp_9"
        Me._optOp_9.Size = New System.Drawing.Size(199, 19)
        Me._optOp_9.TabIndex = 68
        Me._optOp_9.Tag = "51762"
        Me._optOp_9.Text = "停用"
        Me._optOp_9.UseSelectable = True
        '
        '_optOp_6
        '
        Me._optOp_6.AutoSize = True
        Me._optOp_6.Location = New System.Drawing.Point(10, 83)
        Me._optOp_6.Name = "_optOp_6"
        Me._optOp_6.Size = New System.Drawing.Size(60, 17)
        Me._optOp_6.TabIndex = 64
        Me._optOp_6.Tag = "25431"
        Me._optOp_6.Text = "打印时"
        Me._optOp_6.UseSelectable = True
        '
        '_optOp_5
        '
        Me._optOp_5.AutoSize = True
        Me._optOp_5.Location = New System.Drawing.Point(10, 60)
        Me._optOp_5.Name = "_optOp_5"
        Me._optOp_5.Size = New System.Drawing.Size(60, 17)
        Me._optOp_5.TabIndex = 63
        Me._optOp_5.Tag = "25430"
        Me._optOp_5.Text = "导出时"
        Me._optOp_5.UseSelectable = True
        '
        '_optOp_4
        '
        Me._optOp_4.AutoSize = True
        Me._optOp_4.Location = New System.Drawing.Point(277, 59)
        Me._optOp_4.Name = "_optOp_4"
        Me._optOp_4.Size = New System.Drawing.Size(147, 17)
        Me._optOp_4.TabIndex = 62
        Me._optOp_4.Tag = "39917"
        Me._optOp_4.Text = "筛选条件改变后 39917"
        Me._optOp_4.UseSelectable = True
        '
        'chkOpUpd
        '
        Me.chkOpUpd.BackColor = System.Drawing.Color.Transparent
        Me.chkOpUpd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOpUpd.Enabled = False
        Me.chkOpUpd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOpUpd.Location = New System.Drawing.Point(296, 37)
        Me.chkOpUpd.Name = "chkOpUpd"
        Me.chkOpUpd.Size = New System.Drawing.Size(321, 21)
        Me.chkOpUpd.TabIndex = 54
        Me.chkOpUpd.Tag = "25411"
        Me.chkOpUpd.Text = "含修改保存前（含办理保存之前）25411"
        Me.chkOpUpd.UseSelectable = True
        '
        'chkAppVBA
        '
        Me.chkAppVBA.BackColor = System.Drawing.Color.Transparent
        Me.chkAppVBA.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAppVBA.Enabled = False
        Me.chkAppVBA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAppVBA.Location = New System.Drawing.Point(294, 152)
        Me.chkAppVBA.Name = "chkAppVBA"
        Me.chkAppVBA.Size = New System.Drawing.Size(221, 18)
        Me.chkAppVBA.TabIndex = 53
        Me.chkAppVBA.Tag = "59912"
        Me.chkAppVBA.Text = "VBA执行或操作组执行"
        Me.chkAppVBA.UseSelectable = True
        '
        '_optOp_2
        '
        Me._optOp_2.AutoSize = True
        Me._optOp_2.Location = New System.Drawing.Point(277, 15)
        Me._optOp_2.Name = "_optOp_2"
        Me._optOp_2.Size = New System.Drawing.Size(191, 17)
        Me._optOp_2.TabIndex = 52
        Me._optOp_2.Tag = "25410"
        Me._optOp_2.Text = "删除时（撤销或重做时）25410"
        Me._optOp_2.UseSelectable = True
        '
        '_optOp_3
        '
        Me._optOp_3.AutoSize = True
        Me._optOp_3.Location = New System.Drawing.Point(277, 82)
        Me._optOp_3.Name = "_optOp_3"
        Me._optOp_3.Size = New System.Drawing.Size(111, 17)
        Me._optOp_3.TabIndex = 51
        Me._optOp_3.Tag = "39918"
        Me._optOp_3.Text = "手动应用 39918"
        Me._optOp_3.UseSelectable = True
        '
        '_optOp_1
        '
        Me._optOp_1.AutoSize = True
        Me._optOp_1.Location = New System.Drawing.Point(10, 37)
        Me._optOp_1.Name = "_optOp_1"
        Me._optOp_1.Size = New System.Drawing.Size(192, 17)
        Me._optOp_1.TabIndex = 50
        Me._optOp_1.Tag = "25409"
        Me._optOp_1.Text = "每次保存时（每次办理保存时）"
        Me._optOp_1.UseSelectable = True
        '
        '_optOp_0
        '
        Me._optOp_0.AutoSize = True
        Me._optOp_0.Location = New System.Drawing.Point(10, 15)
        Me._optOp_0.Name = "_optOp_0"
        Me._optOp_0.Size = New System.Drawing.Size(168, 17)
        Me._optOp_0.TabIndex = 49
        Me._optOp_0.Tag = "25209"
        Me._optOp_0.Text = "新建保存时（办理保存时）"
        Me._optOp_0.UseSelectable = True
        '
        'chkAppMenu
        '
        Me.chkAppMenu.BackColor = System.Drawing.Color.Transparent
        Me.chkAppMenu.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAppMenu.Enabled = False
        Me.chkAppMenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAppMenu.Location = New System.Drawing.Point(294, 128)
        Me.chkAppMenu.Name = "chkAppMenu"
        Me.chkAppMenu.Size = New System.Drawing.Size(197, 18)
        Me.chkAppMenu.TabIndex = 47
        Me.chkAppMenu.Tag = "39988"
        Me.chkAppMenu.Text = "显示为快捷按钮"
        Me.chkAppMenu.UseSelectable = True
        '
        'chkAppHide
        '
        Me.chkAppHide.BackColor = System.Drawing.Color.Transparent
        Me.chkAppHide.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAppHide.Enabled = False
        Me.chkAppHide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAppHide.Location = New System.Drawing.Point(294, 104)
        Me.chkAppHide.Name = "chkAppHide"
        Me.chkAppHide.Size = New System.Drawing.Size(179, 18)
        Me.chkAppHide.TabIndex = 46
        Me.chkAppHide.Tag = "39919"
        Me.chkAppHide.Text = "隐藏公式定义 39919"
        Me.chkAppHide.UseSelectable = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.grd)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(632, 187)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "R24809"
        Me.TabPage2.Text = "工作流任务24809"
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        Me.grd.AutoSort = False
        Me.grd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd.CanPaste2Popup = False
        Me.grd.ChkMultiSelect = True
        Me.grd.ClickCellToChecked = True
        Me.grd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grd.ColumnHeadersHeight = 30
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grd.CtrlShiftSelectMode = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle2
        Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(3, 3)
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.RowHeadersWidth = 30
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grd.RowTemplate.Height = 23
        Me.grd.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(626, 181)
        Me.grd.TabIndex = 18
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage3.Controls.Add(Me.chkDistinctFromSelf)
        Me.TabPage3.Controls.Add(Me.chkUseIsNull)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(632, 187)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "R24807"
        Me.TabPage3.Text = "高级"
        '
        'chkDistinctFromSelf
        '
        Me.chkDistinctFromSelf.AutoSize = True
        Me.chkDistinctFromSelf.Location = New System.Drawing.Point(16, 30)
        Me.chkDistinctFromSelf.Name = "chkDistinctFromSelf"
        Me.chkDistinctFromSelf.Size = New System.Drawing.Size(204, 17)
        Me.chkDistinctFromSelf.TabIndex = 32
        Me.chkDistinctFromSelf.Tag = "39992"
        Me.chkDistinctFromSelf.Text = "从本报表明细表提数时过滤重复项"
        Me.chkDistinctFromSelf.UseSelectable = True
        '
        'chkUseIsNull
        '
        Me.chkUseIsNull.BackColor = System.Drawing.Color.Transparent
        Me.chkUseIsNull.Checked = True
        Me.chkUseIsNull.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseIsNull.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseIsNull.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseIsNull.Location = New System.Drawing.Point(16, 6)
        Me.chkUseIsNull.Name = "chkUseIsNull"
        Me.chkUseIsNull.Size = New System.Drawing.Size(321, 21)
        Me.chkUseIsNull.TabIndex = 25
        Me.chkUseIsNull.Tag = "39989"
        Me.chkUseIsNull.Text = "自动用默认值替换数据中的空值"
        Me.chkUseIsNull.UseSelectable = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtRemark)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(632, 187)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Tag = "36370"
        Me.TabPage4.Text = "备注"
        '
        'txtRemark
        '
        Me.txtRemark.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRemark.Location = New System.Drawing.Point(0, 0)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(632, 187)
        Me.txtRemark.TabIndex = 4
        Me.txtRemark.Text = ""
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.cmdSelTab)
        Me.Frame1.Controls.Add(Me.cmdCond)
        Me.Frame1.Controls.Add(Me.cmdSetManner)
        Me.Frame1.Controls.Add(Me.cmdSelApi)
        Me.Frame1.Controls.Add(Me.cmdWhere)
        Me.Frame1.Controls.Add(Me.rtxRule)
        Me.Frame1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 69)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(640, 233)
        Me.Frame1.TabIndex = 6
        Me.Frame1.TabStop = False
        Me.Frame1.Tag = "24803"
        Me.Frame1.Text = "公式定义： 24803"
        '
        'cmdSelTab
        '
        Me.cmdSelTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelTab.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelTab.Location = New System.Drawing.Point(529, 53)
        Me.cmdSelTab.Name = "cmdSelTab"
        Me.cmdSelTab.Size = New System.Drawing.Size(105, 25)
        Me.cmdSelTab.TabIndex = 16
        Me.cmdSelTab.Tag = "85701"
        Me.cmdSelTab.Text = "2  来源数据"
        Me.cmdSelTab.UseSelectable = True
        '
        'cmdCond
        '
        Me.cmdCond.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCond.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCond.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCond.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCond.Location = New System.Drawing.Point(529, 196)
        Me.cmdCond.Name = "cmdCond"
        Me.cmdCond.Size = New System.Drawing.Size(105, 25)
        Me.cmdCond.TabIndex = 15
        Me.cmdCond.Tag = "85704"
        Me.cmdCond.Text = "5  执行条件"
        Me.cmdCond.UseSelectable = True
        '
        'cmdSetManner
        '
        Me.cmdSetManner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetManner.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetManner.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetManner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetManner.Location = New System.Drawing.Point(529, 115)
        Me.cmdSetManner.Name = "cmdSetManner"
        Me.cmdSetManner.Size = New System.Drawing.Size(105, 25)
        Me.cmdSetManner.TabIndex = 13
        Me.cmdSetManner.Tag = "85703"
        Me.cmdSetManner.Text = "4  请求数据"
        Me.cmdSetManner.UseSelectable = True
        '
        'cmdSelApi
        '
        Me.cmdSelApi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelApi.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelApi.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelApi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelApi.Location = New System.Drawing.Point(529, 22)
        Me.cmdSelApi.Name = "cmdSelApi"
        Me.cmdSelApi.Size = New System.Drawing.Size(105, 25)
        Me.cmdSelApi.TabIndex = 8
        Me.cmdSelApi.Tag = "85700"
        Me.cmdSelApi.Text = "1  选择WebApi"
        Me.cmdSelApi.UseSelectable = True
        '
        'cmdWhere
        '
        Me.cmdWhere.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdWhere.BackColor = System.Drawing.SystemColors.Control
        Me.cmdWhere.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdWhere.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdWhere.Location = New System.Drawing.Point(529, 84)
        Me.cmdWhere.Name = "cmdWhere"
        Me.cmdWhere.Size = New System.Drawing.Size(105, 25)
        Me.cmdWhere.TabIndex = 7
        Me.cmdWhere.Tag = "85702"
        Me.cmdWhere.Text = "3  筛选条件"
        Me.cmdWhere.UseSelectable = True
        '
        'rtxRule
        '
        Me.rtxRule.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxRule.BackColor = System.Drawing.SystemColors.Window
        Me.rtxRule.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.rtxRule.Location = New System.Drawing.Point(14, 22)
        Me.rtxRule.Name = "rtxRule"
        Me.rtxRule.ReadOnly = True
        Me.rtxRule.Size = New System.Drawing.Size(504, 199)
        Me.rtxRule.TabIndex = 11
        Me.rtxRule.Text = ""
        '
        'cmdCancle
        '
        Me.cmdCancle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancle.Location = New System.Drawing.Point(555, 531)
        Me.cmdCancle.Name = "cmdCancle"
        Me.cmdCancle.Size = New System.Drawing.Size(93, 25)
        Me.cmdCancle.TabIndex = 4
        Me.cmdCancle.Tag = "24816"
        Me.cmdCancle.Text = "取消 24816"
        Me.cmdCancle.UseSelectable = True
        '
        'cmdSaveAs
        '
        Me.cmdSaveAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveAs.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveAs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveAs.Location = New System.Drawing.Point(456, 531)
        Me.cmdSaveAs.Name = "cmdSaveAs"
        Me.cmdSaveAs.Size = New System.Drawing.Size(93, 25)
        Me.cmdSaveAs.TabIndex = 3
        Me.cmdSaveAs.Tag = "24815"
        Me.cmdSaveAs.Text = "另存为... 24815"
        Me.cmdSaveAs.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(357, 532)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(93, 25)
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Tag = "24814"
        Me.cmdOk.Text = "保存 24814"
        Me.cmdOk.UseSelectable = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "24801"
        Me.Label1.Text = "公式名称：24801"
        '
        'fra_tab
        '
        Me.fra_tab.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fra_tab.Location = New System.Drawing.Point(0, 0)
        Me.fra_tab.Name = "fra_tab"
        Me.fra_tab.Size = New System.Drawing.Size(200, 100)
        Me.fra_tab.TabIndex = 0
        Me.fra_tab.TabStop = False
        '
        'optOp
        '
        Me.optOp.Location = New System.Drawing.Point(0, 0)
        Me.optOp.Name = "optOp"
        Me.optOp.Size = New System.Drawing.Size(104, 24)
        Me.optOp.TabIndex = 0
        Me.optOp.UseSelectable = True
        '
        'frmDgn_RuleWebApiWriter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(658, 571)
        Me.Controls.Add(Me.txtRuleName)
        Me.Controls.Add(Me.tabs)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdCancle)
        Me.Controls.Add(Me.cmdSaveAs)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = True
        Me.Name = "frmDgn_RuleWebApiWriter"
        Me.Resizable = False
        Me.Tag = "36377"
        Me.Text = "OpenApi 调用"
        Me.tabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents TabPage2 As System.Windows.Forms.TabPage
    Private WithEvents TabPage3 As System.Windows.Forms.TabPage
    Private WithEvents grd As Ocx11.MyGrid
    Private WithEvents chkUseIsNull As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkDistinctFromSelf As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtRemark As System.Windows.Forms.RichTextBox
    Private WithEvents fra_tab As Ocx11.MyGroupBox
    Private WithEvents optOp As MetroFramework.Controls.MetroRadioButton
    Private WithEvents chkAppVBA As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_2 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_3 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_1 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_0 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkAppMenu As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkAppHide As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkOpUpd As MetroFramework.Controls.MetroCheckBox
    Private WithEvents cmdCond As MetroFramework.Controls.MetroButton
    Private WithEvents cmdSelTab As MetroFramework.Controls.MetroButton
    Friend WithEvents _optOp_4 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_6 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_5 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _optOp_9 As MetroFramework.Controls.MetroCheckBox
#End Region
End Class
End Namespace
