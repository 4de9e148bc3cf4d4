Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_RuleUpd_Table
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
	Private WithEvents txtTb As MetroFramework.Controls.MetroTextBox
	Private WithEvents grdTb As Ocx11.MyGrid
	Private WithEvents tvTb As Ocx11.MyNewTree
	Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
	Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
	Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
	Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
	Private WithEvents imlTreeIcons As System.Windows.Forms.ImageList
	Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDgn_RuleUpd_Table))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtTb = New MetroFramework.Controls.MetroTextBox()
        Me.uo_Search = New Ocx11.SearchBoxControl()
        Me.grdTb = New Ocx11.MyGrid()
        Me.tvTb = New Ocx11.MyNewTree()
        Me.imgTv = New System.Windows.Forms.ImageList(Me.components)
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.imlTreeIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        CType(Me.grdTb, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTb
        '
        Me.txtTb.BackColor = System.Drawing.SystemColors.Window
        '
        '
        '
        Me.txtTb.CustomButton.Image = Nothing
        Me.txtTb.CustomButton.Location = New System.Drawing.Point(264, 1)
        Me.txtTb.CustomButton.Name = ""
        Me.txtTb.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTb.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTb.CustomButton.TabIndex = 1
        Me.txtTb.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTb.CustomButton.UseSelectable = True
        Me.txtTb.CustomButton.Visible = False
        Me.txtTb.Lines = New String(-1) {}
        Me.txtTb.Location = New System.Drawing.Point(115, 38)
        Me.txtTb.MaxLength = 32767
        Me.txtTb.Name = "txtTb"
        Me.txtTb.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTb.ReadOnly = True
        Me.txtTb.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTb.SelectedText = ""
        Me.txtTb.SelectionLength = 0
        Me.txtTb.SelectionStart = 0
        Me.txtTb.ShortcutsEnabled = True
        Me.txtTb.Size = New System.Drawing.Size(288, 25)
        Me.txtTb.TabIndex = 6
        Me.txtTb.UseSelectable = True
        Me.txtTb.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTb.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'uo_Search
        '
        Me.uo_Search.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.uo_Search.BackColor = System.Drawing.SystemColors.Control
        Me.uo_Search.Cursor = System.Windows.Forms.Cursors.Default
        Me.uo_Search.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.uo_Search.Grid = Nothing
        Me.uo_Search.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.uo_Search.Location = New System.Drawing.Point(0, 21)
        Me.uo_Search.Margin = New System.Windows.Forms.Padding(0)
        Me.uo_Search.Name = "uo_Search"
        Me.uo_Search.Size = New System.Drawing.Size(291, 21)
        Me.uo_Search.TabIndex = 9
        '
        'grdTb
        '
        Me.grdTb.AllowUserToAddRows = False
        Me.grdTb.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdTb.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdTb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdTb.AutoSort = True
        Me.grdTb.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdTb.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdTb.ChkMultiSelect = False
        Me.grdTb.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdTb.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdTb.ColumnHeadersHeight = 30
        Me.grdTb.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTb.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdTb.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdTb.GridColor = System.Drawing.SystemColors.Control
        Me.grdTb.ImageValue = Nothing
        Me.grdTb.Location = New System.Drawing.Point(0, 47)
        Me.grdTb.MultiSelect = False
        Me.grdTb.MultiSelectChecked = False
        Me.grdTb.Name = "grdTb"
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdTb.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdTb.RowHeadersWidth = 30
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        Me.grdTb.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grdTb.RowTemplate.Height = 23
        Me.grdTb.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTb.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTb.Size = New System.Drawing.Size(337, 395)
        Me.grdTb.TabIndex = 8
        Me.grdTb.Value = Nothing
        Me.grdTb.ValueIsIcon = False
        '
        'tvTb
        '
        Me.tvTb.BackColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(144, Byte), Integer))
        Me.tvTb.CreateNewTree = False
        Me.tvTb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvTb.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tvTb.HasBorder = True
        Me.tvTb.ImgTreeList = Nothing
        Me.tvTb.Location = New System.Drawing.Point(0, 20)
        Me.tvTb.Name = "tvTb"
        Me.tvTb.Scrollable = True
        Me.tvTb.SelectedNode = Nothing
        Me.tvTb.Size = New System.Drawing.Size(216, 422)
        Me.tvTb.TabIndex = 7
        '
        'imgTv
        '
        Me.imgTv.ImageStream = CType(resources.GetObject("imgTv.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTv.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTv.Images.SetKeyName(0, "folder")
        Me.imgTv.Images.SetKeyName(1, "tmp")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Tag = "29303"
        Me.Label3.Text = "可选数据表:29303"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Tag = "29302"
        Me.Label2.Text = "数据表分类:29302"
        '
        'imlTreeIcons
        '
        Me.imlTreeIcons.ImageStream = CType(resources.GetObject("imlTreeIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlTreeIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlTreeIcons.Images.SetKeyName(0, "folder")
        Me.imlTreeIcons.Images.SetKeyName(1, "tmp")
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(490, 38)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消2"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.Enabled = False
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(409, 38)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定1"
        Me.cmdOk.UseSelectable = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "29301"
        Me.Label1.Text = "选择的数据表:29301"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(8, 79)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tvTb)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.grdTb)
        Me.SplitContainer1.Panel2.Controls.Add(Me.uo_Search)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer1.Size = New System.Drawing.Size(557, 442)
        Me.SplitContainer1.SplitterDistance = 216
        Me.SplitContainer1.TabIndex = 10
        '
        'frmDgn_RuleUpd_Table
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(574, 543)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.txtTb)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = True
        Me.Name = "frmDgn_RuleUpd_Table"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "29300"
        Me.Text = "选择数据表29300"
        CType(Me.grdTb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uo_Search As Ocx11.SearchBoxControl
    Private WithEvents imgTv As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
#End Region
End Class
End Namespace
