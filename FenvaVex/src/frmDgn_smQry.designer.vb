Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_smQry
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
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdSaveAs As MetroFramework.Controls.MetroButton
    Private WithEvents Label8 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Private WithEvents _Image1_0 As System.Windows.Forms.PictureBox
    Private WithEvents _Image1_1 As System.Windows.Forms.PictureBox
    Private WithEvents txtCmd As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtDesc As MetroFramework.Controls.MetroTextBox
    Private WithEvents cmdSetVar As MetroFramework.Controls.MetroButton
    Private WithEvents cmdFilter As MetroFramework.Controls.MetroButton
    Private WithEvents cmdDS As MetroFramework.Controls.MetroButton
    Private WithEvents cmdVar As MetroFramework.Controls.MetroButton
    Private WithEvents cmdParam As MetroFramework.Controls.MetroButton
    Private WithEvents rtxDesc As System.Windows.Forms.RichTextBox
    Private WithEvents txtPara As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtRecv As System.Windows.Forms.TextBox
    Private WithEvents cmdTest As MetroFramework.Controls.MetroButton
    Private WithEvents txtTest As MetroFramework.Controls.MetroTextBox
    Private WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Private WithEvents cmdAddRole As MetroFramework.Controls.MetroButton
    Private WithEvents cmdDelRole As MetroFramework.Controls.MetroButton
    Private WithEvents grdQry As Ocx11.MyGrid
    Private WithEvents Label6 As MetroFramework.Controls.MetroLabel
    Private WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents grdDesign As Ocx11.MyGrid
    Private WithEvents Label9 As MetroFramework.Controls.MetroLabel
    Private WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Private WithEvents SSTab1 As System.Windows.Forms.TabControl
    Private WithEvents Image1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label7 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label10 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label11 As MetroFramework.Controls.MetroLabel
    Friend WithEvents cmdAddUser As MetroFramework.Controls.MetroButton

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDgn_smQry))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdSaveAs = New MetroFramework.Controls.MetroButton()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me._SSTab1_TabPage0 = New System.Windows.Forms.TabPage()
        Me.Label11 = New MetroFramework.Controls.MetroLabel()
        Me.Label5 = New MetroFramework.Controls.MetroLabel()
        Me.txtDesc = New MetroFramework.Controls.MetroTextBox()
        Me.txtCmd = New MetroFramework.Controls.MetroTextBox()
        Me.Label8 = New MetroFramework.Controls.MetroLabel()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me._Image1_0 = New System.Windows.Forms.PictureBox()
        Me._Image1_1 = New System.Windows.Forms.PictureBox()
        Me.cmdSetVar = New MetroFramework.Controls.MetroButton()
        Me.cmdFilter = New MetroFramework.Controls.MetroButton()
        Me.cmdDS = New MetroFramework.Controls.MetroButton()
        Me.cmdVar = New MetroFramework.Controls.MetroButton()
        Me.cmdParam = New MetroFramework.Controls.MetroButton()
        Me.rtxDesc = New System.Windows.Forms.RichTextBox()
        Me.txtPara = New MetroFramework.Controls.MetroTextBox()
        Me.txtRecv = New System.Windows.Forms.TextBox()
        Me.cmdTest = New MetroFramework.Controls.MetroButton()
        Me.txtTest = New MetroFramework.Controls.MetroTextBox()
        Me._SSTab1_TabPage1 = New System.Windows.Forms.TabPage()
        Me.cmdAddUser = New MetroFramework.Controls.MetroButton()
        Me.Label10 = New MetroFramework.Controls.MetroLabel()
        Me.cmdAddRole = New MetroFramework.Controls.MetroButton()
        Me.cmdDelRole = New MetroFramework.Controls.MetroButton()
        Me.grdQry = New Ocx11.MyGrid()
        Me.Label6 = New MetroFramework.Controls.MetroLabel()
        Me._SSTab1_TabPage2 = New System.Windows.Forms.TabPage()
        Me.grdDesign = New Ocx11.MyGrid()
        Me.Label9 = New MetroFramework.Controls.MetroLabel()
        Me.Image1 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New MetroFramework.Controls.MetroLabel()
        Me.SSTab1.SuspendLayout()
        Me._SSTab1_TabPage0.SuspendLayout()
        CType(Me._Image1_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me._Image1_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage1.SuspendLayout()
        CType(Me.grdQry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab1_TabPage2.SuspendLayout()
        CType(Me.grdDesign, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(283, 495)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(97, 25)
        Me.cmdOk.TabIndex = 3
        Me.cmdOk.Tag = "9"
        Me.cmdOk.Text = "保存9"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(489, 495)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(97, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消2"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdSaveAs
        '
        Me.cmdSaveAs.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSaveAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSaveAs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSaveAs.Location = New System.Drawing.Point(386, 495)
        Me.cmdSaveAs.Name = "cmdSaveAs"
        Me.cmdSaveAs.Size = New System.Drawing.Size(97, 25)
        Me.cmdSaveAs.TabIndex = 1
        Me.cmdSaveAs.Tag = "21630"
        Me.cmdSaveAs.Text = "另存为 21630"
        Me.cmdSaveAs.UseSelectable = True
        '
        'SSTab1
        '
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage0)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage1)
        Me.SSTab1.Controls.Add(Me._SSTab1_TabPage2)
        Me.SSTab1.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(7, 46)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(579, 443)
        Me.SSTab1.TabIndex = 4
        '
        '_SSTab1_TabPage0
        '
        Me._SSTab1_TabPage0.BackColor = System.Drawing.SystemColors.Window
        Me._SSTab1_TabPage0.Controls.Add(Me.Label11)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label5)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtDesc)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtCmd)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label8)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label1)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label2)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label4)
        Me._SSTab1_TabPage0.Controls.Add(Me.Label3)
        Me._SSTab1_TabPage0.Controls.Add(Me._Image1_0)
        Me._SSTab1_TabPage0.Controls.Add(Me._Image1_1)
        Me._SSTab1_TabPage0.Controls.Add(Me.cmdSetVar)
        Me._SSTab1_TabPage0.Controls.Add(Me.cmdFilter)
        Me._SSTab1_TabPage0.Controls.Add(Me.cmdDS)
        Me._SSTab1_TabPage0.Controls.Add(Me.cmdVar)
        Me._SSTab1_TabPage0.Controls.Add(Me.cmdParam)
        Me._SSTab1_TabPage0.Controls.Add(Me.rtxDesc)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtPara)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtRecv)
        Me._SSTab1_TabPage0.Controls.Add(Me.cmdTest)
        Me._SSTab1_TabPage0.Controls.Add(Me.txtTest)
        Me._SSTab1_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage0.Name = "_SSTab1_TabPage0"
        Me._SSTab1_TabPage0.Size = New System.Drawing.Size(571, 417)
        Me._SSTab1_TabPage0.TabIndex = 0
        Me._SSTab1_TabPage0.Tag = "21617"
        Me._SSTab1_TabPage0.Text = "短信指令设计1"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(522, 149)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(15, 20)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "*"
        Me.Label11.UseCustomForeColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(326, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(15, 20)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "*"
        Me.Label5.UseCustomForeColor = True
        '
        'txtDesc
        '
        Me.txtDesc.CustomButton.Image = Nothing
        Me.txtDesc.CustomButton.Location = New System.Drawing.Point(429, 1)
        Me.txtDesc.CustomButton.Name = ""
        Me.txtDesc.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDesc.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDesc.CustomButton.TabIndex = 1
        Me.txtDesc.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDesc.CustomButton.UseSelectable = True
        Me.txtDesc.CustomButton.Visible = False
        Me.txtDesc.Lines = New String(-1) {}
        Me.txtDesc.Location = New System.Drawing.Point(103, 45)
        Me.txtDesc.MaxLength = 32767
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDesc.SelectedText = ""
        Me.txtDesc.SelectionLength = 0
        Me.txtDesc.SelectionStart = 0
        Me.txtDesc.ShortcutsEnabled = True
        Me.txtDesc.Size = New System.Drawing.Size(453, 25)
        Me.txtDesc.TabIndex = 24
        Me.txtDesc.UseSelectable = True
        Me.txtDesc.WaterMarkColor = System.Drawing.Color.FromArgb(109, 109, 109)
        Me.txtDesc.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtCmd
        '
        Me.txtCmd.CustomButton.Image = Nothing
        Me.txtCmd.CustomButton.Location = New System.Drawing.Point(193, 1)
        Me.txtCmd.CustomButton.Name = ""
        Me.txtCmd.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtCmd.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtCmd.CustomButton.TabIndex = 1
        Me.txtCmd.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtCmd.CustomButton.UseSelectable = True
        Me.txtCmd.CustomButton.Visible = False
        Me.txtCmd.Lines = New String(-1) {}
        Me.txtCmd.Location = New System.Drawing.Point(103, 14)
        Me.txtCmd.MaxLength = 32767
        Me.txtCmd.Name = "txtCmd"
        Me.txtCmd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtCmd.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtCmd.SelectedText = ""
        Me.txtCmd.SelectionLength = 0
        Me.txtCmd.SelectionStart = 0
        Me.txtCmd.ShortcutsEnabled = True
        Me.txtCmd.Size = New System.Drawing.Size(217, 25)
        Me.txtCmd.TabIndex = 25
        Me.txtCmd.UseSelectable = True
        Me.txtCmd.WaterMarkColor = System.Drawing.Color.FromArgb(109, 109, 109)
        Me.txtCmd.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(17, 209)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(179, 20)
        Me.Label8.TabIndex = 13
        Me.Label8.Tag = "21626"
        Me.Label8.Text = "21626 如何得到查询结果："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 20)
        Me.Label1.TabIndex = 16
        Me.Label1.Tag = "21620"
        Me.Label1.Text = "短信命令:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(16, 149)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(494, 17)
        Me.Label2.TabIndex = 17
        Me.Label2.Tag = "21624"
        Me.Label2.Text = "21624 系统回复如下格式的短信: （例如：您查询的结果是:<结果变量1>,<结果变量2>,...）"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(411, 17)
        Me.Label4.TabIndex = 18
        Me.Label4.Tag = "21622"
        Me.Label4.Text = "21622 用户输入如下格式的短信: <短信命令><参数1><参数2>...<参数N>"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(51, 20)
        Me.Label3.TabIndex = 20
        Me.Label3.Tag = "21621"
        Me.Label3.Text = "描述："
        '
        '_Image1_0
        '
        Me._Image1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Image1_0.Image = CType(resources.GetObject("_Image1_0.Image"), System.Drawing.Image)
        Me._Image1_0.Location = New System.Drawing.Point(491, 257)
        Me._Image1_0.Name = "_Image1_0"
        Me._Image1_0.Size = New System.Drawing.Size(32, 32)
        Me._Image1_0.TabIndex = 21
        Me._Image1_0.TabStop = False
        '
        '_Image1_1
        '
        Me._Image1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Image1_1.Image = CType(resources.GetObject("_Image1_1.Image"), System.Drawing.Image)
        Me._Image1_1.Location = New System.Drawing.Point(491, 314)
        Me._Image1_1.Name = "_Image1_1"
        Me._Image1_1.Size = New System.Drawing.Size(32, 32)
        Me._Image1_1.TabIndex = 22
        Me._Image1_1.TabStop = False
        '
        'cmdSetVar
        '
        Me.cmdSetVar.BackColor = System.Drawing.Color.FromArgb(192, 192, 255)
        Me.cmdSetVar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSetVar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSetVar.Location = New System.Drawing.Point(459, 346)
        Me.cmdSetVar.Name = "cmdSetVar"
        Me.cmdSetVar.Size = New System.Drawing.Size(97, 25)
        Me.cmdSetVar.TabIndex = 5
        Me.cmdSetVar.Tag = "21629"
        Me.cmdSetVar.Text = "3: 填充方式 21629"
        Me.cmdSetVar.UseSelectable = True
        '
        'cmdFilter
        '
        Me.cmdFilter.BackColor = System.Drawing.Color.FromArgb(192, 255, 192)
        Me.cmdFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFilter.Location = New System.Drawing.Point(459, 289)
        Me.cmdFilter.Name = "cmdFilter"
        Me.cmdFilter.Size = New System.Drawing.Size(97, 25)
        Me.cmdFilter.TabIndex = 6
        Me.cmdFilter.Tag = "21628"
        Me.cmdFilter.Text = "2: 筛选条件 21628"
        Me.cmdFilter.UseSelectable = True
        '
        'cmdDS
        '
        Me.cmdDS.BackColor = System.Drawing.Color.FromArgb(255, 192, 192)
        Me.cmdDS.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDS.Location = New System.Drawing.Point(459, 232)
        Me.cmdDS.Name = "cmdDS"
        Me.cmdDS.Size = New System.Drawing.Size(97, 25)
        Me.cmdDS.TabIndex = 7
        Me.cmdDS.Tag = "21627"
        Me.cmdDS.Text = "1: 数据源 21627"
        Me.cmdDS.UseSelectable = True
        '
        'cmdVar
        '
        Me.cmdVar.BackColor = System.Drawing.SystemColors.Control
        Me.cmdVar.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdVar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdVar.Location = New System.Drawing.Point(459, 172)
        Me.cmdVar.Name = "cmdVar"
        Me.cmdVar.Size = New System.Drawing.Size(97, 25)
        Me.cmdVar.TabIndex = 8
        Me.cmdVar.Tag = "21625"
        Me.cmdVar.Text = "Result Variables"
        Me.cmdVar.UseSelectable = True
        '
        'cmdParam
        '
        Me.cmdParam.BackColor = System.Drawing.SystemColors.Control
        Me.cmdParam.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdParam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdParam.Location = New System.Drawing.Point(459, 108)
        Me.cmdParam.Name = "cmdParam"
        Me.cmdParam.Size = New System.Drawing.Size(97, 25)
        Me.cmdParam.TabIndex = 11
        Me.cmdParam.Tag = "21623"
        Me.cmdParam.Text = "短信命令参数"
        Me.cmdParam.UseSelectable = True
        '
        'rtxDesc
        '
        Me.rtxDesc.BackColor = System.Drawing.SystemColors.Window
        Me.rtxDesc.Location = New System.Drawing.Point(16, 232)
        Me.rtxDesc.Name = "rtxDesc"
        Me.rtxDesc.ReadOnly = True
        Me.rtxDesc.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtxDesc.Size = New System.Drawing.Size(437, 139)
        Me.rtxDesc.TabIndex = 12
        Me.rtxDesc.Text = ""
        '
        'txtPara
        '
        Me.txtPara.CustomButton.Image = Nothing
        Me.txtPara.CustomButton.Location = New System.Drawing.Point(410, 1)
        Me.txtPara.CustomButton.Name = ""
        Me.txtPara.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtPara.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtPara.CustomButton.TabIndex = 1
        Me.txtPara.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtPara.CustomButton.UseSelectable = True
        Me.txtPara.CustomButton.Visible = False
        Me.txtPara.Lines = New String(-1) {}
        Me.txtPara.Location = New System.Drawing.Point(19, 108)
        Me.txtPara.MaxLength = 32767
        Me.txtPara.Name = "txtPara"
        Me.txtPara.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPara.ReadOnly = True
        Me.txtPara.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPara.SelectedText = ""
        Me.txtPara.SelectionLength = 0
        Me.txtPara.SelectionStart = 0
        Me.txtPara.ShortcutsEnabled = True
        Me.txtPara.Size = New System.Drawing.Size(434, 25)
        Me.txtPara.TabIndex = 10
        Me.txtPara.UseSelectable = True
        Me.txtPara.WaterMarkColor = System.Drawing.Color.FromArgb(109, 109, 109)
        Me.txtPara.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtRecv
        '
        Me.txtRecv.Lines = New String(-1) {}
        Me.txtRecv.Location = New System.Drawing.Point(17, 172)
        Me.txtRecv.MaxLength = 32767
        Me.txtRecv.Name = "txtRecv"
        Me.txtRecv.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRecv.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRecv.SelectedText = ""
        Me.txtRecv.SelectionLength = 0
        Me.txtRecv.SelectionStart = 0
        Me.txtRecv.ShortcutsEnabled = True
        Me.txtRecv.Size = New System.Drawing.Size(436, 25)
        Me.txtRecv.TabIndex = 9
        '
        'cmdTest
        '
        Me.cmdTest.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTest.Location = New System.Drawing.Point(459, 387)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(97, 25)
        Me.cmdTest.TabIndex = 26
        Me.cmdTest.Tag = "21604"
        Me.cmdTest.Text = "测试"
        Me.cmdTest.UseSelectable = True
        '
        'txtTest
        '
        Me.txtTest.CustomButton.Image = Nothing
        Me.txtTest.CustomButton.Location = New System.Drawing.Point(413, 1)
        Me.txtTest.CustomButton.Name = ""
        Me.txtTest.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTest.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTest.CustomButton.TabIndex = 1
        Me.txtTest.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTest.CustomButton.UseSelectable = True
        Me.txtTest.CustomButton.Visible = False
        Me.txtTest.Lines = New String(-1) {}
        Me.txtTest.Location = New System.Drawing.Point(16, 387)
        Me.txtTest.MaxLength = 32767
        Me.txtTest.Name = "txtTest"
        Me.txtTest.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTest.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTest.SelectedText = ""
        Me.txtTest.SelectionLength = 0
        Me.txtTest.SelectionStart = 0
        Me.txtTest.ShortcutsEnabled = True
        Me.txtTest.Size = New System.Drawing.Size(437, 25)
        Me.txtTest.TabIndex = 27
        Me.txtTest.UseSelectable = True
        Me.txtTest.WaterMarkColor = System.Drawing.Color.FromArgb(109, 109, 109)
        Me.txtTest.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        '_SSTab1_TabPage1
        '
        Me._SSTab1_TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me._SSTab1_TabPage1.Controls.Add(Me.cmdAddUser)
        Me._SSTab1_TabPage1.Controls.Add(Me.Label10)
        Me._SSTab1_TabPage1.Controls.Add(Me.cmdAddRole)
        Me._SSTab1_TabPage1.Controls.Add(Me.cmdDelRole)
        Me._SSTab1_TabPage1.Controls.Add(Me.grdQry)
        Me._SSTab1_TabPage1.Controls.Add(Me.Label6)
        Me._SSTab1_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage1.Name = "_SSTab1_TabPage1"
        Me._SSTab1_TabPage1.Size = New System.Drawing.Size(571, 417)
        Me._SSTab1_TabPage1.TabIndex = 1
        Me._SSTab1_TabPage1.Tag = "21618"
        Me._SSTab1_TabPage1.Text = "查阅权限2"
        '
        'cmdAddUser
        '
        Me.cmdAddUser.Location = New System.Drawing.Point(474, 70)
        Me.cmdAddUser.Name = "cmdAddUser"
        Me.cmdAddUser.Size = New System.Drawing.Size(87, 25)
        Me.cmdAddUser.TabIndex = 30
        Me.cmdAddUser.Tag = "21689"
        Me.cmdAddUser.Text = "21689 添加用户.."
        Me.cmdAddUser.UseSelectable = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(426, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(15, 20)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "*"
        Me.Label10.UseCustomForeColor = True
        '
        'cmdAddRole
        '
        Me.cmdAddRole.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddRole.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddRole.Location = New System.Drawing.Point(474, 39)
        Me.cmdAddRole.Name = "cmdAddRole"
        Me.cmdAddRole.Size = New System.Drawing.Size(87, 25)
        Me.cmdAddRole.TabIndex = 23
        Me.cmdAddRole.Tag = "21632"
        Me.cmdAddRole.Text = "21632 添加角色.."
        Me.cmdAddRole.UseSelectable = True
        '
        'cmdDelRole
        '
        Me.cmdDelRole.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelRole.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelRole.Location = New System.Drawing.Point(474, 101)
        Me.cmdDelRole.Name = "cmdDelRole"
        Me.cmdDelRole.Size = New System.Drawing.Size(87, 25)
        Me.cmdDelRole.TabIndex = 22
        Me.cmdDelRole.Tag = "21688"
        Me.cmdDelRole.Text = "21688 删除条目"
        Me.cmdDelRole.UseSelectable = True
        '
        'grdQry
        '
        Me.grdQry.AllowUserToAddRows = False
        Me.grdQry.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(247, 247, 248)
        Me.grdQry.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdQry.AutoSort = True
        Me.grdQry.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdQry.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdQry.ChkMultiSelect = False
        Me.grdQry.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(204, 232, 255)
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdQry.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdQry.ColumnHeadersHeight = 30
        Me.grdQry.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(204, 232, 255)
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdQry.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdQry.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdQry.GridColor = System.Drawing.SystemColors.Control
        Me.grdQry.ImageValue = Nothing
        Me.grdQry.Location = New System.Drawing.Point(8, 39)
        Me.grdQry.MultiSelectChecked = False
        Me.grdQry.Name = "grdQry"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(204, 232, 255)
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdQry.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdQry.RowHeadersWidth = 30
        Me.grdQry.RowTemplate.Height = 23
        Me.grdQry.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdQry.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdQry.Size = New System.Drawing.Size(460, 363)
        Me.grdQry.TabIndex = 19
        Me.grdQry.Value = Nothing
        Me.grdQry.ValueIsIcon = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(412, 20)
        Me.Label6.TabIndex = 15
        Me.Label6.Tag = "21631"
        Me.Label6.Text = "21631 属于下列部门-角色的用户可使用此短信指令进行数据查询:"
        '
        '_SSTab1_TabPage2
        '
        Me._SSTab1_TabPage2.BackColor = System.Drawing.SystemColors.Window
        Me._SSTab1_TabPage2.Controls.Add(Me.grdDesign)
        Me._SSTab1_TabPage2.Controls.Add(Me.Label9)
        Me._SSTab1_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._SSTab1_TabPage2.Name = "_SSTab1_TabPage2"
        Me._SSTab1_TabPage2.Size = New System.Drawing.Size(571, 417)
        Me._SSTab1_TabPage2.TabIndex = 2
        Me._SSTab1_TabPage2.Tag = "21619"
        Me._SSTab1_TabPage2.Text = "设计权限3"
        '
        'grdDesign
        '
        Me.grdDesign.AllowUserToAddRows = False
        Me.grdDesign.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(247, 247, 248)
        Me.grdDesign.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdDesign.AutoSort = True
        Me.grdDesign.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDesign.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdDesign.ChkMultiSelect = True
        Me.grdDesign.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(204, 232, 255)
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdDesign.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdDesign.ColumnHeadersHeight = 30
        Me.grdDesign.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(204, 232, 255)
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDesign.DefaultCellStyle = DataGridViewCellStyle7
        Me.grdDesign.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdDesign.GridColor = System.Drawing.SystemColors.Control
        Me.grdDesign.ImageValue = Nothing
        Me.grdDesign.Location = New System.Drawing.Point(5, 36)
        Me.grdDesign.MultiSelect = False
        Me.grdDesign.MultiSelectChecked = False
        Me.grdDesign.Name = "grdDesign"
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(204, 232, 255)
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdDesign.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdDesign.RowHeadersWidth = 30
        Me.grdDesign.RowTemplate.Height = 23
        Me.grdDesign.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDesign.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDesign.Size = New System.Drawing.Size(561, 369)
        Me.grdDesign.TabIndex = 21
        Me.grdDesign.Value = Nothing
        Me.grdDesign.ValueIsIcon = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(5, 13)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(291, 20)
        Me.Label9.TabIndex = 14
        Me.Label9.Tag = "21634"
        Me.Label9.Text = "21634 除本人外，下列用户也拥有以下权限："
        '
        'Image1
        '
        Me.Image1.Location = New System.Drawing.Point(0, 0)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(100, 50)
        Me.Image1.TabIndex = 0
        Me.Image1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(7, 500)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(153, 20)
        Me.Label7.TabIndex = 5
        Me.Label7.Tag = "R64"
        Me.Label7.Text = "标记""*""的内容为必填项"
        Me.Label7.UseCustomForeColor = True
        '
        'frmDgn_smQry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(595, 543)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSaveAs)
        Me.Controls.Add(Me.SSTab1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmDgn_smQry"
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.Tag = "21616"
        Me.Text = "命令设计 21616"
        Me.SSTab1.ResumeLayout(False)
        Me._SSTab1_TabPage0.ResumeLayout(False)
        Me._SSTab1_TabPage0.PerformLayout()
        CType(Me._Image1_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me._Image1_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage1.ResumeLayout(False)
        Me._SSTab1_TabPage1.PerformLayout()
        CType(Me.grdQry, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab1_TabPage2.ResumeLayout(False)
        Me._SSTab1_TabPage2.PerformLayout()
        CType(Me.grdDesign, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
End Namespace
