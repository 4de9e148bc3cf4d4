Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_SetBanners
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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lblTip = New MetroFramework.Controls.MetroLabel
        Me.grdBanners = New Ocx11.MyGrid
        Me.btnOK = New MetroFramework.Controls.MetroButton
        Me.btnCancel = New MetroFramework.Controls.MetroButton
        CType(Me.grdBanners, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTip
        '
        Me.lblTip.AutoSize = True
        Me.lblTip.BackColor = System.Drawing.Color.Transparent
        Me.lblTip.Location = New System.Drawing.Point(11, 42)
        Me.lblTip.Name = "lblTip"
        Me.lblTip.Size = New System.Drawing.Size(149, 20)
        Me.lblTip.TabIndex = 0
        Me.lblTip.Tag = "R58523"
        Me.lblTip.Text = "请勾选要显示的栏目："
        '
        'grdBanners
        '
        Me.grdBanners.AllowUserToAddRows = False
        Me.grdBanners.AllowUserToDeleteRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdBanners.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.grdBanners.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdBanners.AutoSort = True
        Me.grdBanners.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdBanners.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdBanners.ChkMultiSelect = True
        Me.grdBanners.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdBanners.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdBanners.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdBanners.DefaultCellStyle = DataGridViewCellStyle10
        Me.grdBanners.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdBanners.GridColor = System.Drawing.SystemColors.Control
        Me.grdBanners.ImageValue = Nothing
        Me.grdBanners.Location = New System.Drawing.Point(11, 65)
        Me.grdBanners.MultiSelect = False
        Me.grdBanners.MultiSelectChecked = False
        Me.grdBanners.Name = "grdBanners"
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdBanners.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.grdBanners.RowHeadersWidth = 30
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        Me.grdBanners.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.grdBanners.RowTemplate.Height = 23
        Me.grdBanners.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdBanners.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdBanners.Size = New System.Drawing.Size(318, 327)
        Me.grdBanners.TabIndex = 1
        Me.grdBanners.Value = Nothing
        Me.grdBanners.ValueIsIcon = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Highlight = True
        Me.btnOK.Location = New System.Drawing.Point(11, 398)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Tag = "1"
        Me.btnOK.Text = "确定"
        Me.btnOK.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(92, 398)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'frmDgn_SetBanners
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(340, 447)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.grdBanners)
        Me.Controls.Add(Me.lblTip)
        Me.MaximizeBox = True
        Me.Name = "frmDgn_SetBanners"
        Me.Tag = "R58522"
        Me.Text = "栏目设置"
        CType(Me.grdBanners, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTip As MetroFramework.Controls.MetroLabel
    Friend WithEvents grdBanners As Ocx11.MyGrid
    Friend WithEvents btnOK As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
End Class
End Namespace
