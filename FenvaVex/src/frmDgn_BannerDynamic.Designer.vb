Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_BannerDynamic
    Inherits FenvaVex.BaseDialogForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtName = New MetroFramework.Controls.MetroTextBox()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.tabProp = New System.Windows.Forms.TabControl()
        Me.tpTree = New System.Windows.Forms.TabPage()
        Me.rboCompact = New MetroFramework.Controls.MetroRadioButton()
        Me.rboFlat = New MetroFramework.Controls.MetroRadioButton()
        Me.txtStd = New MetroFramework.Controls.MetroTextBox()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.btnSelect = New MetroFramework.Controls.MetroButton()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.tpFilter = New System.Windows.Forms.TabPage()
        Me.txtMatch = New MetroFramework.Controls.MetroTextBox()
        Me.btnMatch = New MetroFramework.Controls.MetroButton()
        Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel()
        Me.grdFilters = New Ocx11.MyGrid()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.btnOk = New MetroFramework.Controls.MetroButton()
        Me.chkEnable = New MetroFramework.Controls.MetroCheckBox()
        Me.tabProp.SuspendLayout()
        Me.tpTree.SuspendLayout()
        Me.tpFilter.SuspendLayout()
        CType(Me.grdFilters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtName
        '
        '
        '
        '
        Me.txtName.CustomButton.Image = Nothing
        Me.txtName.CustomButton.Location = New System.Drawing.Point(470, 1)
        Me.txtName.CustomButton.Name = ""
        Me.txtName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtName.CustomButton.TabIndex = 1
        Me.txtName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtName.CustomButton.UseSelectable = True
        Me.txtName.CustomButton.Visible = False
        Me.txtName.Enabled = False
        Me.txtName.Lines = New String(-1) {}
        Me.txtName.Location = New System.Drawing.Point(132, 46)
        Me.txtName.MaxLength = 32767
        Me.txtName.Name = "txtName"
        Me.txtName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtName.ReadOnly = True
        Me.txtName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtName.SelectedText = ""
        Me.txtName.SelectionLength = 0
        Me.txtName.SelectionStart = 0
        Me.txtName.ShortcutsEnabled = True
        Me.txtName.Size = New System.Drawing.Size(494, 25)
        Me.txtName.TabIndex = 3
        Me.txtName.UseSelectable = True
        Me.txtName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtName.WordWrap = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Tag = "R45402"
        Me.Label1.Text = "栏目名称：R45402"
        '
        'tabProp
        '
        Me.tabProp.Controls.Add(Me.tpTree)
        Me.tabProp.Controls.Add(Me.tpFilter)
        Me.tabProp.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tabProp.Location = New System.Drawing.Point(13, 100)
        Me.tabProp.Name = "tabProp"
        Me.tabProp.SelectedIndex = 0
        Me.tabProp.Size = New System.Drawing.Size(617, 400)
        Me.tabProp.TabIndex = 10
        '
        'tpTree
        '
        Me.tpTree.BackColor = System.Drawing.SystemColors.Window
        Me.tpTree.Controls.Add(Me.rboCompact)
        Me.tpTree.Controls.Add(Me.rboFlat)
        Me.tpTree.Controls.Add(Me.txtStd)
        Me.tpTree.Controls.Add(Me.MetroLabel1)
        Me.tpTree.Controls.Add(Me.btnSelect)
        Me.tpTree.Controls.Add(Me.Label2)
        Me.tpTree.Location = New System.Drawing.Point(4, 26)
        Me.tpTree.Name = "tpTree"
        Me.tpTree.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTree.Size = New System.Drawing.Size(609, 370)
        Me.tpTree.TabIndex = 0
        Me.tpTree.Tag = "45439"
        Me.tpTree.Text = "动态生成"
        '
        'rboCompact
        '
        Me.rboCompact.AutoSize = True
        Me.rboCompact.Location = New System.Drawing.Point(33, 131)
        Me.rboCompact.Name = "rboCompact"
        Me.rboCompact.Size = New System.Drawing.Size(228, 17)
        Me.rboCompact.TabIndex = 9
        Me.rboCompact.Tag = "45444"
        Me.rboCompact.Text = "紧凑（只有一个栏目，所有选项下拉）"
        Me.rboCompact.UseSelectable = True
        '
        'rboFlat
        '
        Me.rboFlat.AutoSize = True
        Me.rboFlat.Checked = True
        Me.rboFlat.Location = New System.Drawing.Point(33, 108)
        Me.rboFlat.Name = "rboFlat"
        Me.rboFlat.Size = New System.Drawing.Size(264, 17)
        Me.rboFlat.TabIndex = 8
        Me.rboFlat.TabStop = True
        Me.rboFlat.Tag = "45443"
        Me.rboFlat.Text = "平铺（每个一级选项是一个栏目，子项下拉）"
        Me.rboFlat.UseSelectable = True
        '
        'txtStd
        '
        '
        '
        '
        Me.txtStd.CustomButton.Image = Nothing
        Me.txtStd.CustomButton.Location = New System.Drawing.Point(415, 1)
        Me.txtStd.CustomButton.Name = ""
        Me.txtStd.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtStd.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtStd.CustomButton.TabIndex = 1
        Me.txtStd.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtStd.CustomButton.UseSelectable = True
        Me.txtStd.CustomButton.Visible = False
        Me.txtStd.Lines = New String(-1) {}
        Me.txtStd.Location = New System.Drawing.Point(10, 39)
        Me.txtStd.MaxLength = 32767
        Me.txtStd.Name = "txtStd"
        Me.txtStd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtStd.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtStd.SelectedText = ""
        Me.txtStd.SelectionLength = 0
        Me.txtStd.SelectionStart = 0
        Me.txtStd.ShortcutsEnabled = True
        Me.txtStd.Size = New System.Drawing.Size(439, 25)
        Me.txtStd.TabIndex = 6
        Me.txtStd.UseSelectable = True
        Me.txtStd.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtStd.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtStd.WordWrap = True
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.Location = New System.Drawing.Point(10, 75)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(177, 20)
        Me.MetroLabel1.TabIndex = 7
        Me.MetroLabel1.Tag = "45442"
        Me.MetroLabel1.Text = "多个动态栏目的布局方式："
        '
        'btnSelect
        '
        Me.btnSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelect.BackColor = System.Drawing.SystemColors.Control
        Me.btnSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSelect.Location = New System.Drawing.Point(455, 39)
        Me.btnSelect.Name = "btnSelect"
        Me.btnSelect.Size = New System.Drawing.Size(65, 25)
        Me.btnSelect.TabIndex = 7
        Me.btnSelect.Tag = "24026"
        Me.btnSelect.Text = "..."
        Me.btnSelect.UseSelectable = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(219, 20)
        Me.Label2.TabIndex = 0
        Me.Label2.Tag = "45441"
        Me.Label2.Text = "用以下的数据规范内容生成栏目："
        '
        'tpFilter
        '
        Me.tpFilter.BackColor = System.Drawing.SystemColors.Window
        Me.tpFilter.Controls.Add(Me.txtMatch)
        Me.tpFilter.Controls.Add(Me.btnMatch)
        Me.tpFilter.Controls.Add(Me.MetroLabel2)
        Me.tpFilter.Controls.Add(Me.grdFilters)
        Me.tpFilter.Location = New System.Drawing.Point(4, 26)
        Me.tpFilter.Name = "tpFilter"
        Me.tpFilter.Padding = New System.Windows.Forms.Padding(3)
        Me.tpFilter.Size = New System.Drawing.Size(609, 370)
        Me.tpFilter.TabIndex = 1
        Me.tpFilter.Tag = "45440"
        Me.tpFilter.Text = "全局筛选"
        '
        'txtMatch
        '
        '
        '
        '
        Me.txtMatch.CustomButton.Image = Nothing
        Me.txtMatch.CustomButton.Location = New System.Drawing.Point(279, 1)
        Me.txtMatch.CustomButton.Name = ""
        Me.txtMatch.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtMatch.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtMatch.CustomButton.TabIndex = 1
        Me.txtMatch.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtMatch.CustomButton.UseSelectable = True
        Me.txtMatch.CustomButton.Visible = False
        Me.txtMatch.Lines = New String(-1) {}
        Me.txtMatch.Location = New System.Drawing.Point(6, 329)
        Me.txtMatch.MaxLength = 32767
        Me.txtMatch.Name = "txtMatch"
        Me.txtMatch.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtMatch.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtMatch.SelectedText = ""
        Me.txtMatch.SelectionLength = 0
        Me.txtMatch.SelectionStart = 0
        Me.txtMatch.ShortcutsEnabled = True
        Me.txtMatch.Size = New System.Drawing.Size(303, 25)
        Me.txtMatch.TabIndex = 11
        Me.txtMatch.UseSelectable = True
        Me.txtMatch.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtMatch.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtMatch.WordWrap = True
        '
        'btnMatch
        '
        Me.btnMatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMatch.BackColor = System.Drawing.SystemColors.Control
        Me.btnMatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnMatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnMatch.Location = New System.Drawing.Point(315, 329)
        Me.btnMatch.Name = "btnMatch"
        Me.btnMatch.Size = New System.Drawing.Size(156, 25)
        Me.btnMatch.TabIndex = 12
        Me.btnMatch.Tag = "45446"
        Me.btnMatch.Text = "自动匹配绑定字段"
        Me.btnMatch.UseSelectable = True
        '
        'MetroLabel2
        '
        Me.MetroLabel2.AutoSize = True
        Me.MetroLabel2.Location = New System.Drawing.Point(6, 9)
        Me.MetroLabel2.Name = "MetroLabel2"
        Me.MetroLabel2.Size = New System.Drawing.Size(303, 20)
        Me.MetroLabel2.TabIndex = 4
        Me.MetroLabel2.Tag = "45445"
        Me.MetroLabel2.Text = "选中栏目标的题自动成为以下模板的筛选条件："
        '
        'grdFilters
        '
        Me.grdFilters.AllowUserToAddRows = False
        Me.grdFilters.AllowUserToDeleteRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdFilters.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdFilters.AutoSort = True
        Me.grdFilters.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdFilters.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdFilters.CanPaste2Popup = False
        Me.grdFilters.ChkMultiSelect = False
        Me.grdFilters.ClickCellToChecked = True
        Me.grdFilters.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdFilters.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdFilters.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFilters.CtrlShiftSelectMode = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFilters.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdFilters.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdFilters.GridColor = System.Drawing.SystemColors.Control
        Me.grdFilters.ImageValue = Nothing
        Me.grdFilters.Location = New System.Drawing.Point(6, 32)
        Me.grdFilters.MultiSelectChecked = False
        Me.grdFilters.Name = "grdFilters"
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdFilters.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdFilters.RowHeadersWidth = 30
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        Me.grdFilters.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdFilters.RowTemplate.Height = 23
        Me.grdFilters.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFilters.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdFilters.Size = New System.Drawing.Size(597, 291)
        Me.grdFilters.TabIndex = 0
        Me.grdFilters.Value = Nothing
        Me.grdFilters.ValueIsIcon = False
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(551, 506)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = "取消R2"
        Me.btnCancel.UseSelectable = True
        '
        'btnOk
        '
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(470, 506)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 5
        Me.btnOk.Tag = "1"
        Me.btnOk.Text = "确定R1"
        Me.btnOk.UseSelectable = True
        '
        'chkEnable
        '
        Me.chkEnable.AutoSize = True
        Me.chkEnable.Checked = True
        Me.chkEnable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEnable.Location = New System.Drawing.Point(17, 77)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.Size = New System.Drawing.Size(96, 17)
        Me.chkEnable.TabIndex = 4
        Me.chkEnable.Tag = "45438"
        Me.chkEnable.Text = "启用动态属性"
        Me.chkEnable.UseSelectable = True
        '
        'frmDgn_BannerDynamic
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(650, 547)
        Me.Controls.Add(Me.chkEnable)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.tabProp)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmDgn_BannerDynamic"
        Me.Tag = "45437"
        Me.Text = "设置栏目的动态属性"
        Me.tabProp.ResumeLayout(False)
        Me.tpTree.ResumeLayout(False)
        Me.tpTree.PerformLayout()
        Me.tpFilter.ResumeLayout(False)
        Me.tpFilter.PerformLayout()
        CType(Me.grdFilters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents txtName As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Private WithEvents tabProp As System.Windows.Forms.TabControl
    Private WithEvents tpTree As System.Windows.Forms.TabPage
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents tpFilter As System.Windows.Forms.TabPage
    Private WithEvents grdFilters As Ocx11.MyGrid
    Private WithEvents txtStd As MetroFramework.Controls.MetroTextBox
    Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Private WithEvents btnSelect As MetroFramework.Controls.MetroButton
    Private WithEvents rboCompact As MetroFramework.Controls.MetroRadioButton
    Private WithEvents rboFlat As MetroFramework.Controls.MetroRadioButton
    Private WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtMatch As MetroFramework.Controls.MetroTextBox
    Private WithEvents btnMatch As MetroFramework.Controls.MetroButton
    Private WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Private WithEvents btnOk As MetroFramework.Controls.MetroButton
    Friend WithEvents chkEnable As MetroFramework.Controls.MetroCheckBox
End Class
End Namespace
