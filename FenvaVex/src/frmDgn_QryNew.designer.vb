Namespace FenvaVex
Partial Class frmDgn_QryNew
    Inherits BaseDialogForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label12 = New MetroFramework.Controls.MetroLabel()
        Me.Label9 = New MetroFramework.Controls.MetroLabel()
        Me.Label8 = New MetroFramework.Controls.MetroLabel()
        Me.txtClass = New MetroFramework.Controls.MetroTextBox()
        Me.cmdClass = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.tv = New Ocx11.MyTree()
        Me.pnlTab = New System.Windows.Forms.Panel()
        Me.chkIsDistinct = New MetroFramework.Controls.MetroCheckBox()
        Me.cmdTabDown = New MetroFramework.Controls.MetroButton()
        Me.grdSubTab = New Ocx11.MyGrid()
        Me.cmdTabAdd = New MetroFramework.Controls.MetroButton()
        Me.cmdTabDel = New MetroFramework.Controls.MetroButton()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.cmdTabUp = New MetroFramework.Controls.MetroButton()
        Me.Label13 = New MetroFramework.Controls.MetroLabel()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.cmdSelect = New MetroFramework.Controls.MetroButton()
        Me.Label10 = New MetroFramework.Controls.MetroLabel()
        Me.cbotbName = New Ocx11.MyNoEditCbo()
        Me.cmdExp = New MetroFramework.Controls.MetroButton()
        Me.txtfilter = New MetroFramework.Controls.MetroTextBox()
        Me.pnlCol = New System.Windows.Forms.Panel()
        Me.grdFld = New Ocx11.MyGrid()
        Me.chkShowClass = New MetroFramework.Controls.MetroCheckBox()
        Me.cmdDown = New MetroFramework.Controls.MetroButton()
        Me.btnSelFlds = New MetroFramework.Controls.MetroButton()
        Me.cmdDel = New MetroFramework.Controls.MetroButton()
        Me.cmdAdd = New MetroFramework.Controls.MetroButton()
        Me.cmdUp = New MetroFramework.Controls.MetroButton()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnCpyAuthToOther = New MetroFramework.Controls.MetroButton()
        Me.btnCpyAuth = New MetroFramework.Controls.MetroButton()
        Me.Label11 = New MetroFramework.Controls.MetroLabel()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.grdAuth = New Ocx11.MyGrid()
        Me.cmdAddRole = New MetroFramework.Controls.MetroButton()
        Me.cmdDelRole = New MetroFramework.Controls.MetroButton()
        Me.cmdAddUser = New MetroFramework.Controls.MetroButton()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label5 = New MetroFramework.Controls.MetroLabel()
        Me.grdDesigner = New Ocx11.MyGrid()
        Me.tpSch = New System.Windows.Forms.TabPage()
        Me.chkSch = New MetroFramework.Controls.MetroCheckBox()
        Me.Frame2 = New Ocx11.MyGroupBox(Me.components)
        Me.tvRmd = New Ocx11.MyTree()
        Me.Frame3 = New Ocx11.MyGroupBox(Me.components)
        Me.cmdSch = New MetroFramework.Controls.MetroButton()
        Me.txtSch = New MetroFramework.Controls.MetroTextBox()
        Me.Frame4 = New Ocx11.MyGroupBox(Me.components)
        Me.cmdDefault = New MetroFramework.Controls.MetroButton()
        Me.pnl1 = New System.Windows.Forms.Panel()
        Me.cmdMessage1 = New MetroFramework.Controls.MetroButton()
        Me.txtMessage1 = New MetroFramework.Controls.MetroTextBox()
        Me.chkSchIm = New MetroFramework.Controls.MetroCheckBox()
        Me.pnl2 = New System.Windows.Forms.Panel()
        Me.lblTitle2 = New MetroFramework.Controls.MetroLabel()
        Me.lblMessage2 = New MetroFramework.Controls.MetroLabel()
        Me.cmdMessage2 = New MetroFramework.Controls.MetroButton()
        Me.txtMessage2 = New MetroFramework.Controls.MetroTextBox()
        Me.txtTitle2 = New MetroFramework.Controls.MetroTextBox()
        Me.cmdTitle2 = New MetroFramework.Controls.MetroButton()
        Me.chkSchMail = New MetroFramework.Controls.MetroCheckBox()
        Me.pnl3 = New System.Windows.Forms.Panel()
        Me.chkSchSm = New MetroFramework.Controls.MetroCheckBox()
        Me.cmdMessage3 = New MetroFramework.Controls.MetroButton()
        Me.txtMessage3 = New MetroFramework.Controls.MetroTextBox()
        Me.txtNo = New MetroFramework.Controls.MetroTextBox()
        Me.txtQryName = New MetroFramework.Controls.MetroTextBox()
        Me.Label7 = New MetroFramework.Controls.MetroLabel()
        Me.Label6 = New MetroFramework.Controls.MetroLabel()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.SSTab1.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlTab.SuspendLayout()
        CType(Me.grdSubTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCol.SuspendLayout()
        CType(Me.grdFld, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.grdAuth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.grdDesigner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpSch.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.pnl1.SuspendLayout()
        Me.pnl2.SuspendLayout()
        Me.pnl3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(8, 575)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(153, 20)
        Me.Label12.TabIndex = 83
        Me.Label12.Tag = "R64"
        Me.Label12.Text = "标记""*""的内容为必填项"
        Me.Label12.UseCustomForeColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.Red
        Me.Label9.Location = New System.Drawing.Point(458, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 20)
        Me.Label9.TabIndex = 79
        Me.Label9.Text = "*"
        Me.Label9.UseCustomForeColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.Red
        Me.Label8.Location = New System.Drawing.Point(458, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(15, 20)
        Me.Label8.TabIndex = 78
        Me.Label8.Text = "*"
        Me.Label8.UseCustomForeColor = True
        '
        'txtClass
        '
        '
        'txtClass.CustomButton
        '
        Me.txtClass.CustomButton.Image = Nothing
        Me.txtClass.CustomButton.Location = New System.Drawing.Point(304, 1)
        Me.txtClass.CustomButton.Name = ""
        Me.txtClass.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtClass.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtClass.CustomButton.TabIndex = 1
        Me.txtClass.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtClass.CustomButton.UseSelectable = True
        Me.txtClass.CustomButton.Visible = False
        Me.txtClass.Lines = New String(-1) {}
        Me.txtClass.Location = New System.Drawing.Point(124, 105)
        Me.txtClass.MaxLength = 32767
        Me.txtClass.Name = "txtClass"
        Me.txtClass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtClass.ReadOnly = True
        Me.txtClass.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtClass.SelectedText = ""
        Me.txtClass.SelectionLength = 0
        Me.txtClass.SelectionStart = 0
        Me.txtClass.ShortcutsEnabled = True
        Me.txtClass.Size = New System.Drawing.Size(328, 25)
        Me.txtClass.TabIndex = 34
        Me.txtClass.UseSelectable = True
        Me.txtClass.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtClass.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdClass
        '
        Me.cmdClass.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClass.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClass.Location = New System.Drawing.Point(458, 105)
        Me.cmdClass.Name = "cmdClass"
        Me.cmdClass.Size = New System.Drawing.Size(44, 25)
        Me.cmdClass.TabIndex = 3
        Me.cmdClass.Text = "..."
        Me.cmdClass.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(655, 575)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 27
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.BackColor = System.Drawing.Color.Transparent
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(574, 575)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 26
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'SSTab1
        '
        Me.SSTab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SSTab1.Controls.Add(Me.TabPage0)
        Me.SSTab1.Controls.Add(Me.TabPage1)
        Me.SSTab1.Controls.Add(Me.TabPage2)
        Me.SSTab1.Controls.Add(Me.tpSch)
        Me.SSTab1.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(8, 140)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(738, 427)
        Me.SSTab1.TabIndex = 4
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage0.Controls.Add(Me.SplitContainer1)
        Me.TabPage0.Location = New System.Drawing.Point(4, 22)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Size = New System.Drawing.Size(730, 401)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Tag = "53903"
        Me.TabPage0.Text = "53903"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tv)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlTab)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlCol)
        Me.SplitContainer1.Size = New System.Drawing.Size(730, 401)
        Me.SplitContainer1.SplitterDistance = 169
        Me.SplitContainer1.TabIndex = 81
        '
        'tv
        '
        Me.tv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tv.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tv.FullRowSelect = True
        Me.tv.HideSelection = False
        Me.tv.HotTracking = True
        Me.tv.ItemHeight = 23
        Me.tv.LeafOnly = False
        Me.tv.Location = New System.Drawing.Point(0, 0)
        Me.tv.MultiSelect = False
        Me.tv.Name = "tv"
        Me.tv.ShowLines = False
        Me.tv.Size = New System.Drawing.Size(169, 401)
        Me.tv.TabIndex = 79
        '
        'pnlTab
        '
        Me.pnlTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlTab.Controls.Add(Me.chkIsDistinct)
        Me.pnlTab.Controls.Add(Me.cmdTabDown)
        Me.pnlTab.Controls.Add(Me.grdSubTab)
        Me.pnlTab.Controls.Add(Me.cmdTabAdd)
        Me.pnlTab.Controls.Add(Me.cmdTabDel)
        Me.pnlTab.Controls.Add(Me.Label2)
        Me.pnlTab.Controls.Add(Me.cmdTabUp)
        Me.pnlTab.Controls.Add(Me.Label13)
        Me.pnlTab.Controls.Add(Me.Label3)
        Me.pnlTab.Controls.Add(Me.cmdSelect)
        Me.pnlTab.Controls.Add(Me.Label10)
        Me.pnlTab.Controls.Add(Me.cbotbName)
        Me.pnlTab.Controls.Add(Me.cmdExp)
        Me.pnlTab.Controls.Add(Me.txtfilter)
        Me.pnlTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTab.Location = New System.Drawing.Point(0, 0)
        Me.pnlTab.Name = "pnlTab"
        Me.pnlTab.Size = New System.Drawing.Size(557, 401)
        Me.pnlTab.TabIndex = 80
        '
        'chkIsDistinct
        '
        Me.chkIsDistinct.AutoSize = True
        Me.chkIsDistinct.Location = New System.Drawing.Point(11, 72)
        Me.chkIsDistinct.Name = "chkIsDistinct"
        Me.chkIsDistinct.Size = New System.Drawing.Size(84, 17)
        Me.chkIsDistinct.TabIndex = 84
        Me.chkIsDistinct.Tag = "R53972"
        Me.chkIsDistinct.Text = "过滤重复项"
        Me.chkIsDistinct.UseSelectable = True
        '
        'cmdTabDown
        '
        Me.cmdTabDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTabDown.BackColor = System.Drawing.Color.Transparent
        Me.cmdTabDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTabDown.Enabled = False
        Me.cmdTabDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTabDown.Location = New System.Drawing.Point(469, 364)
        Me.cmdTabDown.Name = "cmdTabDown"
        Me.cmdTabDown.Size = New System.Drawing.Size(75, 25)
        Me.cmdTabDown.TabIndex = 83
        Me.cmdTabDown.Tag = "53914"
        Me.cmdTabDown.Text = "下移"
        Me.cmdTabDown.UseSelectable = True
        '
        'grdSubTab
        '
        Me.grdSubTab.AllowUserToAddRows = False
        Me.grdSubTab.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdSubTab.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdSubTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdSubTab.AutoSort = False
        Me.grdSubTab.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSubTab.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdSubTab.ChkMultiSelect = False
        Me.grdSubTab.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdSubTab.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdSubTab.ColumnHeadersHeight = 30
        Me.grdSubTab.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdSubTab.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdSubTab.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdSubTab.GridColor = System.Drawing.SystemColors.Control
        Me.grdSubTab.ImageValue = Nothing
        Me.grdSubTab.Location = New System.Drawing.Point(11, 227)
        Me.grdSubTab.MultiSelectChecked = False
        Me.grdSubTab.Name = "grdSubTab"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdSubTab.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdSubTab.RowHeadersVisible = False
        Me.grdSubTab.RowHeadersWidth = 30
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        Me.grdSubTab.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdSubTab.RowTemplate.Height = 23
        Me.grdSubTab.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdSubTab.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdSubTab.Size = New System.Drawing.Size(452, 162)
        Me.grdSubTab.TabIndex = 79
        Me.grdSubTab.Value = Nothing
        Me.grdSubTab.ValueIsIcon = False
        '
        'cmdTabAdd
        '
        Me.cmdTabAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTabAdd.BackColor = System.Drawing.Color.Transparent
        Me.cmdTabAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTabAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTabAdd.Location = New System.Drawing.Point(469, 227)
        Me.cmdTabAdd.Name = "cmdTabAdd"
        Me.cmdTabAdd.Size = New System.Drawing.Size(75, 25)
        Me.cmdTabAdd.TabIndex = 80
        Me.cmdTabAdd.Tag = "R53970"
        Me.cmdTabAdd.Text = "增加"
        Me.cmdTabAdd.UseSelectable = True
        '
        'cmdTabDel
        '
        Me.cmdTabDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTabDel.BackColor = System.Drawing.Color.Transparent
        Me.cmdTabDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTabDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTabDel.Location = New System.Drawing.Point(469, 258)
        Me.cmdTabDel.Name = "cmdTabDel"
        Me.cmdTabDel.Size = New System.Drawing.Size(75, 25)
        Me.cmdTabDel.TabIndex = 81
        Me.cmdTabDel.Tag = "R53971"
        Me.cmdTabDel.Text = "删除"
        Me.cmdTabDel.UseSelectable = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(11, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 20)
        Me.Label2.TabIndex = 29
        Me.Label2.Tag = "R53968"
        Me.Label2.Text = "主表:"
        '
        'cmdTabUp
        '
        Me.cmdTabUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTabUp.BackColor = System.Drawing.Color.Transparent
        Me.cmdTabUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTabUp.Enabled = False
        Me.cmdTabUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTabUp.Location = New System.Drawing.Point(469, 333)
        Me.cmdTabUp.Name = "cmdTabUp"
        Me.cmdTabUp.Size = New System.Drawing.Size(75, 25)
        Me.cmdTabUp.TabIndex = 82
        Me.cmdTabUp.Tag = "53913"
        Me.cmdTabUp.Text = "上移"
        Me.cmdTabUp.UseSelectable = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(11, 204)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(40, 20)
        Me.Label13.TabIndex = 30
        Me.Label13.Tag = "R53969"
        Me.Label13.Text = "子表:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(11, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 20)
        Me.Label3.TabIndex = 30
        Me.Label3.Tag = "R53908"
        Me.Label3.Text = "筛选条件:"
        '
        'cmdSelect
        '
        Me.cmdSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelect.BackColor = System.Drawing.Color.Transparent
        Me.cmdSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelect.Location = New System.Drawing.Point(469, 34)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(44, 28)
        Me.cmdSelect.TabIndex = 6
        Me.cmdSelect.Tag = ""
        Me.cmdSelect.Text = "..."
        Me.cmdSelect.UseSelectable = True
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(77, 11)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(15, 20)
        Me.Label10.TabIndex = 78
        Me.Label10.Text = "*"
        Me.Label10.UseCustomForeColor = True
        '
        'cbotbName
        '
        Me.cbotbName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbotbName.DisplayMember = "text"
        Me.cbotbName.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cbotbName.ItemData = Nothing
        Me.cbotbName.ItemHeight = 22
        Me.cbotbName.Location = New System.Drawing.Point(11, 34)
        Me.cbotbName.Name = "cbotbName"
        Me.cbotbName.Size = New System.Drawing.Size(452, 28)
        Me.cbotbName.TabIndex = 5
        Me.cbotbName.UseSelectable = True
        Me.cbotbName.ValueMember = "item"
        '
        'cmdExp
        '
        Me.cmdExp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExp.BackColor = System.Drawing.Color.Transparent
        Me.cmdExp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExp.Location = New System.Drawing.Point(469, 115)
        Me.cmdExp.Name = "cmdExp"
        Me.cmdExp.Size = New System.Drawing.Size(44, 25)
        Me.cmdExp.TabIndex = 8
        Me.cmdExp.Tag = ""
        Me.cmdExp.Text = "..."
        Me.cmdExp.UseSelectable = True
        '
        'txtfilter
        '
        Me.txtfilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtfilter.CustomButton.Image = Nothing
        Me.txtfilter.CustomButton.Location = New System.Drawing.Point(372, 2)
        Me.txtfilter.CustomButton.Name = ""
        Me.txtfilter.CustomButton.Size = New System.Drawing.Size(77, 77)
        Me.txtfilter.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtfilter.CustomButton.TabIndex = 1
        Me.txtfilter.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtfilter.CustomButton.UseSelectable = True
        Me.txtfilter.CustomButton.Visible = False
        Me.txtfilter.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtfilter.Lines = New String(-1) {}
        Me.txtfilter.Location = New System.Drawing.Point(11, 115)
        Me.txtfilter.MaxLength = 32767
        Me.txtfilter.Multiline = True
        Me.txtfilter.Name = "txtfilter"
        Me.txtfilter.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtfilter.ReadOnly = True
        Me.txtfilter.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtfilter.SelectedText = ""
        Me.txtfilter.SelectionLength = 0
        Me.txtfilter.SelectionStart = 0
        Me.txtfilter.ShortcutsEnabled = True
        Me.txtfilter.Size = New System.Drawing.Size(452, 82)
        Me.txtfilter.TabIndex = 7
        Me.txtfilter.UseSelectable = True
        Me.txtfilter.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtfilter.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'pnlCol
        '
        Me.pnlCol.BackColor = System.Drawing.Color.Transparent
        Me.pnlCol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlCol.Controls.Add(Me.grdFld)
        Me.pnlCol.Controls.Add(Me.chkShowClass)
        Me.pnlCol.Controls.Add(Me.cmdDown)
        Me.pnlCol.Controls.Add(Me.btnSelFlds)
        Me.pnlCol.Controls.Add(Me.cmdDel)
        Me.pnlCol.Controls.Add(Me.cmdAdd)
        Me.pnlCol.Controls.Add(Me.cmdUp)
        Me.pnlCol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlCol.Location = New System.Drawing.Point(0, 0)
        Me.pnlCol.Name = "pnlCol"
        Me.pnlCol.Size = New System.Drawing.Size(557, 401)
        Me.pnlCol.TabIndex = 33
        '
        'grdFld
        '
        Me.grdFld.AllowUserToAddRows = False
        Me.grdFld.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdFld.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdFld.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdFld.AutoSort = False
        Me.grdFld.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdFld.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdFld.ChkMultiSelect = False
        Me.grdFld.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdFld.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdFld.ColumnHeadersHeight = 30
        Me.grdFld.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFld.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdFld.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdFld.GridColor = System.Drawing.SystemColors.Control
        Me.grdFld.ImageValue = Nothing
        Me.grdFld.Location = New System.Drawing.Point(13, 27)
        Me.grdFld.MultiSelectChecked = False
        Me.grdFld.Name = "grdFld"
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdFld.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdFld.RowHeadersWidth = 30
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        Me.grdFld.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grdFld.RowTemplate.Height = 23
        Me.grdFld.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFld.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFld.Size = New System.Drawing.Size(448, 363)
        Me.grdFld.TabIndex = 31
        Me.grdFld.Value = Nothing
        Me.grdFld.ValueIsIcon = False
        '
        'chkShowClass
        '
        Me.chkShowClass.BackColor = System.Drawing.Color.Transparent
        Me.chkShowClass.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowClass.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowClass.Location = New System.Drawing.Point(13, 3)
        Me.chkShowClass.Name = "chkShowClass"
        Me.chkShowClass.Size = New System.Drawing.Size(169, 18)
        Me.chkShowClass.TabIndex = 9
        Me.chkShowClass.Tag = "53932"
        Me.chkShowClass.Text = "分类显示"
        Me.chkShowClass.UseSelectable = True
        '
        'cmdDown
        '
        Me.cmdDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDown.BackColor = System.Drawing.Color.Transparent
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.Enabled = False
        Me.cmdDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDown.Location = New System.Drawing.Point(469, 366)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(75, 25)
        Me.cmdDown.TabIndex = 13
        Me.cmdDown.Tag = "53914"
        Me.cmdDown.Text = "下移"
        Me.cmdDown.UseSelectable = True
        '
        'btnSelFlds
        '
        Me.btnSelFlds.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelFlds.BackColor = System.Drawing.Color.Transparent
        Me.btnSelFlds.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSelFlds.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelFlds.Location = New System.Drawing.Point(469, 88)
        Me.btnSelFlds.Name = "btnSelFlds"
        Me.btnSelFlds.Size = New System.Drawing.Size(75, 25)
        Me.btnSelFlds.TabIndex = 32
        Me.btnSelFlds.Tag = "R53963"
        Me.btnSelFlds.Text = "批量添加"
        Me.btnSelFlds.UseSelectable = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.BackColor = System.Drawing.Color.Transparent
        Me.cmdDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDel.Location = New System.Drawing.Point(469, 57)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(75, 25)
        Me.cmdDel.TabIndex = 11
        Me.cmdDel.Tag = "53912"
        Me.cmdDel.Text = "删除行"
        Me.cmdDel.UseSelectable = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.BackColor = System.Drawing.Color.Transparent
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(469, 27)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(75, 25)
        Me.cmdAdd.TabIndex = 10
        Me.cmdAdd.Tag = "53911"
        Me.cmdAdd.Text = "增加行"
        Me.cmdAdd.UseSelectable = True
        '
        'cmdUp
        '
        Me.cmdUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUp.BackColor = System.Drawing.Color.Transparent
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.Enabled = False
        Me.cmdUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUp.Location = New System.Drawing.Point(469, 335)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(75, 25)
        Me.cmdUp.TabIndex = 12
        Me.cmdUp.Tag = "53913"
        Me.cmdUp.Text = "上移"
        Me.cmdUp.UseSelectable = True
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.btnCpyAuthToOther)
        Me.TabPage1.Controls.Add(Me.btnCpyAuth)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.grdAuth)
        Me.TabPage1.Controls.Add(Me.cmdAddRole)
        Me.TabPage1.Controls.Add(Me.cmdDelRole)
        Me.TabPage1.Controls.Add(Me.cmdAddUser)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(717, 401)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Tag = "53904"
        Me.TabPage1.Text = "53904"
        '
        'btnCpyAuthToOther
        '
        Me.btnCpyAuthToOther.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCpyAuthToOther.Location = New System.Drawing.Point(179, 358)
        Me.btnCpyAuthToOther.Name = "btnCpyAuthToOther"
        Me.btnCpyAuthToOther.Size = New System.Drawing.Size(162, 25)
        Me.btnCpyAuthToOther.TabIndex = 80
        Me.btnCpyAuthToOther.Tag = "53982"
        Me.btnCpyAuthToOther.Text = "将权限复制到其他查询"
        Me.btnCpyAuthToOther.UseSelectable = True
        '
        'btnCpyAuth
        '
        Me.btnCpyAuth.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCpyAuth.Location = New System.Drawing.Point(11, 358)
        Me.btnCpyAuth.Name = "btnCpyAuth"
        Me.btnCpyAuth.Size = New System.Drawing.Size(162, 25)
        Me.btnCpyAuth.TabIndex = 79
        Me.btnCpyAuth.Tag = "53981"
        Me.btnCpyAuth.Text = "从其它查询复制权限"
        Me.btnCpyAuth.UseSelectable = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(393, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(15, 20)
        Me.Label11.TabIndex = 78
        Me.Label11.Text = "*"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(12, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(375, 20)
        Me.Label4.TabIndex = 32
        Me.Label4.Tag = "53938"
        Me.Label4.Text = "53938 属于以下角色的用户可以在我的工作台中使用查询："
        '
        'grdAuth
        '
        Me.grdAuth.AllowUserToAddRows = False
        Me.grdAuth.AllowUserToDeleteRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdAuth.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.grdAuth.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAuth.AutoSort = False
        Me.grdAuth.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdAuth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdAuth.ChkMultiSelect = True
        Me.grdAuth.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdAuth.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grdAuth.ColumnHeadersHeight = 30
        Me.grdAuth.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAuth.DefaultCellStyle = DataGridViewCellStyle13
        Me.grdAuth.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdAuth.GridColor = System.Drawing.SystemColors.Control
        Me.grdAuth.ImageValue = Nothing
        Me.grdAuth.Location = New System.Drawing.Point(12, 32)
        Me.grdAuth.MultiSelectChecked = False
        Me.grdAuth.Name = "grdAuth"
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdAuth.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grdAuth.RowHeadersVisible = False
        Me.grdAuth.RowHeadersWidth = 30
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        Me.grdAuth.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.grdAuth.RowTemplate.Height = 23
        Me.grdAuth.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAuth.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAuth.Size = New System.Drawing.Size(606, 320)
        Me.grdAuth.TabIndex = 16
        Me.grdAuth.Value = Nothing
        Me.grdAuth.ValueIsIcon = False
        '
        'cmdAddRole
        '
        Me.cmdAddRole.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddRole.BackColor = System.Drawing.Color.Transparent
        Me.cmdAddRole.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddRole.Location = New System.Drawing.Point(630, 32)
        Me.cmdAddRole.Name = "cmdAddRole"
        Me.cmdAddRole.Size = New System.Drawing.Size(75, 25)
        Me.cmdAddRole.TabIndex = 14
        Me.cmdAddRole.Tag = "53939"
        Me.cmdAddRole.Text = "53939 添加角色.."
        Me.cmdAddRole.UseSelectable = True
        '
        'cmdDelRole
        '
        Me.cmdDelRole.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelRole.BackColor = System.Drawing.Color.Transparent
        Me.cmdDelRole.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelRole.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelRole.Location = New System.Drawing.Point(630, 96)
        Me.cmdDelRole.Name = "cmdDelRole"
        Me.cmdDelRole.Size = New System.Drawing.Size(75, 25)
        Me.cmdDelRole.TabIndex = 15
        Me.cmdDelRole.Tag = "53958"
        Me.cmdDelRole.Text = "53958 删除条目"
        Me.cmdDelRole.UseSelectable = True
        '
        'cmdAddUser
        '
        Me.cmdAddUser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddUser.BackColor = System.Drawing.Color.Transparent
        Me.cmdAddUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddUser.Location = New System.Drawing.Point(630, 64)
        Me.cmdAddUser.Name = "cmdAddUser"
        Me.cmdAddUser.Size = New System.Drawing.Size(75, 25)
        Me.cmdAddUser.TabIndex = 42
        Me.cmdAddUser.Tag = "53957"
        Me.cmdAddUser.Text = "53957添加用户"
        Me.cmdAddUser.UseSelectable = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.grdDesigner)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(717, 401)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Tag = "53905"
        Me.TabPage2.Text = "53905"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(12, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(361, 20)
        Me.Label5.TabIndex = 33
        Me.Label5.Tag = "53941"
        Me.Label5.Text = "53941 除本人外，以下设计者也可以修改或删除本查询："
        '
        'grdDesigner
        '
        Me.grdDesigner.AllowUserToAddRows = False
        Me.grdDesigner.AllowUserToDeleteRows = False
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdDesigner.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.grdDesigner.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDesigner.AutoSort = False
        Me.grdDesigner.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDesigner.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdDesigner.ChkMultiSelect = False
        Me.grdDesigner.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdDesigner.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.grdDesigner.ColumnHeadersHeight = 30
        Me.grdDesigner.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDesigner.DefaultCellStyle = DataGridViewCellStyle18
        Me.grdDesigner.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdDesigner.GridColor = System.Drawing.SystemColors.Control
        Me.grdDesigner.ImageValue = Nothing
        Me.grdDesigner.Location = New System.Drawing.Point(12, 37)
        Me.grdDesigner.MultiSelectChecked = False
        Me.grdDesigner.Name = "grdDesigner"
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdDesigner.RowHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.grdDesigner.RowHeadersVisible = False
        Me.grdDesigner.RowHeadersWidth = 30
        DataGridViewCellStyle20.BackColor = System.Drawing.SystemColors.Window
        Me.grdDesigner.RowsDefaultCellStyle = DataGridViewCellStyle20
        Me.grdDesigner.RowTemplate.Height = 23
        Me.grdDesigner.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDesigner.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDesigner.Size = New System.Drawing.Size(691, 350)
        Me.grdDesigner.TabIndex = 17
        Me.grdDesigner.Value = Nothing
        Me.grdDesigner.ValueIsIcon = False
        '
        'tpSch
        '
        Me.tpSch.BackColor = System.Drawing.SystemColors.Window
        Me.tpSch.Controls.Add(Me.chkSch)
        Me.tpSch.Controls.Add(Me.Frame2)
        Me.tpSch.Controls.Add(Me.Frame3)
        Me.tpSch.Controls.Add(Me.Frame4)
        Me.tpSch.Location = New System.Drawing.Point(4, 22)
        Me.tpSch.Name = "tpSch"
        Me.tpSch.Size = New System.Drawing.Size(717, 401)
        Me.tpSch.TabIndex = 3
        Me.tpSch.Tag = "53944"
        Me.tpSch.Text = "53944"
        '
        'chkSch
        '
        Me.chkSch.BackColor = System.Drawing.Color.Transparent
        Me.chkSch.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSch.Location = New System.Drawing.Point(24, 13)
        Me.chkSch.Name = "chkSch"
        Me.chkSch.Size = New System.Drawing.Size(317, 19)
        Me.chkSch.TabIndex = 18
        Me.chkSch.Tag = "53945"
        Me.chkSch.Text = "自动预警"
        Me.chkSch.UseSelectable = True
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me.tvRmd)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(16, 35)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(195, 177)
        Me.Frame2.TabIndex = 37
        Me.Frame2.TabStop = False
        Me.Frame2.Tag = "53946"
        Me.Frame2.Text = "预警方式"
        '
        'tvRmd
        '
        Me.tvRmd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tvRmd.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tvRmd.FullRowSelect = True
        Me.tvRmd.HideSelection = False
        Me.tvRmd.HotTracking = True
        Me.tvRmd.ItemHeight = 23
        Me.tvRmd.LeafOnly = False
        Me.tvRmd.Location = New System.Drawing.Point(11, 20)
        Me.tvRmd.MultiSelect = False
        Me.tvRmd.Name = "tvRmd"
        Me.tvRmd.Scrollable = False
        Me.tvRmd.ShowLines = False
        Me.tvRmd.Size = New System.Drawing.Size(172, 144)
        Me.tvRmd.TabIndex = 1
        '
        'Frame3
        '
        Me.Frame3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame3.BackColor = System.Drawing.Color.Transparent
        Me.Frame3.Controls.Add(Me.cmdSch)
        Me.Frame3.Controls.Add(Me.txtSch)
        Me.Frame3.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(16, 218)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Size = New System.Drawing.Size(683, 163)
        Me.Frame3.TabIndex = 38
        Me.Frame3.TabStop = False
        Me.Frame3.Tag = "53953"
        Me.Frame3.Text = "预警周期"
        '
        'cmdSch
        '
        Me.cmdSch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSch.BackColor = System.Drawing.Color.Transparent
        Me.cmdSch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSch.Location = New System.Drawing.Point(594, 128)
        Me.cmdSch.Name = "cmdSch"
        Me.cmdSch.Size = New System.Drawing.Size(75, 25)
        Me.cmdSch.TabIndex = 24
        Me.cmdSch.Tag = "53954"
        Me.cmdSch.Text = "设置..."
        Me.cmdSch.UseSelectable = True
        '
        'txtSch
        '
        Me.txtSch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSch.CustomButton.Image = Nothing
        Me.txtSch.CustomButton.Location = New System.Drawing.Point(559, 1)
        Me.txtSch.CustomButton.Name = ""
        Me.txtSch.CustomButton.Size = New System.Drawing.Size(99, 99)
        Me.txtSch.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSch.CustomButton.TabIndex = 1
        Me.txtSch.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSch.CustomButton.UseSelectable = True
        Me.txtSch.CustomButton.Visible = False
        Me.txtSch.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtSch.Lines = New String(-1) {}
        Me.txtSch.Location = New System.Drawing.Point(11, 23)
        Me.txtSch.MaxLength = 32767
        Me.txtSch.Multiline = True
        Me.txtSch.Name = "txtSch"
        Me.txtSch.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSch.ReadOnly = True
        Me.txtSch.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSch.SelectedText = ""
        Me.txtSch.SelectionLength = 0
        Me.txtSch.SelectionStart = 0
        Me.txtSch.ShortcutsEnabled = True
        Me.txtSch.Size = New System.Drawing.Size(659, 101)
        Me.txtSch.TabIndex = 39
        Me.txtSch.UseSelectable = True
        Me.txtSch.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSch.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.Color.Transparent
        Me.Frame4.Controls.Add(Me.cmdDefault)
        Me.Frame4.Controls.Add(Me.pnl1)
        Me.Frame4.Controls.Add(Me.pnl2)
        Me.Frame4.Controls.Add(Me.pnl3)
        Me.Frame4.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(217, 35)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Size = New System.Drawing.Size(312, 177)
        Me.Frame4.TabIndex = 40
        Me.Frame4.TabStop = False
        Me.Frame4.Tag = "53947"
        Me.Frame4.Text = "预警内容"
        '
        'cmdDefault
        '
        Me.cmdDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDefault.Location = New System.Drawing.Point(186, 146)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.Size = New System.Drawing.Size(120, 25)
        Me.cmdDefault.TabIndex = 23
        Me.cmdDefault.Tag = "34955"
        Me.cmdDefault.Text = "恢复默认内容"
        Me.cmdDefault.UseSelectable = True
        '
        'pnl1
        '
        Me.pnl1.Controls.Add(Me.cmdMessage1)
        Me.pnl1.Controls.Add(Me.txtMessage1)
        Me.pnl1.Controls.Add(Me.chkSchIm)
        Me.pnl1.Location = New System.Drawing.Point(6, 20)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(299, 120)
        Me.pnl1.TabIndex = 0
        '
        'cmdMessage1
        '
        Me.cmdMessage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMessage1.Location = New System.Drawing.Point(255, 36)
        Me.cmdMessage1.Name = "cmdMessage1"
        Me.cmdMessage1.Size = New System.Drawing.Size(37, 23)
        Me.cmdMessage1.TabIndex = 21
        Me.cmdMessage1.Text = "..."
        Me.cmdMessage1.UseSelectable = True
        '
        'txtMessage1
        '
        Me.txtMessage1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessage1.CustomButton.Image = Nothing
        Me.txtMessage1.CustomButton.Location = New System.Drawing.Point(161, 1)
        Me.txtMessage1.CustomButton.Name = ""
        Me.txtMessage1.CustomButton.Size = New System.Drawing.Size(77, 77)
        Me.txtMessage1.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMessage1.CustomButton.TabIndex = 1
        Me.txtMessage1.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMessage1.CustomButton.UseSelectable = True
        Me.txtMessage1.CustomButton.Visible = False
        Me.txtMessage1.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtMessage1.Lines = New String(-1) {}
        Me.txtMessage1.Location = New System.Drawing.Point(12, 36)
        Me.txtMessage1.MaxLength = 32767
        Me.txtMessage1.Multiline = True
        Me.txtMessage1.Name = "txtMessage1"
        Me.txtMessage1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMessage1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMessage1.SelectedText = ""
        Me.txtMessage1.SelectionLength = 0
        Me.txtMessage1.SelectionStart = 0
        Me.txtMessage1.ShortcutsEnabled = True
        Me.txtMessage1.Size = New System.Drawing.Size(239, 79)
        Me.txtMessage1.TabIndex = 20
        Me.txtMessage1.UseSelectable = True
        Me.txtMessage1.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMessage1.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'chkSchIm
        '
        Me.chkSchIm.BackColor = System.Drawing.Color.Transparent
        Me.chkSchIm.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSchIm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSchIm.Location = New System.Drawing.Point(12, 12)
        Me.chkSchIm.Name = "chkSchIm"
        Me.chkSchIm.Size = New System.Drawing.Size(177, 18)
        Me.chkSchIm.TabIndex = 19
        Me.chkSchIm.Tag = "53948"
        Me.chkSchIm.Text = "登录后消息提醒"
        Me.chkSchIm.UseSelectable = True
        '
        'pnl2
        '
        Me.pnl2.Controls.Add(Me.lblTitle2)
        Me.pnl2.Controls.Add(Me.lblMessage2)
        Me.pnl2.Controls.Add(Me.cmdMessage2)
        Me.pnl2.Controls.Add(Me.txtMessage2)
        Me.pnl2.Controls.Add(Me.txtTitle2)
        Me.pnl2.Controls.Add(Me.cmdTitle2)
        Me.pnl2.Controls.Add(Me.chkSchMail)
        Me.pnl2.Location = New System.Drawing.Point(6, 20)
        Me.pnl2.Name = "pnl2"
        Me.pnl2.Size = New System.Drawing.Size(299, 128)
        Me.pnl2.TabIndex = 22
        '
        'lblTitle2
        '
        Me.lblTitle2.AutoSize = True
        Me.lblTitle2.Location = New System.Drawing.Point(26, 33)
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Size = New System.Drawing.Size(79, 20)
        Me.lblTitle2.TabIndex = 25
        Me.lblTitle2.Tag = "34963"
        Me.lblTitle2.Text = "邮件主题："
        '
        'lblMessage2
        '
        Me.lblMessage2.AutoSize = True
        Me.lblMessage2.Location = New System.Drawing.Point(26, 78)
        Me.lblMessage2.Name = "lblMessage2"
        Me.lblMessage2.Size = New System.Drawing.Size(79, 20)
        Me.lblMessage2.TabIndex = 26
        Me.lblMessage2.Tag = "34962"
        Me.lblMessage2.Text = "邮件正文："
        '
        'cmdMessage2
        '
        Me.cmdMessage2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMessage2.Location = New System.Drawing.Point(252, 95)
        Me.cmdMessage2.Name = "cmdMessage2"
        Me.cmdMessage2.Size = New System.Drawing.Size(37, 23)
        Me.cmdMessage2.TabIndex = 24
        Me.cmdMessage2.Text = "..."
        Me.cmdMessage2.UseSelectable = True
        '
        'txtMessage2
        '
        Me.txtMessage2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessage2.CustomButton.Image = Nothing
        Me.txtMessage2.CustomButton.Location = New System.Drawing.Point(193, 1)
        Me.txtMessage2.CustomButton.Name = ""
        Me.txtMessage2.CustomButton.Size = New System.Drawing.Size(19, 19)
        Me.txtMessage2.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMessage2.CustomButton.TabIndex = 1
        Me.txtMessage2.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMessage2.CustomButton.UseSelectable = True
        Me.txtMessage2.CustomButton.Visible = False
        Me.txtMessage2.Lines = New String(-1) {}
        Me.txtMessage2.Location = New System.Drawing.Point(28, 97)
        Me.txtMessage2.MaxLength = 32767
        Me.txtMessage2.Name = "txtMessage2"
        Me.txtMessage2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMessage2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMessage2.SelectedText = ""
        Me.txtMessage2.SelectionLength = 0
        Me.txtMessage2.SelectionStart = 0
        Me.txtMessage2.ShortcutsEnabled = True
        Me.txtMessage2.Size = New System.Drawing.Size(213, 21)
        Me.txtMessage2.TabIndex = 23
        Me.txtMessage2.UseSelectable = True
        Me.txtMessage2.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMessage2.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtTitle2
        '
        Me.txtTitle2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTitle2.CustomButton.Image = Nothing
        Me.txtTitle2.CustomButton.Location = New System.Drawing.Point(193, 1)
        Me.txtTitle2.CustomButton.Name = ""
        Me.txtTitle2.CustomButton.Size = New System.Drawing.Size(19, 19)
        Me.txtTitle2.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTitle2.CustomButton.TabIndex = 1
        Me.txtTitle2.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTitle2.CustomButton.UseSelectable = True
        Me.txtTitle2.CustomButton.Visible = False
        Me.txtTitle2.Lines = New String(-1) {}
        Me.txtTitle2.Location = New System.Drawing.Point(28, 52)
        Me.txtTitle2.MaxLength = 32767
        Me.txtTitle2.Name = "txtTitle2"
        Me.txtTitle2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTitle2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTitle2.SelectedText = ""
        Me.txtTitle2.SelectionLength = 0
        Me.txtTitle2.SelectionStart = 0
        Me.txtTitle2.ShortcutsEnabled = True
        Me.txtTitle2.Size = New System.Drawing.Size(213, 21)
        Me.txtTitle2.TabIndex = 21
        Me.txtTitle2.UseSelectable = True
        Me.txtTitle2.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTitle2.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdTitle2
        '
        Me.cmdTitle2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTitle2.Location = New System.Drawing.Point(252, 50)
        Me.cmdTitle2.Name = "cmdTitle2"
        Me.cmdTitle2.Size = New System.Drawing.Size(37, 23)
        Me.cmdTitle2.TabIndex = 22
        Me.cmdTitle2.Text = "..."
        Me.cmdTitle2.UseSelectable = True
        '
        'chkSchMail
        '
        Me.chkSchMail.BackColor = System.Drawing.Color.Transparent
        Me.chkSchMail.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSchMail.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSchMail.Location = New System.Drawing.Point(12, 12)
        Me.chkSchMail.Name = "chkSchMail"
        Me.chkSchMail.Size = New System.Drawing.Size(161, 18)
        Me.chkSchMail.TabIndex = 20
        Me.chkSchMail.Tag = "53949"
        Me.chkSchMail.Text = "电子邮件"
        Me.chkSchMail.UseSelectable = True
        '
        'pnl3
        '
        Me.pnl3.Controls.Add(Me.chkSchSm)
        Me.pnl3.Controls.Add(Me.cmdMessage3)
        Me.pnl3.Controls.Add(Me.txtMessage3)
        Me.pnl3.Location = New System.Drawing.Point(6, 20)
        Me.pnl3.Name = "pnl3"
        Me.pnl3.Size = New System.Drawing.Size(299, 120)
        Me.pnl3.TabIndex = 22
        '
        'chkSchSm
        '
        Me.chkSchSm.BackColor = System.Drawing.Color.Transparent
        Me.chkSchSm.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSchSm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSchSm.Location = New System.Drawing.Point(12, 10)
        Me.chkSchSm.Name = "chkSchSm"
        Me.chkSchSm.Size = New System.Drawing.Size(205, 22)
        Me.chkSchSm.TabIndex = 21
        Me.chkSchSm.Tag = "53950"
        Me.chkSchSm.Text = "短信提醒"
        Me.chkSchSm.UseSelectable = True
        '
        'cmdMessage3
        '
        Me.cmdMessage3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMessage3.Location = New System.Drawing.Point(255, 36)
        Me.cmdMessage3.Name = "cmdMessage3"
        Me.cmdMessage3.Size = New System.Drawing.Size(37, 23)
        Me.cmdMessage3.TabIndex = 21
        Me.cmdMessage3.Text = "..."
        Me.cmdMessage3.UseSelectable = True
        '
        'txtMessage3
        '
        Me.txtMessage3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMessage3.CustomButton.Image = Nothing
        Me.txtMessage3.CustomButton.Location = New System.Drawing.Point(161, 1)
        Me.txtMessage3.CustomButton.Name = ""
        Me.txtMessage3.CustomButton.Size = New System.Drawing.Size(77, 77)
        Me.txtMessage3.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMessage3.CustomButton.TabIndex = 1
        Me.txtMessage3.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMessage3.CustomButton.UseSelectable = True
        Me.txtMessage3.CustomButton.Visible = False
        Me.txtMessage3.Lines = New String(-1) {}
        Me.txtMessage3.Location = New System.Drawing.Point(12, 36)
        Me.txtMessage3.MaxLength = 32767
        Me.txtMessage3.Multiline = True
        Me.txtMessage3.Name = "txtMessage3"
        Me.txtMessage3.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMessage3.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMessage3.SelectedText = ""
        Me.txtMessage3.SelectionLength = 0
        Me.txtMessage3.SelectionStart = 0
        Me.txtMessage3.ShortcutsEnabled = True
        Me.txtMessage3.Size = New System.Drawing.Size(239, 79)
        Me.txtMessage3.TabIndex = 20
        Me.txtMessage3.UseSelectable = True
        Me.txtMessage3.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMessage3.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtNo
        '
        '
        'txtNo.CustomButton
        '
        Me.txtNo.CustomButton.Image = Nothing
        Me.txtNo.CustomButton.Location = New System.Drawing.Point(304, 1)
        Me.txtNo.CustomButton.Name = ""
        Me.txtNo.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtNo.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtNo.CustomButton.TabIndex = 1
        Me.txtNo.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtNo.CustomButton.UseSelectable = True
        Me.txtNo.CustomButton.Visible = False
        Me.txtNo.Lines = New String(-1) {}
        Me.txtNo.Location = New System.Drawing.Point(124, 43)
        Me.txtNo.MaxLength = 20
        Me.txtNo.Name = "txtNo"
        Me.txtNo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtNo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtNo.SelectedText = ""
        Me.txtNo.SelectionLength = 0
        Me.txtNo.SelectionStart = 0
        Me.txtNo.ShortcutsEnabled = True
        Me.txtNo.Size = New System.Drawing.Size(328, 25)
        Me.txtNo.TabIndex = 1
        Me.txtNo.UseSelectable = True
        Me.txtNo.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtNo.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtQryName
        '
        '
        'txtQryName.CustomButton
        '
        Me.txtQryName.CustomButton.Image = Nothing
        Me.txtQryName.CustomButton.Location = New System.Drawing.Point(304, 1)
        Me.txtQryName.CustomButton.Name = ""
        Me.txtQryName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtQryName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtQryName.CustomButton.TabIndex = 1
        Me.txtQryName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtQryName.CustomButton.UseSelectable = True
        Me.txtQryName.CustomButton.Visible = False
        Me.txtQryName.Lines = New String(-1) {}
        Me.txtQryName.Location = New System.Drawing.Point(124, 74)
        Me.txtQryName.MaxLength = 50
        Me.txtQryName.Name = "txtQryName"
        Me.txtQryName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtQryName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtQryName.SelectedText = ""
        Me.txtQryName.SelectionLength = 0
        Me.txtQryName.SelectionStart = 0
        Me.txtQryName.ShortcutsEnabled = True
        Me.txtQryName.Size = New System.Drawing.Size(328, 25)
        Me.txtQryName.TabIndex = 2
        Me.txtQryName.UseSelectable = True
        Me.txtQryName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtQryName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 20)
        Me.Label7.TabIndex = 36
        Me.Label7.Tag = "53942"
        Me.Label7.Text = "查询编号：53942"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(8, 107)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 20)
        Me.Label6.TabIndex = 35
        Me.Label6.Tag = "53902"
        Me.Label6.Text = "模板分类:53902"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "53901"
        Me.Label1.Text = "查询名称：53901"
        '
        'frmDgn_QryNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(756, 618)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtClass)
        Me.Controls.Add(Me.cmdClass)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.txtNo)
        Me.Controls.Add(Me.txtQryName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = True
        Me.Name = "frmDgn_QryNew"
        Me.Tag = "53900"
        Me.Text = "自定义查询53900"
        Me.SSTab1.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlTab.ResumeLayout(False)
        Me.pnlTab.PerformLayout()
        CType(Me.grdSubTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCol.ResumeLayout(False)
        CType(Me.grdFld, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.grdAuth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.grdDesigner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpSch.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame4.ResumeLayout(False)
        Me.pnl1.ResumeLayout(False)
        Me.pnl2.ResumeLayout(False)
        Me.pnl2.PerformLayout()
        Me.pnl3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
