Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_EditWordTable
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
    Private WithEvents cmdAdd As MetroFramework.Controls.MetroButton
    Private WithEvents cmdDel As MetroFramework.Controls.MetroButton
    Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents grp As Ocx11.MyGroupBox
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton

    'Windows Form 设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows Form 设计器所必需的
    '可以使用 Windows Form 设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle29 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle30 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle31 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle32 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle33 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle34 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle35 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle36 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle37 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle38 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle39 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle40 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle1 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle4 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle5 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle6 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle7 = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDgn_EditWordTable))
        Me.grp = New Ocx11.MyGroupBox(Me.components)
        Me.grdOldFld = New Ocx11.MyGrid
        Me.grdOldTab = New Ocx11.MyGrid
        Me.grdNewFld = New Ocx11.MyGrid
        Me.grdNewTab = New Ocx11.MyGrid
        Me.cmdDelTab = New MetroFramework.Controls.MetroButton
        Me.cmdDel = New MetroFramework.Controls.MetroButton
        Me.Label3 = New MetroFramework.Controls.MetroLabel
        Me.cmdAddTab = New MetroFramework.Controls.MetroButton
        Me.cmdAdd = New MetroFramework.Controls.MetroButton
        Me.Label2 = New MetroFramework.Controls.MetroLabel
        Me.cmdCancel = New MetroFramework.Controls.MetroButton
        Me.cmdOk = New MetroFramework.Controls.MetroButton
        Me.grp.SuspendLayout()
        CType(Me.grdOldFld, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdOldTab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdNewFld, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdNewTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grp
        '
        Me.grp.BackColor = System.Drawing.Color.Transparent
        Me.grp.Controls.Add(Me.grdOldFld)
        Me.grp.Controls.Add(Me.grdOldTab)
        Me.grp.Controls.Add(Me.grdNewFld)
        Me.grp.Controls.Add(Me.grdNewTab)
        Me.grp.Controls.Add(Me.cmdDelTab)
        Me.grp.Controls.Add(Me.cmdDel)
        Me.grp.Controls.Add(Me.Label3)
        Me.grp.Controls.Add(Me.cmdAddTab)
        Me.grp.Controls.Add(Me.cmdAdd)
        Me.grp.Controls.Add(Me.Label2)
        Me.grp.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.grp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grp.Location = New System.Drawing.Point(9, 43)
        Me.grp.Name = "grp"
        Me.grp.Size = New System.Drawing.Size(633, 433)
        Me.grp.TabIndex = 5
        Me.grp.TabStop = False
        Me.grp.Tag = "R62901"
        Me.grp.Text = "全部数据表"
        '
        'grdOldFld
        '
        Me.grdOldFld.AllowUserToAddRows = False
        Me.grdOldFld.AllowUserToDeleteRows = False
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdOldFld.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle28
        Me.grdOldFld.AutoSort = True
        Me.grdOldFld.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdOldFld.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdOldFld.ChkMultiSelect = False
        Me.grdOldFld.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdOldFld.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle29
        Me.grdOldFld.ColumnHeadersHeight = 30
        Me.grdOldFld.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle30.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdOldFld.DefaultCellStyle = DataGridViewCellStyle30
        Me.grdOldFld.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdOldFld.GridColor = System.Drawing.SystemColors.Control
        Me.grdOldFld.ImageValue = Nothing
        Me.grdOldFld.Location = New System.Drawing.Point(362, 167)
        Me.grdOldFld.MultiSelectChecked = False
        Me.grdOldFld.Name = "grdOldFld"
        DataGridViewCellStyle31.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle31.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle31.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle31.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle31.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdOldFld.RowHeadersDefaultCellStyle = DataGridViewCellStyle31
        Me.grdOldFld.RowHeadersWidth = 30
        DataGridViewCellStyle32.BackColor = System.Drawing.SystemColors.Window
        Me.grdOldFld.RowsDefaultCellStyle = DataGridViewCellStyle32
        Me.grdOldFld.RowTemplate.Height = 23
        Me.grdOldFld.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdOldFld.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdOldFld.Size = New System.Drawing.Size(263, 257)
        Me.grdOldFld.TabIndex = 22
        Me.grdOldFld.Value = Nothing
        Me.grdOldFld.ValueIsIcon = False
        '
        'grdOldTab
        '
        Me.grdOldTab.AllowUserToAddRows = False
        Me.grdOldTab.AllowUserToDeleteRows = False
        DataGridViewCellStyle33.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdOldTab.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle33
        Me.grdOldTab.AutoSort = True
        Me.grdOldTab.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdOldTab.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdOldTab.ChkMultiSelect = False
        Me.grdOldTab.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdOldTab.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle34
        Me.grdOldTab.ColumnHeadersHeight = 30
        Me.grdOldTab.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle35.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle35.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle35.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle35.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle35.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle35.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdOldTab.DefaultCellStyle = DataGridViewCellStyle35
        Me.grdOldTab.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdOldTab.GridColor = System.Drawing.SystemColors.Control
        Me.grdOldTab.ImageValue = Nothing
        Me.grdOldTab.Location = New System.Drawing.Point(362, 49)
        Me.grdOldTab.MultiSelectChecked = False
        Me.grdOldTab.Name = "grdOldTab"
        DataGridViewCellStyle36.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle36.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle36.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle36.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle36.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdOldTab.RowHeadersDefaultCellStyle = DataGridViewCellStyle36
        Me.grdOldTab.RowHeadersWidth = 30
        DataGridViewCellStyle37.BackColor = System.Drawing.SystemColors.Window
        Me.grdOldTab.RowsDefaultCellStyle = DataGridViewCellStyle37
        Me.grdOldTab.RowTemplate.Height = 23
        Me.grdOldTab.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdOldTab.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdOldTab.Size = New System.Drawing.Size(263, 112)
        Me.grdOldTab.TabIndex = 21
        Me.grdOldTab.Value = Nothing
        Me.grdOldTab.ValueIsIcon = False
        '
        'grdNewFld
        '
        Me.grdNewFld.AllowUserToAddRows = False
        Me.grdNewFld.AllowUserToDeleteRows = False
        DataGridViewCellStyle38.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdNewFld.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle38
        Me.grdNewFld.AutoSort = True
        Me.grdNewFld.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdNewFld.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdNewFld.ChkMultiSelect = False
        Me.grdNewFld.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle39.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle39.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle39.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdNewFld.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle39
        Me.grdNewFld.ColumnHeadersHeight = 30
        Me.grdNewFld.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle40.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle40.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdNewFld.DefaultCellStyle = DataGridViewCellStyle40
        Me.grdNewFld.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdNewFld.GridColor = System.Drawing.SystemColors.Control
        Me.grdNewFld.ImageValue = Nothing
        Me.grdNewFld.Location = New System.Drawing.Point(8, 167)
        Me.grdNewFld.MultiSelectChecked = False
        Me.grdNewFld.Name = "grdNewFld"
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdNewFld.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdNewFld.RowHeadersWidth = 30
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        Me.grdNewFld.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdNewFld.RowTemplate.Height = 23
        Me.grdNewFld.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdNewFld.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdNewFld.Size = New System.Drawing.Size(263, 257)
        Me.grdNewFld.TabIndex = 20
        Me.grdNewFld.Value = Nothing
        Me.grdNewFld.ValueIsIcon = False
        '
        'grdNewTab
        '
        Me.grdNewTab.AllowUserToAddRows = False
        Me.grdNewTab.AllowUserToDeleteRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdNewTab.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.grdNewTab.AutoSort = True
        Me.grdNewTab.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdNewTab.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdNewTab.ChkMultiSelect = False
        Me.grdNewTab.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdNewTab.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdNewTab.ColumnHeadersHeight = 30
        Me.grdNewTab.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdNewTab.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdNewTab.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdNewTab.GridColor = System.Drawing.SystemColors.Control
        Me.grdNewTab.ImageValue = Nothing
        Me.grdNewTab.Location = New System.Drawing.Point(8, 49)
        Me.grdNewTab.MultiSelectChecked = False
        Me.grdNewTab.Name = "grdNewTab"
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdNewTab.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdNewTab.RowHeadersWidth = 30
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        Me.grdNewTab.RowsDefaultCellStyle = DataGridViewCellStyle7
        Me.grdNewTab.RowTemplate.Height = 23
        Me.grdNewTab.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdNewTab.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdNewTab.Size = New System.Drawing.Size(263, 112)
        Me.grdNewTab.TabIndex = 19
        Me.grdNewTab.Value = Nothing
        Me.grdNewTab.ValueIsIcon = False
        '
        'cmdDelTab
        '
        Me.cmdDelTab.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelTab.Location = New System.Drawing.Point(289, 109)
        Me.cmdDelTab.Name = "cmdDelTab"
        Me.cmdDelTab.Size = New System.Drawing.Size(57, 25)
        Me.cmdDelTab.TabIndex = 6
        Me.cmdDelTab.Text = "<"
        Me.cmdDelTab.UseSelectable = True
        '
        'cmdDel
        '
        Me.cmdDel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDel.Location = New System.Drawing.Point(289, 276)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(57, 25)
        Me.cmdDel.TabIndex = 6
        Me.cmdDel.Text = "<"
        Me.cmdDel.UseSelectable = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(360, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 20)
        Me.Label3.TabIndex = 11
        Me.Label3.Tag = "R62903"
        Me.Label3.Text = "已有数据表:"
        '
        'cmdAddTab
        '
        Me.cmdAddTab.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddTab.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddTab.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddTab.Location = New System.Drawing.Point(289, 78)
        Me.cmdAddTab.Name = "cmdAddTab"
        Me.cmdAddTab.Size = New System.Drawing.Size(57, 25)
        Me.cmdAddTab.TabIndex = 7
        Me.cmdAddTab.Text = ">"
        Me.cmdAddTab.UseSelectable = True
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(289, 245)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(57, 25)
        Me.cmdAdd.TabIndex = 7
        Me.cmdAdd.Text = ">"
        Me.cmdAdd.UseSelectable = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(6, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 20)
        Me.Label2.TabIndex = 8
        Me.Label2.Tag = "R62902"
        Me.Label2.Text = "新识别出的数据表:"
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(561, 482)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(474, 482)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(81, 25)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseSelectable = True
        '
        'frmDgn_EditWordTable
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(653, 527)
        Me.Controls.Add(Me.grp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(184, 250)
        Me.Name = "frmDgn_EditWordTable"
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.Tag = "R62900"
        Me.Text = "编辑数据表"
        Me.grp.ResumeLayout(False)
        Me.grp.PerformLayout()
        CType(Me.grdOldFld, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdOldTab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdNewFld, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdNewTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents cmdDelTab As MetroFramework.Controls.MetroButton
    Private WithEvents cmdAddTab As MetroFramework.Controls.MetroButton
    Private WithEvents grdOldFld As Ocx11.MyGrid
    Private WithEvents grdOldTab As Ocx11.MyGrid
    Private WithEvents grdNewFld As Ocx11.MyGrid
    Private WithEvents grdNewTab As Ocx11.MyGrid
End Class
End Namespace
