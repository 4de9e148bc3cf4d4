Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_SelSysVar
#Region "Windows 窗体设计器生成的代码"
    Inherits BaseDialogForm

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows 窗体设计器需要该声明。
    Private components As System.ComponentModel.IContainer
    Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Private WithEvents cmdOK As MetroFramework.Controls.MetroButton
    Private WithEvents lstSys As System.Windows.Forms.ListBox

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它
    '不要使用代码编辑器修改它
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOK = New MetroFramework.Controls.MetroButton()
        Me.lstSys = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(234, 210)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(65, 25)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "2 取消"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Highlight = True
        Me.cmdOK.Location = New System.Drawing.Point(163, 210)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(65, 25)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Tag = "1"
        Me.cmdOK.Text = "1 确定"
        Me.cmdOK.UseSelectable = True
        '
        'lstSys
        '
        Me.lstSys.BackColor = System.Drawing.SystemColors.Window
        Me.lstSys.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSys.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSys.ItemHeight = 12
        Me.lstSys.Location = New System.Drawing.Point(10, 44)
        Me.lstSys.Name = "lstSys"
        Me.lstSys.Size = New System.Drawing.Size(289, 160)
        Me.lstSys.TabIndex = 2
        '
        'frmDgn_SelSysVar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(309, 251)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lstSys)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmDgn_SelSysVar"
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.Tag = "34977"
        Me.Text = "1098 选择系统变量"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
End Namespace
