Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDm_DownLoad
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblProgress = New MetroFramework.Controls.MetroLabel()
        Me.pgbDownLoad = New System.Windows.Forms.ProgressBar()
        Me.lblOK = New MetroFramework.Controls.MetroLabel()
        Me.btnOK = New MetroFramework.Controls.MetroButton()
        Me.SuspendLayout()
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.BackColor = System.Drawing.Color.Transparent
        Me.lblProgress.Location = New System.Drawing.Point(23, 42)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(40, 20)
        Me.lblProgress.TabIndex = 0
        Me.lblProgress.Tag = "R5512"
        Me.lblProgress.Text = "进度:"
        '
        'pgbDownLoad
        '
        Me.pgbDownLoad.Location = New System.Drawing.Point(69, 46)
        Me.pgbDownLoad.Name = "pgbDownLoad"
        Me.pgbDownLoad.Size = New System.Drawing.Size(255, 12)
        Me.pgbDownLoad.TabIndex = 1
        '
        'lblOK
        '
        Me.lblOK.AutoSize = True
        Me.lblOK.BackColor = System.Drawing.Color.Transparent
        Me.lblOK.Location = New System.Drawing.Point(330, 42)
        Me.lblOK.Name = "lblOK"
        Me.lblOK.Size = New System.Drawing.Size(53, 20)
        Me.lblOK.TabIndex = 2
        Me.lblOK.Text = "(@/@)"
        '
        'btnOK
        '
        Me.btnOK.Enabled = False
        Me.btnOK.Highlight = True
        Me.btnOK.Location = New System.Drawing.Point(69, 64)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(66, 25)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Tag = "R27226"
        Me.btnOK.Text = "完成"
        Me.btnOK.UseSelectable = True
        '
        'frmDm_DownLoad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(441, 105)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.lblOK)
        Me.Controls.Add(Me.pgbDownLoad)
        Me.Controls.Add(Me.lblProgress)
        Me.Name = "frmDm_DownLoad"
        Me.Resizable = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "R46404"
        Me.Text = "下载"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblProgress As MetroFramework.Controls.MetroLabel
    Friend WithEvents pgbDownLoad As System.Windows.Forms.ProgressBar
    Friend WithEvents lblOK As MetroFramework.Controls.MetroLabel
    Friend WithEvents btnOK As MetroFramework.Controls.MetroButton
End Class
End Namespace
