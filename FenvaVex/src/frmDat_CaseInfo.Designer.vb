Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDat_CaseInfo
    Inherits BaseDialogForm

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblTableName = New MetroFramework.Controls.MetroLabel()
        Me.lblData = New MetroFramework.Controls.MetroLabel()
        Me.tvw = New System.Windows.Forms.TreeView()
        Me.g = New Ocx11.MyGrid()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.btnSave = New MetroFramework.Controls.MetroButton()
        CType(Me.g, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblTableName
        '
        Me.lblTableName.AutoSize = True
        Me.lblTableName.BackColor = System.Drawing.Color.Transparent
        Me.lblTableName.Location = New System.Drawing.Point(5, 42)
        Me.lblTableName.Name = "lblTableName"
        Me.lblTableName.Size = New System.Drawing.Size(88, 20)
        Me.lblTableName.TabIndex = 0
        Me.lblTableName.Tag = "46101"
        Me.lblTableName.Text = "table name:"
        '
        'lblData
        '
        Me.lblData.AutoSize = True
        Me.lblData.BackColor = System.Drawing.Color.Transparent
        Me.lblData.Location = New System.Drawing.Point(150, 42)
        Me.lblData.Name = "lblData"
        Me.lblData.Size = New System.Drawing.Size(42, 20)
        Me.lblData.TabIndex = 0
        Me.lblData.Tag = "46102"
        Me.lblData.Text = "data:"
        '
        'tvw
        '
        Me.tvw.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tvw.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.tvw.HideSelection = False
        Me.tvw.Location = New System.Drawing.Point(5, 65)
        Me.tvw.Name = "tvw"
        Me.tvw.Size = New System.Drawing.Size(140, 466)
        Me.tvw.TabIndex = 2
        '
        'g
        '
        Me.g.AllowUserToAddRows = False
        Me.g.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.g.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.g.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.g.AutoSort = True
        Me.g.BackgroundColor = System.Drawing.SystemColors.Window
        Me.g.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.g.ChkMultiSelect = False
        Me.g.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.g.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.g.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.g.DefaultCellStyle = DataGridViewCellStyle3
        Me.g.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.g.GridColor = System.Drawing.SystemColors.Control
        Me.g.ImageValue = Nothing
        Me.g.Location = New System.Drawing.Point(150, 65)
        Me.g.MultiSelectChecked = False
        Me.g.Name = "g"
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.g.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.g.RowHeadersWidth = 30
        Me.g.RowTemplate.Height = 23
        Me.g.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.g.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.g.Size = New System.Drawing.Size(546, 466)
        Me.g.TabIndex = 3
        Me.g.Value = Nothing
        Me.g.ValueIsIcon = False
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Highlight = True
        Me.btnSave.Location = New System.Drawing.Point(621, 37)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 25)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Tag = "46103"
        Me.btnSave.Text = "save as txt"
        Me.btnSave.UseSelectable = True
        '
        'frmDat_CaseInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(700, 554)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.g)
        Me.Controls.Add(Me.tvw)
        Me.Controls.Add(Me.lblData)
        Me.Controls.Add(Me.lblTableName)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.MaximizeBox = True
        Me.MinimumSize = New System.Drawing.Size(700, 554)
        Me.Name = "frmDat_CaseInfo"
        Me.RightToLeftLayout = True
        Me.ShowInTaskbar = False
        Me.Tag = "46100"
        Me.Text = "CaseInformation"
        CType(Me.g, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTableName As MetroFramework.Controls.MetroLabel
    Friend WithEvents lblData As MetroFramework.Controls.MetroLabel
    Friend WithEvents tvw As System.Windows.Forms.TreeView
    Friend WithEvents g As Ocx11.MyGrid
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnSave As MetroFramework.Controls.MetroButton
End Class
End Namespace
