Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRun_TmpRmd
    Inherits BaseDialogForm
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	'窗体重写 Dispose，以清理组件列表。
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
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents txtName As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Private WithEvents Frame1 As Ocx11.MyGroupBox
    Private WithEvents Frame2 As Ocx11.MyGroupBox
    Private WithEvents txtBody As MetroFramework.Controls.MetroTextBox
    Private WithEvents btnTmp As MetroFramework.Controls.MetroButton
    Private WithEvents txtTmp As MetroFramework.Controls.MetroTextBox
    Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Private WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
    Friend WithEvents rdoByExp As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents rdoByFld As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents pnlByExp As System.Windows.Forms.Panel
    Private WithEvents MetroLabel6 As MetroFramework.Controls.MetroLabel
    Private WithEvents btnTriggerCond As MetroFramework.Controls.MetroButton
    Private WithEvents txtTriggerCond As MetroFramework.Controls.MetroTextBox
    Private WithEvents MetroLabel7 As MetroFramework.Controls.MetroLabel
    Private WithEvents MetroLabel9 As MetroFramework.Controls.MetroLabel
    Private WithEvents MetroLabel8 As MetroFramework.Controls.MetroLabel
    Private WithEvents btnBody As MetroFramework.Controls.MetroButton
    Private WithEvents btnTitle As MetroFramework.Controls.MetroButton
    Private WithEvents txtTitle As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtSchedule As MetroFramework.Controls.MetroTextBox
    Private WithEvents btnSchedule As MetroFramework.Controls.MetroButton
    Friend WithEvents pnlByFld As System.Windows.Forms.Panel
    Private WithEvents cboRmdTimeUnit As Ocx11.MyNoEditCbo
    Friend WithEvents nudRmdTimeNum As System.Windows.Forms.NumericUpDown
    Private WithEvents MetroLabel5 As MetroFramework.Controls.MetroLabel
    Private WithEvents MetroLabel3 As MetroFramework.Controls.MetroLabel
    Private WithEvents dtRemindTime0 As DateTimePicker
    Private WithEvents btnCond As MetroFramework.Controls.MetroButton
    Private WithEvents cboRmdTimeType As Ocx11.MyNoEditCbo
    Private WithEvents txtCond As MetroFramework.Controls.MetroTextBox
    Private WithEvents MetroLabel4 As MetroFramework.Controls.MetroLabel
    Private WithEvents cboFld As Ocx11.MyNoEditCbo
    'NOTE: 以下过程是 Windows 窗体设计器所必需的
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtName = New MetroFramework.Controls.MetroTextBox()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.Frame2 = New Ocx11.MyGroupBox(Me.components)
        Me.btnBody = New MetroFramework.Controls.MetroButton()
        Me.btnTitle = New MetroFramework.Controls.MetroButton()
        Me.txtTitle = New MetroFramework.Controls.MetroTextBox()
        Me.MetroLabel9 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel8 = New MetroFramework.Controls.MetroLabel()
        Me.txtBody = New MetroFramework.Controls.MetroTextBox()
        Me.Frame1 = New Ocx11.MyGroupBox(Me.components)
        Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel()
        Me.rdoByExp = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoByFld = New MetroFramework.Controls.MetroRadioButton()
        Me.pnlByExp = New System.Windows.Forms.Panel()
        Me.txtSchedule = New MetroFramework.Controls.MetroTextBox()
        Me.MetroLabel7 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel6 = New MetroFramework.Controls.MetroLabel()
        Me.btnSchedule = New MetroFramework.Controls.MetroButton()
        Me.btnTriggerCond = New MetroFramework.Controls.MetroButton()
        Me.txtTriggerCond = New MetroFramework.Controls.MetroTextBox()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.btnTmp = New MetroFramework.Controls.MetroButton()
        Me.txtTmp = New MetroFramework.Controls.MetroTextBox()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.cboFld = New Ocx11.MyNoEditCbo()
        Me.MetroLabel4 = New MetroFramework.Controls.MetroLabel()
        Me.txtCond = New MetroFramework.Controls.MetroTextBox()
        Me.cboRmdTimeType = New Ocx11.MyNoEditCbo()
        Me.btnCond = New MetroFramework.Controls.MetroButton()
        Me.dtRemindTime0 = New System.Windows.Forms.DateTimePicker()
        Me.MetroLabel3 = New MetroFramework.Controls.MetroLabel()
        Me.MetroLabel5 = New MetroFramework.Controls.MetroLabel()
        Me.nudRmdTimeNum = New System.Windows.Forms.NumericUpDown()
        Me.cboRmdTimeUnit = New Ocx11.MyNoEditCbo()
        Me.pnlByFld = New System.Windows.Forms.Panel()
        Me.Frame2.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.pnlByExp.SuspendLayout()
        CType(Me.nudRmdTimeNum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlByFld.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtName
        '
        '
        '
        '
        Me.txtName.CustomButton.Image = Nothing
        Me.txtName.CustomButton.Location = New System.Drawing.Point(241, 1)
        Me.txtName.CustomButton.Name = ""
        Me.txtName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtName.CustomButton.TabIndex = 1
        Me.txtName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtName.CustomButton.UseSelectable = True
        Me.txtName.CustomButton.Visible = False
        Me.txtName.Lines = New String(-1) {}
        Me.txtName.Location = New System.Drawing.Point(135, 40)
        Me.txtName.MaxLength = 32767
        Me.txtName.Name = "txtName"
        Me.txtName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtName.SelectedText = ""
        Me.txtName.SelectionLength = 0
        Me.txtName.SelectionStart = 0
        Me.txtName.ShortcutsEnabled = True
        Me.txtName.Size = New System.Drawing.Size(265, 25)
        Me.txtName.TabIndex = 1
        Me.txtName.UseSelectable = True
        Me.txtName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtName.WordWrap = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(525, 467)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 8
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
        Me.cmdOk.Location = New System.Drawing.Point(445, 467)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 7
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'Frame2
        '
        Me.Frame2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me.btnBody)
        Me.Frame2.Controls.Add(Me.btnTitle)
        Me.Frame2.Controls.Add(Me.txtTitle)
        Me.Frame2.Controls.Add(Me.MetroLabel9)
        Me.Frame2.Controls.Add(Me.MetroLabel8)
        Me.Frame2.Controls.Add(Me.txtBody)
        Me.Frame2.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(9, 320)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(591, 141)
        Me.Frame2.TabIndex = 5
        Me.Frame2.TabStop = False
        Me.Frame2.Tag = "86612"
        Me.Frame2.Text = "提醒内容"
        '
        'btnBody
        '
        Me.btnBody.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBody.BackColor = System.Drawing.SystemColors.Control
        Me.btnBody.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnBody.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnBody.Location = New System.Drawing.Point(501, 63)
        Me.btnBody.Name = "btnBody"
        Me.btnBody.Size = New System.Drawing.Size(75, 25)
        Me.btnBody.TabIndex = 96
        Me.btnBody.Tag = "54703"
        Me.btnBody.Text = "设置..."
        Me.btnBody.UseSelectable = True
        '
        'btnTitle
        '
        Me.btnTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTitle.BackColor = System.Drawing.SystemColors.Control
        Me.btnTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTitle.Location = New System.Drawing.Point(501, 32)
        Me.btnTitle.Name = "btnTitle"
        Me.btnTitle.Size = New System.Drawing.Size(75, 25)
        Me.btnTitle.TabIndex = 95
        Me.btnTitle.Tag = "54703"
        Me.btnTitle.Text = "设置..."
        Me.btnTitle.UseSelectable = True
        '
        'txtTitle
        '
        Me.txtTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtTitle.CustomButton.Image = Nothing
        Me.txtTitle.CustomButton.Location = New System.Drawing.Point(377, 1)
        Me.txtTitle.CustomButton.Name = ""
        Me.txtTitle.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTitle.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTitle.CustomButton.TabIndex = 1
        Me.txtTitle.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTitle.CustomButton.UseSelectable = True
        Me.txtTitle.CustomButton.Visible = False
        Me.txtTitle.Lines = New String(-1) {}
        Me.txtTitle.Location = New System.Drawing.Point(94, 32)
        Me.txtTitle.MaxLength = 32767
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTitle.ReadOnly = True
        Me.txtTitle.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTitle.SelectedText = ""
        Me.txtTitle.SelectionLength = 0
        Me.txtTitle.SelectionStart = 0
        Me.txtTitle.ShortcutsEnabled = True
        Me.txtTitle.Size = New System.Drawing.Size(401, 25)
        Me.txtTitle.TabIndex = 20
        Me.txtTitle.UseSelectable = True
        Me.txtTitle.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTitle.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtTitle.WordWrap = True
        '
        'MetroLabel9
        '
        Me.MetroLabel9.AutoSize = True
        Me.MetroLabel9.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel9.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel9.Location = New System.Drawing.Point(7, 63)
        Me.MetroLabel9.Name = "MetroLabel9"
        Me.MetroLabel9.Size = New System.Drawing.Size(37, 20)
        Me.MetroLabel9.TabIndex = 19
        Me.MetroLabel9.Tag = "86614"
        Me.MetroLabel9.Text = "正文"
        '
        'MetroLabel8
        '
        Me.MetroLabel8.AutoSize = True
        Me.MetroLabel8.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel8.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel8.Location = New System.Drawing.Point(7, 32)
        Me.MetroLabel8.Name = "MetroLabel8"
        Me.MetroLabel8.Size = New System.Drawing.Size(37, 20)
        Me.MetroLabel8.TabIndex = 19
        Me.MetroLabel8.Tag = "86613"
        Me.MetroLabel8.Text = "摘要"
        '
        'txtBody
        '
        Me.txtBody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBody.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtBody.CustomButton.Image = Nothing
        Me.txtBody.CustomButton.Location = New System.Drawing.Point(335, 1)
        Me.txtBody.CustomButton.Name = ""
        Me.txtBody.CustomButton.Size = New System.Drawing.Size(65, 65)
        Me.txtBody.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtBody.CustomButton.TabIndex = 1
        Me.txtBody.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtBody.CustomButton.UseSelectable = True
        Me.txtBody.CustomButton.Visible = False
        Me.txtBody.Lines = New String(-1) {}
        Me.txtBody.Location = New System.Drawing.Point(94, 63)
        Me.txtBody.MaxLength = 32767
        Me.txtBody.Multiline = True
        Me.txtBody.Name = "txtBody"
        Me.txtBody.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtBody.ReadOnly = True
        Me.txtBody.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtBody.SelectedText = ""
        Me.txtBody.SelectionLength = 0
        Me.txtBody.SelectionStart = 0
        Me.txtBody.ShortcutsEnabled = True
        Me.txtBody.Size = New System.Drawing.Size(401, 67)
        Me.txtBody.TabIndex = 10
        Me.txtBody.UseSelectable = True
        Me.txtBody.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtBody.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtBody.WordWrap = True
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.MetroLabel2)
        Me.Frame1.Controls.Add(Me.rdoByExp)
        Me.Frame1.Controls.Add(Me.rdoByFld)
        Me.Frame1.Controls.Add(Me.pnlByFld)
        Me.Frame1.Controls.Add(Me.pnlByExp)
        Me.Frame1.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(9, 102)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(591, 212)
        Me.Frame1.TabIndex = 2
        Me.Frame1.TabStop = False
        Me.Frame1.Tag = "86603"
        Me.Frame1.Text = "提醒触发条件"
        '
        'MetroLabel2
        '
        Me.MetroLabel2.AutoSize = True
        Me.MetroLabel2.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel2.Location = New System.Drawing.Point(7, 29)
        Me.MetroLabel2.Name = "MetroLabel2"
        Me.MetroLabel2.Size = New System.Drawing.Size(65, 20)
        Me.MetroLabel2.TabIndex = 17
        Me.MetroLabel2.Tag = "86604"
        Me.MetroLabel2.Text = "触发类型"
        '
        'rdoByExp
        '
        Me.rdoByExp.AutoSize = True
        Me.rdoByExp.Location = New System.Drawing.Point(354, 32)
        Me.rdoByExp.Name = "rdoByExp"
        Me.rdoByExp.Size = New System.Drawing.Size(96, 17)
        Me.rdoByExp.TabIndex = 6
        Me.rdoByExp.Tag = "86606"
        Me.rdoByExp.Text = "自定义表达式"
        Me.rdoByExp.UseSelectable = True
        '
        'rdoByFld
        '
        Me.rdoByFld.AutoSize = True
        Me.rdoByFld.Location = New System.Drawing.Point(126, 32)
        Me.rdoByFld.Name = "rdoByFld"
        Me.rdoByFld.Size = New System.Drawing.Size(108, 17)
        Me.rdoByFld.TabIndex = 5
        Me.rdoByFld.Tag = "86605"
        Me.rdoByFld.Text = "根据日期字段值"
        Me.rdoByFld.UseSelectable = True
        '
        'pnlByExp
        '
        Me.pnlByExp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlByExp.Controls.Add(Me.txtSchedule)
        Me.pnlByExp.Controls.Add(Me.MetroLabel7)
        Me.pnlByExp.Controls.Add(Me.MetroLabel6)
        Me.pnlByExp.Controls.Add(Me.btnSchedule)
        Me.pnlByExp.Controls.Add(Me.btnTriggerCond)
        Me.pnlByExp.Controls.Add(Me.txtTriggerCond)
        Me.pnlByExp.Location = New System.Drawing.Point(4, 52)
        Me.pnlByExp.Name = "pnlByExp"
        Me.pnlByExp.Size = New System.Drawing.Size(580, 154)
        Me.pnlByExp.TabIndex = 17
        '
        'txtSchedule
        '
        Me.txtSchedule.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSchedule.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtSchedule.CustomButton.Image = Nothing
        Me.txtSchedule.CustomButton.Location = New System.Drawing.Point(345, 2)
        Me.txtSchedule.CustomButton.Name = ""
        Me.txtSchedule.CustomButton.Size = New System.Drawing.Size(53, 53)
        Me.txtSchedule.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSchedule.CustomButton.TabIndex = 1
        Me.txtSchedule.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSchedule.CustomButton.UseSelectable = True
        Me.txtSchedule.CustomButton.Visible = False
        Me.txtSchedule.Lines = New String(-1) {}
        Me.txtSchedule.Location = New System.Drawing.Point(90, 89)
        Me.txtSchedule.MaxLength = 32767
        Me.txtSchedule.Multiline = True
        Me.txtSchedule.Name = "txtSchedule"
        Me.txtSchedule.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSchedule.ReadOnly = True
        Me.txtSchedule.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSchedule.SelectedText = ""
        Me.txtSchedule.SelectionLength = 0
        Me.txtSchedule.SelectionStart = 0
        Me.txtSchedule.ShortcutsEnabled = True
        Me.txtSchedule.Size = New System.Drawing.Size(401, 58)
        Me.txtSchedule.TabIndex = 102
        Me.txtSchedule.UseSelectable = True
        Me.txtSchedule.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSchedule.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtSchedule.WordWrap = True
        '
        'MetroLabel7
        '
        Me.MetroLabel7.AutoSize = True
        Me.MetroLabel7.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel7.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel7.Location = New System.Drawing.Point(3, 89)
        Me.MetroLabel7.Name = "MetroLabel7"
        Me.MetroLabel7.Size = New System.Drawing.Size(65, 20)
        Me.MetroLabel7.TabIndex = 98
        Me.MetroLabel7.Tag = "86608"
        Me.MetroLabel7.Text = "检查周期"
        '
        'MetroLabel6
        '
        Me.MetroLabel6.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel6.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel6.Location = New System.Drawing.Point(3, 11)
        Me.MetroLabel6.Name = "MetroLabel6"
        Me.MetroLabel6.Size = New System.Drawing.Size(81, 40)
        Me.MetroLabel6.TabIndex = 97
        Me.MetroLabel6.Tag = "86607"
        Me.MetroLabel6.Text = "触发条件"
        Me.MetroLabel6.WrapToLine = True
        '
        'btnSchedule
        '
        Me.btnSchedule.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSchedule.BackColor = System.Drawing.SystemColors.Control
        Me.btnSchedule.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSchedule.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSchedule.Location = New System.Drawing.Point(497, 89)
        Me.btnSchedule.Name = "btnSchedule"
        Me.btnSchedule.Size = New System.Drawing.Size(75, 25)
        Me.btnSchedule.TabIndex = 96
        Me.btnSchedule.Tag = "54703"
        Me.btnSchedule.Text = "设置..."
        Me.btnSchedule.UseSelectable = True
        '
        'btnTriggerCond
        '
        Me.btnTriggerCond.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTriggerCond.BackColor = System.Drawing.SystemColors.Control
        Me.btnTriggerCond.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTriggerCond.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTriggerCond.Location = New System.Drawing.Point(497, 11)
        Me.btnTriggerCond.Name = "btnTriggerCond"
        Me.btnTriggerCond.Size = New System.Drawing.Size(75, 25)
        Me.btnTriggerCond.TabIndex = 96
        Me.btnTriggerCond.Tag = "54703"
        Me.btnTriggerCond.Text = "设置..."
        Me.btnTriggerCond.UseSelectable = True
        '
        'txtTriggerCond
        '
        Me.txtTriggerCond.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTriggerCond.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtTriggerCond.CustomButton.Image = Nothing
        Me.txtTriggerCond.CustomButton.Location = New System.Drawing.Point(335, 1)
        Me.txtTriggerCond.CustomButton.Name = ""
        Me.txtTriggerCond.CustomButton.Size = New System.Drawing.Size(65, 65)
        Me.txtTriggerCond.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTriggerCond.CustomButton.TabIndex = 1
        Me.txtTriggerCond.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTriggerCond.CustomButton.UseSelectable = True
        Me.txtTriggerCond.CustomButton.Visible = False
        Me.txtTriggerCond.Lines = New String(-1) {}
        Me.txtTriggerCond.Location = New System.Drawing.Point(90, 11)
        Me.txtTriggerCond.MaxLength = 32767
        Me.txtTriggerCond.Multiline = True
        Me.txtTriggerCond.Name = "txtTriggerCond"
        Me.txtTriggerCond.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTriggerCond.ReadOnly = True
        Me.txtTriggerCond.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTriggerCond.SelectedText = ""
        Me.txtTriggerCond.SelectionLength = 0
        Me.txtTriggerCond.SelectionStart = 0
        Me.txtTriggerCond.ShortcutsEnabled = True
        Me.txtTriggerCond.Size = New System.Drawing.Size(401, 67)
        Me.txtTriggerCond.TabIndex = 95
        Me.txtTriggerCond.UseSelectable = True
        Me.txtTriggerCond.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTriggerCond.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtTriggerCond.WordWrap = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "86601"
        Me.Label1.Text = "提醒名称"
        '
        'btnTmp
        '
        Me.btnTmp.BackColor = System.Drawing.SystemColors.Control
        Me.btnTmp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnTmp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnTmp.Location = New System.Drawing.Point(406, 71)
        Me.btnTmp.Name = "btnTmp"
        Me.btnTmp.Size = New System.Drawing.Size(29, 25)
        Me.btnTmp.TabIndex = 15
        Me.btnTmp.Tag = "27003"
        Me.btnTmp.Text = "... 27003"
        Me.btnTmp.UseSelectable = True
        '
        'txtTmp
        '
        '
        '
        '
        Me.txtTmp.CustomButton.Image = Nothing
        Me.txtTmp.CustomButton.Location = New System.Drawing.Point(241, 1)
        Me.txtTmp.CustomButton.Name = ""
        Me.txtTmp.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTmp.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTmp.CustomButton.TabIndex = 1
        Me.txtTmp.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTmp.CustomButton.UseSelectable = True
        Me.txtTmp.CustomButton.Visible = False
        Me.txtTmp.Lines = New String(-1) {}
        Me.txtTmp.Location = New System.Drawing.Point(135, 71)
        Me.txtTmp.MaxLength = 32767
        Me.txtTmp.Name = "txtTmp"
        Me.txtTmp.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTmp.ReadOnly = True
        Me.txtTmp.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTmp.SelectedText = ""
        Me.txtTmp.SelectionLength = 0
        Me.txtTmp.SelectionStart = 0
        Me.txtTmp.ShortcutsEnabled = True
        Me.txtTmp.Size = New System.Drawing.Size(265, 25)
        Me.txtTmp.TabIndex = 14
        Me.txtTmp.UseSelectable = True
        Me.txtTmp.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTmp.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtTmp.WordWrap = True
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel1.Location = New System.Drawing.Point(16, 71)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(65, 20)
        Me.MetroLabel1.TabIndex = 16
        Me.MetroLabel1.Tag = "86602"
        Me.MetroLabel1.Text = "选择模板"
        '
        'cboFld
        '
        Me.cboFld.DisplayMember = "text"
        Me.cboFld.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboFld.FormattingEnabled = True
        Me.cboFld.ItemData = Nothing
        Me.cboFld.ItemHeight = 22
        Me.cboFld.Location = New System.Drawing.Point(90, 7)
        Me.cboFld.Name = "cboFld"
        Me.cboFld.Size = New System.Drawing.Size(297, 28)
        Me.cboFld.TabIndex = 19
        Me.cboFld.UseSelectable = True
        Me.cboFld.ValueMember = "item"
        '
        'MetroLabel4
        '
        Me.MetroLabel4.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel4.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel4.Location = New System.Drawing.Point(2, 36)
        Me.MetroLabel4.Name = "MetroLabel4"
        Me.MetroLabel4.Size = New System.Drawing.Size(82, 40)
        Me.MetroLabel4.TabIndex = 20
        Me.MetroLabel4.Tag = "86610"
        Me.MetroLabel4.Text = "提醒时间"
        Me.MetroLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MetroLabel4.WrapToLine = True
        '
        'txtCond
        '
        Me.txtCond.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCond.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtCond.CustomButton.Image = Nothing
        Me.txtCond.CustomButton.Location = New System.Drawing.Point(335, 1)
        Me.txtCond.CustomButton.Name = ""
        Me.txtCond.CustomButton.Size = New System.Drawing.Size(65, 65)
        Me.txtCond.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtCond.CustomButton.TabIndex = 1
        Me.txtCond.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtCond.CustomButton.UseSelectable = True
        Me.txtCond.CustomButton.Visible = False
        Me.txtCond.Lines = New String(-1) {}
        Me.txtCond.Location = New System.Drawing.Point(90, 75)
        Me.txtCond.MaxLength = 32767
        Me.txtCond.Multiline = True
        Me.txtCond.Name = "txtCond"
        Me.txtCond.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCond.ReadOnly = True
        Me.txtCond.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtCond.SelectedText = ""
        Me.txtCond.SelectionLength = 0
        Me.txtCond.SelectionStart = 0
        Me.txtCond.ShortcutsEnabled = True
        Me.txtCond.Size = New System.Drawing.Size(401, 67)
        Me.txtCond.TabIndex = 3
        Me.txtCond.UseSelectable = True
        Me.txtCond.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtCond.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtCond.WordWrap = True
        '
        'cboRmdTimeType
        '
        Me.cboRmdTimeType.DisplayMember = "text"
        Me.cboRmdTimeType.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboRmdTimeType.FormattingEnabled = True
        Me.cboRmdTimeType.ItemData = Nothing
        Me.cboRmdTimeType.ItemHeight = 22
        Me.cboRmdTimeType.Location = New System.Drawing.Point(90, 41)
        Me.cboRmdTimeType.Name = "cboRmdTimeType"
        Me.cboRmdTimeType.Size = New System.Drawing.Size(108, 28)
        Me.cboRmdTimeType.TabIndex = 21
        Me.cboRmdTimeType.UseSelectable = True
        Me.cboRmdTimeType.ValueMember = "item"
        '
        'btnCond
        '
        Me.btnCond.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCond.BackColor = System.Drawing.SystemColors.Control
        Me.btnCond.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCond.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCond.Location = New System.Drawing.Point(497, 75)
        Me.btnCond.Name = "btnCond"
        Me.btnCond.Size = New System.Drawing.Size(75, 25)
        Me.btnCond.TabIndex = 4
        Me.btnCond.Tag = "54703"
        Me.btnCond.Text = "设置..."
        Me.btnCond.UseSelectable = True
        '
        'dtRemindTime0
        '
        Me.dtRemindTime0.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.dtRemindTime0.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtRemindTime0.Location = New System.Drawing.Point(350, 43)
        Me.dtRemindTime0.Name = "dtRemindTime0"
        Me.dtRemindTime0.ShowUpDown = True
        Me.dtRemindTime0.Size = New System.Drawing.Size(72, 23)
        Me.dtRemindTime0.TabIndex = 93
        '
        'MetroLabel3
        '
        Me.MetroLabel3.AutoSize = True
        Me.MetroLabel3.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel3.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel3.Location = New System.Drawing.Point(3, 11)
        Me.MetroLabel3.Name = "MetroLabel3"
        Me.MetroLabel3.Size = New System.Drawing.Size(65, 20)
        Me.MetroLabel3.TabIndex = 18
        Me.MetroLabel3.Tag = "86609"
        Me.MetroLabel3.Text = "日期字段"
        '
        'MetroLabel5
        '
        Me.MetroLabel5.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel5.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel5.Location = New System.Drawing.Point(3, 75)
        Me.MetroLabel5.Name = "MetroLabel5"
        Me.MetroLabel5.Size = New System.Drawing.Size(81, 40)
        Me.MetroLabel5.TabIndex = 94
        Me.MetroLabel5.Tag = "86611"
        Me.MetroLabel5.Text = "排除条件"
        Me.MetroLabel5.WrapToLine = True
        '
        'nudRmdTimeNum
        '
        Me.nudRmdTimeNum.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.nudRmdTimeNum.Location = New System.Drawing.Point(204, 43)
        Me.nudRmdTimeNum.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudRmdTimeNum.Name = "nudRmdTimeNum"
        Me.nudRmdTimeNum.Size = New System.Drawing.Size(52, 23)
        Me.nudRmdTimeNum.TabIndex = 95
        '
        'cboRmdTimeUnit
        '
        Me.cboRmdTimeUnit.DisplayMember = "text"
        Me.cboRmdTimeUnit.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboRmdTimeUnit.FormattingEnabled = True
        Me.cboRmdTimeUnit.ItemData = Nothing
        Me.cboRmdTimeUnit.ItemHeight = 22
        Me.cboRmdTimeUnit.Location = New System.Drawing.Point(262, 41)
        Me.cboRmdTimeUnit.Name = "cboRmdTimeUnit"
        Me.cboRmdTimeUnit.Size = New System.Drawing.Size(82, 28)
        Me.cboRmdTimeUnit.TabIndex = 96
        Me.cboRmdTimeUnit.UseSelectable = True
        Me.cboRmdTimeUnit.ValueMember = "item"
        '
        'pnlByFld
        '
        Me.pnlByFld.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlByFld.Controls.Add(Me.cboRmdTimeUnit)
        Me.pnlByFld.Controls.Add(Me.nudRmdTimeNum)
        Me.pnlByFld.Controls.Add(Me.MetroLabel5)
        Me.pnlByFld.Controls.Add(Me.MetroLabel3)
        Me.pnlByFld.Controls.Add(Me.dtRemindTime0)
        Me.pnlByFld.Controls.Add(Me.btnCond)
        Me.pnlByFld.Controls.Add(Me.cboRmdTimeType)
        Me.pnlByFld.Controls.Add(Me.txtCond)
        Me.pnlByFld.Controls.Add(Me.MetroLabel4)
        Me.pnlByFld.Controls.Add(Me.cboFld)
        Me.pnlByFld.Location = New System.Drawing.Point(4, 52)
        Me.pnlByFld.Name = "pnlByFld"
        Me.pnlByFld.Size = New System.Drawing.Size(580, 154)
        Me.pnlByFld.TabIndex = 17
        '
        'frmRun_TmpRmd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 510)
        Me.Controls.Add(Me.btnTmp)
        Me.Controls.Add(Me.txtTmp)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.MetroLabel1)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = True
        Me.Name = "frmRun_TmpRmd"
        Me.Tag = "86600"
        Me.Text = "智能提醒"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.pnlByExp.ResumeLayout(False)
        Me.pnlByExp.PerformLayout()
        CType(Me.nudRmdTimeNum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlByFld.ResumeLayout(False)
        Me.pnlByFld.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region 
End Class
End Namespace
