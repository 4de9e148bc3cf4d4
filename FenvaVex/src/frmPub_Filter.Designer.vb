Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPub_Filter
    Inherits BaseDialogForm
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	'Form 重写 Dispose，以清理组件列表。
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

    Public WithEvents cmdCancel As MetroFramework.Controls.MetroButton
    Public WithEvents cmdOk As MetroFramework.Controls.MetroButton

	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.cmdCancel = New MetroFramework.Controls.MetroButton()
        Me.cmdOk = New MetroFramework.Controls.MetroButton()
        Me.cboOp = New Ocx11.MyNoEditCbo()
        Me.txtFilter = New MetroFramework.Controls.MetroTextBox()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(269, 78)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(73, 23)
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
        Me.cmdOk.Location = New System.Drawing.Point(189, 78)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(73, 23)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseSelectable = True
        '
        'cboOp
        '
        Me.cboOp.DisplayMember = "text"
        Me.cboOp.Font = New System.Drawing.Font("微软雅黑", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.cboOp.FormattingEnabled = True
        Me.cboOp.ItemData = Nothing
        Me.cboOp.ItemHeight = 22
        Me.cboOp.Location = New System.Drawing.Point(23, 46)
        Me.cboOp.Name = "cboOp"
        Me.cboOp.Size = New System.Drawing.Size(78, 28)
        Me.cboOp.TabIndex = 15
        Me.cboOp.UseSelectable = True
        Me.cboOp.ValueMember = "item"
        '
        'txtFilter
        '
        '
        '
        '
        Me.txtFilter.CustomButton.Image = Nothing
        Me.txtFilter.CustomButton.Location = New System.Drawing.Point(211, 1)
        Me.txtFilter.CustomButton.Name = ""
        Me.txtFilter.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtFilter.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtFilter.CustomButton.TabIndex = 1
        Me.txtFilter.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtFilter.CustomButton.UseSelectable = True
        Me.txtFilter.CustomButton.Visible = False
        Me.txtFilter.Lines = New String(-1) {}
        Me.txtFilter.Location = New System.Drawing.Point(107, 47)
        Me.txtFilter.MaxLength = 100
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtFilter.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtFilter.SelectedText = ""
        Me.txtFilter.SelectionLength = 0
        Me.txtFilter.SelectionStart = 0
        Me.txtFilter.ShortcutsEnabled = True
        Me.txtFilter.Size = New System.Drawing.Size(235, 25)
        Me.txtFilter.TabIndex = 16
        Me.txtFilter.UseSelectable = True
        Me.txtFilter.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtFilter.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtFilter.WordWrap = True
        '
        'frmPub_Filter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(364, 111)
        Me.Controls.Add(Me.txtFilter)
        Me.Controls.Add(Me.cboOp)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(184, 250)
        Me.Name = "frmPub_Filter"
        Me.Padding = New System.Windows.Forms.Padding(20, 30, 20, 18)
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.Tag = ""
        Me.Text = ""
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents cboOp As Ocx11.MyNoEditCbo
    Private WithEvents txtFilter As MetroFramework.Controls.MetroTextBox
#End Region
End Class
End Namespace
