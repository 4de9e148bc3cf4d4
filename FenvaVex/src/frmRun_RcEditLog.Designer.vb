Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRun_RcEditLog
    Inherits BaseDialogForm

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
        Me.UoRcLogs = New FenvaVex.Uo_PageData()
        Me.SuspendLayout()
        '
        'UoRcLogs
        '
        Me.UoRcLogs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UoRcLogs.BackColor = System.Drawing.SystemColors.Window
        Me.UoRcLogs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UoRcLogs.CurrentPageIndex = 1
        Me.UoRcLogs.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.UoRcLogs.Location = New System.Drawing.Point(1, 32)
        Me.UoRcLogs.Margin = New System.Windows.Forms.Padding(0)
        Me.UoRcLogs.MultiChecked = False
        Me.UoRcLogs.Name = "UoRcLogs"
        Me.UoRcLogs.PageOnTop = False
        Me.UoRcLogs.pgFilterChecked = False
        Me.UoRcLogs.PreviewChecked = False
        Me.UoRcLogs.RefreshData = True
        Me.UoRcLogs.ShowMultiSelect = False
        Me.UoRcLogs.ShowPreviewSelect = False
        Me.UoRcLogs.ShowStatisticSelect = False
        Me.UoRcLogs.ShowTitle = False
        Me.UoRcLogs.Size = New System.Drawing.Size(906, 473)
        Me.UoRcLogs.StatisticChecked = False
        Me.UoRcLogs.TabIndex = 3
        '
        'frmRun_RcEditLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(908, 525)
        Me.Controls.Add(Me.UoRcLogs)
        Me.MaximizeBox = True
        Me.Name = "frmRun_RcEditLog"
        Me.Padding = New System.Windows.Forms.Padding(1, 32, 1, 20)
        Me.Tag = "27733"
        Me.Text = "修改记录"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents UoRcLogs As Uo_PageData
End Class
End Namespace
