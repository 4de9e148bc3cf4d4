Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdm_RoleClassOrder
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblSuper = New MetroFramework.Controls.MetroLabel()
        Me.cboSuper = New Ocx11.MyNoEditCbo()
        Me.lblOrder = New MetroFramework.Controls.MetroLabel()
        Me.grd = New Ocx11.MyGrid()
        Me.btnUp = New MetroFramework.Controls.MetroButton()
        Me.btnDown = New MetroFramework.Controls.MetroButton()
        Me.btnSave = New MetroFramework.Controls.MetroButton()
        Me.btnClose = New MetroFramework.Controls.MetroButton()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSuper
        '
        Me.lblSuper.AutoSize = True
        Me.lblSuper.BackColor = System.Drawing.Color.Transparent
        Me.lblSuper.Location = New System.Drawing.Point(12, 50)
        Me.lblSuper.Name = "lblSuper"
        Me.lblSuper.Size = New System.Drawing.Size(68, 20)
        Me.lblSuper.TabIndex = 0
        Me.lblSuper.Tag = "R52002"
        Me.lblSuper.Text = "上级分类:"
        '
        'cboSuper
        '
        Me.cboSuper.DisplayMember = "text"
        Me.cboSuper.Font = New System.Drawing.Font("Microsoft YaHei", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboSuper.FormattingEnabled = True
        Me.cboSuper.ItemData = Nothing
        Me.cboSuper.ItemHeight = 22
        Me.cboSuper.Location = New System.Drawing.Point(86, 46)
        Me.cboSuper.Name = "cboSuper"
        Me.cboSuper.Size = New System.Drawing.Size(310, 28)
        Me.cboSuper.TabIndex = 1
        Me.cboSuper.UseSelectable = True
        Me.cboSuper.ValueMember = "item"
        '
        'lblOrder
        '
        Me.lblOrder.AutoSize = True
        Me.lblOrder.BackColor = System.Drawing.Color.Transparent
        Me.lblOrder.Location = New System.Drawing.Point(12, 82)
        Me.lblOrder.Name = "lblOrder"
        Me.lblOrder.Size = New System.Drawing.Size(96, 20)
        Me.lblOrder.TabIndex = 2
        Me.lblOrder.Tag = "R52003"
        Me.lblOrder.Text = "子类显示顺序:"
        '
        'grd
        '
        Me.grd.AllowDrop = True
        Me.grd.AllowUserToAddRows = False
        Me.grd.AllowUserToDeleteRows = False
        DataGridViewCellStyle27.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle27
        Me.grd.AutoSort = True
        Me.grd.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grd.ChkMultiSelect = False
        Me.grd.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle28.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle28
        Me.grd.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle29.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle29.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle29.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle29.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle29.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle29
        Me.grd.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grd.GridColor = System.Drawing.SystemColors.Control
        Me.grd.ImageValue = Nothing
        Me.grd.Location = New System.Drawing.Point(14, 105)
        Me.grd.MultiSelectChecked = False
        Me.grd.Name = "grd"
        DataGridViewCellStyle30.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle30.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle30.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle30.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle30
        Me.grd.RowHeadersWidth = 30
        DataGridViewCellStyle31.BackColor = System.Drawing.SystemColors.Window
        Me.grd.RowsDefaultCellStyle = DataGridViewCellStyle31
        Me.grd.RowTemplate.Height = 23
        Me.grd.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grd.Size = New System.Drawing.Size(382, 333)
        Me.grd.TabIndex = 3
        Me.grd.Value = Nothing
        Me.grd.ValueIsIcon = False
        '
        'btnUp
        '
        Me.btnUp.Location = New System.Drawing.Point(402, 103)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(75, 25)
        Me.btnUp.TabIndex = 4
        Me.btnUp.Tag = "R52004"
        Me.btnUp.Text = "上移"
        Me.btnUp.UseSelectable = True
        '
        'btnDown
        '
        Me.btnDown.Location = New System.Drawing.Point(402, 134)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(75, 25)
        Me.btnDown.TabIndex = 4
        Me.btnDown.Tag = "R52005"
        Me.btnDown.Text = "下移"
        Me.btnDown.UseSelectable = True
        '
        'btnSave
        '
        Me.btnSave.Highlight = True
        Me.btnSave.Location = New System.Drawing.Point(402, 383)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Tag = "R52312"
        Me.btnSave.Text = "保存"
        Me.btnSave.UseSelectable = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(402, 414)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Tag = "R52007"
        Me.btnClose.Text = "关闭"
        Me.btnClose.UseSelectable = True
        '
        'frmAdm_RoleClassOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 458)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnDown)
        Me.Controls.Add(Me.btnUp)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.lblOrder)
        Me.Controls.Add(Me.cboSuper)
        Me.Controls.Add(Me.lblSuper)
        Me.Name = "frmAdm_RoleClassOrder"
        Me.Resizable = False
        Me.Tag = "R52013"
        Me.Text = "角色分类排序"
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSuper As MetroFramework.Controls.MetroLabel
    Friend WithEvents cboSuper As Ocx11.MyNoEditCbo
    Friend WithEvents lblOrder As MetroFramework.Controls.MetroLabel
    Friend WithEvents grd As Ocx11.MyGrid
    Friend WithEvents btnUp As MetroFramework.Controls.MetroButton
    Friend WithEvents btnDown As MetroFramework.Controls.MetroButton
    Friend WithEvents btnSave As MetroFramework.Controls.MetroButton
    Friend WithEvents btnClose As MetroFramework.Controls.MetroButton
End Class
End Namespace
