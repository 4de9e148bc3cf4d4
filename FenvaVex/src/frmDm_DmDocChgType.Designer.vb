Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDm_DmDocChgType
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
        Me.btnOk = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.cboDocType = New Ocx11.MyNoEditCbo()
        Me.lblDocType = New MetroFramework.Controls.MetroLabel()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(171, 123)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Tag = "R1"
        Me.btnOk.Text = "确定"
        Me.btnOk.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(252, 123)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Tag = "R2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'cboDocType
        '
        Me.cboDocType.DisplayMember = "text"
        Me.cboDocType.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboDocType.FormattingEnabled = True
        Me.cboDocType.ItemData = Nothing
        Me.cboDocType.ItemHeight = 22
        Me.cboDocType.Location = New System.Drawing.Point(115, 67)
        Me.cboDocType.Name = "cboDocType"
        Me.cboDocType.Size = New System.Drawing.Size(212, 28)
        Me.cboDocType.TabIndex = 9
        Me.cboDocType.UseSelectable = True
        Me.cboDocType.ValueMember = "item"
        '
        'lblDocType
        '
        Me.lblDocType.AutoSize = True
        Me.lblDocType.BackColor = System.Drawing.Color.Transparent
        Me.lblDocType.Location = New System.Drawing.Point(13, 67)
        Me.lblDocType.Name = "lblDocType"
        Me.lblDocType.Size = New System.Drawing.Size(79, 20)
        Me.lblDocType.TabIndex = 10
        Me.lblDocType.Tag = "R57003"
        Me.lblDocType.Text = "文件类型："
        '
        'frmDm_DmDocChgType
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(356, 180)
        Me.Controls.Add(Me.cboDocType)
        Me.Controls.Add(Me.lblDocType)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.HelpButton = False
        Me.Name = "frmDm_DmDocChgType"
        Me.Padding = New System.Windows.Forms.Padding(20, 30, 20, 18)
        Me.Resizable = False
        Me.Tag = "57012"
        Me.Text = "更改类型"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOk As MetroFramework.Controls.MetroButton
    Friend WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents cboDocType As Ocx11.MyNoEditCbo
    Friend WithEvents lblDocType As MetroFramework.Controls.MetroLabel
End Class
End Namespace
