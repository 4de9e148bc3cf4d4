Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_RuleProcedure
#Region "Windows 窗体设计器生成的代码 "
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
    Private WithEvents CAXCbo As Ocx11.MyNoEditCbo
    Private WithEvents txtRuleName As MetroFramework.Controls.MetroTextBox
    Private WithEvents cmdSelTab As MetroFramework.Controls.MetroButton
    Private WithEvents cmdFilter As MetroFramework.Controls.MetroButton
    Private WithEvents cmdProc As MetroFramework.Controls.MetroButton
    Private WithEvents rtxRule As System.Windows.Forms.RichTextBox
    Private WithEvents Frame1 As Ocx11.MyGroupBox
    Private WithEvents cmdCancle As MetroFramework.Controls.MetroButton
    Private WithEvents cmdSaveAs As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents tabs As System.Windows.Forms.TabControl
    Private WithEvents CaxLabel As MetroFramework.Controls.MetroLabel
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    'Windows 窗体设计器所必需的
    '注意，以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.CAXCbo = New Ocx11.MyNoEditCbo
        Me.txtRuleName = New MetroFramework.Controls.MetroTextBox
        Me.Frame1 = New Ocx11.MyGroupBox(Me.components)
        Me.cmdExecCon = New MetroFramework.Controls.MetroButton
        Me.cmdSelTab = New MetroFramework.Controls.MetroButton
        Me.cmdFilter = New MetroFramework.Controls.MetroButton
        Me.cmdProc = New MetroFramework.Controls.MetroButton
        Me.rtxRule = New System.Windows.Forms.RichTextBox
        Me.cmdCancle = New MetroFramework.Controls.MetroButton
        Me.cmdSaveAs = New MetroFramework.Controls.MetroButton
        Me.cmdOk = New MetroFramework.Controls.MetroButton
        Me.tabs = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me._chkop_9 = New MetroFramework.Controls.MetroCheckBox
        Me.rdoAfterExec = New MetroFramework.Controls.MetroRadioButton
        Me.rdoBeforeExec = New MetroFramework.Controls.MetroRadioButton
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel
        Me.txtStartCond = New System.Windows.Forms.RichTextBox
        Me.txtStopCond = New System.Windows.Forms.RichTextBox
        Me.btnStartCond = New MetroFramework.Controls.MetroButton
        Me.btnStopCond = New MetroFramework.Controls.MetroButton
        Me.chkAppVBA = New MetroFramework.Controls.MetroCheckBox
        Me.Label4 = New MetroFramework.Controls.MetroLabel
        Me.txtInterval = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New MetroFramework.Controls.MetroLabel
        Me._chkop_8 = New MetroFramework.Controls.MetroCheckBox
        Me.chkAppMenu = New MetroFramework.Controls.MetroCheckBox
        Me._chkop_7 = New MetroFramework.Controls.MetroCheckBox
        Me.chkAppHide = New MetroFramework.Controls.MetroCheckBox
        Me._chkop_0 = New MetroFramework.Controls.MetroCheckBox
        Me._chkop_5 = New MetroFramework.Controls.MetroCheckBox
        Me._chkop_6 = New MetroFramework.Controls.MetroCheckBox
        Me._chkop_4 = New MetroFramework.Controls.MetroCheckBox
        Me._chkop_3 = New MetroFramework.Controls.MetroCheckBox
        Me._chkop_2 = New MetroFramework.Controls.MetroCheckBox
        Me._chkop_1 = New MetroFramework.Controls.MetroCheckBox
        Me.cboInterval = New Ocx11.MyNoEditCbo
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me._optOp_9 = New MetroFramework.Controls.MetroCheckBox
        Me._optOp_6 = New MetroFramework.Controls.MetroCheckBox
        Me._optOp_5 = New MetroFramework.Controls.MetroCheckBox
        Me._optOp_4 = New MetroFramework.Controls.MetroCheckBox
        Me.chkAppVBA_upd = New MetroFramework.Controls.MetroCheckBox
        Me._optOp_3 = New MetroFramework.Controls.MetroCheckBox
        Me._optOp_2 = New MetroFramework.Controls.MetroCheckBox
        Me._optOp_1 = New MetroFramework.Controls.MetroCheckBox
        Me.chkAppMenu_upd = New MetroFramework.Controls.MetroCheckBox
        Me.chkAppHide_upd = New MetroFramework.Controls.MetroCheckBox
        Me.chkOpUpd = New MetroFramework.Controls.MetroCheckBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.grd = New Ocx11.MyGrid
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.chkUseIsNull = New MetroFramework.Controls.MetroCheckBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.txtRemark = New System.Windows.Forms.RichTextBox
        Me.CaxLabel = New MetroFramework.Controls.MetroLabel
        Me.Label1 = New MetroFramework.Controls.MetroLabel
        Me.chkop = New MetroFramework.Controls.MetroCheckBox
        Me.fra_tab = New Ocx11.MyGroupBox(Me.components)
        Me.optTop = New MetroFramework.Controls.MetroRadioButton
        Me.chkDistinctFromSelf = New MetroFramework.Controls.MetroCheckBox
        Me.Frame1.SuspendLayout()
        Me.tabs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.txtInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'CAXCbo
        '
        Me.CAXCbo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CAXCbo.DisplayMember = "text"
        Me.CAXCbo.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.CAXCbo.ItemData = Nothing
        Me.CAXCbo.ItemHeight = 22
        Me.CAXCbo.Location = New System.Drawing.Point(465, 44)
        Me.CAXCbo.Name = "CAXCbo"
        Me.CAXCbo.Size = New System.Drawing.Size(101, 28)
        Me.CAXCbo.TabIndex = 38
        Me.CAXCbo.UseSelectable = True
        Me.CAXCbo.ValueMember = "item"
        Me.CAXCbo.Visible = False
        '
        'txtRuleName
        '
        Me.txtRuleName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtRuleName.CustomButton.Image = Nothing
        Me.txtRuleName.CustomButton.Location = New System.Drawing.Point(278, 1)
        Me.txtRuleName.CustomButton.Name = ""
        Me.txtRuleName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtRuleName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtRuleName.CustomButton.TabIndex = 1
        Me.txtRuleName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtRuleName.CustomButton.UseSelectable = True
        Me.txtRuleName.CustomButton.Visible = False
        Me.txtRuleName.Lines = New String(-1) {}
        Me.txtRuleName.Location = New System.Drawing.Point(110, 44)
        Me.txtRuleName.MaxLength = 100
        Me.txtRuleName.Name = "txtRuleName"
        Me.txtRuleName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRuleName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRuleName.SelectedText = ""
        Me.txtRuleName.SelectionLength = 0
        Me.txtRuleName.SelectionStart = 0
        Me.txtRuleName.ShortcutsEnabled = True
        Me.txtRuleName.Size = New System.Drawing.Size(302, 25)
        Me.txtRuleName.TabIndex = 1
        Me.txtRuleName.UseSelectable = True
        Me.txtRuleName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtRuleName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtRuleName.WordWrap = True
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.cmdExecCon)
        Me.Frame1.Controls.Add(Me.cmdSelTab)
        Me.Frame1.Controls.Add(Me.cmdFilter)
        Me.Frame1.Controls.Add(Me.cmdProc)
        Me.Frame1.Controls.Add(Me.rtxRule)
        Me.Frame1.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(13, 72)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(553, 229)
        Me.Frame1.TabIndex = 6
        Me.Frame1.TabStop = False
        Me.Frame1.Tag = "39903"
        Me.Frame1.Text = "公式定义：39903"
        '
        'cmdExecCon
        '
        Me.cmdExecCon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExecCon.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExecCon.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExecCon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExecCon.Location = New System.Drawing.Point(452, 190)
        Me.cmdExecCon.Name = "cmdExecCon"
        Me.cmdExecCon.Size = New System.Drawing.Size(93, 25)
        Me.cmdExecCon.TabIndex = 26
        Me.cmdExecCon.Tag = "39908"
        Me.cmdExecCon.Text = "4  执行条件 39908"
        Me.cmdExecCon.UseSelectable = True
        '
        'cmdSelTab
        '
        Me.cmdSelTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelTab.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelTab.Location = New System.Drawing.Point(452, 22)
        Me.cmdSelTab.Name = "cmdSelTab"
        Me.cmdSelTab.Size = New System.Drawing.Size(93, 25)
        Me.cmdSelTab.TabIndex = 10
        Me.cmdSelTab.Tag = "39904"
        Me.cmdSelTab.Text = "1  来源数据 39904"
        Me.cmdSelTab.UseSelectable = True
        '
        'cmdFilter
        '
        Me.cmdFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFilter.BackColor = System.Drawing.SystemColors.Control
        Me.cmdFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFilter.Location = New System.Drawing.Point(452, 53)
        Me.cmdFilter.Name = "cmdFilter"
        Me.cmdFilter.Size = New System.Drawing.Size(93, 25)
        Me.cmdFilter.TabIndex = 9
        Me.cmdFilter.Tag = "39905"
        Me.cmdFilter.Text = "2  筛选条件 39905"
        Me.cmdFilter.UseSelectable = True
        '
        'cmdProc
        '
        Me.cmdProc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdProc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdProc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdProc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdProc.Location = New System.Drawing.Point(452, 84)
        Me.cmdProc.Name = "cmdProc"
        Me.cmdProc.Size = New System.Drawing.Size(93, 25)
        Me.cmdProc.TabIndex = 8
        Me.cmdProc.Tag = "86902"
        Me.cmdProc.Text = "3  指定存储过程"
        Me.cmdProc.UseSelectable = True
        '
        'rtxRule
        '
        Me.rtxRule.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxRule.BackColor = System.Drawing.SystemColors.Window
        Me.rtxRule.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.rtxRule.Location = New System.Drawing.Point(12, 22)
        Me.rtxRule.Name = "rtxRule"
        Me.rtxRule.ReadOnly = True
        Me.rtxRule.Size = New System.Drawing.Size(434, 195)
        Me.rtxRule.TabIndex = 25
        Me.rtxRule.Text = ""
        '
        'cmdCancle
        '
        Me.cmdCancle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancle.Location = New System.Drawing.Point(473, 636)
        Me.cmdCancle.Name = "cmdCancle"
        Me.cmdCancle.Size = New System.Drawing.Size(93, 25)
        Me.cmdCancle.TabIndex = 4
        Me.cmdCancle.Tag = "39915"
        Me.cmdCancle.Text = "取消 39915"
        Me.cmdCancle.UseSelectable = True
        '
        'cmdSaveAs
        '
        Me.cmdSaveAs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveAs.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveAs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveAs.Location = New System.Drawing.Point(374, 636)
        Me.cmdSaveAs.Name = "cmdSaveAs"
        Me.cmdSaveAs.Size = New System.Drawing.Size(93, 25)
        Me.cmdSaveAs.TabIndex = 3
        Me.cmdSaveAs.Tag = "39914"
        Me.cmdSaveAs.Text = "另存为... 39914"
        Me.cmdSaveAs.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(275, 636)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(93, 25)
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Tag = "39913"
        Me.cmdOk.Text = "保存 39913"
        Me.cmdOk.UseSelectable = True
        '
        'tabs
        '
        Me.tabs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabs.Controls.Add(Me.TabPage1)
        Me.tabs.Controls.Add(Me.TabPage2)
        Me.tabs.Controls.Add(Me.TabPage4)
        Me.tabs.Controls.Add(Me.TabPage3)
        Me.tabs.Controls.Add(Me.TabPage5)
        Me.tabs.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tabs.Location = New System.Drawing.Point(13, 307)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(553, 323)
        Me.tabs.TabIndex = 11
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
        Me.TabPage1.Controls.Add(Me.cboInterval)
        Me.TabPage1.Location = New System.Drawing.Point(4, 26)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(545, 293)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "R39909"
        Me.TabPage1.Text = "应用实际39909"
        '
        '_chkop_9
        '
        Me._chkop_9.BackColor = System.Drawing.Color.Transparent
        Me._chkop_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkop_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkop_9.Location = New System.Drawing.Point(8, 236)
        Me._chkop_9.Name = "_chkop_9"
        Me._chkop_9.Size = New System.Drawing.Size(201, 19)
        Me._chkop_9.TabIndex = 67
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
        Me.rdoAfterExec.Location = New System.Drawing.Point(434, 258)
        Me.rdoAfterExec.Name = "rdoAfterExec"
        Me.rdoAfterExec.Size = New System.Drawing.Size(65, 21)
        Me.rdoAfterExec.TabIndex = 63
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
        Me.rdoBeforeExec.Location = New System.Drawing.Point(345, 258)
        Me.rdoBeforeExec.Name = "rdoBeforeExec"
        Me.rdoBeforeExec.Size = New System.Drawing.Size(80, 21)
        Me.rdoBeforeExec.TabIndex = 63
        Me.rdoBeforeExec.Tag = "59927"
        Me.rdoBeforeExec.Text = "执行前"
        Me.rdoBeforeExec.UseSelectable = True
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.FontSize = MetroFramework.MetroLabelSize.Small
        Me.MetroLabel1.Location = New System.Drawing.Point(273, 260)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(68, 17)
        Me.MetroLabel1.TabIndex = 62
        Me.MetroLabel1.Tag = "59926"
        Me.MetroLabel1.Text = "判断时机："
        '
        'txtStartCond
        '
        Me.txtStartCond.Location = New System.Drawing.Point(273, 105)
        Me.txtStartCond.Name = "txtStartCond"
        Me.txtStartCond.ReadOnly = True
        Me.txtStartCond.Size = New System.Drawing.Size(244, 55)
        Me.txtStartCond.TabIndex = 61
        Me.txtStartCond.Text = ""
        '
        'txtStopCond
        '
        Me.txtStopCond.Location = New System.Drawing.Point(273, 200)
        Me.txtStopCond.Name = "txtStopCond"
        Me.txtStopCond.ReadOnly = True
        Me.txtStopCond.Size = New System.Drawing.Size(244, 55)
        Me.txtStopCond.TabIndex = 61
        Me.txtStopCond.Text = ""
        '
        'btnStartCond
        '
        Me.btnStartCond.AutoSize = True
        Me.btnStartCond.BackColor = System.Drawing.SystemColors.Control
        Me.btnStartCond.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStartCond.Enabled = False
        Me.btnStartCond.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStartCond.Location = New System.Drawing.Point(273, 72)
        Me.btnStartCond.Name = "btnStartCond"
        Me.btnStartCond.Size = New System.Drawing.Size(66, 27)
        Me.btnStartCond.TabIndex = 60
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
        Me.btnStopCond.Location = New System.Drawing.Point(273, 167)
        Me.btnStopCond.Name = "btnStopCond"
        Me.btnStopCond.Size = New System.Drawing.Size(66, 27)
        Me.btnStopCond.TabIndex = 60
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
        Me.chkAppVBA.Location = New System.Drawing.Point(26, 92)
        Me.chkAppVBA.Name = "chkAppVBA"
        Me.chkAppVBA.Size = New System.Drawing.Size(221, 18)
        Me.chkAppVBA.TabIndex = 58
        Me.chkAppVBA.Tag = "59912"
        Me.chkAppVBA.Text = "VBA执行或操作组执行"
        Me.chkAppVBA.UseSelectable = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label4.Location = New System.Drawing.Point(273, 34)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 17)
        Me.Label4.TabIndex = 50
        Me.Label4.Tag = "R39899"
        Me.Label4.Text = "执行频率：每"
        '
        'txtInterval
        '
        Me.txtInterval.Enabled = False
        Me.txtInterval.Location = New System.Drawing.Point(366, 34)
        Me.txtInterval.Maximum = New Decimal(New Integer() {32767, 0, 0, 0})
        Me.txtInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.Size = New System.Drawing.Size(44, 23)
        Me.txtInterval.TabIndex = 49
        Me.txtInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label2.Location = New System.Drawing.Point(484, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 23)
        Me.Label2.TabIndex = 48
        Me.Label2.Tag = "R39995"
        Me.Label2.Text = "一次"
        '
        '_chkop_8
        '
        Me._chkop_8.BackColor = System.Drawing.Color.Transparent
        Me._chkop_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkop_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkop_8.Location = New System.Drawing.Point(258, 12)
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
        Me.chkAppMenu.Location = New System.Drawing.Point(26, 72)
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
        Me._chkop_7.Location = New System.Drawing.Point(8, 215)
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
        Me.chkAppHide.Location = New System.Drawing.Point(26, 52)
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
        Me._chkop_0.Location = New System.Drawing.Point(8, 32)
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
        Me._chkop_5.Location = New System.Drawing.Point(8, 195)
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
        Me._chkop_6.Location = New System.Drawing.Point(8, 175)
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
        Me._chkop_4.Location = New System.Drawing.Point(8, 155)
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
        Me._chkop_3.Location = New System.Drawing.Point(8, 133)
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
        Me._chkop_2.Location = New System.Drawing.Point(8, 113)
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
        'cboInterval
        '
        Me.cboInterval.DisplayMember = "text"
        Me.cboInterval.Enabled = False
        Me.cboInterval.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboInterval.FontSize = MetroFramework.MetroComboBoxSize.Small
        Me.cboInterval.FormattingEnabled = True
        Me.cboInterval.ItemData = Nothing
        Me.cboInterval.ItemHeight = 19
        Me.cboInterval.Location = New System.Drawing.Point(416, 34)
        Me.cboInterval.Name = "cboInterval"
        Me.cboInterval.Size = New System.Drawing.Size(68, 25)
        Me.cboInterval.TabIndex = 47
        Me.cboInterval.UseSelectable = True
        Me.cboInterval.ValueMember = "item"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me._optOp_9)
        Me.TabPage2.Controls.Add(Me._optOp_6)
        Me.TabPage2.Controls.Add(Me._optOp_5)
        Me.TabPage2.Controls.Add(Me._optOp_4)
        Me.TabPage2.Controls.Add(Me.chkAppVBA_upd)
        Me.TabPage2.Controls.Add(Me._optOp_3)
        Me.TabPage2.Controls.Add(Me._optOp_2)
        Me.TabPage2.Controls.Add(Me._optOp_1)
        Me.TabPage2.Controls.Add(Me.chkAppMenu_upd)
        Me.TabPage2.Controls.Add(Me.chkAppHide_upd)
        Me.TabPage2.Controls.Add(Me.chkOpUpd)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(545, 293)
        Me.TabPage2.TabIndex = 5
        Me.TabPage2.Tag = "39909"
        Me.TabPage2.Text = "应用实际39909"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        '_optOp_9
        '
        Me._optOp_9.BackColor = System.Drawing.Color.Transparent
        Me._optOp_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._optOp_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optOp_9.Location = New System.Drawing.Point(8, 86)
        Me._optOp_9.Name = "_optOp_9"
        Me._optOp_9.Size = New System.Drawing.Size(222, 19)
        Me._optOp_9.TabIndex = 71
        Me._optOp_9.Tag = "51762"
        Me._optOp_9.Text = "停用"
        Me._optOp_9.UseSelectable = True
        '
        '_optOp_6
        '
        Me._optOp_6.AutoSize = True
        Me._optOp_6.Location = New System.Drawing.Point(8, 63)
        Me._optOp_6.Name = "_optOp_6"
        Me._optOp_6.Size = New System.Drawing.Size(60, 17)
        Me._optOp_6.TabIndex = 70
        Me._optOp_6.Tag = "25431"
        Me._optOp_6.Text = "打印时"
        Me._optOp_6.UseSelectable = True
        '
        '_optOp_5
        '
        Me._optOp_5.AutoSize = True
        Me._optOp_5.Location = New System.Drawing.Point(8, 40)
        Me._optOp_5.Name = "_optOp_5"
        Me._optOp_5.Size = New System.Drawing.Size(60, 17)
        Me._optOp_5.TabIndex = 69
        Me._optOp_5.Tag = "25430"
        Me._optOp_5.Text = "导出时"
        Me._optOp_5.UseSelectable = True
        '
        '_optOp_4
        '
        Me._optOp_4.AutoSize = True
        Me._optOp_4.Location = New System.Drawing.Point(254, 64)
        Me._optOp_4.Name = "_optOp_4"
        Me._optOp_4.Size = New System.Drawing.Size(147, 17)
        Me._optOp_4.TabIndex = 68
        Me._optOp_4.Tag = "39917"
        Me._optOp_4.Text = "筛选条件改变后 39917"
        Me._optOp_4.UseSelectable = True
        '
        'chkAppVBA_upd
        '
        Me.chkAppVBA_upd.BackColor = System.Drawing.Color.Transparent
        Me.chkAppVBA_upd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAppVBA_upd.Enabled = False
        Me.chkAppVBA_upd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAppVBA_upd.Location = New System.Drawing.Point(272, 151)
        Me.chkAppVBA_upd.Name = "chkAppVBA_upd"
        Me.chkAppVBA_upd.Size = New System.Drawing.Size(221, 18)
        Me.chkAppVBA_upd.TabIndex = 67
        Me.chkAppVBA_upd.Tag = "59912"
        Me.chkAppVBA_upd.Text = "VBA执行或操作组执行"
        Me.chkAppVBA_upd.UseSelectable = True
        '
        '_optOp_3
        '
        Me._optOp_3.AutoSize = True
        Me._optOp_3.Location = New System.Drawing.Point(254, 87)
        Me._optOp_3.Name = "_optOp_3"
        Me._optOp_3.Size = New System.Drawing.Size(72, 17)
        Me._optOp_3.TabIndex = 66
        Me._optOp_3.Tag = "39918"
        Me._optOp_3.Text = "手动应用"
        Me._optOp_3.UseSelectable = True
        '
        '_optOp_2
        '
        Me._optOp_2.AutoSize = True
        Me._optOp_2.Location = New System.Drawing.Point(254, 17)
        Me._optOp_2.Name = "_optOp_2"
        Me._optOp_2.Size = New System.Drawing.Size(191, 17)
        Me._optOp_2.TabIndex = 65
        Me._optOp_2.Tag = "25410"
        Me._optOp_2.Text = "删除时（撤销或重做时）25410"
        Me._optOp_2.UseSelectable = True
        '
        '_optOp_1
        '
        Me._optOp_1.AutoSize = True
        Me._optOp_1.Location = New System.Drawing.Point(8, 17)
        Me._optOp_1.Name = "_optOp_1"
        Me._optOp_1.Size = New System.Drawing.Size(227, 17)
        Me._optOp_1.TabIndex = 64
        Me._optOp_1.Tag = "25409"
        Me._optOp_1.Text = "每次保存时（每次办理保存时）25409"
        Me._optOp_1.UseSelectable = True
        '
        'chkAppMenu_upd
        '
        Me.chkAppMenu_upd.AutoSize = True
        Me.chkAppMenu_upd.Enabled = False
        Me.chkAppMenu_upd.Location = New System.Drawing.Point(272, 130)
        Me.chkAppMenu_upd.Name = "chkAppMenu_upd"
        Me.chkAppMenu_upd.Size = New System.Drawing.Size(108, 17)
        Me.chkAppMenu_upd.TabIndex = 63
        Me.chkAppMenu_upd.Tag = "39988"
        Me.chkAppMenu_upd.Text = "显示为快捷按钮"
        Me.chkAppMenu_upd.UseSelectable = True
        '
        'chkAppHide_upd
        '
        Me.chkAppHide_upd.AutoSize = True
        Me.chkAppHide_upd.Enabled = False
        Me.chkAppHide_upd.Location = New System.Drawing.Point(272, 109)
        Me.chkAppHide_upd.Name = "chkAppHide_upd"
        Me.chkAppHide_upd.Size = New System.Drawing.Size(96, 17)
        Me.chkAppHide_upd.TabIndex = 62
        Me.chkAppHide_upd.Tag = "39919"
        Me.chkAppHide_upd.Text = "隐藏公式定义"
        Me.chkAppHide_upd.UseSelectable = True
        '
        'chkOpUpd
        '
        Me.chkOpUpd.BackColor = System.Drawing.Color.Transparent
        Me.chkOpUpd.Checked = True
        Me.chkOpUpd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOpUpd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkOpUpd.Enabled = False
        Me.chkOpUpd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkOpUpd.Location = New System.Drawing.Point(272, 38)
        Me.chkOpUpd.Name = "chkOpUpd"
        Me.chkOpUpd.Size = New System.Drawing.Size(257, 21)
        Me.chkOpUpd.TabIndex = 61
        Me.chkOpUpd.Tag = "25411"
        Me.chkOpUpd.Text = "含修改保存前（含办理保存之前）25411"
        Me.chkOpUpd.UseSelectable = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage4.Controls.Add(Me.grd)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(545, 293)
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
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.ColumnHeadersHeight = 30
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grd.CtrlShiftSelectMode = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle4
        Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd.DragOnlyRowHeader = False
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(0, 0)
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grd.RowHeadersWidth = 30
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.RowTemplate.Height = 23
        Me.grd.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(545, 293)
        Me.grd.TabIndex = 25
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'TabPage3
        '
        Me.TabPage3.AutoScroll = True
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage3.Controls.Add(Me.chkDistinctFromSelf)
        Me.TabPage3.Controls.Add(Me.chkUseIsNull)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(545, 293)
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
        Me.chkUseIsNull.Location = New System.Drawing.Point(8, 12)
        Me.chkUseIsNull.Name = "chkUseIsNull"
        Me.chkUseIsNull.Size = New System.Drawing.Size(321, 16)
        Me.chkUseIsNull.TabIndex = 37
        Me.chkUseIsNull.Tag = "39989"
        Me.chkUseIsNull.Text = "自动用默认值替换数据中的空值"
        Me.chkUseIsNull.UseSelectable = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage5.Controls.Add(Me.txtRemark)
        Me.TabPage5.Location = New System.Drawing.Point(4, 26)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(545, 293)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Tag = "36370"
        Me.TabPage5.Text = "备注"
        '
        'txtRemark
        '
        Me.txtRemark.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRemark.Location = New System.Drawing.Point(3, 3)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(539, 287)
        Me.txtRemark.TabIndex = 1
        Me.txtRemark.Text = ""
        '
        'CaxLabel
        '
        Me.CaxLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CaxLabel.AutoSize = True
        Me.CaxLabel.BackColor = System.Drawing.Color.Transparent
        Me.CaxLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CaxLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CaxLabel.Location = New System.Drawing.Point(426, 46)
        Me.CaxLabel.Name = "CaxLabel"
        Me.CaxLabel.Size = New System.Drawing.Size(40, 20)
        Me.CaxLabel.TabIndex = 37
        Me.CaxLabel.Tag = "R39991"
        Me.CaxLabel.Text = "类型:"
        Me.CaxLabel.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(13, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(123, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "39901"
        Me.Label1.Text = "公式名称： 39901"
        '
        'chkop
        '
        Me.chkop.Location = New System.Drawing.Point(0, 0)
        Me.chkop.Name = "chkop"
        Me.chkop.Size = New System.Drawing.Size(104, 24)
        Me.chkop.TabIndex = 0
        Me.chkop.UseSelectable = True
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
        'optTop
        '
        Me.optTop.Location = New System.Drawing.Point(0, 0)
        Me.optTop.Name = "optTop"
        Me.optTop.Size = New System.Drawing.Size(104, 24)
        Me.optTop.TabIndex = 0
        Me.optTop.UseSelectable = True
        '
        'chkDistinctFromSelf
        '
        Me.chkDistinctFromSelf.AutoSize = True
        Me.chkDistinctFromSelf.Checked = True
        Me.chkDistinctFromSelf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDistinctFromSelf.Location = New System.Drawing.Point(8, 34)
        Me.chkDistinctFromSelf.Name = "chkDistinctFromSelf"
        Me.chkDistinctFromSelf.Size = New System.Drawing.Size(232, 17)
        Me.chkDistinctFromSelf.TabIndex = 39
        Me.chkDistinctFromSelf.Tag = "39992"
        Me.chkDistinctFromSelf.Text = "从本报表明细表提数时过滤重复项3992"
        Me.chkDistinctFromSelf.UseSelectable = True
        '
        'frmDgn_RuleProcedure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(581, 669)
        Me.Controls.Add(Me.CAXCbo)
        Me.Controls.Add(Me.txtRuleName)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdCancle)
        Me.Controls.Add(Me.cmdSaveAs)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.tabs)
        Me.Controls.Add(Me.CaxLabel)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = True
        Me.Name = "frmDgn_RuleProcedure"
        Me.Resizable = False
        Me.Tag = "R39900"
        Me.Text = "表间公式--提取数据 39900"
        Me.Frame1.ResumeLayout(False)
        Me.tabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.txtInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents TabPage3 As System.Windows.Forms.TabPage
    Private WithEvents TabPage4 As System.Windows.Forms.TabPage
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
    Private WithEvents grd As Ocx11.MyGrid
    Private WithEvents chkUseIsNull As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _chkop_8 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents cboInterval As Ocx11.MyNoEditCbo
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtInterval As System.Windows.Forms.NumericUpDown
    Private WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents txtRemark As System.Windows.Forms.RichTextBox
    Private WithEvents chkop As MetroFramework.Controls.MetroCheckBox
    Private WithEvents fra_tab As Ocx11.MyGroupBox
    Private WithEvents optTop As MetroFramework.Controls.MetroRadioButton
    Private WithEvents chkAppVBA As MetroFramework.Controls.MetroCheckBox
    Private WithEvents btnStopCond As MetroFramework.Controls.MetroButton
    Friend WithEvents txtStopCond As System.Windows.Forms.RichTextBox
    Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Private WithEvents rdoBeforeExec As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rdoAfterExec As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents _optOp_4 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkAppVBA_upd As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_3 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_2 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_1 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkAppMenu_upd As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents chkAppHide_upd As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkOpUpd As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_6 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents _optOp_5 As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents txtStartCond As System.Windows.Forms.RichTextBox
    Private WithEvents btnStartCond As MetroFramework.Controls.MetroButton
    Private WithEvents _chkop_9 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _optOp_9 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents cmdExecCon As MetroFramework.Controls.MetroButton
    Friend WithEvents chkDistinctFromSelf As MetroFramework.Controls.MetroCheckBox
#End Region
End Class
End Namespace
