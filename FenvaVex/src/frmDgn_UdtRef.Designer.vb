Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_UdtRef
    Inherits FenvaVex.BaseDialogForm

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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GridRef = New Ocx11.MyGrid()
        CType(Me.GridRef, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridRef
        '
        Me.GridRef.AllowUserToAddRows = False
        Me.GridRef.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.GridRef.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.GridRef.AutoSort = True
        Me.GridRef.BackgroundColor = System.Drawing.SystemColors.Window
        Me.GridRef.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GridRef.ChkMultiSelect = False
        Me.GridRef.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.GridRef.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.GridRef.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GridRef.DefaultCellStyle = DataGridViewCellStyle7
        Me.GridRef.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridRef.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.GridRef.GridColor = System.Drawing.SystemColors.Control
        Me.GridRef.ImageValue = Nothing
        Me.GridRef.Location = New System.Drawing.Point(0, 33)
        Me.GridRef.MultiSelectChecked = False
        Me.GridRef.Name = "GridRef"
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.GridRef.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.GridRef.RowHeadersWidth = 30
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        Me.GridRef.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.GridRef.RowTemplate.Height = 23
        Me.GridRef.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.GridRef.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GridRef.Size = New System.Drawing.Size(525, 343)
        Me.GridRef.TabIndex = 0
        Me.GridRef.Value = Nothing
        Me.GridRef.ValueIsIcon = False
        '
        'frmDgn_UdtRef
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(525, 396)
        Me.Controls.Add(Me.GridRef)
        Me.MaximizeBox = True
        Me.MinimumSize = New System.Drawing.Size(525, 396)
        Me.Name = "frmDgn_UdtRef"
        Me.Padding = New System.Windows.Forms.Padding(0, 33, 0, 20)
        Me.Tag = "R28300"
        Me.Text = "查看引用"
        CType(Me.GridRef, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridRef As Ocx11.MyGrid

End Class
End Namespace
