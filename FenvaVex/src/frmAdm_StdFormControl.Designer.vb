Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_StdFormControl
#Region "Windows 窗体设计器生成的代码 "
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
    Private WithEvents chkUseIsNull As MetroFramework.Controls.MetroCheckBox
    Private WithEvents optDs1 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents optDs0 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtcondition As MetroFramework.Controls.MetroTextBox
    Private WithEvents cboDatatables As Ocx11.MyNoEditCbo
    Private WithEvents Frame1 As Ocx11.MyGroupBox
    Private WithEvents chkOtherCanUpd As MetroFramework.Controls.MetroCheckBox
    Private WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Private WithEvents btnOK As MetroFramework.Controls.MetroButton
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    '注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。  
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtName = New MetroFramework.Controls.MetroTextBox()
        Me.Frame1 = New Ocx11.MyGroupBox(Me.components)
        Me.txtcondition = New MetroFramework.Controls.MetroTextBox()
        Me.cboDatatables = New Ocx11.MyNoEditCbo()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.optDs1 = New MetroFramework.Controls.MetroRadioButton()
        Me.cmdSelect = New MetroFramework.Controls.MetroButton()
        Me.optDs0 = New MetroFramework.Controls.MetroRadioButton()
        Me.cmdexpression = New MetroFramework.Controls.MetroButton()
        Me.chkUseIsNull = New MetroFramework.Controls.MetroCheckBox()
        Me.chkOtherCanUpd = New MetroFramework.Controls.MetroCheckBox()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.btnOK = New MetroFramework.Controls.MetroButton()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.lblDropDownClass = New MetroFramework.Controls.MetroLabel()
        Me.txtStdClass = New MetroFramework.Controls.MetroTextBox()
        Me.btnSelectClass = New MetroFramework.Controls.MetroButton()
        Me.txtMaxOfRow = New MetroFramework.Controls.MetroTextBox()
        Me.cboControlType = New Ocx11.MyNoEditCbo()
        Me.MetroLabel3 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel()
        Me.txtSplitChar = New MetroFramework.Controls.MetroTextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.picDropdown0 = New System.Windows.Forms.Panel()
        Me.grdval = New Ocx11.MyGrid()
        Me.cmdAdd = New MetroFramework.Controls.MetroButton()
        Me.cmdDelete = New MetroFramework.Controls.MetroButton()
        Me.cmdDown = New MetroFramework.Controls.MetroButton()
        Me.cmdUp = New MetroFramework.Controls.MetroButton()
        Me.picDropdown1 = New System.Windows.Forms.Panel()
        Me.lblLB = New MetroFramework.Controls.MetroLabel()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.cboOrderFields = New Ocx11.MyNoEditCbo()
        Me.cboFields = New Ocx11.MyNoEditCbo()
        Me.optOrder0 = New MetroFramework.Controls.MetroRadioButton()
        Me.optOrder1 = New MetroFramework.Controls.MetroRadioButton()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me.Frame1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.picDropdown0.SuspendLayout()
        CType(Me.grdval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picDropdown1.SuspendLayout()
        Me.SSTab1.SuspendLayout()
        Me.SuspendLayout()
        'txtName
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
        'Frame1
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.txtcondition)
        Me.Frame1.Controls.Add(Me.cboDatatables)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Controls.Add(Me.optDs1)
        Me.Frame1.Controls.Add(Me.cmdSelect)
        Me.Frame1.Controls.Add(Me.optDs0)
        Me.Frame1.Controls.Add(Me.cmdexpression)
        Me.Frame1.Controls.Add(Me.chkUseIsNull)
        Me.Frame1.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(7, 216)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(485, 160)
        Me.Frame1.TabIndex = 19
        Me.Frame1.TabStop = False
        Me.Frame1.Tag = "24003"
        Me.Frame1.Text = "数据来源  24003"
        'txtcondition
        Me.txtcondition.CustomButton.Image = Nothing
        Me.txtcondition.CustomButton.Location = New System.Drawing.Point(233, 1)
        Me.txtcondition.CustomButton.Name = ""
        Me.txtcondition.CustomButton.Size = New System.Drawing.Size(45, 45)
        Me.txtcondition.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtcondition.CustomButton.TabIndex = 1
        Me.txtcondition.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtcondition.CustomButton.UseSelectable = True
        Me.txtcondition.CustomButton.Visible = False
        Me.txtcondition.Lines = New String(-1) {}
        Me.txtcondition.Location = New System.Drawing.Point(124, 80)
        Me.txtcondition.MaxLength = 32767
        Me.txtcondition.Multiline = True
        Me.txtcondition.Name = "txtcondition"
        Me.txtcondition.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtcondition.ReadOnly = True
        Me.txtcondition.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtcondition.SelectedText = ""
        Me.txtcondition.SelectionLength = 0
        Me.txtcondition.SelectionStart = 0
        Me.txtcondition.ShortcutsEnabled = True
        Me.txtcondition.Size = New System.Drawing.Size(279, 47)
        Me.txtcondition.TabIndex = 2
        Me.txtcondition.UseSelectable = True
        Me.txtcondition.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtcondition.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtcondition.WordWrap = True
        'cboDatatables
        Me.cboDatatables.DisplayMember = "text"
        Me.cboDatatables.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboDatatables.ItemData = Nothing
        Me.cboDatatables.ItemHeight = 22
        Me.cboDatatables.Location = New System.Drawing.Point(124, 46)
        Me.cboDatatables.Name = "cboDatatables"
        Me.cboDatatables.Size = New System.Drawing.Size(279, 28)
        Me.cboDatatables.TabIndex = 1
        Me.cboDatatables.UseSelectable = True
        Me.cboDatatables.ValueMember = "item"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(32, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 17)
        Me.Label2.TabIndex = 23
        Me.Label2.Tag = "24006"
        Me.Label2.Text = "筛选条件: 24006"
        'optDs1
        Me.optDs1.AutoSize = True
        Me.optDs1.BackColor = System.Drawing.Color.Transparent
        Me.optDs1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDs1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDs1.Location = New System.Drawing.Point(15, 46)
        Me.optDs1.Name = "optDs1"
        Me.optDs1.Size = New System.Drawing.Size(119, 17)
        Me.optDs1.TabIndex = 22
        Me.optDs1.TabStop = True
        Me.optDs1.Tag = "24005"
        Me.optDs1.Text = "来自数据表24005"
        Me.optDs1.UseSelectable = True
        'cmdSelect
        Me.cmdSelect.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelect.Location = New System.Drawing.Point(409, 48)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(65, 25)
        Me.cmdSelect.TabIndex = 31
        Me.cmdSelect.Tag = "24026"
        Me.cmdSelect.Text = "选择...24026"
        Me.cmdSelect.UseSelectable = True
        'optDs0
        Me.optDs0.AutoSize = True
        Me.optDs0.BackColor = System.Drawing.Color.Transparent
        Me.optDs0.Checked = True
        Me.optDs0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDs0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDs0.Location = New System.Drawing.Point(15, 23)
        Me.optDs0.Name = "optDs0"
        Me.optDs0.Size = New System.Drawing.Size(115, 17)
        Me.optDs0.TabIndex = 21
        Me.optDs0.TabStop = True
        Me.optDs0.Tag = "24004"
        Me.optDs0.Text = "固定取值  24004"
        Me.optDs0.UseSelectable = True
        'cmdexpression
        Me.cmdexpression.BackColor = System.Drawing.SystemColors.Control
        Me.cmdexpression.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdexpression.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdexpression.Location = New System.Drawing.Point(409, 102)
        Me.cmdexpression.Name = "cmdexpression"
        Me.cmdexpression.Size = New System.Drawing.Size(65, 25)
        Me.cmdexpression.TabIndex = 30
        Me.cmdexpression.Tag = "24008"
        Me.cmdexpression.Text = "表达式.. 24008"
        Me.cmdexpression.UseSelectable = True
        'chkUseIsNull
        Me.chkUseIsNull.BackColor = System.Drawing.Color.Transparent
        Me.chkUseIsNull.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseIsNull.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseIsNull.Location = New System.Drawing.Point(124, 134)
        Me.chkUseIsNull.Name = "chkUseIsNull"
        Me.chkUseIsNull.Size = New System.Drawing.Size(304, 20)
        Me.chkUseIsNull.TabIndex = 24
        Me.chkUseIsNull.Tag = "36149"
        Me.chkUseIsNull.Text = "自动用默认值替换数据中的空值"
        Me.chkUseIsNull.UseSelectable = True
        'chkOtherCanUpd
        Me.chkOtherCanUpd.BackColor = System.Drawing.Color.Transparent
        Me.chkOtherCanUpd.Checked = True
        Me.chkOtherCanUpd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOtherCanUpd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOtherCanUpd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOtherCanUpd.Location = New System.Drawing.Point(7, 616)
        Me.chkOtherCanUpd.Name = "chkOtherCanUpd"
        Me.chkOtherCanUpd.Size = New System.Drawing.Size(205, 18)
        Me.chkOtherCanUpd.TabIndex = 4
        Me.chkOtherCanUpd.Tag = "24012"
        Me.chkOtherCanUpd.Text = "允许其它设计者修改 24012"
        Me.chkOtherCanUpd.UseSelectable = True
        'btnCancel
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(417, 612)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = "Cancel 2"
        Me.btnCancel.UseSelectable = True
        'btnOK
        Me.btnOK.BackColor = System.Drawing.SystemColors.Control
        Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOK.Highlight = True
        Me.btnOK.Location = New System.Drawing.Point(336, 612)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Tag = "1"
        Me.btnOK.Text = "OK 1"
        Me.btnOK.UseSelectable = True
        'Label1
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(14, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 40)
        Me.Label1.TabIndex = 6
        Me.Label1.Tag = "86007"
        Me.Label1.Text = "数据规范名称："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label1.WrapToLine = True
        'lblDropDownClass
        Me.lblDropDownClass.BackColor = System.Drawing.Color.Transparent
        Me.lblDropDownClass.FontSize = MetroFramework.MetroLabelSize.Small
        Me.lblDropDownClass.Location = New System.Drawing.Point(14, 71)
        Me.lblDropDownClass.Name = "lblDropDownClass"
        Me.lblDropDownClass.Size = New System.Drawing.Size(111, 40)
        Me.lblDropDownClass.TabIndex = 20
        Me.lblDropDownClass.Tag = "86008"
        Me.lblDropDownClass.Text = "选择框控件分类："
        Me.lblDropDownClass.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblDropDownClass.WrapToLine = True
        'txtStdClass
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
        Me.txtStdClass.Location = New System.Drawing.Point(131, 77)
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
        Me.txtStdClass.TabIndex = 21
        Me.txtStdClass.UseSelectable = True
        Me.txtStdClass.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtStdClass.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtStdClass.WordWrap = True
        'btnSelectClass
        Me.btnSelectClass.Location = New System.Drawing.Point(435, 77)
        Me.btnSelectClass.Name = "btnSelectClass"
        Me.btnSelectClass.Size = New System.Drawing.Size(46, 25)
        Me.btnSelectClass.TabIndex = 22
        Me.btnSelectClass.Text = "..."
        Me.btnSelectClass.UseSelectable = True
        'txtMaxOfRow
        Me.txtMaxOfRow.CustomButton.Image = Nothing
        Me.txtMaxOfRow.CustomButton.Location = New System.Drawing.Point(31, 1)
        Me.txtMaxOfRow.CustomButton.Name = ""
        Me.txtMaxOfRow.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtMaxOfRow.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMaxOfRow.CustomButton.TabIndex = 1
        Me.txtMaxOfRow.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMaxOfRow.CustomButton.UseSelectable = True
        Me.txtMaxOfRow.CustomButton.Visible = False
        Me.txtMaxOfRow.Lines = New String() {"3"}
        Me.txtMaxOfRow.Location = New System.Drawing.Point(131, 150)
        Me.txtMaxOfRow.MaxLength = 32767
        Me.txtMaxOfRow.Name = "txtMaxOfRow"
        Me.txtMaxOfRow.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMaxOfRow.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMaxOfRow.SelectedText = ""
        Me.txtMaxOfRow.SelectionLength = 0
        Me.txtMaxOfRow.SelectionStart = 0
        Me.txtMaxOfRow.ShortcutsEnabled = True
        Me.txtMaxOfRow.Size = New System.Drawing.Size(55, 25)
        Me.txtMaxOfRow.TabIndex = 36
        Me.txtMaxOfRow.Text = "3"
        Me.txtMaxOfRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMaxOfRow.UseSelectable = True
        Me.txtMaxOfRow.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMaxOfRow.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtMaxOfRow.WordWrap = True
        'cboControlType
        Me.cboControlType.DisplayMember = "text"
        Me.cboControlType.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboControlType.ItemData = Nothing
        Me.cboControlType.ItemHeight = 22
        Me.cboControlType.Location = New System.Drawing.Point(131, 112)
        Me.cboControlType.Name = "cboControlType"
        Me.cboControlType.Size = New System.Drawing.Size(298, 28)
        Me.cboControlType.TabIndex = 35
        Me.cboControlType.UseSelectable = True
        Me.cboControlType.ValueMember = "item"
        'MetroLabel3
        Me.MetroLabel3.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel3.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel3.FontSize = MetroFramework.MetroLabelSize.Small
        Me.MetroLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel3.Location = New System.Drawing.Point(14, 143)
        Me.MetroLabel3.Name = "MetroLabel3"
        Me.MetroLabel3.Size = New System.Drawing.Size(107, 40)
        Me.MetroLabel3.TabIndex = 33
        Me.MetroLabel3.Tag = "86005"
        Me.MetroLabel3.Text = "每行排列数量："
        Me.MetroLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MetroLabel3.WrapToLine = True
        'MetroLabel1
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel1.FontSize = MetroFramework.MetroLabelSize.Small
        Me.MetroLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel1.Location = New System.Drawing.Point(14, 116)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(68, 17)
        Me.MetroLabel1.TabIndex = 34
        Me.MetroLabel1.Tag = "86009"
        Me.MetroLabel1.Text = "控件类型："
        'MetroLabel2
        Me.MetroLabel2.AutoSize = True
        Me.MetroLabel2.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel2.FontSize = MetroFramework.MetroLabelSize.Small
        Me.MetroLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel2.Location = New System.Drawing.Point(14, 187)
        Me.MetroLabel2.Name = "MetroLabel2"
        Me.MetroLabel2.Size = New System.Drawing.Size(65, 20)
        Me.MetroLabel2.TabIndex = 33
        Me.MetroLabel2.Tag = "86012"
        Me.MetroLabel2.Text = "分隔符："
        'txtSplitChar
        Me.txtSplitChar.CustomButton.Image = Nothing
        Me.txtSplitChar.CustomButton.Location = New System.Drawing.Point(31, 1)
        Me.txtSplitChar.CustomButton.Name = ""
        Me.txtSplitChar.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSplitChar.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSplitChar.CustomButton.TabIndex = 1
        Me.txtSplitChar.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSplitChar.CustomButton.UseSelectable = True
        Me.txtSplitChar.CustomButton.Visible = False
        Me.txtSplitChar.Lines = New String() {","}
        Me.txtSplitChar.Location = New System.Drawing.Point(131, 185)
        Me.txtSplitChar.MaxLength = 10
        Me.txtSplitChar.Name = "txtSplitChar"
        Me.txtSplitChar.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSplitChar.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSplitChar.SelectedText = ""
        Me.txtSplitChar.SelectionLength = 0
        Me.txtSplitChar.SelectionStart = 0
        Me.txtSplitChar.ShortcutsEnabled = True
        Me.txtSplitChar.Size = New System.Drawing.Size(55, 25)
        Me.txtSplitChar.TabIndex = 36
        Me.txtSplitChar.Text = ","
        Me.txtSplitChar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSplitChar.UseSelectable = True
        Me.txtSplitChar.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSplitChar.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtSplitChar.WordWrap = True
        'TabPage1
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.picDropdown1)
        Me.TabPage1.Controls.Add(Me.picDropdown0)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(477, 198)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "86006"
        Me.TabPage1.Text = "选择框控件"
        'picDropdown0
        Me.picDropdown0.BackColor = System.Drawing.Color.Transparent
        Me.picDropdown0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDropdown0.Controls.Add(Me.cmdUp)
        Me.picDropdown0.Controls.Add(Me.cmdDown)
        Me.picDropdown0.Controls.Add(Me.cmdDelete)
        Me.picDropdown0.Controls.Add(Me.cmdAdd)
        Me.picDropdown0.Controls.Add(Me.grdval)
        Me.picDropdown0.Cursor = System.Windows.Forms.Cursors.Default
        Me.picDropdown0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picDropdown0.Location = New System.Drawing.Point(5, 6)
        Me.picDropdown0.Name = "picDropdown0"
        Me.picDropdown0.Size = New System.Drawing.Size(469, 203)
        Me.picDropdown0.TabIndex = 13
        Me.picDropdown0.TabStop = True
        'grdval
        Me.grdval.AllowUserToAddRows = False
        Me.grdval.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdval.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdval.AutoSort = True
        Me.grdval.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdval.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdval.CanPaste2Popup = False
        Me.grdval.ChkMultiSelect = True
        Me.grdval.ClickCellToChecked = True
        Me.grdval.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdval.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdval.ColumnHeadersHeight = 30
        Me.grdval.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdval.CtrlShiftSelectMode = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdval.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdval.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdval.GridColor = System.Drawing.SystemColors.Control
        Me.grdval.ImageValue = Nothing
        Me.grdval.Location = New System.Drawing.Point(4, 4)
        Me.grdval.MultiSelectChecked = False
        Me.grdval.Name = "grdval"
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdval.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdval.RowHeadersWidth = 30
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        Me.grdval.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdval.RowTemplate.Height = 23
        Me.grdval.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdval.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdval.Size = New System.Drawing.Size(388, 192)
        Me.grdval.TabIndex = 14
        Me.grdval.Value = Nothing
        Me.grdval.ValueIsIcon = False
        'cmdAdd
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(396, 4)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(65, 25)
        Me.cmdAdd.TabIndex = 15
        Me.cmdAdd.Tag = "24018"
        Me.cmdAdd.Text = "添加"
        Me.cmdAdd.UseSelectable = True
        'cmdDelete
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(396, 35)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(65, 25)
        Me.cmdDelete.TabIndex = 16
        Me.cmdDelete.Tag = "24019"
        Me.cmdDelete.Text = "删除"
        Me.cmdDelete.UseSelectable = True
        'cmdDown
        Me.cmdDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDown.Location = New System.Drawing.Point(396, 171)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(65, 25)
        Me.cmdDown.TabIndex = 18
        Me.cmdDown.Tag = "24021"
        Me.cmdDown.Text = "下移"
        Me.cmdDown.UseSelectable = True
        'cmdUp
        Me.cmdUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUp.Location = New System.Drawing.Point(396, 140)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(65, 25)
        Me.cmdUp.TabIndex = 17
        Me.cmdUp.Tag = "24020"
        Me.cmdUp.Text = "上移"
        Me.cmdUp.UseSelectable = True
        'picDropdown1
        Me.picDropdown1.BackColor = System.Drawing.Color.Transparent
        Me.picDropdown1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDropdown1.Controls.Add(Me.optOrder1)
        Me.picDropdown1.Controls.Add(Me.optOrder0)
        Me.picDropdown1.Controls.Add(Me.cboFields)
        Me.picDropdown1.Controls.Add(Me.cboOrderFields)
        Me.picDropdown1.Controls.Add(Me.Label3)
        Me.picDropdown1.Controls.Add(Me.Label4)
        Me.picDropdown1.Controls.Add(Me.lblLB)
        Me.picDropdown1.Cursor = System.Windows.Forms.Cursors.Default
        Me.picDropdown1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picDropdown1.Location = New System.Drawing.Point(5, 6)
        Me.picDropdown1.Name = "picDropdown1"
        Me.picDropdown1.Size = New System.Drawing.Size(469, 203)
        Me.picDropdown1.TabIndex = 16
        Me.picDropdown1.TabStop = True
        'lblLB
        Me.lblLB.AutoSize = True
        Me.lblLB.BackColor = System.Drawing.Color.Transparent
        Me.lblLB.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLB.Location = New System.Drawing.Point(18, 16)
        Me.lblLB.Name = "lblLB"
        Me.lblLB.Size = New System.Drawing.Size(65, 20)
        Me.lblLB.TabIndex = 11
        Me.lblLB.Tag = "86010"
        Me.lblLB.Text = "取值列表"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(18, 102)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 20)
        Me.Label4.TabIndex = 25
        Me.Label4.Tag = "24023"
        Me.Label4.Text = "排序方式"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(18, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 20)
        Me.Label3.TabIndex = 29
        Me.Label3.Tag = "24022"
        Me.Label3.Text = "排序字段"
        'cboOrderFields
        Me.cboOrderFields.DisplayMember = "text"
        Me.cboOrderFields.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboOrderFields.ItemData = Nothing
        Me.cboOrderFields.ItemHeight = 22
        Me.cboOrderFields.Location = New System.Drawing.Point(114, 56)
        Me.cboOrderFields.Name = "cboOrderFields"
        Me.cboOrderFields.Size = New System.Drawing.Size(279, 28)
        Me.cboOrderFields.TabIndex = 28
        Me.cboOrderFields.UseSelectable = True
        Me.cboOrderFields.ValueMember = "item"
        'cboFields
        Me.cboFields.DisplayMember = "text"
        Me.cboFields.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboFields.ItemData = Nothing
        Me.cboFields.ItemHeight = 22
        Me.cboFields.Location = New System.Drawing.Point(114, 12)
        Me.cboFields.Name = "cboFields"
        Me.cboFields.Size = New System.Drawing.Size(279, 28)
        Me.cboFields.TabIndex = 12
        Me.cboFields.UseSelectable = True
        Me.cboFields.ValueMember = "item"
        'optOrder0
        Me.optOrder0.BackColor = System.Drawing.Color.Transparent
        Me.optOrder0.Checked = True
        Me.optOrder0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOrder0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOrder0.Location = New System.Drawing.Point(113, 102)
        Me.optOrder0.Name = "optOrder0"
        Me.optOrder0.Size = New System.Drawing.Size(100, 20)
        Me.optOrder0.TabIndex = 26
        Me.optOrder0.TabStop = True
        Me.optOrder0.Tag = "24024"
        Me.optOrder0.Text = "升序24024"
        Me.optOrder0.UseSelectable = True
        'optOrder1
        Me.optOrder1.BackColor = System.Drawing.Color.Transparent
        Me.optOrder1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optOrder1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optOrder1.Location = New System.Drawing.Point(219, 102)
        Me.optOrder1.Name = "optOrder1"
        Me.optOrder1.Size = New System.Drawing.Size(115, 20)
        Me.optOrder1.TabIndex = 27
        Me.optOrder1.TabStop = True
        Me.optOrder1.Tag = "24025"
        Me.optOrder1.Text = "降序24025"
        Me.optOrder1.UseSelectable = True
        'SSTab1
        Me.SSTab1.Controls.Add(Me.TabPage1)
        Me.SSTab1.Location = New System.Drawing.Point(7, 382)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(485, 224)
        Me.SSTab1.TabIndex = 9
        'frmAdm_StdFormControl
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(502, 647)
        Me.Controls.Add(Me.txtSplitChar)
        Me.Controls.Add(Me.txtMaxOfRow)
        Me.Controls.Add(Me.cboControlType)
        Me.Controls.Add(Me.MetroLabel2)
        Me.Controls.Add(Me.MetroLabel3)
        Me.Controls.Add(Me.MetroLabel1)
        Me.Controls.Add(Me.btnSelectClass)
        Me.Controls.Add(Me.txtStdClass)
        Me.Controls.Add(Me.lblDropDownClass)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.chkOtherCanUpd)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SSTab1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(184, 250)
        Me.Name = "frmAdm_StdFormControl"
        Me.Resizable = False
        Me.Tag = "86011"
        Me.Text = "定义选择框控件数据规范"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.picDropdown0.ResumeLayout(False)
        CType(Me.grdval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picDropdown1.ResumeLayout(False)
        Me.picDropdown1.PerformLayout()
        Me.SSTab1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents cmdSelect As MetroFramework.Controls.MetroButton
    Private WithEvents cmdexpression As MetroFramework.Controls.MetroButton
    Friend WithEvents lblDropDownClass As MetroFramework.Controls.MetroLabel
    Friend WithEvents txtStdClass As MetroFramework.Controls.MetroTextBox
    Friend WithEvents btnSelectClass As MetroFramework.Controls.MetroButton
    Private WithEvents txtMaxOfRow As MetroFramework.Controls.MetroTextBox
    Private WithEvents cboControlType As Ocx11.MyNoEditCbo
    Private WithEvents MetroLabel3 As MetroFramework.Controls.MetroLabel
    Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Private WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtSplitChar As MetroFramework.Controls.MetroTextBox
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents picDropdown1 As System.Windows.Forms.Panel
    Private WithEvents optOrder1 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents optOrder0 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents cboFields As Ocx11.MyNoEditCbo
    Private WithEvents cboOrderFields As Ocx11.MyNoEditCbo
    Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Private WithEvents lblLB As MetroFramework.Controls.MetroLabel
    Private WithEvents picDropdown0 As System.Windows.Forms.Panel
    Private WithEvents cmdUp As MetroFramework.Controls.MetroButton
    Private WithEvents cmdDown As MetroFramework.Controls.MetroButton
    Private WithEvents cmdDelete As MetroFramework.Controls.MetroButton
    Private WithEvents cmdAdd As MetroFramework.Controls.MetroButton
    Private WithEvents grdval As Ocx11.MyGrid
    Private WithEvents SSTab1 As System.Windows.Forms.TabControl
#End Region
End Class
End Namespace
