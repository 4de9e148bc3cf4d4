Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_QryFldHpl
    Inherits BaseDialogForm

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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.GroupBox1 = New Ocx11.MyGroupBox(Me.components)
        Me.cboLinkType = New Ocx11.MyNoEditCbo
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cboOpenType = New Ocx11.MyNoEditCbo
        Me.lblAction = New MetroFramework.Controls.MetroLabel
        Me.chkCheckAuth = New MetroFramework.Controls.MetroCheckBox
        Me.btnDelRow = New MetroFramework.Controls.MetroButton
        Me.btnNewRow = New MetroFramework.Controls.MetroButton
        Me.lblPara = New MetroFramework.Controls.MetroLabel
        Me.grdPara = New Ocx11.MyGrid
        Me.grdTmp = New Ocx11.MyGrid
        Me.btnSelectTmp = New MetroFramework.Controls.MetroButton
        Me.txtTmpName = New MetroFramework.Controls.MetroTextBox
        Me.Label2 = New MetroFramework.Controls.MetroLabel
        Me.Label1 = New MetroFramework.Controls.MetroLabel
        Me.btnOk = New MetroFramework.Controls.MetroButton
        Me.btnCancel = New MetroFramework.Controls.MetroButton
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.grdPara, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cboLinkType)
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Controls.Add(Me.btnSelectTmp)
        Me.GroupBox1.Controls.Add(Me.txtTmpName)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 42)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(666, 534)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "R25631"
        Me.GroupBox1.Text = "链接属性"
        '
        'cboLinkType
        '
        Me.cboLinkType.DisplayMember = "text"
        Me.cboLinkType.FormattingEnabled = True
        Me.cboLinkType.ItemData = Nothing
        Me.cboLinkType.ItemHeight = 22
        Me.cboLinkType.Location = New System.Drawing.Point(144, 27)
        Me.cboLinkType.Name = "cboLinkType"
        Me.cboLinkType.Size = New System.Drawing.Size(277, 28)
        Me.cboLinkType.TabIndex = 7
        Me.cboLinkType.UseSelectable = True
        Me.cboLinkType.ValueMember = "item"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(6, 92)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(654, 436)
        Me.TabControl1.TabIndex = 6
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Window
        Me.TabPage1.Controls.Add(Me.cboOpenType)
        Me.TabPage1.Controls.Add(Me.lblAction)
        Me.TabPage1.Controls.Add(Me.chkCheckAuth)
        Me.TabPage1.Controls.Add(Me.btnDelRow)
        Me.TabPage1.Controls.Add(Me.btnNewRow)
        Me.TabPage1.Controls.Add(Me.lblPara)
        Me.TabPage1.Controls.Add(Me.grdPara)
        Me.TabPage1.Controls.Add(Me.grdTmp)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(646, 403)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "R29417"
        Me.TabPage1.Text = "链接设置"
        '
        'cboOpenType
        '
        Me.cboOpenType.DisplayMember = "text"
        Me.cboOpenType.FormattingEnabled = True
        Me.cboOpenType.ItemData = Nothing
        Me.cboOpenType.ItemHeight = 22
        Me.cboOpenType.Location = New System.Drawing.Point(91, 359)
        Me.cboOpenType.Name = "cboOpenType"
        Me.cboOpenType.Size = New System.Drawing.Size(225, 28)
        Me.cboOpenType.TabIndex = 7
        Me.cboOpenType.UseSelectable = True
        Me.cboOpenType.ValueMember = "item"
        '
        'lblAction
        '
        Me.lblAction.AutoSize = True
        Me.lblAction.Location = New System.Drawing.Point(6, 363)
        Me.lblAction.Name = "lblAction"
        Me.lblAction.Size = New System.Drawing.Size(79, 20)
        Me.lblAction.TabIndex = 6
        Me.lblAction.Tag = "29418"
        Me.lblAction.Text = "链接行为："
        '
        'chkCheckAuth
        '
        Me.chkCheckAuth.AutoSize = True
        Me.chkCheckAuth.Location = New System.Drawing.Point(372, 365)
        Me.chkCheckAuth.Name = "chkCheckAuth"
        Me.chkCheckAuth.Size = New System.Drawing.Size(216, 17)
        Me.chkCheckAuth.TabIndex = 5
        Me.chkCheckAuth.Tag = "R29434"
        Me.chkCheckAuth.Text = "仅有权限的用户才可使用此链接行为"
        Me.chkCheckAuth.UseSelectable = True
        '
        'btnDelRow
        '
        Me.btnDelRow.Location = New System.Drawing.Point(594, 223)
        Me.btnDelRow.Name = "btnDelRow"
        Me.btnDelRow.Size = New System.Drawing.Size(38, 23)
        Me.btnDelRow.TabIndex = 4
        Me.btnDelRow.Tag = "R25636"
        Me.btnDelRow.Text = "删行"
        Me.btnDelRow.UseSelectable = True
        '
        'btnNewRow
        '
        Me.btnNewRow.Location = New System.Drawing.Point(594, 194)
        Me.btnNewRow.Name = "btnNewRow"
        Me.btnNewRow.Size = New System.Drawing.Size(38, 23)
        Me.btnNewRow.TabIndex = 3
        Me.btnNewRow.Tag = "R25635"
        Me.btnNewRow.Text = "加行"
        Me.btnNewRow.UseSelectable = True
        '
        'lblPara
        '
        Me.lblPara.AutoSize = True
        Me.lblPara.Location = New System.Drawing.Point(7, 171)
        Me.lblPara.Name = "lblPara"
        Me.lblPara.Size = New System.Drawing.Size(191, 20)
        Me.lblPara.TabIndex = 2
        Me.lblPara.Tag = "R25641"
        Me.lblPara.Text = "本查询和链接模板的对应关系"
        '
        'grdPara
        '
        Me.grdPara.AllowUserToAddRows = False
        Me.grdPara.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdPara.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdPara.AutoSort = True
        Me.grdPara.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdPara.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdPara.ChkMultiSelect = False
        Me.grdPara.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdPara.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdPara.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPara.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdPara.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdPara.GridColor = System.Drawing.SystemColors.Control
        Me.grdPara.ImageValue = Nothing
        Me.grdPara.Location = New System.Drawing.Point(6, 194)
        Me.grdPara.MultiSelectChecked = False
        Me.grdPara.Name = "grdPara"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdPara.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdPara.RowHeadersWidth = 30
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        Me.grdPara.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdPara.RowTemplate.Height = 23
        Me.grdPara.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdPara.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdPara.Size = New System.Drawing.Size(582, 151)
        Me.grdPara.TabIndex = 1
        Me.grdPara.Value = Nothing
        Me.grdPara.ValueIsIcon = False
        '
        'grdTmp
        '
        Me.grdTmp.AllowUserToAddRows = False
        Me.grdTmp.AllowUserToDeleteRows = False
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdTmp.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdTmp.AutoSort = True
        Me.grdTmp.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdTmp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdTmp.ChkMultiSelect = False
        Me.grdTmp.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdTmp.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdTmp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTmp.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdTmp.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdTmp.GridColor = System.Drawing.SystemColors.Control
        Me.grdTmp.ImageValue = Nothing
        Me.grdTmp.Location = New System.Drawing.Point(6, 6)
        Me.grdTmp.MultiSelectChecked = False
        Me.grdTmp.Name = "grdTmp"
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdTmp.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdTmp.RowHeadersWidth = 30
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        Me.grdTmp.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grdTmp.RowTemplate.Height = 23
        Me.grdTmp.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTmp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTmp.Size = New System.Drawing.Size(582, 152)
        Me.grdTmp.TabIndex = 0
        Me.grdTmp.Value = Nothing
        Me.grdTmp.ValueIsIcon = False
        '
        'btnSelectTmp
        '
        Me.btnSelectTmp.Location = New System.Drawing.Point(428, 61)
        Me.btnSelectTmp.Name = "btnSelectTmp"
        Me.btnSelectTmp.Size = New System.Drawing.Size(44, 25)
        Me.btnSelectTmp.TabIndex = 5
        Me.btnSelectTmp.Tag = "R25640"
        Me.btnSelectTmp.Text = "..."
        Me.btnSelectTmp.UseSelectable = True
        '
        'txtTmpName
        '
        '
        '
        '
        Me.txtTmpName.CustomButton.Image = Nothing
        Me.txtTmpName.CustomButton.Location = New System.Drawing.Point(227, 1)
        Me.txtTmpName.CustomButton.Name = ""
        Me.txtTmpName.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtTmpName.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtTmpName.CustomButton.TabIndex = 1
        Me.txtTmpName.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtTmpName.CustomButton.UseSelectable = True
        Me.txtTmpName.CustomButton.Visible = False
        Me.txtTmpName.Lines = New String(-1) {}
        Me.txtTmpName.Location = New System.Drawing.Point(144, 61)
        Me.txtTmpName.MaxLength = 32767
        Me.txtTmpName.Name = "txtTmpName"
        Me.txtTmpName.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTmpName.ReadOnly = True
        Me.txtTmpName.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtTmpName.SelectedText = ""
        Me.txtTmpName.SelectionLength = 0
        Me.txtTmpName.SelectionStart = 0
        Me.txtTmpName.ShortcutsEnabled = True
        Me.txtTmpName.Size = New System.Drawing.Size(278, 25)
        Me.txtTmpName.TabIndex = 3
        Me.txtTmpName.UseSelectable = True
        Me.txtTmpName.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtTmpName.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 20)
        Me.Label2.TabIndex = 1
        Me.Label2.Tag = "R25639"
        Me.Label2.Text = "模板名称: "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "R25632"
        Me.Label1.Text = "此字段上的超链接: "
        '
        'btnOk
        '
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(522, 582)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 1
        Me.btnOk.Tag = "R1"
        Me.btnOk.Text = "确定"
        Me.btnOk.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(603, 582)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Tag = "R2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'frmDgn_QryFldHpl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(690, 621)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = True
        Me.Name = "frmDgn_QryFldHpl"
        Me.Tag = "R25603"
        Me.Text = "字段链接设置"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.grdPara, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As Ocx11.MyGroupBox
    Friend WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Friend WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Friend WithEvents txtTmpName As MetroFramework.Controls.MetroTextBox
    Friend WithEvents btnSelectTmp As MetroFramework.Controls.MetroButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents grdTmp As Ocx11.MyGrid
    Friend WithEvents grdPara As Ocx11.MyGrid
    Friend WithEvents lblPara As MetroFramework.Controls.MetroLabel
    Friend WithEvents btnDelRow As MetroFramework.Controls.MetroButton
    Friend WithEvents btnNewRow As MetroFramework.Controls.MetroButton
    Friend WithEvents chkCheckAuth As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents lblAction As MetroFramework.Controls.MetroLabel
    Friend WithEvents cboOpenType As Ocx11.MyNoEditCbo
    Friend WithEvents cboLinkType As Ocx11.MyNoEditCbo
    Friend WithEvents btnOk As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
End Class
End Namespace
