Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_RuleProcedure_Fld
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Private WithEvents btnGetSqlObjectInfo As MetroFramework.Controls.MetroButton
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents cboTab As Ocx11.MyNoEditCbo
    Private WithEvents grdRecordset As Ocx11.MyGrid
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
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
        Me.btnGetSqlObjectInfo = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.fra_tab = New Ocx11.MyGroupBox(Me.components)
        Me.cboTab = New Ocx11.MyNoEditCbo()
        Me.grdRecordset = New Ocx11.MyGrid()
        Me.uo_Search = New Ocx11.SearchBoxControl()
        Me.chkFill = New MetroFramework.Controls.MetroCheckBox()
        Me.btnMatch = New MetroFramework.Controls.MetroDropDownButton()
        Me.MetroLabel1 = New MetroFramework.Controls.MetroLabel()
        Me.txtProcedureName = New MetroFramework.Controls.MetroTextBox()
        Me.MetroLabel2 = New MetroFramework.Controls.MetroLabel()
        Me.grdParam = New Ocx11.MyGrid()
        Me.pnlFill = New System.Windows.Forms.Panel()
        Me.tabs = New System.Windows.Forms.TabControl()
        Me.T0 = New System.Windows.Forms.TabPage()
        Me.chkDelRow = New MetroFramework.Controls.MetroCheckBox()
        Me.T1 = New System.Windows.Forms.TabPage()
        Me.chkUnFilterBeforeClear = New MetroFramework.Controls.MetroCheckBox()
        Me.chkFillAtTop = New MetroFramework.Controls.MetroCheckBox()
        Me.chkClearDataFld = New MetroFramework.Controls.MetroCheckBox()
        Me.chkFillIfNotMatch = New MetroFramework.Controls.MetroCheckBox()
        CType(Me.grdRecordset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdParam, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFill.SuspendLayout()
        Me.tabs.SuspendLayout()
        Me.T0.SuspendLayout()
        Me.T1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnGetSqlObjectInfo
        '
        Me.btnGetSqlObjectInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGetSqlObjectInfo.BackColor = System.Drawing.SystemColors.Control
        Me.btnGetSqlObjectInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnGetSqlObjectInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnGetSqlObjectInfo.Location = New System.Drawing.Point(733, 45)
        Me.btnGetSqlObjectInfo.Name = "btnGetSqlObjectInfo"
        Me.btnGetSqlObjectInfo.Size = New System.Drawing.Size(81, 25)
        Me.btnGetSqlObjectInfo.TabIndex = 3
        Me.btnGetSqlObjectInfo.Tag = "86917"
        Me.btnGetSqlObjectInfo.Text = "获取参数集"
        Me.btnGetSqlObjectInfo.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(733, 669)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Tag = "39954"
        Me.cmdCancel.Text = "取消 39954"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(646, 669)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(81, 25)
        Me.cmdOk.TabIndex = 6
        Me.cmdOk.Tag = "25005"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(5, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(174, 20)
        Me.Label2.TabIndex = 14
        Me.Label2.Tag = "39945"
        Me.Label2.Text = "Fill into following fields: "
        '
        'fra_tab
        '
        Me.fra_tab.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.fra_tab.Location = New System.Drawing.Point(0, 0)
        Me.fra_tab.Name = "fra_tab"
        Me.fra_tab.Size = New System.Drawing.Size(200, 100)
        Me.fra_tab.TabIndex = 0
        Me.fra_tab.TabStop = False
        '
        'cboTab
        '
        Me.cboTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTab.DisplayMember = "text"
        Me.cboTab.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboTab.ItemData = Nothing
        Me.cboTab.ItemHeight = 22
        Me.cboTab.Location = New System.Drawing.Point(380, 258)
        Me.cboTab.Name = "cboTab"
        Me.cboTab.Size = New System.Drawing.Size(347, 28)
        Me.cboTab.TabIndex = 1
        Me.cboTab.UseSelectable = True
        Me.cboTab.ValueMember = "item"
        '
        'grdRecordset
        '
        Me.grdRecordset.AllowUserToAddRows = False
        Me.grdRecordset.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdRecordset.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdRecordset.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdRecordset.AutoSort = False
        Me.grdRecordset.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdRecordset.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdRecordset.CanPaste2Popup = False
        Me.grdRecordset.ChkMultiSelect = False
        Me.grdRecordset.ClickCellToChecked = True
        Me.grdRecordset.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRecordset.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdRecordset.ColumnHeadersHeight = 30
        Me.grdRecordset.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdRecordset.CtrlShiftSelectMode = False
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRecordset.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdRecordset.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdRecordset.GridColor = System.Drawing.SystemColors.Control
        Me.grdRecordset.ImageValue = Nothing
        Me.grdRecordset.Location = New System.Drawing.Point(5, 31)
        Me.grdRecordset.MultiSelectChecked = False
        Me.grdRecordset.Name = "grdRecordset"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdRecordset.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdRecordset.RowHeadersWidth = 30
        Me.grdRecordset.RowTemplate.Height = 23
        Me.grdRecordset.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRecordset.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdRecordset.Size = New System.Drawing.Size(713, 178)
        Me.grdRecordset.TabIndex = 2
        Me.grdRecordset.Value = Nothing
        Me.grdRecordset.ValueIsIcon = False
        '
        'uo_Search
        '
        Me.uo_Search.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.uo_Search.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.uo_Search.CanCollopse = False
        Me.uo_Search.CanUpDownWhenNoResult = False
        Me.uo_Search.CircularSearch = True
        Me.uo_Search.Collopsed = False
        Me.uo_Search.Grid = Nothing
        Me.uo_Search.Location = New System.Drawing.Point(371, 8)
        Me.uo_Search.Margin = New System.Windows.Forms.Padding(0)
        Me.uo_Search.Name = "uo_Search"
        Me.uo_Search.SearchTxtContent = ""
        Me.uo_Search.SelectedIndex = 1
        Me.uo_Search.Size = New System.Drawing.Size(347, 22)
        Me.uo_Search.TabIndex = 16
        '
        'chkFill
        '
        Me.chkFill.Checked = True
        Me.chkFill.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFill.Location = New System.Drawing.Point(9, 252)
        Me.chkFill.Name = "chkFill"
        Me.chkFill.Size = New System.Drawing.Size(365, 47)
        Me.chkFill.TabIndex = 55
        Me.chkFill.Tag = "86918"
        Me.chkFill.Text = "该存储过程/函数会返回记录集，将结果填充到模板上此数据表："
        Me.chkFill.UseSelectable = True
        '
        'btnMatch
        '
        Me.btnMatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMatch.AutoSize = True
        Me.btnMatch.Location = New System.Drawing.Point(724, 184)
        Me.btnMatch.Name = "btnMatch"
        Me.btnMatch.Size = New System.Drawing.Size(75, 25)
        Me.btnMatch.TabIndex = 56
        Me.btnMatch.Tag = "R36156"
        Me.btnMatch.Text = "快速匹配"
        Me.btnMatch.UseSelectable = True
        '
        'MetroLabel1
        '
        Me.MetroLabel1.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel1.Location = New System.Drawing.Point(9, 46)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(165, 20)
        Me.MetroLabel1.TabIndex = 0
        Me.MetroLabel1.Tag = "86919"
        Me.MetroLabel1.Text = "存储过程/函数名称："
        '
        'txtProcedureName
        '
        Me.txtProcedureName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.txtProcedureName.CustomButton.Image = Nothing
        Me.txtProcedureName.CustomButton.Location = New System.Drawing.Point(523, 1)
        Me.txtProcedureName.CustomButton.Name = ""
        Me.txtProcedureName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtProcedureName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtProcedureName.CustomButton.TabIndex = 1
        Me.txtProcedureName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtProcedureName.CustomButton.UseSelectable = True
        Me.txtProcedureName.CustomButton.Visible = False
        Me.txtProcedureName.Lines = New String(-1) {}
        Me.txtProcedureName.Location = New System.Drawing.Point(180, 45)
        Me.txtProcedureName.MaxLength = 100
        Me.txtProcedureName.Name = "txtProcedureName"
        Me.txtProcedureName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtProcedureName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtProcedureName.SelectedText = ""
        Me.txtProcedureName.SelectionLength = 0
        Me.txtProcedureName.SelectionStart = 0
        Me.txtProcedureName.ShortcutsEnabled = True
        Me.txtProcedureName.Size = New System.Drawing.Size(547, 25)
        Me.txtProcedureName.TabIndex = 68
        Me.txtProcedureName.UseSelectable = True
        Me.txtProcedureName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtProcedureName.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtProcedureName.WordWrap = True
        '
        'MetroLabel2
        '
        Me.MetroLabel2.AutoSize = True
        Me.MetroLabel2.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel2.Cursor = System.Windows.Forms.Cursors.Default
        Me.MetroLabel2.FontSize = MetroFramework.MetroLabelSize.Small
        Me.MetroLabel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MetroLabel2.Location = New System.Drawing.Point(9, 82)
        Me.MetroLabel2.Name = "MetroLabel2"
        Me.MetroLabel2.Size = New System.Drawing.Size(337, 17)
        Me.MetroLabel2.TabIndex = 0
        Me.MetroLabel2.Tag = "86920"
        Me.MetroLabel2.Text = "指定如何用本报表上的数据对存储过程/函数的参数进行赋值："
        '
        'grdParam
        '
        Me.grdParam.AllowUserToAddRows = False
        Me.grdParam.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdParam.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdParam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdParam.AutoSort = False
        Me.grdParam.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdParam.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdParam.CanPaste2Popup = False
        Me.grdParam.ChkMultiSelect = False
        Me.grdParam.ClickCellToChecked = True
        Me.grdParam.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdParam.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdParam.ColumnHeadersHeight = 30
        Me.grdParam.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.grdParam.CtrlShiftSelectMode = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdParam.DefaultCellStyle = DataGridViewCellStyle7
        Me.grdParam.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdParam.GridColor = System.Drawing.SystemColors.Control
        Me.grdParam.ImageValue = Nothing
        Me.grdParam.Location = New System.Drawing.Point(9, 102)
        Me.grdParam.MultiSelectChecked = False
        Me.grdParam.Name = "grdParam"
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdParam.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdParam.RowHeadersWidth = 30
        Me.grdParam.RowTemplate.Height = 23
        Me.grdParam.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdParam.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdParam.Size = New System.Drawing.Size(718, 144)
        Me.grdParam.TabIndex = 69
        Me.grdParam.Value = Nothing
        Me.grdParam.ValueIsIcon = False
        '
        'pnlFill
        '
        Me.pnlFill.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFill.Controls.Add(Me.tabs)
        Me.pnlFill.Controls.Add(Me.Label2)
        Me.pnlFill.Controls.Add(Me.grdRecordset)
        Me.pnlFill.Controls.Add(Me.uo_Search)
        Me.pnlFill.Controls.Add(Me.btnMatch)
        Me.pnlFill.Location = New System.Drawing.Point(9, 305)
        Me.pnlFill.Name = "pnlFill"
        Me.pnlFill.Size = New System.Drawing.Size(806, 358)
        Me.pnlFill.TabIndex = 70
        '
        'tabs
        '
        Me.tabs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabs.Controls.Add(Me.T0)
        Me.tabs.Controls.Add(Me.T1)
        Me.tabs.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.tabs.Location = New System.Drawing.Point(5, 213)
        Me.tabs.Name = "tabs"
        Me.tabs.SelectedIndex = 0
        Me.tabs.Size = New System.Drawing.Size(713, 143)
        Me.tabs.TabIndex = 57
        '
        'T0
        '
        Me.T0.BackColor = System.Drawing.SystemColors.Window
        Me.T0.Controls.Add(Me.chkDelRow)
        Me.T0.Location = New System.Drawing.Point(4, 26)
        Me.T0.Name = "T0"
        Me.T0.Size = New System.Drawing.Size(705, 113)
        Me.T0.TabIndex = 0
        Me.T0.Tag = "R39950"
        Me.T0.Text = "填充后39950"
        '
        'chkDelRow
        '
        Me.chkDelRow.BackColor = System.Drawing.Color.Transparent
        Me.chkDelRow.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDelRow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDelRow.Location = New System.Drawing.Point(15, 13)
        Me.chkDelRow.Name = "chkDelRow"
        Me.chkDelRow.Size = New System.Drawing.Size(269, 18)
        Me.chkDelRow.TabIndex = 9
        Me.chkDelRow.Tag = "39956"
        Me.chkDelRow.Text = "自动删除多余的空行（列） 39956"
        Me.chkDelRow.UseSelectable = True
        '
        'T1
        '
        Me.T1.BackColor = System.Drawing.SystemColors.Window
        Me.T1.Controls.Add(Me.chkUnFilterBeforeClear)
        Me.T1.Controls.Add(Me.chkFillAtTop)
        Me.T1.Controls.Add(Me.chkClearDataFld)
        Me.T1.Controls.Add(Me.chkFillIfNotMatch)
        Me.T1.Location = New System.Drawing.Point(4, 26)
        Me.T1.Name = "T1"
        Me.T1.Size = New System.Drawing.Size(705, 113)
        Me.T1.TabIndex = 1
        Me.T1.Tag = "R39951"
        Me.T1.Text = "附加选型39951"
        '
        'chkUnFilterBeforeClear
        '
        Me.chkUnFilterBeforeClear.BackColor = System.Drawing.Color.Transparent
        Me.chkUnFilterBeforeClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkUnFilterBeforeClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkUnFilterBeforeClear.Location = New System.Drawing.Point(34, 61)
        Me.chkUnFilterBeforeClear.Name = "chkUnFilterBeforeClear"
        Me.chkUnFilterBeforeClear.Size = New System.Drawing.Size(569, 18)
        Me.chkUnFilterBeforeClear.TabIndex = 15
        Me.chkUnFilterBeforeClear.Tag = "59932"
        Me.chkUnFilterBeforeClear.Text = "清空前取消Excel筛选"
        Me.chkUnFilterBeforeClear.UseSelectable = True
        '
        'chkFillAtTop
        '
        Me.chkFillAtTop.BackColor = System.Drawing.Color.Transparent
        Me.chkFillAtTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFillAtTop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFillAtTop.Location = New System.Drawing.Point(15, 85)
        Me.chkFillAtTop.Name = "chkFillAtTop"
        Me.chkFillAtTop.Size = New System.Drawing.Size(653, 18)
        Me.chkFillAtTop.TabIndex = 13
        Me.chkFillAtTop.Tag = "39961"
        Me.chkFillAtTop.Text = "不管前面公式的执行结果，一律从第1行（列）开始填充 39961"
        Me.chkFillAtTop.UseSelectable = True
        '
        'chkClearDataFld
        '
        Me.chkClearDataFld.BackColor = System.Drawing.Color.Transparent
        Me.chkClearDataFld.Checked = True
        Me.chkClearDataFld.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkClearDataFld.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkClearDataFld.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkClearDataFld.Location = New System.Drawing.Point(15, 37)
        Me.chkClearDataFld.Name = "chkClearDataFld"
        Me.chkClearDataFld.Size = New System.Drawing.Size(569, 18)
        Me.chkClearDataFld.TabIndex = 12
        Me.chkClearDataFld.Tag = "39960"
        Me.chkClearDataFld.Text = "填充前清空目的字段数据区域 39960"
        Me.chkClearDataFld.UseSelectable = True
        '
        'chkFillIfNotMatch
        '
        Me.chkFillIfNotMatch.BackColor = System.Drawing.Color.Transparent
        Me.chkFillIfNotMatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFillIfNotMatch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkFillIfNotMatch.Location = New System.Drawing.Point(15, 13)
        Me.chkFillIfNotMatch.Name = "chkFillIfNotMatch"
        Me.chkFillIfNotMatch.Size = New System.Drawing.Size(569, 18)
        Me.chkFillIfNotMatch.TabIndex = 11
        Me.chkFillIfNotMatch.Tag = "39959"
        Me.chkFillIfNotMatch.Text = "没有匹配上的记录做追加填入 39959"
        Me.chkFillIfNotMatch.UseSelectable = True
        '
        'frmDgn_RuleProcedure_Fld
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(838, 717)
        Me.Controls.Add(Me.pnlFill)
        Me.Controls.Add(Me.grdParam)
        Me.Controls.Add(Me.txtProcedureName)
        Me.Controls.Add(Me.chkFill)
        Me.Controls.Add(Me.btnGetSqlObjectInfo)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cboTab)
        Me.Controls.Add(Me.MetroLabel2)
        Me.Controls.Add(Me.MetroLabel1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = True
        Me.MinimumSize = New System.Drawing.Size(838, 716)
        Me.Name = "frmDgn_RuleProcedure_Fld"
        Me.Tag = "R39943"
        Me.Text = "填充方式 39943"
        CType(Me.grdRecordset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdParam, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFill.ResumeLayout(False)
        Me.pnlFill.PerformLayout()
        Me.tabs.ResumeLayout(False)
        Me.T0.ResumeLayout(False)
        Me.T1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents uo_Search As Ocx11.SearchBoxControl
    Private WithEvents fra_tab As Ocx11.MyGroupBox
    Friend WithEvents chkFill As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents btnMatch As MetroFramework.Controls.MetroDropDownButton
    Private WithEvents MetroLabel1 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtProcedureName As MetroFramework.Controls.MetroTextBox
    Private WithEvents MetroLabel2 As MetroFramework.Controls.MetroLabel
    Private WithEvents grdParam As Ocx11.MyGrid
    Friend WithEvents pnlFill As System.Windows.Forms.Panel
    Private WithEvents tabs As System.Windows.Forms.TabControl
    Private WithEvents T0 As System.Windows.Forms.TabPage
    Private WithEvents chkDelRow As MetroFramework.Controls.MetroCheckBox
    Private WithEvents T1 As System.Windows.Forms.TabPage
    Private WithEvents chkFillAtTop As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkClearDataFld As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkFillIfNotMatch As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkUnFilterBeforeClear As MetroFramework.Controls.MetroCheckBox
End Class
End Namespace
