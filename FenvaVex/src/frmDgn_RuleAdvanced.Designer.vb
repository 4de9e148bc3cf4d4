Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmDgn_RuleAdvanced
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        '该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	'Form 重写 Dispose，以清理组件列表。
	<System.Diagnostics.DebuggerNonUserCode()>Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer
    Public WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Public WithEvents cmdOk As MetroFramework.Controls.MetroButton
    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.chkRuleCycle = New MetroFramework.Controls.MetroCheckBox()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(270, 154)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(73, 25)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseSelectable = True
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(191, 154)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(73, 25)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseSelectable = True
        '
        'chkRuleCycle
        '
        Me.chkRuleCycle.BackColor = System.Drawing.Color.Transparent
        Me.chkRuleCycle.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkRuleCycle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRuleCycle.Location = New System.Drawing.Point(23, 47)
        Me.chkRuleCycle.Name = "chkRuleCycle"
        Me.chkRuleCycle.Size = New System.Drawing.Size(302, 20)
        Me.chkRuleCycle.TabIndex = 53
        Me.chkRuleCycle.Tag = "36374"
        Me.chkRuleCycle.Text = "允许提数公式循环执行"
        Me.chkRuleCycle.UseSelectable = True
        '
        'frmDgn_RuleAdvanced
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(352, 189)
        Me.Controls.Add(Me.chkRuleCycle)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(184, 250)
        Me.Name = "frmDgn_RuleAdvanced"
        Me.Resizable = False
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Tag = "36373"
        Me.Text = "高级设置"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents chkRuleCycle As MetroFramework.Controls.MetroCheckBox
#End Region
End Class
End Namespace
