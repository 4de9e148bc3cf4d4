Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_Rule_TableOnTmp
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
    Private WithEvents fraCond As Ocx11.MyGroupBox
    Private WithEvents txtDtName As MetroFramework.Controls.MetroTextBox
    Private WithEvents grd As Ocx11.MyGrid
    Private WithEvents tv As Ocx11.MyTree
    Private WithEvents lblNote As MetroFramework.Controls.MetroLabel
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents fraTable As Ocx11.MyGroupBox
    Private WithEvents imlTreeIcons As System.Windows.Forms.ImageList
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDgn_Rule_TableOnTmp))
        Me.fraCond = New Ocx11.MyGroupBox(Me.components)
        Me._optType_0 = New MetroFramework.Controls.MetroRadioButton()
        Me._optType_1 = New MetroFramework.Controls.MetroRadioButton()
        Me.txtcondition = New MetroFramework.Controls.MetroTextBox()
        Me.cmdExpr = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.fraTable = New Ocx11.MyGroupBox(Me.components)
        Me.uo_Search = New Ocx11.SearchBoxControl()
        Me.txtDtName = New MetroFramework.Controls.MetroTextBox()
        Me.grd = New Ocx11.MyGrid()
        Me.tv = New Ocx11.MyTree()
        Me.imgTv = New System.Windows.Forms.ImageList(Me.components)
        Me.lblNote = New MetroFramework.Controls.MetroLabel()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.imlTreeIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.optType = New MetroFramework.Controls.MetroRadioButton()
        Me.fraCond.SuspendLayout()
        Me.fraTable.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraCond
        '
        Me.fraCond.BackColor = System.Drawing.Color.Transparent
        Me.fraCond.Controls.Add(Me._optType_0)
        Me.fraCond.Controls.Add(Me._optType_1)
        Me.fraCond.Controls.Add(Me.txtcondition)
        Me.fraCond.Controls.Add(Me.cmdExpr)
        Me.fraCond.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fraCond.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraCond.Location = New System.Drawing.Point(7, 364)
        Me.fraCond.Name = "fraCond"
        Me.fraCond.Size = New System.Drawing.Size(577, 145)
        Me.fraCond.TabIndex = 6
        Me.fraCond.TabStop = False
        Me.fraCond.Tag = "37504"
        Me.fraCond.Text = "匹配条件：指定往哪些 @ 上的明细表 @ 补充数据37504"
        '
        '_optType_0
        '
        Me._optType_0.BackColor = System.Drawing.Color.Transparent
        Me._optType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_0.Location = New System.Drawing.Point(9, 20)
        Me._optType_0.Name = "_optType_0"
        Me._optType_0.Size = New System.Drawing.Size(201, 21)
        Me._optType_0.TabIndex = 16
        Me._optType_0.TabStop = True
        Me._optType_0.Tag = "37505"
        Me._optType_0.Text = "全部37505"
        Me._optType_0.UseSelectable = True
        '
        '_optType_1
        '
        Me._optType_1.BackColor = System.Drawing.Color.Transparent
        Me._optType_1.Checked = True
        Me._optType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._optType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._optType_1.Location = New System.Drawing.Point(9, 42)
        Me._optType_1.Name = "_optType_1"
        Me._optType_1.Size = New System.Drawing.Size(261, 21)
        Me._optType_1.TabIndex = 15
        Me._optType_1.TabStop = True
        Me._optType_1.Tag = "37506"
        Me._optType_1.Text = "满足以下条件的:37506"
        Me._optType_1.UseSelectable = True
        '
        'txtcondition
        '
        Me.txtcondition.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtcondition.CustomButton.Image = Nothing
        Me.txtcondition.CustomButton.Location = New System.Drawing.Point(493, 2)
        Me.txtcondition.CustomButton.Name = ""
        Me.txtcondition.CustomButton.Size = New System.Drawing.Size(69, 69)
        Me.txtcondition.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtcondition.CustomButton.TabIndex = 1
        Me.txtcondition.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtcondition.CustomButton.UseSelectable = True
        Me.txtcondition.CustomButton.Visible = False
        Me.txtcondition.FontSize = MetroFramework.MetroTextBoxSize.Small
        Me.txtcondition.Lines = New String(-1) {}
        Me.txtcondition.Location = New System.Drawing.Point(6, 65)
        Me.txtcondition.MaxLength = 32767
        Me.txtcondition.Multiline = True
        Me.txtcondition.Name = "txtcondition"
        Me.txtcondition.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtcondition.ReadOnly = True
        Me.txtcondition.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtcondition.SelectedText = ""
        Me.txtcondition.SelectionLength = 0
        Me.txtcondition.SelectionStart = 0
        Me.txtcondition.ShortcutsEnabled = True
        Me.txtcondition.Size = New System.Drawing.Size(565, 74)
        Me.txtcondition.TabIndex = 7
        Me.txtcondition.UseSelectable = True
        Me.txtcondition.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtcondition.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdExpr
        '
        Me.cmdExpr.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExpr.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExpr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExpr.Location = New System.Drawing.Point(490, 40)
        Me.cmdExpr.Name = "cmdExpr"
        Me.cmdExpr.Size = New System.Drawing.Size(81, 23)
        Me.cmdExpr.TabIndex = 8
        Me.cmdExpr.Tag = "37507"
        Me.cmdExpr.Text = "表达式37507"
        Me.cmdExpr.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.Enabled = False
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(416, 515)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(81, 25)
        Me.cmdOk.TabIndex = 5
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(503, 515)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseSelectable = True
        '
        'fraTable
        '
        Me.fraTable.BackColor = System.Drawing.Color.Transparent
        Me.fraTable.Controls.Add(Me.uo_Search)
        Me.fraTable.Controls.Add(Me.txtDtName)
        Me.fraTable.Controls.Add(Me.grd)
        Me.fraTable.Controls.Add(Me.tv)
        Me.fraTable.Controls.Add(Me.lblNote)
        Me.fraTable.Controls.Add(Me.Label2)
        Me.fraTable.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fraTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTable.Location = New System.Drawing.Point(7, 43)
        Me.fraTable.Name = "fraTable"
        Me.fraTable.Size = New System.Drawing.Size(577, 311)
        Me.fraTable.TabIndex = 0
        Me.fraTable.TabStop = False
        Me.fraTable.Tag = "37502"
        Me.fraTable.Text = "1、选择要回写的数据表37502"
        '
        'uo_Search
        '
        Me.uo_Search.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.uo_Search.BackColor = System.Drawing.SystemColors.Control
        Me.uo_Search.Cursor = System.Windows.Forms.Cursors.Default
        Me.uo_Search.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.uo_Search.Grid = Nothing
        Me.uo_Search.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.uo_Search.Location = New System.Drawing.Point(253, 53)
        Me.uo_Search.Margin = New System.Windows.Forms.Padding(0)
        Me.uo_Search.Name = "uo_Search"
        Me.uo_Search.Size = New System.Drawing.Size(318, 21)
        Me.uo_Search.TabIndex = 12
        '
        'txtDtName
        '
        Me.txtDtName.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtDtName.CustomButton.Image = Nothing
        Me.txtDtName.CustomButton.Location = New System.Drawing.Point(240, 1)
        Me.txtDtName.CustomButton.Name = ""
        Me.txtDtName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtDtName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtDtName.CustomButton.TabIndex = 1
        Me.txtDtName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtDtName.CustomButton.UseSelectable = True
        Me.txtDtName.CustomButton.Visible = False
        Me.txtDtName.Lines = New String(-1) {}
        Me.txtDtName.Location = New System.Drawing.Point(111, 22)
        Me.txtDtName.MaxLength = 100
        Me.txtDtName.Name = "txtDtName"
        Me.txtDtName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtDtName.ReadOnly = True
        Me.txtDtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtDtName.SelectedText = ""
        Me.txtDtName.SelectionLength = 0
        Me.txtDtName.SelectionStart = 0
        Me.txtDtName.ShortcutsEnabled = True
        Me.txtDtName.Size = New System.Drawing.Size(264, 25)
        Me.txtDtName.TabIndex = 1
        Me.txtDtName.UseSelectable = True
        Me.txtDtName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtDtName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd.AutoSort = True
        Me.grd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd.ChkMultiSelect = False
        Me.grd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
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
        Me.grd.Location = New System.Drawing.Point(253, 77)
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grd.RowHeadersWidth = 30
        Me.grd.RowTemplate.Height = 23
        Me.grd.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(318, 228)
        Me.grd.TabIndex = 9
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'tv
        '
        Me.tv.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tv.FullRowSelect = True
        Me.tv.HideSelection = False
        Me.tv.HotTracking = True
        Me.tv.ImageIndex = 0
        Me.tv.ImageList = Me.imgTv
        Me.tv.ItemHeight = 23
        Me.tv.LeafOnly = False
        Me.tv.Location = New System.Drawing.Point(6, 53)
        Me.tv.MultiSelect = False
        Me.tv.Name = "tv"
        Me.tv.SelectedImageIndex = 0
        Me.tv.ShowLines = False
        Me.tv.Size = New System.Drawing.Size(241, 252)
        Me.tv.TabIndex = 10
        '
        'imgTv
        '
        Me.imgTv.ImageStream = CType(resources.GetObject("imgTv.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTv.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTv.Images.SetKeyName(0, "folder")
        Me.imgTv.Images.SetKeyName(1, "tmp")
        '
        'lblNote
        '
        Me.lblNote.AutoSize = True
        Me.lblNote.BackColor = System.Drawing.Color.Transparent
        Me.lblNote.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNote.FontSize = MetroFramework.MetroLabelSize.Small
        Me.lblNote.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNote.Location = New System.Drawing.Point(393, 27)
        Me.lblNote.Name = "lblNote"
        Me.lblNote.Size = New System.Drawing.Size(184, 17)
        Me.lblNote.TabIndex = 11
        Me.lblNote.Tag = "37512"
        Me.lblNote.Text = "(Double click to select a table)"
        Me.lblNote.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(6, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = "37503"
        Me.Label2.Text = "选择的数据表:37503"
        '
        'imlTreeIcons
        '
        Me.imlTreeIcons.ImageStream = CType(resources.GetObject("imlTreeIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlTreeIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlTreeIcons.Images.SetKeyName(0, "folder")
        Me.imlTreeIcons.Images.SetKeyName(1, "tmp")
        '
        'optType
        '
        Me.optType.Location = New System.Drawing.Point(0, 0)
        Me.optType.Name = "optType"
        Me.optType.Size = New System.Drawing.Size(104, 24)
        Me.optType.TabIndex = 0
        Me.optType.UseSelectable = True
        '
        'frmDgn_Rule_TableOnTmp
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(592, 548)
        Me.Controls.Add(Me.fraCond)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.fraTable)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmDgn_Rule_TableOnTmp"
        Me.Resizable = False
        Me.Tag = "37501"
        Me.Text = "选择数据表37500"
        Me.fraCond.ResumeLayout(False)
        Me.fraTable.ResumeLayout(False)
        Me.fraTable.PerformLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents txtcondition As MetroFramework.Controls.MetroTextBox
    Private WithEvents cmdExpr As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents _optType_0 As MetroFramework.Controls.MetroRadioButton
    Private WithEvents _optType_1 As MetroFramework.Controls.MetroRadioButton
    Friend WithEvents uo_Search As Ocx11.SearchBoxControl
    Private WithEvents optType As MetroFramework.Controls.MetroRadioButton
    Private WithEvents imgTv As System.Windows.Forms.ImageList
#End Region
End Class
End Namespace
