Namespace FenvaVex
Partial Friend Class frmDgn_FldStds
    Inherits BaseDialogForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.chkRefresh = New MetroFramework.Controls.MetroCheckBox()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.SSTab1 = New System.Windows.Forms.TabControl()
        Me.P0 = New System.Windows.Forms.TabPage()
        Me.picAutoId = New System.Windows.Forms.Panel()
        Me.frmAutoId = New Ocx11.MyGroupBox(Me.components)
        Me.picAutoIdGen = New System.Windows.Forms.Panel()
        Me._optAutoIdGen_1 = New MetroFramework.Controls.MetroRadioButton()
        Me._optAutoIdGen_2 = New MetroFramework.Controls.MetroRadioButton()
        Me._optAutoIdGen_0 = New MetroFramework.Controls.MetroRadioButton()
        Me.chkNoBindNoId = New MetroFramework.Controls.MetroCheckBox()
        Me.chkNewIdBindChg = New MetroFramework.Controls.MetroCheckBox()
        Me.frmAutoIdFld = New Ocx11.MyGroupBox(Me.components)
        Me.grdAutoId = New Ocx11.MyGrid()
        Me.P1 = New System.Windows.Forms.TabPage()
        Me.picDynamic = New System.Windows.Forms.Panel()
        Me.grdDynamic = New Ocx11.MyGrid()
        Me.frmList = New Ocx11.MyGroupBox(Me.components)
        Me.btnMatch = New MetroFramework.Controls.MetroButton()
        Me.chkListMia = New MetroFramework.Controls.MetroCheckBox()
        Me.chkDistinctFromSelf = New MetroFramework.Controls.MetroCheckBox()
        Me.chkNoMatchList = New MetroFramework.Controls.MetroCheckBox()
        Me.chkListMulti = New MetroFramework.Controls.MetroCheckBox()
        Me.grdList = New Ocx11.MyGrid()
        Me.frmTree = New Ocx11.MyGroupBox(Me.components)
        Me.chkTreeMia = New MetroFramework.Controls.MetroCheckBox()
        Me.chkCheckDescendant = New MetroFramework.Controls.MetroCheckBox()
        Me.chkTreeMultiSel = New MetroFramework.Controls.MetroCheckBox()
        Me.GroupBox2 = New Ocx11.MyGroupBox(Me.components)
        Me._optTreeFill_0 = New MetroFramework.Controls.MetroRadioButton()
        Me._optTreeFill_1 = New MetroFramework.Controls.MetroRadioButton()
        Me.grpRtn = New Ocx11.MyGroupBox(Me.components)
        Me.Radio_key = New MetroFramework.Controls.MetroRadioButton()
        Me.Radio_text = New MetroFramework.Controls.MetroRadioButton()
        Me.chkNoMatchTree = New MetroFramework.Controls.MetroCheckBox()
        Me.Page2dBarcode = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New Ocx11.MyGroupBox(Me.components)
        Me.grd2dBarcodeBind = New Ocx11.MyGrid()
        Me.GrpUseType = New Ocx11.MyGroupBox(Me.components)
        Me.chkContainFldName = New MetroFramework.Controls.MetroCheckBox()
        Me.chkInputStr = New MetroFramework.Controls.MetroCheckBox()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.optUseType1 = New MetroFramework.Controls.MetroRadioButton()
        Me.optUseType2 = New MetroFramework.Controls.MetroRadioButton()
        Me.P3 = New System.Windows.Forms.TabPage()
        Me.Label5 = New MetroFramework.Controls.MetroLabel()
        Me.btnInitAutoId = New MetroFramework.Controls.MetroButton()
        Me.pageInfoCollection = New System.Windows.Forms.TabPage()
        Me.Label7 = New MetroFramework.Controls.MetroLabel()
        Me.grdInfoCollection = New Ocx11.MyGrid()
        Me.pageSignature = New System.Windows.Forms.TabPage()
        Me.chkHW = New MetroFramework.Controls.MetroCheckBox()
        Me.chkSignPad = New MetroFramework.Controls.MetroCheckBox()
        Me.Label6 = New MetroFramework.Controls.MetroLabel()
        Me.tvSign = New Ocx11.MyTree()
        Me.cmdSelStd = New MetroFramework.Controls.MetroButton()
        Me.cmdClearStd = New MetroFramework.Controls.MetroButton()
        Me.txtStdName = New MetroFramework.Controls.MetroTextBox()
        Me.txtFld = New MetroFramework.Controls.MetroTextBox()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.chkDropDownMia = New MetroFramework.Controls.MetroCheckBox()
        Me.SSTab1.SuspendLayout()
        Me.P0.SuspendLayout()
        Me.picAutoId.SuspendLayout()
        Me.frmAutoId.SuspendLayout()
        Me.picAutoIdGen.SuspendLayout()
        Me.frmAutoIdFld.SuspendLayout()
        CType(Me.grdAutoId, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.P1.SuspendLayout()
        Me.picDynamic.SuspendLayout()
        CType(Me.grdDynamic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmList.SuspendLayout()
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmTree.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpRtn.SuspendLayout()
        Me.Page2dBarcode.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grd2dBarcodeBind, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpUseType.SuspendLayout()
        Me.P3.SuspendLayout()
        Me.pageInfoCollection.SuspendLayout()
        CType(Me.grdInfoCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pageSignature.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkRefresh
        '
        Me.chkRefresh.BackColor = System.Drawing.Color.Transparent
        Me.chkRefresh.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRefresh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRefresh.Location = New System.Drawing.Point(103, 103)
        Me.chkRefresh.Name = "chkRefresh"
        Me.chkRefresh.Size = New System.Drawing.Size(289, 21)
        Me.chkRefresh.TabIndex = 28
        Me.chkRefresh.Tag = "25671"
        Me.chkRefresh.Text = "是否刷新数据规范值"
        Me.chkRefresh.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.BackColor = System.Drawing.Color.Transparent
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(477, 541)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(73, 25)
        Me.cmdOk.TabIndex = 27
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(556, 541)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdCancel.TabIndex = 26
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'SSTab1
        '
        Me.SSTab1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SSTab1.Controls.Add(Me.P0)
        Me.SSTab1.Controls.Add(Me.P1)
        Me.SSTab1.Controls.Add(Me.Page2dBarcode)
        Me.SSTab1.Controls.Add(Me.P3)
        Me.SSTab1.Controls.Add(Me.pageInfoCollection)
        Me.SSTab1.Controls.Add(Me.pageSignature)
        Me.SSTab1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.SSTab1.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab1.Location = New System.Drawing.Point(9, 128)
        Me.SSTab1.Name = "SSTab1"
        Me.SSTab1.SelectedIndex = 0
        Me.SSTab1.Size = New System.Drawing.Size(620, 407)
        Me.SSTab1.TabIndex = 6
        Me.SSTab1.Visible = False
        '
        'P0
        '
        Me.P0.BackColor = System.Drawing.SystemColors.Window
        Me.P0.Controls.Add(Me.picAutoId)
        Me.P0.Location = New System.Drawing.Point(4, 22)
        Me.P0.Name = "P0"
        Me.P0.Size = New System.Drawing.Size(612, 381)
        Me.P0.TabIndex = 0
        Me.P0.Text = "自动编号规范"
        '
        'picAutoId
        '
        Me.picAutoId.BackColor = System.Drawing.Color.Transparent
        Me.picAutoId.Controls.Add(Me.frmAutoId)
        Me.picAutoId.Controls.Add(Me.frmAutoIdFld)
        Me.picAutoId.Cursor = System.Windows.Forms.Cursors.Default
        Me.picAutoId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picAutoId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picAutoId.Location = New System.Drawing.Point(0, 0)
        Me.picAutoId.Name = "picAutoId"
        Me.picAutoId.Size = New System.Drawing.Size(612, 381)
        Me.picAutoId.TabIndex = 7
        Me.picAutoId.TabStop = True
        '
        'frmAutoId
        '
        Me.frmAutoId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frmAutoId.BackColor = System.Drawing.Color.Transparent
        Me.frmAutoId.Controls.Add(Me.picAutoIdGen)
        Me.frmAutoId.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.frmAutoId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmAutoId.Location = New System.Drawing.Point(4, 4)
        Me.frmAutoId.Name = "frmAutoId"
        Me.frmAutoId.Size = New System.Drawing.Size(601, 112)
        Me.frmAutoId.TabIndex = 8
        Me.frmAutoId.TabStop = False
        Me.frmAutoId.Tag = "25677"
        Me.frmAutoId.Text = "生成时机"
        '
        'picAutoIdGen
        '
        Me.picAutoIdGen.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picAutoIdGen.BackColor = System.Drawing.Color.Transparent
        Me.picAutoIdGen.Controls.Add(Me._optAutoIdGen_1)
        Me.picAutoIdGen.Controls.Add(Me._optAutoIdGen_2)
        Me.picAutoIdGen.Controls.Add(Me._optAutoIdGen_0)
        Me.picAutoIdGen.Controls.Add(Me.chkNoBindNoId)
        Me.picAutoIdGen.Controls.Add(Me.chkNewIdBindChg)
        Me.picAutoIdGen.Cursor = System.Windows.Forms.Cursors.Default
        Me.picAutoIdGen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picAutoIdGen.Location = New System.Drawing.Point(8, 25)
        Me.picAutoIdGen.Name = "picAutoIdGen"
        Me.picAutoIdGen.Size = New System.Drawing.Size(585, 81)
        Me.picAutoIdGen.TabIndex = 9
        Me.picAutoIdGen.TabStop = True
        '
        '_optAutoIdGen_1
        '
        Me._optAutoIdGen_1.BackColor = System.Drawing.Color.Transparent
        Me._optAutoIdGen_1.Checked = True
        Me._optAutoIdGen_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optAutoIdGen_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optAutoIdGen_1.Location = New System.Drawing.Point(171, 4)
        Me._optAutoIdGen_1.Name = "_optAutoIdGen_1"
        Me._optAutoIdGen_1.Size = New System.Drawing.Size(73, 21)
        Me._optAutoIdGen_1.TabIndex = 14
        Me._optAutoIdGen_1.TabStop = True
        Me._optAutoIdGen_1.Tag = "25679"
        Me._optAutoIdGen_1.Text = "保存时"
        Me._optAutoIdGen_1.UseSelectable = True
        '
        '_optAutoIdGen_2
        '
        Me._optAutoIdGen_2.BackColor = System.Drawing.Color.Transparent
        Me._optAutoIdGen_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._optAutoIdGen_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optAutoIdGen_2.Location = New System.Drawing.Point(315, 4)
        Me._optAutoIdGen_2.Name = "_optAutoIdGen_2"
        Me._optAutoIdGen_2.Size = New System.Drawing.Size(177, 21)
        Me._optAutoIdGen_2.TabIndex = 13
        Me._optAutoIdGen_2.TabStop = True
        Me._optAutoIdGen_2.Tag = "25680"
        Me._optAutoIdGen_2.Text = "绑定字段改变时"
        Me._optAutoIdGen_2.UseSelectable = True
        '
        '_optAutoIdGen_0
        '
        Me._optAutoIdGen_0.BackColor = System.Drawing.Color.Transparent
        Me._optAutoIdGen_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optAutoIdGen_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optAutoIdGen_0.Location = New System.Drawing.Point(35, 4)
        Me._optAutoIdGen_0.Name = "_optAutoIdGen_0"
        Me._optAutoIdGen_0.Size = New System.Drawing.Size(73, 21)
        Me._optAutoIdGen_0.TabIndex = 12
        Me._optAutoIdGen_0.TabStop = True
        Me._optAutoIdGen_0.Tag = "25678"
        Me._optAutoIdGen_0.Text = "填报时"
        Me._optAutoIdGen_0.UseSelectable = True
        '
        'chkNoBindNoId
        '
        Me.chkNoBindNoId.BackColor = System.Drawing.Color.Transparent
        Me.chkNoBindNoId.Checked = True
        Me.chkNoBindNoId.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNoBindNoId.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNoBindNoId.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNoBindNoId.Location = New System.Drawing.Point(35, 30)
        Me.chkNoBindNoId.Name = "chkNoBindNoId"
        Me.chkNoBindNoId.Size = New System.Drawing.Size(538, 21)
        Me.chkNoBindNoId.TabIndex = 11
        Me.chkNoBindNoId.Tag = "25681"
        Me.chkNoBindNoId.Text = "绑定字段无值编号不产生"
        Me.chkNoBindNoId.UseSelectable = True
        '
        'chkNewIdBindChg
        '
        Me.chkNewIdBindChg.BackColor = System.Drawing.Color.Transparent
        Me.chkNewIdBindChg.Checked = True
        Me.chkNewIdBindChg.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNewIdBindChg.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNewIdBindChg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNewIdBindChg.Location = New System.Drawing.Point(35, 56)
        Me.chkNewIdBindChg.Name = "chkNewIdBindChg"
        Me.chkNewIdBindChg.Size = New System.Drawing.Size(538, 19)
        Me.chkNewIdBindChg.TabIndex = 10
        Me.chkNewIdBindChg.Tag = "25682"
        Me.chkNewIdBindChg.Text = "编号一旦生成并存入数据库，绑定字段改变编号不变"
        Me.chkNewIdBindChg.UseSelectable = True
        '
        'frmAutoIdFld
        '
        Me.frmAutoIdFld.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frmAutoIdFld.BackColor = System.Drawing.Color.Transparent
        Me.frmAutoIdFld.Controls.Add(Me.grdAutoId)
        Me.frmAutoIdFld.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.frmAutoIdFld.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmAutoIdFld.Location = New System.Drawing.Point(4, 122)
        Me.frmAutoIdFld.Name = "frmAutoIdFld"
        Me.frmAutoIdFld.Size = New System.Drawing.Size(601, 256)
        Me.frmAutoIdFld.TabIndex = 15
        Me.frmAutoIdFld.TabStop = False
        Me.frmAutoIdFld.Tag = "25683"
        Me.frmAutoIdFld.Text = "编号中的表单字段绑定"
        '
        'grdAutoId
        '
        Me.grdAutoId.AllowUserToAddRows = False
        Me.grdAutoId.AllowUserToDeleteRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdAutoId.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grdAutoId.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAutoId.AutoSort = True
        Me.grdAutoId.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdAutoId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdAutoId.ChkMultiSelect = False
        Me.grdAutoId.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdAutoId.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdAutoId.ColumnHeadersHeight = 30
        Me.grdAutoId.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle6.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAutoId.DefaultCellStyle = DataGridViewCellStyle6
        Me.grdAutoId.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdAutoId.GridColor = System.Drawing.SystemColors.Control
        Me.grdAutoId.ImageValue = Nothing
        Me.grdAutoId.Location = New System.Drawing.Point(8, 25)
        Me.grdAutoId.MultiSelectChecked = False
        Me.grdAutoId.Name = "grdAutoId"
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdAutoId.RowHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdAutoId.RowHeadersWidth = 30
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        Me.grdAutoId.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdAutoId.RowTemplate.Height = 23
        Me.grdAutoId.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAutoId.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAutoId.Size = New System.Drawing.Size(585, 225)
        Me.grdAutoId.TabIndex = 16
        Me.grdAutoId.Value = Nothing
        Me.grdAutoId.ValueIsIcon = False
        '
        'P1
        '
        Me.P1.Controls.Add(Me.picDynamic)
        Me.P1.Location = New System.Drawing.Point(4, 22)
        Me.P1.Name = "P1"
        Me.P1.Padding = New System.Windows.Forms.Padding(3)
        Me.P1.Size = New System.Drawing.Size(612, 381)
        Me.P1.TabIndex = 1
        Me.P1.Text = "树形规范"
        '
        'picDynamic
        '
        Me.picDynamic.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picDynamic.BackColor = System.Drawing.SystemColors.Window
        Me.picDynamic.Controls.Add(Me.grdDynamic)
        Me.picDynamic.Controls.Add(Me.frmList)
        Me.picDynamic.Controls.Add(Me.frmTree)
        Me.picDynamic.Cursor = System.Windows.Forms.Cursors.Default
        Me.picDynamic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picDynamic.Location = New System.Drawing.Point(0, 0)
        Me.picDynamic.Name = "picDynamic"
        Me.picDynamic.Size = New System.Drawing.Size(613, 419)
        Me.picDynamic.TabIndex = 17
        Me.picDynamic.TabStop = True
        '
        'grdDynamic
        '
        Me.grdDynamic.AllowUserToAddRows = False
        Me.grdDynamic.AllowUserToDeleteRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdDynamic.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.grdDynamic.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDynamic.AutoSort = True
        Me.grdDynamic.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdDynamic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdDynamic.ChkMultiSelect = False
        Me.grdDynamic.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdDynamic.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdDynamic.ColumnHeadersHeight = 30
        Me.grdDynamic.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDynamic.DefaultCellStyle = DataGridViewCellStyle10
        Me.grdDynamic.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdDynamic.GridColor = System.Drawing.SystemColors.Control
        Me.grdDynamic.ImageValue = Nothing
        Me.grdDynamic.Location = New System.Drawing.Point(6, 16)
        Me.grdDynamic.MultiSelectChecked = False
        Me.grdDynamic.Name = "grdDynamic"
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle11.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdDynamic.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.grdDynamic.RowHeadersWidth = 30
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        Me.grdDynamic.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdDynamic.RowTemplate.Height = 23
        Me.grdDynamic.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdDynamic.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdDynamic.Size = New System.Drawing.Size(601, 120)
        Me.grdDynamic.TabIndex = 23
        Me.grdDynamic.Value = Nothing
        Me.grdDynamic.ValueIsIcon = False
        '
        'frmList
        '
        Me.frmList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frmList.BackColor = System.Drawing.Color.Transparent
        Me.frmList.Controls.Add(Me.btnMatch)
        Me.frmList.Controls.Add(Me.chkListMia)
        Me.frmList.Controls.Add(Me.chkDistinctFromSelf)
        Me.frmList.Controls.Add(Me.chkNoMatchList)
        Me.frmList.Controls.Add(Me.chkListMulti)
        Me.frmList.Controls.Add(Me.grdList)
        Me.frmList.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.frmList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmList.Location = New System.Drawing.Point(6, 139)
        Me.frmList.Name = "frmList"
        Me.frmList.Size = New System.Drawing.Size(601, 241)
        Me.frmList.TabIndex = 18
        Me.frmList.TabStop = False
        Me.frmList.Tag = "25626"
        Me.frmList.Text = "填充方式----列表 25626"
        '
        'btnMatch
        '
        Me.btnMatch.Location = New System.Drawing.Point(424, 212)
        Me.btnMatch.Name = "btnMatch"
        Me.btnMatch.Size = New System.Drawing.Size(107, 23)
        Me.btnMatch.TabIndex = 24
        Me.btnMatch.Tag = "R36156"
        Me.btnMatch.Text = "快速匹配"
        Me.btnMatch.UseSelectable = True
        '
        'chkListMia
        '
        Me.chkListMia.BackColor = System.Drawing.Color.Transparent
        Me.chkListMia.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkListMia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkListMia.Location = New System.Drawing.Point(424, 16)
        Me.chkListMia.Name = "chkListMia"
        Me.chkListMia.Size = New System.Drawing.Size(171, 37)
        Me.chkListMia.TabIndex = 23
        Me.chkListMia.Tag = "R36132"
        Me.chkListMia.Text = "填报时允许手工输入 36132"
        Me.chkListMia.UseSelectable = True
        '
        'chkDistinctFromSelf
        '
        Me.chkDistinctFromSelf.Location = New System.Drawing.Point(424, 127)
        Me.chkDistinctFromSelf.Name = "chkDistinctFromSelf"
        Me.chkDistinctFromSelf.Size = New System.Drawing.Size(171, 37)
        Me.chkDistinctFromSelf.TabIndex = 22
        Me.chkDistinctFromSelf.Tag = "39992"
        Me.chkDistinctFromSelf.Text = "本报表明细表提数时过滤重复项39992"
        Me.chkDistinctFromSelf.UseSelectable = True
        '
        'chkNoMatchList
        '
        Me.chkNoMatchList.Location = New System.Drawing.Point(424, 90)
        Me.chkNoMatchList.Name = "chkNoMatchList"
        Me.chkNoMatchList.Size = New System.Drawing.Size(175, 37)
        Me.chkNoMatchList.TabIndex = 21
        Me.chkNoMatchList.Tag = "R25691"
        Me.chkNoMatchList.Text = "动态筛选条件不做同行匹配R25691"
        Me.chkNoMatchList.UseSelectable = True
        '
        'chkListMulti
        '
        Me.chkListMulti.BackColor = System.Drawing.Color.Transparent
        Me.chkListMulti.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkListMulti.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkListMulti.Location = New System.Drawing.Point(424, 53)
        Me.chkListMulti.Name = "chkListMulti"
        Me.chkListMulti.Size = New System.Drawing.Size(132, 37)
        Me.chkListMulti.TabIndex = 19
        Me.chkListMulti.Tag = "25627"
        Me.chkListMulti.Text = "可多选 25627"
        Me.chkListMulti.UseSelectable = True
        '
        'grdList
        '
        Me.grdList.AllowUserToAddRows = False
        Me.grdList.AllowUserToDeleteRows = False
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdList.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.grdList.AutoSort = True
        Me.grdList.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdList.ChkMultiSelect = False
        Me.grdList.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle19.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdList.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.grdList.ColumnHeadersHeight = 30
        Me.grdList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdList.DefaultCellStyle = DataGridViewCellStyle13
        Me.grdList.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdList.GridColor = System.Drawing.SystemColors.Control
        Me.grdList.ImageValue = Nothing
        Me.grdList.Location = New System.Drawing.Point(8, 25)
        Me.grdList.MultiSelectChecked = False
        Me.grdList.Name = "grdList"
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdList.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grdList.RowHeadersWidth = 30
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        Me.grdList.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdList.RowTemplate.Height = 23
        Me.grdList.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdList.Size = New System.Drawing.Size(410, 210)
        Me.grdList.TabIndex = 20
        Me.grdList.Value = Nothing
        Me.grdList.ValueIsIcon = False
        '
        'frmTree
        '
        Me.frmTree.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.frmTree.BackColor = System.Drawing.Color.Transparent
        Me.frmTree.Controls.Add(Me.chkTreeMia)
        Me.frmTree.Controls.Add(Me.chkCheckDescendant)
        Me.frmTree.Controls.Add(Me.chkTreeMultiSel)
        Me.frmTree.Controls.Add(Me.GroupBox2)
        Me.frmTree.Controls.Add(Me.grpRtn)
        Me.frmTree.Controls.Add(Me.chkNoMatchTree)
        Me.frmTree.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.frmTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frmTree.Location = New System.Drawing.Point(6, 139)
        Me.frmTree.Name = "frmTree"
        Me.frmTree.Size = New System.Drawing.Size(601, 256)
        Me.frmTree.TabIndex = 21
        Me.frmTree.TabStop = False
        Me.frmTree.Tag = "25661"
        Me.frmTree.Text = "填充方式"
        '
        'chkTreeMia
        '
        Me.chkTreeMia.BackColor = System.Drawing.Color.Transparent
        Me.chkTreeMia.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTreeMia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTreeMia.Location = New System.Drawing.Point(43, 20)
        Me.chkTreeMia.Name = "chkTreeMia"
        Me.chkTreeMia.Size = New System.Drawing.Size(301, 20)
        Me.chkTreeMia.TabIndex = 39
        Me.chkTreeMia.Tag = "R36132"
        Me.chkTreeMia.Text = "填报时允许手工输入 36132"
        Me.chkTreeMia.UseSelectable = True
        '
        'chkCheckDescendant
        '
        Me.chkCheckDescendant.AccessibleDescription = ""
        Me.chkCheckDescendant.AutoSize = True
        Me.chkCheckDescendant.Location = New System.Drawing.Point(66, 65)
        Me.chkCheckDescendant.Name = "chkCheckDescendant"
        Me.chkCheckDescendant.Size = New System.Drawing.Size(216, 17)
        Me.chkCheckDescendant.TabIndex = 38
        Me.chkCheckDescendant.Tag = "58804"
        Me.chkCheckDescendant.Text = "勾选父节点时，自动勾选所有子节点"
        Me.chkCheckDescendant.UseSelectable = True
        '
        'chkTreeMultiSel
        '
        Me.chkTreeMultiSel.AutoSize = True
        Me.chkTreeMultiSel.Location = New System.Drawing.Point(43, 44)
        Me.chkTreeMultiSel.Name = "chkTreeMultiSel"
        Me.chkTreeMultiSel.Size = New System.Drawing.Size(60, 17)
        Me.chkTreeMultiSel.TabIndex = 37
        Me.chkTreeMultiSel.Tag = "25627"
        Me.chkTreeMultiSel.Text = "可多选"
        Me.chkTreeMultiSel.UseSelectable = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me._optTreeFill_0)
        Me.GroupBox2.Controls.Add(Me._optTreeFill_1)
        Me.GroupBox2.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(43, 90)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(540, 55)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "25662"
        Me.GroupBox2.Text = "当选择了树形中的多个选项时"
        '
        '_optTreeFill_0
        '
        Me._optTreeFill_0.BackColor = System.Drawing.Color.Transparent
        Me._optTreeFill_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTreeFill_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optTreeFill_0.Location = New System.Drawing.Point(21, 20)
        Me._optTreeFill_0.Name = "_optTreeFill_0"
        Me._optTreeFill_0.Size = New System.Drawing.Size(173, 20)
        Me._optTreeFill_0.TabIndex = 33
        Me._optTreeFill_0.TabStop = True
        Me._optTreeFill_0.Tag = "25663"
        Me._optTreeFill_0.Text = "填充到同一单元格"
        Me._optTreeFill_0.UseSelectable = True
        '
        '_optTreeFill_1
        '
        Me._optTreeFill_1.BackColor = System.Drawing.Color.Transparent
        Me._optTreeFill_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optTreeFill_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optTreeFill_1.Location = New System.Drawing.Point(270, 21)
        Me._optTreeFill_1.Name = "_optTreeFill_1"
        Me._optTreeFill_1.Size = New System.Drawing.Size(264, 19)
        Me._optTreeFill_1.TabIndex = 32
        Me._optTreeFill_1.TabStop = True
        Me._optTreeFill_1.Tag = "25664"
        Me._optTreeFill_1.Text = "分别填充到多行（列）"
        Me._optTreeFill_1.UseSelectable = True
        '
        'grpRtn
        '
        Me.grpRtn.Controls.Add(Me.Radio_key)
        Me.grpRtn.Controls.Add(Me.Radio_text)
        Me.grpRtn.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grpRtn.Location = New System.Drawing.Point(43, 162)
        Me.grpRtn.Name = "grpRtn"
        Me.grpRtn.Size = New System.Drawing.Size(540, 56)
        Me.grpRtn.TabIndex = 35
        Me.grpRtn.TabStop = False
        Me.grpRtn.Tag = "29432"
        Me.grpRtn.Text = "树形返回类型"
        '
        'Radio_key
        '
        Me.Radio_key.AutoSize = True
        Me.Radio_key.Location = New System.Drawing.Point(270, 22)
        Me.Radio_key.Name = "Radio_key"
        Me.Radio_key.Size = New System.Drawing.Size(48, 17)
        Me.Radio_key.TabIndex = 1
        Me.Radio_key.Tag = "29433"
        Me.Radio_key.Text = "键值"
        Me.Radio_key.UseSelectable = True
        '
        'Radio_text
        '
        Me.Radio_text.AutoSize = True
        Me.Radio_text.Checked = True
        Me.Radio_text.Location = New System.Drawing.Point(21, 22)
        Me.Radio_text.Name = "Radio_text"
        Me.Radio_text.Size = New System.Drawing.Size(72, 17)
        Me.Radio_text.TabIndex = 0
        Me.Radio_text.TabStop = True
        Me.Radio_text.Tag = "R54361"
        Me.Radio_text.Text = "显示字段"
        Me.Radio_text.UseSelectable = True
        '
        'chkNoMatchTree
        '
        Me.chkNoMatchTree.Location = New System.Drawing.Point(43, 219)
        Me.chkNoMatchTree.Name = "chkNoMatchTree"
        Me.chkNoMatchTree.Size = New System.Drawing.Size(400, 24)
        Me.chkNoMatchTree.TabIndex = 34
        Me.chkNoMatchTree.Tag = "R25691"
        Me.chkNoMatchTree.Text = "动态筛选条件不做同行匹配R25691"
        Me.chkNoMatchTree.UseSelectable = True
        '
        'Page2dBarcode
        '
        Me.Page2dBarcode.BackColor = System.Drawing.SystemColors.Window
        Me.Page2dBarcode.Controls.Add(Me.GroupBox3)
        Me.Page2dBarcode.Controls.Add(Me.GrpUseType)
        Me.Page2dBarcode.Location = New System.Drawing.Point(4, 22)
        Me.Page2dBarcode.Name = "Page2dBarcode"
        Me.Page2dBarcode.Padding = New System.Windows.Forms.Padding(3)
        Me.Page2dBarcode.Size = New System.Drawing.Size(612, 381)
        Me.Page2dBarcode.TabIndex = 2
        Me.Page2dBarcode.Tag = "R29435"
        Me.Page2dBarcode.Text = "Page2dBarcode"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.grd2dBarcodeBind)
        Me.GroupBox3.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(5, 166)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(601, 209)
        Me.GroupBox3.TabIndex = 38
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = "R29441"
        Me.GroupBox3.Text = "表单字段绑定"
        '
        'grd2dBarcodeBind
        '
        Me.grd2dBarcodeBind.AllowUserToAddRows = False
        Me.grd2dBarcodeBind.AllowUserToDeleteRows = False
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grd2dBarcodeBind.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle15
        Me.grd2dBarcodeBind.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd2dBarcodeBind.AutoSort = True
        Me.grd2dBarcodeBind.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd2dBarcodeBind.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd2dBarcodeBind.ChkMultiSelect = False
        Me.grd2dBarcodeBind.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle16.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd2dBarcodeBind.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle16
        Me.grd2dBarcodeBind.ColumnHeadersHeight = 30
        Me.grd2dBarcodeBind.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle17.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd2dBarcodeBind.DefaultCellStyle = DataGridViewCellStyle17
        Me.grd2dBarcodeBind.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd2dBarcodeBind.GridColor = System.Drawing.SystemColors.Control
        Me.grd2dBarcodeBind.ImageValue = Nothing
        Me.grd2dBarcodeBind.Location = New System.Drawing.Point(8, 25)
        Me.grd2dBarcodeBind.MultiSelectChecked = False
        Me.grd2dBarcodeBind.Name = "grd2dBarcodeBind"
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle18.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd2dBarcodeBind.RowHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.grd2dBarcodeBind.RowHeadersWidth = 30
        DataGridViewCellStyle25.BackColor = System.Drawing.SystemColors.Window
        Me.grd2dBarcodeBind.RowsDefaultCellStyle = DataGridViewCellStyle25
        Me.grd2dBarcodeBind.RowTemplate.Height = 23
        Me.grd2dBarcodeBind.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd2dBarcodeBind.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd2dBarcodeBind.Size = New System.Drawing.Size(585, 176)
        Me.grd2dBarcodeBind.TabIndex = 16
        Me.grd2dBarcodeBind.Value = Nothing
        Me.grd2dBarcodeBind.ValueIsIcon = False
        '
        'GrpUseType
        '
        Me.GrpUseType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrpUseType.Controls.Add(Me.chkContainFldName)
        Me.GrpUseType.Controls.Add(Me.chkInputStr)
        Me.GrpUseType.Controls.Add(Me.Label4)
        Me.GrpUseType.Controls.Add(Me.Label3)
        Me.GrpUseType.Controls.Add(Me.optUseType1)
        Me.GrpUseType.Controls.Add(Me.optUseType2)
        Me.GrpUseType.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GrpUseType.Location = New System.Drawing.Point(6, 6)
        Me.GrpUseType.Name = "GrpUseType"
        Me.GrpUseType.Size = New System.Drawing.Size(601, 154)
        Me.GrpUseType.TabIndex = 37
        Me.GrpUseType.TabStop = False
        Me.GrpUseType.Tag = "R29436"
        Me.GrpUseType.Text = "作用类别"
        '
        'chkContainFldName
        '
        Me.chkContainFldName.AutoSize = True
        Me.chkContainFldName.Location = New System.Drawing.Point(39, 63)
        Me.chkContainFldName.Name = "chkContainFldName"
        Me.chkContainFldName.Size = New System.Drawing.Size(84, 17)
        Me.chkContainFldName.TabIndex = 39
        Me.chkContainFldName.Tag = "58811"
        Me.chkContainFldName.Text = "包含字段名"
        Me.chkContainFldName.UseSelectable = True
        '
        'chkInputStr
        '
        Me.chkInputStr.AutoSize = True
        Me.chkInputStr.Location = New System.Drawing.Point(39, 128)
        Me.chkInputStr.Name = "chkInputStr"
        Me.chkInputStr.Size = New System.Drawing.Size(336, 17)
        Me.chkInputStr.TabIndex = 39
        Me.chkInputStr.Text = "使用扫码器录入，将扫码器回传的字符串填充到绑定字段中"
        Me.chkInputStr.UseSelectable = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.FontSize = Global.MetroFramework.MetroLabelSize.Small
        Me.Label4.Location = New System.Drawing.Point(37, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(410, 17)
        Me.Label4.TabIndex = 35
        Me.Label4.Tag = "R29440"
        Me.Label4.Text = "扫描其它介质上已存在的二维码,获得输入,并解析为本表单上其它字段的内容"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.FontSize = Global.MetroFramework.MetroLabelSize.Small
        Me.Label3.Location = New System.Drawing.Point(37, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(350, 17)
        Me.Label3.TabIndex = 34
        Me.Label3.Tag = "R29438"
        Me.Label3.Text = "不可输入,根据本表单其他字段内容自动生成,显示在表单上供扫描"
        '
        'optUseType1
        '
        Me.optUseType1.BackColor = System.Drawing.Color.Transparent
        Me.optUseType1.Checked = True
        Me.optUseType1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optUseType1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUseType1.Location = New System.Drawing.Point(21, 20)
        Me.optUseType1.Name = "optUseType1"
        Me.optUseType1.Size = New System.Drawing.Size(532, 20)
        Me.optUseType1.TabIndex = 33
        Me.optUseType1.TabStop = True
        Me.optUseType1.Tag = "R29437"
        Me.optUseType1.Text = "生成显示"
        Me.optUseType1.UseSelectable = True
        '
        'optUseType2
        '
        Me.optUseType2.BackColor = System.Drawing.Color.Transparent
        Me.optUseType2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optUseType2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optUseType2.Location = New System.Drawing.Point(21, 86)
        Me.optUseType2.Name = "optUseType2"
        Me.optUseType2.Size = New System.Drawing.Size(532, 19)
        Me.optUseType2.TabIndex = 32
        Me.optUseType2.Tag = "R29439"
        Me.optUseType2.Text = "扫描录入"
        Me.optUseType2.UseSelectable = True
        '
        'P3
        '
        Me.P3.BackColor = System.Drawing.SystemColors.Window
        Me.P3.Controls.Add(Me.Label5)
        Me.P3.Controls.Add(Me.btnInitAutoId)
        Me.P3.Location = New System.Drawing.Point(4, 22)
        Me.P3.Name = "P3"
        Me.P3.Padding = New System.Windows.Forms.Padding(3)
        Me.P3.Size = New System.Drawing.Size(612, 381)
        Me.P3.TabIndex = 3
        Me.P3.Tag = "47204"
        Me.P3.Text = "高级"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(96, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(191, 20)
        Me.Label5.TabIndex = 1
        Me.Label5.Tag = "58802"
        Me.Label5.Text = "（按现有数据设置起始编号）"
        '
        'btnInitAutoId
        '
        Me.btnInitAutoId.Location = New System.Drawing.Point(15, 25)
        Me.btnInitAutoId.Name = "btnInitAutoId"
        Me.btnInitAutoId.Size = New System.Drawing.Size(75, 25)
        Me.btnInitAutoId.TabIndex = 0
        Me.btnInitAutoId.Tag = "58801"
        Me.btnInitAutoId.Text = "初始化"
        Me.btnInitAutoId.UseSelectable = True
        '
        'pageInfoCollection
        '
        Me.pageInfoCollection.BackColor = System.Drawing.SystemColors.Window
        Me.pageInfoCollection.Controls.Add(Me.Label7)
        Me.pageInfoCollection.Controls.Add(Me.grdInfoCollection)
        Me.pageInfoCollection.Location = New System.Drawing.Point(4, 22)
        Me.pageInfoCollection.Name = "pageInfoCollection"
        Me.pageInfoCollection.Padding = New System.Windows.Forms.Padding(3)
        Me.pageInfoCollection.Size = New System.Drawing.Size(612, 381)
        Me.pageInfoCollection.TabIndex = 4
        Me.pageInfoCollection.Text = "信息采集设备"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label7.Location = New System.Drawing.Point(7, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(599, 42)
        Me.Label7.TabIndex = 6
        Me.Label7.Tag = "58810"
        Me.Label7.Text = "系统设置当中通过设置云服务的密钥，可以在移动端当中通过相机或者上传图片的方式识别身份证，可以填充的字段见下方标注。"
        Me.Label7.WrapToLine = True
        '
        'grdInfoCollection
        '
        Me.grdInfoCollection.AllowUserToAddRows = False
        Me.grdInfoCollection.AllowUserToDeleteRows = False
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdInfoCollection.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle20
        Me.grdInfoCollection.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdInfoCollection.AutoSort = True
        Me.grdInfoCollection.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdInfoCollection.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdInfoCollection.ChkMultiSelect = False
        Me.grdInfoCollection.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle21.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdInfoCollection.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.grdInfoCollection.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdInfoCollection.DefaultCellStyle = DataGridViewCellStyle22
        Me.grdInfoCollection.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdInfoCollection.GridColor = System.Drawing.SystemColors.Control
        Me.grdInfoCollection.ImageValue = Nothing
        Me.grdInfoCollection.Location = New System.Drawing.Point(6, 58)
        Me.grdInfoCollection.MultiSelectChecked = False
        Me.grdInfoCollection.Name = "grdInfoCollection"
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle23.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdInfoCollection.RowHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.grdInfoCollection.RowHeadersWidth = 30
        DataGridViewCellStyle24.BackColor = System.Drawing.SystemColors.Window
        Me.grdInfoCollection.RowsDefaultCellStyle = DataGridViewCellStyle24
        Me.grdInfoCollection.RowTemplate.Height = 23
        Me.grdInfoCollection.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdInfoCollection.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdInfoCollection.Size = New System.Drawing.Size(600, 317)
        Me.grdInfoCollection.TabIndex = 3
        Me.grdInfoCollection.Value = Nothing
        Me.grdInfoCollection.ValueIsIcon = False
        '
        'pageSignature
        '
        Me.pageSignature.BackColor = System.Drawing.SystemColors.Window
        Me.pageSignature.Controls.Add(Me.chkHW)
        Me.pageSignature.Controls.Add(Me.chkSignPad)
        Me.pageSignature.Controls.Add(Me.Label6)
        Me.pageSignature.Controls.Add(Me.tvSign)
        Me.pageSignature.Location = New System.Drawing.Point(4, 22)
        Me.pageSignature.Name = "pageSignature"
        Me.pageSignature.Padding = New System.Windows.Forms.Padding(3)
        Me.pageSignature.Size = New System.Drawing.Size(612, 381)
        Me.pageSignature.TabIndex = 5
        Me.pageSignature.Tag = "R58805"
        Me.pageSignature.Text = "R58805电子签名"
        '
        'chkHW
        '
        Me.chkHW.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkHW.AutoSize = True
        Me.chkHW.Location = New System.Drawing.Point(39, 332)
        Me.chkHW.Name = "chkHW"
        Me.chkHW.Size = New System.Drawing.Size(174, 17)
        Me.chkHW.TabIndex = 8
        Me.chkHW.Tag = "R99999"
        Me.chkHW.Text = "使用汉王签名板（ESP370）"
        Me.chkHW.UseSelectable = True
        '
        'chkSignPad
        '
        Me.chkSignPad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkSignPad.AutoSize = True
        Me.chkSignPad.Location = New System.Drawing.Point(24, 310)
        Me.chkSignPad.Name = "chkSignPad"
        Me.chkSignPad.Size = New System.Drawing.Size(139, 17)
        Me.chkSignPad.TabIndex = 7
        Me.chkSignPad.Tag = "R58807"
        Me.chkSignPad.Text = "R58807使用手写签名"
        Me.chkSignPad.UseSelectable = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 18)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(534, 20)
        Me.Label6.TabIndex = 6
        Me.Label6.Tag = "R58806"
        Me.Label6.Text = "R58806选择被签名保护的字段，如果签名之后修改被选择的字段，会导致签名失效。"
        '
        'tvSign
        '
        Me.tvSign.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvSign.CheckBoxes = True
        Me.tvSign.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tvSign.FullRowSelect = True
        Me.tvSign.HideSelection = False
        Me.tvSign.HotTracking = True
        Me.tvSign.ItemHeight = 23
        Me.tvSign.LeafOnly = False
        Me.tvSign.Location = New System.Drawing.Point(24, 42)
        Me.tvSign.MultiSelect = True
        Me.tvSign.Name = "tvSign"
        Me.tvSign.ShowLines = False
        Me.tvSign.Size = New System.Drawing.Size(561, 263)
        Me.tvSign.TabIndex = 5
        '
        'cmdSelStd
        '
        Me.cmdSelStd.BackColor = System.Drawing.Color.Transparent
        Me.cmdSelStd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelStd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelStd.Location = New System.Drawing.Point(575, 72)
        Me.cmdSelStd.Name = "cmdSelStd"
        Me.cmdSelStd.Size = New System.Drawing.Size(23, 25)
        Me.cmdSelStd.TabIndex = 5
        Me.cmdSelStd.Tag = "25623"
        Me.cmdSelStd.Text = "... 25623"
        Me.cmdSelStd.UseSelectable = True
        '
        'cmdClearStd
        '
        Me.cmdClearStd.BackColor = System.Drawing.Color.Transparent
        Me.cmdClearStd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClearStd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClearStd.Location = New System.Drawing.Point(601, 72)
        Me.cmdClearStd.Name = "cmdClearStd"
        Me.cmdClearStd.Size = New System.Drawing.Size(23, 25)
        Me.cmdClearStd.TabIndex = 4
        Me.cmdClearStd.Tag = "25624"
        Me.cmdClearStd.Text = "X 25624"
        Me.cmdClearStd.UseSelectable = True
        Me.cmdClearStd.Visible = False
        '
        'txtStdName
        '
        '
        '
        '
        Me.txtStdName.CustomButton.Image = Nothing
        Me.txtStdName.CustomButton.Location = New System.Drawing.Point(445, 1)
        Me.txtStdName.CustomButton.Name = ""
        Me.txtStdName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtStdName.CustomButton.Style = Global.MetroFramework.MetroColorStyle.Blue
        Me.txtStdName.CustomButton.TabIndex = 1
        Me.txtStdName.CustomButton.Theme = Global.MetroFramework.MetroThemeStyle.Light
        Me.txtStdName.CustomButton.UseSelectable = True
        Me.txtStdName.CustomButton.Visible = False
        Me.txtStdName.Lines = New String(-1) {}
        Me.txtStdName.Location = New System.Drawing.Point(103, 72)
        Me.txtStdName.MaxLength = 32767
        Me.txtStdName.Name = "txtStdName"
        Me.txtStdName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtStdName.ReadOnly = True
        Me.txtStdName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtStdName.SelectedText = ""
        Me.txtStdName.SelectionLength = 0
        Me.txtStdName.SelectionStart = 0
        Me.txtStdName.ShortcutsEnabled = True
        Me.txtStdName.Size = New System.Drawing.Size(469, 25)
        Me.txtStdName.TabIndex = 3
        Me.txtStdName.UseSelectable = True
        Me.txtStdName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtStdName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtFld
        '
        '
        '
        '
        Me.txtFld.CustomButton.Image = Nothing
        Me.txtFld.CustomButton.Location = New System.Drawing.Point(445, 1)
        Me.txtFld.CustomButton.Name = ""
        Me.txtFld.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtFld.CustomButton.Style = Global.MetroFramework.MetroColorStyle.Blue
        Me.txtFld.CustomButton.TabIndex = 1
        Me.txtFld.CustomButton.Theme = Global.MetroFramework.MetroThemeStyle.Light
        Me.txtFld.CustomButton.UseSelectable = True
        Me.txtFld.CustomButton.Visible = False
        Me.txtFld.Lines = New String(-1) {}
        Me.txtFld.Location = New System.Drawing.Point(103, 41)
        Me.txtFld.MaxLength = 32767
        Me.txtFld.Name = "txtFld"
        Me.txtFld.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFld.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtFld.SelectedText = ""
        Me.txtFld.SelectionLength = 0
        Me.txtFld.SelectionStart = 0
        Me.txtFld.ShortcutsEnabled = True
        Me.txtFld.Size = New System.Drawing.Size(469, 25)
        Me.txtFld.TabIndex = 2
        Me.txtFld.UseSelectable = True
        Me.txtFld.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtFld.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(7, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "R25609"
        Me.Label1.Text = "字段名："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(7, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Tag = "R25621"
        Me.Label2.Text = "数据规范："
        '
        'chkDropDownMia
        '
        Me.chkDropDownMia.BackColor = System.Drawing.Color.Transparent
        Me.chkDropDownMia.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDropDownMia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDropDownMia.Location = New System.Drawing.Point(103, 103)
        Me.chkDropDownMia.Name = "chkDropDownMia"
        Me.chkDropDownMia.Size = New System.Drawing.Size(289, 21)
        Me.chkDropDownMia.TabIndex = 28
        Me.chkDropDownMia.Tag = "R36132"
        Me.chkDropDownMia.Text = "填报时允许手工输入 36132"
        Me.chkDropDownMia.UseSelectable = True
        Me.chkDropDownMia.Visible = False
        '
        'frmDgn_FldStds
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(639, 585)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.chkDropDownMia)
        Me.Controls.Add(Me.chkRefresh)
        Me.Controls.Add(Me.SSTab1)
        Me.Controls.Add(Me.cmdSelStd)
        Me.Controls.Add(Me.cmdClearStd)
        Me.Controls.Add(Me.txtStdName)
        Me.Controls.Add(Me.txtFld)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 40)
        Me.MaximizeBox = True
        Me.Name = "frmDgn_FldStds"
        Me.Tag = "25676"
        Me.Text = "字段数据规范设置"
        Me.SSTab1.ResumeLayout(False)
        Me.P0.ResumeLayout(False)
        Me.picAutoId.ResumeLayout(False)
        Me.frmAutoId.ResumeLayout(False)
        Me.picAutoIdGen.ResumeLayout(False)
        Me.frmAutoIdFld.ResumeLayout(False)
        CType(Me.grdAutoId, System.ComponentModel.ISupportInitialize).EndInit()
        Me.P1.ResumeLayout(False)
        Me.picDynamic.ResumeLayout(False)
        CType(Me.grdDynamic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmList.ResumeLayout(False)
        CType(Me.grdList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmTree.ResumeLayout(False)
        Me.frmTree.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.grpRtn.ResumeLayout(False)
        Me.grpRtn.PerformLayout()
        Me.Page2dBarcode.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grd2dBarcodeBind, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpUseType.ResumeLayout(False)
        Me.GrpUseType.PerformLayout()
        Me.P3.ResumeLayout(False)
        Me.P3.PerformLayout()
        Me.pageInfoCollection.ResumeLayout(False)
        CType(Me.grdInfoCollection, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pageSignature.ResumeLayout(False)
        Me.pageSignature.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
End Namespace
