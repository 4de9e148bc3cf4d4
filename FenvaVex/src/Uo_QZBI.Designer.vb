Imports System.Windows.Forms

Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Uo_QZBI
	Inherits Uo_BaseControl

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
        Me.biBrowser = New WebBrowser
        Me.SuspendLayout()
        '
        'biBrowser
        '
        Me.biBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.biBrowser.Location = New Global.System.Drawing.Point(0, 0)
        Me.biBrowser.MinimumSize = New Global.System.Drawing.Size(20, 20)
        Me.biBrowser.Name = "biBrowser"
        Me.biBrowser.Size = New Global.System.Drawing.Size(640, 526)
        Me.biBrowser.TabIndex = 0
        '
        'Uo_QZBI
        '
        Me.AutoScaleDimensions = New Global.System.Drawing.SizeF(6.0!, 12.0!)
        Me.Controls.Add(Me.biBrowser)
        Me.Name = "Uo_QZBI"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents biBrowser As System.Windows.Forms.WebBrowser

End Class
End Namespace
