Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAdm_ImportRole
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
    Public WithEvents txtSelect As MetroFramework.Controls.MetroTextBox
    Public WithEvents grdNew As Ocx11.MyGrid
    Public WithEvents _sTab_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents grdOld As Ocx11.MyGrid
    Public WithEvents _sTab_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents sTab As System.Windows.Forms.TabControl
    Public WithEvents cmdBroswer As MetroFramework.Controls.MetroButton
    Public WithEvents cmdValid As MetroFramework.Controls.MetroButton
    Public WithEvents cmdDelete As MetroFramework.Controls.MetroButton
    Public WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Public WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Public WithEvents lblSelect As MetroFramework.Controls.MetroLabel
    Public WithEvents lblDesc As MetroFramework.Controls.MetroLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtSelect = New MetroFramework.Controls.MetroTextBox()
        Me.sTab = New System.Windows.Forms.TabControl()
        Me._sTab_TabPage0 = New System.Windows.Forms.TabPage()
        Me.cmdDown = New MetroFramework.Controls.MetroButton()
        Me.cmdUp = New MetroFramework.Controls.MetroButton()
        Me.grdNew = New Ocx11.MyGrid()
        Me._sTab_TabPage1 = New System.Windows.Forms.TabPage()
        Me.grdOld = New Ocx11.MyGrid()
        Me.cmdBroswer = New MetroFramework.Controls.MetroButton()
        Me.cmdValid = New MetroFramework.Controls.MetroButton()
        Me.cmdDelete = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.lblSelect = New MetroFramework.Controls.MetroLabel()
        Me.lblDesc = New MetroFramework.Controls.MetroLabel()
        Me.sTab.SuspendLayout()
        Me._sTab_TabPage0.SuspendLayout()
        CType(Me.grdNew, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._sTab_TabPage1.SuspendLayout()
        CType(Me.grdOld, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSelect
        '
        Me.txtSelect.BackColor = System.Drawing.SystemColors.Control
        '
        '
        '
        Me.txtSelect.CustomButton.Image = Nothing
        Me.txtSelect.CustomButton.Location = New System.Drawing.Point(469, 1)
        Me.txtSelect.CustomButton.Name = ""
        Me.txtSelect.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtSelect.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtSelect.CustomButton.TabIndex = 1
        Me.txtSelect.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtSelect.CustomButton.UseSelectable = True
        Me.txtSelect.CustomButton.Visible = False
        Me.txtSelect.Lines = New String(-1) {}
        Me.txtSelect.Location = New System.Drawing.Point(9, 65)
        Me.txtSelect.MaxLength = 32767
        Me.txtSelect.Name = "txtSelect"
        Me.txtSelect.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtSelect.ReadOnly = True
        Me.txtSelect.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtSelect.SelectedText = ""
        Me.txtSelect.SelectionLength = 0
        Me.txtSelect.SelectionStart = 0
        Me.txtSelect.ShortcutsEnabled = True
        Me.txtSelect.Size = New System.Drawing.Size(493, 25)
        Me.txtSelect.TabIndex = 7
        Me.txtSelect.UseSelectable = True
        Me.txtSelect.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtSelect.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'sTab
        '
        Me.sTab.Controls.Add(Me._sTab_TabPage0)
        Me.sTab.Controls.Add(Me._sTab_TabPage1)
        Me.sTab.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.sTab.ItemSize = New System.Drawing.Size(42, 18)
        Me.sTab.Location = New System.Drawing.Point(9, 146)
        Me.sTab.Name = "sTab"
        Me.sTab.SelectedIndex = 0
        Me.sTab.Size = New System.Drawing.Size(582, 312)
        Me.sTab.TabIndex = 8
        '
        '_sTab_TabPage0
        '
        Me._sTab_TabPage0.BackColor = System.Drawing.SystemColors.Window
        Me._sTab_TabPage0.Controls.Add(Me.cmdDown)
        Me._sTab_TabPage0.Controls.Add(Me.cmdUp)
        Me._sTab_TabPage0.Controls.Add(Me.grdNew)
        Me._sTab_TabPage0.Location = New System.Drawing.Point(4, 22)
        Me._sTab_TabPage0.Name = "_sTab_TabPage0"
        Me._sTab_TabPage0.Size = New System.Drawing.Size(574, 286)
        Me._sTab_TabPage0.TabIndex = 0
        Me._sTab_TabPage0.Tag = "R51605"
        Me._sTab_TabPage0.Text = "将要导入的角色"
        '
        'cmdDown
        '
        Me.cmdDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDown.Location = New System.Drawing.Point(496, 43)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(69, 25)
        Me.cmdDown.TabIndex = 14
        Me.cmdDown.Tag = "R24706"
        Me.cmdDown.Text = "下移"
        Me.cmdDown.UseSelectable = True
        '
        'cmdUp
        '
        Me.cmdUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUp.Location = New System.Drawing.Point(496, 12)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(69, 25)
        Me.cmdUp.TabIndex = 13
        Me.cmdUp.Tag = "R24705"
        Me.cmdUp.Text = "上移"
        Me.cmdUp.UseSelectable = True
        '
        'grdNew
        '
        Me.grdNew.AllowUserToAddRows = False
        Me.grdNew.AllowUserToDeleteRows = False
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdNew.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle20
        Me.grdNew.AutoSort = True
        Me.grdNew.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdNew.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdNew.ChkMultiSelect = False
        Me.grdNew.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdNew.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.grdNew.ColumnHeadersHeight = 30
        Me.grdNew.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdNew.DefaultCellStyle = DataGridViewCellStyle22
        Me.grdNew.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdNew.GridColor = System.Drawing.SystemColors.Control
        Me.grdNew.ImageValue = Nothing
        Me.grdNew.Location = New System.Drawing.Point(9, 12)
        Me.grdNew.MultiSelectChecked = False
        Me.grdNew.Name = "grdNew"
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle23.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdNew.RowHeadersDefaultCellStyle = DataGridViewCellStyle23
        Me.grdNew.RowHeadersVisible = False
        Me.grdNew.RowHeadersWidth = 30
        Me.grdNew.RowTemplate.Height = 23
        Me.grdNew.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdNew.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdNew.Size = New System.Drawing.Size(480, 259)
        Me.grdNew.TabIndex = 10
        Me.grdNew.Value = Nothing
        Me.grdNew.ValueIsIcon = False
        '
        '_sTab_TabPage1
        '
        Me._sTab_TabPage1.Controls.Add(Me.grdOld)
        Me._sTab_TabPage1.Location = New System.Drawing.Point(4, 22)
        Me._sTab_TabPage1.Name = "_sTab_TabPage1"
        Me._sTab_TabPage1.Size = New System.Drawing.Size(574, 286)
        Me._sTab_TabPage1.TabIndex = 1
        Me._sTab_TabPage1.Tag = "R51606"
        Me._sTab_TabPage1.Text = "已有的角色"
        '
        'grdOld
        '
        Me.grdOld.AllowUserToAddRows = False
        Me.grdOld.AllowUserToDeleteRows = False
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdOld.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle24
        Me.grdOld.AutoSort = True
        Me.grdOld.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdOld.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdOld.ChkMultiSelect = False
        Me.grdOld.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdOld.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdOld.ColumnHeadersHeight = 30
        Me.grdOld.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdOld.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdOld.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOld.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdOld.GridColor = System.Drawing.SystemColors.Control
        Me.grdOld.ImageValue = Nothing
        Me.grdOld.Location = New System.Drawing.Point(0, 0)
        Me.grdOld.MultiSelectChecked = False
        Me.grdOld.Name = "grdOld"
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdOld.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdOld.RowHeadersVisible = False
        Me.grdOld.RowHeadersWidth = 30
        Me.grdOld.RowTemplate.Height = 23
        Me.grdOld.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdOld.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdOld.Size = New System.Drawing.Size(574, 286)
        Me.grdOld.TabIndex = 9
        Me.grdOld.Value = Nothing
        Me.grdOld.ValueIsIcon = False
        '
        'cmdBroswer
        '
        Me.cmdBroswer.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBroswer.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBroswer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBroswer.Location = New System.Drawing.Point(509, 65)
        Me.cmdBroswer.Name = "cmdBroswer"
        Me.cmdBroswer.Size = New System.Drawing.Size(69, 25)
        Me.cmdBroswer.TabIndex = 4
        Me.cmdBroswer.Tag = "R51604"
        Me.cmdBroswer.Text = "Browse... 51604"
        Me.cmdBroswer.UseSelectable = True
        '
        'cmdValid
        '
        Me.cmdValid.BackColor = System.Drawing.SystemColors.Control
        Me.cmdValid.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdValid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdValid.Location = New System.Drawing.Point(9, 473)
        Me.cmdValid.Name = "cmdValid"
        Me.cmdValid.Size = New System.Drawing.Size(85, 25)
        Me.cmdValid.TabIndex = 3
        Me.cmdValid.Tag = "R51607"
        Me.cmdValid.Text = "检查数据 51607"
        Me.cmdValid.UseSelectable = True
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(101, 473)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(85, 25)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.Tag = "R51608"
        Me.cmdDelete.Text = "删除 51608"
        Me.cmdDelete.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(415, 473)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(85, 25)
        Me.cmdOk.TabIndex = 1
        Me.cmdOk.Tag = "R51609"
        Me.cmdOk.Text = "导入 51609"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(506, 473)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(85, 25)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Tag = "R51610"
        Me.cmdCancel.Text = "返回 51610"
        Me.cmdCancel.UseSelectable = True
        '
        'lblSelect
        '
        Me.lblSelect.AutoSize = True
        Me.lblSelect.BackColor = System.Drawing.Color.Transparent
        Me.lblSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelect.Location = New System.Drawing.Point(9, 42)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(154, 20)
        Me.lblSelect.TabIndex = 6
        Me.lblSelect.Tag = "R51602"
        Me.lblSelect.Text = "请选择导入文件: 51602"
        '
        'lblDesc
        '
        Me.lblDesc.BackColor = System.Drawing.Color.Transparent
        Me.lblDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDesc.FontSize = MetroFramework.MetroLabelSize.Small
        Me.lblDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDesc.Location = New System.Drawing.Point(9, 97)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(465, 33)
        Me.lblDesc.TabIndex = 5
        Me.lblDesc.Tag = "R51603"
        Me.lblDesc.Text = "51603 请事先把角色信息整理到一份Excel文件中。前三列的标题为：角色名称、角色说明、上" & _
            "级角色名称;请将上级角色排列在下级角色之前。"
        Me.lblDesc.WrapToLine = True
        '
        'frmAdm_ImportRole
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(599, 521)
        Me.Controls.Add(Me.txtSelect)
        Me.Controls.Add(Me.sTab)
        Me.Controls.Add(Me.cmdBroswer)
        Me.Controls.Add(Me.cmdValid)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblSelect)
        Me.Controls.Add(Me.lblDesc)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmAdm_ImportRole"
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.Tag = "R51600"
        Me.Text = "批量导入角色 51601"
        Me.sTab.ResumeLayout(False)
        Me._sTab_TabPage0.ResumeLayout(False)
        CType(Me.grdNew, System.ComponentModel.ISupportInitialize).EndInit()
        Me._sTab_TabPage1.ResumeLayout(False)
        CType(Me.grdOld, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdUp As MetroFramework.Controls.MetroButton
    Public WithEvents cmdDown As MetroFramework.Controls.MetroButton
#End Region
End Class
End Namespace
