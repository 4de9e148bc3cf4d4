Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_ImagePreview
    Inherits BaseDialogForm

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
        Me.picMain = New System.Windows.Forms.PictureBox
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picMain
        '
        Me.picMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picMain.ImageLocation = ""
        Me.picMain.Location = New System.Drawing.Point(0, 30)
        Me.picMain.Name = "picMain"
        Me.picMain.Size = New System.Drawing.Size(305, 229)
        Me.picMain.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picMain.TabIndex = 0
        Me.picMain.TabStop = False
        '
        'frmPub_ImagePreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(305, 279)
        Me.Controls.Add(Me.picMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpButton = False
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(10, 16)
        Me.MaximizeBox = True
        Me.MinimizeBox = True
        Me.Name = "frmPub_ImagePreview"
        Me.Padding = New System.Windows.Forms.Padding(0, 30, 0, 20)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "58908"
        Me.Text = "图片预览"
        Me.TopMost = True
        CType(Me.picMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picMain As System.Windows.Forms.PictureBox
End Class
End Namespace
