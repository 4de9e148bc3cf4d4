Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Uo_DetailTables
    Inherits FenvaVex.Uo_BaseControl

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
        Me.tab = New MetroFramework.Controls.MetroTabControl
        Me.pnlMain = New System.Windows.Forms.Panel
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tab
        '
        Me.tab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tab.IsUnderLineStyle = True
        Me.tab.Location = New System.Drawing.Point(-4, 0)
        Me.tab.Margin = New System.Windows.Forms.Padding(0)
        Me.tab.Name = "tab"
        Me.tab.Size = New System.Drawing.Size(648, 530)
        Me.tab.TabIndex = 0
        Me.tab.UseSelectable = True
        '
        'pnlMain
        '
        Me.pnlMain.BackColor = System.Drawing.Color.Transparent
        Me.pnlMain.Controls.Add(Me.tab)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(640, 526)
        Me.pnlMain.TabIndex = 1
        '
        'Uo_DetailTables
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "Uo_DetailTables"
        Me.pnlMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tab As MetroFramework.Controls.MetroTabControl
    Friend WithEvents pnlMain As System.Windows.Forms.Panel

End Class
End Namespace
