Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_LoginProgress
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.prgIndicator = New System.Windows.Forms.ProgressBar()
        Me.SuspendLayout()
        '
        'prgIndicator
        '
        Me.prgIndicator.Location = New System.Drawing.Point(12, 12)
        Me.prgIndicator.Name = "prgIndicator"
        Me.prgIndicator.Size = New System.Drawing.Size(311, 23)
        Me.prgIndicator.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.prgIndicator.TabIndex = 0
        '
        'frmPub_LoginProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(335, 52)
        Me.ControlBox = False
        Me.Controls.Add(Me.prgIndicator)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPub_LoginProgress"
        Me.ShowInTaskbar = False
        Me.Tag = "R52466"
        Me.Text = "正在登录，请稍等..."
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents prgIndicator As System.Windows.Forms.ProgressBar
End Class
End Namespace
