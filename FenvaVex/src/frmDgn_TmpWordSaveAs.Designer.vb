Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_TmpWordSaveAs
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Private WithEvents txtRepName As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtRepNo As MetroFramework.Controls.MetroTextBox
    Private WithEvents chkRule As MetroFramework.Controls.MetroCheckBox
    Private WithEvents Label2_0 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Private WithEvents picPage0 As System.Windows.Forms.Panel
    Private WithEvents cmdOK As MetroFramework.Controls.MetroButton
    Private WithEvents cmdNext As MetroFramework.Controls.MetroButton
    Private WithEvents cmdBack As MetroFramework.Controls.MetroButton
    Private WithEvents Line2 As MetroFramework.Controls.MetroLabel
    Private WithEvents Line1 As MetroFramework.Controls.MetroLabel
    Private WithEvents Picture1 As System.Windows.Forms.Panel
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.picPage0 = New System.Windows.Forms.Panel()
        Me.chkTable = New MetroFramework.Controls.MetroCheckBox()
        Me.btnSelectTmpClass = New MetroFramework.Controls.MetroButton()
        Me.Label6 = New MetroFramework.Controls.MetroLabel()
        Me.txtTmpClass = New MetroFramework.Controls.MetroTextBox()
        Me.txtRepName = New MetroFramework.Controls.MetroTextBox()
        Me.txtRepNo = New MetroFramework.Controls.MetroTextBox()
        Me.chkRule = New MetroFramework.Controls.MetroCheckBox()
        Me.Label2_0 = New MetroFramework.Controls.MetroLabel()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.Picture1 = New System.Windows.Forms.Panel()
        Me.cmdOK = New MetroFramework.Controls.MetroButton()
        Me.cmdNext = New MetroFramework.Controls.MetroButton()
        Me.cmdBack = New MetroFramework.Controls.MetroButton()
        Me.Line2 = New MetroFramework.Controls.MetroLabel()
        Me.Line1 = New MetroFramework.Controls.MetroLabel()
        Me.picPage1 = New System.Windows.Forms.Panel()
        Me.gridTab = New Ocx11.MyGrid()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.picPage2 = New System.Windows.Forms.Panel()
        Me.grdRules = New Ocx11.MyGrid()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.picPage0.SuspendLayout()
        Me.Picture1.SuspendLayout()
        Me.picPage1.SuspendLayout()
        CType(Me.gridTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picPage2.SuspendLayout()
        CType(Me.grdRules, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picPage0
        '
        Me.picPage0.BackColor = System.Drawing.Color.Transparent
        Me.picPage0.Controls.Add(Me.chkTable)
        Me.picPage0.Controls.Add(Me.btnSelectTmpClass)
        Me.picPage0.Controls.Add(Me.Label6)
        Me.picPage0.Controls.Add(Me.txtTmpClass)
        Me.picPage0.Controls.Add(Me.txtRepName)
        Me.picPage0.Controls.Add(Me.txtRepNo)
        Me.picPage0.Controls.Add(Me.chkRule)
        Me.picPage0.Controls.Add(Me.Label2_0)
        Me.picPage0.Controls.Add(Me.Label3)
        Me.picPage0.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPage0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPage0.Location = New System.Drawing.Point(6, 33)
        Me.picPage0.Name = "picPage0"
        Me.picPage0.Size = New System.Drawing.Size(542, 281)
        Me.picPage0.TabIndex = 4
        Me.picPage0.TabStop = True
        '
        'chkTable
        '
        Me.chkTable.BackColor = System.Drawing.Color.Transparent
        Me.chkTable.Checked = True
        Me.chkTable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTable.Enabled = False
        Me.chkTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTable.Location = New System.Drawing.Point(136, 153)
        Me.chkTable.Name = "chkTable"
        Me.chkTable.Size = New System.Drawing.Size(351, 19)
        Me.chkTable.TabIndex = 18
        Me.chkTable.Tag = "R27203"
        Me.chkTable.Text = "27203 另存旧模板上的数据表"
        Me.chkTable.UseSelectable = True
        '
        'btnSelectTmpClass
        '
        Me.btnSelectTmpClass.Location = New System.Drawing.Point(424, 110)
        Me.btnSelectTmpClass.Name = "btnSelectTmpClass"
        Me.btnSelectTmpClass.Size = New System.Drawing.Size(35, 25)
        Me.btnSelectTmpClass.TabIndex = 17
        Me.btnSelectTmpClass.Text = "..."
        Me.btnSelectTmpClass.UseSelectable = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(46, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 20)
        Me.Label6.TabIndex = 16
        Me.Label6.Tag = "R36703"
        Me.Label6.Text = "模板分类:"
        '
        'txtTmpClass
        '
        Me.txtTmpClass.BackColor = System.Drawing.Color.LightCyan
        '
        '
        '
        Me.txtTmpClass.CustomButton.Image = Nothing
        Me.txtTmpClass.CustomButton.Location = New System.Drawing.Point(257, 1)
        Me.txtTmpClass.CustomButton.Name = ""
        Me.txtTmpClass.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTmpClass.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTmpClass.CustomButton.TabIndex = 1
        Me.txtTmpClass.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTmpClass.CustomButton.UseSelectable = True
        Me.txtTmpClass.CustomButton.Visible = False
        Me.txtTmpClass.Lines = New String(-1) {}
        Me.txtTmpClass.Location = New System.Drawing.Point(136, 110)
        Me.txtTmpClass.MaxLength = 32767
        Me.txtTmpClass.Name = "txtTmpClass"
        Me.txtTmpClass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTmpClass.ReadOnly = True
        Me.txtTmpClass.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTmpClass.SelectedText = ""
        Me.txtTmpClass.SelectionLength = 0
        Me.txtTmpClass.SelectionStart = 0
        Me.txtTmpClass.ShortcutsEnabled = True
        Me.txtTmpClass.Size = New System.Drawing.Size(281, 25)
        Me.txtTmpClass.TabIndex = 15
        Me.txtTmpClass.UseSelectable = True
        Me.txtTmpClass.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTmpClass.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtTmpClass.WordWrap = True
        '
        'txtRepName
        '
        Me.txtRepName.BackColor = System.Drawing.Color.LightCyan
        '
        '
        '
        Me.txtRepName.CustomButton.Image = Nothing
        Me.txtRepName.CustomButton.Location = New System.Drawing.Point(257, 1)
        Me.txtRepName.CustomButton.Name = ""
        Me.txtRepName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtRepName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtRepName.CustomButton.TabIndex = 1
        Me.txtRepName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtRepName.CustomButton.UseSelectable = True
        Me.txtRepName.CustomButton.Visible = False
        Me.txtRepName.Lines = New String(-1) {}
        Me.txtRepName.Location = New System.Drawing.Point(136, 79)
        Me.txtRepName.MaxLength = 50
        Me.txtRepName.Name = "txtRepName"
        Me.txtRepName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRepName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRepName.SelectedText = ""
        Me.txtRepName.SelectionLength = 0
        Me.txtRepName.SelectionStart = 0
        Me.txtRepName.ShortcutsEnabled = True
        Me.txtRepName.Size = New System.Drawing.Size(281, 25)
        Me.txtRepName.TabIndex = 2
        Me.txtRepName.UseSelectable = True
        Me.txtRepName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtRepName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtRepName.WordWrap = True
        '
        'txtRepNo
        '
        Me.txtRepNo.BackColor = System.Drawing.Color.LightCyan
        '
        '
        '
        Me.txtRepNo.CustomButton.Image = Nothing
        Me.txtRepNo.CustomButton.Location = New System.Drawing.Point(257, 1)
        Me.txtRepNo.CustomButton.Name = ""
        Me.txtRepNo.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtRepNo.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtRepNo.CustomButton.TabIndex = 1
        Me.txtRepNo.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtRepNo.CustomButton.UseSelectable = True
        Me.txtRepNo.CustomButton.Visible = False
        Me.txtRepNo.Lines = New String(-1) {}
        Me.txtRepNo.Location = New System.Drawing.Point(136, 48)
        Me.txtRepNo.MaxLength = 50
        Me.txtRepNo.Name = "txtRepNo"
        Me.txtRepNo.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtRepNo.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtRepNo.SelectedText = ""
        Me.txtRepNo.SelectionLength = 0
        Me.txtRepNo.SelectionStart = 0
        Me.txtRepNo.ShortcutsEnabled = True
        Me.txtRepNo.Size = New System.Drawing.Size(281, 25)
        Me.txtRepNo.TabIndex = 1
        Me.txtRepNo.UseSelectable = True
        Me.txtRepNo.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtRepNo.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtRepNo.WordWrap = True
        '
        'chkRule
        '
        Me.chkRule.BackColor = System.Drawing.Color.Transparent
        Me.chkRule.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRule.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRule.Location = New System.Drawing.Point(136, 189)
        Me.chkRule.Name = "chkRule"
        Me.chkRule.Size = New System.Drawing.Size(351, 19)
        Me.chkRule.TabIndex = 13
        Me.chkRule.Tag = "R27204"
        Me.chkRule.Text = "27204 另存旧模板上的表间公式"
        Me.chkRule.UseSelectable = True
        '
        'Label2_0
        '
        Me.Label2_0.AutoSize = True
        Me.Label2_0.BackColor = System.Drawing.Color.Transparent
        Me.Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2_0.Location = New System.Drawing.Point(44, 81)
        Me.Label2_0.Name = "Label2_0"
        Me.Label2_0.Size = New System.Drawing.Size(145, 20)
        Me.Label2_0.TabIndex = 11
        Me.Label2_0.Tag = "R27202"
        Me.Label2_0.Text = "27202 Report Name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(44, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(125, 20)
        Me.Label3.TabIndex = 10
        Me.Label3.Tag = "R27201"
        Me.Label3.Text = "27201 Report No:"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.Color.Transparent
        Me.Picture1.Controls.Add(Me.cmdOK)
        Me.Picture1.Controls.Add(Me.cmdNext)
        Me.Picture1.Controls.Add(Me.cmdBack)
        Me.Picture1.Controls.Add(Me.Line2)
        Me.Picture1.Controls.Add(Me.Line1)
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Location = New System.Drawing.Point(6, 320)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Size = New System.Drawing.Size(542, 50)
        Me.Picture1.TabIndex = 5
        Me.Picture1.TabStop = True
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(460, 16)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(80, 25)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Tag = "R27208"
        Me.cmdOK.Text = "取消 27208"
        Me.cmdOK.UseSelectable = True
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNext.Location = New System.Drawing.Point(372, 16)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(80, 25)
        Me.cmdNext.TabIndex = 7
        Me.cmdNext.Tag = "R27207"
        Me.cmdNext.Text = "下一步 27207"
        Me.cmdNext.UseSelectable = True
        '
        'cmdBack
        '
        Me.cmdBack.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBack.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBack.Enabled = False
        Me.cmdBack.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBack.Location = New System.Drawing.Point(284, 16)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(80, 25)
        Me.cmdBack.TabIndex = 6
        Me.cmdBack.Tag = "R27206"
        Me.cmdBack.Text = "上一步 27206"
        Me.cmdBack.UseSelectable = True
        '
        'Line2
        '
        Me.Line2.BackColor = System.Drawing.SystemColors.Window
        Me.Line2.Location = New System.Drawing.Point(12, 5)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(565, 1)
        Me.Line2.TabIndex = 10
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.Line1.Location = New System.Drawing.Point(3, 0)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(536, 1)
        Me.Line1.TabIndex = 11
        '
        'picPage1
        '
        Me.picPage1.BackColor = System.Drawing.Color.Transparent
        Me.picPage1.Controls.Add(Me.gridTab)
        Me.picPage1.Controls.Add(Me.Label4)
        Me.picPage1.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPage1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPage1.Location = New System.Drawing.Point(6, 33)
        Me.picPage1.Name = "picPage1"
        Me.picPage1.Size = New System.Drawing.Size(542, 281)
        Me.picPage1.TabIndex = 25
        Me.picPage1.TabStop = True
        Me.picPage1.Visible = False
        '
        'gridTab
        '
        Me.gridTab.AllowUserToAddRows = False
        Me.gridTab.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.gridTab.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.gridTab.AutoSort = True
        Me.gridTab.BackgroundColor = System.Drawing.SystemColors.Window
        Me.gridTab.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.gridTab.ChkMultiSelect = False
        Me.gridTab.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.gridTab.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.gridTab.ColumnHeadersHeight = 30
        Me.gridTab.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridTab.DefaultCellStyle = DataGridViewCellStyle3
        Me.gridTab.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.gridTab.GridColor = System.Drawing.SystemColors.Control
        Me.gridTab.ImageValue = Nothing
        Me.gridTab.Location = New System.Drawing.Point(19, 39)
        Me.gridTab.MultiSelectChecked = False
        Me.gridTab.Name = "gridTab"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.gridTab.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.gridTab.RowHeadersWidth = 30
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        Me.gridTab.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.gridTab.RowTemplate.Height = 23
        Me.gridTab.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gridTab.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.gridTab.Size = New System.Drawing.Size(506, 220)
        Me.gridTab.TabIndex = 26
        Me.gridTab.Value = Nothing
        Me.gridTab.ValueIsIcon = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(19, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 20)
        Me.Label4.TabIndex = 21
        Me.Label4.Tag = "27231"
        Me.Label4.Text = "数据表"
        '
        'picPage2
        '
        Me.picPage2.BackColor = System.Drawing.Color.Transparent
        Me.picPage2.Controls.Add(Me.grdRules)
        Me.picPage2.Controls.Add(Me.Label1)
        Me.picPage2.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPage2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPage2.Location = New System.Drawing.Point(6, 33)
        Me.picPage2.Name = "picPage2"
        Me.picPage2.Size = New System.Drawing.Size(542, 281)
        Me.picPage2.TabIndex = 26
        Me.picPage2.TabStop = True
        '
        'grdRules
        '
        Me.grdRules.AllowUserToAddRows = False
        Me.grdRules.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdRules.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdRules.AutoSort = True
        Me.grdRules.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdRules.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdRules.ChkMultiSelect = True
        Me.grdRules.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRules.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdRules.ColumnHeadersHeight = 30
        Me.grdRules.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRules.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdRules.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdRules.GridColor = System.Drawing.SystemColors.Control
        Me.grdRules.ImageValue = Nothing
        Me.grdRules.Location = New System.Drawing.Point(19, 39)
        Me.grdRules.MultiSelectChecked = False
        Me.grdRules.Name = "grdRules"
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRules.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdRules.RowHeadersWidth = 30
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        Me.grdRules.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grdRules.RowTemplate.Height = 23
        Me.grdRules.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRules.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRules.Size = New System.Drawing.Size(506, 220)
        Me.grdRules.TabIndex = 25
        Me.grdRules.Value = Nothing
        Me.grdRules.ValueIsIcon = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(19, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(163, 20)
        Me.Label1.TabIndex = 22
        Me.Label1.Tag = "R27239"
        Me.Label1.Text = "选择要保存的表间公式："
        '
        'frmDgn_TmpWordSaveAs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(552, 373)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.picPage1)
        Me.Controls.Add(Me.picPage2)
        Me.Controls.Add(Me.picPage0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmDgn_TmpWordSaveAs"
        Me.Resizable = False
        Me.Tag = "R27200"
        Me.Text = "27200 Template Save As ..."
        Me.picPage0.ResumeLayout(False)
        Me.picPage0.PerformLayout()
        Me.Picture1.ResumeLayout(False)
        Me.picPage1.ResumeLayout(False)
        Me.picPage1.PerformLayout()
        CType(Me.gridTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picPage2.ResumeLayout(False)
        Me.picPage2.PerformLayout()
        CType(Me.grdRules, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents picPage1 As System.Windows.Forms.Panel
    Private WithEvents gridTab As Ocx11.MyGrid
    Private WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Private WithEvents picPage2 As System.Windows.Forms.Panel
    Private WithEvents grdRules As Ocx11.MyGrid
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents txtTmpClass As MetroFramework.Controls.MetroTextBox
    Friend WithEvents Label6 As MetroFramework.Controls.MetroLabel
    Friend WithEvents btnSelectTmpClass As MetroFramework.Controls.MetroButton
    Private WithEvents chkTable As MetroFramework.Controls.MetroCheckBox
End Class
End Namespace
