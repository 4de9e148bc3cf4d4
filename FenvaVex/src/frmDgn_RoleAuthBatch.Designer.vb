Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_RoleAuthBatch
    Inherits FenvaVex.BaseDialogForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnOk = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.grdAuth = New Ocx11.MyGrid()
        Me.grdObj = New Ocx11.MyGrid()
        Me.btnAddTmp = New MetroFramework.Controls.MetroButton()
        CType(Me.grdAuth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdObj, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(584, 451)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Tag = "R1"
        Me.btnOk.Text = "确定"
        Me.btnOk.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(584, 480)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Tag = "R2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'grdAuth
        '
        Me.grdAuth.AllowUserToAddRows = False
        Me.grdAuth.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdAuth.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdAuth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdAuth.AutoSort = True
        Me.grdAuth.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdAuth.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdAuth.ChkMultiSelect = False
        Me.grdAuth.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdAuth.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdAuth.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAuth.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdAuth.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdAuth.GridColor = System.Drawing.SystemColors.Control
        Me.grdAuth.ImageValue = Nothing
        Me.grdAuth.Location = New System.Drawing.Point(12, 310)
        Me.grdAuth.MultiSelect = False
        Me.grdAuth.MultiSelectChecked = False
        Me.grdAuth.Name = "grdAuth"
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdAuth.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdAuth.RowHeadersWidth = 30
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Window
        Me.grdAuth.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.grdAuth.RowTemplate.Height = 23
        Me.grdAuth.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdAuth.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdAuth.Size = New System.Drawing.Size(566, 193)
        Me.grdAuth.TabIndex = 2
        Me.grdAuth.Value = Nothing
        Me.grdAuth.ValueIsIcon = False
        '
        'grdObj
        '
        Me.grdObj.AllowUserToAddRows = False
        Me.grdObj.AllowUserToDeleteRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.grdObj.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.grdObj.Anchor = CType((((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Top) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdObj.AutoSort = True
        Me.grdObj.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdObj.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdObj.ChkMultiSelect = False
        Me.grdObj.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableWithoutHeaderText
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdObj.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.grdObj.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdObj.DefaultCellStyle = DataGridViewCellStyle9
        Me.grdObj.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdObj.GridColor = System.Drawing.SystemColors.Control
        Me.grdObj.ImageValue = Nothing
        Me.grdObj.Location = New System.Drawing.Point(12, 47)
        Me.grdObj.MultiSelectChecked = False
        Me.grdObj.Name = "grdObj"
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdObj.RowHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.grdObj.RowHeadersVisible = False
        Me.grdObj.RowHeadersWidth = 30
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        Me.grdObj.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.grdObj.RowTemplate.Height = 23
        Me.grdObj.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdObj.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdObj.Size = New System.Drawing.Size(566, 256)
        Me.grdObj.TabIndex = 9
        Me.grdObj.Value = Nothing
        Me.grdObj.ValueIsIcon = False
        '
        'btnAddTmp
        '
        Me.btnAddTmp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddTmp.Location = New System.Drawing.Point(584, 47)
        Me.btnAddTmp.Name = "btnAddTmp"
        Me.btnAddTmp.Size = New System.Drawing.Size(75, 23)
        Me.btnAddTmp.TabIndex = 10
        Me.btnAddTmp.Tag = "70200"
        Me.btnAddTmp.Text = "添加模板"
        Me.btnAddTmp.UseSelectable = True
        '
        'frmDgn_RoleAuthBatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(674, 518)
        Me.Controls.Add(Me.btnAddTmp)
        Me.Controls.Add(Me.grdObj)
        Me.Controls.Add(Me.grdAuth)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Name = "frmDgn_RoleAuthBatch"
        Me.ShowInTaskbar = False
        Me.Tag = "70201"
        Me.Text = "批量设置角色权限"
        CType(Me.grdAuth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdObj, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnOk As MetroFramework.Controls.MetroButton
    Private WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Private WithEvents grdAuth As Ocx11.MyGrid
    Private WithEvents grdObj As Ocx11.MyGrid
    Private WithEvents btnAddTmp As MetroFramework.Controls.MetroButton
End Class
End Namespace
