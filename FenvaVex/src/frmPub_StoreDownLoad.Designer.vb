Namespace FenvaVex

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_StoreDownLoad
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
        Me.lblProgress = New MetroFramework.Controls.MetroLabel()
        Me.pgbDownLoad = New System.Windows.Forms.ProgressBar()
        Me.lblOK = New MetroFramework.Controls.MetroLabel()
        Me.SuspendLayout()
        '
        'lblProgress
        '
        Me.lblProgress.AutoSize = True
        Me.lblProgress.Location = New System.Drawing.Point(23, 42)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.Size = New System.Drawing.Size(40, 20)
        Me.lblProgress.TabIndex = 0
        Me.lblProgress.Tag = "R5512"
        Me.lblProgress.Text = "进度:"
        '
        'pgbDownLoad
        '
        Me.pgbDownLoad.Location = New System.Drawing.Point(69, 50)
        Me.pgbDownLoad.Name = "pgbDownLoad"
        Me.pgbDownLoad.Size = New System.Drawing.Size(206, 12)
        Me.pgbDownLoad.Step = 1
        Me.pgbDownLoad.TabIndex = 1
        '
        'lblOK
        '
        Me.lblOK.AutoSize = True
        Me.lblOK.Location = New System.Drawing.Point(283, 42)
        Me.lblOK.Name = "lblOK"
        Me.lblOK.Size = New System.Drawing.Size(29, 20)
        Me.lblOK.TabIndex = 2
        Me.lblOK.Text = "0%"
        '
        'frmPub_StoreDownLoad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(366, 93)
        Me.Controls.Add(Me.lblOK)
        Me.Controls.Add(Me.pgbDownLoad)
        Me.Controls.Add(Me.lblProgress)
        Me.HelpButton = False
        Me.Name = "frmPub_StoreDownLoad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "R46404"
        Me.Text = "下载"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblProgress As MetroFramework.Controls.MetroLabel
    Friend WithEvents pgbDownLoad As System.Windows.Forms.ProgressBar
    Friend WithEvents lblOK As MetroFramework.Controls.MetroLabel
End Class
End Namespace
