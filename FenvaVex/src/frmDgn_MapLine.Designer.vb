Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDgn_MapLine
#Region "Windows 窗体设计器生成的代码 "
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows 窗体设计器所必需的
	Private components As System.ComponentModel.IContainer
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.btnOk = New MetroFramework.Controls.MetroButton()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.cboColor = New System.Windows.Forms.ComboBox()
        Me.Label6 = New MetroFramework.Controls.MetroLabel()
        Me.SuspendLayout()
        '
        'btnOk
        '
        Me.btnOk.Highlight = True
        Me.btnOk.Location = New System.Drawing.Point(241, 115)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 25)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Tag = "1"
        Me.btnOk.Text = "确定1"
        Me.btnOk.UseSelectable = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(322, 115)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = "取消2"
        Me.btnCancel.UseSelectable = True
        '
        'cboColor
        '
        Me.cboColor.BackColor = System.Drawing.Color.Black
        Me.cboColor.FormattingEnabled = True
        Me.cboColor.Location = New System.Drawing.Point(77, 42)
        Me.cboColor.Name = "cboColor"
        Me.cboColor.Size = New System.Drawing.Size(91, 20)
        Me.cboColor.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(23, 42)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 20)
        Me.Label6.TabIndex = 8
        Me.Label6.Tag = "R60810"
        Me.Label6.Text = "颜色"
        '
        'frmDgn_MapLine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(411, 154)
        Me.Controls.Add(Me.cboColor)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Name = "frmDgn_MapLine"
        Me.Resizable = False
        Me.Tag = "R45570"
        Me.Text = "导航图连线"
        Me.UseCustomBackColor = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents btnOk As MetroFramework.Controls.MetroButton
    Private WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Friend WithEvents cboColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As MetroFramework.Controls.MetroLabel
#End Region
End Class
End Namespace
