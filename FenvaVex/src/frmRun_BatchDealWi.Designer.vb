Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRun_BatchDealWi
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            Static bDisposed As Boolean
            If Not bDisposed Then
                bDisposed = True
            End If
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Private WithEvents cmdPop As MetroFramework.Controls.MetroButton
    Private WithEvents cmdClear As MetroFramework.Controls.MetroButton
    Private WithEvents txtData As MetroFramework.Controls.MetroTextBox
    Private WithEvents _cboCol_0 As Ocx11.MyCbo
    Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents grd As Ocx11.MyGrid
    Private WithEvents cboCol As Ocx11.MyCbo
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRun_BatchDealWi))
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmdDate = New System.Windows.Forms.Button()
        Me.cmdPop = New MetroFramework.Controls.MetroButton()
        Me.cmdClear = New MetroFramework.Controls.MetroButton()
        Me.txtData = New MetroFramework.Controls.MetroTextBox()
        Me._cboCol_0 = New Ocx11.MyCbo()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.grd = New Ocx11.MyGrid()
        Me.cboCol = New Ocx11.MyCbo()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdDate
        '
        Me.cmdDate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDate.Image = CType(resources.GetObject("cmdDate.Image"), System.Drawing.Image)
        Me.cmdDate.Location = New System.Drawing.Point(43, 414)
        Me.cmdDate.Name = "cmdDate"
        Me.cmdDate.Size = New System.Drawing.Size(20, 19)
        Me.cmdDate.TabIndex = 4
        Me.cmdDate.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDate.UseVisualStyleBackColor = False
        Me.cmdDate.Visible = False
        '
        'cmdPop
        '
        Me.cmdPop.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPop.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPop.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPop.Location = New System.Drawing.Point(243, 414)
        Me.cmdPop.Name = "cmdPop"
        Me.cmdPop.Size = New System.Drawing.Size(19, 19)
        Me.cmdPop.TabIndex = 7
        Me.cmdPop.Text = "..."
        Me.cmdPop.UseSelectable = True
        Me.cmdPop.Visible = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(271, 414)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(19, 19)
        Me.cmdClear.TabIndex = 6
        Me.cmdClear.Text = "-"
        Me.cmdClear.UseSelectable = True
        Me.cmdClear.Visible = False
        '
        'txtData
        '
        '
        '
        '
        Me.txtData.CustomButton.Image = Nothing
        Me.txtData.CustomButton.Location = New System.Drawing.Point(49, 1)
        Me.txtData.CustomButton.Name = ""
        Me.txtData.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtData.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtData.CustomButton.TabIndex = 1
        Me.txtData.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtData.CustomButton.UseSelectable = True
        Me.txtData.CustomButton.Visible = False
        Me.txtData.Lines = New String(-1) {}
        Me.txtData.Location = New System.Drawing.Point(67, 414)
        Me.txtData.MaxLength = 32767
        Me.txtData.Name = "txtData"
        Me.txtData.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtData.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtData.SelectedText = ""
        Me.txtData.SelectionLength = 0
        Me.txtData.SelectionStart = 0
        Me.txtData.ShortcutsEnabled = True
        Me.txtData.Size = New System.Drawing.Size(73, 25)
        Me.txtData.TabIndex = 5
        Me.txtData.UseSelectable = True
        Me.txtData.Visible = False
        Me.txtData.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtData.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        '_cboCol_0
        '
        Me._cboCol_0.DisplayMember = "text"
        Me._cboCol_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me._cboCol_0.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me._cboCol_0.ItemData = Nothing
        Me._cboCol_0.Location = New System.Drawing.Point(155, 414)
        Me._cboCol_0.Name = "_cboCol_0"
        Me._cboCol_0.Size = New System.Drawing.Size(77, 28)
        Me._cboCol_0.TabIndex = 3
        Me._cboCol_0.ValueMember = "item"
        Me._cboCol_0.Visible = False
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(339, 410)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(81, 25)
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "确定"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(427, 410)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消"
        Me.cmdCancel.UseSelectable = True
        '
        'grd
        '
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle19
        Me.grd.AutoSort = True
        Me.grd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd.ChkMultiSelect = True
        Me.grd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.grd.ColumnHeadersHeight = 30
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle21
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(7, 42)
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.grd.RowHeadersWidth = 30
        Me.grd.RowTemplate.Height = 23
        Me.grd.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(509, 361)
        Me.grd.TabIndex = 0
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'cboCol
        '
        Me.cboCol.DisplayMember = "text"
        Me.cboCol.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCol.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboCol.ItemData = Nothing
        Me.cboCol.Location = New System.Drawing.Point(0, 0)
        Me.cboCol.Name = "cboCol"
        Me.cboCol.Size = New System.Drawing.Size(121, 28)
        Me.cboCol.TabIndex = 0
        Me.cboCol.ValueMember = "item"
        '
        'frmRun_BatchDealWi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(523, 460)
        Me.Controls.Add(Me.cmdDate)
        Me.Controls.Add(Me.cmdPop)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.txtData)
        Me.Controls.Add(Me._cboCol_0)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.grd)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmRun_BatchDealWi"
        Me.Resizable = False
        Me.Tag = "35300"
        Me.Text = "批量工作项目维护"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents cmdDate As System.Windows.Forms.Button
End Class
End Namespace
