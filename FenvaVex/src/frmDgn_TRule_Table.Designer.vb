Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_TRule_Table
#Region "Windows 窗体设计器生成的代码 "
	Inherits BaseDialogForm
	
	'窗体重写 dispose 以清理组件列表。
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
	Private WithEvents grd As Ocx11.MyGrid
	Private WithEvents Frame2 As Ocx11.MyGroupBox
	Private WithEvents grdYtables As Ocx11.MyGrid
	Private WithEvents grdNtables As Ocx11.MyGrid
	Private WithEvents cmdDelAll As MetroFramework.Controls.MetroButton
	Private WithEvents cmdAddAll As MetroFramework.Controls.MetroButton
	Private WithEvents cmdAdd As MetroFramework.Controls.MetroButton
	Private WithEvents cmdDel As MetroFramework.Controls.MetroButton
	Private WithEvents tv As Ocx11.MyTree
	Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
	Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
	Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
	Private WithEvents Frame1 As Ocx11.MyGroupBox
	Private WithEvents cmdAddJoin As MetroFramework.Controls.MetroButton
	Private WithEvents cmdDelJoin As MetroFramework.Controls.MetroButton
	Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
	Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents imlTreeIcons As System.Windows.Forms.ImageList
    Friend WithEvents spt1 As System.Windows.Forms.SplitContainer
    Friend WithEvents spt2 As System.Windows.Forms.SplitContainer
    Friend WithEvents uo_Search As Ocx11.SearchBoxControl
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDgn_TRule_Table))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.imlTreeIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdAddJoin = New MetroFramework.Controls.MetroButton
        Me.cmdDelJoin = New MetroFramework.Controls.MetroButton
        Me.cmdCancel = New MetroFramework.Controls.MetroButton
        Me.cmdOk = New MetroFramework.Controls.MetroButton
        Me.Frame2 = New Ocx11.MyGroupBox(Me.components)
        Me.grd = New Ocx11.MyGrid
        Me.Frame1 = New Ocx11.MyGroupBox(Me.components)
        Me.spt1 = New System.Windows.Forms.SplitContainer
        Me.spt2 = New System.Windows.Forms.SplitContainer
        Me.Label3 = New MetroFramework.Controls.MetroLabel
        Me.tv = New Ocx11.MyTree
        Me.uo_Search = New Ocx11.SearchBoxControl
        Me.grdNtables = New Ocx11.MyGrid
        Me.Label1 = New MetroFramework.Controls.MetroLabel
        Me.cmdAdd = New MetroFramework.Controls.MetroButton
        Me.cmdDelAll = New MetroFramework.Controls.MetroButton
        Me.cmdAddAll = New MetroFramework.Controls.MetroButton
        Me.cmdDel = New MetroFramework.Controls.MetroButton
        Me.grdYtables = New Ocx11.MyGrid
        Me.Label2 = New MetroFramework.Controls.MetroLabel
        Me.Frame2.SuspendLayout()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame1.SuspendLayout()
        CType(Me.spt1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spt1.Panel1.SuspendLayout()
        Me.spt1.Panel2.SuspendLayout()
        Me.spt1.SuspendLayout()
        CType(Me.spt2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spt2.Panel1.SuspendLayout()
        Me.spt2.Panel2.SuspendLayout()
        Me.spt2.SuspendLayout()
        CType(Me.grdNtables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdYtables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imlTreeIcons
        '
        Me.imlTreeIcons.ImageStream = CType(resources.GetObject("imlTreeIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlTreeIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.imlTreeIcons.Images.SetKeyName(0, "folder")
        Me.imlTreeIcons.Images.SetKeyName(1, "tmp")
        '
        'cmdAddJoin
        '
        Me.cmdAddJoin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdAddJoin.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddJoin.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddJoin.Enabled = False
        Me.cmdAddJoin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddJoin.Location = New System.Drawing.Point(7, 573)
        Me.cmdAddJoin.Name = "cmdAddJoin"
        Me.cmdAddJoin.Size = New System.Drawing.Size(81, 25)
        Me.cmdAddJoin.TabIndex = 4
        Me.cmdAddJoin.Tag = "36807"
        Me.cmdAddJoin.Text = "Add Join"
        Me.cmdAddJoin.UseSelectable = True
        '
        'cmdDelJoin
        '
        Me.cmdDelJoin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdDelJoin.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelJoin.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelJoin.Enabled = False
        Me.cmdDelJoin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelJoin.Location = New System.Drawing.Point(95, 573)
        Me.cmdDelJoin.Name = "cmdDelJoin"
        Me.cmdDelJoin.Size = New System.Drawing.Size(81, 25)
        Me.cmdDelJoin.TabIndex = 3
        Me.cmdDelJoin.Tag = "36808"
        Me.cmdDelJoin.Text = "Delete Join"
        Me.cmdDelJoin.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(740, 572)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(653, 573)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(81, 25)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseSelectable = True
        '
        'Frame2
        '
        Me.Frame2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame2.BackColor = System.Drawing.Color.Transparent
        Me.Frame2.Controls.Add(Me.grd)
        Me.Frame2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(7, 413)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Size = New System.Drawing.Size(814, 153)
        Me.Frame2.TabIndex = 10
        Me.Frame2.TabStop = False
        Me.Frame2.Tag = "36804"
        Me.Frame2.Text = "表间关联36804"
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.AutoSort = True
        Me.grd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd.ChkMultiSelect = False
        Me.grd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grd.ColumnHeadersHeight = 30
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle2
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(10, 25)
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grd.RowHeadersVisible = False
        Me.grd.RowHeadersWidth = 30
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.grd.RowTemplate.Height = 23
        Me.grd.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(796, 120)
        Me.grd.TabIndex = 14
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'Frame1
        '
        Me.Frame1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Frame1.BackColor = System.Drawing.Color.Transparent
        Me.Frame1.Controls.Add(Me.spt1)
        Me.Frame1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(7, 33)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Size = New System.Drawing.Size(814, 375)
        Me.Frame1.TabIndex = 5
        Me.Frame1.TabStop = False
        Me.Frame1.Tag = "36802"
        Me.Frame1.Text = "全部数据表36802"
        '
        'spt1
        '
        Me.spt1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spt1.Location = New System.Drawing.Point(10, 25)
        Me.spt1.Name = "spt1"
        '
        'spt1.Panel1
        '
        Me.spt1.Panel1.Controls.Add(Me.spt2)
        '
        'spt1.Panel2
        '
        Me.spt1.Panel2.Controls.Add(Me.grdYtables)
        Me.spt1.Panel2.Controls.Add(Me.Label2)
        Me.spt1.Panel2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.spt1.Size = New System.Drawing.Size(796, 344)
        Me.spt1.SplitterDistance = 559
        Me.spt1.TabIndex = 18
        '
        'spt2
        '
        Me.spt2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spt2.Location = New System.Drawing.Point(0, 0)
        Me.spt2.Name = "spt2"
        '
        'spt2.Panel1
        '
        Me.spt2.Panel1.Controls.Add(Me.Label3)
        Me.spt2.Panel1.Controls.Add(Me.tv)
        '
        'spt2.Panel2
        '
        Me.spt2.Panel2.Controls.Add(Me.uo_Search)
        Me.spt2.Panel2.Controls.Add(Me.grdNtables)
        Me.spt2.Panel2.Controls.Add(Me.Label1)
        Me.spt2.Panel2.Controls.Add(Me.cmdAdd)
        Me.spt2.Panel2.Controls.Add(Me.cmdDelAll)
        Me.spt2.Panel2.Controls.Add(Me.cmdAddAll)
        Me.spt2.Panel2.Controls.Add(Me.cmdDel)
        Me.spt2.Panel2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.spt2.Size = New System.Drawing.Size(559, 344)
        Me.spt2.SplitterDistance = 208
        Me.spt2.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(0, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 20)
        Me.Label3.TabIndex = 11
        Me.Label3.Tag = "36805"
        Me.Label3.Text = "数据表分类:36805"
        '
        'tv
        '
        Me.tv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tv.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tv.FullRowSelect = True
        Me.tv.HideSelection = False
        Me.tv.HotTracking = True
        Me.tv.ImageIndex = 0
        Me.tv.ImageList = Me.imlTreeIcons
        Me.tv.ItemHeight = 23
        Me.tv.LeafOnly = False
        Me.tv.Location = New System.Drawing.Point(0, 32)
        Me.tv.MultiSelect = False
        Me.tv.Name = "tv"
        Me.tv.SelectedImageIndex = 0
        Me.tv.ShowLines = False
        Me.tv.Size = New System.Drawing.Size(207, 309)
        Me.tv.TabIndex = 15
        '
        'uo_Search
        '
        Me.uo_Search.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.uo_Search.BackColor = System.Drawing.Color.Transparent
        Me.uo_Search.Cursor = System.Windows.Forms.Cursors.Default
        Me.uo_Search.Font = New System.Drawing.Font("SimSun", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.uo_Search.Grid = Nothing
        Me.uo_Search.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.uo_Search.Location = New System.Drawing.Point(92, 8)
        Me.uo_Search.Margin = New System.Windows.Forms.Padding(0)
        Me.uo_Search.Name = "uo_Search"
        Me.uo_Search.Size = New System.Drawing.Size(190, 21)
        Me.uo_Search.TabIndex = 19
        '
        'grdNtables
        '
        Me.grdNtables.AllowUserToAddRows = False
        Me.grdNtables.AllowUserToDeleteRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdNtables.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.grdNtables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdNtables.AutoSort = True
        Me.grdNtables.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdNtables.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdNtables.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.grdNtables.ChkMultiSelect = False
        Me.grdNtables.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdNtables.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdNtables.ColumnHeadersHeight = 15
        Me.grdNtables.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdNtables.DefaultCellStyle = DataGridViewCellStyle11
        Me.grdNtables.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdNtables.GridColor = System.Drawing.SystemColors.Control
        Me.grdNtables.ImageValue = Nothing
        Me.grdNtables.Location = New System.Drawing.Point(0, 32)
        Me.grdNtables.MultiSelectChecked = False
        Me.grdNtables.Name = "grdNtables"
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdNtables.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.grdNtables.RowHeadersWidth = 30
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        Me.grdNtables.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdNtables.RowTemplate.Height = 23
        Me.grdNtables.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdNtables.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdNtables.Size = New System.Drawing.Size(284, 309)
        Me.grdNtables.TabIndex = 16
        Me.grdNtables.Value = Nothing
        Me.grdNtables.ValueIsIcon = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(0, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(122, 20)
        Me.Label1.TabIndex = 9
        Me.Label1.Tag = "36806"
        Me.Label1.Text = "可选数据表:36806"
        '
        'cmdAdd
        '
        Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(290, 106)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(57, 25)
        Me.cmdAdd.TabIndex = 7
        Me.cmdAdd.Text = ">"
        Me.cmdAdd.UseSelectable = True
        '
        'cmdDelAll
        '
        Me.cmdDelAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelAll.Location = New System.Drawing.Point(290, 168)
        Me.cmdDelAll.Name = "cmdDelAll"
        Me.cmdDelAll.Size = New System.Drawing.Size(57, 25)
        Me.cmdDelAll.TabIndex = 13
        Me.cmdDelAll.Text = "<<"
        Me.cmdDelAll.UseSelectable = True
        '
        'cmdAddAll
        '
        Me.cmdAddAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddAll.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddAll.Location = New System.Drawing.Point(290, 73)
        Me.cmdAddAll.Name = "cmdAddAll"
        Me.cmdAddAll.Size = New System.Drawing.Size(57, 25)
        Me.cmdAddAll.TabIndex = 12
        Me.cmdAddAll.Text = ">>"
        Me.cmdAddAll.UseSelectable = True
        '
        'cmdDel
        '
        Me.cmdDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDel.Location = New System.Drawing.Point(290, 137)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(57, 25)
        Me.cmdDel.TabIndex = 6
        Me.cmdDel.Text = "<"
        Me.cmdDel.UseSelectable = True
        '
        'grdYtables
        '
        Me.grdYtables.AllowUserToAddRows = False
        Me.grdYtables.AllowUserToDeleteRows = False
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdYtables.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        Me.grdYtables.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdYtables.AutoSort = True
        Me.grdYtables.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdYtables.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdYtables.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.grdYtables.ChkMultiSelect = False
        Me.grdYtables.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdYtables.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdYtables.ColumnHeadersHeight = 15
        Me.grdYtables.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdYtables.DefaultCellStyle = DataGridViewCellStyle13
        Me.grdYtables.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdYtables.GridColor = System.Drawing.SystemColors.Control
        Me.grdYtables.ImageValue = Nothing
        Me.grdYtables.Location = New System.Drawing.Point(0, 32)
        Me.grdYtables.MultiSelectChecked = False
        Me.grdYtables.Name = "grdYtables"
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdYtables.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grdYtables.RowHeadersWidth = 30
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        Me.grdYtables.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.grdYtables.RowTemplate.Height = 23
        Me.grdYtables.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdYtables.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdYtables.Size = New System.Drawing.Size(232, 309)
        Me.grdYtables.TabIndex = 17
        Me.grdYtables.Value = Nothing
        Me.grdYtables.ValueIsIcon = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(0, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(122, 20)
        Me.Label2.TabIndex = 8
        Me.Label2.Tag = "36803"
        Me.Label2.Text = "已选数据表:36803"
        '
        'frmDgn_TRule_Table
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(829, 618)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.cmdAddJoin)
        Me.Controls.Add(Me.cmdDelJoin)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(184, 250)
        Me.MaximizeBox = True
        Me.MinimumSize = New System.Drawing.Size(829, 588)
        Me.Name = "frmDgn_TRule_Table"
        Me.Padding = New System.Windows.Forms.Padding(20, 30, 5, 20)
        Me.ShowInTaskbar = False
        Me.Tag = "R36800"
        Me.Text = "Select Data Table"
        Me.Frame2.ResumeLayout(False)
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame1.ResumeLayout(False)
        Me.spt1.Panel1.ResumeLayout(False)
        Me.spt1.Panel2.ResumeLayout(False)
        Me.spt1.Panel2.PerformLayout()
        CType(Me.spt1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spt1.ResumeLayout(False)
        Me.spt2.Panel1.ResumeLayout(False)
        Me.spt2.Panel1.PerformLayout()
        Me.spt2.Panel2.ResumeLayout(False)
        Me.spt2.Panel2.PerformLayout()
        CType(Me.spt2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spt2.ResumeLayout(False)
        CType(Me.grdNtables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdYtables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
End Namespace
