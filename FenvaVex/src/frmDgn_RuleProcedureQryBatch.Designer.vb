Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_RuleProcedureQryBatch
    Inherits FenvaVex.BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.chkTriggers = New MetroFramework.Controls.MetroCheckBox()
        Me.chkWorkFlowTask = New MetroFramework.Controls.MetroCheckBox()
        Me.chkAdvanced = New MetroFramework.Controls.MetroCheckBox()
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me._chkop_9 = New MetroFramework.Controls.MetroCheckBox()
        Me.rdoAfterExec = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoBeforeExec = New MetroFramework.Controls.MetroRadioButton()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.txtStartCond = New System.Windows.Forms.RichTextBox()
        Me.txtStopCond = New System.Windows.Forms.RichTextBox()
        Me.btnStartCond = New MetroFramework.Controls.MetroButton()
        Me.btnStopCond = New MetroFramework.Controls.MetroButton()
        Me.chkAppVBA = New MetroFramework.Controls.MetroCheckBox()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.txtInterval = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.cboInterval = New Ocx11.MyNoEditCbo()
        Me._chkop_8 = New MetroFramework.Controls.MetroCheckBox()
        Me.chkAppMenu = New MetroFramework.Controls.MetroCheckBox()
        Me._chkop_7 = New MetroFramework.Controls.MetroCheckBox()
        Me.chkAppHide = New MetroFramework.Controls.MetroCheckBox()
        Me._chkop_0 = New MetroFramework.Controls.MetroCheckBox()
        Me._chkop_5 = New MetroFramework.Controls.MetroCheckBox()
        Me._chkop_6 = New MetroFramework.Controls.MetroCheckBox()
        Me._chkop_4 = New MetroFramework.Controls.MetroCheckBox()
        Me._chkop_3 = New MetroFramework.Controls.MetroCheckBox()
        Me._chkop_2 = New MetroFramework.Controls.MetroCheckBox()
        Me._chkop_1 = New MetroFramework.Controls.MetroCheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.grd = New Ocx11.MyGrid()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.chkUseIsNull = New MetroFramework.Controls.MetroCheckBox()
        Me.btnOK = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.lblTip = New MetroFramework.Controls.MetroLabel()
        Me.chkDistinctFromSelf = New MetroFramework.Controls.MetroCheckBox()
        Me.tabs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.txtInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkTriggers
        '
        Me.chkTriggers.AutoSize = True
        Me.chkTriggers.BackColor = System.Drawing.Color.Transparent
        Me.chkTriggers.Location = New System.Drawing.Point(15, 76)
        Me.chkTriggers.Name = "chkTriggers"
        Me.chkTriggers.Size = New System.Drawing.Size(72, 17)
        Me.chkTriggers.TabIndex = 0
        Me.chkTriggers.Tag = "39909"
        Me.chkTriggers.Text = "应用时机"
        Me.chkTriggers.UseSelectable = True
        '
        'chkWorkFlowTask
        '
        Me.chkWorkFlowTask.AutoSize = True
        Me.chkWorkFlowTask.BackColor = System.Drawing.Color.Transparent
        Me.chkWorkFlowTask.Location = New System.Drawing.Point(93, 76)
        Me.chkWorkFlowTask.Name = "chkWorkFlowTask"
        Me.chkWorkFlowTask.Size = New System.Drawing.Size(84, 17)
        Me.chkWorkFlowTask.TabIndex = 0
        Me.chkWorkFlowTask.Tag = "39910"
        Me.chkWorkFlowTask.Text = "工作流任务"
        Me.chkWorkFlowTask.UseSelectable = True
        '
        'chkAdvanced
        '
        Me.chkAdvanced.AutoSize = True
        Me.chkAdvanced.BackColor = System.Drawing.Color.Transparent
        Me.chkAdvanced.Location = New System.Drawing.Point(183, 76)
        Me.chkAdvanced.Name = "chkAdvanced"
        Me.chkAdvanced.Size = New System.Drawing.Size(48, 17)
        Me.chkAdvanced.TabIndex = 0
        Me.chkAdvanced.Tag = "39990"
        Me.chkAdvanced.Text = "高级"
        Me.chkAdvanced.UseSelectable = True
        '
        'tabs
        '
        Me.tabs.Controls.Add(Me.TabPage1)
        Me.tabs.Controls.Add(Me.TabPage4)
        Me.tabs.Controls.Add(Me.TabPage3)
        Me.tabs.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tabs.Location = New System.Drawing.Point(11, 107)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(573, 324)
        Me.tabs.TabIndex = 12
        Me.tabs.Tag = "R39990"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me._chkop_9)
        Me.TabPage1.Controls.Add(Me.rdoAfterExec)
        Me.TabPage1.Controls.Add(Me.rdoBeforeExec)
        Me.TabPage1.Controls.Add(Me.MetroLabel1)
        Me.TabPage1.Controls.Add(Me.txtStartCond)
        Me.TabPage1.Controls.Add(Me.txtStopCond)
        Me.TabPage1.Controls.Add(Me.btnStartCond)
        Me.TabPage1.Controls.Add(Me.btnStopCond)
        Me.TabPage1.Controls.Add(Me.chkAppVBA)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtInterval)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.cboInterval)
        Me.TabPage1.Controls.Add(Me._chkop_8)
        Me.TabPage1.Controls.Add(Me.chkAppMenu)
        Me.TabPage1.Controls.Add(Me._chkop_7)
        Me.TabPage1.Controls.Add(Me.chkAppHide)
        Me.TabPage1.Controls.Add(Me._chkop_0)
        Me.TabPage1.Controls.Add(Me._chkop_5)
        Me.TabPage1.Controls.Add(Me._chkop_6)
        Me.TabPage1.Controls.Add(Me._chkop_4)
        Me.TabPage1.Controls.Add(Me._chkop_3)
        Me.TabPage1.Controls.Add(Me._chkop_2)
        Me.TabPage1.Controls.Add(Me._chkop_1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(565, 294)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "R39909"
        Me.TabPage1.Text = "应用实际39909"
        '
        '_chkop_9
        '
        Me._chkop_9.BackColor = System.Drawing.Color.Transparent
        Me._chkop_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkop_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkop_9.Location = New System.Drawing.Point(8, 256)
        Me._chkop_9.Name = "_chkop_9"
        Me._chkop_9.Size = New System.Drawing.Size(249, 19)
        Me._chkop_9.TabIndex = 76
        Me._chkop_9.Tag = "51762"
        Me._chkop_9.Text = "停用"
        Me._chkop_9.UseSelectable = True
        '
        'rdoAfterExec
        '
        Me.rdoAfterExec.BackColor = System.Drawing.Color.Transparent
        Me.rdoAfterExec.Checked = True
        Me.rdoAfterExec.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdoAfterExec.Enabled = False
        Me.rdoAfterExec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoAfterExec.Location = New System.Drawing.Point(456, 259)
        Me.rdoAfterExec.Name = "rdoAfterExec"
        Me.rdoAfterExec.Size = New System.Drawing.Size(65, 21)
        Me.rdoAfterExec.TabIndex = 74
        Me.rdoAfterExec.TabStop = True
        Me.rdoAfterExec.Tag = "59928"
        Me.rdoAfterExec.Text = "执行后"
        Me.rdoAfterExec.UseSelectable = True
        '
        'rdoBeforeExec
        '
        Me.rdoBeforeExec.BackColor = System.Drawing.Color.Transparent
        Me.rdoBeforeExec.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdoBeforeExec.Enabled = False
        Me.rdoBeforeExec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoBeforeExec.Location = New System.Drawing.Point(367, 259)
        Me.rdoBeforeExec.Name = "rdoBeforeExec"
        Me.rdoBeforeExec.Size = New System.Drawing.Size(80, 21)
        Me.rdoBeforeExec.TabIndex = 75
        Me.rdoBeforeExec.Tag = "59927"
        Me.rdoBeforeExec.Text = "执行前"
        Me.rdoBeforeExec.UseSelectable = True
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.FontSize = MetroFramework.MetroLabelSize.Small
        Me.MetroLabel1.Location = New System.Drawing.Point(295, 261)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(68, 17)
        Me.MetroLabel1.TabIndex = 73
        Me.MetroLabel1.Tag = "59926"
        Me.MetroLabel1.Text = "判断时机："
        '
        'txtStartCond
        '
        Me.txtStartCond.Location = New System.Drawing.Point(295, 107)
        Me.txtStartCond.Name = "txtStartCond"
        Me.txtStartCond.ReadOnly = True
        Me.txtStartCond.Size = New System.Drawing.Size(244, 55)
        Me.txtStartCond.TabIndex = 71
        Me.txtStartCond.Text = ""
        '
        'txtStopCond
        '
        Me.txtStopCond.Location = New System.Drawing.Point(295, 201)
        Me.txtStopCond.Name = "txtStopCond"
        Me.txtStopCond.ReadOnly = True
        Me.txtStopCond.Size = New System.Drawing.Size(244, 55)
        Me.txtStopCond.TabIndex = 72
        Me.txtStopCond.Text = ""
        '
        'btnStartCond
        '
        Me.btnStartCond.AutoSize = True
        Me.btnStartCond.BackColor = System.Drawing.SystemColors.Control
        Me.btnStartCond.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStartCond.Enabled = False
        Me.btnStartCond.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStartCond.Location = New System.Drawing.Point(295, 74)
        Me.btnStartCond.Name = "btnStartCond"
        Me.btnStartCond.Size = New System.Drawing.Size(66, 27)
        Me.btnStartCond.TabIndex = 69
        Me.btnStartCond.Tag = "59930"
        Me.btnStartCond.Text = "开始条件"
        Me.btnStartCond.UseSelectable = True
        '
        'btnStopCond
        '
        Me.btnStopCond.AutoSize = True
        Me.btnStopCond.BackColor = System.Drawing.SystemColors.Control
        Me.btnStopCond.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStopCond.Enabled = False
        Me.btnStopCond.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStopCond.Location = New System.Drawing.Point(295, 168)
        Me.btnStopCond.Name = "btnStopCond"
        Me.btnStopCond.Size = New System.Drawing.Size(66, 27)
        Me.btnStopCond.TabIndex = 70
        Me.btnStopCond.Tag = "59925"
        Me.btnStopCond.Text = "停止条件"
        Me.btnStopCond.UseSelectable = True
        '
        'chkAppVBA
        '
        Me.chkAppVBA.BackColor = System.Drawing.Color.Transparent
        Me.chkAppVBA.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAppVBA.Enabled = False
        Me.chkAppVBA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAppVBA.Location = New System.Drawing.Point(26, 95)
        Me.chkAppVBA.Name = "chkAppVBA"
        Me.chkAppVBA.Size = New System.Drawing.Size(221, 18)
        Me.chkAppVBA.TabIndex = 61
        Me.chkAppVBA.Tag = "59912"
        Me.chkAppVBA.Text = "VBA执行或操作组执行"
        Me.chkAppVBA.UseSelectable = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label4.Location = New System.Drawing.Point(295, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 17)
        Me.Label4.TabIndex = 50
        Me.Label4.Tag = "R39899"
        Me.Label4.Text = "执行频率：每"
        '
        'txtInterval
        '
        Me.txtInterval.Enabled = False
        Me.txtInterval.Location = New System.Drawing.Point(381, 34)
        Me.txtInterval.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.txtInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.Size = New System.Drawing.Size(54, 23)
        Me.txtInterval.TabIndex = 49
        Me.txtInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(520, 114)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 0)
        Me.Label2.TabIndex = 48
        Me.Label2.Tag = "R39995"
        '
        'cboInterval
        '
        Me.cboInterval.DisplayMember = "text"
        Me.cboInterval.Enabled = False
        Me.cboInterval.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboInterval.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboInterval.FormattingEnabled = True
        Me.cboInterval.ItemData = Nothing
        Me.cboInterval.ItemHeight = 19
        Me.cboInterval.Location = New System.Drawing.Point(439, 33)
        Me.cboInterval.Name = "cboInterval"
        Me.cboInterval.Size = New System.Drawing.Size(68, 25)
        Me.cboInterval.TabIndex = 47
        Me.cboInterval.UseSelectable = True
        Me.cboInterval.ValueMember = "item"
        '
        '_chkop_8
        '
        Me._chkop_8.BackColor = System.Drawing.Color.Transparent
        Me._chkop_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkop_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkop_8.Location = New System.Drawing.Point(277, 12)
        Me._chkop_8.Name = "_chkop_8"
        Me._chkop_8.Size = New System.Drawing.Size(243, 19)
        Me._chkop_8.TabIndex = 45
        Me._chkop_8.Tag = "R39994"
        Me._chkop_8.Text = "定时执行"
        Me._chkop_8.UseSelectable = True
        '
        'chkAppMenu
        '
        Me.chkAppMenu.BackColor = System.Drawing.Color.Transparent
        Me.chkAppMenu.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAppMenu.Enabled = False
        Me.chkAppMenu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAppMenu.Location = New System.Drawing.Point(26, 74)
        Me.chkAppMenu.Name = "chkAppMenu"
        Me.chkAppMenu.Size = New System.Drawing.Size(197, 18)
        Me.chkAppMenu.TabIndex = 38
        Me.chkAppMenu.Tag = "39988"
        Me.chkAppMenu.Text = "显示为快捷按钮"
        Me.chkAppMenu.UseSelectable = True
        '
        '_chkop_7
        '
        Me._chkop_7.BackColor = System.Drawing.Color.Transparent
        Me._chkop_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkop_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkop_7.Location = New System.Drawing.Point(8, 231)
        Me._chkop_7.Name = "_chkop_7"
        Me._chkop_7.Size = New System.Drawing.Size(243, 19)
        Me._chkop_7.TabIndex = 44
        Me._chkop_7.Tag = "39925"
        Me._chkop_7.Text = "保存前（修改保存）39925"
        Me._chkop_7.UseSelectable = True
        '
        'chkAppHide
        '
        Me.chkAppHide.BackColor = System.Drawing.Color.Transparent
        Me.chkAppHide.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAppHide.Enabled = False
        Me.chkAppHide.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAppHide.Location = New System.Drawing.Point(26, 54)
        Me.chkAppHide.Name = "chkAppHide"
        Me.chkAppHide.Size = New System.Drawing.Size(221, 18)
        Me.chkAppHide.TabIndex = 37
        Me.chkAppHide.Tag = "39919"
        Me.chkAppHide.Text = "隐藏公式定义 39919"
        Me.chkAppHide.UseSelectable = True
        '
        '_chkop_0
        '
        Me._chkop_0.BackColor = System.Drawing.Color.Transparent
        Me._chkop_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkop_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkop_0.Location = New System.Drawing.Point(8, 34)
        Me._chkop_0.Name = "_chkop_0"
        Me._chkop_0.Size = New System.Drawing.Size(243, 18)
        Me._chkop_0.TabIndex = 36
        Me._chkop_0.Tag = "39918"
        Me._chkop_0.Text = "手动应用 39918"
        Me._chkop_0.UseSelectable = True
        '
        '_chkop_5
        '
        Me._chkop_5.BackColor = System.Drawing.Color.Transparent
        Me._chkop_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkop_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkop_5.Location = New System.Drawing.Point(8, 208)
        Me._chkop_5.Name = "_chkop_5"
        Me._chkop_5.Size = New System.Drawing.Size(241, 19)
        Me._chkop_5.TabIndex = 43
        Me._chkop_5.Tag = "39924"
        Me._chkop_5.Text = "保存前（首次保存） 39924"
        Me._chkop_5.UseSelectable = True
        '
        '_chkop_6
        '
        Me._chkop_6.BackColor = System.Drawing.Color.Transparent
        Me._chkop_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkop_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkop_6.Location = New System.Drawing.Point(8, 185)
        Me._chkop_6.Name = "_chkop_6"
        Me._chkop_6.Size = New System.Drawing.Size(249, 19)
        Me._chkop_6.TabIndex = 42
        Me._chkop_6.Tag = "39923"
        Me._chkop_6.Text = "暂存后打开时 39923"
        Me._chkop_6.UseSelectable = True
        '
        '_chkop_4
        '
        Me._chkop_4.BackColor = System.Drawing.Color.Transparent
        Me._chkop_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkop_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkop_4.Location = New System.Drawing.Point(8, 162)
        Me._chkop_4.Name = "_chkop_4"
        Me._chkop_4.Size = New System.Drawing.Size(251, 19)
        Me._chkop_4.TabIndex = 41
        Me._chkop_4.Tag = "39922"
        Me._chkop_4.Text = "查看打开时 39922"
        Me._chkop_4.UseSelectable = True
        '
        '_chkop_3
        '
        Me._chkop_3.BackColor = System.Drawing.Color.Transparent
        Me._chkop_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkop_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkop_3.Location = New System.Drawing.Point(8, 139)
        Me._chkop_3.Name = "_chkop_3"
        Me._chkop_3.Size = New System.Drawing.Size(251, 19)
        Me._chkop_3.TabIndex = 40
        Me._chkop_3.Tag = "39921"
        Me._chkop_3.Text = "修改（或办理）打开时 39921"
        Me._chkop_3.UseSelectable = True
        '
        '_chkop_2
        '
        Me._chkop_2.BackColor = System.Drawing.Color.Transparent
        Me._chkop_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkop_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkop_2.Location = New System.Drawing.Point(8, 117)
        Me._chkop_2.Name = "_chkop_2"
        Me._chkop_2.Size = New System.Drawing.Size(241, 18)
        Me._chkop_2.TabIndex = 39
        Me._chkop_2.Tag = "39920"
        Me._chkop_2.Text = "新建打开时 39920"
        Me._chkop_2.UseSelectable = True
        '
        '_chkop_1
        '
        Me._chkop_1.BackColor = System.Drawing.Color.Transparent
        Me._chkop_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkop_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkop_1.Location = New System.Drawing.Point(8, 12)
        Me._chkop_1.Name = "_chkop_1"
        Me._chkop_1.Size = New System.Drawing.Size(231, 18)
        Me._chkop_1.TabIndex = 35
        Me._chkop_1.Tag = "39917"
        Me._chkop_1.Text = "筛选条件改变后 39917"
        Me._chkop_1.UseSelectable = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage4.Controls.Add(Me.grd)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(565, 294)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Tag = "R39910"
        Me.TabPage4.Text = "工作流任务39910"
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd.AutoSort = True
        Me.grd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd.CanPaste2Popup = False
        Me.grd.ChkMultiSelect = False
        Me.grd.ClickCellToChecked = True
        Me.grd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.ColumnHeadersHeight = 30
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grd.CtrlShiftSelectMode = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle3
        Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd.DragOnlyRowHeader = False
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(0, 0)
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grd.RowHeadersWidth = 30
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grd.RowTemplate.Height = 23
        Me.grd.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(565, 294)
        Me.grd.TabIndex = 25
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
        Me.TabPage3.Size = New System.Drawing.Size(565, 294)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "R39990"
        Me.TabPage3.Text = "高级"
        '
        'chkUseIsNull
        '
        Me.chkUseIsNull.BackColor = System.Drawing.Color.Transparent
        Me.chkUseIsNull.Checked = True
        Me.chkUseIsNull.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseIsNull.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUseIsNull.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUseIsNull.Location = New System.Drawing.Point(8, 16)
        Me.chkUseIsNull.Name = "chkUseIsNull"
        Me.chkUseIsNull.Size = New System.Drawing.Size(321, 16)
        Me.chkUseIsNull.TabIndex = 37
        Me.chkUseIsNull.Tag = "39989"
        Me.chkUseIsNull.Text = "自动用默认值替换数据中的空值"
        Me.chkUseIsNull.UseSelectable = True
        '
        'btnOK
        '
        Me.btnOK.Highlight = True
        Me.btnOK.Location = New System.Drawing.Point(410, 433)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(77, 25)
        Me.btnOK.TabIndex = 13
        Me.btnOK.Tag = "1"
        Me.btnOK.Text = "确定"
        Me.btnOK.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(503, 433)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 25)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'lblTip
        '
        Me.lblTip.AutoSize = True
        Me.lblTip.Location = New System.Drawing.Point(13, 45)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(180, 20)
        Me.lblTip.TabIndex = 14
        Me.lblTip.Tag = "36359"
        Me.lblTip.Text = "请勾选需要批量设置的属性:"
        '
        'chkDistinctFromSelf
        '
        Me.chkDistinctFromSelf.AutoSize = True
        Me.chkDistinctFromSelf.Checked = True
        Me.chkDistinctFromSelf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDistinctFromSelf.Location = New System.Drawing.Point(8, 38)
        Me.chkDistinctFromSelf.Name = "chkDistinctFromSelf"
        Me.chkDistinctFromSelf.Size = New System.Drawing.Size(232, 17)
        Me.chkDistinctFromSelf.TabIndex = 39
        Me.chkDistinctFromSelf.Tag = "39992"
        Me.chkDistinctFromSelf.Text = "从本报表明细表提数时过滤重复项3992"
        Me.chkDistinctFromSelf.UseSelectable = True
        '
        'frmDgn_RuleProcedureQryBatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 465)
        Me.Controls.Add(Me.lblTip)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.tabs)
        Me.Controls.Add(Me.chkAdvanced)
        Me.Controls.Add(Me.chkWorkFlowTask)
        Me.Controls.Add(Me.chkTriggers)
        Me.Name = "frmDgn_RuleProcedureQryBatch"
        Me.Resizable = False
        Me.Tag = "36358"
        Me.Text = "批量设置表间公式"
        Me.tabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.txtInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkTriggers As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkWorkFlowTask As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkAdvanced As MetroFramework.Controls.MetroCheckBox
    Private WithEvents tabs As System.Windows.Forms.TabControl
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtInterval As System.Windows.Forms.NumericUpDown
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents cboInterval As Ocx11.MyNoEditCbo
    Private WithEvents _chkop_8 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkAppMenu As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _chkop_7 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkAppHide As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _chkop_0 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _chkop_5 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _chkop_6 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _chkop_4 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _chkop_3 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _chkop_2 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _chkop_1 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents TabPage4 As System.Windows.Forms.TabPage
    Private WithEvents grd As Ocx11.MyGrid
    Private WithEvents TabPage3 As System.Windows.Forms.TabPage
    Private WithEvents chkUseIsNull As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents btnOK As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents lblTip As MetroFramework.Controls.MetroLabel
    Private WithEvents chkAppVBA As MetroFramework.Controls.MetroCheckBox
    Private WithEvents rdoAfterExec As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rdoBeforeExec As MetroFramework.Controls.MetroRadioButton
    Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents txtStartCond As System.Windows.Forms.RichTextBox
    Friend WithEvents txtStopCond As System.Windows.Forms.RichTextBox
    Private WithEvents btnStartCond As MetroFramework.Controls.MetroButton
    Private WithEvents btnStopCond As MetroFramework.Controls.MetroButton
    Private WithEvents _chkop_9 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkDistinctFromSelf As MetroFramework.Controls.MetroCheckBox
End Class
End Namespace
