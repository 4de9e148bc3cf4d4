Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_smQry_RtnVars
	Inherits BaseDialogForm
	'Form 重写 Dispose，以清理组件列表。
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer
	Private WithEvents txtVar As MetroFramework.Controls.MetroTextBox
	Private WithEvents cmdOk As MetroFramework.Controls.MetroButton
	Private WithEvents cmdCancel As MetroFramework.Controls.MetroButton
	Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.txtVar = New MetroFramework.Controls.MetroTextBox()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.SuspendLayout()
        '
        'txtVar
        '
        '
        '
        '
        Me.txtVar.CustomButton.Image = Nothing
        Me.txtVar.CustomButton.Location = New System.Drawing.Point(198, 1)
        Me.txtVar.CustomButton.Name = ""
        Me.txtVar.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtVar.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtVar.CustomButton.TabIndex = 1
        Me.txtVar.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtVar.CustomButton.UseSelectable = True
        Me.txtVar.CustomButton.Visible = False
        Me.txtVar.Lines = New String(-1) {}
        Me.txtVar.Location = New System.Drawing.Point(85, 46)
        Me.txtVar.MaxLength = 32767
        Me.txtVar.Name = "txtVar"
        Me.txtVar.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtVar.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtVar.SelectedText = ""
        Me.txtVar.SelectionLength = 0
        Me.txtVar.SelectionStart = 0
        Me.txtVar.ShortcutsEnabled = True
        Me.txtVar.Size = New System.Drawing.Size(222, 25)
        Me.txtVar.TabIndex = 0
        Me.txtVar.UseSelectable = True
        Me.txtVar.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtVar.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        '
        'cmdOk
        '
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.Enabled = False
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(85, 94)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 25)
        Me.cmdOk.TabIndex = 2
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = " 确定1"
        Me.cmdOk.UseSelectable = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(181, 94)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "取消2"
        Me.cmdCancel.UseSelectable = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(10, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 20)
        Me.Label1.TabIndex = 3
        Me.Label1.Tag = "21697"
        Me.Label1.Text = "21697 变量名:"
        '
        'frmDgn_smQry_RtnVars
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(319, 142)
        Me.Controls.Add(Me.txtVar)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.HelpButton = False
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Name = "frmDgn_smQry_RtnVars"
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.Tag = "21696"
        Me.Text = "21696 插入变量"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
