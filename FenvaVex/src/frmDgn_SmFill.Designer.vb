Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_SmFill
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Private ToolTip1 As System.Windows.Forms.ToolTip
	Private WithEvents Label19 As MetroFramework.Controls.MetroLabel
	Private WithEvents Label7 As MetroFramework.Controls.MetroLabel
	Private WithEvents Label6 As MetroFramework.Controls.MetroLabel
	Private WithEvents Label5 As MetroFramework.Controls.MetroLabel
	Private WithEvents Line1 As MetroFramework.Controls.MetroLabel
	Private WithEvents Image2 As System.Windows.Forms.PictureBox
	Private WithEvents Label4 As MetroFramework.Controls.MetroLabel
	Private WithEvents Image1 As System.Windows.Forms.PictureBox
	Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
	Private WithEvents chkAllow As MetroFramework.Controls.MetroCheckBox
	Private WithEvents _sstSM_TabPage0 As System.Windows.Forms.TabPage
	Private WithEvents tv As Ocx11.MyTree
	Private WithEvents grd As Ocx11.MyGrid
	Private WithEvents txtAlias As MetroFramework.Controls.MetroTextBox
	Private WithEvents fraTmp As Ocx11.MyGroupBox
	Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
	Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
	Private WithEvents _sstSM_TabPage1 As System.Windows.Forms.TabPage
	Private WithEvents lblAtt2 As MetroFramework.Controls.MetroLabel
	Private WithEvents lblAtt As MetroFramework.Controls.MetroLabel
	Private WithEvents lblSample As MetroFramework.Controls.MetroLabel
	Private WithEvents txtField As MetroFramework.Controls.MetroTextBox
	Private WithEvents txtRec As MetroFramework.Controls.MetroTextBox
	Private WithEvents txtTable As MetroFramework.Controls.MetroTextBox
	Private WithEvents Label9 As MetroFramework.Controls.MetroLabel
	Private WithEvents Label10 As MetroFramework.Controls.MetroLabel
	Private WithEvents Label11 As MetroFramework.Controls.MetroLabel
	Private WithEvents fraSepa As Ocx11.MyGroupBox
	Private WithEvents txtFormat As MetroFramework.Controls.MetroTextBox
	Private WithEvents _sstSM_TabPage2 As System.Windows.Forms.TabPage
	Private WithEvents Line3 As MetroFramework.Controls.MetroLabel
	Private WithEvents Label14 As MetroFramework.Controls.MetroLabel
	Private WithEvents Line2 As MetroFramework.Controls.MetroLabel
	Private WithEvents lblPhrase As MetroFramework.Controls.MetroLabel
	Private WithEvents Label16 As MetroFramework.Controls.MetroLabel
	Private WithEvents Label15 As MetroFramework.Controls.MetroLabel
	Private WithEvents lblFormat As MetroFramework.Controls.MetroLabel
	Private WithEvents Label13 As MetroFramework.Controls.MetroLabel
	Private WithEvents Label12 As MetroFramework.Controls.MetroLabel
	Private WithEvents lblPhraseNot As MetroFramework.Controls.MetroLabel
	Private WithEvents txtExample As MetroFramework.Controls.MetroTextBox
	Private WithEvents txtPhrase As MetroFramework.Controls.MetroTextBox
	Private WithEvents _sstSM_TabPage3 As System.Windows.Forms.TabPage
	Private WithEvents sstSM As System.Windows.Forms.TabControl
    Private WithEvents cmdPre As MetroFramework.Controls.MetroButton
    Private WithEvents cmdNext As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOK As MetroFramework.Controls.MetroButton
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdDown As MetroFramework.Controls.MetroButton
    Private WithEvents cmdUp As MetroFramework.Controls.MetroButton
    Private WithEvents cmdTest As MetroFramework.Controls.MetroButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDgn_SmFill))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdPre = New MetroFramework.Controls.MetroButton
        Me.cmdNext = New MetroFramework.Controls.MetroButton
        Me.cmdOK = New MetroFramework.Controls.MetroButton
        Me.cmdCancel = New MetroFramework.Controls.MetroButton
        Me.sstSM = New System.Windows.Forms.TabControl
        Me._sstSM_TabPage0 = New System.Windows.Forms.TabPage
        Me.Label19 = New MetroFramework.Controls.MetroLabel
        Me.Label7 = New MetroFramework.Controls.MetroLabel
        Me.Label6 = New MetroFramework.Controls.MetroLabel
        Me.Label5 = New MetroFramework.Controls.MetroLabel
        Me.Line1 = New MetroFramework.Controls.MetroLabel
        Me.Image2 = New System.Windows.Forms.PictureBox
        Me.Label4 = New MetroFramework.Controls.MetroLabel
        Me.Image1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New MetroFramework.Controls.MetroLabel
        Me.chkAllow = New MetroFramework.Controls.MetroCheckBox
        Me._sstSM_TabPage1 = New System.Windows.Forms.TabPage
        Me.tv = New Ocx11.MyTree
        Me.grd = New Ocx11.MyGrid
        Me.cmdDown = New MetroFramework.Controls.MetroButton
        Me.cmdUp = New MetroFramework.Controls.MetroButton
        Me.fraTmp = New Ocx11.MyGroupBox(Me.components)
        Me.txtAlias = New MetroFramework.Controls.MetroTextBox
        Me.Label2 = New MetroFramework.Controls.MetroLabel
        Me.Label3 = New MetroFramework.Controls.MetroLabel
        Me._sstSM_TabPage2 = New System.Windows.Forms.TabPage
        Me.lblAtt2 = New MetroFramework.Controls.MetroLabel
        Me.lblAtt = New MetroFramework.Controls.MetroLabel
        Me.lblSample = New MetroFramework.Controls.MetroLabel
        Me.fraSepa = New Ocx11.MyGroupBox(Me.components)
        Me.txtField = New MetroFramework.Controls.MetroTextBox
        Me.txtRec = New MetroFramework.Controls.MetroTextBox
        Me.txtTable = New MetroFramework.Controls.MetroTextBox
        Me.Label9 = New MetroFramework.Controls.MetroLabel
        Me.Label10 = New MetroFramework.Controls.MetroLabel
        Me.Label11 = New MetroFramework.Controls.MetroLabel
        Me.txtFormat = New MetroFramework.Controls.MetroTextBox
        Me._sstSM_TabPage3 = New System.Windows.Forms.TabPage
        Me.Line3 = New MetroFramework.Controls.MetroLabel
        Me.Label14 = New MetroFramework.Controls.MetroLabel
        Me.Line2 = New MetroFramework.Controls.MetroLabel
        Me.lblPhrase = New MetroFramework.Controls.MetroLabel
        Me.Label16 = New MetroFramework.Controls.MetroLabel
        Me.Label15 = New MetroFramework.Controls.MetroLabel
        Me.lblFormat = New MetroFramework.Controls.MetroLabel
        Me.Label13 = New MetroFramework.Controls.MetroLabel
        Me.Label12 = New MetroFramework.Controls.MetroLabel
        Me.lblPhraseNot = New MetroFramework.Controls.MetroLabel
        Me.cmdTest = New MetroFramework.Controls.MetroButton
        Me.txtExample = New MetroFramework.Controls.MetroTextBox
        Me.txtPhrase = New MetroFramework.Controls.MetroTextBox
        Me.sstSM.SuspendLayout()
        Me._sstSM_TabPage0.SuspendLayout()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._sstSM_TabPage1.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraTmp.SuspendLayout()
        Me._sstSM_TabPage2.SuspendLayout()
        Me.fraSepa.SuspendLayout()
        Me._sstSM_TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdPre
        '
        Me.cmdPre.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPre.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPre.Enabled = False
        Me.cmdPre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPre.Location = New System.Drawing.Point(304, 437)
        Me.cmdPre.Name = "cmdPre"
        Me.cmdPre.Size = New System.Drawing.Size(80, 25)
        Me.cmdPre.TabIndex = 3
        Me.cmdPre.Tag = "28212"
        Me.cmdPre.Text = "上一步 28212"
        Me.cmdPre.UseSelectable = True
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNext.Enabled = False
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNext.Location = New System.Drawing.Point(390, 437)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(80, 25)
        Me.cmdNext.TabIndex = 2
        Me.cmdNext.Tag = "28213"
        Me.cmdNext.Text = "下一步 28213"
        Me.cmdNext.UseSelectable = True
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Enabled = False
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(476, 437)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 25)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Tag = "28214"
        Me.cmdOK.Text = "完成 28214"
        Me.cmdOK.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(568, 437)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 25)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Tag = "28215"
        Me.cmdCancel.Text = "退出 28215"
        Me.cmdCancel.UseSelectable = True
        '
        'sstSM
        '
        Me.sstSM.Controls.Add(Me._sstSM_TabPage0)
        Me.sstSM.Controls.Add(Me._sstSM_TabPage1)
        Me.sstSM.Controls.Add(Me._sstSM_TabPage2)
        Me.sstSM.Controls.Add(Me._sstSM_TabPage3)
        Me.sstSM.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.sstSM.ItemSize = New System.Drawing.Size(42, 18)
        Me.sstSM.Location = New System.Drawing.Point(10, 42)
        Me.sstSM.Name = "sstSM"
        Me.sstSM.SelectedIndex = 0
        Me.sstSM.Size = New System.Drawing.Size(641, 389)
        Me.sstSM.TabIndex = 4
        '
        '_sstSM_TabPage0
        '
        Me._sstSM_TabPage0.BackColor = System.Drawing.SystemColors.Window
        Me._sstSM_TabPage0.Controls.Add(Me.Label19)
        Me._sstSM_TabPage0.Controls.Add(Me.Label7)
        Me._sstSM_TabPage0.Controls.Add(Me.Label6)
        Me._sstSM_TabPage0.Controls.Add(Me.Label5)
        Me._sstSM_TabPage0.Controls.Add(Me.Line1)
        Me._sstSM_TabPage0.Controls.Add(Me.Image2)
        Me._sstSM_TabPage0.Controls.Add(Me.Label4)
        Me._sstSM_TabPage0.Controls.Add(Me.Image1)
        Me._sstSM_TabPage0.Controls.Add(Me.Label1)
        Me._sstSM_TabPage0.Controls.Add(Me.chkAllow)
        Me._sstSM_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._sstSM_TabPage0.Name = "_sstSM_TabPage0"
        Me._sstSM_TabPage0.Size = New System.Drawing.Size(633, 363)
        Me._sstSM_TabPage0.TabIndex = 0
        Me._sstSM_TabPage0.Tag = "28201"
        Me._sstSM_TabPage0.Text = "开始"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(432, 184)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(152, 20)
        Me.Label19.TabIndex = 24
        Me.Label19.Tag = "28208"
        Me.Label19.Text = "28208 填报模板 = Ord"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(432, 256)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(123, 20)
        Me.Label7.TabIndex = 32
        Me.Label7.Tag = "28211"
        Me.Label7.Text = "28211 价格 = 800"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(432, 232)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(135, 20)
        Me.Label6.TabIndex = 33
        Me.Label6.Tag = "28210"
        Me.Label6.Text = "28210 订购数量 = 2"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(432, 208)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(170, 20)
        Me.Label5.TabIndex = 34
        Me.Label5.Tag = "28209"
        Me.Label5.Text = "28209 产品编码 = GK950"
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line1.Location = New System.Drawing.Point(120, 232)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(232, 1)
        Me.Line1.TabIndex = 35
        '
        'Image2
        '
        Me.Image2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image2.Image = CType(resources.GetObject("Image2.Image"), System.Drawing.Image)
        Me.Image2.Location = New System.Drawing.Point(364, 204)
        Me.Image2.Name = "Image2"
        Me.Image2.Size = New System.Drawing.Size(48, 48)
        Me.Image2.TabIndex = 36
        Me.Image2.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(112, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(198, 20)
        Me.Label4.TabIndex = 35
        Me.Label4.Tag = "28207"
        Me.Label4.Text = "28207 Ord # GK950，2，800"
        '
        'Image1
        '
        Me.Image1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Image1.Image = CType(resources.GetObject("Image1.Image"), System.Drawing.Image)
        Me.Image1.Location = New System.Drawing.Point(68, 212)
        Me.Image1.Name = "Image1"
        Me.Image1.Size = New System.Drawing.Size(32, 32)
        Me.Image1.TabIndex = 37
        Me.Image1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(36, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(561, 37)
        Me.Label1.TabIndex = 38
        Me.Label1.Tag = "28206"
        Me.Label1.Text = "28206 本向导帮助您定义短信格式，用户可按照此格式编辑并发送短信，填报模板数据"
        '
        'chkAllow
        '
        Me.chkAllow.BackColor = System.Drawing.Color.Transparent
        Me.chkAllow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkAllow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkAllow.Location = New System.Drawing.Point(36, 42)
        Me.chkAllow.Name = "chkAllow"
        Me.chkAllow.Size = New System.Drawing.Size(397, 25)
        Me.chkAllow.TabIndex = 5
        Me.chkAllow.Tag = "28205"
        Me.chkAllow.Text = "28205 允许发送短信填报本模板"
        Me.chkAllow.UseSelectable = True
        '
        '_sstSM_TabPage1
        '
        Me._sstSM_TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me._sstSM_TabPage1.Controls.Add(Me.tv)
        Me._sstSM_TabPage1.Controls.Add(Me.grd)
        Me._sstSM_TabPage1.Controls.Add(Me.cmdDown)
        Me._sstSM_TabPage1.Controls.Add(Me.cmdUp)
        Me._sstSM_TabPage1.Controls.Add(Me.fraTmp)
        Me._sstSM_TabPage1.Controls.Add(Me.Label2)
        Me._sstSM_TabPage1.Controls.Add(Me.Label3)
        Me._sstSM_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._sstSM_TabPage1.Name = "_sstSM_TabPage1"
        Me._sstSM_TabPage1.Size = New System.Drawing.Size(633, 363)
        Me._sstSM_TabPage1.TabIndex = 1
        Me._sstSM_TabPage1.Tag = "28202"
        Me._sstSM_TabPage1.Text = "选择数据项"
        '
        'tv
        '
        Me.tv.CheckBoxes = True
        Me.tv.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tv.FullRowSelect = True
        Me.tv.HideSelection = False
        Me.tv.HotTracking = True
        Me.tv.ItemHeight = 23
        Me.tv.LeafOnly = False
        Me.tv.Location = New System.Drawing.Point(12, 30)
        Me.tv.MultiSelect = True
        Me.tv.Name = "tv"
        Me.tv.ShowLines = False
        Me.tv.Size = New System.Drawing.Size(233, 325)
        Me.tv.TabIndex = 41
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
        Me.grd.ChkMultiSelect = False
        Me.grd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.ColumnHeadersHeight = 30
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle3
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(252, 30)
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grd.RowHeadersWidth = 30
        Me.grd.RowTemplate.Height = 23
        Me.grd.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(293, 265)
        Me.grd.TabIndex = 40
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'cmdDown
        '
        Me.cmdDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDown.Location = New System.Drawing.Point(550, 61)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(75, 25)
        Me.cmdDown.TabIndex = 20
        Me.cmdDown.Tag = "28219"
        Me.cmdDown.Text = "下移 28219"
        Me.cmdDown.UseSelectable = True
        '
        'cmdUp
        '
        Me.cmdUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUp.Location = New System.Drawing.Point(550, 30)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(75, 25)
        Me.cmdUp.TabIndex = 8
        Me.cmdUp.Tag = "28218"
        Me.cmdUp.Text = "上移 28218"
        Me.cmdUp.UseSelectable = True
        '
        'fraTmp
        '
        Me.fraTmp.BackColor = System.Drawing.Color.Transparent
        Me.fraTmp.Controls.Add(Me.txtAlias)
        Me.fraTmp.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fraTmp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTmp.Location = New System.Drawing.Point(252, 301)
        Me.fraTmp.Name = "fraTmp"
        Me.fraTmp.Size = New System.Drawing.Size(293, 54)
        Me.fraTmp.TabIndex = 6
        Me.fraTmp.TabStop = False
        Me.fraTmp.Tag = "28220"
        Me.fraTmp.Text = "命令名称 28220"
        '
        'txtAlias
        '
        '
        '
        '
        Me.txtAlias.CustomButton.Image = Nothing
        Me.txtAlias.CustomButton.Location = New System.Drawing.Point(225, 1)
        Me.txtAlias.CustomButton.Name = ""
        Me.txtAlias.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtAlias.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtAlias.CustomButton.TabIndex = 1
        Me.txtAlias.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtAlias.CustomButton.UseSelectable = True
        Me.txtAlias.CustomButton.Visible = False
        Me.txtAlias.Lines = New String(-1) {}
        Me.txtAlias.Location = New System.Drawing.Point(20, 23)
        Me.txtAlias.MaxLength = 32767
        Me.txtAlias.Name = "txtAlias"
        Me.txtAlias.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtAlias.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtAlias.SelectedText = ""
        Me.txtAlias.SelectionLength = 0
        Me.txtAlias.SelectionStart = 0
        Me.txtAlias.ShortcutsEnabled = True
        Me.txtAlias.Size = New System.Drawing.Size(249, 25)
        Me.txtAlias.TabIndex = 7
        Me.txtAlias.UseSelectable = True
        Me.txtAlias.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtAlias.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 17)
        Me.Label2.TabIndex = 37
        Me.Label2.Tag = "28216"
        Me.Label2.Text = "28216 全部数据项:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(260, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(261, 17)
        Me.Label3.TabIndex = 36
        Me.Label3.Tag = "28217"
        Me.Label3.Text = "28217短信中应该包含的数据项:"
        '
        '_sstSM_TabPage2
        '
        Me._sstSM_TabPage2.BackColor = System.Drawing.SystemColors.Window
        Me._sstSM_TabPage2.Controls.Add(Me.lblAtt2)
        Me._sstSM_TabPage2.Controls.Add(Me.lblAtt)
        Me._sstSM_TabPage2.Controls.Add(Me.lblSample)
        Me._sstSM_TabPage2.Controls.Add(Me.fraSepa)
        Me._sstSM_TabPage2.Controls.Add(Me.txtFormat)
        Me._sstSM_TabPage2.Location = New System.Drawing.Point(4, 22)
        Me._sstSM_TabPage2.Name = "_sstSM_TabPage2"
        Me._sstSM_TabPage2.Size = New System.Drawing.Size(633, 363)
        Me._sstSM_TabPage2.TabIndex = 2
        Me._sstSM_TabPage2.Tag = "28203"
        Me._sstSM_TabPage2.Text = "设置分隔符"
        '
        'lblAtt2
        '
        Me.lblAtt2.AutoSize = True
        Me.lblAtt2.BackColor = System.Drawing.Color.Transparent
        Me.lblAtt2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAtt2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAtt2.Location = New System.Drawing.Point(40, 36)
        Me.lblAtt2.Name = "lblAtt2"
        Me.lblAtt2.Size = New System.Drawing.Size(252, 20)
        Me.lblAtt2.TabIndex = 21
        Me.lblAtt2.Tag = "28222"
        Me.lblAtt2.Text = "28222 模板代号 # 各数据表数据项内容"
        '
        'lblAtt
        '
        Me.lblAtt.AutoSize = True
        Me.lblAtt.BackColor = System.Drawing.Color.Transparent
        Me.lblAtt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAtt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAtt.Location = New System.Drawing.Point(16, 12)
        Me.lblAtt.Name = "lblAtt"
        Me.lblAtt.Size = New System.Drawing.Size(179, 20)
        Me.lblAtt.TabIndex = 22
        Me.lblAtt.Tag = "28221"
        Me.lblAtt.Text = "28221 短信写成以下格式："
        '
        'lblSample
        '
        Me.lblSample.AutoSize = True
        Me.lblSample.BackColor = System.Drawing.Color.Transparent
        Me.lblSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSample.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSample.Location = New System.Drawing.Point(8, 284)
        Me.lblSample.Name = "lblSample"
        Me.lblSample.Size = New System.Drawing.Size(445, 20)
        Me.lblSample.TabIndex = 31
        Me.lblSample.Tag = "28227"
        Me.lblSample.Text = "28227 若要通过手机短信直接填报 [订单]，需要按以下格式编辑短信："
        '
        'fraSepa
        '
        Me.fraSepa.BackColor = System.Drawing.Color.Transparent
        Me.fraSepa.Controls.Add(Me.txtField)
        Me.fraSepa.Controls.Add(Me.txtRec)
        Me.fraSepa.Controls.Add(Me.txtTable)
        Me.fraSepa.Controls.Add(Me.Label9)
        Me.fraSepa.Controls.Add(Me.Label10)
        Me.fraSepa.Controls.Add(Me.Label11)
        Me.fraSepa.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fraSepa.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSepa.Location = New System.Drawing.Point(8, 60)
        Me.fraSepa.Name = "fraSepa"
        Me.fraSepa.Size = New System.Drawing.Size(625, 213)
        Me.fraSepa.TabIndex = 12
        Me.fraSepa.TabStop = False
        Me.fraSepa.Tag = "28223"
        Me.fraSepa.Text = "28223 设置短信中各项数据之间的分隔符号"
        '
        'txtField
        '
        '
        '
        '
        Me.txtField.CustomButton.Image = Nothing
        Me.txtField.CustomButton.Location = New System.Drawing.Point(65, 1)
        Me.txtField.CustomButton.Name = ""
        Me.txtField.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtField.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtField.CustomButton.TabIndex = 1
        Me.txtField.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtField.CustomButton.UseSelectable = True
        Me.txtField.CustomButton.Visible = False
        Me.txtField.Lines = New String(-1) {}
        Me.txtField.Location = New System.Drawing.Point(243, 98)
        Me.txtField.MaxLength = 32767
        Me.txtField.Name = "txtField"
        Me.txtField.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtField.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtField.SelectedText = ""
        Me.txtField.SelectionLength = 0
        Me.txtField.SelectionStart = 0
        Me.txtField.ShortcutsEnabled = True
        Me.txtField.Size = New System.Drawing.Size(89, 25)
        Me.txtField.TabIndex = 13
        Me.txtField.UseSelectable = True
        Me.txtField.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtField.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtRec
        '
        '
        '
        '
        Me.txtRec.CustomButton.Image = Nothing
        Me.txtRec.CustomButton.Location = New System.Drawing.Point(65, 1)
        Me.txtRec.CustomButton.Name = ""
        Me.txtRec.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtRec.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtRec.CustomButton.TabIndex = 1
        Me.txtRec.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtRec.CustomButton.UseSelectable = True
        Me.txtRec.CustomButton.Visible = False
        Me.txtRec.Lines = New String(-1) {}
        Me.txtRec.Location = New System.Drawing.Point(243, 67)
        Me.txtRec.MaxLength = 32767
        Me.txtRec.Name = "txtRec"
        Me.txtRec.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRec.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRec.SelectedText = ""
        Me.txtRec.SelectionLength = 0
        Me.txtRec.SelectionStart = 0
        Me.txtRec.ShortcutsEnabled = True
        Me.txtRec.Size = New System.Drawing.Size(89, 25)
        Me.txtRec.TabIndex = 14
        Me.txtRec.UseSelectable = True
        Me.txtRec.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtRec.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtTable
        '
        '
        '
        '
        Me.txtTable.CustomButton.Image = Nothing
        Me.txtTable.CustomButton.Location = New System.Drawing.Point(65, 1)
        Me.txtTable.CustomButton.Name = ""
        Me.txtTable.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTable.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTable.CustomButton.TabIndex = 1
        Me.txtTable.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTable.CustomButton.UseSelectable = True
        Me.txtTable.CustomButton.Visible = False
        Me.txtTable.Lines = New String(-1) {}
        Me.txtTable.Location = New System.Drawing.Point(243, 36)
        Me.txtTable.MaxLength = 32767
        Me.txtTable.Name = "txtTable"
        Me.txtTable.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTable.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTable.SelectedText = ""
        Me.txtTable.SelectionLength = 0
        Me.txtTable.SelectionStart = 0
        Me.txtTable.ShortcutsEnabled = True
        Me.txtTable.Size = New System.Drawing.Size(89, 25)
        Me.txtTable.TabIndex = 15
        Me.txtTable.UseSelectable = True
        Me.txtTable.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTable.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(20, 38)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(165, 20)
        Me.Label9.TabIndex = 18
        Me.Label9.Tag = "28224"
        Me.Label9.Text = "28224 不同数据表之间："
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(20, 69)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(207, 20)
        Me.Label10.TabIndex = 17
        Me.Label10.Tag = "28225"
        Me.Label10.Text = "28225 明细表的不同记录之间："
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(20, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(221, 20)
        Me.Label11.TabIndex = 16
        Me.Label11.Tag = "28226"
        Me.Label11.Text = "28226 同一记录的不同字段之间："
        '
        'txtFormat
        '
        '
        '
        '
        Me.txtFormat.CustomButton.Image = Nothing
        Me.txtFormat.CustomButton.Location = New System.Drawing.Point(594, 1)
        Me.txtFormat.CustomButton.Name = ""
        Me.txtFormat.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtFormat.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtFormat.CustomButton.TabIndex = 1
        Me.txtFormat.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtFormat.CustomButton.UseSelectable = True
        Me.txtFormat.CustomButton.Visible = False
        Me.txtFormat.Lines = New String(-1) {}
        Me.txtFormat.Location = New System.Drawing.Point(8, 307)
        Me.txtFormat.MaxLength = 32767
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFormat.ReadOnly = True
        Me.txtFormat.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtFormat.SelectedText = ""
        Me.txtFormat.SelectionLength = 0
        Me.txtFormat.SelectionStart = 0
        Me.txtFormat.ShortcutsEnabled = True
        Me.txtFormat.Size = New System.Drawing.Size(618, 25)
        Me.txtFormat.TabIndex = 19
        Me.txtFormat.UseSelectable = True
        Me.txtFormat.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtFormat.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        '_sstSM_TabPage3
        '
        Me._sstSM_TabPage3.BackColor = System.Drawing.SystemColors.Window
        Me._sstSM_TabPage3.Controls.Add(Me.Line3)
        Me._sstSM_TabPage3.Controls.Add(Me.Label14)
        Me._sstSM_TabPage3.Controls.Add(Me.Line2)
        Me._sstSM_TabPage3.Controls.Add(Me.lblPhrase)
        Me._sstSM_TabPage3.Controls.Add(Me.Label16)
        Me._sstSM_TabPage3.Controls.Add(Me.Label15)
        Me._sstSM_TabPage3.Controls.Add(Me.lblFormat)
        Me._sstSM_TabPage3.Controls.Add(Me.Label13)
        Me._sstSM_TabPage3.Controls.Add(Me.Label12)
        Me._sstSM_TabPage3.Controls.Add(Me.lblPhraseNot)
        Me._sstSM_TabPage3.Controls.Add(Me.cmdTest)
        Me._sstSM_TabPage3.Controls.Add(Me.txtExample)
        Me._sstSM_TabPage3.Controls.Add(Me.txtPhrase)
        Me._sstSM_TabPage3.Location = New System.Drawing.Point(4, 22)
        Me._sstSM_TabPage3.Name = "_sstSM_TabPage3"
        Me._sstSM_TabPage3.Size = New System.Drawing.Size(633, 363)
        Me._sstSM_TabPage3.TabIndex = 3
        Me._sstSM_TabPage3.Tag = "28204"
        Me._sstSM_TabPage3.Text = "测试"
        '
        'Line3
        '
        Me.Line3.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line3.Location = New System.Drawing.Point(-4988, 200)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(620, 1)
        Me.Line3.TabIndex = 0
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label14.Location = New System.Drawing.Point(208, 178)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(303, 20)
        Me.Label14.TabIndex = 23
        Me.Label14.Text = "已经填报了一份新订单，请到我的工作台中查看"
        Me.Label14.UseCustomForeColor = True
        Me.Label14.Visible = False
        '
        'Line2
        '
        Me.Line2.BackColor = System.Drawing.SystemColors.WindowText
        Me.Line2.Location = New System.Drawing.Point(-4988, 108)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(620, 1)
        Me.Line2.TabIndex = 24
        '
        'lblPhrase
        '
        Me.lblPhrase.AutoSize = True
        Me.lblPhrase.BackColor = System.Drawing.Color.Transparent
        Me.lblPhrase.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhrase.ForeColor = System.Drawing.Color.Blue
        Me.lblPhrase.Location = New System.Drawing.Point(16, 178)
        Me.lblPhrase.Name = "lblPhrase"
        Me.lblPhrase.Size = New System.Drawing.Size(123, 20)
        Me.lblPhrase.TabIndex = 25
        Me.lblPhrase.Tag = "28234"
        Me.lblPhrase.Text = "28234 测试成功！"
        Me.lblPhrase.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(16, 114)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(151, 20)
        Me.Label16.TabIndex = 26
        Me.Label16.Tag = "28232"
        Me.Label16.Text = "28232 发送短信内容："
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(16, 94)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(477, 20)
        Me.Label15.TabIndex = 27
        Me.Label15.Tag = "28230"
        Me.Label15.Text = "28230 现在可以试验一下，在下面输入发送短信内容，然后点击 [测试] 按钮"
        '
        'lblFormat
        '
        Me.lblFormat.AutoSize = True
        Me.lblFormat.BackColor = System.Drawing.Color.Transparent
        Me.lblFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFormat.Location = New System.Drawing.Point(40, 60)
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Size = New System.Drawing.Size(520, 20)
        Me.lblFormat.TabIndex = 28
        Me.lblFormat.Text = "Ord：订单号，客户号 / 产品号1，数量1，单价1；  ...  ； 产品号n，数量n，单价n"
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(16, 36)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(545, 21)
        Me.Label13.TabIndex = 29
        Me.Label13.Tag = "28229"
        Me.Label13.Text = "28229 若想通过手机填报数据，需要按以下格式编辑短信并发送："
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(16, 12)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(593, 17)
        Me.Label12.TabIndex = 30
        Me.Label12.Tag = "28228"
        Me.Label12.Text = "28228 设置完成！"
        '
        'lblPhraseNot
        '
        Me.lblPhraseNot.AutoSize = True
        Me.lblPhraseNot.BackColor = System.Drawing.Color.Transparent
        Me.lblPhraseNot.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPhraseNot.ForeColor = System.Drawing.Color.Red
        Me.lblPhraseNot.Location = New System.Drawing.Point(16, 178)
        Me.lblPhraseNot.Name = "lblPhraseNot"
        Me.lblPhraseNot.Size = New System.Drawing.Size(501, 20)
        Me.lblPhraseNot.TabIndex = 39
        Me.lblPhraseNot.Tag = "28233"
        Me.lblPhraseNot.Text = "28233 测试失败！系统对您发送的短信做了如下解释，请检查分隔符是否输入错"
        Me.lblPhraseNot.UseCustomForeColor = True
        Me.lblPhraseNot.Visible = False
        '
        'cmdTest
        '
        Me.cmdTest.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTest.Location = New System.Drawing.Point(544, 106)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(80, 25)
        Me.cmdTest.TabIndex = 10
        Me.cmdTest.Tag = "28231"
        Me.cmdTest.Text = "测试 28231"
        Me.cmdTest.UseSelectable = True
        '
        'txtExample
        '
        '
        '
        '
        Me.txtExample.CustomButton.Image = Nothing
        Me.txtExample.CustomButton.Location = New System.Drawing.Point(584, 1)
        Me.txtExample.CustomButton.Name = ""
        Me.txtExample.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtExample.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtExample.CustomButton.TabIndex = 1
        Me.txtExample.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtExample.CustomButton.UseSelectable = True
        Me.txtExample.CustomButton.Visible = False
        Me.txtExample.Lines = New String(-1) {}
        Me.txtExample.Location = New System.Drawing.Point(16, 137)
        Me.txtExample.MaxLength = 32767
        Me.txtExample.Name = "txtExample"
        Me.txtExample.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtExample.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtExample.SelectedText = ""
        Me.txtExample.SelectionLength = 0
        Me.txtExample.SelectionStart = 0
        Me.txtExample.ShortcutsEnabled = True
        Me.txtExample.Size = New System.Drawing.Size(608, 25)
        Me.txtExample.TabIndex = 11
        Me.txtExample.UseSelectable = True
        Me.txtExample.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtExample.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtPhrase
        '
        '
        '
        '
        Me.txtPhrase.CustomButton.Image = Nothing
        Me.txtPhrase.CustomButton.Location = New System.Drawing.Point(466, 2)
        Me.txtPhrase.CustomButton.Name = ""
        Me.txtPhrase.CustomButton.Size = New System.Drawing.Size(139, 139)
        Me.txtPhrase.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtPhrase.CustomButton.TabIndex = 1
        Me.txtPhrase.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtPhrase.CustomButton.UseSelectable = True
        Me.txtPhrase.CustomButton.Visible = False
        Me.txtPhrase.Lines = New String(-1) {}
        Me.txtPhrase.Location = New System.Drawing.Point(16, 201)
        Me.txtPhrase.MaxLength = 32767
        Me.txtPhrase.Multiline = True
        Me.txtPhrase.Name = "txtPhrase"
        Me.txtPhrase.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPhrase.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtPhrase.SelectedText = ""
        Me.txtPhrase.SelectionLength = 0
        Me.txtPhrase.SelectionStart = 0
        Me.txtPhrase.ShortcutsEnabled = True
        Me.txtPhrase.Size = New System.Drawing.Size(608, 144)
        Me.txtPhrase.TabIndex = 9
        Me.txtPhrase.UseSelectable = True
        Me.txtPhrase.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtPhrase.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'frmDgn_SmFill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(663, 477)
        Me.Controls.Add(Me.cmdPre)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.sstSM)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmDgn_SmFill"
        Me.Resizable = False
        Me.Tag = "28200"
        Me.Text = "28200 设置短信 填报格式"
        Me.sstSM.ResumeLayout(False)
        Me._sstSM_TabPage0.ResumeLayout(False)
        Me._sstSM_TabPage0.PerformLayout()
        CType(Me.Image2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._sstSM_TabPage1.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraTmp.ResumeLayout(False)
        Me._sstSM_TabPage2.ResumeLayout(False)
        Me._sstSM_TabPage2.PerformLayout()
        Me.fraSepa.ResumeLayout(False)
        Me.fraSepa.PerformLayout()
        Me._sstSM_TabPage3.ResumeLayout(False)
        Me._sstSM_TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
End Namespace
