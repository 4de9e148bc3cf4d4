Namespace FenvaVex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChgPwd
#Region "Windows 窗体设计器生成的代码 "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'该调用是 Windows 窗体设计器所必需的。
		InitializeComponent()
	End Sub
	'窗体重写 Dispose，以清理组件列表。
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
    Public WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Public WithEvents Label2 As MetroFramework.Controls.MetroLabel
	Public WithEvents Label1 As MetroFramework.Controls.MetroLabel
	'注意: 以下过程是 Windows 窗体设计器所必需的
	'可以使用 Windows 窗体设计器修改它。
	'不要使用代码编辑器修改它。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtNew2 = New MetroFramework.Controls.MetroTextBox
        Me.txtNew1 = New MetroFramework.Controls.MetroTextBox
        Me.txtOld = New MetroFramework.Controls.MetroTextBox
        Me.cmdCancel = New MetroFramework.Controls.MetroButton
        Me.cmdOk = New MetroFramework.Controls.MetroButton
        Me.Label3 = New MetroFramework.Controls.MetroLabel
        Me.Label2 = New MetroFramework.Controls.MetroLabel
        Me.Label1 = New MetroFramework.Controls.MetroLabel
        Me.SuspendLayout()
        'txtNew2
        Me.txtNew2.CustomButton.Image = Nothing
        Me.txtNew2.CustomButton.Location = New System.Drawing.Point(182, 1)
        Me.txtNew2.CustomButton.Name = ""
        Me.txtNew2.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtNew2.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtNew2.CustomButton.TabIndex = 1
        Me.txtNew2.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtNew2.CustomButton.UseSelectable = True
        Me.txtNew2.CustomButton.Visible = False
        Me.txtNew2.Lines = New String(-1) {}
        Me.txtNew2.Location = New System.Drawing.Point(151, 110)
        Me.txtNew2.MaxLength = 32767
        Me.txtNew2.Name = "txtNew2"
        Me.txtNew2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtNew2.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtNew2.SelectedText = ""
        Me.txtNew2.SelectionLength = 0
        Me.txtNew2.SelectionStart = 0
        Me.txtNew2.ShortcutsEnabled = True
        Me.txtNew2.Size = New System.Drawing.Size(206, 25)
        Me.txtNew2.TabIndex = 7
        Me.txtNew2.UseSelectable = True
        Me.txtNew2.UseSystemPasswordChar = True
        Me.txtNew2.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtNew2.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        'txtNew1
        Me.txtNew1.CustomButton.Image = Nothing
        Me.txtNew1.CustomButton.Location = New System.Drawing.Point(182, 1)
        Me.txtNew1.CustomButton.Name = ""
        Me.txtNew1.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtNew1.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtNew1.CustomButton.TabIndex = 1
        Me.txtNew1.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtNew1.CustomButton.UseSelectable = True
        Me.txtNew1.CustomButton.Visible = False
        Me.txtNew1.Lines = New String(-1) {}
        Me.txtNew1.Location = New System.Drawing.Point(151, 79)
        Me.txtNew1.MaxLength = 32767
        Me.txtNew1.Name = "txtNew1"
        Me.txtNew1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtNew1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtNew1.SelectedText = ""
        Me.txtNew1.SelectionLength = 0
        Me.txtNew1.SelectionStart = 0
        Me.txtNew1.ShortcutsEnabled = True
        Me.txtNew1.Size = New System.Drawing.Size(206, 25)
        Me.txtNew1.TabIndex = 5
        Me.txtNew1.UseSelectable = True
        Me.txtNew1.UseSystemPasswordChar = True
        Me.txtNew1.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtNew1.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        'txtOld
        Me.txtOld.CustomButton.Image = Nothing
        Me.txtOld.CustomButton.Location = New System.Drawing.Point(182, 1)
        Me.txtOld.CustomButton.Name = ""
        Me.txtOld.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtOld.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtOld.CustomButton.TabIndex = 1
        Me.txtOld.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtOld.CustomButton.UseSelectable = True
        Me.txtOld.CustomButton.Visible = False
        Me.txtOld.Lines = New String(-1) {}
        Me.txtOld.Location = New System.Drawing.Point(151, 48)
        Me.txtOld.MaxLength = 32767
        Me.txtOld.Name = "txtOld"
        Me.txtOld.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtOld.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtOld.SelectedText = ""
        Me.txtOld.SelectionLength = 0
        Me.txtOld.SelectionStart = 0
        Me.txtOld.ShortcutsEnabled = True
        Me.txtOld.Size = New System.Drawing.Size(206, 25)
        Me.txtOld.TabIndex = 3
        Me.txtOld.UseSelectable = True
        Me.txtOld.UseSystemPasswordChar = True
        Me.txtOld.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtOld.WaterMarkFont = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        'cmdCancel
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(231, 153)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(73, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Tag = "2"
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseSelectable = True
        'cmdOk
        Me.cmdOk.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOk.Highlight = True
        Me.cmdOk.Location = New System.Drawing.Point(151, 153)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(73, 23)
        Me.cmdOk.TabIndex = 0
        Me.cmdOk.Tag = "1"
        Me.cmdOk.Text = "OK"
        Me.cmdOk.UseSelectable = True
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(23, 112)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(167, 20)
        Me.Label3.TabIndex = 6
        Me.Label3.Tag = "3004"
        Me.Label3.Text = "Confirm New Password:"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(23, 81)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 20)
        Me.Label2.TabIndex = 4
        Me.Label2.Tag = "3003"
        Me.Label2.Text = "New Password:"
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(23, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(103, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Tag = "3002"
        Me.Label1.Text = "Old Password:"
        'frmChgPwd
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(380, 222)
        Me.Controls.Add(Me.txtNew2)
        Me.Controls.Add(Me.txtNew1)
        Me.Controls.Add(Me.txtOld)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.KeyPreview = False
        Me.Location = New System.Drawing.Point(184, 250)
        Me.Name = "frmChgPwd"
        Me.Padding = New System.Windows.Forms.Padding(20, 30, 20, 18)
        Me.Resizable = False
        Me.ShowInTaskbar = False
        Me.Tag = "3000"
        Me.Text = "Change Password"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents txtNew2 As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtNew1 As MetroFramework.Controls.MetroTextBox
    Private WithEvents txtOld As MetroFramework.Controls.MetroTextBox
#End Region
End Class
End Namespace
