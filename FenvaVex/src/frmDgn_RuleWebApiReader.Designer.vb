Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_RuleWebApiReader
    Inherits FenvaVex.BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private WithEvents txtRuleName As MetroFramework.Controls.MetroTextBox
    Private WithEvents cmdSelFld As MetroFramework.Controls.MetroButton
    Private WithEvents cmdExecCon As MetroFramework.Controls.MetroButton
    Private WithEvents rtxRule As System.Windows.Forms.RichTextBox
    Private WithEvents Frame1 As Ocx11.MyGroupBox
    Private WithEvents cmdCancle As MetroFramework.Controls.MetroButton
    Private WithEvents cmdSaveAs As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents tabs As System.Windows.Forms.TabControl
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtRuleName = New MetroFramework.Controls.MetroTextBox()
        Me.Frame1 = New Ocx11.MyGroupBox(Me.components)
        Me.cmdSelTab = New MetroFramework.Controls.MetroButton()
        Me.cmdSetManner = New MetroFramework.Controls.MetroButton()
        Me.cmdSelApi = New MetroFramework.Controls.MetroButton()
        Me.cmdWhere = New MetroFramework.Controls.MetroButton()
        Me.cmdSelFld = New MetroFramework.Controls.MetroButton()
        Me.cmdExecCon = New MetroFramework.Controls.MetroButton()
        Me.rtxRule = New System.Windows.Forms.RichTextBox()
        Me.cmdCancle = New MetroFramework.Controls.MetroButton()
        Me.cmdSaveAs = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me._chkop_9 = New MetroFramework.Controls.MetroCheckBox()
        Me.txtStartCond = New System.Windows.Forms.RichTextBox()
        Me.btnStartCond = New MetroFramework.Controls.MetroButton()
        Me.rdoAfterExec = New MetroFramework.Controls.MetroRadioButton()
        Me.rdoBeforeExec = New MetroFramework.Controls.MetroRadioButton()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.txtStopCond = New System.Windows.Forms.RichTextBox()
        Me.btnStopCond = New MetroFramework.Controls.MetroButton()
        Me.chkAppVBA = New MetroFramework.Controls.MetroCheckBox()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.txtInterval = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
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
        Me.cboInterval = New Ocx11.MyNoEditCbo()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.grd = New Ocx11.MyGrid()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me._optTop_0 = New MetroFramework.Controls.MetroRadioButton()
        Me._optTop_1 = New MetroFramework.Controls.MetroRadioButton()
        Me.chkDistinct = New MetroFramework.Controls.MetroCheckBox()
        Me.txtTop = New MetroFramework.Controls.MetroTextBox()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.chkNotAddRcIdRel = New MetroFramework.Controls.MetroCheckBox()
        Me.ChkDistinctFromSelf = New MetroFramework.Controls.MetroCheckBox()
        Me.chkUnLock = New MetroFramework.Controls.MetroCheckBox()
        Me.chkNullLock = New MetroFramework.Controls.MetroCheckBox()
        Me.chkUseIsNull = New MetroFramework.Controls.MetroCheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtRemark = New System.Windows.Forms.RichTextBox()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.chkop = New MetroFramework.Controls.MetroCheckBox()
        Me.fra_tab = New Ocx11.MyGroupBox(Me.components)
        Me.optTop = New MetroFramework.Controls.MetroRadioButton()
        Me.Frame1.SuspendLayout()
        Me.tabs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.txtInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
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
        Me.Frame1.Controls.Add(Me.cmdSelTab)
        Me.Frame1.Controls.Add(Me.cmdSetManner)
        Me.Frame1.Controls.Add(Me.cmdSelApi)
        Me.Frame1.Controls.Add(Me.cmdWhere)
        Me.Frame1.Controls.Add(Me.cmdSelFld)
        Me.Frame1.Controls.Add(Me.cmdExecCon)
        Me.Frame1.Controls.Add(Me.rtxRule)
        Me.Frame1.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(13, 72)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(618, 229)
        Me.Frame1.TabIndex = 6
        Me.Frame1.TabStop = False
        Me.Frame1.Tag = "39903"
        Me.Frame1.Text = "公式定义：39903"
        '
        'cmdSelTab
        '
        Me.cmdSelTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelTab.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelTab.Location = New System.Drawing.Point(507, 53)
        Me.cmdSelTab.Name = "cmdSelTab"
        Me.cmdSelTab.Size = New System.Drawing.Size(105, 25)
        Me.cmdSelTab.TabIndex = 29
        Me.cmdSelTab.Tag = "85701"
        Me.cmdSelTab.Text = "2  来源数据"
        Me.cmdSelTab.UseSelectable = True
        '
        'cmdSetManner
        '
        Me.cmdSetManner.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSetManner.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSetManner.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetManner.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetManner.Location = New System.Drawing.Point(507, 115)
        Me.cmdSetManner.Name = "cmdSetManner"
        Me.cmdSetManner.Size = New System.Drawing.Size(105, 25)
        Me.cmdSetManner.TabIndex = 28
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
        Me.cmdSelApi.Location = New System.Drawing.Point(507, 22)
        Me.cmdSelApi.Name = "cmdSelApi"
        Me.cmdSelApi.Size = New System.Drawing.Size(105, 25)
        Me.cmdSelApi.TabIndex = 27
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
        Me.cmdWhere.Location = New System.Drawing.Point(507, 84)
        Me.cmdWhere.Name = "cmdWhere"
        Me.cmdWhere.Size = New System.Drawing.Size(105, 25)
        Me.cmdWhere.TabIndex = 26
        Me.cmdWhere.Tag = "85702"
        Me.cmdWhere.Text = "3  筛选条件"
        Me.cmdWhere.UseSelectable = True
        '
        'cmdSelFld
        '
        Me.cmdSelFld.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelFld.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSelFld.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelFld.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelFld.Location = New System.Drawing.Point(507, 146)
        Me.cmdSelFld.Name = "cmdSelFld"
        Me.cmdSelFld.Size = New System.Drawing.Size(105, 25)
        Me.cmdSelFld.TabIndex = 8
        Me.cmdSelFld.Tag = "85710"
        Me.cmdSelFld.Text = "5  填充方式"
        Me.cmdSelFld.UseSelectable = True
        '
        'cmdExecCon
        '
        Me.cmdExecCon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExecCon.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExecCon.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExecCon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExecCon.Location = New System.Drawing.Point(507, 192)
        Me.cmdExecCon.Name = "cmdExecCon"
        Me.cmdExecCon.Size = New System.Drawing.Size(105, 25)
        Me.cmdExecCon.TabIndex = 7
        Me.cmdExecCon.Tag = "85711"
        Me.cmdExecCon.Text = "6  执行条件"
        Me.cmdExecCon.UseSelectable = True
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
        Me.rtxRule.Size = New System.Drawing.Size(489, 195)
        Me.rtxRule.TabIndex = 25
        Me.rtxRule.Text = ""
        '
        'cmdCancle
        '
        Me.cmdCancle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancle.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancle.Location = New System.Drawing.Point(538, 635)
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
        Me.cmdSaveAs.Location = New System.Drawing.Point(439, 635)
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
        Me.cmdOk.Location = New System.Drawing.Point(340, 635)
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
        Me.tabs.Controls.Add(Me.TabPage4)
        Me.tabs.Controls.Add(Me.TabPage2)
        Me.tabs.Controls.Add(Me.TabPage3)
        Me.tabs.Controls.Add(Me.TabPage5)
        Me.tabs.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tabs.Location = New System.Drawing.Point(13, 307)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(618, 322)
        Me.tabs.TabIndex = 11
        Me.tabs.Tag = "R39990"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me._chkop_9)
        Me.TabPage1.Controls.Add(Me.txtStartCond)
        Me.TabPage1.Controls.Add(Me.btnStartCond)
        Me.TabPage1.Controls.Add(Me.rdoAfterExec)
        Me.TabPage1.Controls.Add(Me.rdoBeforeExec)
        Me.TabPage1.Controls.Add(Me.MetroLabel1)
        Me.TabPage1.Controls.Add(Me.txtStopCond)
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
        Me.TabPage1.Size = New System.Drawing.Size(610, 292)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "R39909"
        Me.TabPage1.Text = "应用实际39909"
        '
        '_chkop_9
        '
        Me._chkop_9.BackColor = System.Drawing.Color.Transparent
        Me._chkop_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._chkop_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._chkop_9.Location = New System.Drawing.Point(8, 235)
        Me._chkop_9.Name = "_chkop_9"
        Me._chkop_9.Size = New System.Drawing.Size(215, 19)
        Me._chkop_9.TabIndex = 73
        Me._chkop_9.Tag = "51762"
        Me._chkop_9.Text = "停用"
        Me._chkop_9.UseSelectable = True
        '
        'txtStartCond
        '
        Me.txtStartCond.Location = New System.Drawing.Point(273, 105)
        Me.txtStartCond.Name = "txtStartCond"
        Me.txtStartCond.ReadOnly = True
        Me.txtStartCond.Size = New System.Drawing.Size(244, 55)
        Me.txtStartCond.TabIndex = 72
        Me.txtStartCond.Text = ""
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
        Me.btnStartCond.TabIndex = 71
        Me.btnStartCond.Tag = "59930"
        Me.btnStartCond.Text = "开始条件"
        Me.btnStartCond.UseSelectable = True
        '
        'rdoAfterExec
        '
        Me.rdoAfterExec.BackColor = System.Drawing.Color.Transparent
        Me.rdoAfterExec.Checked = True
        Me.rdoAfterExec.Cursor = System.Windows.Forms.Cursors.Default
        Me.rdoAfterExec.Enabled = False
        Me.rdoAfterExec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdoAfterExec.Location = New System.Drawing.Point(434, 257)
        Me.rdoAfterExec.Name = "rdoAfterExec"
        Me.rdoAfterExec.Size = New System.Drawing.Size(65, 21)
        Me.rdoAfterExec.TabIndex = 69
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
        Me.rdoBeforeExec.Location = New System.Drawing.Point(345, 257)
        Me.rdoBeforeExec.Name = "rdoBeforeExec"
        Me.rdoBeforeExec.Size = New System.Drawing.Size(80, 21)
        Me.rdoBeforeExec.TabIndex = 70
        Me.rdoBeforeExec.Tag = "59927"
        Me.rdoBeforeExec.Text = "执行前"
        Me.rdoBeforeExec.UseSelectable = True
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.FontSize = MetroFramework.MetroLabelSize.Small
        Me.MetroLabel1.Location = New System.Drawing.Point(273, 259)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(68, 17)
        Me.MetroLabel1.TabIndex = 68
        Me.MetroLabel1.Tag = "59926"
        Me.MetroLabel1.Text = "判断时机："
        '
        'txtStopCond
        '
        Me.txtStopCond.Location = New System.Drawing.Point(273, 199)
        Me.txtStopCond.Name = "txtStopCond"
        Me.txtStopCond.ReadOnly = True
        Me.txtStopCond.Size = New System.Drawing.Size(244, 55)
        Me.txtStopCond.TabIndex = 67
        Me.txtStopCond.Text = ""
        '
        'btnStopCond
        '
        Me.btnStopCond.AutoSize = True
        Me.btnStopCond.BackColor = System.Drawing.SystemColors.Control
        Me.btnStopCond.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnStopCond.Enabled = False
        Me.btnStopCond.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnStopCond.Location = New System.Drawing.Point(273, 166)
        Me.btnStopCond.Name = "btnStopCond"
        Me.btnStopCond.Size = New System.Drawing.Size(66, 27)
        Me.btnStopCond.TabIndex = 66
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
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage4.Controls.Add(Me.grd)
        Me.TabPage4.Location = New System.Drawing.Point(4, 26)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(610, 292)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Tag = "R39910"
        Me.TabPage4.Text = "工作流任务39910"
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.grd.AutoSort = True
        Me.grd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd.CanPaste2Popup = False
        Me.grd.ChkMultiSelect = False
        Me.grd.ClickCellToChecked = True
        Me.grd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grd.ColumnHeadersHeight = 30
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle13
        Me.grd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(0, 0)
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grd.RowHeadersWidth = 30
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.grd.RowTemplate.Height = 23
        Me.grd.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(610, 292)
        Me.grd.TabIndex = 25
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage2.Controls.Add(Me._optTop_0)
        Me.TabPage2.Controls.Add(Me._optTop_1)
        Me.TabPage2.Controls.Add(Me.chkDistinct)
        Me.TabPage2.Controls.Add(Me.txtTop)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 26)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(610, 292)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "R39911"
        Me.TabPage2.Text = "显示范围39911"
        '
        '_optTop_0
        '
        Me._optTop_0.BackColor = System.Drawing.Color.Transparent
        Me._optTop_0.Checked = True
        Me._optTop_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTop_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optTop_0.Location = New System.Drawing.Point(8, 14)
        Me._optTop_0.Name = "_optTop_0"
        Me._optTop_0.Size = New System.Drawing.Size(471, 21)
        Me._optTop_0.TabIndex = 37
        Me._optTop_0.TabStop = True
        Me._optTop_0.Tag = "39926"
        Me._optTop_0.Text = "提取全部数据用于填充 39926"
        Me._optTop_0.UseSelectable = True
        '
        '_optTop_1
        '
        Me._optTop_1.BackColor = System.Drawing.Color.Transparent
        Me._optTop_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTop_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optTop_1.Location = New System.Drawing.Point(8, 45)
        Me._optTop_1.Name = "_optTop_1"
        Me._optTop_1.Size = New System.Drawing.Size(92, 19)
        Me._optTop_1.TabIndex = 36
        Me._optTop_1.TabStop = True
        Me._optTop_1.Tag = "39927"
        Me._optTop_1.Text = "仅提取前 39927"
        Me._optTop_1.UseSelectable = True
        '
        'chkDistinct
        '
        Me.chkDistinct.BackColor = System.Drawing.Color.Transparent
        Me.chkDistinct.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDistinct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDistinct.Location = New System.Drawing.Point(8, 79)
        Me.chkDistinct.Name = "chkDistinct"
        Me.chkDistinct.Size = New System.Drawing.Size(321, 21)
        Me.chkDistinct.TabIndex = 35
        Me.chkDistinct.Tag = "39929"
        Me.chkDistinct.Text = "重复数据只填充一次 39929"
        Me.chkDistinct.UseSelectable = True
        '
        'txtTop
        '
        '
        '
        '
        Me.txtTop.CustomButton.Image = Nothing
        Me.txtTop.CustomButton.Location = New System.Drawing.Point(61, 1)
        Me.txtTop.CustomButton.Name = ""
        Me.txtTop.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTop.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTop.CustomButton.TabIndex = 1
        Me.txtTop.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTop.CustomButton.UseSelectable = True
        Me.txtTop.CustomButton.Visible = False
        Me.txtTop.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtTop.Lines = New String(-1) {}
        Me.txtTop.Location = New System.Drawing.Point(106, 42)
        Me.txtTop.MaxLength = 9
        Me.txtTop.Name = "txtTop"
        Me.txtTop.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTop.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTop.SelectedText = ""
        Me.txtTop.SelectionLength = 0
        Me.txtTop.SelectionStart = 0
        Me.txtTop.ShortcutsEnabled = True
        Me.txtTop.Size = New System.Drawing.Size(85, 25)
        Me.txtTop.TabIndex = 34
        Me.txtTop.UseSelectable = True
        Me.txtTop.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTop.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtTop.WordWrap = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(190, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(131, 17)
        Me.Label3.TabIndex = 38
        Me.Label3.Tag = "39928"
        Me.Label3.Text = "条数据用于填充 39928"
        '
        'TabPage3
        '
        Me.TabPage3.AutoScroll = True
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage3.Controls.Add(Me.chkNotAddRcIdRel)
        Me.TabPage3.Controls.Add(Me.ChkDistinctFromSelf)
        Me.TabPage3.Controls.Add(Me.chkUnLock)
        Me.TabPage3.Controls.Add(Me.chkNullLock)
        Me.TabPage3.Controls.Add(Me.chkUseIsNull)
        Me.TabPage3.Location = New System.Drawing.Point(4, 26)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(610, 292)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "R39990"
        Me.TabPage3.Text = "高级"
        '
        'chkNotAddRcIdRel
        '
        Me.chkNotAddRcIdRel.AutoSize = True
        Me.chkNotAddRcIdRel.Location = New System.Drawing.Point(8, 56)
        Me.chkNotAddRcIdRel.Name = "chkNotAddRcIdRel"
        Me.chkNotAddRcIdRel.Size = New System.Drawing.Size(204, 17)
        Me.chkNotAddRcIdRel.TabIndex = 38
        Me.chkNotAddRcIdRel.Tag = "59906"
        Me.chkNotAddRcIdRel.Text = "同模板数据表不添加默认关联条件"
        Me.chkNotAddRcIdRel.UseSelectable = True
        '
        'ChkDistinctFromSelf
        '
        Me.ChkDistinctFromSelf.AutoSize = True
        Me.ChkDistinctFromSelf.Checked = True
        Me.ChkDistinctFromSelf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDistinctFromSelf.Location = New System.Drawing.Point(8, 34)
        Me.ChkDistinctFromSelf.Name = "ChkDistinctFromSelf"
        Me.ChkDistinctFromSelf.Size = New System.Drawing.Size(232, 17)
        Me.ChkDistinctFromSelf.TabIndex = 38
        Me.ChkDistinctFromSelf.Tag = "39992"
        Me.ChkDistinctFromSelf.Text = "从本报表明细表提数时过滤重复项3992"
        Me.ChkDistinctFromSelf.UseSelectable = True
        '
        'chkUnLock
        '
        Me.chkUnLock.AutoSize = True
        Me.chkUnLock.BackColor = System.Drawing.Color.Transparent
        Me.chkUnLock.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUnLock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUnLock.Location = New System.Drawing.Point(8, 101)
        Me.chkUnLock.Name = "chkUnLock"
        Me.chkUnLock.Size = New System.Drawing.Size(168, 17)
        Me.chkUnLock.TabIndex = 37
        Me.chkUnLock.Tag = "59911"
        Me.chkUnLock.Text = "未勾选锁定时执行解锁动作"
        Me.chkUnLock.UseSelectable = True
        '
        'chkNullLock
        '
        Me.chkNullLock.AutoSize = True
        Me.chkNullLock.BackColor = System.Drawing.Color.Transparent
        Me.chkNullLock.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNullLock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNullLock.Location = New System.Drawing.Point(8, 79)
        Me.chkNullLock.Name = "chkNullLock"
        Me.chkNullLock.Size = New System.Drawing.Size(168, 17)
        Me.chkNullLock.TabIndex = 37
        Me.chkNullLock.Tag = "59910"
        Me.chkNullLock.Text = "填充空值时也执行加锁动作"
        Me.chkNullLock.UseSelectable = True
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
        Me.TabPage5.Size = New System.Drawing.Size(610, 292)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Tag = "36370"
        Me.TabPage5.Text = "备注"
        '
        'txtRemark
        '
        Me.txtRemark.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtRemark.Location = New System.Drawing.Point(3, 3)
        Me.txtRemark.Name = "txtRemark"
        Me.txtRemark.Size = New System.Drawing.Size(604, 286)
        Me.txtRemark.TabIndex = 1
        Me.txtRemark.Text = ""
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
        'frmDgn_RuleWebApiReader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(641, 669)
        Me.Controls.Add(Me.txtRuleName)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdCancle)
        Me.Controls.Add(Me.cmdSaveAs)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.tabs)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = True
        Me.Name = "frmDgn_RuleWebApiReader"
        Me.Resizable = False
        Me.Tag = "36376"
        Me.Text = "OpenApi 查询"
        Me.Frame1.ResumeLayout(False)
        Me.tabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.txtInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents TabPage2 As System.Windows.Forms.TabPage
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
    Private WithEvents _optTop_0 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _optTop_1 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents chkDistinct As MetroFramework.Controls.MetroCheckBox
    Private WithEvents txtTop As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Private WithEvents chkUseIsNull As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents ChkDistinctFromSelf As MetroFramework.Controls.MetroCheckBox
    Private WithEvents _chkop_8 As MetroFramework.Controls.MetroCheckBox
    Private WithEvents cboInterval As Ocx11.MyNoEditCbo
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtInterval As System.Windows.Forms.NumericUpDown
    Private WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Friend WithEvents chkNotAddRcIdRel As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkUnLock As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkNullLock As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents txtRemark As System.Windows.Forms.RichTextBox
    Private WithEvents chkop As MetroFramework.Controls.MetroCheckBox
    Private WithEvents fra_tab As Ocx11.MyGroupBox
    Private WithEvents optTop As MetroFramework.Controls.MetroRadioButton
    Private WithEvents chkAppVBA As MetroFramework.Controls.MetroCheckBox
    Private WithEvents cmdSelTab As MetroFramework.Controls.MetroButton
    Private WithEvents cmdSetManner As MetroFramework.Controls.MetroButton
    Private WithEvents cmdSelApi As MetroFramework.Controls.MetroButton
    Private WithEvents cmdWhere As MetroFramework.Controls.MetroButton
    Friend WithEvents txtStartCond As System.Windows.Forms.RichTextBox
    Private WithEvents btnStartCond As MetroFramework.Controls.MetroButton
    Private WithEvents rdoAfterExec As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rdoBeforeExec As MetroFramework.Controls.MetroRadioButton
    Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents txtStopCond As System.Windows.Forms.RichTextBox
    Private WithEvents btnStopCond As MetroFramework.Controls.MetroButton
    Private WithEvents _chkop_9 As MetroFramework.Controls.MetroCheckBox
End Class
End Namespace
