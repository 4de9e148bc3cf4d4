Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_ManageIndex
    Inherits BaseDialogForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents chkUnique As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkClustered As MetroFramework.Controls.MetroCheckBox
    Private WithEvents Line1 As MetroFramework.Controls.MetroLabel
    Private WithEvents fraProp As Ocx11.MyGroupBox
    Private WithEvents cmdUp As MetroFramework.Controls.MetroButton
    Private WithEvents cmdDown As MetroFramework.Controls.MetroButton
    Private WithEvents grd As Ocx11.MyGrid
    Private WithEvents fraFld As Ocx11.MyGroupBox
    Private WithEvents cmdDel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdAdd As MetroFramework.Controls.MetroButton
    Private WithEvents txtName As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtType As MetroFramework.Controls.MetroTextBox
    Private WithEvents _optIdx_0 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _optIdx_1 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents txtDBName As MetroFramework.Controls.MetroTextBox
    Private WithEvents lblName As MetroFramework.Controls.MetroLabel
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Private WithEvents lblType As MetroFramework.Controls.MetroLabel
    Private WithEvents lblIdx As MetroFramework.Controls.MetroLabel
    Private WithEvents optIdx As MetroFramework.Controls.MetroRadioButton
    Private WithEvents cboIdx As Ocx11.MyNoEditCbo
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.fraProp = New Ocx11.MyGroupBox(Me.components)
        Me._optIdx_0 = New MetroFramework.Controls.MetroRadioButton()
        Me._optIdx_1 = New MetroFramework.Controls.MetroRadioButton()
        Me.chkUnique = New MetroFramework.Controls.MetroCheckBox()
        Me.chkClustered = New MetroFramework.Controls.MetroCheckBox()
        Me.Line1 = New MetroFramework.Controls.MetroLabel()
        Me.fraFld = New Ocx11.MyGroupBox(Me.components)
        Me.cmdUp = New MetroFramework.Controls.MetroButton()
        Me.cmdDown = New MetroFramework.Controls.MetroButton()
        Me.grd = New Ocx11.MyGrid()
        Me.cmdDel = New MetroFramework.Controls.MetroButton()
        Me.cmdAdd = New MetroFramework.Controls.MetroButton()
        Me.txtName = New MetroFramework.Controls.MetroTextBox()
        Me.txtType = New MetroFramework.Controls.MetroTextBox()
        Me.lblName = New MetroFramework.Controls.MetroLabel()
        Me.txtDBName = New MetroFramework.Controls.MetroTextBox()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.lblType = New MetroFramework.Controls.MetroLabel()
        Me.lblIdx = New MetroFramework.Controls.MetroLabel()
        Me.optIdx = New MetroFramework.Controls.MetroRadioButton()
        Me.cboIdx = New Ocx11.MyNoEditCbo()
        Me.fraProp.SuspendLayout()
        Me.fraFld.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(276, 523)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(73, 25)
        Me.cmdOk.TabIndex = 24
        Me.cmdOk.Tag = "R1"
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(355, 523)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdCancel.TabIndex = 23
        Me.cmdCancel.Tag = "R2"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseSelectable = True
        '
        'fraProp
        '
        Me.fraProp.BackColor = System.Drawing.Color.Transparent
        Me.fraProp.Controls.Add(Me._optIdx_0)
        Me.fraProp.Controls.Add(Me._optIdx_1)
        Me.fraProp.Controls.Add(Me.chkUnique)
        Me.fraProp.Controls.Add(Me.chkClustered)
        Me.fraProp.Controls.Add(Me.Line1)
        Me.fraProp.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fraProp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraProp.Location = New System.Drawing.Point(17, 174)
        Me.fraProp.Name = "fraProp"
        Me.fraProp.Size = New System.Drawing.Size(411, 95)
        Me.fraProp.TabIndex = 13
        Me.fraProp.TabStop = False
        Me.fraProp.Tag = "R43307"
        Me.fraProp.Text = "属性"
        '
        '_optIdx_0
        '
        Me._optIdx_0.BackColor = System.Drawing.Color.Transparent
        Me._optIdx_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optIdx_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optIdx_0.Location = New System.Drawing.Point(231, 69)
        Me._optIdx_0.Name = "_optIdx_0"
        Me._optIdx_0.Size = New System.Drawing.Size(102, 20)
        Me._optIdx_0.TabIndex = 20
        Me._optIdx_0.TabStop = True
        Me._optIdx_0.Tag = "R43311"
        Me._optIdx_0.Text = "约束 (&O)"
        Me._optIdx_0.UseSelectable = True
        '
        '_optIdx_1
        '
        Me._optIdx_1.BackColor = System.Drawing.Color.Transparent
        Me._optIdx_1.Checked = True
        Me._optIdx_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optIdx_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optIdx_1.Location = New System.Drawing.Point(231, 43)
        Me._optIdx_1.Name = "_optIdx_1"
        Me._optIdx_1.Size = New System.Drawing.Size(102, 20)
        Me._optIdx_1.TabIndex = 19
        Me._optIdx_1.TabStop = True
        Me._optIdx_1.Tag = "R43310"
        Me._optIdx_1.Text = "索引 (&X)"
        Me._optIdx_1.UseSelectable = True
        '
        'chkUnique
        '
        Me.chkUnique.BackColor = System.Drawing.Color.Transparent
        Me.chkUnique.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUnique.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUnique.Location = New System.Drawing.Point(213, 23)
        Me.chkUnique.Name = "chkUnique"
        Me.chkUnique.Size = New System.Drawing.Size(127, 20)
        Me.chkUnique.TabIndex = 14
        Me.chkUnique.Tag = "R43309"
        Me.chkUnique.Text = "创建 UNIQUE   (&U)"
        Me.chkUnique.UseSelectable = True
        '
        'chkClustered
        '
        Me.chkClustered.BackColor = System.Drawing.Color.Transparent
        Me.chkClustered.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkClustered.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkClustered.Location = New System.Drawing.Point(11, 23)
        Me.chkClustered.Name = "chkClustered"
        Me.chkClustered.Size = New System.Drawing.Size(174, 22)
        Me.chkClustered.TabIndex = 15
        Me.chkClustered.Tag = "R43308"
        Me.chkClustered.Text = "创建为 CLUSTERED   (&C)"
        Me.chkClustered.UseSelectable = True
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.SystemColors.Control
        Me.Line1.Location = New System.Drawing.Point(199, 7)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(1, 50)
        Me.Line1.TabIndex = 17
        '
        'fraFld
        '
        Me.fraFld.BackColor = System.Drawing.Color.Transparent
        Me.fraFld.Controls.Add(Me.cmdUp)
        Me.fraFld.Controls.Add(Me.cmdDown)
        Me.fraFld.Controls.Add(Me.grd)
        Me.fraFld.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fraFld.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraFld.Location = New System.Drawing.Point(17, 275)
        Me.fraFld.Name = "fraFld"
        Me.fraFld.Size = New System.Drawing.Size(412, 242)
        Me.fraFld.TabIndex = 12
        Me.fraFld.TabStop = False
        Me.fraFld.Tag = "R43312"
        Me.fraFld.Text = "索引字段："
        '
        'cmdUp
        '
        Me.cmdUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUp.Location = New System.Drawing.Point(341, 25)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(65, 25)
        Me.cmdUp.TabIndex = 21
        Me.cmdUp.Tag = "R7"
        Me.cmdUp.Text = "上移"
        Me.cmdUp.UseSelectable = True
        '
        'cmdDown
        '
        Me.cmdDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDown.Location = New System.Drawing.Point(341, 56)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(65, 25)
        Me.cmdDown.TabIndex = 20
        Me.cmdDown.Tag = "R8"
        Me.cmdDown.Text = "下移"
        Me.cmdDown.UseSelectable = True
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
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grd.ColumnHeadersHeight = 30
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle3
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(9, 26)
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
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
        Me.grd.Size = New System.Drawing.Size(326, 207)
        Me.grd.TabIndex = 19
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'cmdDel
        '
        Me.cmdDel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDel.Enabled = False
        Me.cmdDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDel.Location = New System.Drawing.Point(363, 114)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(65, 25)
        Me.cmdDel.TabIndex = 11
        Me.cmdDel.Tag = "R43306"
        Me.cmdDel.Text = "删除(&D)"
        Me.cmdDel.UseSelectable = True
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(292, 114)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(65, 25)
        Me.cmdAdd.TabIndex = 10
        Me.cmdAdd.Tag = "R43305"
        Me.cmdAdd.Text = "新建(&N)"
        Me.cmdAdd.UseSelectable = True
        '
        'txtName
        '
        '
        '
        '
        Me.txtName.CustomButton.Image = Nothing
        Me.txtName.CustomButton.Location = New System.Drawing.Point(293, 1)
        Me.txtName.CustomButton.Name = ""
        Me.txtName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtName.CustomButton.TabIndex = 1
        Me.txtName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtName.CustomButton.UseSelectable = True
        Me.txtName.CustomButton.Visible = False
        Me.txtName.Lines = New String(-1) {}
        Me.txtName.Location = New System.Drawing.Point(112, 145)
        Me.txtName.MaxLength = 32767
        Me.txtName.Name = "txtName"
        Me.txtName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtName.SelectedText = ""
        Me.txtName.SelectionLength = 0
        Me.txtName.SelectionStart = 0
        Me.txtName.ShortcutsEnabled = True
        Me.txtName.Size = New System.Drawing.Size(317, 25)
        Me.txtName.TabIndex = 9
        Me.txtName.UseSelectable = True
        Me.txtName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'txtType
        '
        '
        '
        '
        Me.txtType.CustomButton.Image = Nothing
        Me.txtType.CustomButton.Location = New System.Drawing.Point(150, 1)
        Me.txtType.CustomButton.Name = ""
        Me.txtType.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtType.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtType.CustomButton.TabIndex = 1
        Me.txtType.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtType.CustomButton.UseSelectable = True
        Me.txtType.CustomButton.Visible = False
        Me.txtType.Lines = New String(-1) {}
        Me.txtType.Location = New System.Drawing.Point(112, 114)
        Me.txtType.MaxLength = 32767
        Me.txtType.Name = "txtType"
        Me.txtType.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtType.ReadOnly = True
        Me.txtType.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtType.SelectedText = ""
        Me.txtType.SelectionLength = 0
        Me.txtType.SelectionStart = 0
        Me.txtType.ShortcutsEnabled = True
        Me.txtType.Size = New System.Drawing.Size(174, 25)
        Me.txtType.TabIndex = 6
        Me.txtType.UseSelectable = True
        Me.txtType.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtType.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.Location = New System.Drawing.Point(23, 145)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(79, 20)
        Me.lblName.TabIndex = 4
        Me.lblName.Tag = "R43304"
        Me.lblName.Text = "索引名称："
        '
        'txtDBName
        '
        '
        '
        '
        Me.txtDBName.CustomButton.Image = Nothing
        Me.txtDBName.CustomButton.Location = New System.Drawing.Point(291, 1)
        Me.txtDBName.CustomButton.Name = ""
        Me.txtDBName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDBName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDBName.CustomButton.TabIndex = 1
        Me.txtDBName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDBName.CustomButton.UseSelectable = True
        Me.txtDBName.CustomButton.Visible = False
        Me.txtDBName.Lines = New String() {"订单"}
        Me.txtDBName.Location = New System.Drawing.Point(113, 47)
        Me.txtDBName.MaxLength = 32767
        Me.txtDBName.Name = "txtDBName"
        Me.txtDBName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDBName.ReadOnly = True
        Me.txtDBName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDBName.SelectedText = ""
        Me.txtDBName.SelectionLength = 0
        Me.txtDBName.SelectionStart = 0
        Me.txtDBName.ShortcutsEnabled = True
        Me.txtDBName.Size = New System.Drawing.Size(315, 25)
        Me.txtDBName.TabIndex = 2
        Me.txtDBName.Text = "订单"
        Me.txtDBName.UseSelectable = True
        Me.txtDBName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDBName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(23, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "R43301"
        Me.Label1.Text = "表名称："
        '
        'lblType
        '
        Me.lblType.AutoSize = True
        Me.lblType.BackColor = System.Drawing.Color.Transparent
        Me.lblType.Location = New System.Drawing.Point(23, 111)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(51, 20)
        Me.lblType.TabIndex = 3
        Me.lblType.Tag = "R43303"
        Me.lblType.Text = "类型："
        '
        'lblIdx
        '
        Me.lblIdx.AutoSize = True
        Me.lblIdx.BackColor = System.Drawing.Color.Transparent
        Me.lblIdx.Location = New System.Drawing.Point(23, 80)
        Me.lblIdx.Name = "lblIdx"
        Me.lblIdx.Size = New System.Drawing.Size(93, 20)
        Me.lblIdx.TabIndex = 8
        Me.lblIdx.Tag = "R43302"
        Me.lblIdx.Text = "选定的索引："
        '
        'optIdx
        '
        Me.optIdx.Location = New System.Drawing.Point(0, 0)
        Me.optIdx.Name = "optIdx"
        Me.optIdx.Size = New System.Drawing.Size(104, 24)
        Me.optIdx.TabIndex = 0
        Me.optIdx.UseSelectable = True
        '
        'cboIdx
        '
        Me.cboIdx.DisplayMember = "text"
        Me.cboIdx.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboIdx.ItemData = Nothing
        Me.cboIdx.ItemHeight = 22
        Me.cboIdx.Location = New System.Drawing.Point(113, 80)
        Me.cboIdx.Name = "cboIdx"
        Me.cboIdx.Size = New System.Drawing.Size(315, 28)
        Me.cboIdx.TabIndex = 7
        Me.cboIdx.UseSelectable = True
        Me.cboIdx.ValueMember = "item"
        '
        'frmAdm_ManageIndex
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(447, 561)
        Me.Controls.Add(Me.cboIdx)
        Me.Controls.Add(Me.txtType)
        Me.Controls.Add(Me.txtDBName)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.fraProp)
        Me.Controls.Add(Me.fraFld)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblIdx)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmAdm_ManageIndex"
        Me.Resizable = False
        Me.Tag = "R43300"
        Me.Text = "索引管理"
        Me.fraProp.ResumeLayout(False)
        Me.fraFld.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
